' Computes the payroll withholding income tax, the FGTS deposit and its base, and rounds amounts.
' It works on module-wide state rather than return values: inputs come from globals such as MMOVV,
' mVerbas, xRow_CAD and the table limits, and results land in ww1 and the Valor_Base_FGTS fields.
' Calculo_FGTS reads the Valor_Base_FGTS that Calculo_Base_FGTS fills, so the base must be built
' first. Each routine pushes its name onto LocalPro at ELLocal on entry and pops it on exit. When
' Memo is positive, explanatory lines go to mLinhas through Nova_Linha, with PONTUA formatting
' amounts to two decimals into wwsNew(1).
Partial Module SR_Calculo
    ''' <summary>
    ''' Amounts are integers read with two implied decimals. The tax goes to ww1(1) and rIRRFv, and
    ''' the band (1 exempt, 2 to 5 taxed) to ww1(2) and rIRRFf. ValorBaseIR is ByVal, so the
    ''' adjusted base is not handed back.
    ''' </summary>
    Public Sub Calculo_IRRF(ByVal ValorBaseIR As Long, ByVal QtdDep As Integer)

        'ValorBaseIR = Base do IRRF

        ELLocal += 1
        LocalPro(ELLocal) = "SR_Calculo = Calculo_IRRF"

        ' Zeroed first so the early exit below and a base matching no band both leave a tax of
        ' zero.
        rIRRFv = 0
        rIRRFf = 0
        '--------------------------------------------------------------
        Valor_IRRF_Red_DEP = 0
        ww1(1) = 0
        ww1(2) = 0
        ' This client and company pair skips the calculation with zero results; ELLocal is popped
        ' here because the normal exit at the end is not reached.
        If F10CliN = 614 And Empresa_Numero = 1001 Then ELLocal += -1 : Exit Sub
        '
        If Memo > 0 Then
           ' ZeroAntes pads the memo number into CampoZero, which the header line reads.
           MemoID = 102024
           ZeroAntes(MemoID, 6)
           '
           PONTUA(ValorBaseIR, 2)
           ' Keeps the formatted original base, because every later PONTUA call overwrites
           ' wwsNew(1); the dependent memo line prints it.
           wwsNew(3) = wwsNew(1)
           Nova_Linha() : mLinhas(ELmLinhas) = Space(18) & "Memória: " & CampoZero & " = Calculo do IRRF      Valor Base = " & wwsNew(3)
        End If
        '
        If QtdDep > 0 Then
           '
           Valor_IRRF_Red_DEP = Int(QtdDep * Tabela_IRRF_Dependente)
           ' Each dependent lowers the base by the table amount, truncated with Int; e.g. 2
           ' dependents with a table amount of 10000 take 20000 off the base.
           ValorBaseIR = ValorBaseIR - Int(QtdDep * Tabela_IRRF_Dependente)
           If Memo > 0 Then
              ' The deduction total is stashed in wwsNew(2) before the next PONTUA reuses
              ' wwsNew(1) for the per-dependent amount.
              PONTUA(Int(QtdDep * Tabela_IRRF_Dependente), 2) : wwsNew(2) = wwsNew(1)
              PONTUA(Tabela_IRRF_Dependente, 2)
              Nova_Linha() : mLinhas(ELmLinhas) = Space(36) & "Calculo da Deducao por Dependente: " & wwsNew(1) & " X" & Str(QtdDep) & " = " & wwsNew(2)
              '
              PONTUA(ValorBaseIR, 2) : Nova_Linha() : mLinhas(ELmLinhas) = Space(36) & "Calculo da Base reduzindo os Dependentes: " & wwsNew(3) & " - " & wwsNew(2) & " = " & wwsNew(1)
           End If
           '
        Else
           If Memo > 0 Then
              Nova_Linha() : mLinhas(ELmLinhas) = Space(36) & "Qtd de Dependentes:  ZERO.   Nao existem dependentes para IRRF cadastrados."
           End If
        End If
        ' Dependents can exceed the base; flooring at zero sends the band search to the exempt
        ' band.
        If ValorBaseIR < 0 Then
           If Memo > 0 Then
              Nova_Linha() : mLinhas(ELmLinhas) = Space(36) & "Aviso:  Valor Base do IRRF ficou NEGATIVO:  Deixei = Zero"
           End If
           ValorBaseIR = 0
        End If
        '
        If FolhaUSU >= 202305 And F10CliN <> 999694 Then
            ' From payroll month 202305 on, the base becomes the smaller of the dependant-and-INSS
            ' base and the base without deductions minus the fixed reduction. This choice is also
            ' shown in the Memo block.
            If Memo > 0 Then
               MemoID = 52523
               ZeroAntes(MemoID, 6)
               '
               PONTUA(Valor_Base_IRRF_sem_Deducao, 2)
               wwsNew(21) = wwsNew(1)
               '
               PONTUA(Tabela_IRRF_Opcional_Deducao, 2)
               wwsNew(22) = wwsNew(1)
               '
               PONTUA(Valor_Base_IRRF_sem_Deducao - Tabela_IRRF_Opcional_Deducao, 2)
               wwsNew(23) = wwsNew(1)
               '
               Nova_Linha() : mLinhas(ELmLinhas) = "Memória: " & CampoZero & " = Verificando se a Redução Fixa é melhor para o Funcionário." & "   Redução Fixa = " & wwsNew(21) & " - " & wwsNew(22) & " = " & wwsNew(23)
               '
               ww1(0) = ValorBaseIR
               ' Ties go to the fixed reduction. ww1(0) keeps the variable-deduction base so it
               ' can still be printed after ValorBaseIR is replaced.
               If (Valor_Base_IRRF_sem_Deducao - Tabela_IRRF_Opcional_Deducao) <= ValorBaseIR Then
                  wwsNew(11) = "   <<<--- MELHOR ESTE"
                  wwsNew(12) = ""
                  ValorBaseIR = (Valor_Base_IRRF_sem_Deducao - Tabela_IRRF_Opcional_Deducao)
                  x += 1
               Else
                  wwsNew(11) = ""
                  wwsNew(12) = "   <<<--- MELHOR ESTE"
               End If
               '
               PONTUA(Valor_Base_IRRF_sem_Deducao - Tabela_IRRF_Opcional_Deducao, 2)
               Nova_Linha() : mLinhas(ELmLinhas) = Space(18) & "Valor Base pela Redução Fixa ................. = " & wwsNew(1) & wwsNew(11)
               '
               PONTUA(ww1(0), 2)
               Nova_Linha() : mLinhas(ELmLinhas) = Space(18) & "Valor Base pela Redução Variáveis (INSS etc)   = " & wwsNew(1) & wwsNew(12)
               If (Valor_Base_IRRF_sem_Deducao - Tabela_IRRF_Opcional_Deducao) < ValorBaseIR Then
                  ValorBaseIR = (Valor_Base_IRRF_sem_Deducao - Tabela_IRRF_Opcional_Deducao)
               End If
            End If
            ' Applies the minimum whether or not the memo ran, so the memo only displays this
            ' choice; e.g. a base of 250000 without deductions and a fixed reduction of 50000 give
            ' 200000, which replaces a dependent-and-INSS base of 210000.
            If (Valor_Base_IRRF_sem_Deducao - Tabela_IRRF_Opcional_Deducao) < ValorBaseIR Then
               ValorBaseIR = (Valor_Base_IRRF_sem_Deducao - Tabela_IRRF_Opcional_Deducao)
            End If
            '
        End If
        '
        If ValorBaseIR <= Tabela_IRRF1 Then
           ' Bands are tested in ascending limit order, so the first limit not below the base
           ' wins; a base at or below Tabela_IRRF1 is exempt.
           rIRRFv = 0
           rIRRFf = 1
        ElseIf ValorBaseIR <= Tabela_IRRF2 Then
           rIRRFf = 2
           ' Rates carry two implied decimals, so dividing by 10000 applies both the percent and
           ' the scale: a base of 300000 at 750 (7.50%) gives 22500 before the band deduction is
           ' subtracted. A base above Tabela_IRRF5 matches no branch and leaves both results at
           ' zero.
           rIRRFv = Int(ValorBaseIR * Tabela_IRRF2Perc / 10000) - Tabela_IRRF_Ded2
        ElseIf ValorBaseIR <= Tabela_IRRF3 Then
           rIRRFf = 3
           rIRRFv = Int(ValorBaseIR * Tabela_IRRF3Perc / 10000) - Tabela_IRRF_Ded3
        ElseIf ValorBaseIR <= Tabela_IRRF4 Then
           rIRRFf = 4
           rIRRFv = Int(ValorBaseIR * Tabela_IRRF4Perc / 10000) - Tabela_IRRF_Ded4
        ElseIf ValorBaseIR <= Tabela_IRRF5 Then
           rIRRFf = 5
           rIRRFv = Int(ValorBaseIR * Tabela_IRRF5Perc / 10000) - Tabela_IRRF_Ded5
        End If
        ' Published in ww1 for the caller, alongside rIRRFv and rIRRFf.
        ww1(1) = rIRRFv
        ww1(2) = rIRRFf
        '
        If Memo > 0 Then
           PONTUA(rIRRFv, 2) : wwsNew(2) = wwsNew(1)
           PONTUA(ValorBaseIR, 2) : wwsNew(3) = wwsNew(1)
           ' Picks the chosen band's rate and deduction for the memo; each is formatted through
           ' wwsNew(1) and copied out before the next call.
           If rIRRFf = 1 Then
              PONTUA(Tabela_IRRF1Perc, 2) : wwsNew(4) = wwsNew(1)
              PONTUA(Tabela_IRRF_Ded1, 2) : wwsNew(5) = wwsNew(1)
           End If
           If rIRRFf = 2 Then
              PONTUA(Tabela_IRRF2Perc, 2) : wwsNew(4) = wwsNew(1)
              PONTUA(Tabela_IRRF_Ded2, 2) : wwsNew(5) = wwsNew(1)
           End If
           If rIRRFf = 3 Then
              PONTUA(Tabela_IRRF3Perc, 2) : wwsNew(4) = wwsNew(1)
              PONTUA(Tabela_IRRF_Ded3, 2) : wwsNew(5) = wwsNew(1)
           End If
           If rIRRFf = 4 Then
              PONTUA(Tabela_IRRF4Perc, 2) : wwsNew(4) = wwsNew(1)
              PONTUA(Tabela_IRRF_Ded4, 2) : wwsNew(5) = wwsNew(1)
           End If
           If rIRRFf = 5 Then
              PONTUA(Tabela_IRRF5Perc, 2) : wwsNew(4) = wwsNew(1)
              PONTUA(Tabela_IRRF_Ded5, 2) : wwsNew(5) = wwsNew(1)
           End If
           '
           ZeroAntes(rIRRFf, 1)
           Nova_Linha() : mLinhas(ELmLinhas) = Space(36) & CampoZero & "a. Faixa: Aliquota = " & wwsNew(4) & "% "
           If rIRRFf = 1 Then
              Nova_Linha() : mLinhas(ELmLinhas) = Space(36) & "Calculo do IRRF = ISENTO"
           Else
              Nova_Linha() : mLinhas(ELmLinhas) = Space(36) & "Calculo do IRRF = " & wwsNew(3) & "(Valor Base) X " & wwsNew(4) & "% - " & wwsNew(5) & "(Valor a Deduzir) = " & wwsNew(2)
           End If
        End If
        ' Pops the name pushed on entry; the floor at zero keeps an unbalanced pop from leaving a
        ' negative index.
        ELLocal += -1 : If ELLocal < 0 Then ELLocal = 0
    End Sub
    ''' <summary>
    ''' Leaves the deposit in ww1(1), from Valor_Base_FGTS plus the accident and military bases. For
    ''' a type 1 payroll beyond the first sequence it first changes Valor_Base_FGTS itself, so that
    ''' change stays in module state.
    ''' </summary>
    Public Sub Calculo_FGTS()
        'Memorias tem a ver com a exportacao
        If F10CliN = 614 And Empresa_Numero = 1001 Then ww1(1) = 0 : Exit Sub
        ELLocal += 1
        LocalPro(ELLocal) = "SR_Calculo = Calculo_FGTS"
        '
        ww1(1) = 0
        '
        If Memo > 0 Then
           MemoID = 102068
           ZeroAntes(MemoID, 6)
           PONTUA(Valor_Base_FGTS + Valor_Base_FGTS_Acidente, 2) : wwsNew(3) = wwsNew(1)
           Nova_Linha() : mLinhas(ELmLinhas) = Space(18) & "Memória: " & CampoZero & " = Calculo do FGTS"
           ' wwsNew(12) keeps the base as it stood on entry, which the result line prints.
           PONTUA(Valor_Base_FGTS + Valor_Base_FGTS_Acidente, 2) : wwsNew(12) = wwsNew(1)
           '               BASE original
        End If
        '
        '   Rescisao e Complementar 
        '       nas  FERIAS  com recolhimento FGTS = ENTAO NÃO LANCAR RECOLHIMENTO NA RESCISAO
        '
        If FolhaUSU_Tipo = "1" And FolhaUSU_SEQ > 1 Then
           Dim VV_FGTS_Pago As Integer = 0
           Dim kRegVB_FGTS As Short = 0
           ' The search window is the first six characters of the payroll start and end dates,
           ' compared as numbers with each row's folha value.
           Dim DataBasePesquisaI As Integer = Val(Mid(FolhaUSU_DataI, 1, 6))
           Dim DataBasePesquisaF As Integer = Val(Mid(FolhaUSU_DataF, 1, 6))
           ' nTabTOTAL is saved in k and set to 2 so Leitura_TabTotal fills xTabTOTAL2; it is
           ' restored after both reads, while k itself is overwritten.
           k = nTabTOTAL
           nTabTOTAL = 2
           ' Reads the employee's totals with the A argument, then with 1, summing valor_base_fgts
           ' of rows inside the window into VV_FGTS_Pago.
           Leitura_TabTotal(xRow_CAD("registro"), 0, 0, "A", "")
           If xTabTOTAL2.Rows.Count > 0 Then
              For kRegVB_FGTS = 0 To xTabTOTAL2.Rows.Count - 1
                  xRow_TOTAL2 = xTabTOTAL2.Rows(kRegVB_FGTS)
                  If xRow_TOTAL2("folha") >= DataBasePesquisaI And xRow_TOTAL2("folha") <= DataBasePesquisaF Then
                     VV_FGTS_Pago += xRow_TOTAL2("valor_base_fgts")
                  End If
              Next
           End If
           Leitura_TabTotal(xRow_CAD("registro"), 0, 0, "1", "")
           If xTabTOTAL2.Rows.Count > 0 Then
              For kRegVB_FGTS = 0 To xTabTOTAL2.Rows.Count - 1
                  xRow_TOTAL2 = xTabTOTAL2.Rows(kRegVB_FGTS)
                  If xRow_TOTAL2("folha") >= DataBasePesquisaI And xRow_TOTAL2("folha") <= DataBasePesquisaF Then
                     VV_FGTS_Pago += xRow_TOTAL2("valor_base_fgts")
                  End If
              Next
           End If
           nTabTOTAL = k
           ' The base gains MMOVV(18, 0) less what earlier sequences already based FGTS on; e.g.
           ' 500000 with 300000 already paid adds 200000, and the difference can be negative.
           Valor_Base_FGTS += MMOVV(18, 0) - VV_FGTS_Pago
        End If
        '
        '-------------------------------------------------------
        wwsNew(13) = ""
        ' Link types 12 and 13 pay 2%, any other up to 80 pays 8%, and above 80 no rate is set,
        ' leaving ww1(1) at zero and wwsNew(13) empty, which the memo reads as no FGTS. Int
        ' truncates: a base of 150005 at 8% gives 12000.4, kept as 12000.
        If xRow_CAD("vinculo") = 12 Or xRow_CAD("vinculo") = 13 Then
           wwsNew(13) = "2%" : ww1(1) = Int((Valor_Base_FGTS + Valor_Base_FGTS_Acidente + Valor_Base_FGTS_Militar) * 0.02)
        ElseIf xRow_CAD("vinculo") <= 80 Then
           'Autonomo tem FGTS
           wwsNew(13) = "8%" : ww1(1) = Int((Valor_Base_FGTS + Valor_Base_FGTS_Acidente + Valor_Base_FGTS_Militar) * 0.08)
        End If
        '---------------------------------------------------------
        If Memo > 0 Then
           If wwsNew(13) <> "" Then
              PONTUA(ww1(1), 2) : wwsNew(11) = wwsNew(1)
              Nova_Linha() : mLinhas(ELmLinhas) = Space(36) & "Valor do FGTS =   Valor Base FGTS  X   " & wwsNew(13)
              ' Right-aligns the deposit in 13 columns and the entry base in 17.
              Nova_Linha() : mLinhas(ELmLinhas) = Space(36) & Space(13 - Len(wwsNew(11))) & wwsNew(11) & " = " & Space(17 - Len(wwsNew(12))) & wwsNew(12) & "  X   " & wwsNew(13)
           Else
              Nova_Linha() : mLinhas(ELmLinhas) = Space(36) & "Vinculo NÃO tem FGTS"
           End If
        End If
        ELLocal += -1 : If ELLocal < 0 Then ELLocal = 0
    End Sub
    ''' <summary>
    ''' Rounds ValorOriginal up to the next multiple of the company's step and leaves it in ww1(0).
    ''' The step field follows Opcao (advance, vacation or regular payroll); a step of zero or less
    ''' returns the value unchanged.
    ''' </summary>
    Public Sub Calculo_Arredondamento(ByVal ValorOriginal As Long)
        ELLocal += 1
        LocalPro(ELLocal) = "SR_Calculo = Calculo_Arredondamento"
        ww1(0) = 0
        Dim vq As Long, xvlrarred As Long
        '
        If Opcao = "CALC_ADIANTA_CALCULAR" Then
           xvlrarred = xRow_EMP("valor_arredondar_adq")
        ElseIf Opcao = "FERIAS_CALCULO" Then
           xvlrarred = xRow_EMP("valor_arredondar_fer")
        Else
           xvlrarred = xRow_EMP("valor_arredondar_fol")
        End If
        '
        Dim ValorACalcular As Long = ValorOriginal
        If xvlrarred > 0 Then
           ' vq counts whole steps below the value, and one step more is the next multiple up. A
           ' value already on a multiple would end one step too high, so the original is kept:
           ' with step 100, 123456 becomes 123500 while 123400 stays 123400.
           vq = Int(ValorACalcular / xvlrarred)
           ValorACalcular = xvlrarred * (vq + 1)
           If ValorACalcular = (ValorOriginal + xvlrarred) Then ValorACalcular = ValorOriginal
        End If
        ww1(0) = ValorACalcular
        ELLocal += -1 : If ELLocal < 0 Then ELLocal = 0
    End Sub
    ''' <summary>
    ''' Rebuilds Valor_Base_FGTS and Valor_Base_FGTS_13R from MMOVV(item, complement), using flags
    ''' at fixed positions of each item's mVerbas record: 73 marks items subject to FGTS, 66 holds
    ''' the sign, 213 routes to the 13th-salary base and 214 marks vacation items left out of a
    ''' termination.
    ''' </summary>
    Public Sub Calculo_Base_FGTS()
        ELLocal += 1
        LocalPro(ELLocal) = "SR_Calculo = Calculo_Base_FGTS"
        '        
        Valor_Base_FGTS = 0
        Valor_Base_FGTS_13R = 0
        '
        If Memo > 0 Then
           MemoID = 102033
           ZeroAntes(MemoID, 6)
           '
           Nova_Linha() : mLinhas(ELmLinhas) = Space(18) & "Memória: " & CampoZero & " = Cálculo da Base para o FGTS"
        End If
        ' Zero means no highest item number is known, so every item up to 9900 is scanned.
        If MaiorVerba = 0 Then MaiorVerba = 9900
        '
        Dim z1 As Short, z As Short, zC As Short
        Dim xMaiorComp As Short = MaiorComplemento
        ' Complement columns run from 0 to MaiorComplemento, widened to 11 when IndiceSAL is set
        ' and to 5 for a type 1 payroll with none.
        If IndiceSAL > 0 Then xMaiorComp = 11
        If FolhaUSU_Tipo = "1" And xMaiorComp = 0 Then xMaiorComp = 5  'FERIAS
        For z = 1 To MaiorVerba
            For zC = 0 To xMaiorComp
                z1 = 1
                If Opcao = "RESCISAO_CALCULAR" Or Opcao = "RESCISAO_COMPLEMENTAR" Then
                    ' In a termination calculation or complement, items flagged at position 214
                    ' stay out of both bases.
                    If Mid(mVerbas(z), 214, 1) = "S" And MMOVV(z, zC) > 0 Then
                        If Memo > 0 Then
                           ZeroAntes(z, 4)
                           Nova_Linha() : mLinhas(ELmLinhas) = Space(36) & "Verba: " & CampoZero & " - " & RTrim(Mid(mVerbas(z), 5, 40)) & Space(40 - Len(RTrim(Mid(mVerbas(z), 5, 40)))) & " Férias na Rescisão NAO incide no FGTS"
                        End If
                        z1 = 0
                    End If
                End If
                ' Item 42 never enters a base in any option starting with RESCISAO.
                If z = 42 And Mid(Opcao, 1, 8) = "RESCISAO" Then z1 = 0
                '
                p1 = 0
                If F10CliN = 690 Then
                   ' p1 marks item 1132 for this client, sending it to the 13th-salary base
                   ' whatever position 213 holds; p1 is reset for every item and column.
                   If z = 1132 Then p1 = 1132  '13.Municipal é calculado com regras da Estadual
                End If
                ' Only positive amounts count; position 66 gives the sign, and any other character
                ' there adds nothing.
                If z1 = 1 And MMOVV(z, zC) > 0 Then
                    If Mid(mVerbas(z), 73, 1) = "S" Then  'Vantagem para o FGTS
                        'incide
                        If (Mid(mVerbas(z), 213, 1) <> "S" Or FolhaUSU_Tipo = "1") And p1 = 0 Then
                            If Mid(mVerbas(z), 66, 1) = "+" Then Valor_Base_FGTS += MMOVV(z, zC)
                            If Mid(mVerbas(z), 66, 1) = "-" Then Valor_Base_FGTS -= MMOVV(z, zC)
                            If Memo > 0 Then
                                PONTUA(MMOVV(z, zC), 2) : wwsNew(12) = wwsNew(1)
                                ZeroAntes(z, 4)
                                Nova_Linha() : mLinhas(ELmLinhas) = Space(36) & "Verba: " & CampoZero & " - " & RTrim(Mid(mVerbas(z), 5, 40)) & Space(40 - Len(RTrim(Mid(mVerbas(z), 5, 40)))) & Space(12 - Len(wwsNew(1))) & wwsNew(1) & Mid(mVerbas(z), 66, 1)
                            End If
                        Else
                            '-----------------------------------------------------------------------------------------------------------------------
                            '    FGTS 13. Salário         ##########################    FGTS 13.Salário ##############################################
                            '-----------------------------------------------------------------------------------------------------------------------
                            'Verba tem recolhimento de FGTS na Resc Anterior
                            If Mid(mVerbas(z), 213, 1) = "S" Or p1 = 1132 Then
                                ' Reached for 213-flagged items outside a type 1 payroll, or for
                                ' the marked item 1132; the amount goes to the 13th-salary base
                                ' instead.
                                If Mid(mVerbas(z), 66, 1) = "+" Then Valor_Base_FGTS_13R += MMOVV(z, zC)
                                If Mid(mVerbas(z), 66, 1) = "-" Then Valor_Base_FGTS_13R -= MMOVV(z, zC)
                                If Memo > 0 Then
                                    PONTUA(MMOVV(z, zC), 2) : wwsNew(12) = wwsNew(1)
                                    ZeroAntes(z, 4)
                                    Nova_Linha() : mLinhas(ELmLinhas) = Space(36) & "Verba: " & CampoZero & " - " & RTrim(Mid(mVerbas(z), 5, 40)) & Space(40 - Len(RTrim(Mid(mVerbas(z), 5, 40)))) & Space(12 - Len(wwsNew(1))) & wwsNew(1) & Mid(mVerbas(z), 66, 1) & "  13.Salário"
                                End If
                            End If
                        End If
                    End If
                End If
            Next
        Next
        ' For this client with company code 1 the 9605 reduction is dropped by zeroing it.
        If F10Cliente = 694 And Val(Mid(Empresa_Atual, 1, 4)) = 1 Then
           MMOVV(9605, 0) = 0
        End If
        If MMOVV(9605, 0) > 0 Then
           ' 9605 Base do FGTS Reduzida  (Base de Folha 13 Anterior)
           If Memo > 0 Then
              PONTUA(MMOVV(9605, 0), 2)
              Nova_Linha() : mLinhas(ELmLinhas) = Space(36) & "Base do FGTS reduzida em R$ " & wwsNew(1) & " que é a Base de Folhas 13 Anteriores"
           End If
           ' When item 9605 is positive it is taken off and item 18 is added back; e.g. a base of
           ' 400000, 9605 of 100000 and item 18 of 30000 give 330000.
           Valor_Base_FGTS = Valor_Base_FGTS - MMOVV(9605, 0) + MMOVV(18, 0)
        End If
        ' Each base is floored at zero on its own, after the 9605 adjustment, so negative totals
        ' from minus items or the reduction are not left in the bases.
        If Valor_Base_FGTS < 0 Then
           If Memo > 0 Then
              Nova_Linha() : mLinhas(ELmLinhas) = Space(36) & "Aviso:  Valor Base do FGTS ficou NEGATIVO:  Deixei = Zero"
           End If
           Valor_Base_FGTS = 0
        End If
        '
        If Valor_Base_FGTS_13R < 0 Then
           If Memo > 0 Then
              Nova_Linha() : mLinhas(ELmLinhas) = Space(36) & "Aviso:  Valor Base do FGTS 13.Salário ficou NEGATIVO:  Deixei = Zero"
           End If
           Valor_Base_FGTS_13R = 0
        End If
        '
        If Memo > 0 Then
           PONTUA(Valor_Base_FGTS, 2) : wwsNew(12) = wwsNew(1)
           ' Both totals end at the same column: 30 and 19 spaces of padding make up for labels
           ' whose lengths differ by 11.
           Nova_Linha() : mLinhas(ELmLinhas) = Space(36) & "********** Valor da Base para o FGTS" & Space(30 - Len(wwsNew(1))) & wwsNew(1)
           PONTUA(Valor_Base_FGTS_13R, 2) : wwsNew(12) = wwsNew(1)
           Nova_Linha() : mLinhas(ELmLinhas) = Space(36) & "********** Valor da Base para o FGTS 13.Salário" & Space(19 - Len(wwsNew(1))) & wwsNew(1)
           Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos_Antes36Brancos
        End If
        ELLocal += -1 : If ELLocal < 0 Then ELLocal = 0
    End Sub
End Module
