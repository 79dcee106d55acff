''' <summary>
''' Menu 2-3 (rescisão) from the main menu, on Folha_de_Teste's company: the prior notice, the
''' dismissal typed, the termination calculated and what is printed and written from it.
''' </summary>
Public Class RescisaoEventuaisTestes

    Public Sub New()
        Call Empresa_com_Dois_Funcionarios()
    End Sub

    ''' <summary>Menu 2-3-1-1 for one employee: line 2 chooses him, line 8 the date, line 9 who, line
    ''' 11 the type, line 5 ticked when the notice is worked; Iniciar.</summary>
    Friend Shared Sub Registrar_Aviso(wMenu As Frm200, wRegistro As Integer, wData As String, wQuem As String, wTipo As String, wTrabalhado As Boolean)
        wMenu.Menu_Eventuais_Rescisao_AvisoPrevio_Registro.PerformClick()
        Dim wTela = Declara.Frm400x
        Call Clicar(wTela.chk402)
        Call Escolher_Funcionario(wRegistro)
        If wTrabalhado Then Call Clicar(wTela.chk405)
        Call Clicar(wTela.chk408)
        Call Digitar_FrmTexto(wData)
        Call Clicar(wTela.chk409)
        Call Marcar_e_Confirmar(wQuem & " - ")
        Call Clicar(wTela.chk411)
        Call Digitar_FrmTexto(wTipo)
        Call Clicar(wTela.cmdIniciar)
    End Sub

    ''' <summary>The notice rows (tabreg 9) of an employee: "data1i-data1f campotxt16", and his
    ''' dataavisoprevio.</summary>
    Friend Shared Function Avisos(wRegistro As Integer) As List(Of String)
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabreg WHERE op1 = 9 AND registro = ?", "tabreg", "FOLHAnnn", wRegistro)
        Dim wLista = Declara.xTabREG.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("data1i") & "-" & r("data1f") & " " & RTrim(r("campotxt16")))).ToList()
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabcad WHERE registro = ?", "tabcad", "FOLHAnnn", wRegistro)
        wLista.Add(CStr(Declara.xTabCAD.Rows(0)("dataavisoprevio")))
        Return wLista
    End Function

    ' 2-3-1-1: ANA (admitted 06/01/2020, 4 full years: 30 + 12 days) is given an indemnified notice
    ' by the company on 15/03/2024: it ends on 26/04/2024.
    <Fact>
    Public Sub Aviso_previo_registrado()
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "OK", "OK")
            Call Registrar_Aviso(wMenu, 1, "15032024", "E", "9", False)
        End Using
        Assert.Contains(Mensagens, Function(m) m.Contains("OPERAÇÃO FINALIZADA"))
        Assert.Equal({"20240315-20240426 IE9", "20240315"}, Avisos(1))
        Fechar_Telas()
    End Sub

    ' The checks of the notice (each refusal closes with message 0902): an indemnified notice
    ' outside the payroll, a notice given by the employee of type 9, and a second notice are
    ' refused; the employee's worked notice of type 3 is recorded (30 days).
    <Fact>
    Public Sub Aviso_previo_recusado()
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "OK", "OK", "OK", "OK", "OK", "OK")
            Call Registrar_Aviso(wMenu, 1, "15022024", "E", "9", False)
            Assert.Contains("FORA do Período", Mensagens(Mensagens.Count - 2))
            Call Registrar_Aviso(wMenu, 1, "15032024", "F", "9", True)
            Assert.Contains("Marque o TIPO como 3 ou 4", Mensagens(Mensagens.Count - 2))
            Call Registrar_Aviso(wMenu, 1, "15032024", "F", "3", True)
            Call Registrar_Aviso(wMenu, 1, "18032024", "E", "9", False)
            Assert.Contains("NOVO AVISO PRÉVIO NÃO SERÁ GRAVADO", Mensagens(Mensagens.Count - 2))
        End Using
        Assert.Equal({"20240315-20240414 TF3", "20240315"}, Avisos(1))
        Fechar_Telas()
    End Sub

    ''' <summary>ANA's notice of 15/03/2024, indemnified by the company, as 2-3-1-1 records it.</summary>
    Friend Shared Sub Aviso_da_Ana()
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, data1f, campotxt16) VALUES (1, 202403, 9, 1, '20240315', '20240426', 'IE9')", "tabreg", "FOLHAnnn")
        Gravar("UPDATE tabcad SET dataavisoprevio = '20240315' WHERE registro = 1", "tabcad", "FOLHAnnn")
    End Sub

    ''' <summary>Menu 2-3-2: the employees with a notice listed, ANA chosen, the motive picked in
    ''' the list of table 508, Enter on her line and the dismissal date typed, Gravar.</summary>
    Friend Shared Sub Informar_Rescisao(wMenu As Frm200, wMotivo As String, wData As String)
        wMenu.Menu_Eventuais_Rescisao_Informar.PerformClick()
        Dim wSel = Declara.FrmRegSelx
        Assert.Equal({"ANA SOUZA"}, wSel.ListRegs.Items.Cast(Of String).Select(Function(i) RTrim(Mid(i, 12, 20))))
        wSel.ListRegs.SetItemChecked(0, True)
        wSel.cmdSelecao.PerformClick()
        Dim wTela = Declara.FrmFun5x
        wTela.cmdOutra.PerformClick()
        Call Marcar_e_Confirmar(wMotivo & " - ")
        wTela.ListREG.SelectedIndex = 0
        GetType(FrmFun5).GetMethod("ListREG_KeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(wTela, {wTela.ListREG, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.Enter)})
        Call Digitar_FrmTexto(wData)
        wTela.ListREG.SelectedIndex = 0
        wTela.cmdGravar.PerformClick()
    End Sub

    ' 2-3-2: ANA, under notice, dismissed without cause (motive 11 of table 508) on 15/03/2024.
    <Fact>
    Public Sub Rescisao_informada()
        Call Aviso_da_Ana()
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "OK", "OK")
            Call Informar_Rescisao(wMenu, "11", "15032024")
        End Using
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabcad WHERE registro = 1", "tabcad", "FOLHAnnn")
        Assert.Equal({"D", "20240315", "20240315", "11", "1"}, {"situacao", "datademissao", "dataavisoprevio", "motivodemissao", "codigosaque"}.Select(Function(c) RTrim(CStr(Declara.xTabCAD.Rows(0)(c)))))
        Fechar_Telas()
    End Sub

    ''' <summary>ANA dismissed without cause (11) on 15/03/2024 with no notice record, as when the
    ''' dismissal is typed into the register.</summary>
    Friend Shared Sub Ana_Demitida()
        Gravar("UPDATE tabcad SET situacao = 'D', datademissao = '20240315', dataavisoprevio = '20240315', motivodemissao = 11 WHERE registro = 1", "tabcad", "FOLHAnnn")
    End Sub

    ''' <summary>Menu 2-3-3: Enter on ANA calculates her termination, Gravar records it.</summary>
    Friend Shared Sub Calcular_Rescisao(wMenu As Frm200)
        wMenu.Menu_Eventuais_Rescisao_Calcular.PerformClick()
        Dim wForm = Declara.FrmRescisaox
        Assert.Equal("000001 - ANA SOUZA", wForm.ListREG.Items(0))
        wForm.ListREG.SelectedIndex = 0
        Call Tecla(wForm, "ListREG", ChrW(13))
        wForm.cmdGravar.PerformClick()
        wForm.Hide()
    End Sub

    ' 2-3-3 and 2-3-5: without a notice record (the notice date is the dismissal date: indemnified)
    ' the termination is calculated and its TRCT printed with the cause of table 508 (field 22).
    <Fact>
    Public Sub Rescisao_sem_registro_de_aviso_calculada_e_impressa()
        Call Ana_Demitida()
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "OK", "OK", "OK", "OK")
            Call Calcular_Rescisao(wMenu)
            Assert.Contains(Mensagens, Function(m) m.Contains("FINAL DO CÁLCULO DA RESCISÃO"))
            wMenu.Menu_Eventuais_Rescisao_Imprimir.PerformClick()
            Call Clicar(Declara.Frm400x.chk402)
            Call Escolher_Funcionario(1)
            Call Clicar(Declara.Frm400x.cmdIniciar)
        End Using
        Dim wMov = Verbas(1, "R")
        Assert.Equal(250000L, wMov(10))
        Assert.Equal(500000L, wMov(61))
        Assert.Equal(200000L, wMov(69))
        Dim wTexto As String = Imprimir_em_PDF()
        For Each wEsperado In {"ANA SOUZA", "Despedida sem justa causa, pelo empregador", "2.500,00", "5.000,00", "2.000,00"}
            Assert.Contains(wEsperado, wTexto)
        Next
        Fechar_Telas()
    End Sub

    ''' <summary>The selection of the menu item with ANA ticked, Final da Seleção.</summary>
    Private Sub Selecionar_Ana(wItem As System.Windows.Forms.MenuItem)
        wItem.PerformClick()
        Dim wSel = Declara.FrmRegSelx
        For i = 0 To wSel.ListRegs.Items.Count - 1
            wSel.ListRegs.SetItemChecked(i, wSel.ListRegs.Items(i).ToString().Contains("ANA SOUZA"))
        Next
        wSel.cmdSelecao.PerformClick()
    End Sub

    ' 2-3-4: ANA's termination, calculated and recorded, is cancelled: she is active again, still
    ' under notice, and her termination movement is gone.
    <Fact>
    Public Sub Rescisao_cancelada()
        Call Ana_Demitida()
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "OK", "OK", "Sim", "OK")
            Call Calcular_Rescisao(wMenu)
            Assert.NotEmpty(Verbas(1, "R"))
            Call Selecionar_Ana(wMenu.Menu_Eventuais_Rescisao_Cancelar)
        End Using
        Assert.Contains("CANCELADO(S): 1", Mensagens.Last())
        Assert.Empty(Verbas(1, "R"))
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabcad WHERE registro = 1", "tabcad", "FOLHAnnn")
        Assert.Equal({"A", "0", "20240315", "0"}, {"situacao", "datademissao", "dataavisoprevio", "motivodemissao"}.Select(Function(c) RTrim(CStr(Declara.xTabCAD.Rows(0)(c)))))
        Fechar_Telas()
    End Sub

    ' 2-3-1-2: ANA's notice is cancelled.
    <Fact>
    Public Sub Aviso_previo_cancelado()
        Call Aviso_da_Ana()
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("Sim", "OK")
            Call Selecionar_Ana(wMenu.Menu_Eventuais_Rescisao_AvisoPrevio_Cancelar)
        End Using
        Assert.Equal({"0"}, Avisos(1))
        Fechar_Telas()
    End Sub
End Class
