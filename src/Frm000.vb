''' <summary>
''' Login window: the client code (tabclientes in lannelorx) opens the client's bases, then
''' Frm000u asks for the user. Main reads the roots from the .exe.config and starts here.
''' </summary>
Public Class Frm000

    <STAThread()>
    Public Shared Sub Main()
        Application.EnableVisualStyles()
        Base_Padrao = If(System.Configuration.ConfigurationManager.AppSettings("Base_Padrao"), "ACCESS")
        Base_Local = If(System.Configuration.ConfigurationManager.AppSettings("Base_Local"), "C:\Lannelor\Banco_de_Dados")
        LocalDB = Base_Local
        HojeInvertido = Format(Now, "yyyyMMdd")
        HOJE = Format(Now, "ddMMyyyy")
        Hoje_com_Barras = Format(Now, "dd/MM/yyyy")
        Frm000x = My.Forms.Frm000
        Frm000ux = My.Forms.Frm000u
        Frm001x = My.Forms.Frm001
        Application.Run(Frm000x)
    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        F10CliN = Val(TxtLogin.Text)
        Call ZeroAntes(F10CliN, 6)
        F10Cliente = CampoZero
        SQLTEXTO = "SELECT * FROM tabclientes WHERE cliente_codigo = ?"
        Call ACCESS_DATASET(SQLTEXTO, "tabclientes", "lannelorx", F10CliN)
        If xTabCLI.Rows.Count = 0 Then
            MsgBox("Código de Cliente NÃO encontrado:  " & TxtLogin.Text, MsgBoxStyle.Critical, "ERRO 10001: Lannelor")
            TxtLogin.Focus()
            Exit Sub
        End If
        xRow_CLI = xTabCLI.Rows(0)
        NomeBaseFIX = "FOLHAFIX_" & F10Cliente
        Me.Visible = False
        Frm000ux.Show()
        Frm000ux.txtUsuario.Focus()
    End Sub
End Class
