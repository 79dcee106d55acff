Partial Module SR_Calculo

    ''' <summary>
    ''' Calculates the open payroll (FolhaUSU, FolhaUSU_Tipo, FolhaUSU_SEQ) for every employee of
    ''' the company, or only for Acesso_TabCAD_Calculo1 when it is above zero. The earlier
    ''' calculation is removed first (Calculo_Folha_Apagar); the typed (M) and advance (A)
    ''' movements stay and are read back. Each employee's results go to tabmov (one row per verba,
    ''' through Gravacao_TabMOV_Inclusao_CALCULO), to tabtotal (bases and totals) and, when Memo is
    ''' on, to tabmemo (menu 5-2). A full run marks the payroll as calculated ("C").
    ''' </summary>
    Public Sub CALCULO_FOLHA()

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Calculo = CALCULO_FOLHA"

        Dim mRegistros() As Long
        Dim nRegs As Integer = 0
        Dim iR As Integer
        Dim wUmRegistro As Long
        Dim wQtdCalculados As Integer = 0
        Dim wTabFIX As DataTable
        Dim wMesTabela As Integer

        ERRO = ""
        Opcao = "CALCULO_FOLHA"
        If Acesso_TabCAD_Calculo1 < 0 Then Acesso_TabCAD_Calculo1 = 0
        wUmRegistro = Acesso_TabCAD_Calculo1

        ' A calculated or closed payroll has to be reopened (menus 1-1-7 / 1-1-6) before a new
        ' calculation.
        If FolhaUSU_Situacao = "C" Or FolhaUSU_Situacao = "L" Then
            MSGBOX_ROTINA("1103", "ESTA FOLHA JÁ ESTA CALCULADA OU FECHADA.  Reabrir pelo Menu: 1-1-7 ou 1-1-6")
            ERRO = "E"
            GoTo Final_CALCULO_FOLHA
        End If

        Call Frm200_Mensagem1("Cálculo da Folha:  Preparando as Tabelas")

        If RTrim(mVerbas(1)) = "" Or ELselVerbas = 0 Then Call Preenche_Matriz_TabVERBA()
        Call Verifica_MaiorVerba()

        ' A 13th-salary payroll keeps the end date of the month it is paid in. Only an
        ' impossible month is replaced by December of the payroll year.
        wMesTabela = Val(Mid(FolhaUSU_DataF, 5, 2))
        If wMesTabela < 1 Or wMesTabela > 12 Then
            FolhaUSU_DataF = Mid(FolhaUSU_DataI, 1, 4) & "1231"
            wMesTabela = 12
        End If
        If RTrim(FolhaUSU_DataFalta1) = "" Or RTrim(FolhaUSU_DataFalta2) = "" Then Call EvitaDUP_Periodo_Apuracao_Faltas_Suspensoes()

        Call Calculo_Qtd_Dias_Base_Mes()
        Call Preenche_INSS_IRRF(wMesTabela, CInt(Val(Mid(FolhaUSU_DataF, 1, 4))))
        If ELHora = 0 Then Call Preenche_Matriz_Hora("")

        ' Removes the previous calculation (all employees, or only Acesso_TabCAD_Calculo1).
        Call Calculo_Folha_Apagar()
        Call Ordem_Servico()

        ' The list of registrations is kept apart, because several steps read tabcad again and
        ' overwrite xTabCAD.
        Dim wValores As New List(Of Object)
        If wUmRegistro > 0 Then
            SQLTEXTO = "SELECT * FROM tabcad WHERE registro = ?"
            wValores.Add(wUmRegistro)
        Else
            SQLTEXTO = "SELECT * FROM tabcad ORDER BY registro ASC"
        End If
        nTabCAD = 0
        Call ACCESS_DATASET(SQLTEXTO, "tabcad", "FOLHAnnn", wValores.ToArray())
        ReDim mRegistros(xTabCAD.Rows.Count + 1)
        For iR = 0 To xTabCAD.Rows.Count - 1
            nRegs += 1
            mRegistros(nRegs) = xTabCAD.Rows(iR).Item("registro")
        Next

        ' Fixed movements valid for this payroll (started on or before it); Calculo_Mov_Fixo
        ' filters the rest per employee.
        nTabFIX = 0
        Call Leitura_TabFIX(0, "", 0, "", 0, 0, 0, 0, FolhaUSU, 0, 0, "verba, acesso")
        wTabFIX = xTabFIX
        Call Calculo_Folha_Parcelas_Anteriores()

        Call Frm200_Mensagem1("Cálculo da Folha:  Calculando" & Str(nRegs) & " Funcionário(s)")
        Call Pbar1_Prepara(nRegs)

        For iR = 1 To nRegs
            Call Pbar1_Rotina()
            Acesso_TabCAD = mRegistros(iR)
            nTabCAD = 0
            Call Leitura_TABCAD_1REG(Acesso_TabCAD)
            If ERRO = "E" Then
                ERRO = ""
            Else
                xTabFIX = wTabFIX
                If Calculo_Folha_Funcionario() Then wQtdCalculados += 1
                ' A salary error stops the whole run, as in the advance calculation.
                If ERRO = "E" Then Exit For
            End If
        Next

        ' Only a full run without error marks the payroll as calculated. A negative INSS base
        ' leaves Acesso_TabCAD_Calculo1 at -1 and the payroll open (message 10389).
        If ERRO <> "E" And wUmRegistro = 0 And Acesso_TabCAD_Calculo1 = 0 Then
            SQLTEXTO = "UPDATE tabfolhas SET situacao = 'C', calculo_qtd = calculo_qtd + 1"
            SQLTEXTO = SQLTEXTO & " WHERE folha = ?"
            SQLTEXTO = SQLTEXTO & " AND folhatipo = ?"
            SQLTEXTO = SQLTEXTO & " AND folhaseq = ?"
            Call Gravacao_BANCODADOS(SQLTEXTO, "tabfolhas", "FOLHAnnn", FolhaUSU, FolhaUSU_Tipo, FolhaUSU_SEQ)
            FolhaUSU_Situacao = "C"
        End If

        Call Gravacao_LOG(wwTimer3x, wUmRegistro, "Cálculo da Folha: " & Str(wQtdCalculados) & " Funcionário(s) calculado(s)")

        ' The single-employee caller (FrmFUN1) reads the registration back from here.
        If wUmRegistro > 0 Then Acesso_TabCAD_Calculo1 = wUmRegistro

Final_CALCULO_FOLHA:
        Call Frm200_Mensagem2()
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Calculates the employee in xRow_CAD for the open payroll and records the result. Returns
    ''' False when the employee does not belong to this payroll (admitted after it, or dismissed
    ''' before it) or when the salary is wrong (ERRO = "E").
    ''' </summary>
    Private Function Calculo_Folha_Funcionario() As Boolean

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Calculo = Calculo_Folha_Funcionario"

        Dim wAno As Integer = Val(Mid(FolhaUSU_DataI, 1, 4))
        Dim wAdmissao As String = Calculo_Folha_Campo(xRow_CAD, "dataadmissao")
        Dim wDemissao As String = Calculo_Folha_Campo(xRow_CAD, "datademissao")
        Dim wELLocal As Short
        Dim wVerbaSF As Integer

        Calculo_Folha_Funcionario = False

        ' Who belongs to this payroll.
        If FolhaUSU_Tipo = "1" Or FolhaUSU_Tipo = "A" Then
            If Val(Mid(wAdmissao, 1, 4)) > wAno Then GoTo Final_Funcionario
            If Val(wDemissao) > 0 And Val(Mid(wDemissao, 1, 4)) <= wAno Then GoTo Final_Funcionario
        Else
            If Val(Mid(wAdmissao, 1, 6)) > Val(Mid(FolhaUSU_DataF, 1, 6)) Then GoTo Final_Funcionario
            ' Dismissed in this month or before: paid by the termination (folhatipo R).
            If Val(wDemissao) > 0 And Val(Mid(wDemissao, 1, 6)) <= Val(Mid(FolhaUSU_DataF, 1, 6)) Then GoTo Final_Funcionario
        End If

        Acesso_TabCAD = xRow_CAD("registro")

        ' Clean work area for this employee.
        Array.Clear(MMOVV, 0, MMOVV.Length)
        Array.Clear(MMOVq, 0, MMOVq.Length)
        Array.Clear(MMOVo, 0, MMOVo.Length)
        Array.Clear(mselMovAcesso, 0, mselMovAcesso.Length)
        ELCalc = 0
        ElselPENSAO = 0
        RescTotalPROV = 0 : RescTotalDESC = 0
        RescData = FolhaUSU_DataF
        Valor_Base_FGTS_Acidente = 0 : Valor_Base_FGTS_Militar = 0
        Valor_Base_INSS_semLimite = 0 : Valor_Base_INSS_Limite = 0
        Valor_Base_IRRF = 0 : Valor_IRRF_Red_DEP = 0 : QtdDepIRRF = 0 : QtdDepSF = 0
        Valor_FGTS = 0 : INSS_Outras_Fontes = 0 : Total_Outras_Fontes = 0
        QtdDiasFerias = 0 : QtdDiasFerias_Fev_Mar = 0 : QtdDiasFerias_Extra31 = 0 : Flag_Ferias1 = 0 : Flag_Ferias2 = 0
        QtdDiasAfastaTotal = 0 : QtdDiasAfastaAtestado = 0 : QtdDiasAfastaMater = 0
        QtdDiasFaltas = 0 : QtdDiasSuspensao = 0 : QtdDiasAtraso = 0
        QtdDiasTrabMes = 0 : QtdDiasInsalubridade = 0
        Leitura_Unica_TABREG = 0
        p1 = 0

        If Memo > 0 Then
            ELmLinhas = 0 : Cabec0 = 0
            Call ZeroAntes(xRow_CAD("registro"), 6)
            Cabec1 = "MEMÓRIA DE CÁLCULO = FOLHA:    " & CampoZero & " - " & RTrim(xRow_CAD("nome"))
            Cabec2 = "*"
            Cabec3 = "*"
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos
            Call Nova_Linha()
            mLinhas(ELmLinhas) = "Memória: " & CampoZero & " - " & RTrim(xRow_CAD("nome")) & "    Folha: " & FolhaUSU_DataI_Barras & " a " & FolhaUSU_DataF_Barras & "   Tipo: " & FolhaUSU_Tipo & "   Sequência:" & Str(FolhaUSU_SEQ)
            Call BarraData(wAdmissao, "I")
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Space(18) & "Data da Admissao: " & wd & "   Tipo Salário: " & Calculo_Folha_Campo(xRow_CAD, "tiposalw")
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos_Antes18Brancos
        End If

        '--- 1. Salary base (month, day, hour)
        Call Calculo_SalarioBase(xRow_CAD("salariow"))
        If ERRO = "E" Then GoTo Final_Funcionario

        '--- 2. Vacations, leaves, absences and suspensions of the month
        If FolhaUSU_Tipo = "N" Then
            Call Verifica_FERIAS(FolhaUSU_DataI, FolhaUSU_DataF, "II")
            Call Verifica_AFASTAMENTO(FolhaUSU_DataI, FolhaUSU_DataF, "II")
            Call Verifica_FALTAS(FolhaUSU_DataFalta1, FolhaUSU_DataFalta2, "II")
            Call Verifica_SUSPENSOES(FolhaUSU_DataFalta1, FolhaUSU_DataFalta2, "II")
        End If

        ' mRegCAD(ELMatrizReg): registration in 1-6 and, at position 9, "S" when a vacation
        ' calculation (tabtotal F) exists in this payroll, so Calculo_Base_INSS adds its base.
        Call ZeroAntes(Acesso_TabCAD, 6)
        ELMatrizReg = 1
        mRegCAD(ELMatrizReg) = CampoZero & "  N"
        Call Leitura_TabTotal(Acesso_TabCAD, FolhaUSU, 0, "F", "")
        If xTabTOTAL.Rows.Count > 0 Then mRegCAD(ELMatrizReg) = CampoZero & "  S"

        '--- 3. Days (months for the 13th salary) worked, age and length of service
        Call Calculo_Qtd_Dias_Trabalhados_Mes()
        Call Calculo_Idade("FOLHA", "FUNCIONARIO")
        Call Calculo_TempoServico("FOLHA")

        '--- 4. Movements typed for this payroll (origem M) and advances (origem A)
        Call Calculo_Folha_Movimento()

        '--- 5. Salary
        If FolhaUSU_Tipo = "N" Then
            Call Calculo_Folha_Salario_Mes()
            Call Calculo_Folha_Adicionais()
        Else
            Call Calculo_Folha_Salario_13()
        End If

        '--- 6. Fixed movements, Covid reductions, weekly rest, intermittent work
        Call Calculo_Mov_Fixo("")
        If ERRO = "E" Then GoTo Final_Funcionario
        If FolhaUSU_Tipo = "N" Then
            Call Calculo_Covid_525_526_527()
            Call Calculo_RepousoRemunerado(xRow_CAD("horariow"))
            Call Calculo_Vinculo_Intermitente()
            Call Calculo_Vale_Transporte()
            Call Calculo_Plano_Saude("FUNCIONARIO", wIdade)
            Call Calculo_Plano_Saude("DEPENDENTE", 0)
        End If
        If FolhaUSU_Tipo = "1" Or FolhaUSU_Tipo = "A" Then
            Call Calculo_Adiantamento_PorConta_Folha13()
            If FolhaUSU_Tipo = "1" And FolhaUSU_SEQ > 1 Then Call Calculo_Folha13C()
        End If

        '--- 7. INSS (the 13th-salary advance has no INSS nor IRRF)
        If FolhaUSU_Tipo <> "A" Then Call Calculo_Folha_INSS()

        '--- 8. Salário família (only the monthly payroll)
        If FolhaUSU_Tipo = "N" Then
            ' Verba 91 is the salário família (TRCT field 62); it must be registered.
            wVerbaSF = 91
            If Mid(mVerbas(wVerbaSF), 1, 1) <> "*" Then
                ' EvitaDUP_RiscoVida_Proporcional and Calculo_Salario_Familia_2019_11 leave the
                ' trace as they found it only through this copy.
                wELLocal = ELLocal
                ww1(1) = 0
                Call Calculo_Salario_Familia()
                ELLocal = wELLocal
                Call Verifica_Dependentes(Acesso_TabCAD)
                QtdDepSF = Val(wwsNew(1))
                If ww1(1) > 0 And QtdDepSF > 0 And MMOVo(wVerbaSF, 0) <> "M" Then
                    MMOVV(wVerbaSF, 0) = ww1(1) * QtdDepSF
                    MMOVq(wVerbaSF, 0) = QtdDepSF
                    ' Paid in proportion to the days only in the month of admission.
                    If Mid(wAdmissao, 1, 6) = Mid(FolhaUSU_DataI, 1, 6) And QtdDiasBaseMes > 0 Then
                        MMOVV(wVerbaSF, 0) = Int(MMOVV(wVerbaSF, 0) * (QtdDiasTrabMes + QtdDiasAfastaAtestado) / QtdDiasBaseMes + 0.5)
                    End If
                    MMOVo(wVerbaSF, 0) = "C"
                    ELCalc += 1 : mCALC(ELCalc) = wVerbaSF
                    If Memo > 0 Then
                        Call PONTUA(MMOVV(wVerbaSF, 0), 2)
                        Call Nova_Linha()
                        mLinhas(ELmLinhas) = Space(36) & "Salário Família = " & Str(QtdDepSF) & " dependente(s):  R$ " & wwsNew(1)
                    End If
                End If
            End If
        End If

        '--- 9. IRRF, totals, alimony (which changes the IRRF base), FGTS
        If FolhaUSU_Tipo <> "A" Then Call Calculo_Folha_IRRF()
        Call Calculo_Total_Liquido()
        If FolhaUSU_Tipo <> "A" Then
            Call Calculo_Folha_Pensao()
            If ElselPENSAO > 0 Then
                Call Calculo_Folha_IRRF()
                Call Calculo_Total_Liquido()
            End If
        End If
        Call Calculo_Base_FGTS()
        Call Calculo_FGTS()
        Valor_FGTS = ww1(1)

        '--- 10. Recording
        Call Calculo_Folha_Gravar_TabMOV()
        Call Calculo_Folha_Gravar_TabTOTAL()
        If Memo > 0 Then
            If Valor_Liquido < 0 Then
                Call Nova_Linha()
                mLinhas(ELmLinhas) = Space(18) & "ATENÇÃO:  LIQUIDO NEGATIVO"
            End If
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos_Duplos
            Call Calculo_Gravar_TabMemo(Acesso_TabCAD, "5-2")
        End If

        Calculo_Folha_Funcionario = True

Final_Funcionario:
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Function

    ''' <summary>
    ''' Loads this employee's movements of the open payroll into MMOVV/MMOVq/MMOVo by verba and
    ''' complement, keeping their acesso in mselMovAcesso. An hour or day movement typed with a
    ''' quantity only is valued here, and its tabmov row gets that value. wTipo "F" reads the
    ''' movement typed for the vacation instead.
    ''' </summary>
    Private Sub Calculo_Folha_Movimento(Optional ByVal wTipo As String = "")

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Calculo = Calculo_Folha_Movimento"

        Dim iM As Integer
        Dim wV As Integer
        Dim wC As Integer
        Dim wQtdAntes As Long
        Dim wValorAntes As Long
        Dim wValorLinha As Long
        Dim wTabMOV As DataTable

        If Memo > 0 Then
            MemoID = 52140
            Call ZeroAntes(MemoID, 6)
            Call Nova_Linha()
            mLinhas(ELmLinhas) = "Memória: " & CampoZero & " = Verificando Movimento Digitado nesta Folha"
        End If

        nTabMOV = 0
        If wTipo = "" Then wTipo = FolhaUSU_Tipo
        Call Leitura_TABMOV(0, 0, Acesso_TabCAD, FolhaUSU, FolhaUSU, 0, wTipo, 0, "", -1, "verba, complemento")
        wTabMOV = xTabMOV

        For iM = 0 To wTabMOV.Rows.Count - 1
            xRow_MOV = wTabMOV.Rows(iM)
            wV = xRow_MOV("verba")
            wC = xRow_MOV("complemento")
            If xRow_MOV("folhaseq") = FolhaUSU_SEQ And wV > 0 And wV <= UBound(MMOVV, 1) And wC >= 0 And wC <= UBound(MMOVV, 2) Then
                wQtdAntes = MMOVq(wV, wC)
                wValorAntes = MMOVV(wV, wC)
                wValorLinha = xRow_MOV("valor")
                ' An hour or day item typed with a quantity and no value is valued now.
                If wValorLinha = 0 And xRow_MOV("qtd") > 0 And (Mid(mVerbas(wV), 65, 1) = "H" Or Mid(mVerbas(wV), 65, 1) = "D") Then
                    MMOVq(wV, wC) = xRow_MOV("qtd")
                    MMOVV(wV, wC) = 0
                    Acesso_TabVerba = wV
                    If Mid(mVerbas(wV), 65, 1) = "H" Then
                        ww1(99) = wC
                        Call Calculo_Verba_em_Horas(60)
                    Else
                        Call Calculo_Verba_em_Dias(wC)
                    End If
                    wValorLinha = MMOVV(wV, wC)
                    If wValorLinha > 0 Then
                        Acesso_TabMOV = xRow_MOV("acesso")
                        Call Gravacao_TabMOV_Alteracao_Calculo(Str(wValorLinha))
                    End If
                End If
                MMOVq(wV, wC) = wQtdAntes + xRow_MOV("qtd")
                MMOVV(wV, wC) = wValorAntes + wValorLinha
                MMOVo(wV, wC) = RTrim(xRow_MOV("origem"))
                mselMovAcesso(wV, wC) = xRow_MOV("acesso")
                ELCalc += 1 : mCALC(ELCalc) = wV
                If Memo > 0 Then
                    Call ZeroAntes(wV, 4)
                    Call PONTUA(wValorLinha, 2)
                    Call Nova_Linha()
                    mLinhas(ELmLinhas) = Space(18) & CampoZero & "-" & RTrim(Mid(mVerbas(wV), 45, 20)) & Space(21 - Len(RTrim(Mid(mVerbas(wV), 45, 20)))) & Space(14 - Len(wwsNew(1))) & wwsNew(1) & "   Origem: " & RTrim(xRow_MOV("origem")) & "   Qtd:" & Str(xRow_MOV("qtd"))
                End If
            End If
        Next

        If Memo > 0 Then
            If wTabMOV.Rows.Count = 0 Then mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & ":  Nenhum Movimento Digitado"
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos_Antes18Brancos
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Monthly salary of the "N" payroll. A full month goes to verba 1 (quantity = base days),
    ''' part of a month to verba 2 (quantity = days paid) and hourly staff to verba 3 (quantity in
    ''' hours x 100). Days paid = days worked (Calculo_Qtd_Dias_Trabalhados_Mes) plus the sick-note
    ''' days the company pays. Absences, suspensions and late days reduce it through
    ''' Calculo_Reducao_por_Falta_Suspensao. A salary typed in the movement is kept.
    ''' </summary>
    Private Sub Calculo_Folha_Salario_Mes()

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Calculo = Calculo_Folha_Salario_Mes"

        Dim wDias As Integer
        Dim wHoras As Long
        Dim wVerba As Integer
        Dim wTipoSal As String = Calculo_Folha_Campo(xRow_CAD, "tiposalw")

        If MMOVo(1, 0) = "M" Or MMOVo(2, 0) = "M" Or MMOVo(3, 0) = "M" Then
            If Memo > 0 Then
                Call Nova_Linha()
                mLinhas(ELmLinhas) = Space(18) & "Salário informado pelo Movimento Digitado - NÃO será calculado"
            End If
            GoTo Final_Salario
        End If

        wDias = QtdDiasTrabMes + QtdDiasAfastaAtestado
        If wDias > QtdDiasBaseMes Then wDias = QtdDiasBaseMes
        If wDias < 0 Then wDias = 0

        If Memo > 0 Then
            MemoID = 52110
            Call ZeroAntes(MemoID, 6)
            Call Nova_Linha()
            mLinhas(ELmLinhas) = "Memória: " & CampoZero & " = Cálculo do Salário:  Dias Pagos =" & Str(wDias) & " de" & Str(QtdDiasBaseMes)
            If QtdDiasFerias > 0 Then mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "   Férias =" & Str(QtdDiasFerias)
            If QtdDiasAfastaTotal > 0 Then mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "   Afastamento =" & Str(QtdDiasAfastaTotal) & " (Atestado" & Str(QtdDiasAfastaAtestado) & ")"
        End If

        If wDias = 0 Then GoTo Final_Salario

        If wTipoSal = "H" Then
            ' Hours of the month in proportion to the days paid, whole hours.
            wHoras = Int(xRow_CAD("horastrabw") * wDias / QtdDiasBaseMes + 0.5)
            wVerba = 3
            MMOVq(3, 0) = wHoras * 100
            MMOVV(3, 0) = Int(Valor_Salario_Hora * wHoras + 0.5)
        ElseIf wTipoSal = "D" Then
            wVerba = 2
            MMOVq(2, 0) = wDias
            MMOVV(2, 0) = Int(Valor_Salario_Dia * wDias + 0.5)
        Else
            If wDias = QtdDiasBaseMes Then
                wVerba = 1
                MMOVq(1, 0) = QtdDiasBaseMes
                MMOVV(1, 0) = Valor_Salario_Mes
            Else
                wVerba = 2
                MMOVq(2, 0) = wDias
                MMOVV(2, 0) = Int(Valor_Salario_Mes * wDias / QtdDiasBaseMes + 0.5)
            End If
        End If
        MMOVo(wVerba, 0) = "C"
        ELCalc += 1 : mCALC(ELCalc) = wVerba

        ' Absences, suspensions, lost rest days and late days reduce the salary paid.
        If QtdDiasFaltas > 0 Or QtdDiasSuspensao > 0 Or QtdDiasAtraso > 0 Or MMOVq(139, 0) > 0 Then
            wwsNew(82) = "Salário "
            Call Calculo_Reducao_por_Falta_Suspensao(MMOVV(wVerba, 0))
            If wVerba = 1 Then
                MMOVq(1, 0) = 0 : MMOVV(1, 0) = 0 : MMOVo(1, 0) = ""
                wVerba = 2
                MMOVo(2, 0) = "C"
                MMOVq(2, 0) = wDias
            End If
            MMOVV(wVerba, 0) = ww1(1)
            If wVerba = 2 Then MMOVq(2, 0) = wDias - QtdDiasFaltas - QtdDiasSuspensao - MMOVq(139, 0)
            If MMOVq(2, 0) < 0 Then MMOVq(2, 0) = 0
            If MMOVV(wVerba, 0) < 0 Then MMOVV(wVerba, 0) = 0
        End If

        If Memo > 0 Then
            Call ZeroAntes(wVerba, 4)
            Call PONTUA(MMOVV(wVerba, 0), 2)
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Space(18) & CampoZero & "-" & RTrim(Mid(mVerbas(wVerba), 45, 20)) & Space(21 - Len(RTrim(Mid(mVerbas(wVerba), 45, 20)))) & Space(14 - Len(wwsNew(1))) & wwsNew(1)
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos_Antes18Brancos
        End If

Final_Salario:
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' 13th salary (verba 17) for the "1" and "A" payrolls: monthly salary x months worked / 12
    ''' (QtdDiasTrabMes holds the months here). The advance ("A") pays per13a percent of it; the
    ''' final one ("1") deducts, in verba 18, what the advance payroll of the year already paid.
    ''' </summary>
    Private Sub Calculo_Folha_Salario_13()

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Calculo = Calculo_Folha_Salario_13"

        Dim wBase As Long
        Dim wPercentual As Long
        Dim wPago As Long = 0
        Dim iM As Integer

        If MMOVo(17, 0) = "M" Or QtdDiasTrabMes <= 0 Then GoTo Final_13

        wBase = Valor_Salario_Mes
        If Calculo_Folha_Campo(xRow_CAD, "tiposalw") = "H" Then wBase = Int(xRow_CAD("salariow") * xRow_CAD("horastrabw"))

        MMOVV(17, 0) = Int(wBase * QtdDiasTrabMes / 12 + 0.5)
        MMOVq(17, 0) = QtdDiasTrabMes
        MMOVo(17, 0) = "C"
        ELCalc += 1 : mCALC(ELCalc) = 17

        If FolhaUSU_Tipo = "A" Then
            wPercentual = Val(Calculo_Folha_Campo(xRow_EMP, "per13a"))
            If wPercentual <= 0 Then wPercentual = 50
            MMOVV(17, 0) = Int(MMOVV(17, 0) * wPercentual / 100 + 0.5)
        End If

        If Memo > 0 Then
            MemoID = 13110
            Call ZeroAntes(MemoID, 6)
            Call PONTUA(wBase, 2) : wwsNew(11) = wwsNew(1)
            Call PONTUA(MMOVV(17, 0), 2)
            Call Nova_Linha()
            mLinhas(ELmLinhas) = "Memória: " & CampoZero & " = 13o. Salário = " & wwsNew(11) & " X" & Str(QtdDiasTrabMes) & " / 12"
            If FolhaUSU_Tipo = "A" Then mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & " X" & Str(wPercentual) & "%"
            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & " = " & wwsNew(1)
        End If

        ' The advance paid in the "A" payroll of the same year is deducted in the final one.
        If FolhaUSU_Tipo = "1" And MMOVo(18, 0) <> "M" Then
            nTabMOV = 2
            Call Leitura_TABMOV(0, 0, Acesso_TabCAD, FolhaUSU, FolhaUSU, 17, "A", 0, "", -1, "")
            For iM = 0 To xTabMOV2.Rows.Count - 1
                xRow_MOV2 = xTabMOV2.Rows(iM)
                wPago += xRow_MOV2("valor")
            Next
            nTabMOV = 0
            If wPago > 0 Then
                MMOVV(18, 0) = wPago
                MMOVo(18, 0) = "C"
                ELCalc += 1 : mCALC(ELCalc) = 18
                If Memo > 0 Then
                    Call PONTUA(wPago, 2)
                    Call Nova_Linha()
                    mLinhas(ELmLinhas) = Space(18) & "Adiantamento do 13o. Salário já pago neste ano: R$ " & wwsNew(1)
                End If
            End If
        End If
        If Memo > 0 Then
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos_Antes18Brancos
        End If

Final_13:
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Insalubridade (verba 30, percent of the minimum wage), periculosidade (verba 31, percent of
    ''' the salary) and risco de vida (verba 32) from the employee's registration, each reduced to
    ''' the days paid. A value typed in the movement is kept.
    ''' </summary>
    Public Sub Calculo_Folha_Adicionais()

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Calculo = Calculo_Folha_Adicionais"

        Dim wELLocal As Short
        Dim wDias As Integer = QtdDiasTrabMes + QtdDiasAfastaAtestado

        ' Insalubridade
        If Val(Calculo_Folha_Campo(xRow_CAD, "insalubridadew")) > 0 And MMOVo(30, 0) <> "M" Then
            ww1(30) = Val(Calculo_Folha_Campo(xRow_CAD, "insalubridadew"))
            QtdDiasInsalubridade = QtdDiasBaseMes
            If Memo > 0 Then
                MemoID = 101070
                Call ZeroAntes(MemoID, 6)
                Call Nova_Linha()
                mLinhas(ELmLinhas) = Space(18) & "Memória: " & CampoZero & " = Insalubridade"
            End If
            Call EvitaDUP_Insalubridade_Proporcional()
            If MMOVV(30, 0) > 0 Then
                MMOVq(30, 0) = Int(ww1(30) / 10)
                MMOVo(30, 0) = "C"
                ELCalc += 1 : mCALC(ELCalc) = 30
            End If
        End If

        ' Periculosidade: the rate comes from the registered periods (tabreg 1/41) or from the
        ' registration.
        If MMOVo(31, 0) <> "M" Then
            Call Verifica_PERICULOSIDADE(FolhaUSU_DataI, FolhaUSU_DataF, "II")
            If ww1(31) > 0 Then
                MMOVV(31, 0) = Int(Valor_Salario_Mes * ww1(31) / 10000 + 0.5)
                If wDias < QtdDiasBaseMes And QtdDiasBaseMes > 0 Then
                    MMOVV(31, 0) = Int(MMOVV(31, 0) * wDias / QtdDiasBaseMes + 0.5)
                End If
                MMOVq(31, 0) = Int(ww1(31) / 10)
                MMOVo(31, 0) = "C"
                ELCalc += 1 : mCALC(ELCalc) = 31
                If Memo > 0 Then
                    Call PONTUA(MMOVV(31, 0), 2) : wwsNew(31) = wwsNew(1)
                    Call PONTUA(ww1(31), 2)
                    Call Nova_Linha()
                    mLinhas(ELmLinhas) = Space(36) & "Periculosidade = Salário X " & wwsNew(1) & "% X" & Str(wDias) & " /" & Str(QtdDiasBaseMes) & " = " & wwsNew(31)
                End If
            Else
                MMOVV(31, 0) = 0
            End If
        End If

        ' Risco de vida
        If Val(Calculo_Folha_Campo(xRow_CAD, "riscovidaw")) > 0 And MMOVo(32, 0) <> "M" Then
            ww1(32) = Val(Calculo_Folha_Campo(xRow_CAD, "riscovidaw"))
            wELLocal = ELLocal
            Call EvitaDUP_RiscoVida_Proporcional()
            ELLocal = wELLocal
            If MMOVV(32, 0) > 0 Then
                If wDias < QtdDiasBaseMes And QtdDiasBaseMes > 0 Then
                    MMOVV(32, 0) = Int(MMOVV(32, 0) * wDias / QtdDiasBaseMes + 0.5)
                End If
                MMOVo(32, 0) = "C"
                ELCalc += 1 : mCALC(ELCalc) = 32
            End If
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' INSS of the employee (verba 101; 102 for the categories 721/722), with other sources of
    ''' income (tabreg 26) and the INSS already withheld on vacations of the month. Interns
    ''' (vinculo 102) pay none. Same steps as Rescisao_Calculo_INSS_IRRF_FGTS.
    ''' </summary>
    Private Sub Calculo_Folha_INSS()

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Calculo = Calculo_Folha_INSS"

        Dim wCategoria As Integer = Val(Calculo_Folha_Campo(xRow_CAD, "esocial_tab01_categoria"))

        If Memo > 0 Then
            MemoID = 52300
            Call ZeroAntes(MemoID, 6)
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos
            Call Nova_Linha()
            mLinhas(ELmLinhas) = "Memória: " & CampoZero & " = Calculo das Bases e do INSS"
        End If

        If FolhaUSU_Tipo = "1" Then p1 = 1313
        Call Calculo_Base_INSS()

        If xRow_CAD("vinculo") = 102 Or MMOVo(101, 0) = "M" Then
            If Memo > 0 And xRow_CAD("vinculo") = 102 Then
                Call Nova_Linha()
                mLinhas(ELmLinhas) = Space(18) & "VINCULO = ESTAGIÁRIO:  INSS = ZERO"
            End If
        Else
            ' Other sources of income reduce what is left to the INSS ceiling.
            INSS_Outras_Fontes = 0
            Total_Outras_Fontes = 0
            Call Leitura_TabREG(Acesso_TabCAD, 26, 1, "", "", "", "", "", "", "", "", "", "")
            If xTabREG.Rows.Count > 0 Then Call Calculo_INSS_OutrasFontes()

            Call Calculo_INSS(Valor_Base_INSS_semLimite + Total_Outras_Fontes, "N")
            MMOVV(101, 0) = ww1(1)
            MMOVq(101, 0) = ww1(2)
            MMOVo(101, 0) = "C"

            Call Calculo_INSS_Reduzindo_INSS_das_Ferias()

            If INSS_Outras_Fontes > 0 Then
                Call EvitaDUP_Calculo_INSS_OutrasFontes()
                If MMOVV(101, 0) < 0 Then MMOVV(101, 0) = 0
            End If

            If wCategoria = 721 Or wCategoria = 722 Then
                MMOVV(102, 0) = MMOVV(101, 0)
                MMOVq(102, 0) = MMOVq(101, 0)
                MMOVo(102, 0) = "C"
                MMOVV(101, 0) = 0
                MMOVq(101, 0) = 0
            End If
            If MMOVV(101, 0) > 0 Then ELCalc += 1 : mCALC(ELCalc) = 101
            If MMOVV(102, 0) > 0 Then ELCalc += 1 : mCALC(ELCalc) = 102
        End If
        p1 = 0

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' IRRF of the payroll (verba 120): base from Calculo_Base_IRRF, dependents from
    ''' Verifica_Dependentes, table from Calculo_IRRF. A positive IRRF below R$ 10,00 is dropped
    ''' unless parameter 204 is "S".
    ''' </summary>
    Private Sub Calculo_Folha_IRRF()

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Calculo = Calculo_Folha_IRRF"

        If MMOVo(120, 0) = "M" Then GoTo Final_IRRF

        MMOVV(120, 0) = 0
        MMOVq(120, 0) = 0
        wwsNew(13) = ""
        Call Calculo_Base_IRRF()
        Call Verifica_Dependentes(Acesso_TabCAD)
        QtdDepIRRF = Val(wwsNew(2))
        Call Calculo_IRRF(Valor_Base_IRRF, QtdDepIRRF)

        If xRow_CAD("vinculo") = 102 And Valor_Base_IRRF = 0 Then ww1(1) = 0
        MMOVV(120, 0) = ww1(1)
        MMOVq(120, 0) = ww1(2)

        If MMOVV(120, 0) < 1000 And MMOVV(120, 0) > 0 Then
            If mPara1(204) = "S" Then
                If Memo > 0 Then
                    Call Nova_Linha()
                    mLinhas(ELmLinhas) = Space(36) & "Valor do IRRF ficou < R$ 10,00 mas o parametro 204 confirma o desconto."
                End If
            Else
                MMOVV(120, 0) = 0
                MMOVq(120, 0) = 0
                If Memo > 0 Then
                    Call Nova_Linha()
                    mLinhas(ELmLinhas) = Space(36) & "Valor do IRRF ficou < R$ 10,00.   Valor será ZERADO conforme o parametro 204 determina."
                End If
            End If
        End If
        If MMOVV(120, 0) > 0 Then
            MMOVo(120, 0) = "C"
            ELCalc += 1 : mCALC(ELCalc) = 120
        End If

Final_IRRF:
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Alimony of the employee's active pensions (tabpensao), each into verba 280 + n through
    ''' Calculo_Pensao_Alimenticia. Formula codes above 2 are read from table 7 (textomemo).
    ''' </summary>
    Private Sub Calculo_Folha_Pensao()

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Calculo = Calculo_Folha_Pensao"

        Dim iP As Integer
        Dim wTabPensao As DataTable

        ElselPENSAO = 0
        Call Leitura_TabPensao("ATIVA")
        wTabPensao = xTabPensao
        If wTabPensao Is Nothing Then GoTo Final_Pensao

        For iP = 0 To wTabPensao.Rows.Count - 1
            xRow_Pensao = wTabPensao.Rows(iP)
            If xRow_Pensao("registro") = Acesso_TabCAD Then
                If Memo > 0 Then
                    Call Nova_Linha()
                    mLinhas(ELmLinhas) = Space(18) & "Pensão Alimenticia:  " & RTrim(xRow_Pensao("nome"))
                End If
                If xRow_Pensao("formula") > 2 Then
                    TabTab = 7
                    Acesso_TABTAB = xRow_Pensao("formula")
                    Call Leitura_TABTAB("A", "")
                    Acesso_TABTAB = 0
                    If xTabTab.Rows.Count > 0 Then
                        ElselPENSAO += 1
                        xRow_TABTAB = xTabTab.Rows(0)
                        Call Calculo_Pensao_Alimenticia(xRow_TABTAB("textomemo"))
                    ElseIf Memo > 0 Then
                        Call Nova_Linha()
                        mLinhas(ELmLinhas) = Space(18) & "ATENÇÃO - ERRO: Fórmula da Pensão NÃO encontrada"
                    End If
                Else
                    ElselPENSAO += 1
                    Call ZeroAntes(xRow_Pensao("formula"), 6)
                    Call Calculo_Pensao_Alimenticia(CampoZero)
                End If
                If ElselPENSAO > 0 Then
                    If MMOVV(280 + ElselPENSAO, 0) > 0 Then
                        MMOVo(280 + ElselPENSAO, 0) = "C"
                        ELCalc += 1 : mCALC(ELCalc) = 280 + ElselPENSAO
                    End If
                End If
            End If
        Next

Final_Pensao:
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Writes one tabmov row per calculated verba and complement with a positive value. Rows
    ''' typed (M) or from the advance (A) are already in tabmov and are not written again.
    ''' </summary>
    Private Sub Calculo_Folha_Gravar_TabMOV()

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Calculo = Calculo_Folha_Gravar_TabMOV"

        Dim wV As Integer
        Dim wC As Integer
        Dim wLado As Integer

        wLado = MaiorComplemento
        If IndiceSAL > 0 Then wLado = 11
        If FolhaUSU_Tipo = "1" And wLado = 0 Then wLado = 5
        If wLado > UBound(MMOVV, 2) Then wLado = UBound(MMOVV, 2)

        For wV = 1 To UBound(MMOVV, 1)
            If wV <= UBound(mVerbas) Then
                If Mid(mVerbas(wV), 1, 1) <> "*" Then
                    For wC = 0 To wLado
                        If MMOVV(wV, wC) > 0 Then
                            If RTrim(MMOVo(wV, wC)) <> "M" And RTrim(MMOVo(wV, wC)) <> "A" Then
                                ww1(91) = wV
                                ww1(92) = wC
                                Call Gravacao_TabMOV_Inclusao_CALCULO()
                            End If
                        End If
                    Next
                End If
            End If
        Next

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' One tabtotal row per employee and payroll: totals, INSS/FGTS/IRRF bases and values, as the
    ''' pay slip, folha, resumo and SEFIP readers take them (valor_base_inss1 = base up to the
    ''' ceiling, valor_base_inss2 = full base, valor05 = FGTS base of 13th-salary verbas, valor09 = FGTS base
    ''' of the military leave). wTipo "F" records the vacation calculation.
    ''' </summary>
    Private Sub Calculo_Folha_Gravar_TabTOTAL(Optional ByVal wTipo As String = "")

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Calculo = Calculo_Folha_Gravar_TabTOTAL"

        SQLTEXTO = "INSERT INTO tabtotal (empresa, registro, folha, folhatipo, folhaseq, vinculo, funcao, centrocusto, filial, tomador, agentenocivo, flag"
        SQLTEXTO = SQLTEXTO & ", valor_proventos, valor_descontos, valor_liquido, valor_base_inss1, valor_base_inss2, valor_base_fgts, valor_base_fgts_acidente, valor_fgts"
        SQLTEXTO = SQLTEXTO & ", valor_base_irrf, valor_dep_irrf, qtd_dep_irrf, valor_irrf, valor_inss_retido, valor_salario, valor_salario_base"
        SQLTEXTO = SQLTEXTO & ", valor01, valor02, valor03, valor04, valor05, valor06, valor07, valor08, valor09"
        SQLTEXTO = SQLTEXTO & ", lacre_numero, pagamento_data, autenticacao, esocial_recibo) VALUES ("
        SQLTEXTO = SQLTEXTO & "?,?,?,?,?,?,?,?,?,0,?,'N'"
        SQLTEXTO = SQLTEXTO & ",?,?,?,?,?,?,?,?,?,?,?,?,?,?,?"
        SQLTEXTO = SQLTEXTO & ",0,0,0,0,?,0,0,0,?"
        SQLTEXTO = SQLTEXTO & ",0,'0','0','0')"
        ' agentenocivo is a text column: it gets the number written out, as the literal stored it.
        If wTipo = "" Then wTipo = FolhaUSU_Tipo
        Call Gravacao_BANCODADOS(SQLTEXTO, "tabtotal", "FOLHAnnn",
            Val(Empresa_Codigo), Acesso_TabCAD, FolhaUSU, wTipo, FolhaUSU_SEQ,
            Val(Calculo_Folha_Campo(xRow_CAD, "vinculo")), Val(Calculo_Folha_Campo(xRow_CAD, "funcaow")),
            Calculo_Folha_Campo(xRow_CAD, "centrocustow"), Calculo_Folha_Campo(xRow_CAD, "filialw"),
            LTrim(Str(Val(Calculo_Folha_Campo(xRow_CAD, "agentenocivow")))),
            Valor_TotalProventos, Valor_TotalDescontos, Valor_Liquido, Valor_Base_INSS_Limite, Valor_Base_INSS_semLimite,
            Valor_Base_FGTS, Valor_Base_FGTS_Acidente, Valor_FGTS, Valor_Base_IRRF, Valor_IRRF_Red_DEP, QtdDepIRRF,
            MMOVV(120, 0), MMOVV(101, 0) + MMOVV(102, 0), Valor_Salario_Mes, Val(Calculo_Folha_Campo(xRow_CAD, "salariow")),
            Valor_Base_FGTS_13R, Valor_Base_FGTS_Militar)

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Saves the calculation memory now in mLinhas(1..ELmLinhas) for wReg under menu wMenu
    ''' (5-2 payroll, 2-3-3 termination): 30 lines per tabmemo row (texto01..texto30), numbered by
    ''' "linha", with the sequence Leitura_TabMemo reads (1313 for the 13th salary, 1311 for its
    ''' advance). The earlier memory of the same employee, payroll and menu is replaced.
    ''' </summary>
    Public Sub Calculo_Gravar_TabMemo(ByVal wReg As Long, ByVal wMenu As String)

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Calculo = Calculo_Gravar_TabMemo"

        Dim wSEQ As Integer
        Dim wLinha As Integer = 0
        Dim iL As Integer
        Dim iT As Integer
        Dim wTexto As String

        wSEQ = FolhaUSU_SEQ
        If FolhaUSU_Tipo = "1" Then wSEQ = 1313
        If FolhaUSU_Tipo = "A" Then wSEQ = 1311

        SQLTEXTO = "DELETE FROM tabmemo WHERE registro = ? AND folha = ? AND folhaseq = ? AND menu = ?"
        Call Gravacao_BANCODADOS(SQLTEXTO, "tabmemo", "FOLHAnnn", wReg, FolhaUSU, wSEQ, wMenu)

        iL = 1
        Do While iL <= ELmLinhas
            wLinha += 1
            SQLTEXTO = "INSERT INTO tabmemo (registro, folha, folhaseq, menu, linha"
            For iT = 1 To 30
                SQLTEXTO = SQLTEXTO & ", texto" & Format(iT, "00")
            Next
            SQLTEXTO = SQLTEXTO & ") VALUES (?,?,?,?,?"
            Dim wValores As New List(Of Object) From {wReg, FolhaUSU, wSEQ, wMenu, wLinha}
            For iT = 1 To 30
                wTexto = ""
                If iL <= ELmLinhas Then wTexto = mLinhas(iL) & ""
                SQLTEXTO = SQLTEXTO & ",?"
                wValores.Add(wTexto)
                iL += 1
            Next
            SQLTEXTO = SQLTEXTO & ")"
            Call Gravacao_BANCODADOS(SQLTEXTO, "tabmemo", "FOLHAnnn", wValores.ToArray())
        Loop

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Fills mselCIm(1..ELselCIM) with the installments already paid of fixed movements: one
    ''' entry per earlier tabmov row of origem F, registration in 1-6, verba in 7-10 and the fixed
    ''' movement's acesso (kept in lote) in 31-38, as Calculo_Mov_Fixo counts them.
    ''' </summary>
    Private Sub Calculo_Folha_Parcelas_Anteriores()

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Calculo = Calculo_Folha_Parcelas_Anteriores"

        Dim iM As Integer
        Dim wLinha As String

        ELselCIM = 0
        Dim wValores As New List(Of Object)
        SQLTEXTO = "SELECT * FROM tabmov WHERE situacao = 'A' AND origem = 'F' AND lote > 0 AND folha < ?"
        wValores.Add(FolhaUSU)
        If Acesso_TabCAD_Calculo1 > 0 Then
            SQLTEXTO = SQLTEXTO & " AND registro = ?"
            wValores.Add(Acesso_TabCAD_Calculo1)
        End If
        SQLTEXTO = SQLTEXTO & " ORDER BY registro, verba"
        nTabMOV = 0
        Call ACCESS_DATASET(SQLTEXTO, "tabmov", "FOLHAnnn", wValores.ToArray())

        For iM = 0 To xTabMOV.Rows.Count - 1
            xRow_MOV = xTabMOV.Rows(iM)
            Call ZeroAntes(xRow_MOV("registro"), 6)
            wLinha = CampoZero
            Call ZeroAntes(xRow_MOV("verba"), 4)
            wLinha = wLinha & CampoZero & Space(20)
            Call ZeroAntes(xRow_MOV("lote"), 8)
            wLinha = wLinha & CampoZero
            ELselCIM += 1
            If mselCIm Is Nothing OrElse ELselCIM > UBound(mselCIm) Then ReDim Preserve mselCIm(ELselCIM + 100)
            mselCIm(ELselCIM) = wLinha
        Next

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' The text of a column of wRow, or "" when the column is empty (DBNull).
    ''' </summary>
    Private Function Calculo_Folha_Campo(ByVal wRow As DataRow, ByVal wColuna As String) As String
        If wRow Is Nothing Then Return ""
        If wRow.IsNull(wColuna) Then Return ""
        Return RTrim(CStr(wRow(wColuna)))
    End Function

End Module
