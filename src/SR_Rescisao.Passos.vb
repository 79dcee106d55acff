Partial Module SR_Rescisao

    ''' <summary>
    ''' Prepares the termination of the employee in xRow_CAD before any calculation: RescData is the
    ''' dismissal date, the screen shows admission, dismissal, motive and prior notice, the highest
    ''' remuneration (RescMaiorREM, RescMaiorREM13, unless the user typed them), the vacation periods
    ''' due (RescFeriasInteiras) and the months of the current one (RescFeriasAvos), and the active
    ''' pensions. A termination already saved (tabmov folhatipo R) is loaded and shown, with
    ''' RescFlagGravada = 1.
    ''' </summary>
    Public Sub Rescisao_Preenche_Antes_do_Calculo()

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Rescisao: Rescisao_Preenche_Antes_do_Calculo"

        Dim wAdm As String = Rescisao_Campo("dataadmissao")
        Dim wDem As String = Rescisao_Campo("datademissao")
        Dim wAviso As String = Rescisao_Campo("dataavisoprevio")
        Dim wMotivo As Integer = Val(Rescisao_Campo("motivodemissao"))
        Dim wTabMOV As DataTable
        Dim iM As Integer

        If RTrim(mVerbas(1)) = "" Then Call Preenche_Matriz_TabVERBA()
        Acesso_TabCAD = xRow_CAD("registro")
        RescData = wDem
        RescDataAP = wAviso
        RescDataFinalAP = ""

        Call BarraData(wAdm, "I")
        FrmRescisaox.lblDataAdmissao2.Text = wd
        Call BarraData(wDem, "I")
        FrmRescisaox.lbldatademissao2.Text = wd
        Call ZeroAntes(wMotivo, 2)
        FrmRescisaox.lblMotivo2.Text = CampoZero & " - " & Rescisao_Motivo_Texto(wMotivo)

        ' Prior notice: worked ("T" in the notice record 9/1) or indemnified.
        If Val(wAviso) > 0 Then
            Call BarraData(wAviso, "I")
            wwsNew(21) = wd
            If Rescisao_Aviso_Indenizado() Then
                FrmRescisaox.lblDataAvisoP2.Text = wwsNew(21) & " - INDENIZADO"
            Else
                FrmRescisaox.lblDataAvisoP2.Text = wwsNew(21) & " - TRABALHADO"
            End If
            Call Rescisao_Localiza_DataFinal_AvisoPrevio(wDem)
        Else
            FrmRescisaox.lblDataAvisoP2.Text = "SEM AVISO PRÉVIO"
        End If

        ' Highest remuneration of the last 12 payrolls, or the value the user typed.
        If RescMaiorREMFlag = 0 Then
            RescMaiorREM = Rescisao_Maior_Remuneracao()
            Call PONTUA(RescMaiorREM, 2)
            FrmRescisaox.lblMaiorRem2.Text = wwsNew(1)
        Else
            Call Texto_Numero(FrmRescisaox.lblMaiorRem2.Text)
            RescMaiorREM = Val(CampoNumero)
        End If
        If RescMaiorREMFlag13 = 0 Then
            RescMaiorREM13 = RescMaiorREM
            Call PONTUA(RescMaiorREM13, 2)
            FrmRescisaox.lblMaiorRem132.Text = wwsNew(1)
        Else
            Call Texto_Numero(FrmRescisaox.lblMaiorRem132.Text)
            RescMaiorREM13 = Val(CampoNumero)
        End If

        ' Vacation periods.
        Call Rescisao_Ferias_Periodos()
        FrmRescisaox.lblFeriasPG2.Text = Str(RescFeriasInteiras) & " Período(s) Vencido(s)"
        Call BarraData(RescFeriasDataUltPAQ, "I")
        FrmRescisaox.lblFeriasPA2.Text = "Desde " & wd & " =" & Str(RescFeriasAvos) & "/12"

        ' Active pensions.
        FrmRescisaox.ListPensao.Items.Clear()
        Call Leitura_TabPensao("ATIVA")
        If Not xTabPensao Is Nothing Then
            For iM = 0 To xTabPensao.Rows.Count - 1
                xRow_Pensao = xTabPensao.Rows(iM)
                If xRow_Pensao("registro") = Acesso_TabCAD Then FrmRescisaox.ListPensao.Items.Add(RTrim(xRow_Pensao("nome")))
            Next
        End If

        ' A termination already saved is shown as it was saved.
        nTabMOV = 0
        Call Leitura_TABMOV(0, 0, Acesso_TabCAD, FolhaUSU, FolhaUSU, 0, "R", 0, "", -1, "verba")
        wTabMOV = xTabMOV
        RescFlagGravada = 0
        If wTabMOV.Rows.Count > 0 Then
            RescFlagGravada = 1
            Array.Clear(MMOVV, 0, MMOVV.Length)
            Array.Clear(MMOVq, 0, MMOVq.Length)
            Array.Clear(MMOVo, 0, MMOVo.Length)
            For iM = 0 To wTabMOV.Rows.Count - 1
                xRow_MOV = wTabMOV.Rows(iM)
                If xRow_MOV("verba") > 0 And xRow_MOV("verba") <= UBound(MMOVV, 1) Then
                    MMOVV(xRow_MOV("verba"), 0) += xRow_MOV("valor")
                    MMOVq(xRow_MOV("verba"), 0) += xRow_MOV("qtd")
                    MMOVo(xRow_MOV("verba"), 0) = RTrim(xRow_MOV("origem"))
                End If
            Next
            FrmRescisaox.ListProventos.Items.Clear()
            FrmRescisaox.ListDescontos.Items.Clear()
            k = Memo : Memo = 0
            Call Rescisao_Calculo_Totais()
            Memo = k
        End If
        Call Rescisao_FLAG_Gravada(RescFlagGravada)

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Calculates the termination of the employee in xRow_CAD (RescData, prepared by
    ''' Rescisao_Preenche_Antes_do_Calculo) into MMOVV/MMOVq/MMOVo: salary balance (10),
    ''' additional pays, fixed movements, weekly rest, indemnified notice (61, extra days 69), 13th
    ''' salary (12, notice projection 13, advance deducted 18), vacations due (43), proportional
    ''' (49), on the notice (44) and their third (42), salário família (91), INSS/IRRF/FGTS, alimony
    ''' and the totals shown on FrmRescisao. Nothing is written to the database here; the
    ''' movements typed for the termination (origem M) are kept.
    ''' </summary>
    Public Sub Rescisao_Calculo_Inicial()

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Rescisao: Rescisao_Calculo_Inicial"

        Dim wMotivo As Integer = Val(Rescisao_Campo("motivodemissao"))
        Dim wDias As Integer
        Dim wAvosAviso As Integer = 0
        Dim wAvosAvisoFerias As Integer = 0
        Dim wDataDemissao As String
        Dim wAvos13 As Integer
        Dim wBase As Long
        Dim wTabMOV As DataTable
        Dim iM As Integer
        Dim wMes As Integer
        Dim wJustaCausa As Boolean = (wMotivo = 10)
        Dim wDiasAviso As Integer = 0

        If Opcao <> "RESCISAO_SIMULACAO" And Opcao <> "RESCISAO_COMPLEMENTAR" Then Opcao = "RESCISAO_CALCULAR"
        ERRO = ""
        Acesso_TabCAD = xRow_CAD("registro")
        If Val(RescData) = 0 Then RescData = Rescisao_Campo("datademissao")
        Call Frm200_Mensagem1("Cálculo da Rescisão:  Calculando")

        If RTrim(mVerbas(1)) = "" Then Call Preenche_Matriz_TabVERBA()
        Call Verifica_MaiorVerba()
        Call Calculo_Qtd_Dias_Base_Mes()
        wMes = Val(Mid(RescData, 5, 2))
        If wMes < 1 Or wMes > 12 Then wMes = Val(Mid(FolhaUSU_DataF, 5, 2))
        Call Preenche_INSS_IRRF(wMes, CInt(Val(Mid(RescData, 1, 4))))
        If ELHora = 0 Then Call Preenche_Matriz_Hora("")

        ' Clean work area; the movements typed for the termination come back from tabmov.
        Array.Clear(MMOVV, 0, MMOVV.Length)
        Array.Clear(MMOVq, 0, MMOVq.Length)
        Array.Clear(MMOVo, 0, MMOVo.Length)
        Array.Clear(mselMovAcesso, 0, mselMovAcesso.Length)
        ELCalc = 0
        RescTotalPROV = 0 : RescTotalDESC = 0 : RescLIQUIDO = 0
        QtdDiasFerias = 0 : QtdDiasAfastaTotal = 0 : QtdDiasAfastaAtestado = 0 : QtdDiasAfastaMater = 0
        QtdDiasFaltas = 0 : QtdDiasSuspensao = 0 : QtdDiasAtraso = 0 : QtdDiasTrabMes = 0
        Valor_Base_FGTS_Acidente = 0 : Valor_Base_FGTS_Militar = 0
        Leitura_Unica_TABREG = 0

        If Memo > 0 Then
            MemoID = 31200
            Call ZeroAntes(MemoID, 6)
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos
            Call Nova_Linha()
            mLinhas(ELmLinhas) = "Memória: " & CampoZero & " = Cálculo da Rescisão:  Motivo " & FrmRescisaox.lblMotivo2.Text
        End If

        Call Calculo_SalarioBase(xRow_CAD("salariow"))
        If ERRO = "E" Then GoTo Final_Rescisao

        Call Verifica_FERIAS(FolhaUSU_DataI, RescData, "II")
        Call Verifica_AFASTAMENTO(FolhaUSU_DataI, RescData, "II")
        Call Verifica_FALTAS(FolhaUSU_DataFalta1, RescData, "II")
        Call Verifica_SUSPENSOES(FolhaUSU_DataFalta1, RescData, "II")
        Call Calculo_Qtd_Dias_Trabalhados_Mes()

        ' Movements typed for the termination.
        nTabMOV = 0
        Call Leitura_TABMOV(0, 0, Acesso_TabCAD, FolhaUSU, FolhaUSU, 0, "R", 0, "", -1, "verba")
        wTabMOV = xTabMOV
        For iM = 0 To wTabMOV.Rows.Count - 1
            xRow_MOV = wTabMOV.Rows(iM)
            If RTrim(xRow_MOV("origem")) = "M" And xRow_MOV("verba") <= UBound(MMOVV, 1) Then
                MMOVV(xRow_MOV("verba"), 0) += xRow_MOV("valor")
                MMOVq(xRow_MOV("verba"), 0) += xRow_MOV("qtd")
                MMOVo(xRow_MOV("verba"), 0) = "M"
                mselMovAcesso(xRow_MOV("verba"), 0) = xRow_MOV("acesso")
            End If
        Next

        ' A complementary termination (2-3-6-1) has only the verbas typed.
        If Opcao = "RESCISAO_COMPLEMENTAR" Then GoTo Bases_Rescisao

        '--- Salary balance (10)
        wDias = QtdDiasTrabMes + QtdDiasAfastaAtestado
        If wDias > QtdDiasBaseMes Then wDias = QtdDiasBaseMes
        If MMOVo(10, 0) <> "M" And wDias > 0 Then
            MMOVq(10, 0) = wDias
            If wDias = QtdDiasBaseMes Then
                MMOVV(10, 0) = Valor_Salario_Mes
            Else
                MMOVV(10, 0) = Int(Valor_Salario_Mes * wDias / QtdDiasBaseMes + 0.5)
            End If
            If QtdDiasFaltas > 0 Or QtdDiasSuspensao > 0 Or QtdDiasAtraso > 0 Then
                wwsNew(82) = "Saldo de Salário "
                Call Calculo_Reducao_por_Falta_Suspensao(MMOVV(10, 0))
                MMOVV(10, 0) = ww1(1)
                MMOVq(10, 0) = wDias - QtdDiasFaltas - QtdDiasSuspensao
                If MMOVq(10, 0) < 0 Then MMOVq(10, 0) = 0
            End If
            MMOVo(10, 0) = "C"
            If Memo > 0 Then Call Rescisao_Memo_Verba(10, "Saldo de Salário:" & Str(wDias) & " dias de" & Str(QtdDiasBaseMes))
        End If

        '--- Additional pays, fixed movements, weekly rest
        Call Calculo_Folha_Adicionais()
        nTabFIX = 0
        Call Leitura_TabFIX(0, "", Acesso_TabCAD, "", 0, 0, 0, 0, FolhaUSU, 0, 0, "verba, acesso")
        Call Calculo_Mov_Fixo("")
        Call Calculo_RepousoRemunerado(xRow_CAD("horariow"))

        '--- Prior notice indemnified by the employer (motives 11 and 21)
        If (wMotivo = 11 Or wMotivo = 21) And Rescisao_Aviso_Indenizado() Then
            wDiasAviso = 30
            ww1(99) = 0
            If RescData >= "20111013" And wMotivo <> 21 Then Call Rescisao_AvisoPrevio_Adicional(Rescisao_Campo("dataadmissao"), RescData)
            QtdDiasAvisoPrevioAdicional = ww1(99)
            If MMOVo(61, 0) <> "M" Then
                MMOVV(61, 0) = Valor_Salario_Mes
                MMOVq(61, 0) = 30
                MMOVo(61, 0) = "C"
                If Memo > 0 Then Call Rescisao_Memo_Verba(61, "Aviso Prévio Indenizado: 30 dias")
            End If
            If QtdDiasAvisoPrevioAdicional > 0 And MMOVo(69, 0) <> "M" Then
                MMOVV(69, 0) = Int(Valor_Salario_Mes * QtdDiasAvisoPrevioAdicional / 30 + 0.5)
                MMOVq(69, 0) = QtdDiasAvisoPrevioAdicional
                MMOVo(69, 0) = "C"
                If Memo > 0 Then Call Rescisao_Memo_Verba(69, "Aviso Prévio Adicional:" & Str(QtdDiasAvisoPrevioAdicional) & " dias")
            End If
            wDiasAviso += QtdDiasAvisoPrevioAdicional
            ' The projected notice gives the avos of 13th salary and of vacation counted up to its
            ' end (in the next year, those of December and of that year), less those counted at
            ' the dismissal date.
            wDataDemissao = RescData
            wAvosAviso = -Rescisao_Avos_13()
            wAvosAvisoFerias = -(RescFeriasInteiras * 12 + RescFeriasAvos)
            Call Data_Xdias_Data(wDataDemissao, wDiasAviso, "I") : RescData = wd
            Call Rescisao_Ferias_Periodos()
            wAvosAvisoFerias += RescFeriasInteiras * 12 + RescFeriasAvos
            wAvosAviso += Rescisao_Avos_13()
            If Mid(RescData, 1, 4) > Mid(wDataDemissao, 1, 4) Then RescData = Mid(wDataDemissao, 1, 4) & "1231" : wAvosAviso += Rescisao_Avos_13()
            RescData = wDataDemissao
            Call Rescisao_Ferias_Periodos()
        End If

        '--- 13th salary (not on dismissal for just cause, nor after the 13th payroll was closed)
        wBase = RescMaiorREM13
        If wBase <= 0 Then wBase = Valor_Salario_Mes
        If Not wJustaCausa And Resc13Calc = 0 Then
            wAvos13 = Rescisao_Avos_13()
            If wAvos13 > 0 And MMOVo(12, 0) <> "M" Then
                MMOVV(12, 0) = Int(wBase * wAvos13 / 12 + 0.5)
                MMOVq(12, 0) = wAvos13
                MMOVo(12, 0) = "C"
                If Memo > 0 Then Call Rescisao_Memo_Verba(12, "13o. Salário Proporcional:" & Str(wAvos13) & "/12")
            End If
            If wAvosAviso > 0 And MMOVo(13, 0) <> "M" Then
                MMOVV(13, 0) = Int(wBase * wAvosAviso / 12 + 0.5)
                MMOVq(13, 0) = wAvosAviso
                MMOVo(13, 0) = "C"
                If Memo > 0 Then Call Rescisao_Memo_Verba(13, "13o. Salário s/ Aviso Prévio Indenizado:" & Str(wAvosAviso) & "/12")
            End If
            ' The advance of the 13th salary paid this year is deducted.
            If MMOVo(18, 0) <> "M" Then
                nTabMOV = 2
                Call Leitura_TABMOV(0, 0, Acesso_TabCAD, Val(Mid(RescData, 1, 4) & "13"), Val(Mid(RescData, 1, 4) & "13"), 17, "A", 0, "", -1, "")
                For iM = 0 To xTabMOV2.Rows.Count - 1
                    xRow_MOV2 = xTabMOV2.Rows(iM)
                    MMOVV(18, 0) += xRow_MOV2("valor")
                Next
                nTabMOV = 0
                If MMOVV(18, 0) > 0 Then
                    MMOVo(18, 0) = "C"
                    If Memo > 0 Then Call Rescisao_Memo_Verba(18, "Adiantamento do 13o. Salário já pago")
                End If
            End If
        End If

        '--- Vacations
        wBase = RescMaiorREM
        If wBase <= 0 Then wBase = Valor_Salario_Mes
        If RescFeriasInteiras > 0 And MMOVo(43, 0) <> "M" Then
            MMOVV(43, 0) = wBase * RescFeriasInteiras
            MMOVq(43, 0) = 30 * RescFeriasInteiras
            MMOVo(43, 0) = "C"
            If Memo > 0 Then Call Rescisao_Memo_Verba(43, "Férias Vencidas:" & Str(RescFeriasInteiras) & " período(s)")
        End If
        If Not wJustaCausa Then
            If RescFeriasAvos > 0 And MMOVo(49, 0) <> "M" Then
                MMOVV(49, 0) = Int(wBase * RescFeriasAvos / 12 + 0.5)
                MMOVq(49, 0) = RescFeriasAvos
                MMOVo(49, 0) = "C"
                If Memo > 0 Then Call Rescisao_Memo_Verba(49, "Férias Proporcionais:" & Str(RescFeriasAvos) & "/12")
            End If
            If wAvosAvisoFerias > 0 And MMOVo(44, 0) <> "M" Then
                MMOVV(44, 0) = Int(wBase * wAvosAvisoFerias / 12 + 0.5)
                MMOVq(44, 0) = wAvosAvisoFerias
                MMOVo(44, 0) = "C"
                If Memo > 0 Then Call Rescisao_Memo_Verba(44, "Férias s/ Aviso Prévio Indenizado:" & Str(wAvosAvisoFerias) & "/12")
            End If
        End If
        If MMOVo(42, 0) <> "M" And MMOVV(43, 0) + MMOVV(49, 0) + MMOVV(44, 0) > 0 Then
            MMOVV(42, 0) = Int((MMOVV(43, 0) + MMOVV(49, 0) + MMOVV(44, 0)) / 3 + 0.5)
            MMOVq(42, 0) = 0
            MMOVo(42, 0) = "C"
            If Memo > 0 Then Call Rescisao_Memo_Verba(42, "1/3 Constitucional das Férias")
        End If

        '--- Bases, INSS, IRRF, FGTS, salário família, alimony and totals
Bases_Rescisao:
        FrmRescisaox.ListProventos.Items.Clear()
        FrmRescisaox.ListDescontos.Items.Clear()
        FrmRescisaox.ListBases.Items.Clear()
        Call Rescisao_Calculo_INSS_IRRF_FGTS()
        Call EvitaDUP_SalarioFamilia_Rescisao()
        Call Rescisao_Calculo_Totais()
        Call Rescisao_Pensao_Alimenticia()
        If ElselPENSAO > 0 Then
            FrmRescisaox.ListProventos.Items.Clear()
            FrmRescisaox.ListDescontos.Items.Clear()
            FrmRescisaox.ListBases.Items.Clear()
            Call Rescisao_Calculo_INSS_IRRF_FGTS()
            Call EvitaDUP_SalarioFamilia_Rescisao()
            Call Rescisao_Calculo_Totais()
        End If

Final_Rescisao:
        Call Frm200_Mensagem2()
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Saves the termination calculated on FrmRescisao: one tabmov row (folhatipo R) per verba with
    ''' a value, except the typed (M) rows still in tabmov, the tabtotal R row with the bases
    ''' (13th-salary bases in valor03, valor04, valor05 and valor07), the calculation memory (menu
    ''' 2-3-3) and the log; the screen then shows the termination as saved.
    ''' </summary>
    Public Sub Rescisao_Gravar_Calculo()

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Rescisao: Rescisao_Gravar_Calculo"

        Dim mJaGravado(UBound(MMOVV, 1)) As Boolean
        Dim iM As Integer
        Dim wFolhaTipo As String = FolhaUSU_Tipo

        Call Frm200_Mensagem1("Cálculo da Rescisão:  GRAVANDO")
        Call Ordem_Servico()
        Acesso_TabCAD = xRow_CAD("registro")

        ' Typed rows that survived the delete before this call stay as they are.
        nTabMOV = 0
        Call Leitura_TABMOV(0, 0, Acesso_TabCAD, FolhaUSU, FolhaUSU, 0, "R", 0, "", -1, "verba")
        For iM = 0 To xTabMOV.Rows.Count - 1
            xRow_MOV = xTabMOV.Rows(iM)
            If xRow_MOV("verba") <= UBound(mJaGravado) Then mJaGravado(xRow_MOV("verba")) = True
        Next

        ww1(92) = 0
        For y = 1 To UBound(MMOVV, 1)
            If MMOVV(y, 0) > 0 And Not mJaGravado(y) Then
                If y > UBound(mVerbas) OrElse Mid(mVerbas(y), 1, 1) <> "*" Then
                    ww1(91) = y
                    Call Gravacao_TabMOV_Inclusao_RESCISAO()
                End If
            End If
        Next

        ' The termination is recorded with folhatipo R whatever the payroll type.
        SQLTEXTO = "INSERT INTO tabtotal (empresa, registro, folha, folhatipo, folhaseq, vinculo, funcao, centrocusto, filial, tomador, agentenocivo, flag"
        SQLTEXTO = SQLTEXTO & ", valor_proventos, valor_descontos, valor_liquido, valor_base_inss1, valor_base_inss2, valor_base_fgts, valor_base_fgts_acidente, valor_fgts"
        SQLTEXTO = SQLTEXTO & ", valor_base_irrf, valor_dep_irrf, qtd_dep_irrf, valor_irrf, valor_inss_retido, valor_salario, valor_salario_base"
        SQLTEXTO = SQLTEXTO & ", valor01, valor02, valor03, valor04, valor05, valor06, valor07, valor08, valor09"
        SQLTEXTO = SQLTEXTO & ", lacre_numero, pagamento_data, autenticacao, esocial_recibo) VALUES ("
        SQLTEXTO = SQLTEXTO & "?,?,?,'R',?"
        SQLTEXTO = SQLTEXTO & ",?,?"
        SQLTEXTO = SQLTEXTO & ",?,?,0"
        SQLTEXTO = SQLTEXTO & ",?,'N'"
        SQLTEXTO = SQLTEXTO & ",?,?,?"
        SQLTEXTO = SQLTEXTO & ",?,?"
        SQLTEXTO = SQLTEXTO & ",?,?,?"
        SQLTEXTO = SQLTEXTO & ",?,?,?"
        SQLTEXTO = SQLTEXTO & ",?,?"
        SQLTEXTO = SQLTEXTO & ",?,?"
        SQLTEXTO = SQLTEXTO & ",0,0,?,?,?"
        SQLTEXTO = SQLTEXTO & ",0,?,0,?"
        SQLTEXTO = SQLTEXTO & ",?,'0','0','0')"
        ' agentenocivo is a text column: it gets the number written out, as the literal stored it.
        Call Gravacao_BANCODADOS(SQLTEXTO, "tabtotal", "FOLHAnnn",
            Val(Empresa_Codigo), Acesso_TabCAD, FolhaUSU, FolhaUSU_SEQ,
            Val(Rescisao_Campo("vinculo")), Val(Rescisao_Campo("funcaow")),
            Rescisao_Campo("centrocustow"), Rescisao_Campo("filialw"),
            LTrim(Str(Val(Rescisao_Campo("agentenocivow")))),
            RescTotalPROV, RescTotalDESC, RescLIQUIDO,
            Valor_Base_INSS_Limite, Valor_Base_INSS_semLimite,
            Valor_Base_FGTS, Valor_Base_FGTS_Acidente, RescValorFGTS,
            Valor_Base_IRRF, Valor_IRRF_Red_DEP, QtdDepIRRF,
            MMOVV(120, 0) + MMOVV(122, 0), MMOVV(101, 0) + MMOVV(102, 0) + MMOVV(104, 0),
            Valor_Salario_Mes, Val(Rescisao_Campo("salariow")),
            Valor_Base_INSS_semLimite_13R, Valor_Base_INSS_Limite_13R, Valor_Base_FGTS_13R,
            Valor_Base_IRRF_13R, Valor_Base_FGTS_Militar,
            nOS)

        If Memo > 0 And ELmLinhas > 0 Then Call Calculo_Gravar_TabMemo(Acesso_TabCAD, "2-3-3")

        Call PONTUA(RescLIQUIDO, 2)
        Call Gravacao_LOG(wwTimer3x, Acesso_TabCAD, "Rescisão Gravada.  Liquido R$ " & wwsNew(1))

        Call Rescisao_FLAG_Gravada(1)
        Call Frm200_Mensagem2()

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Appends to the termination print (mLinhas) the Termo de Quitação / Homologação that goes
    ''' with the TRCT: employer and employee, dates, motive, the saved verbas (tabmov R) with the
    ''' totals, and the signatures.
    ''' </summary>
    Public Sub Rescisao_THTQ()

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Rescisao: Rescisao_THTQ"

        Dim iM As Integer
        Dim wProv As Long = 0
        Dim wDesc As Long = 0
        Dim wLinha As String
        Dim wTabMOV As DataTable

        If ELmLinhas > 0 Then Call Nova_Linha() : mLinhas(ELmLinhas) = Space(120) & Marca_Nova_Pagina
        Call Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos_II_126
        If xRow_CAD("motivodemissao") = 20 Or Val(Mid(Rescisao_Campo("datademissao"), 1, 8)) - Val(Mid(Rescisao_Campo("dataadmissao"), 1, 8)) < 10000 Then
            wLinha = "TERMO DE QUITAÇÃO DE RESCISÃO DO CONTRATO DE TRABALHO"
        Else
            wLinha = "TERMO DE HOMOLOGAÇÃO DE RESCISÃO DO CONTRATO DE TRABALHO"
        End If
        Call Nova_Linha() : mLinhas(ELmLinhas) = "|" & Space((124 - Len(wLinha)) \ 2) & wLinha & Space(124 - Len(wLinha) - (124 - Len(wLinha)) \ 2) & "|"
        Call Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos_II_126

        Call Pontua_CNPJ_CEI_CPF_PIS(xRow_EMP("cnpj"), "CNPJ")
        wLinha = "EMPREGADOR: " & RTrim(xRow_EMP("razaosocial")) & "   CNPJ/CEI: " & wwsNew(1)
        Call Nova_Linha() : mLinhas(ELmLinhas) = "|  " & Mid(wLinha, 1, 122) & Space(122 - Len(Mid(wLinha, 1, 122))) & "|"

        Call EvitaDUP_Nome_40_Posicoes()
        wwsNew(11) = wwsNew(1)
        Call Pontua_CNPJ_CEI_CPF_PIS(xRow_CAD("pis"), "PIS")
        Call ZeroAntes(xRow_CAD("registro"), 6)
        wLinha = "EMPREGADO..: " & CampoZero & " - " & RTrim(wwsNew(11)) & "   PIS/PASEP: " & wwsNew(1)
        Call Nova_Linha() : mLinhas(ELmLinhas) = "|  " & Mid(wLinha, 1, 122) & Space(122 - Len(Mid(wLinha, 1, 122))) & "|"

        Call BarraData(xRow_CAD("dataadmissao"), "I") : wwsNew(11) = wd
        Call BarraData(xRow_CAD("datademissao"), "I") : wwsNew(12) = wd
        wLinha = "ADMISSÃO...: " & wwsNew(11) & "    AFASTAMENTO: " & wwsNew(12) & "    CAUSA: " & Rescisao_Motivo_Texto(Val(Rescisao_Campo("motivodemissao")))
        Call Nova_Linha() : mLinhas(ELmLinhas) = "|  " & Mid(wLinha, 1, 122) & Space(122 - Len(Mid(wLinha, 1, 122))) & "|"
        Call Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos_II_126

        nTabMOV = 0
        Call Leitura_TABMOV(0, 0, xRow_CAD("registro"), FolhaUSU, FolhaUSU, 0, "R", 0, "", -1, "verba")
        wTabMOV = xTabMOV
        For iM = 0 To wTabMOV.Rows.Count - 1
            xRow_MOV = wTabMOV.Rows(iM)
            If xRow_MOV("valor") > 0 And xRow_MOV("verba") < 9900 Then
                Call ZeroAntes(xRow_MOV("verba"), 4)
                Call PONTUA(xRow_MOV("valor"), 2)
                wLinha = CampoZero & "-" & RTrim(Mid(mVerbas(xRow_MOV("verba")), 5, 40))
                If Mid(mVerbas(xRow_MOV("verba")), 66, 1) = "-" Then
                    wDesc += xRow_MOV("valor")
                    wLinha = wLinha & Space(50 - Len(wLinha)) & Space(40) & Space(14 - Len(wwsNew(1))) & wwsNew(1)
                Else
                    wProv += xRow_MOV("valor")
                    wLinha = wLinha & Space(50 - Len(wLinha)) & Space(14 - Len(wwsNew(1))) & wwsNew(1)
                End If
                Call Nova_Linha() : mLinhas(ELmLinhas) = "|  " & wLinha & Space(122 - Len(wLinha)) & "|"
            End If
        Next
        Call Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos_II_126
        Call PONTUA(wProv, 2) : wwsNew(11) = wwsNew(1)
        Call PONTUA(wDesc, 2) : wwsNew(12) = wwsNew(1)
        Call PONTUA(wProv - wDesc, 2) : wwsNew(13) = wwsNew(1)
        wLinha = "TOTAL BRUTO: " & wwsNew(11) & "    TOTAL DEDUÇÕES: " & wwsNew(12) & "    VALOR LÍQUIDO: " & wwsNew(13)
        Call Nova_Linha() : mLinhas(ELmLinhas) = "|  " & wLinha & Space(122 - Len(wLinha)) & "|"
        Call Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos_II_126

        wLinha = "Foi realizada a rescisão do contrato de trabalho do empregado acima qualificado, com o pagamento das verbas"
        Call Nova_Linha() : mLinhas(ELmLinhas) = "|  " & wLinha & Space(122 - Len(wLinha)) & "|"
        wLinha = "rescisórias especificadas, dando o empregado plena e geral quitação dos valores recebidos."
        Call Nova_Linha() : mLinhas(ELmLinhas) = "|  " & wLinha & Space(122 - Len(wLinha)) & "|"
        For iM = 1 To 4
            Call Nova_Linha() : mLinhas(ELmLinhas) = "|" & Space(124) & "|"
        Next
        wLinha = "_____________________________________" & Space(20) & "_____________________________________"
        Call Nova_Linha() : mLinhas(ELmLinhas) = "|  " & wLinha & Space(122 - Len(wLinha)) & "|"
        wLinha = "           EMPREGADOR" & Space(40) & "EMPREGADO"
        Call Nova_Linha() : mLinhas(ELmLinhas) = "|  " & wLinha & Space(122 - Len(wLinha)) & "|"
        Call Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos_II_126

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ' True when the prior notice is indemnified: the notice record (tabreg 9/1) does not say
    ' worked ("T"), or, without the record, the notice date is the dismissal date.
    Private Function Rescisao_Aviso_Indenizado() As Boolean
        Dim wAviso As String = Rescisao_Campo("dataavisoprevio")
        If Val(wAviso) = 0 Then Return False
        Call Leitura_TabREG(xRow_CAD("registro"), "009", "001", "", "", "", "", "", "", "", "", "", "")
        If xTabREG.Rows.Count > 0 Then
            xRow_REG = xTabREG.Rows(0)
            Return UCase(Mid(RTrim(xRow_REG("campotxt16") & ""), 1, 1)) <> "T"
        End If
        ' No notice record: nothing is left in xRow_REG for Rescisao_AvisoPrevio_Adicional.
        xRow_REG = Nothing
        Return wAviso = Rescisao_Campo("datademissao")
    End Function

    ' Highest total of earnings (tabtotal, folhatipo N) in the 12 payrolls before the
    ' termination, never below the current salary.
    Private Function Rescisao_Maior_Remuneracao() As Long
        Dim wMaior As Long
        Dim iT As Integer
        Dim wAte As Long = FolhaUSU
        Dim wDesde As Long

        wMaior = Val(Rescisao_Campo("salariow"))
        If Rescisao_Campo("tiposalw") = "H" Then wMaior = Int(wMaior * Val(Rescisao_Campo("horastrabw")))
        wDesde = (wAte \ 100 - 1) * 100 + (wAte Mod 100)
        Call Leitura_TabTotal(xRow_CAD("registro"), 0, 0, "N", "folha")
        For iT = 0 To xTabTOTAL.Rows.Count - 1
            xRow_TOTAL = xTabTOTAL.Rows(iT)
            If xRow_TOTAL("folha") >= wDesde And xRow_TOTAL("folha") < wAte Then
                If xRow_TOTAL("valor_proventos") > wMaior Then wMaior = xRow_TOTAL("valor_proventos")
            End If
        Next
        Return wMaior
    End Function

    ' Months of 13th salary in the year of the termination: from January, or from the admission
    ' in the same year, to RescData; a month counts with 15 days or more.
    Private Function Rescisao_Avos_13() As Integer
        Dim wIni As String = Mid(RescData, 1, 4) & "0101"
        Dim wAdm As String = Rescisao_Campo("dataadmissao")
        Dim wMes As Integer
        Dim wAvos As Integer = 0
        Dim wDiaIni As Integer
        Dim wDiaFim As Integer

        If wAdm > wIni Then wIni = wAdm
        If wIni > RescData Then Return 0
        For wMes = Val(Mid(wIni, 5, 2)) To Val(Mid(RescData, 5, 2))
            wDiaIni = 1
            wDiaFim = DateTime.DaysInMonth(Val(Mid(RescData, 1, 4)), wMes)
            If wMes = Val(Mid(wIni, 5, 2)) Then wDiaIni = Val(Mid(wIni, 7, 2))
            If wMes = Val(Mid(RescData, 5, 2)) Then wDiaFim = Val(Mid(RescData, 7, 2))
            If wDiaFim - wDiaIni + 1 >= 15 Then wAvos += 1
        Next
        Return wAvos
    End Function

    ' Vacation periods at RescData: RescFeriasInteiras = complete acquisition periods not taken
    ' (vacations registered, Verifica_FERIAS), RescFeriasAvos = months of the current period (15
    ' days or more count), RescFeriasDataUltPAQ = start of the current period.
    Private Sub Rescisao_Ferias_Periodos()
        Dim wAdm As String = Rescisao_Campo("dataadmissao")
        Dim wAnos As Integer
        Dim wMeses As Integer
        Dim wDias As Integer

        RescFeriasInteiras = 0
        RescFeriasAvos = 0
        RescFeriasDataUltPAQ = wAdm
        If Val(wAdm) = 0 Or Val(RescData) = 0 Then Exit Sub

        Call Data_Qtd_AnoMes_Entre_2Datas(wAdm, RescData, "II", "S")
        wAnos = Val(wwsNew(1))
        wMeses = Val(wwsNew(2))
        wDias = Val(wwsNew(3))

        Call Verifica_FERIAS("19900101", "99999999", "II")
        RescFeriasInteiras = wAnos - ELFerias
        If RescFeriasInteiras < 0 Then RescFeriasInteiras = 0
        RescFeriasAvos = wMeses
        If wDias >= 15 Then RescFeriasAvos += 1
        If RescFeriasAvos > 12 Then RescFeriasAvos = 12
        Call Data_Xmeses_Data(wAdm, wAnos * 12, "I")
        RescFeriasDataUltPAQ = wd
    End Sub

    ' Memory line for one calculated verba of the termination.
    Private Sub Rescisao_Memo_Verba(ByVal wVerba As Integer, ByVal wTexto As String)
        Call ZeroAntes(wVerba, 4)
        Call PONTUA(MMOVV(wVerba, 0), 2)
        Call Nova_Linha()
        mLinhas(ELmLinhas) = Space(18) & CampoZero & "-" & RTrim(Mid(mVerbas(wVerba), 45, 20)) & Space(21 - Len(RTrim(Mid(mVerbas(wVerba), 45, 20)))) & Space(14 - Len(wwsNew(1))) & wwsNew(1) & "   " & wTexto
    End Sub

    ' Description of the dismissal motive: its name in table 508 (tabtabx), as 2-3-2 lists it.
    Private Function Rescisao_Motivo_Texto(ByVal wMotivo As Integer) As String
        Call ZeroAntes(wMotivo, 2)
        Call ACCESS_DATASET("SELECT * FROM tabtabx WHERE tabela = 508 AND codigo = ?", "tabtabx", "lannelorx", CampoZero)
        If xTabTabx.Rows.Count = 0 Then Return "Motivo" & Str(wMotivo)
        Return RTrim(xTabTabx.Rows(0)("nome") & "")
    End Function

    ' Text of a column of the employee (xRow_CAD), "" when empty.
    Private Function Rescisao_Campo(ByVal wColuna As String) As String
        If xRow_CAD Is Nothing Then Return ""
        If xRow_CAD.IsNull(wColuna) Then Return ""
        Return RTrim(CStr(xRow_CAD(wColuna)))
    End Function

End Module
