'==================================================================================================
' STAND-IN for Internet Explorer (COM "InternetExplorer.Application"), used where there is no COM
' (Mono/Linux): CreateObject("InternetExplorer.Application") makes this class (ProgId attribute).
' Only the members the program calls (FrmList.chamar_explorer: Navigate2, Visible) and Quit.  The
' address is handed to the desktop's opener, xdg-open, once the window is made visible (at once
' if it already is); on this machine the opener's stand-in is stubs/opener.
'==================================================================================================

<System.Runtime.InteropServices.ProgId("InternetExplorer.Application")>
Public Class InternetExplorer_Stub_Application
    Public LocationURL As String = ""
    Private mVisivel As Boolean

    Public Sub Navigate2(URL As Object, Optional Flags As Object = Nothing, Optional TargetFrameName As Object = Nothing,
                         Optional PostData As Object = Nothing, Optional Headers As Object = Nothing)
        LocationURL = CStr(URL)
        If mVisivel Then Abrir()
    End Sub

    Public Property Visible As Boolean
        Get
            Return mVisivel
        End Get
        Set(wValor As Boolean)
            If wValor And Not mVisivel Then
                mVisivel = True
                Abrir()
            End If
            mVisivel = wValor
        End Set
    End Property

    Public Sub Quit()
        mVisivel = False
    End Sub

    Private Sub Abrir()
        If LocationURL = "" Then Exit Sub
        Dim psi As New System.Diagnostics.ProcessStartInfo("xdg-open", """" & LocationURL.Replace("\", "\\").Replace("""", "\""") & """")
        psi.UseShellExecute = False
        System.Diagnostics.Process.Start(psi)
    End Sub
End Class
