Partial Module SR_Calculo

    ''' <summary>
    ''' Vacation calculation (menu 2-1-4) of the employees selected (mselREG 1..ELselREG) whose
    ''' vacation (tabreg 3) starts in the open payroll, as CALCULO_FOLHA does for the month, with
    ''' Opcao = "FERIAS_CALCULO" for the shared steps: the days of the vacation at the monthly
    ''' salary / 30 (verba 40), the additionals and the fixed movements that go into vacations, the
    ''' movement typed for the vacation (2-1-3, folhatipo F), a third of all that (verba 42), the
    ''' INSS (verba 103) and the IRRF (verba 121) of the vacation. The result goes to tabmov and
    ''' tabtotal with folhatipo "F" in this payroll (the recibo, 2-1-5, prints it; the month's
    ''' INSS adds its base and deducts its INSS, so the month is calculated after it) and the
    ''' memory to tabmemo under menu 2-1-4.
    ''' </summary>
    Public Sub CALCULO_FERIAS()

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Calculo = CALCULO_FERIAS"

        Dim iR As Integer
        Dim wQtdCalculados As Integer = 0
        Dim wTabFIX As DataTable
        Dim wQtdDiasBaseMes As Integer

        ERRO = ""
        Opcao = "FERIAS_CALCULO"

        Call Frm200_Mensagem1("Cálculo das Férias:  Preparando as Tabelas")
        If RTrim(mVerbas(1)) = "" Or ELselVerbas = 0 Then Call Preenche_Matriz_TabVERBA()
        Call Verifica_MaiorVerba()
        Call Calculo_Qtd_Dias_Base_Mes()
        wQtdDiasBaseMes = QtdDiasBaseMes
        Call Preenche_INSS_IRRF(Val(Mid(FolhaUSU_DataF, 5, 2)), CInt(Val(Mid(FolhaUSU_DataF, 1, 4))))
        If ELHora = 0 Then Call Preenche_Matriz_Hora("")
        Call Ordem_Servico()

        nTabFIX = 0
        Call Leitura_TabFIX(0, "", 0, "", 0, 0, 0, 0, FolhaUSU, 0, 0, "verba, acesso")
        wTabFIX = xTabFIX
        Acesso_TabCAD_Calculo1 = 0
        Call Calculo_Folha_Parcelas_Anteriores()

        Call Pbar1_Prepara(ELselREG)
        For iR = 1 To ELselREG
            Call Pbar1_Rotina()
            Acesso_TabCAD = mselREG(iR)
            nTabCAD = 0
            Call Leitura_TABCAD_1REG(Acesso_TabCAD)
            If ERRO = "E" Then
                ERRO = ""
            Else
                xTabFIX = wTabFIX
                QtdDiasBaseMes = wQtdDiasBaseMes
                If Calculo_Ferias_Funcionario() Then wQtdCalculados += 1
                If ERRO = "E" Then Exit For
            End If
        Next
        QtdDiasBaseMes = wQtdDiasBaseMes

        Call Gravacao_LOG(wwTimer3x, 0, "Cálculo das Férias: " & Str(wQtdCalculados) & " Funcionário(s) calculado(s)")
        If ERRO <> "E" Then Call MSGBOX_ROTINA("0090", "Cálculo das Férias de" & Str(wQtdCalculados) & " Funcionário(s)")

        Call Frm200_Mensagem2()
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Calculates the vacation of the employee in xRow_CAD that starts in this payroll and records
    ''' it in place of the earlier calculation. False when no vacation starts in this payroll
    ''' (message 2053) or the salary is wrong (ERRO = "E").
    ''' </summary>
    Private Function Calculo_Ferias_Funcionario() As Boolean

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Calculo = Calculo_Ferias_Funcionario"

        Dim wInicio As String
        Dim wFim As String
        Dim wV As Integer
        Dim wProventos As Long = 0
        Dim wDias As Long
        Dim wTipoSal As String = Calculo_Folha_Campo(xRow_CAD, "tiposalw")

        Calculo_Ferias_Funcionario = False
        Acesso_TabCAD = xRow_CAD("registro")
        Call ZeroAntes(Acesso_TabCAD, 6)

        SQLTEXTO = "SELECT * FROM tabreg WHERE op1 = 3 AND registro = ? AND data1i >= ? AND data1i <= ? ORDER BY data1i"
        nTabREG = 0
        Call ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn", Acesso_TabCAD, FolhaUSU_DataI, FolhaUSU_DataF)
        If xTabREG.Rows.Count = 0 Then
            Call MSGBOX_ROTINA("2053", CampoZero & " - " & RTrim(xRow_CAD("nome")))
            GoTo Final_Ferias
        End If
        wInicio = RTrim(xTabREG.Rows(0)("data1i"))
        wFim = RTrim(xTabREG.Rows(0)("data1f"))

        SQLTEXTO = "DELETE FROM tabmov WHERE registro = ? AND folha = ? AND folhatipo = 'F' AND origem <> 'M'"
        Call Gravacao_BANCODADOS(SQLTEXTO, "tabmov", "FOLHAnnn", Acesso_TabCAD, FolhaUSU)
        SQLTEXTO = "DELETE FROM tabtotal WHERE registro = ? AND folha = ? AND folhatipo = 'F'"
        Call Gravacao_BANCODADOS(SQLTEXTO, "tabtotal", "FOLHAnnn", Acesso_TabCAD, FolhaUSU)

        ' Clean work area, as for the month.
        Array.Clear(MMOVV, 0, MMOVV.Length)
        Array.Clear(MMOVq, 0, MMOVq.Length)
        Array.Clear(MMOVo, 0, MMOVo.Length)
        Array.Clear(mselMovAcesso, 0, mselMovAcesso.Length)
        ELCalc = 0
        ElselPENSAO = 0
        Valor_Base_FGTS_Acidente = 0 : Valor_Base_FGTS_Militar = 0
        Valor_Base_INSS_semLimite = 0 : Valor_Base_INSS_Limite = 0
        Valor_Base_IRRF = 0 : Valor_IRRF_Red_DEP = 0 : QtdDepIRRF = 0 : QtdDepSF = 0
        Valor_FGTS = 0 : INSS_Outras_Fontes = 0 : Total_Outras_Fontes = 0
        QtdDiasFerias_Fev_Mar = 0 : QtdDiasFerias_Extra31 = 0 : Flag_Ferias1 = 0 : Flag_Ferias2 = 0
        QtdDiasAfastaTotal = 0 : QtdDiasAfastaAtestado = 0 : QtdDiasAfastaMater = 0
        QtdDiasFaltas = 0 : QtdDiasSuspensao = 0 : QtdDiasAtraso = 0
        Leitura_Unica_TABREG = 0
        p1 = 0

        ' Days of the vacation, the base of the month being 30 days.
        Call Data_Juliana(wFim, "I") : wDias = ww1(0)
        Call Data_Juliana(wInicio, "I") : wDias = wDias - ww1(0) + 1
        If wDias > 30 Then wDias = 30
        QtdDiasFerias = wDias
        QtdDiasBaseMes = 30
        QtdDiasTrabMes = QtdDiasFerias

        If Memo > 0 Then
            ELmLinhas = 0 : Cabec0 = 0
            Cabec1 = "MEMÓRIA DE CÁLCULO = FÉRIAS:    " & CampoZero & " - " & RTrim(xRow_CAD("nome"))
            Cabec2 = "*"
            Cabec3 = "*"
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos
            Call BarraData(wInicio, "I") : wwsNew(21) = wd
            Call BarraData(wFim, "I")
            Call Nova_Linha()
            mLinhas(ELmLinhas) = "Memória: " & CampoZero & " - " & RTrim(xRow_CAD("nome")) & "    Férias: " & wwsNew(21) & " a " & wd & " =" & Str(QtdDiasFerias) & " dias    Folha: " & FolhaUSU_DataI_Barras & " a " & FolhaUSU_DataF_Barras
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos_Antes18Brancos
        End If

        '--- 1. Salary base
        Call Calculo_SalarioBase(xRow_CAD("salariow"))
        If ERRO = "E" Then GoTo Final_Ferias
        Call Calculo_Idade("FOLHA", "FUNCIONARIO")
        Call Calculo_TempoServico("FOLHA")

        '--- 2. Movement typed for the vacation (menu 2-1-3)
        Call Calculo_Folha_Movimento("F")

        '--- 3. The days of vacation (verba 40), the additionals of those days, the fixed movements
        If MMOVo(40, 0) <> "M" Then
            If wTipoSal = "D" Then
                MMOVV(40, 0) = Int(Valor_Salario_Dia * QtdDiasFerias + 0.5)
            Else
                MMOVV(40, 0) = Int(Valor_Salario_Mes * QtdDiasFerias / 30 + 0.5)
            End If
            MMOVq(40, 0) = QtdDiasFerias
            MMOVo(40, 0) = "C"
            ELCalc += 1 : mCALC(ELCalc) = 40
        End If
        Call Calculo_Folha_Adicionais()
        Call Calculo_Mov_Fixo("")
        If ERRO = "E" Then GoTo Final_Ferias

        '--- 4. A third of the vacation's earnings (verba 42)
        If MMOVo(42, 0) <> "M" Then
            For wV = 1 To UBound(MMOVV, 1)
                If wV <> 42 And wV <= UBound(mVerbas) Then
                    If Mid(mVerbas(wV), 66, 1) = "+" And MMOVV(wV, 0) > 0 Then wProventos += MMOVV(wV, 0)
                End If
            Next
            MMOVV(42, 0) = Int(wProventos / 3 + 0.5)
            MMOVo(42, 0) = "C"
            ELCalc += 1 : mCALC(ELCalc) = 42
            If Memo > 0 Then
                Call PONTUA(wProventos, 2) : wwsNew(11) = wwsNew(1)
                Call PONTUA(MMOVV(42, 0), 2)
                Call Nova_Linha()
                mLinhas(ELmLinhas) = Space(18) & "1/3 Constitucional = " & wwsNew(11) & " / 3 = " & wwsNew(1)
            End If
        End If

        '--- 5. INSS of the vacation (verba 103); interns (vinculo 102) pay none
        Call Calculo_Base_INSS()
        If xRow_CAD("vinculo") <> 102 And MMOVo(103, 0) <> "M" Then
            Call Calculo_INSS(Valor_Base_INSS_semLimite, "N")
            MMOVV(103, 0) = ww1(1)
            MMOVq(103, 0) = ww1(2)
            MMOVo(103, 0) = "C"
            If MMOVV(103, 0) > 0 Then ELCalc += 1 : mCALC(ELCalc) = 103
        End If

        '--- 6. IRRF of the vacation (verba 121), apart from the month's; below R$ 10,00 it is
        ' dropped unless parameter 204 is "S"
        If MMOVo(121, 0) <> "M" Then
            wwsNew(13) = ""
            Call Calculo_Base_IRRF()
            Call Verifica_Dependentes(Acesso_TabCAD)
            QtdDepIRRF = Val(wwsNew(2))
            Call Calculo_IRRF(Valor_Base_IRRF, QtdDepIRRF)
            MMOVV(121, 0) = ww1(1)
            MMOVq(121, 0) = ww1(2)
            If MMOVV(121, 0) < 1000 And mPara1(204) <> "S" Then MMOVV(121, 0) = 0
            If MMOVV(121, 0) > 0 Then
                MMOVo(121, 0) = "C"
                ELCalc += 1 : mCALC(ELCalc) = 121
            End If
        End If

        '--- 7. Totals, FGTS, recording
        Call Calculo_Total_Liquido()
        Call Calculo_Base_FGTS()
        Call Calculo_FGTS()
        Valor_FGTS = ww1(1)

        For wV = 1 To UBound(MMOVV, 1)
            If wV <= UBound(mVerbas) Then
                If MMOVV(wV, 0) > 0 And Mid(mVerbas(wV), 1, 1) <> "*" And RTrim(MMOVo(wV, 0)) <> "M" Then
                    ww1(10) = wV
                    ww1(11) = MMOVq(wV, 0)
                    ww1(12) = MMOVV(wV, 0)
                    Call Gravacao_TabMOV_Inclusao_FERIAS()
                End If
            End If
        Next
        Call Calculo_Folha_Gravar_TabTOTAL("F")
        If Memo > 0 Then
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos_Duplos
            Call Calculo_Gravar_TabMemo(Acesso_TabCAD, "2-1-4")
        End If

        Calculo_Ferias_Funcionario = True

Final_Ferias:
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Function

End Module
