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

    ' Client 694's registration 2065 (BRUNO here) is exempt from the check of an earlier notice:
    ' his second notice is recorded too.
    <Fact>
    Public Sub Aviso_previo_novo_do_registro_isento()
        Gravar("UPDATE tabcad SET registro = 2065 WHERE registro = 2", "tabcad", "FOLHAnnn")
        Declara.F10CliN = 694
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "OK", "OK", "OK")
            Call Registrar_Aviso(wMenu, 2065, "15032024", "E", "9", False)
            Call Registrar_Aviso(wMenu, 2065, "18032024", "E", "9", False)
        End Using
        Assert.Equal({"20240315-20240414 IE9", "20240318-20240417 IE9", "20240318"}, Avisos(2065))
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

    ' The S-2299's projected end of the notice for ANA, dismissed on 15/03/2024 with no notice
    ' record, after BRUNO's notice record was read for the employee before her: the message, and
    ' the dismissal date the S-2299 put in RescData stays.
    <Fact>
    Public Sub Fim_projetado_sem_registro_de_aviso_na_data_da_demissao()
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, data1f, campotxt16) VALUES (2, 202403, 9, 1, '20240301', '20240330', 'IE9')", "tabreg", "FOLHAnnn")
        Call Ana_Demitida()
        Call SR_Leitura.Leitura_TabREG(2, "9")
        Declara.xRow_REG = Declara.xTabREG.Rows(0)
        Call SR_Leitura.Leitura_TABCAD_1REG(1)
        Declara.RescData = "20240315"
        Using Responder("Não")
            Call SR_Rescisao.Rescisao_Localiza_DataRescisao_pelo_AvisoPrevio("20240315")
        End Using
        Assert.Contains(Mensagens, Function(m) m.Contains("Registro do Aviso Prévio NÃO Encontrado"))
        Assert.Equal("20240315", Declara.RescData)
    End Sub

    ''' <summary>Menu 2-3-3: Enter on ANA (or wFuncionario) calculates the termination, the verba
    ''' wApagar is deleted from the discounts list, Gravar records it.</summary>
    Friend Shared Sub Calcular_Rescisao(wMenu As Frm200, Optional wFuncionario As String = "000001 - ANA SOUZA", Optional wApagar As String = "")
        wMenu.Menu_Eventuais_Rescisao_Calcular.PerformClick()
        Dim wForm = Declara.FrmRescisaox
        Assert.Equal(wFuncionario, wForm.ListREG.Items(0))
        wForm.ListREG.SelectedIndex = 0
        Call Tecla(wForm, "ListREG", ChrW(13))
        If wApagar <> "" Then
            wForm.ListDescontos.SelectedIndex = wForm.ListDescontos.Items.Cast(Of String).ToList().FindIndex(Function(i) i.StartsWith(wApagar))
            GetType(FrmRescisao).GetMethod("ListDescontos_KeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(wForm, {wForm.ListDescontos, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.Delete)})
        End If
        wForm.cmdGravar.PerformClick()
        wForm.Hide()
    End Sub

    ' 2-3-3 and 2-3-5: without a notice record (the notice date is the dismissal date: indemnified)
    ' the termination is calculated and its TRCT printed with the cause of table 508 (field 22).
    ' The INSS line deleted on the screen before Gravar is calculated again, and the net recorded
    ' is that of the totals.
    <Fact>
    Public Sub Rescisao_sem_registro_de_aviso_calculada_e_impressa()
        Call Ana_Demitida()
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "OK", "OK", "OK", "OK")
            Call Calcular_Rescisao(wMenu, wApagar:="0101")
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
        Assert.Equal(20382L, wMov(101))
        Dim wTot = Total(1, "R")
        Assert.Equal(CDbl(wTot("valor_proventos")) - CDbl(wTot("valor_descontos")), CDbl(wTot("valor_liquido")))
        Dim wTexto As String = Imprimir_em_PDF()
        For Each wEsperado In {"ANA SOUZA", "Despedida sem justa causa, pelo empregador", "2.500,00", "5.000,00", "2.000,00"}
            Assert.Contains(wEsperado, wTexto)
        Next
        Fechar_Telas()
    End Sub

    ' 2-3-3: ANA resigns (motive 20) on 15/03/2024 with no notice record: the termination is
    ' calculated.
    <Fact>
    Public Sub Rescisao_a_pedido_sem_registro_de_aviso_calculada()
        Gravar("UPDATE tabcad SET situacao = 'D', datademissao = '20240315', dataavisoprevio = '20240315', motivodemissao = 20 WHERE registro = 1", "tabcad", "FOLHAnnn")
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "OK", "OK", "OK", "OK")
            Call Calcular_Rescisao(wMenu)
        End Using
        Assert.Contains(Mensagens, Function(m) m.Contains("FINAL DO CÁLCULO DA RESCISÃO"))
        Assert.Equal(250000L, Verbas(1, "R")(10))
        Fechar_Telas()
    End Sub

    ''' <summary>The payroll of 12/2026 (the tables of 2024; March 2024 closed), the company's INSS 20%: ANA earns
    ''' 2.500,00, BRUNO 4.800,00 (without his fixed verba) and CARLA DIAS (3), admitted on
    ''' 01/09/2026, 12.000,00.</summary>
    Friend Shared Sub Folha_de_Dezembro_de_2026()
        Gravar("UPDATE tabempresas SET folhaatual = 202612, gps_fpasper = 2000", "tabempresas", "folhafix")
        Gravar("UPDATE tabfolhas SET situacao = 'L'", "tabfolhas", "FOLHAnnn")
        Gravar("INSERT INTO tabfolhas (folha, folhatipo, folhaseq, situacao) VALUES (202612, 'N', 1, 'X')", "tabfolhas", "FOLHAnnn")
        Gravar("UPDATE tabcad SET salariow = CASE registro WHEN 1 THEN 250000 ELSE 480000 END", "tabcad", "FOLHAnnn")
        Gravar("DELETE FROM tabfix WHERE registro = 2", "tabfix", "FOLHAnnn")
        Gravar("INSERT INTO tabcad (situacao, registro, empresa, nome, funcao, funcaow, tiposalw, salariow, horastrabw, horariow, vinculo, datanascimento, dataadmissao, cpf) VALUES ('A', 3, 1, 'CARLA DIAS', 1, 1, 'M', 1200000, 220, 1, 10, '19900510', '20260901', '39053344705')", "tabcad", "FOLHAnnn")
        Call SR_Leitura.Leitura_TabEmpresas(1, "codigo")
        Declara.xRow_EMP = Declara.xTabEmpresas.Rows(0)
        Declara.FolhaUSU = 202612
        Declara.MesAno_Lido = 1
        Using Responder("OK")
            Call SR_Preenche.Preenche_LBLFOLHA()
        End Using
        Assert.Equal("20261201", Declara.FolhaUSU_DataI)
    End Sub

    ''' <summary>The main menu in 12/2026, its notices answered.</summary>
    Friend Shared Function Menu_de_Dezembro() As Frm200
        Using Responder("OK", "OK", "OK", "OK", "OK", "OK", "OK", "OK", "OK", "OK", "OK", "OK")
            Return Abrir_Menu_Principal()
        End Using
    End Function

    ' 2-3-3 in 12/2026: ANA (admitted 06/01/2020) dismissed without cause on 20/12/2026, notice
    ' indemnified: 30 + 18 days, to 06/02/2027. The 13th salary of 2026 is whole (12/12) and the
    ' notice adds January 2027 (1/12, 208,33: 13); the vacation's current period, 12/12 at the
    ' dismissal, has 1/12 more at the notice's end (1 month and 1 day of the next period: 44).
    <Fact>
    Public Sub Rescisao_avos_do_aviso_ate_o_fim_projetado()
        Call Folha_de_Dezembro_de_2026()
        Gravar("UPDATE tabcad SET situacao = 'D', datademissao = '20261220', dataavisoprevio = '20261220', motivodemissao = 11 WHERE registro = 1", "tabcad", "FOLHAnnn")
        Dim wMenu = RescisaoEventuaisTestes.Menu_de_Dezembro()
        Using Responder("OK", "OK", "OK", "OK", "OK")
            Call Calcular_Rescisao(wMenu)
        End Using
        Dim wMov = Verbas(1, "R")
        Assert.Equal({250000L, 150000L, 250000L, 20833L, 250000L, 20833L}, {61, 69, 12, 13, 49, 44}.Select(Function(v) wMov(v)))
        Fechar_Telas()
    End Sub

    ' 2-3-3 in 12/2026: CARLA (12.000,00, admitted 01/09/2025) dismissed without cause on 20/12/2026,
    ' notice indemnified (30 + 3 days, 61 and 69, no IRRF). Salary balance 20 days: 8.000,00; its INSS
    ' (2024 table) the ceiling's 908,85 (105,90 + 112,92 + 160,00 + 530,03), as the 13th's (13.000,00).
    ' The salary's IRRF base leaves the 13th's INSS (verba 104) out: 8.000,00 - 908,85 = 7.091,15 (no
    ' dependents; below 8.000,00 - 564,80), 27,5% = 1.950,06 - 896,00 = 1.054,06 (with 104 taken off too:
    ' 6.182,30, 804,13).
    <Fact>
    Public Sub Rescisao_IRRF_do_salario_sem_o_INSS_do_13o()
        Call Folha_de_Dezembro_de_2026()
        Gravar("UPDATE tabcad SET situacao = 'D', dataadmissao = '20250901', datademissao = '20261220', dataavisoprevio = '20261220', motivodemissao = 11 WHERE registro = 3", "tabcad", "FOLHAnnn")
        Dim wMenu = RescisaoEventuaisTestes.Menu_de_Dezembro()
        Using Responder("OK", "OK", "OK", "OK", "OK")
            Call Calcular_Rescisao(wMenu, "000003 - CARLA DIAS")
        End Using
        Dim wMov = Verbas(3, "R")
        Assert.Equal({800000L, 90885L, 90885L, 105406L}, {10, 101, 104, 120}.Select(Function(v) wMov(v)))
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
    ' 2-3-7: the Termo de Quitação / Homologação of ANA's recorded termination (more than a year
    ' of service: homologação) with its verbas and net.
    <Fact>
    Public Sub Termo_de_homologacao_impresso()
        Call Ana_Demitida()
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "OK", "OK", "OK", "OK")
            Call Calcular_Rescisao(wMenu)
            wMenu.Menu_Eventuais_Rescisao_TQ_TH.PerformClick()
            Call Clicar(Declara.Frm400x.chk402)
            Call Escolher_Funcionario(1)
            Call Clicar(Declara.Frm400x.cmdIniciar)
        End Using
        Dim wTexto As String = Imprimir_em_PDF()
        For Each wEsperado In {"TERMO DE HOMOLOGAÇÃO", "ANA SOUZA", "SEM JUSTA CAUSA", "2.500,00", "5.000,00"}
            Assert.Contains(wEsperado, wTexto)
        Next
        Fechar_Telas()
    End Sub

    ' 2-3-S: ANA, still active, simulated dismissed without cause (11) on 15/03/2024 with an
    ' indemnified notice (the verbas of the recorded termination); nothing is written. The
    ' listing has its heading and title.
    <Fact>
    Public Sub Rescisao_simulada()
        Gravar("UPDATE tabempresas SET gps_fpasper = 2000", "tabempresas", "folhafix")
        Call SR_Leitura.Leitura_TabEmpresas(1, "codigo")
        Declara.xRow_EMP = Declara.xTabEmpresas.Rows(0)
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "OK", "OK", "OK", "OK")
            wMenu.Menu_Eventuais_Rescisao_Simulacao.PerformClick()
            Dim wTela = Declara.Frm400x
            Call Clicar(wTela.chk402)
            Call Escolher_Funcionario(1)
            Call Clicar(wTela.chk405)
            Call Digitar_FrmTexto("15032024")
            Call Clicar(wTela.chk406)
            Call Marcar_e_Confirmar("11 - ")
            Call Clicar(wTela.chk407)
            Call Clicar(wTela.cmdIniciar)
        End Using
        Assert.Equal("Lannelor - Simulação de Rescisões", Declara.FrmPRINTx.Text)
        Dim wTexto As String = Imprimir_em_PDF()
        ' The same INSS as the recorded termination (203,82 + 128,82), the company's 20% on the
        ' salary's 2.500,00 and the 13th's 1.666,67 (833,33) and FGTS 8% of 10, 12, 13, 61 and 69
        ' (11.166,67); the net also withholds the IRRF the simulation reckons.
        Assert.Contains("Simulação de Rescisões na Data 15/03/2024", wTexto)
        Assert.Matches("Registro +NOME +LIQ.RESCISAO +INSS RETIDO +INSS EMPRESA +FGTS RESCISAO", wTexto)
        Assert.Matches("ANA SOUZA +[0-9.]+,[0-9]{2} +332,64 +833,33 +893,33", wTexto)
        Assert.Empty(Verbas(1, "R"))
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabcad WHERE registro = 1", "tabcad", "FOLHAnnn")
        Assert.Equal("A", RTrim(CStr(Declara.xTabCAD.Rows(0)("situacao"))))
        Fechar_Telas()
    End Sub
    ' 2-3-1-3: the letter of ANA's notice (indemnified by the company, 15/03 to 26/04/2024) with
    ' the homologation's date typed in line 5.
    <Fact>
    Public Sub Aviso_previo_emitido()
        Call Aviso_da_Ana()
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "OK", "OK")
            wMenu.Menu_Eventuais_Rescisao_AvisoPrevio_Emissao.PerformClick()
            Dim wTela = Declara.Frm400x
            Call Clicar(wTela.chk402)
            Call Escolher_Funcionario(1)
            Call Clicar(wTela.chk405)
            Call Digitar_FrmTexto("29/04/2024 10:00")
            Call Clicar(wTela.cmdIniciar)
        End Using
        Dim wTexto As String = Imprimir_em_PDF()
        For Each wEsperado In {"AVISO PRÉVIO", "ANA SOUZA", "a partir de 15/03/2024", "indenizado até 26/04/2024", "será em 29/04/2024 10:00"}
            Assert.Contains(wEsperado, wTexto)
        Next
        Fechar_Telas()
    End Sub

    ' 2-3-9: the GRRF of ANA's recorded termination, paid on 05/04/2024, with her FGTS balance of
    ' 12.000,00 for the fine typed in line 8 (kept in tabreg 1/156): movement I1 and withdrawal 01
    ' on 15/03/2024, notice indemnified (2) of 7.000,00 (61 and 69).
    <Fact>
    Public Sub GRRF_gravada()
        Call Ana_Demitida()
        Gravar("UPDATE tabcad SET codigosaque = 1, pis = '10000000001' WHERE registro = 1", "tabcad", "FOLHAnnn")
        IO.Directory.CreateDirectory("C:\GRRF\")
        IO.File.Delete("C:\GRRF\GRRF.RE")
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "OK", "OK", "OK", "OK", "OK")
            Call Calcular_Rescisao(wMenu)
            wMenu.Menu_Eventuais_Rescisao_GRRF.PerformClick()
            Dim wTela = Declara.Frm400x
            Call Clicar(wTela.chk402)
            Call Escolher_Funcionario(1)
            Call Clicar(wTela.chk405)
            Call Digitar_FrmTexto("05042024")
            Call Clicar(wTela.chk408)
            Call Digitar_FrmTexto("12000,00")
            Call Clicar(wTela.chk410)
            Call Digitar_FrmTexto("C:\GRRF\")
            Call Clicar(wTela.cmdIniciar)
        End Using
        Assert.Contains("GRRF gravado", Mensagens.Last())
        Dim wLinhas() As String = IO.File.ReadAllLines("C:\GRRF\GRRF.RE")
        Assert.Equal(4, wLinhas.Length)
        Assert.Equal("00", wLinhas(0).Substring(0, 2))
        Assert.Equal("05042024", wLinhas(0).Substring(291, 8))
        Assert.Equal("10111222333000181", wLinhas(1).Substring(0, 17))
        Assert.Equal("40111222333000181", wLinhas(2).Substring(0, 17))
        Assert.Equal("10000000001", wLinhas(2).Substring(32, 11))
        Assert.Equal("ANA SOUZA".PadRight(70), wLinhas(2).Substring(53, 70))
        Assert.Equal("I115032024" & "01 " & "215032024", wLinhas(2).Substring(162, 22))
        Assert.Equal("000000000700000", wLinhas(2).Substring(238, 15))
        Assert.Equal("000000001200000", wLinhas(2).Substring(305, 15))
        Assert.Equal("*", wLinhas(2).Substring(359, 1))
        Assert.Equal("90", wLinhas(3).Substring(0, 2))
        Fechar_Telas()
    End Sub

    ' 2-3-9 with two employees chosen in line 3 (ANA and BRUNO, both dismissed in March): line 8
    ' lists them, Enter on ANA asks her FGTS balance (12.000,00), kept for her GRRF record.
    <Fact>
    Public Sub GRRF_de_varios_funcionarios_com_o_saldo_do_FGTS()
        Call Ana_Demitida()
        Gravar("UPDATE tabcad SET codigosaque = 1, pis = '10000000001' WHERE registro = 1", "tabcad", "FOLHAnnn")
        Gravar("UPDATE tabcad SET situacao = 'D', datademissao = '20240320', dataavisoprevio = '20240320', motivodemissao = 11, codigosaque = 1, pis = '10000000002' WHERE registro = 2", "tabcad", "FOLHAnnn")
        IO.Directory.CreateDirectory("C:\GRRF\")
        IO.File.Delete("C:\GRRF\GRRF.RE")
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "OK", "OK", "OK", "OK", "OK", "OK", "OK")
            Call Calcular_Rescisao(wMenu)
            wMenu.Menu_Eventuais_Rescisao_GRRF.PerformClick()
            Dim wTela = Declara.Frm400x
            Call Clicar(wTela.chk403)
            For i = 0 To Declara.FrmRegSelx.ListRegs.Items.Count - 1
                Declara.FrmRegSelx.ListRegs.SetItemChecked(i, True)
            Next
            Declara.FrmRegSelx.cmdSelecao.PerformClick()
            Call Clicar(wTela.chk405)
            Call Digitar_FrmTexto("05042024")
            Call Clicar(wTela.chk408)
            Dim wLista = Declara.FrmListx
            Assert.Equal(2, wLista.ListList.Items.Count)
            wLista.ListList.SelectedIndex = 0
            Call Tecla(wLista, "ListList", ChrW(13))
            Call Esperar_Tela()
            Call Digitar_FrmTexto("12000,00")
            Assert.Contains("12.000,00", wLista.ListList.Items(0).ToString())
            wLista.cmdFinal.PerformClick()
            Call Clicar(wTela.chk410)
            Call Digitar_FrmTexto("C:\GRRF\")
            Call Clicar(wTela.cmdIniciar)
        End Using
        Dim wAna = IO.File.ReadAllLines("C:\GRRF\GRRF.RE").Single(Function(l) l.StartsWith("40") And l.Contains("ANA SOUZA"))
        Assert.Equal("000000001200000", wAna.Substring(305, 15))
        Fechar_Telas()
    End Sub

    ' 2-3-H: the HomologNet XML of ANA's recorded termination: the contract (motive 11, notice
    ' indemnified), her verbas and the totals of the TRCT (40.055,55 - 332,64 = 39.722,91: the
    ' notice, to 26/04/2024, adds 2/12 of vacation, 833,33, and their third).
    <Fact>
    Public Sub HomologNet_gravado()
        Call Ana_Demitida()
        IO.Directory.CreateDirectory("C:\HOMOLOG\")
        IO.File.Delete("C:\HOMOLOG\HomologNet_000001.xml")
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "OK", "OK", "OK", "OK", "OK")
            Call Calcular_Rescisao(wMenu)
            wMenu.Menu_Eventuais_Rescisao_HomologNet.PerformClick()
            Dim wTela = Declara.Frm400x
            Call Clicar(wTela.chk402)
            Call Escolher_Funcionario(1)
            Call Clicar(wTela.chk410)
            Call Digitar_FrmTexto("C:\HOMOLOG\")
            Call Clicar(wTela.cmdIniciar)
        End Using
        Dim wXML = System.Xml.Linq.XElement.Load("C:\HOMOLOG\HomologNet_000001.xml")
        Dim wContrato = wXML.Element("contrato")
        Assert.Equal({"20240315", "11", "INDENIZADO"}, {wContrato.Attribute("dataAfastamento").Value, wContrato.Attribute("motivo").Value, wContrato.Attribute("avisoPrevio").Value})
        Assert.Contains(wXML.Element("verbas").Elements(), Function(v) v.Attribute("codigo").Value = "61" And v.Attribute("valor").Value = "5.000,00" And v.Attribute("tipo").Value = "P")
        Assert.Equal({"40055,55", "332,64", "39722,91"}, {"bruto", "deducoes", "liquido"}.Select(Function(a) wXML.Element("totais").Attribute(a).Value))
        Fechar_Telas()
    End Sub

    ''' <summary>The Seguro-Desemprego screen of the menu item for ANA (dismissed on 15/03/2024,
    ''' notice indemnified), her salaries of 4.800,00, 4.900,00 and 5.000,00 typed in lines 8 to
    ''' 10; wLinhas fills the item's own lines; Iniciar.</summary>
    Private Sub Seguro_Desemprego_da_Ana(wItem As Func(Of Frm200, System.Windows.Forms.MenuItem), wLinhas As Action)
        Call Ana_Demitida()
        Gravar("UPDATE tabcad SET cpf = '12345678909', pis = '10000000001' WHERE registro = 1", "tabcad", "FOLHAnnn")
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "OK", "OK")
            wItem(wMenu).PerformClick()
            Dim wTela = Declara.Frm400x
            Call Clicar(wTela.chk402)
            Call Escolher_Funcionario(1)
            Call Clicar(wTela.chk408)
            Call Digitar_FrmTexto("4800,00")
            Call Clicar(wTela.chk409)
            Call Digitar_FrmTexto("4900,00")
            Call Clicar(wTela.chk410)
            Call Digitar_FrmTexto("5000,00")
            wLinhas()
            Call Clicar(wTela.cmdIniciar)
        End Using
    End Sub

    ' 2-3-8: the requerimento printed two lines down and three spaces in, with her 36 months.
    <Fact>
    Public Sub Seguro_desemprego_impresso()
        Call Seguro_Desemprego_da_Ana(Function(m) m.Menu_Eventuais_Rescisao_SeguroDesemprego,
            Sub()
                Call Clicar(Declara.Frm400x.chk405)
                Call Digitar_FrmTexto("2")
                Call Clicar(Declara.Frm400x.chk406)
                Call Digitar_FrmTexto("3")
            End Sub)
        Dim wTexto As String = Imprimir_em_PDF()
        wTexto = System.Text.RegularExpressions.Regex.Replace(wTexto, " +", " ")
        For Each wEsperado In {"Nome: ANA SOUZA", "CPF: 12345678909", "Dispensa: 15/03/2024 Meses Trabalhados (36): 36", "Antepenúltimo 4.800,00 Penúltimo 4.900,00 Último 5.000,00 Soma 14.700,00", "Aviso Prévio Indenizado: SIM"}
            Assert.Contains(wEsperado, wTexto)
        Next
        Fechar_Telas()
    End Sub

    ' 2-3-W: the file for the Empregador Web in line 12's folder: header, ANA's record, trailer.
    <Fact>
    Public Sub Seguro_desemprego_web_gravado()
        IO.Directory.CreateDirectory("C:\SD\")
        IO.File.Delete("C:\SD\SEGURO_DESEMPREGO.SD")
        Call Seguro_Desemprego_da_Ana(Function(m) m.Menu_Eventuais_Rescisao_SeguroDesemprego_WEB,
            Sub()
                Call Clicar(Declara.Frm400x.chk412)
                Call Digitar_FrmTexto("C:\SD\")
            End Sub)
        Dim wLinhas() As String = IO.File.ReadAllLines("C:\SD\SEGURO_DESEMPREGO.SD")
        Assert.Equal(3, wLinhas.Length)
        Assert.Equal("00111222333000181001", wLinhas(0).Substring(0, 20))
        Assert.Equal("0112345678909ANA SOUZA", wLinhas(1).Substring(0, 22))
        Assert.Equal("10000000001", wLinhas(1).Substring(169, 11))
        Assert.Equal("0601202015032024", wLinhas(1).Substring(201, 16))
        Assert.Equal("0000480000" & "0000490000" & "0000500000" & "36" & "1" & "1", wLinhas(1).Substring(230, 34))
        Assert.Equal("9900001", wLinhas(2).Substring(0, 7))
        Fechar_Telas()
    End Sub

    ' 2-3-I: the information typed for ANA, dismissed for just cause (10), is kept and her TRCT
    ' (2-3-5, printed without values) shows it as the reason of the just cause.
    <Fact>
    Public Sub Informacao_da_rescisao_no_TRCT()
        Call Ana_Demitida()
        Gravar("UPDATE tabcad SET motivodemissao = 10, dataavisoprevio = '0' WHERE registro = 1", "tabcad", "FOLHAnnn")
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "Sim", "OK", "OK")
            wMenu.Menu_Eventuais_Rescisao_INFO.PerformClick()
            Call Clicar(Declara.Frm400x.chk402)
            Call Escolher_Funcionario(1)
            Call Clicar(Declara.Frm400x.chk405)
            Call Digitar_FrmTexto("ABANDONO DE EMPREGO")
            Call Clicar(Declara.Frm400x.cmdIniciar)
            wMenu.Menu_Eventuais_Rescisao_Imprimir.PerformClick()
            Call Clicar(Declara.Frm400x.chk402)
            Call Escolher_Funcionario(1)
            Call Clicar(Declara.Frm400x.cmdIniciar)
        End Using
        Assert.Contains("Motivo da Justa Causa: ABANDONO DE EMPREGO", Imprimir_em_PDF())
        Fechar_Telas()
    End Sub

    ' 2-3-6-4: ANA, dismissed on 15/02/2024, has in March a complementary termination (a
    ' difference of salary balance of 300,00 and its INSS of 22,50): net 277,50.
    <Fact>
    Public Sub Rescisoes_complementares_listadas()
        Call Ana_Demitida()
        Gravar("UPDATE tabcad SET datademissao = '20240215', dataavisoprevio = '20240215' WHERE registro = 1", "tabcad", "FOLHAnnn")
        Gravar("INSERT INTO tabmov (situacao, registro, folha, folhatipo, verba, qtd, valor, origem) VALUES ('A', 1, 202403, 'R', 10, 0, 30000, 'M'), ('A', 1, 202403, 'R', 101, 0, 2250, 'C')", "tabmov", "FOLHAnnn")
        Dim wMenu = Abrir_Menu_Principal()
        Dim wTexto = System.Text.RegularExpressions.Regex.Replace(Relatorio(wMenu.Menu_Eventuais_Rescisao_Complementar_Listagem), " +", " ")
        For Each wEsperado In {"RESCISÕES COMPLEMENTARES EM 01/03/2024 a 31/03/2024", "000001 ANA SOUZA 15/02/2024 0010-SALDO DE SALARIO 300,00", "0101-INSS 22,50", "Líquido da Rescisão Complementar: 277,50", "Quantidade de Rescisões Complementares: 1"}
            Assert.Contains(wEsperado, wTexto)
        Next
        Fechar_Telas()
    End Sub

    ' 2-3-6-1: ANA, dismissed on 15/02/2024, gets in March a complementary termination of 300,00
    ' of verba 32 typed on the termination screen, with its INSS (7,5%), and nothing else.
    <Fact>
    Public Sub Rescisao_complementar_informada()
        Call Ana_Demitida()
        Gravar("UPDATE tabcad SET datademissao = '20240215', dataavisoprevio = '20240215' WHERE registro = 1", "tabcad", "FOLHAnnn")
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "OK", "OK", "OK", "OK", "OK", "OK")
            Call Selecionar_Ana(wMenu.Menu_Eventuais_Rescisao_Complementar_Informar)
            Dim wForm = Declara.FrmRescisaox
            Assert.Equal("000001 - ANA SOUZA", wForm.ListREG.Items(0))
            wForm.ListREG.SelectedIndex = 0
            Call Tecla(wForm, "ListREG", ChrW(13))
            wForm.cmdVerba.PerformClick()
            Declara.FrmVerba0x.TxtVerba.Text = "32"
            Call Tecla(Declara.FrmVerba0x, "TxtVerba", ChrW(13))
            Call Digitar_FrmTexto("300,00")
            wForm.cmdGravar.PerformClick()
            wForm.Hide()
        End Using
        Dim wMov = Verbas(1, "R")
        Assert.Equal(30000L, wMov(32))
        Assert.Equal(2250L, wMov(101))
        Assert.False(wMov.ContainsKey(61))
        Fechar_Telas()
    End Sub
End Class
