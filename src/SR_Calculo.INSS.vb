' Computes three INSS figures: the employee's INSS base, the employee contribution on a given
' base, and the company contribution. Calculo_Base_INSS sums incidence-flagged verbas, plus férias
' bases already stored for the month in some cases, into Valor_Base_INSS_semLimite without any
' ceiling. Calculo_INSS takes a base, caps it at the highest nonzero bracket ceiling and applies
' one bracket rate, returning the value in ww1(1) and a code in ww1(2); from FolhaUSU 202003 it
' hands off to Calculo_INSS_2020_03 unless p1 is 101217. Each method pushes its name onto LocalPro
' at ELLocal and pops it, clamped at zero, before leaving. When Memo > 0, each appends explanation
' lines to mLinhas.
Partial Module SR_Calculo

    Public Sub Calculo_INSS(ValorBaseINSS As Long, Tipo As String)

        ' Client 614 with company 1001 always gets a zero result. This exit and the hand-off below
        ' come before the LocalPro push, so they need no pop.
        If F10CliN = 614 And Empresa_Numero = 1001 Then
            ValorBaseINSS = 0
            ww1(1) = 0
            ww1(2) = 0
            Exit Sub
        End If

        If FolhaUSU >= 202003 And p1 <> 101217 Then Calculo_INSS_2020_03(ValorBaseINSS, Tipo) : Exit Sub


        ' Every exit from here on must decrement ELLocal, or the procedure-name stack drifts.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Calculo = Calculo_INSS"

        Dim x As String
        Dim k As Long

        x = UCase(Tipo)

        ' Resetting these means type "T" passes validation but reaches no branch that sets them,
        ' so it returns 0 in both ww1(1) and ww1(2).
        rINSSv = 0
        rINSSf = 0

        If Memo > 0 Then
            MemoID = 102018
            ZeroAntes(MemoID, 6)
            PONTUA(ValorBaseINSS, 2)
            Nova_Linha()
            mLinhas(ELmLinhas) = Space(18) & "Memória: " & CampoZero & " = Calculo do INSS"
            If p1 = 1313 Then mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & " para 13o. Salário"
            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & " -  Valor Base = " & wwsNew(1)
        End If

        ' Client 1360 in company 2 pays a flat 13.5% of the uncapped base, e.g. 100000 gives 13500
        ' with code 0. Only the memo header is written.
        If F10CliN = 1360 And Val(Empresa_Atual) = 2 Then
            ww1(1) = Int((ValorBaseINSS * 135) / 1000)
            ww1(2) = 0
            ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
            Exit Sub
        End If

        ' Tipo is upper-cased first, so "n", "i" and "t" are also accepted.
        If x <> "N" And x <> "I" And x <> "T" Then
            MsgBox("Erro Interno: 90001", vbCritical, "Avise em 00-5555-0100")
            ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
            Exit Sub
        End If

        k = ValorBaseINSS

        ' The ceiling is the highest bracket limit that is nonzero, tried from 6 down. If all six
        ' are zero, ValorTetoInss keeps whatever value it already had.
        If Tabela_Inss6 > 0 Then
            ValorTetoInss = Tabela_Inss6
        ElseIf Tabela_Inss5 > 0 Then
            ValorTetoInss = Tabela_Inss5
        ElseIf Tabela_Inss4 > 0 Then
            ValorTetoInss = Tabela_Inss4
        ElseIf Tabela_Inss3 > 0 Then
            ValorTetoInss = Tabela_Inss3
        ElseIf Tabela_Inss2 > 0 Then
            ValorTetoInss = Tabela_Inss2
        ElseIf Tabela_Inss1 > 0 Then
            ValorTetoInss = Tabela_Inss1
        End If

        ' Valor_Base_INSS_Limite records the base actually used, capped or not.
        If k > ValorTetoInss Then
            If Memo > 0 Then
                PONTUA(ValorTetoInss, 2)
                Nova_Linha() : mLinhas(ELmLinhas) = Space(36) & "Valor Base > Ultima Faixa (Teto) INSS (" & wwsNew(1) & ")"
                Nova_Linha() : mLinhas(ELmLinhas) = Space(36) & "Base de Calculo foi reduzida para o valor do Teto INSS"
            End If

            k = ValorTetoInss
            Valor_Base_INSS_Limite = ValorTetoInss

        Else
            Valor_Base_INSS_Limite = k

        End If

        ' Type "I" fills rINSSv from the bracket-3 rate, but the caller gets a flat 11% of the
        ' capped base, e.g. k 500000 gives 55000 with code 11. It returns before any memo line.
        If x = "I" Then
            rINSSv = Int((k * Tabela_Inss3Perc) / 10000)
            rINSSf = 3

            ww1(1) = Int((k * 11) / 100)
            ww1(2) = 11

            ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
            Return
        End If

        If x = "N" Then
            ' The first nonzero bracket whose ceiling is at least k supplies the rate for the
            ' whole capped base, not in slices. Rates are divided by 10000, so with Tabela_Inss1
            ' 100000, Tabela_Inss2 200000 and Tabela_Inss2Perc 900, k 150000 gives 13500 in
            ' bracket 2.
            If k <= Tabela_Inss1 And Tabela_Inss1 > 0 Then
                rINSSv = Int((k * Tabela_Inss1Perc) / 10000)
                rINSSf = 1

            ElseIf k <= Tabela_Inss2 And Tabela_Inss2 > 0 Then
                rINSSv = Int((k * Tabela_Inss2Perc) / 10000)
                rINSSf = 2

            ElseIf k <= Tabela_Inss3 And Tabela_Inss3 > 0 Then
                rINSSv = Int((k * Tabela_Inss3Perc) / 10000)
                rINSSf = 3

            ElseIf k <= Tabela_Inss4 And Tabela_Inss4 > 0 Then
                rINSSv = Int((k * Tabela_Inss4Perc) / 10000)
                rINSSf = 4

            ElseIf k <= Tabela_Inss5 And Tabela_Inss5 > 0 Then
                rINSSv = Int((k * Tabela_Inss5Perc) / 10000)
                rINSSf = 5

            ElseIf k <= Tabela_Inss6 And Tabela_Inss6 > 0 Then
                rINSSv = Int((k * Tabela_Inss6Perc) / 10000)
                rINSSf = 6
            End If
        End If

        ww1(1) = rINSSv
        ww1(2) = rINSSf

        ' Bracket numbers 1 to 3 are replaced by the fixed codes 800, 900 and 1100 in ww1(2).
        ' Brackets 4 to 6 pass through unchanged, and rINSSf keeps the plain number.
        If ww1(2) = 1 Then ww1(2) = 800
        If ww1(2) = 2 Then ww1(2) = 900
        If ww1(2) = 3 Then ww1(2) = 1100

        If Memo > 0 Then

            ' PONTUA leaves its text in wwsNew(1), so the ceiling and the value are copied to
            ' slots 99 and 2 first. The rate is formatted last so that it is what wwsNew(1) holds
            ' for the memo line.
            If rINSSf = 1 Then ww1(99) = Tabela_Inss1
            If rINSSf = 2 Then ww1(99) = Tabela_Inss2
            If rINSSf = 3 Then ww1(99) = Tabela_Inss3
            If rINSSf = 4 Then ww1(99) = Tabela_Inss4
            If rINSSf = 5 Then ww1(99) = Tabela_Inss5
            If rINSSf = 6 Then ww1(99) = Tabela_Inss6

            PONTUA(ww1(99), 2)
            wwsNew(99) = wwsNew(1)

            PONTUA(rINSSv, 2)
            wwsNew(2) = wwsNew(1)

            If rINSSf = 1 Then PONTUA(Tabela_Inss1Perc, 2)
            If rINSSf = 2 Then PONTUA(Tabela_Inss2Perc, 2)
            If rINSSf = 3 Then PONTUA(Tabela_Inss3Perc, 2)
            If rINSSf = 4 Then PONTUA(Tabela_Inss4Perc, 2)
            If rINSSf = 5 Then PONTUA(Tabela_Inss5Perc, 2)
            If rINSSf = 6 Then PONTUA(Tabela_Inss6Perc, 2)

            ' ZeroAntes fills CampoZero, which the memo line uses for the bracket number.
            ZeroAntes(rINSSf, 1)

            Nova_Linha()

            mLinhas(ELmLinhas) = Space(36) & "INSS Calculado na " & CampoZero & "a. Faixa: " & wwsNew(1) & "% = " & wwsNew(2) & "  Essa Faixa vai até " & wwsNew(99)

        End If


        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' The company contribution is the sum of three parts, each truncated separately with Int, all
    ''' computed on the same base: gps_fpasper, risco adjusted by FAP, and Total_Terceiros. xRow_EMP
    ''' must already hold the company row. Only the total is returned, in ww1(1).
    ''' </summary>
    Public Sub Calculo_INSS_Empresa(wTotal_Base_INSS_Empresa As Long)

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Calculo = Calculo_INSS_Empresa"

        Dim wINSS As Long = 0
        Dim w1 As Double

        'gps_fpas	gps_fpasper	risco	
        'fap_codigo	fap_admissao	fap_desligamento	fap_inativo

        ww1(1) = 0
        ' For example, a base of 1000000 with gps_fpasper 2000 gives 200000.
        w1 = Int(wTotal_Base_INSS_Empresa * xRow_EMP.Item("gps_fpasper") / 10000)
        wINSS = w1

        Dim wPerc As Double = xRow_EMP.Item("risco")

        If xRow_EMP.Item("fap_codigo") <> 10000 Then
            ' fap_codigo is scaled so that 10000 means a factor of 1. A risco of 200 with fap_codigo
            ' 15000 gives 3%.
            wPerc = wPerc * xRow_EMP.Item("fap_codigo") / 10000
        End If

        ' risco is in hundredths of a percent, as gps_fpasper and Total_Terceiros (the company
        ' screen keeps "2,00" as 200). A base of 1000000 at 300 (3%) gives 30000.
        w1 = Int(wTotal_Base_INSS_Empresa * wPerc / 10000)
        wINSS = wINSS + w1

        'Código para a contribuição de terceiros:
        '0000 – Outras entidades:
        '2001 – Salário Educação - 2,5%
        '2002 – INCRA - 0,2%
        '2003 – SENAI - 1,0%
        '2004 – SENAC – 1,0%
        '2005 – SESI – 1,5%
        '2006 – SENAT – 0,2%
        '2008 – SEBRAE - 0,6%

        Calculo_Total_Terceiros()

        ' Total_Terceiros is set by the Calculo_Total_Terceiros call just above, so that call must
        ' stay before this line.
        w1 = Int((wTotal_Base_INSS_Empresa * Total_Terceiros) / 10000)
        wINSS = wINSS + w1

        ww1(1) = wINSS

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Builds Valor_Base_INSS_semLimite with no ceiling, for Calculo_INSS to cap. Verbas count with
    ''' their sign, so the total can go negative, and that case is handled at the end.
    ''' </summary>
    Public Sub Calculo_Base_INSS()
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Calculo = Calculo_Base_INSS"

        Dim ELVerba As Short
        Dim ELComplemento As Short
        Dim ELComp As Short
        Dim wFlagBaseINSS As Short
        Dim wEL1 As Short
        Dim wEL2 As Short

        wEL1 = 0
        wEL2 = 0

        Valor_Base_INSS_semLimite = 0

        If Memo > 0 Then
            MemoID = 102016
            ZeroAntes(MemoID, 6)
            Nova_Linha()
            mLinhas(ELmLinhas) = Space(18) & "Memória: " & CampoZero & " = Calculo da Base para o INSS"
            If p1 = 1313 Then mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & " - 13o. Salário"
        End If

        ' A zero MaiorVerba would make the verba loop empty, so 9900 is used instead.
        If MaiorVerba = 0 Then MaiorVerba = 9900

        ' The lookup of férias totals already stored for the month is skipped in several cases: a
        ' payroll calculation when character 9 of the current mRegCAD entry isn't "S", the férias
        ' calculation itself, the provision report, p1 1313, and any FolhaUSU_SEQ other than 1.
        If Opcao = "CALCULO_FOLHA" And Mid(mRegCAD(ELMatrizReg), 9, 1) <> "S" Then GoTo PULA_LEITURA_FERIAS_CALCULO

        If Opcao = "FERIAS_CALCULO" Then GoTo PULA_LEITURA_FERIAS_CALCULO
        If Opcao = "RELATO_PROVISAO_FERIAS" Then GoTo PULA_LEITURA_FERIAS_CALCULO
        If p1 = 1313 Then GoTo PULA_LEITURA_FERIAS_CALCULO
        If FolhaUSU_SEQ <> 1 Then GoTo PULA_LEITURA_FERIAS_CALCULO

        ' Leitura_TabTotal is expected to fill xTabTOTAL with the stored "F" records for FolhaUSU.
        Call Leitura_TabTotal(Acesso_TabCAD, FolhaUSU, 0, "F", "")

        If xTabTOTAL.Rows.Count > 0 Then
            If Memo > 0 Then
                Select Case FolhaUSU_Tipo
                    Case "A", "1"
                    Case Else
                        Nova_Linha()
                        mLinhas(ELmLinhas) = Space(36) & "Localizamos Cálculo de Férias neste mes:  Base do INSS será somado a Base do INSS das Férias"
                End Select
            End If

            For i As Short = 0 To xTabTOTAL.Rows.Count - 1

                xRow_TOTAL = xTabTOTAL.Rows.Item(i)

                ' A stored row is dropped when the current sheet is type A or 1 and the row has
                ' another type, or when the current sheet isn't A or 1 but the row is. Since
                ' FolhaUSU_SEQ is always 1 here, the complement rule drops every row unless
                ' FolhaUSU_Tipo is "N".
                wFlagBaseINSS = 1

                'Ferias
                If (FolhaUSU_Tipo = "A" Or FolhaUSU_Tipo = "1") And FolhaUSU_Tipo <> xRow_TOTAL.Item("folhatipo") Then
                    wFlagBaseINSS = 0
                End If

                'Adiantamento / 13o. Salário
                If (FolhaUSU_Tipo <> "A" And FolhaUSU_Tipo <> "1") And (xRow_TOTAL.Item("folhatipo") = "A" Or xRow_TOTAL.Item("folhatipo") = "1") Then
                    wFlagBaseINSS = 0

                End If

                'Complemento
                If FolhaUSU_SEQ > 0 And FolhaUSU_Tipo <> "N" Then
                    wFlagBaseINSS = 0
                End If

                If wFlagBaseINSS = 1 Then

                    Valor_Base_INSS_semLimite = Valor_Base_INSS_semLimite + xRow_TOTAL.Item("valor_base_inss2")

                    If Memo > 0 Then
                        PONTUA(Valor_Base_INSS_semLimite, 2) : wwsNew(21) = wwsNew(1)

                        PONTUA(xRow_TOTAL.Item("valor_base_inss2"), 2) : wwsNew(22) = wwsNew(1)

                        Nova_Linha()
                        mLinhas(ELmLinhas) = Space(36) & "Base INSS Total = " & Space(12 - Len(wwsNew(21))) & wwsNew(21) & "   ja somada com a Base INSS Ferias de " & Space(12 - Len(wwsNew(22))) & wwsNew(22)

                    End If

                End If

            Next
        End If

PULA_LEITURA_FERIAS_CALCULO:

        ' Four rules decide whether a verba is excluded. Verba 42 is excluded in any RESCISAO
        ' option. Verba 1220 is excluded in RESCISAO options for client 316. Verba 42 is excluded
        ' in the férias calculation for client 694, company 5. Last, character 213 of mVerbas
        ' splits rescisão verbas: with p1 1313 only those marked "S" count, and otherwise those
        ' marked "S" are excluded.
        For ELVerba = 1 To MaiorVerba

            wFlagBaseINSS = 1

            If ELVerba = 42 And Mid(Opcao, 1, 8) = "RESCISAO" Then wFlagBaseINSS = 0
            If F10CliN = 316 Then
                If ELVerba = 1220 And Mid(Opcao, 1, 8) = "RESCISAO" Then wFlagBaseINSS = 0
            End If


            'Adiantamento de Salário 
            If ELVerba = 42 And Opcao = "FERIAS_CALCULO" Then
                If F10CliN = 694 And Val(Empresa_Atual) = 5 Then wFlagBaseINSS = 0
            End If

            If Mid(mVerbas(ELVerba), 213, 1) <> "S" And Mid(Opcao, 1, 8) = "RESCISAO" And p1 = 1313 Then wFlagBaseINSS = 0
            If Mid(mVerbas(ELVerba), 213, 1) = "S" And Mid(Opcao, 1, 8) = "RESCISAO" And p1 <> 1313 Then wFlagBaseINSS = 0

            If Mid(Opcao, 1, 8) = "RESCISAO" Then
                ' Character 214 "S" marks férias paid in a rescisão, which never enter the base.
                If Mid(mVerbas(ELVerba), 214, 1) = "S" Then

                    If Memo > 0 Then
                        ZeroAntes(ELVerba, 4)
                        Nova_Linha()
                        mLinhas(ELmLinhas) = Space(36) & "Verba: " & CampoZero & " - " & RTrim(Mid(mVerbas(ELVerba), 5, 40)) & Space(40 - Len(RTrim(Mid(mVerbas(ELVerba), 5, 40)))) & " Férias na Rescisão NAO incide no INSS"
                    End If

                    wFlagBaseINSS = 0

                End If
            End If

            ' Complement columns are scanned from 0 to MaiorComplemento, or from 0 to 11 whenever
            ' IndiceSAL > 0.
            ELComplemento = MaiorComplemento
            If IndiceSAL > 0 Then ELComplemento = 11

            If wFlagBaseINSS = 1 Then
                For ELComp = 0 To ELComplemento

                    ' Only positive movements count. A verba needs "S" at character 71, and
                    ' character 66 then gives the sign; any other character there adds nothing but
                    ' still gets a memo line.
                    If MMOVV(ELVerba, ELComp) > 0 Then

                        If Mid(mVerbas(ELVerba), 71, 1) = "S" Then
                            If Mid(mVerbas(ELVerba), 66, 1) = "+" Then
                                Valor_Base_INSS_semLimite = Valor_Base_INSS_semLimite + MMOVV(ELVerba, ELComp)
                            End If
                            If Mid(mVerbas(ELVerba), 66, 1) = "-" Then
                                Valor_Base_INSS_semLimite = Valor_Base_INSS_semLimite - MMOVV(ELVerba, ELComp)
                            End If

                            If Memo > 0 Then
                                PONTUA(MMOVV(ELVerba, ELComp), 2) : wwsNew(12) = wwsNew(1)

                                ZeroAntes(ELVerba, 4)

                                Nova_Linha()
                                mLinhas(ELmLinhas) = Space(36) & "Verba:*" & CampoZero & " - " & RTrim(Mid(mVerbas(ELVerba), 5, 40)) & Space(40 - Len(RTrim(Mid(mVerbas(ELVerba), 5, 40)))) & Space(12 - Len(wwsNew(1))) & wwsNew(1) & Mid(mVerbas(ELVerba), 66, 1)
                            End If
                        End If

                    End If

                Next
            End If

        Next

        ' With a negative base the user is warned and Acesso_TabCAD_Calculo1 is set to -1 whatever
        ' the option. Only RESCISAO_CALCULAR keeps the negative value and raises message 2505;
        ' every other option resets the base to zero.
        If Valor_Base_INSS_semLimite < 0 Then

            If Memo > 0 Then
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(36) & "Aviso:  Valor Base do INSS ficou NEGATIVO:  PROBLEMAS NO SEFIP / eSocial"
            End If

            ' Pads the registration to six digits in CampoZero for the message title.
            ZeroAntes(xRow_CAD.Item("registro"), 6)

            MsgBox("INSS NEGATIVO - Haverá PROBLEMAS no Sefip/eSocial" &
            vbNewLine &
            "Verifique Descontos Tipo FALTAS/ATRASOS" &
            vbNewLine &
            vbNewLine &
            "ATENÇÃO: No Final a Folha vai permanecer ABERTA",
            vbCritical, "Mensagem 10389:  ANOTE ----> Matricula = " & CampoZero & " - " & Trim(xRow_CAD.Item("nome")))

            'Rotina dispurada para empresas que tiveram pagamento de 13o. adiantado nos anos de 2017 e 2018, 
            'assim quando da emissão da Rescisão o saldo fica NEGATIVO e o profissional não tem mais nada a Receber

            Acesso_TabCAD_Calculo1 = -1

            If Opcao = "RESCISAO_CALCULAR" Then

                'Erro 2505 - Saldo RESCISÓRIO está NEGATIVO: 
                MSGBOX_ROTINA("2505", "")

            Else
                Valor_Base_INSS_semLimite = 0
            End If

        End If

        ' The memo total shows the final base, after any reset to zero.
        If Memo > 0 Then
            PONTUA(Valor_Base_INSS_semLimite, 2) : wwsNew(12) = wwsNew(1)
            Nova_Linha()
            mLinhas(ELmLinhas) = Space(36) & "********** Valor da Base para o INSS" & Space(30 - Len(wwsNew(1))) & wwsNew(1)
            Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos_Antes36Brancos
        End If

        ' Pops this procedure's name pushed at the start.
        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
