''' <summary>
''' The events of the preferences screen (Frm400) that the first commit left without a Handles
''' clause: Iniciar runs the report, file or group operation of Opcao with the choices of the
''' lines; the lines 10 to 41 take their value (a yes/no, a typed value or a choice of a list);
''' PDF, e-mail, all companies, help, exit and the message timer.
''' </summary>
Partial Public Class Frm400

#Region "Timer, saída, ajuda, PDF, e-mail e todas as empresas"

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' The help text of the field in use (wwTimer1x) shows under the lines while Timer1x is 1.
        If Timer1x = 1 Then
            lblAviso.Visible = True
            lblAviso.Text = wwTimer1x
        End If
    End Sub

    Private Sub cmdSaida_Click(sender As Object, e As EventArgs) Handles cmdSaida.Click
        ' Back to the main menu; the choices of the lines stay for the next time.
        Timer1x = 0
        wwTimer1x = ""
        Timer2x = 0
        lblAguarde.Visible = False
        Frm400x.Hide()
        Call Load_Frm200()
        Frm200x.Show()
        Frm200x.Focus()
    End Sub

    Private Sub cmdHelp1_Click(sender As Object, e As EventArgs) Handles cmdHelp1.Click
        Call Preenche_Help_MENU()
        FrmHelpx.Show()
        FrmHelpx.Focus()
    End Sub

    Private Sub chkPDF_CheckedChanged(sender As Object, e As EventArgs) Handles chkPDF.CheckedChanged
        ' With PDF checked the reports are saved as PDF (C:\Lannelor-Relatorios-emPDF) instead of
        ' going to the print screen.
        lblAviso2.Visible = chkPDF.Checked
        If chkPDF.Checked Then
            lblAviso2.Text = "Relatório será GRAVADO em PDF na pasta C:\Lannelor-Relatorios-emPDF"
        Else
            lblAviso2.Text = ""
        End If
    End Sub

    Private Sub cmdPDF_Click(sender As Object, e As EventArgs) Handles cmdPDF.Click
        ' The lines prepared so far (one payslip) go to the PDF printer as one file.
        Call Impressora_Nova_PDF()
    End Sub

    Private Sub cmdeMail_Click(sender As Object, e As EventArgs) Handles cmdeMail.Click
        ' Payslips by e-mail: line 11 (send each slip) is turned on and the payslips run.
        chk411.Checked = True
        lbl411b.Text = "SIM - Enviar por eMail"
        Call cmdIniciar_Click(sender, e)
    End Sub

    Private Sub chkTodasEmpresas_Click(sender As Object, e As EventArgs) Handles chkTodasEmpresas.Click
        ' Checked: the companies for the job are chosen in FrmList (all by default); the choice
        ' goes to mEmpresas when the list returns. Unchecked: only this company.
        ELEmpresas = 0
        If chkTodasEmpresas.Checked = False Then Exit Sub
        mParaForm(1) = "CENTRO"
        mParaForm(2) = "*"
        mParaForm(3) = "120"
        mParaForm(4) = "300"
        mParaForm(11) = "Lannelor - Escolher as EMPRESAS"
        mParaForm(12) = "Empresas para " & RTrim(wwTimer2x)
        mParaForm(20) = "EMPRESAS"
        mParaForm(41) = "LISTSELE"
        mParaForm(80) = ""
        mParaForm(82) = "0"
        mParaForm(83) = "0"
        ELop = ELop + 1 : Opcao1(ELop) = "TODAS_EMPRESAS"
        Call LOAD_FrmLIST()
        For z = 0 To FrmListx.ListSele.Items.Count - 1
            FrmListx.ListSele.SetItemChecked(z, True)
        Next
        FrmListx.Show()
        FrmListx.Focus()
    End Sub

#End Region

#Region "Linhas 10 a 41"

    Private Sub chk410_Click(sender As Object, e As EventArgs) Handles chk410.Click
        Call Frm400_Linha(410, chk410)
    End Sub
    Private Sub chk411_Click(sender As Object, e As EventArgs) Handles chk411.Click
        Call Frm400_Linha(411, chk411)
    End Sub
    Private Sub chk412_Click(sender As Object, e As EventArgs) Handles chk412.Click
        Call Frm400_Linha(412, chk412)
    End Sub
    Private Sub chk413_Click(sender As Object, e As EventArgs) Handles chk413.Click
        Call Frm400_Linha(413, chk413)
    End Sub
    Private Sub chk414_Click(sender As Object, e As EventArgs) Handles chk414.Click
        Call Frm400_Linha(414, chk414)
    End Sub
    Private Sub chk415_Click(sender As Object, e As EventArgs) Handles chk415.Click
        Call Frm400_Linha(415, chk415)
    End Sub
    Private Sub chk416_Click(sender As Object, e As EventArgs) Handles chk416.Click
        Call Frm400_Linha(416, chk416)
    End Sub
    Private Sub chk417_Click(sender As Object, e As EventArgs) Handles chk417.Click
        Call Frm400_Linha(417, chk417)
    End Sub
    Private Sub chk418_Click(sender As Object, e As EventArgs) Handles chk418.Click
        Call Frm400_Linha(418, chk418)
    End Sub
    Private Sub chk419_Click(sender As Object, e As EventArgs) Handles chk419.Click
        Call Frm400_Linha(419, chk419)
    End Sub
    Private Sub chk420_Click(sender As Object, e As EventArgs) Handles chk420.Click
        Call Frm400_Linha(420, chk420)
    End Sub
    Private Sub chk421_Click(sender As Object, e As EventArgs) Handles chk421.Click
        Call Frm400_Linha(421, chk421)
    End Sub
    Private Sub chk422_Click(sender As Object, e As EventArgs) Handles chk422.Click
        Call Frm400_Linha(422, chk422)
    End Sub
    Private Sub chk425_Click(sender As Object, e As EventArgs) Handles chk425.Click
        Call Frm400_Linha(425, chk425)
    End Sub
    Private Sub chk430_Click(sender As Object, e As EventArgs) Handles chk430.Click
        Call Frm400_Linha(430, chk430)
    End Sub
    Private Sub chk431_Click(sender As Object, e As EventArgs) Handles chk431.Click
        Call Frm400_Linha(431, chk431)
    End Sub
    Private Sub chk432_Click(sender As Object, e As EventArgs) Handles chk432.Click
        Call Frm400_Linha(432, chk432)
    End Sub
    Private Sub chk433_Click(sender As Object, e As EventArgs) Handles chk433.Click
        Call Frm400_Linha(433, chk433)
    End Sub
    Private Sub chk434_Click(sender As Object, e As EventArgs) Handles chk434.Click
        Call Frm400_Linha(434, chk434)
    End Sub
    Private Sub chk435_Click(sender As Object, e As EventArgs) Handles chk435.Click
        Call Frm400_Linha(435, chk435)
    End Sub
    Private Sub chk436_Click(sender As Object, e As EventArgs) Handles chk436.Click
        Call Frm400_Linha(436, chk436)
    End Sub
    Private Sub chk439_Click(sender As Object, e As EventArgs) Handles chk439.Click
        Call Frm400_Linha(439, chk439)
    End Sub
    Private Sub chk440_Click(sender As Object, e As EventArgs) Handles chk440.Click
        Call Frm400_Linha(440, chk440)
    End Sub
    Private Sub chk441_Click(sender As Object, e As EventArgs) Handles chk441.Click
        Call Frm400_Linha(441, chk441)
    End Sub
    ' Relatórios: CheckBox1 is the second box of line 22 (the designer's "22-").
    Private Sub CheckBox1_Click(sender As Object, e As EventArgs) Handles CheckBox1.Click
        Call Frm400_Linha(422, CheckBox1)
    End Sub

    ''' <summary>
    ''' A line of the preferences: the lines whose value is typed ask it in FrmTexto (the Opcao1
    ''' step tells FrmTexto which label gets it), the ones chosen in a list open FrmList, and the
    ''' others are a yes/no that follows the check box.
    ''' </summary>
    Private Sub Frm400_Linha(ByVal nLinha As Integer, ByVal wChk As CheckBox)
        Dim wLblA As Label = Frm400_Label(nLinha, "a")
        Dim wLblB As Label = Frm400_Label(nLinha, "b")
        Dim wTitulo As String = ""
        Dim wPasso As String = ""
        If wLblB Is Nothing Then Exit Sub
        If wLblA IsNot Nothing Then wTitulo = Replace(RTrim(wLblA.Text), ":", "")
        If wTitulo = "" Then wTitulo = Mid(wChk.Text, 4)

        ' Lines with a step of their own in FrmTexto.
        If (Opcao = "EVENTOS_SALARIOS_GRUPO" Or Opcao = "EVENTOS_SALARIOS_CBO") And nLinha = 410 Then wPasso = "FRM400_SALARIOS_GRUPO_PERCENTUAL"
        If (Opcao = "EVENTOS_SALARIOS_GRUPO" Or Opcao = "EVENTOS_SALARIOS_CBO") And nLinha = 413 Then wPasso = "FRM400=LINHA13"
        If (Opcao = "EVENTOS_SALARIOS_GRUPO" Or Opcao = "EVENTOS_SALARIOS_CBO") And nLinha = 405 Then wPasso = "FRM400_SALARIOS_GRUPO_LIMITE_INFERIOR"
        If (Opcao = "EVENTOS_SALARIOS_GRUPO" Or Opcao = "EVENTOS_SALARIOS_CBO") And nLinha = 406 Then wPasso = "FRM400_SALARIOS_GRUPO_LIMITE_SUPERIOR"
        If (Opcao = "EVENTOS_SALARIOS_GRUPO" Or Opcao = "EVENTOS_SALARIOS_CBO") And nLinha = 407 Then wPasso = "FRM400_SALARIOS_GRUPO_DATA_AUMENTO"
        If Opcao = "GRAVACAO_SODEXO" And nLinha = 410 Then wPasso = "FRM400_SODEXO_VALOR_CREDITO"
        If Opcao = "FGTS_SEFIP" And nLinha = 410 Then wPasso = "FGTS_SEFIP_DATAPG_INSS"
        If Opcao = "FGTS_SEFIP" And nLinha = 413 Then wPasso = "FGTS_SEFIP_LOCAL_GRAVA"
        If Opcao = "RESCISAO_GRRF" And nLinha = 410 Then wPasso = "RESCISAO_GRRF_LOCAL_GRAVA"
        If Mid(Opcao, 1, 26) = "RESCISAO_SEGURO_DESEMPREGO" And nLinha = 412 Then wPasso = "SD_WEB_LOCAL_GRAVA"
        If Opcao = "ROTINA_ANUAL_RAIS" And nLinha = 417 Then wPasso = "FRM400_RAIS_VERBA106"
        ' 3-I-3: the columns of the quantity field, as FrmTexto's MOV_IMP_LAYOUT step reads them.
        If Opcao = "MOV_IMP_LAYOUT" And nLinha = 410 Then wPasso = "MOV_IMP_LAYOUT_QTD"
        ' Relatórios (menu 6): the verbas and totals of the n Verbas listing are typed.
        If Opcao = "RELATO_nVERBAS" And (nLinha = 410 Or nLinha = 412) Then wPasso = "LINHA=" & CStr(nLinha - 400)

        ' Lines chosen in a list: the reason of the increase and the collection code.
        If (Opcao = "EVENTOS_SALARIOS_GRUPO" Or Opcao = "EVENTOS_SALARIOS_CBO") And nLinha = 411 Then
            Call Frm400_Linha_Lista(nLinha, "MOTIVO_AUMENTO", "Motivo do Aumento")
            Exit Sub
        End If
        If Opcao = "FGTS_SEFIP" And nLinha = 411 Then
            Call Frm400_Linha_Lista(nLinha, "", "Código de Recolhimento")
            For z1 = 1 To ELfgts_CodRec
                FrmListx.ListSele.Items.Add(mFGTS_CodRec(z1))
            Next
            Exit Sub
        End If

        ' The other lines that keep a typed value (a folder, a number, a text) have the LINHA=nn
        ' step of FrmTexto; a line still empty or holding yes/no is a yes/no.
        If wPasso = "" Then
            If (nLinha = 410 Or nLinha = 411 Or nLinha = 412 Or nLinha = 414 Or nLinha = 415 Or nLinha = 416 Or nLinha = 431) _
               And RTrim(wLblB.Text) <> "" And Mid(UCase(wLblB.Text), 1, 3) <> "SIM" And Mid(UCase(wLblB.Text), 1, 3) <> "NÃO" And Mid(UCase(wLblB.Text), 1, 3) <> "NAO" Then
                wPasso = "LINHA=" & CStr(nLinha - 400)
            End If
        End If

        If wPasso = "" Then
            If wChk.Checked Then wLblB.Text = "SIM" Else wLblB.Text = "NÃO"
            Exit Sub
        End If

        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(11) = wTitulo
        mParaForm(101) = wTitulo
        mParaForm(103) = 60
        mParaForm(20) = "CAMPO1"
        ELop = ELop + 1 : Opcao1(ELop) = wPasso
        ' The box shows the line's value when it takes the focus (txtTexto_GotFocus).
        mParaForm(102) = ""
        If Mid(UCase(wLblB.Text), 1, 3) <> "SIM" And Mid(UCase(wLblB.Text), 1, 3) <> "NÃO" Then mParaForm(102) = RTrim(wLblB.Text)
        Call Configura_FrmTexto(0)
        FrmTextox.txtTexto.Text = mParaForm(102)
    End Sub

    ''' <summary>
    ''' FrmList for a line chosen in a list (mParaForm(20) names the list; empty leaves it for the
    ''' caller); the choice goes to the label through the LINHA=nn step when the list returns.
    ''' </summary>
    Private Sub Frm400_Linha_Lista(ByVal nLinha As Integer, ByVal wLista As String, ByVal wTitulo As String)
        mParaForm(1) = "CENTRO"
        mParaForm(2) = "*"
        mParaForm(3) = "120"
        mParaForm(4) = "300"
        mParaForm(11) = "Lannelor - " & wTitulo
        mParaForm(12) = wTitulo
        mParaForm(20) = wLista
        mParaForm(41) = "LISTSELE"
        mParaForm(80) = "1"
        mParaForm(82) = "0"
        mParaForm(83) = "0"
        ELop = ELop + 1 : Opcao1(ELop) = "LINHA=" & CStr(nLinha - 400)
        Call LOAD_FrmLIST()
        FrmListx.Show()
        FrmListx.Focus()
    End Sub

    Private Function Frm400_Label(ByVal nLinha As Integer, ByVal wLado As String) As Label
        Dim wAchou() As Control = Me.Controls.Find("lbl" & CStr(nLinha) & wLado, True)
        If wAchou.Length = 0 Then Return Nothing
        Return DirectCast(wAchou(0), Label)
    End Function

#End Region

#Region "Iniciar"

    ''' <summary>
    ''' Runs the job of Opcao with the choices of the lines: the checks of the option first
    ''' (Teste_Erro_Frm400_*), then the routine that prints, writes the file or records the
    ''' operation. The jobs that run company by company go through EvitaDUP_Todas_Empresas with the
    ''' companies chosen (or only this one).
    ''' </summary>
    Private Sub cmdIniciar_Click(sender As Object, e As EventArgs) Handles cmdIniciar.Click
        ELLocal += 1 : LocalPro(ELLocal) = "Frm400: cmdIniciar " & Opcao

        ERRO = ""
        Timer1x = 0
        ' Every report starts on its own first page with its own heading (none if it sets none) and
        ' the print window's own title, whatever was printed before.
        Cabec0 = 0 : Linha_Atual_Pagina = 0 : Pagina = 0 : Cabec1 = "" : Cabec2 = "*" : Cabec3 = "*"
        FrmPRINTx.Text = "Lannelor - Impressão"
        If chkTodasEmpresas.Visible = False Or chkTodasEmpresas.Checked = False Then ELEmpresas = 0
        lblAguarde.Visible = True
        lblAguarde.Refresh()

        Select Case True

            '----- Relatórios (menu 6): the terminal's pay slips are a file, ahead of the pay slips below
            Case Opcao = "RELATO_CONTRACHEQUE_TERMINAL" : Call Gravacao_ContraCheque_Terminal()

            '----- Folha, contracheques, listagens e gravações que rodam empresa por empresa
            Case Mid(Opcao, 1, 19) = "RELATO_CONTRACHEQUE", Mid(Opcao, 1, 5) = "CAGED",
                 Opcao = "CALC_ADIANTA_CALCULAR", Opcao = "CALC_ADIANTA_RECIBO", Opcao = "FERIAS_RELATO_LISTA",
                 Opcao = "FERIAS_RELATO_VENCIDAS", Opcao = "FOLHA_LACRAR", Opcao = "LISTAGEM_FUNCIONARIOS",
                 Opcao = "MOV_FIXO_VALOR", Opcao = "RELATO_FOLHA", Opcao = "RELATO_RESUMO", Opcao = "VALET_VALOR_VALOR",
                 Opcao = "CAD_HORA_ESCALA_DIAS", Opcao = "EVENTOS_SALARIOS_CBO", Opcao = "RELATO_FF_IRRF",
                 Opcao = "GERADOR_RELATORIOS"
                If Opcao = "EVENTOS_SALARIOS_CBO" Then Call Teste_Erro_Frm400_EVENTOS_SALARIOS_GRUPO(999)
                If ERRO <> "E" Then Call EvitaDUP_Todas_Empresas()

            '----- Relatórios
            Case Opcao = "RELATO_LIQUIDOS" : Call Imprimir_Relato_Liquidos()
            Case Opcao = "RELATO_nVERBAS" : Call Imprimir_Relato_nVerbas()
            Case Opcao = "RELATO_FF" : Call Imprimir_Relato_FF()
            Case Opcao = "RELATO_MEMO" : Call Frm400_Memoria()
            Case Opcao = "EVENTOS_AFASTA_LISTAGEM" : Call Imprimir_Afastamentos()
            Case Opcao = "CI_MOV_LISTA", Opcao = "CI_MOV_OUTRA_LISTA", Opcao = "CI_RPA" : Call Imprimir_CI_MOV()
            Case Opcao = "EPI_RELATORIO_FUNCIONARIO" : Call Imprimir_EPI_Funcionarios()
            Case Opcao = "EPI_RECIBO" : Call Imprimir_EPI_RECIBO()
            Case Opcao = "RELATO_FORMULARIO_ETIQUETA_CTPS_AVISOPREVIO" : Call Imprimir_Etiqueta_CTPS_AvisoPrevio()
            Case Opcao = "RELATO_FORMULARIO_ETIQUETA_CTPS_FERIAS" : Call Imprimir_Etiqueta_CTPS_FERIAS()
            Case Opcao = "RELATO_FORMULARIO_ETIQUETA_CTPS_GORJETA" : Call Imprimir_Etiqueta_CTPS_Gorjeta()
            Case Opcao = "RELATO_FORMULARIO_ETIQUETA_CARTAOPONTO", Opcao = "RELATO_FORMULARIO_ETIQUETA_ESPECIAL" : Call Imprimir_Etiqueta_CartaoPonto_MELDETRA()
            Case Opcao = "FUNCIONARIOS_PLANOSAUDE_LISTAGEM" : Call Imprimir_Funcionarios_Plano_Saude()
            Case Opcao = "RELATO_GERENCIAL_MOV_INTERNA" : Call Imprimir_Movimentacao_Interna()
            Case Opcao = "RELATO_CONTACORRENTE_MAPA" : Call Imprimir_Relato_ContaCorrente_Analitico()
            Case Opcao = "EVENTOS_ESOCIAL_ASO_LISTAGEM" : Call Imprimir_Relato_Esocial_ASO()
            Case Opcao = "EVENTOS_ESOCIAL_ASO_LISTAGEM_VENCIMENTO" : Call Imprimir_Relato_Esocial_ASO_Vencimento()
            Case Opcao = "EVENTUAIS_ESOCIAL_CONDICAO_DIFERENCIADA_LISTAGEM" : Call Imprimir_Relato_Esocial_Condicao_Diferenciada_Listagem()
            Case Opcao = "EVENTOS_ESOCIAL_PROCESSOS_LISTAGEM" : Call Imprimir_Relato_Esocial_Processos()
            Case Opcao = "RESCISAO_SIMULACAO" : Call Imprimir_Relato_Simulacao_Rescisao()
            Case Opcao = "ESOCIAL_LISTAGEM_REMESSAS", Opcao = "ESOCIAL_REGISTROS_SEM_RECIBOS" : Call Imprimir_eSocial_Posicao_Remessas()
            Case Opcao = "BEM_LISTAGEM" : Call Imprimir_Covid19_Suspensoes_Reducoes()
            Case Opcao = "BEM_LISTAGEM_FERIAS_202012" : Call Imprimir_Covid19_Ferias_Terco_202012()

            '----- Cadastro (menu 1): listagens das verbas e das mensagens do contracheque
            Case Opcao = "CAD_VERBA_LISTA" : Call Imprimir_Relato_Verbas()
            Case Opcao = "CAD_MENSAGENS_LISTAGEM" : Call Imprimir_Relato_Mensagens_Contracheque()
            Case Opcao = "CAD_HORA_LISTA" : Call Imprimir_Relato_Horarios()

            '----- Listagens dos eventos registrados na TABREG
            Case Opcao = "EVENTOS_FALTAS_LISTAGEM" : Call Frm400_Listagem_TabREG(21, "Faltas")
            Case Opcao = "EVENTOS_ADVERTENCIAS_LISTAGEM" : Call Frm400_Listagem_TabREG(22, "Advertências")
            Case Opcao = "EVENTOS_SUSPENSOES_LISTAGEM" : Call Frm400_Listagem_TabREG(23, "Suspensões")
            Case Opcao = "EVENTOS_FERIAS_ADIANTA_LISTAGEM" : Call Frm400_Listagem_TabREG(201, "Adiantamentos por Conta de Férias")
            Case Opcao = "EVENTOS_13S_ADIANTA_LISTAGEM" : Call Frm400_Listagem_TabREG(202, "Adiantamentos por Conta do 13o Salário")
            Case Opcao = "EVENTUAIS_ESTABILIDADE_LISTAGEM" : Call Frm400_Listagem_TabREG(103, "Estabilidades")
            Case Opcao = "EVENTOS_CIPA_LISTAGEM" : Call Frm400_Listagem_TabREG(8, "Mandatos da CIPA")

            '----- Eventuais part 2 (2-Q, 2-5, 2-L ...)
            Case Opcao = "EPI_CANCELAR_ENTREGA" : Call Frm400_EPI_Cancelar_Entrega()
            Case Opcao = "TREINA_RELATORIOS" : Call Frm400_Listagem_TabREG(450, "Treinamentos")
            Case Opcao = "EVENTUAIS_LT_AG_NOC_LISTAGEM" : Call Frm400_Listagem_TabREG(301, "Agentes Nocivos")
            Case Opcao = "EVENTUAIS_LT_AG_NOC_FECHAR" : Call Frm400_Agentes_Nocivos_Fechar()
            Case Opcao = "CAD_TEXTOS_IMP" : Call Imprimir_Texto_Contrato()
            Case Opcao = "ROTINA_ANUAL_RAIS" : Call Gravacao_RAIS()
            Case Opcao = "RAIS_MULTARESCISORIA" : Call Imprimir_RAIS_Multa_Rescisoria()
            Case Opcao = "INTERMITENTE_LISTAGEM" : Call Frm400_Listagem_TabREG(2260, "Convocações do Trabalho Intermitente")

            '----- Gravações e arquivos
            Case Opcao = "GRAVA_BEM" : Call Gravacao_BEM_Covid19()
            Case Opcao = "COVID_PERDA_FERIAS" : Call Imprimir_Covid19_Perda_Ferias()
            Case Opcao = "FGTS_SEFIP" : Call Gravacao_SEFIP()
            Case Opcao = "NIS_CAIXA" : Call Gravacao_NIS_Caixa()
            Case Opcao = "DESFAZER" : Call Gravacao_TABREG_DESFAZER_Lista()
            Case Opcao = "EVENTOS_TRANSFERENCIA"
                Call Teste_Erro_Frm400_EVENTOS_TRANSFERENCIA(999)
                If ERRO <> "E" Then Call Gravacao_Transferencia_Funcionario_Entre_Empresas()
            Case Opcao = "MOV_DISSIDIO_DIF"
                Call Teste_Erro_Frm400_MOV_DISSIDIO_DIF(999)
                If ERRO <> "E" Then Call Gravacao_TabMOV_Dissidio_Diferenca()
            Case Opcao = "EVENTOS_SALARIOS_GRUPO"
                Call Teste_Erro_Frm400_EVENTOS_SALARIOS_GRUPO(999)
                If ERRO <> "E" Then Call Gravacao_Salarios_CBO()
            Case Opcao = "CAD_MENSAGENS_INCLUIR"
                Call Teste_Erro_Frm400_CAD_MENSAGEM(999)
                If ERRO <> "E" Then Call Gravacao_Mensagem_Contracheque()
            Case Mid(Opcao, 1, 7) = "QUALITY" : Call Gravacao_QUALITY()
            Case Opcao = "CONEXAO_INTEGRACAO_CONTABIL" : Call Gravacao_Integracao_Contabil()
            Case Opcao = "MANAD" : Call Frm400_MANAD()
            Case Opcao = "ROTINA_ANUAL_DIRF"
                ' Line 5 is the base year, whose months the DIRF reads; the DIRF is of the next year.
                AnoBase = Mid(Trim(lbl405b.Text), 1, 4)
                If Val(AnoBase) < 2000 Then AnoBase = Mid(FolhaUSU_DataI, 1, 4)
                AnoDirf = CStr(Val(AnoBase) + 1)
                Call Grava_DIRF()
            Case Opcao = "INDEXMED" : Call Gravacao_INDEXMED()
            Case Opcao = "PALAS_CADASTRO" : Call Gravacao_PALAS_Cadastro()
            Case Opcao = "MENTORE_CADASTRO" : Call Frm400_Mentore_Cadastro()
            Case Opcao = "MEGA_FERIAS" : Call Frm400_MEGA("FERIAS")
            Case Opcao = "MEGA_AFASTAMENTOS" : Call Frm400_MEGA("AFASTAMENTO")
            Case Opcao = "MEGA_RESCISAO" : Call Frm400_MEGA("RESCISAO")
            Case Opcao = "CORAL_CI_IMPORT" : Call Gravacao_TabCIM_Coral_CI()
            Case Opcao = "PE_CESTA" : Call Gravacao_TabMOV_PE_CestaBasica()
            Case Opcao = "PONTOMAIS" : Call Leitura_PontoMais()
            Case Opcao = "PONTO_PALAS_2021" : Call Leitura_Excel1(2)
            Case Opcao = "PONTO_HBR" : Call Leitura_Excel1(1)
            Case Opcao = "MOV_IMPESP_COMISSAO" : Call Gravacao_TabMOV_Importado_COMISSAO()
            Case Opcao = "MOV_IMPESP_ESCALA_MP" : Call Gravacao_TabMOV_Importado_Escala_MP()
            Case Opcao = "MOV_IMPESP_MADISREFEITORIO" : Call Gravacao_TabMOV_Importado_Madis_Refeitorio()
            Case Opcao = "MOV_IMP_IMP" : Call Gravacao_TabMOV_Importado()
            Case Opcao = "CALC_ADIANTA_APAGAR" : Call Calculo_Adiantamento_Apagar()
            Case Opcao = "RESCISAO_HOMOLOGNET" : Call Gravacao_HomologNet_XML()

            '----- Eventuais: férias, afastamentos, rescisão (2-1 ... 2-3)
            Case Opcao = "RESCISAO_AVISOPREVIO_REGISTRO" : Call Gravacao_AvisoPrevio_Registro()
            Case Opcao = "RESCISAO_AVISOPREVIO_EMISSAO" : Call Imprimir_Aviso_Previo()
            Case Opcao = "RESCISAO_GRRF" : Call Gravacao_GRRF()
            Case Opcao = "RESCISAO_INFO" : Call Gravacao_Rescisao_INFO()
            Case Opcao = "RESCISAO_COMPLEMENTAR_LISTAGEM" : Call Imprimir_Rescisoes_Complementares()
            Case Opcao = "RESCISAO_SEGURO_DESEMPREGO", Opcao = "RESCISAO_SEGURO_DESEMPREGO_WEB" : Call Gravacao_Seguro_Desemprego()
            Case Opcao = "FERIAS_RELATO_EXTRATO", Opcao = "FERIAS_RELATO_ESCALONAMENTO", Opcao = "FERIAS_RELATO_TOTALDIAS" : Call Imprimir_Relato_Ferias_Periodos()
            Case Opcao = "RESCISAO_IMPRIMIR", Opcao = "RESCISAO_TQ_TH" : Call Imprimir_Rescisoes()
            Case Opcao = "EVENTOS_SALARIOS_LISTAGEM" : Call Imprimir_Relato_Salarios()

            '----- Conexões (7) e Diversos (9)
            Case Opcao = "BANCO_CREDITO" : Call Gravacao_BANCO_Credito()
            Case Opcao = "GRAVACAO_SODEXO"
                Call Teste_Erro_Frm400_SODEXO(999)
                If ERRO <> "E" Then Call Gravacao_SODEXO()
            Case Opcao = "GRAVACAO_GESTORFIN" : Call Gravacao_GestorFin()
            Case Opcao = "VR" : Call Gravacao_VR()
            Case Opcao = "GRAVACAO_SIOPE" : Call Gravacao_SIOPE()
            Case Opcao = "VT_PEDIDO_RECIFE" : Call Gravacao_VEM_Recife()
            Case Opcao = "GRAVACAO_SAGRES"
                ' Line 9: all the client's companies, each its own file.
                If Mid(lbl409b.Text, 1, 1) = "S" Then
                    Call Leitura_TabEmpresas(0, "codigo") : ELEmpresas = 0
                    For Each wEmpresa As DataRow In xTabEmpresas.Rows : ELEmpresas += 1 : mEmpresas(ELEmpresas) = wEmpresa("codigo") : Next
                End If
                Call EvitaDUP_Todas_Empresas()
            Case Opcao = "SUPORTE"
                If RTrim(lbl407b.Text) = "" Then
                    Call MSGBOX_ROTINA("2000", "Escreva na Linha 7 o Problema ou a Dúvida")
                Else
                    Call eMail_Suporte(lbl407b.Text)
                    If ERRO <> "E" Then Call MSGBOX_ROTINA("0090", "Mensagem enviada para o SUPORTE")
                End If

            '----- eSocial
            Case Opcao = "EVENTOS_ESOCIAL_NAO_PERIODICOS", Opcao = "EVENTOS_ESOCIAL_NAO_PERIODICOS_1005", Opcao = "EVENTOS_ESOCIAL_EMPRESA_ALTERAR"
                Call SR_eS_Gravacao.Gravacao_eSocial_XML_NAO_Periodicos()
            Case Opcao = "EVENTOS_ESOCIAL_S1280" : Call Gravacao_eSocial_XML_Periodicos(1280, "")
            Case Opcao = "EVENTOS_ESOCIAL_S1298" : Call Gravacao_eSocial_XML_Periodicos(1298, "")
            Case Opcao = "EVENTOS_ESOCIAL_S1299" : Call Gravacao_eSocial_XML_Periodicos(1299, "")
            Case Opcao = "EVENTOS_ESOCIAL_PERIODICOS_S1200" : Call Gravacao_eSocial_XML_Periodicos(1200, "")
            Case Opcao = "EVENTOS_ESOCIAL_PERIODICOS_S1200_CI" : Call Gravacao_eSocial_XML_Periodicos(1200, "C")
            Case Opcao = "EVENTOS_ESOCIAL_PERIODICOS_S1210" : Call Gravacao_eSocial_XML_Periodicos(1210, "")
            Case Opcao = "ESOCIAL_REMESSA_S3000_EXCLUSAO" : Call Gravacao_eSocial_XML_Exclusao()
            Case Opcao = "ESOCIAL_RECIBO_MANUAL" : Call Gravacao_eSocial_Recibo_Manual()
            Case Opcao = "ESOCIAL_RECUPERAR_RECIBO" : Call Gravacao_eSocial_Recuperar_Recibos()
            Case Opcao = "ESOCIAL_LOCALIZAR_XML" : Call Imprimir_eSocial_Localiza_XML()
            Case Opcao = "ESOCIAL_REGISTROS_REMESSAS_1LAYOUT" : Call Imprimir_eSocial_Remessas_1Layout()
            Case Opcao = "ESOCIAL_CONFERENCIA" : Call Imprimir_eSocial_Conferencia()
            Case Opcao = "ESOCIAL_INCLUSAO_MANUAL_REMESSA" : Call Gravacao_eSocial_Remessa_Manual()
            Case Opcao = "ESOCIAL_EXCLUSAO_MANUAL_REMESSA" : Call Gravacao_eSocial_Remessa_Manual_Exclusao()

            '----- Movimento, Mov Fixo e Cálculo (3, 4 e 5)
            Case Opcao = "MOV_FIXO_INTERROMPER" : Call EvitaDUP_MovFixo_Interromper()
            Case Opcao = "MOV_FIXO_LISTAGEM" : Call Imprimir_MovFixo_Listagem()
            Case Opcao = "CALC_ADIANTA_LISTA" : Call Imprimir_Adiantamento_Listagem()
            Case Opcao = "CALCULO_VISUALIZA" : Call EvitaDUP_Calculo_Visualiza()
            Case Opcao = "CAD_OUTRASFONTES_LISTAGEM" : Call Imprimir_OutrasFontes_Listagem()
            Case Opcao = "NF_TOMADOR_LISTAGEM" : Call Imprimir_NF_Tomador_Listagem()
            Case Opcao = "MOV_IMP_LAYOUT" : Call Gravacao_TabREG_Layout_Importacao()
            Case Opcao = "CALC_ADIANTA_LACRAR", Opcao = "CALC_ADIANTA_DESLACRAR" : Call Calculo_Adiantamento_Lacrar()
            Case Opcao = "MOV_IMP_NF_PREFEITURA" : Call Gravacao_NF_Prefeitura_ComERRO_VERNOVO()

            '----- Relatórios (menu 6): the report routines of SR_Imprimir.RelatoriosFolha, .Listagens and .Formularios
            Case Opcao = "RELATO_DARF_PIS", Opcao = "RELATO_DARF_SALARIO" : Call Imprimir_Relato_DARF()
            Case Opcao = "RELATO_GERENCIAL_MAPA_CUSTO" : Call Imprimir_Relato_Mapa_Custo()
            Case Opcao = "RELATO_PROVISAO_FERIAS", Opcao = "RELATO_PROVISAO_13SAL" : Call Imprimir_Relato_Provisao()
            Case Opcao = "RELATO_RESUMO_ANUAL" : Call Imprimir_Relato_Resumo_Anual()
            Case Opcao = "RELATO_CONTACORRENTE_EXTRATO" : Call Imprimir_Relato_ContaCorrente_Extrato()
            Case Opcao = "RELATO_RECIBO_PENSAO" : Call Imprimir_Relato_Recibo_Pensao()
            Case Opcao = "LISTAGEM_FUNCIONARIOS_ENDERECOS" : Call Imprimir_Relato_Funcionarios_Enderecos()
            Case Opcao = "LISTAGEM_FUNCIONARIOS_VT" : Call Imprimir_Relato_Funcionarios_VT()
            Case Opcao = "LISTAGEM_INS_PER_RISCO" : Call Imprimir_Relato_Ins_Per_Risco()
            Case Opcao = "LISTAGEM_EVENTUAIS_ADMITIDOS", Opcao = "LISTAGEM_EVENTUAIS_DEMITIDOS", Opcao = "LISTAGEM_EVENTUAIS_TRANSFERIDOS",
                 Opcao = "LISTAGEM_EVENTUAIS_ADMITIDOS_DEMITIDOS_FERIAS" : Call Imprimir_Relato_Eventuais()
            Case Opcao = "LISTAGEM_EVENTUAIS_MOVIMENTACAO", Opcao = "LISTAGEM_EVENTUAIS_MOVIMENTACAO_FILIAL_CC_LT" : Call Imprimir_Relato_Movimentacao()
            Case Opcao = "RELATO_CONTRATO_EXPERIENCIA" : Call Imprimir_Relato_Contratos_Experiencia()
            Case Opcao = "RELATO_LOG" : Call Imprimir_Relato_LOG()
            Case Opcao = "RELATO_FORMULARIO_NIS", Opcao = "RELATO_FORMULARIO_DEPENDENTES_IRRF", Opcao = "RELATO_FORMULARIO_SALARIOFAMILIA",
                 Opcao = "RELATO_FORMULARIO_VALETRANSPORTE" : Call Imprimir_Relato_Formularios()
            Case Opcao = "RELATO_FORMULARIO_FICHAAPONTAMENTO" : Call Imprimir_Relato_Ficha_Apontamento()
            Case Opcao = "RELATO_FORMULARIO_ETIQUETA_CTPS_SALARIO" : Call Imprimir_Etiqueta_CTPS_Salario()
            Case Opcao = "RELATO_FICHAREGISTRO" : Call Imprimir_Relato_FichaRegistro()

            '----- Cadastro dos funcionários, dependentes e pensões (1-2 ... 1-4)
            Case Opcao = "CAD_DEP_LISTA" : Call Imprimir_Dependentes_Lista()
            Case Opcao = "LISTAGEM_PENSIONISTAS" : Call Imprimir_Pensionistas_Listagem()
            Case Opcao = "PLANOSAUDE_LISTA_DESCONTOS" : Call Imprimir_PlanoSaude_Descontos()
            Case Opcao = "CAD_DEP_PLANOSAUDE_REGISTRO" : Call Gravacao_PlanoSaude_Dependentes()
            Case Opcao = "CAD_FUN_ALT_MULTIPLAS" : Call Gravacao_Multiplas_Mudancas()
            Case Opcao = "CAD_FUN_ALT_APOSENTADORIA"
                Call Teste_Erro_Aposentadoria(999)
                If ERRO = "E" Then Call MSGBOX_ROTINA("1012", "Data da Aposentadoria: " & lbl405b.Text) Else Call Gravacao_Aposentadoria()

            Case Else
                ' The jobs of this option have no routine in this version (see the notice).
                Call MSGBOX_ROTINA("0999", "")
        End Select

        lblAguarde.Visible = False
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' The calculation memory, the registration sheet or the salary events (lbl405b 1, 2 or 3) of
    ''' the employee chosen in line 2.
    ''' </summary>
    Private Sub Frm400_Memoria()
        If ELselREG = 0 Then
            Call MSGBOX_ROTINA("2000", "Escolha o Funcionário na Linha 2")
            Exit Sub
        End If
        Acesso_TabCAD = mselREG(1)
        Call Leitura_TABCAD_1REG(Acesso_TabCAD)
        If ERRO = "E" Then Exit Sub
        mParaForm(400) = ""
        If Mid(lbl405b.Text, 1, 1) = "1" Then Call Imprimir_Relato_Memoria_Calculo("5-2")
        If Mid(lbl405b.Text, 1, 1) = "2" Then Call Imprimir_Relato_Memoria_Calculo("2-1-4")
        If Mid(lbl405b.Text, 1, 1) = "3" Then Call Imprimir_Relato_Memoria_Calculo("2-3-3")
    End Sub

    ''' <summary>
    ''' Listing of the events of one type kept in TABREG (op1): employee, dates, reference and
    ''' comment, for the employees chosen (lines 2 and 3) or all, in the period of line 4.
    ''' </summary>
    Private Sub Frm400_Listagem_TabREG(ByVal wOp1 As Integer, ByVal wTitulo As String)
        Dim wTabREG As DataTable
        Dim wDataI As String = FolhaUSU_DataI
        Dim wDataF As String = FolhaUSU_DataF
        Dim wQtd As Integer = 0
        Dim wOK As Boolean

        ' Line 4 holds the period as dd/mm/aaaa a dd/mm/aaaa.
        If Len(RTrim(lbl404b.Text)) >= 23 Then
            Call Texto_Numero(Mid(lbl404b.Text, 1, 10))
            wDataI = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
            Call Texto_Numero(Mid(lbl404b.Text, 14, 10))
            wDataF = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
        End If

        Cabec0 = 0
        Cabec1 = "Listagem de " & wTitulo & " - " & RTrim(Frm200x.LBLEmpresa.Text)
        Call BarraData(wDataI, "I")
        Cabec1 = Cabec1 & "   Período: " & wd
        Call BarraData(wDataF, "I")
        Cabec1 = Cabec1 & " a " & wd
        Cabec2 = "REGISTRO  NOME                                      INÍCIO      FINAL       VALOR/REF      OBSERVAÇÃO"
        Cabec3 = "*"
        ELmLinhas = 0
        Linha_Atual_Pagina = 999
        Pagina = 0

        nTabREG = 0
        Call ACCESS_DATASET("SELECT * FROM tabreg WHERE op1 = ? AND data1i <= ? AND (data1i >= ? OR data1f = '0' OR data1f >= ?) ORDER BY registro, data1i", "tabreg", "FOLHAnnn", wOp1, wDataF, wDataI, wDataI)
        wTabREG = xTabREG
        For z1 = 0 To wTabREG.Rows.Count - 1
            xRow_REG = wTabREG.Rows(z1)
            wOK = (ELselREG = 0)
            For z2 = 1 To ELselREG
                If mselREG(z2) = Val(xRow_REG("registro")) Then wOK = True : Exit For
            Next
            If Not wOK Then Continue For
            wQtd += 1
            Call ZeroAntes(xRow_REG("registro"), 8)
            w1s = CampoZero & "  " & Mid(Frm200.Menus_Nome(xRow_REG("registro")) & Space(40), 1, 40) & "  "
            Call BarraData(xRow_REG("data1i"), "I")
            w1s = w1s & wd & "  "
            If Val(xRow_REG("data1f")) > 0 Then
                Call BarraData(xRow_REG("data1f"), "I")
                w1s = w1s & wd & "  "
            Else
                w1s = w1s & Space(12)
            End If
            Call PONTUA(Val(xRow_REG("ref2") & ""), 2)
            ' The observation fits the rest of the line (a padded comentario, as of the harmful
            ' agents, would run over the page).
            w1s = w1s & Space(13 - Len(Mid(wwsNew(1), 1, 13))) & Mid(wwsNew(1), 1, 13) & "  " & Mid(Trim(xRow_REG("comentario") & ""), 1, 40)
            Call Nova_Linha()
            mLinhas(ELmLinhas) = w1s
        Next
        Call Nova_Linha()
        mLinhas(ELmLinhas) = Linha_Tracos
        Call Nova_Linha()
        mLinhas(ELmLinhas) = Space(10) & ">>  Total de Registros: " & Str(wQtd)

        Call Imprimir_Frm400_Menu_Preferencias()
        Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
        FrmPRINTx.Text = "Lannelor - Listagem de " & wTitulo
    End Sub

    ''' <summary>
    ''' MANAD of the year: the opening block (0000, 0001, 0990), then block K (register, cost
    ''' centres, verbas, payroll masters and movements) and its closing, which also writes block 9
    ''' and closes the file in the folder of line 5.
    ''' </summary>
    Private Sub Frm400_MANAD()
        If RTrim(lbl405b.Text) = "" Then lbl405b.Text = "C:\MANAD\"
        If Mid(lbl405b.Text, Len(lbl405b.Text), 1) <> "\" Then lbl405b.Text = lbl405b.Text & "\"
        Call EvitaDUP_Aviso_em_Processamento(1, "Gravando o Arquivo do MANAD")
        Call Grava_Manad_0000_Header()
        Call Grava_Manad_0001_ABERTURA()
        Call Grava_Manad_0990_FINAL()
        Call Grava_Manad_K001_Header()
        Call Grava_Manad_K050_CADASTRO()
        Call Grava_Manad_K100_CENTROCUSTO()
        Call Grava_Manad_K150_VERBAS()
        Call Grava_Manad_K250_Mestre()
        Call Grava_Manad_K300_MOV()
        Call Grava_Manad_K990_Final()
        Call EvitaDUP_Aviso_em_Processamento(2, "")
        Call MSGBOX_ROTINA("0091", lbl405b.Text)
    End Sub

    ''' <summary>
    ''' The register of the employees (chosen in lines 2 and 3, or the active ones) for the Mentore
    ''' bank: header, company header, three details per employee, trailers.
    ''' </summary>
    Private Sub Frm400_Mentore_Cadastro()
        Dim wTabCAD As DataTable
        Dim wPasta As String = "C:\Lannelor\ARQUIVOS\BANCOS\"
        If Not System.IO.Directory.Exists(wPasta) Then System.IO.Directory.CreateDirectory(wPasta)
        Arquivo = wPasta & "MENTORE_CADASTRO_" & Empresa_Codigo & "_" & HojeInvertido & ".TXT"
        Call EvitaDUP_Aviso_em_Processamento(1, "Gravando o Cadastro para o Banco Mentore")
        Call Gravacao_BancoMentore_Cadastro_Header()
        Call Gravacao_BancoMentore_Cadastro_HeaderL()
        SQLTEXTO = "SELECT * FROM tabcad WHERE situacao <> 'D' ORDER BY registro"
        Call Leitura_TABCAD()
        wTabCAD = xTabCAD
        ww1(31) = 0 : ww1(32) = 0 : ww1(33) = 0
        For wLinha As Integer = 0 To wTabCAD.Rows.Count - 1
            xRow_CAD = wTabCAD.Rows(wLinha)
            If ELselREG > 0 Then
                Dim wOK As Boolean = False
                For z2 = 1 To ELselREG
                    If mselREG(z2) = Val(xRow_CAD("registro")) Then wOK = True : Exit For
                Next
                If Not wOK Then Continue For
            End If
            Call Gravacao_BancoMentore_Cadastro_Detalhe1()
            Call Gravacao_BancoMentore_Cadastro_Detalhe2()
            Call Gravacao_BancoMentore_Cadastro_Detalhe3()
        Next
        Call Gravacao_BancoMentore_Cadastro_TrailerL()
        Call Gravacao_BancoMentore_Cadastro_Trailer()
        Call EvitaDUP_Aviso_em_Processamento(2, "")
        Call MSGBOX_ROTINA("0091", Arquivo)
    End Sub

    ''' <summary>
    ''' The MEGA export (client 430) of the vacations or of the leaves of the employees chosen in
    ''' lines 2 and 3.
    ''' </summary>
    Private Sub Frm400_MEGA(ByVal wTipo As String)
        If ELselREG = 0 Then
            Call MSGBOX_ROTINA("2000", "Escolha os Funcionários nas Linhas 2 ou 3")
            Exit Sub
        End If
        ' All in the file the first one opens (k = 9999 keeps channel 30 open for the next).
        k = 0
        For wSel As Integer = 1 To ELselREG
            Call Leitura_TABCAD_1REG(mselREG(wSel))
            If ERRO <> "E" Then Call Gravacao_MELDETRA_MEGA_2018(wTipo) : k = 9999
            ERRO = ""
        Next
        FileClose(30)
        k = 0
        Call MSGBOX_ROTINA("0090", "Exportação MEGA: " & Str(ELselREG) & " Funcionário(s)")
    End Sub

#End Region

End Class
