''' <summary>
''' The main menu as the login leaves it, behind the start's checks: Frm200 shown with its load's
''' other steps but not the version-expiry and licence checks (they end the program today), so a
''' test clicks a menu item or button and goes on through the screens the job opens. And the PDF
''' printer's output of the print window (FrmPRINT), read back as text.
''' </summary>
Public Module Menu_Principal

    ''' <summary>Frm200 shown as Frm000u leaves it (the globals of the company set first, e.g. by
    ''' Empresa_com_Dois_Funcionarios), its Load (the checks) detached.</summary>
    Public Function Abrir_Menu_Principal() As Frm200
        ' The screens of earlier tests are finalized here, while no other step draws: Mono frees
        ' their X pixmaps in the finalizer, and doing it beside the drawing thread crashed the run.
        GC.Collect()
        GC.WaitForPendingFinalizers()
        ' The schedules read from an earlier test's base are not this one's (a schedule 1 with no
        ' working Wednesday refused a suspension starting on one): the program reads this base's.
        Declara.xTabHora = Nothing
        Dim wMenu As New Frm200
        Dim wChave = GetType(System.Windows.Forms.Form).GetField("EVENT_LOAD", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static)
        If wChave Is Nothing Then wChave = GetType(System.Windows.Forms.Form).GetField("LoadEvent", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static)
        Dim wEventos = CType(GetType(System.ComponentModel.Component).GetProperty("Events", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(wMenu), System.ComponentModel.EventHandlerList)
        wEventos(wChave.GetValue(Nothing)) = Nothing
        If Declara.xRow_USU Is Nothing Then
            Call SR_Leitura.Leitura_TABUSU("A", "acesso")
            Declara.xRow_USU = Declara.xTabUSU.Rows(0)
        End If
        If Declara.xRow_gUSU Is Nothing Then
            Declara.Acesso_TabGrupoUSU = 1
            Call SR_Leitura.Leitura_TABGRUPOUSU("", "")
            Declara.xRow_gUSU = Declara.xTabGusu.Rows(0)
            Declara.Acesso_TabGrupoUSU = 0
        End If
        Declara.Frm200x = wMenu
        ' What Frm000u does after it creates the menu: the payroll month and the company's parameters.
        Call SR_Preenche.Preenche_LBLFOLHA()
        Call SR_Leitura.Leitura_TabParaT(0)
        ' The load's steps besides the checks.
        Declara.Frm200_Unload = 0
        Declara.Qtd_Linhas_Papel = 95
        Declara.OK = 1
        Declara.Versao_DB = 32
        Declara.Versao_Prog = "24.0224"
        Declara.Versao_DBsmv = 32
        Declara.Acesso_TABTAB = 999999
        Call SR_Leitura.Leitura_TabTABx("", "", "")
        Declara.xRow_TABTABx = Declara.xTabTabx.Rows(0)
        Declara.Acesso_TABTAB = 0
        wMenu.LBLEmpresa.Text = Declara.Empresa_Atual
        Using Responder("OK", "OK", "OK")
            wMenu.Show()
            Declara.Tela_TipoY = wMenu.DesktopBounds.Height
            Declara.Tela_TipoX = wMenu.DesktopBounds.Width
            Call SR_LOAD.Load_Frm200()
            System.Windows.Forms.Application.DoEvents()
        End Using
        Return wMenu
    End Function

    ''' <summary>Closes the windows a test left open, the menu last.</summary>
    Public Sub Fechar_Telas()
        For Each wForm As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form).ToArray()
            If Not TypeOf wForm Is Frm200 Then wForm.Hide()
        Next
        Declara.Frm200x.Hide()
    End Sub

    ''' <summary>A click on a control as the mouse does (a check box ticks or unticks, then its Click).</summary>
    Public Sub Clicar(wControle As System.Windows.Forms.Control)
        GetType(System.Windows.Forms.Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(wControle, {EventArgs.Empty})
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>Presses wTecla on the control wControle of wForm (its handler wControle_KeyPress).</summary>
    Public Sub Tecla(wForm As Object, wControle As String, wTecla As Char)
        Dim wMetodo = wForm.GetType().GetMethod(wControle & "_KeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim wAlvo = wForm.GetType().GetField("_" & wControle, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(wForm)
        wMetodo.Invoke(wForm, {wAlvo, New System.Windows.Forms.KeyPressEventArgs(wTecla)})
    End Sub

    ''' <summary>FrmFun1: the registration typed and Enter; its timer opens the job's screen.</summary>
    Public Sub Escolher_Funcionario(wRegistro As Integer, ParamArray wRespostas() As String)
        Dim wTela = Declara.FrmFun1x
        Assert.True(wTela.Visible, "FrmFun1 not shown")
        Call Esperar_Foco(wTela.TxtRegistro)
        wTela.TxtRegistro.Text = CStr(wRegistro)
        Using Responder(wRespostas)
            Call Tecla(wTela, "TxtRegistro", ChrW(13))
            Call Esperar_Tela()
        End Using
    End Sub

    ''' <summary>FrmTexto: the text typed and Enter; its timer hands it to the job's step.</summary>
    Public Sub Digitar(wTexto As String, ParamArray wRespostas() As String)
        Assert.True(Declara.FrmTextox.Visible, "FrmTexto not shown " & String.Join(" | ", Mensagens))
        Call Esperar_Foco(Declara.FrmTextox.txtTexto)
        Declara.FrmTextox.txtTexto.Text = wTexto
        Using Responder(wRespostas)
            Call Tecla(Declara.FrmTextox, "txtTexto", ChrW(13))
            Call Esperar_Tela()
        End Using
    End Sub

    ''' <summary>The box takes the focus before a user types in it: its GotFocus (FrmTexto puts the
    ''' line's value in it, FrmFun1 forgets the employee chosen before), arriving late under load,
    ''' would undo what was typed.</summary>
    Private Sub Esperar_Foco(wCaixa As System.Windows.Forms.Control)
        For wEspera As Integer = 1 To 40
            System.Windows.Forms.Application.DoEvents()
            If wCaixa.Focused Then Exit For
            Threading.Thread.Sleep(50)
        Next
    End Sub

    ''' <summary>The timers of FrmFun1, FrmTexto and FrmList act on Resposta (10201, 10301, 10501);
    ''' a loaded machine may take seconds.</summary>
    Public Sub Esperar_Tela()
        For wEspera As Integer = 1 To 300
            System.Windows.Forms.Application.DoEvents()
            If Declara.Resposta <> 10201 And Declara.Resposta <> 10301 And Declara.Resposta <> 10501 Then Exit For
            Threading.Thread.Sleep(50)
        Next
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>The Imprimir button of FrmPRINT; returns the text of the PDF that comes out.</summary>
    Public Function Imprimir_em_PDF() As String
        Dim wPasta As String = Environment.GetEnvironmentVariable("LANNELOR_PDF")
        If String.IsNullOrEmpty(wPasta) Then wPasta = "/tmp/pdf"
        ' A report of an earlier step still in the queue would land as this one's file.
        For wEspera As Integer = 1 To 60
            Dim wFila As New Diagnostics.Process()
            wFila.StartInfo = New Diagnostics.ProcessStartInfo("lpstat", "-o") With {.UseShellExecute = False, .RedirectStandardOutput = True}
            wFila.Start()
            Dim wTrabalhos As String = wFila.StandardOutput.ReadToEnd()
            wFila.WaitForExit()
            If wTrabalhos.Trim() = "" Then Exit For
            Threading.Thread.Sleep(500)
        Next
        Threading.Thread.Sleep(300)
        Dim wAntes As New HashSet(Of String)(IO.Directory.GetFiles(wPasta, "*.pdf"))

        Declara.FrmPRINTx.Show()
        Using Responder("OK")
            Declara.FrmPRINTx.cmdImprimir.PerformClick()
        End Using
        Declara.FrmPRINTx.Hide()

        ' cups-pdf writes the file a moment after the job is sent.
        Dim wArquivo As String = Nothing
        For wEspera As Integer = 1 To 120
            wArquivo = IO.Directory.GetFiles(wPasta, "*.pdf").Where(Function(f) Not wAntes.Contains(f)).FirstOrDefault()
            If wArquivo IsNot Nothing AndAlso New IO.FileInfo(wArquivo).Length > 0 Then
                Threading.Thread.Sleep(1000)
                Exit For
            End If
            Threading.Thread.Sleep(500)
        Next
        Assert.True(wArquivo IsNot Nothing, "No PDF in " & wPasta & " " & String.Join(" | ", Mensagens))

        Dim wProcesso As New Diagnostics.Process()
        wProcesso.StartInfo = New Diagnostics.ProcessStartInfo("pdftotext", "-layout """ & wArquivo & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        wProcesso.Start()
        Dim wTexto As String = wProcesso.StandardOutput.ReadToEnd()
        wProcesso.WaitForExit()
        Return wTexto
    End Function
End Module
