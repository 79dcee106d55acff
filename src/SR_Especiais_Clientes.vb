''' <summary>
''' Client-specific payroll routines that read and write the payroll engine's shared globals rather
''' than returning values. The main inputs are the current employee row xRow_CAD, the period
''' FolhaUSU (compared as yyyymm) and the period strings FolhaUSU_DataI and FolhaUSU_DataF (read as
''' yyyymmdd). Calculated amounts go into MMOVV(code, 0), with quantities in MMOVq(code, 0), and
''' each code that gets a value is appended to mCALC, whose count is ELCalc. Report text is built
''' line by line in mLinhas after Nova_Linha(), and PONTUA leaves its formatted number in wwsNew(1)
''' for the next line to read. Routines that touch tabreg set nTabREG to choose which buffer
''' Leitura_TabREG fills (4 fills xTabREG4) and set it again before writing or deleting.
''' </summary>
Module SR_Especiais_Clientes

    ''' <summary>
    ''' Sets wwsNew(1) to a fixed six-character code chosen by the first four characters of wNomeF.
    ''' A prefix that matches no branch sets nothing.
    ''' </summary>
    Public Sub Coral_Filial_pelo_Nome(ByVal wNomeF As String)

        ' Cleared first, so a name that matches no branch does not keep the code from an earlier
        ' call.
        wwsNew(1) = ""
        ' Mid keeps at most four characters, so a shorter name stays short and matches no branch:
        ' "CAL" stays "CAL", while "CALCADA" becomes "CALC" and matches the first branch.
        wNomeF = Mid(wNomeF, 1, 4)
        If wNomeF = "CALC" Then
            wwsNew(1) = "000140"
        ElseIf wNomeF = "PRAZ" Then
            wwsNew(1) = "000493"
        ElseIf wNomeF = "IMBI" Then
            wwsNew(1) = "000574"
        ElseIf wNomeF = "ABRE" Then
            wwsNew(1) = "000655"
        ElseIf wNomeF = "CAMA" Then
            wwsNew(1) = "000736"
        ElseIf wNomeF = "ESTA" Then
            wwsNew(1) = "000817"
        ElseIf wNomeF = "CONS" Then
            wwsNew(1) = "000906"
        ElseIf wNomeF = "D.FE" Then
            wwsNew(1) = "001031"
        ElseIf wNomeF = "CAJU" Then
            wwsNew(1) = "001112"
        ElseIf wNomeF = "TEJI" Then
            wwsNew(1) = "001201"
        ElseIf wNomeF = "JIQU" Then
            wwsNew(1) = "001384"
        ElseIf wNomeF = "PRAI" Then
            wwsNew(1) = "001465"
        ElseIf wNomeF = "CABU" Then
            wwsNew(1) = "001546"
        ElseIf wNomeF = "ARRU" Then
            wwsNew(1) = "001627"
        ElseIf wNomeF = "JANG" Then
            wwsNew(1) = "001708"
        ElseIf wNomeF = "B.NO" Then
            wwsNew(1) = "001899"
        ElseIf wNomeF = "VARA" Then
            wwsNew(1) = "001970"
        ElseIf wNomeF = "AFOG" Then
            wwsNew(1) = "002003"
        ElseIf wNomeF = "AV.N" Then
            wwsNew(1) = "002194"
        ElseIf wNomeF = "CAND" Then
            wwsNew(1) = "002275"
        ElseIf wNomeF = "NAZA" Then
            wwsNew(1) = "002437"
        ElseIf wNomeF = "PAUL" Then
            wwsNew(1) = "002607"
        ElseIf wNomeF = "SAO " Then
            wwsNew(1) = "002860"
        ElseIf wNomeF = "AV.R" Then
            wwsNew(1) = "002941"
        ElseIf wNomeF = "ESCR" Then
            wwsNew(1) = "002518"
        End If

    End Sub
    '--------------------------------------------------------------------------------------------------
    '-  Replicar no SR_CriaCodigoProvento
    '--------------------------------------------------------------------------------------------------
    Public Sub Especial_000689_TALVANEX_JovemAprendiz()
        '   não funcionou
        If xRow_CAD("esocial_tab01_categoriaw") = 103 Then
            ' Runs only for employees whose esocial_tab01_categoriaw is 103, and takes month and
            ' year from FolhaUSU_DataF as characters 5-6 and 1-4.
            Mes = Val(Mid(FolhaUSU_DataF, 5, 2))
            Ano = Val(Mid(FolhaUSU_DataF, 1, 4))
            Dim wDiasTrab As Double = 0
            ' Weeks in the month: 31/7, 30/7, 29/7 and 28/7. February gets 29 days in leap
            ' years. A month outside 1 to 12 leaves 0, which makes the value 0.
            If Mes = 1 Or Mes = 3 Or Mes = 5 Or Mes = 7 Or Mes = 8 Or Mes = 10 Or Mes = 12 Then
                wDiasTrab = 4.4285
            ElseIf Mes = 4 Or Mes = 6 Or Mes = 9 Or Mes = 11 Then
                wDiasTrab = 4.2857
            ElseIf Mes = 2 Then
                If Date.IsLeapYear(Ano) Then
                    wDiasTrab = 4.1428
                Else
                    wDiasTrab = 4.0
                End If
            End If
            ' The value is salario times 20 times the weeks factor, times 7/6, rounded half up
            ' with Int(x + 0.5). For example, salario 1000 in a 31-day month gives 1000*20*4.4285
            ' = 88570, then 88570*7/6 = 103331.67, stored as 103332. It overwrites MMOVV(1,0)
            ' whatever it held and does not add code 1 to mCALC.
            MMOVV(1, 0) = Int((xRow_CAD("salario") * 20 * wDiasTrab) * 7 / 6 + 0.5)
        End If

    End Sub
    '---------------------------------------------------------------------------------------------------
    '000690 DIRF 2023 = Deduzir Valor lançado em Contribuicao Patronal para Plano Saude (cod 1144)
    '---------------------------------------------------------------------------------------------------
    Public Sub Especial_000690_Coral_DIRF2023_PlanoSaude()
        '         Copiar no SR_CriaCodigoProvento

        w1 = 0
        ' w1 is reset before the client check, so callers for any other client or year get w1 = 0.
        Dim wDataINI, wDataFIM As String
        wDataINI = "" : wDataFIM = ""
        ' AnoBase followed by "01" and by "12" gives the first and last yyyymm of the base year,
        ' which Val turns into the numeric range passed to Leitura_TABMOV.
        wDataINI = AnoBase & "01" : wDataFIM = AnoBase & "12"
        If F10Cliente = 690 And AnoDirf = 2023 Then
            ' Loads the employee's code 1140 movements for the year into xTabMOV, then adds to w1
            ' only rows whose folhatipo is N, F or R. Rows of any other type are ignored.
            Leitura_TABMOV(0, 0, xRow_CAD("registro"), Val(wDataINI), Val(wDataFIM), 1140, "", 0, "", -1, "folha")
            If xTabMOV.Rows.Count > 0 Then
                For z1 = 0 To xTabMOV.Rows.Count - 1
                    xRow_MOV = xTabMOV.Rows(z1)
                    If xRow_MOV("folhatipo") = "N" Or xRow_MOV("folhatipo") = "F" Or xRow_MOV("folhatipo") = "R" Then
                        w1 = w1 + xRow_MOV("valor")
                    End If
                Next
            End If
            ' Same reading for code 1144, which is subtracted. The result left in w1 is sum(1140)
            ' minus sum(1144). For example, 1140 rows of 500 (N) and 200 (X) with a 1144 row of
            ' 150 (F) give 500 - 150 = 350.
            Leitura_TABMOV(0, 0, xRow_CAD("registro"), Val(wDataINI), Val(wDataFIM), 1144, "", 0, "", -1, "folha")
            If xTabMOV.Rows.Count > 0 Then
                For z1 = 0 To xTabMOV.Rows.Count - 1
                    xRow_MOV = xTabMOV.Rows(z1)
                    If xRow_MOV("folhatipo") = "N" Or xRow_MOV("folhatipo") = "F" Or xRow_MOV("folhatipo") = "R" Then
                        w1 = w1 - xRow_MOV("valor")
                    End If
                Next
            End If
        End If

    End Sub
    '---------------------------------------------------------------------------------------------------
    '000690 = Lançar Codigos de PROVENTOS
    '---------------------------------------------------------------------------------------------------
    Public Sub Especial_000690_Coral_CBO()
        '         Copiar no SR_CriaCodigoProvento

        Leitura_TabFuncao(xRow_CAD("funcaow"))
        ' Reads the row for the employee's funcaow. When no row comes back, neither CBO rule runs.
        If xtabFuncao.Rows.Count > 0 Then
            xRow_Funcao = xtabFuncao.Rows(0)
            If xRow_Funcao("cbo") = "951105" Then
                ' Fills slot 31 only when it is still zero, so a value already there from an
                ' earlier step stands.
                If MMOVV(31, 0) = 0 Then
                    ' 30% of salariow, rounded half up. For example, 250000 gives 75000.
                    MMOVV(31, 0) = Int(xRow_CAD("salariow") * 0.3 + 0.5)
                    If QtdDiasFerias > 0 Then
                        ' Prorates by the days of the month outside vacation, truncated. With
                        ' 75000 in a 30-day month and 10 vacation days: 75000*(30-10)/30 = 50000.
                        ' The month length comes from QtdDiasMesReal, indexed by the month in
                        ' FolhaUSU_DataF.
                        MMOVV(31, 0) = Int((MMOVV(31, 0) * (QtdDiasMesReal(Val(Mid(FolhaUSU_DataF, 5, 2))) - QtdDiasFerias)) / QtdDiasMesReal(Val(Mid(FolhaUSU_DataF, 5, 2))))
                    End If
                    ' The quantity is fixed and is not reduced by the vacation proration.
                    MMOVq(31, 0) = 3000
                    ' Registers code 31 in the computed list. ELCalc is both the count and the
                    ' index of the last entry.
                    ELCalc = ELCalc + 1
                    mCALC(ELCalc) = 31
                    ' Memory lines are written only when Memo is positive. ZeroAntes puts the
                    ' zero-padded MemoID into CampoZero, and PONTUA must run before the mLinhas
                    ' line, because that line reads wwsNew(1).
                    If Memo > 0 Then
                        MemoID = 52329
                        ZeroAntes(MemoID, 6)
                        PONTUA(MMOVV(31, 0), 2)
                        Nova_Linha()
                        mLinhas(ELmLinhas) = "Memória: " & CampoZero & " = ORION - CBO 951105 - Periculosidade 30% = " & wwsNew(1)
                        If QtdDiasFerias > 0 Then
                            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "  " & Str(QtdDiasFerias) & " dias de Ferias"
                        End If
                    End If
                End If
            End If
            'Cliente 690 é Industria das 22h as 6h lançar Adic Noturno 20% no RET 68 (Produtividade/Ajudante Caminhao)
            '(Lancar sem reflexo em RSR, 13º, Férias, FGTS, RG/INSS e IR 
            'somente seja lançado e pago junto com os demais, o adicional noturno de 20% de férias 
            'em razao que estes só poderiam ser pagos em 13º salário.
            If xRow_Funcao("cbo") = "517429" Then
                ' Slot 68 gets 20% of Valor_Salario_Hora times horastrabw, only when still zero.
                ' With no vacation this value is not rounded, so it can keep a fraction.
                If MMOVV(68, 0) = 0 Then
                    MMOVV(68, 0) = (Valor_Salario_Hora * 0.2) * xRow_CAD("horastrabw")
                    If QtdDiasFerias > 0 Then
                        ' Unlike the slot 31 rule, the divisor here is always 30, whatever the
                        ' month length. For example, 3000 with 10 vacation days gives 3000*20/30 =
                        ' 2000.
                        MMOVV(68, 0) = Int((MMOVV(68, 0) * (30 - QtdDiasFerias)) / 30)
                    End If
                    MMOVq(68, 0) = 2000
                    ELCalc = ELCalc + 1
                    mCALC(ELCalc) = 68
                    If Memo > 0 Then
                        MemoID = 52329
                        ZeroAntes(MemoID, 6)
                        PONTUA(MMOVV(68, 0), 2)
                        Nova_Linha()
                        mLinhas(ELmLinhas) = "Memória: " & CampoZero & " = ORION - CBO 517429 - Adicional Norturno: " & wwsNew(1)
                        ' This check uses <> 0 where the slot 31 rule uses > 0, so a negative
                        ' QtdDiasFerias is also appended here but not prorated above.
                        If QtdDiasFerias <> 0 Then mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "  " & Str(QtdDiasFerias) & " dias de Ferias"
                    End If
                End If
            End If
        End If
    End Sub
    '---------------------------------------------------------------------------------------------------
    '000801 Pernambuco = Lançar ADNOTUR (Adicional Noturno)
    '---------------------------------------------------------------------------------------------------
    Public Sub Especial_000801_Pernambuco_ADNOT()
        ' Flag set to 1 when the employee's schedule qualifies for the slot 21 calculation.
        Dim wHorario As Short = 0
        'copiar no SR_CriaCodigoProvento
        If FolhaUSU_Tipo = "N" And F10Cliente = 801 Then
            ' Acts only on normal payrolls for client 801, and only when both value and quantity
            ' of slot 21 are still zero.
            If MMOVV(21, 0) = 0 And MMOVq(21, 0) = 0 Then
                w1 = xRow_CAD("horariow")
                ' w1 first holds the schedule code. Schedules 6 and 23 always qualify, while 4 and
                ' 21 qualify only from the period threshold in the next line on.
                If w1 = 6 Or w1 = 23 Then wHorario = 1
                If (w1 = 4 Or w1 = 21) And FolhaUSU >= 202401 Then wHorario = 1
                If wHorario = 1 Then
                    ' Memo is forced to 0 here and set back to 1 only when schedule records exist,
                    ' so after this routine Memo no longer reflects its value on entry.
                    Memo = 0
                    ' Saves nTabREG in k and switches to buffer 4, so the op 183 records, sorted
                    ' by folha and ref1, land in xTabREG4. The previous value is restored right
                    ' after.
                    k = nTabREG
                    nTabREG = 4
                    Leitura_TabREG(0, 1, 183, "", "", "", "", "", "", "", "", "", "folha, ref1")
                    nTabREG = k
                    If xTabREG4.Rows.Count = 0 Then
                        ' Without any day-count records, the user is told to register them and
                        ' slot 21 stays zero.
                        MsgBox("Horário ESCALA:  Nenhum Registro de Dias Trabalhados Encontrado" & vbLf & vbLf & "Horário: " & xRow_Hora("nome"), 64, "Mensagem 10361: Informe pelo Menu: 1-7-5-6")
                    Else
                        For z2 = 0 To xTabREG4.Rows.Count - 1
                            xRow_REG4 = xTabREG4.Rows(z2)
                            ' Takes ref2 of the first record for this period and this schedule as
                            ' the days worked on it. Exit For stops at that first match.
                            If xRow_REG4("folha") = FolhaUSU And xRow_REG4("ref1") = xRow_CAD("horariow") Then
                                QtdDiasTrabMes1Horario = xRow_REG4("ref2")
                                If Val(Mid(xRow_CAD("dataadmissao"), 1, 6)) = FolhaUSU Then
                                    ' For an admission inside the period, the count becomes end
                                    ' day minus admission day, halved and rounded half up. Day 31
                                    ' minus day 10 = 21, and 21/2 + 0.5 = 11, so the count is 11.
                                    QtdDiasTrabMes1Horario = Val(Mid(FolhaUSU_DataF, 7, 2)) - Val(Mid(xRow_CAD("dataadmissao"), 7, 2))
                                    QtdDiasTrabMes1Horario = Int(QtdDiasTrabMes1Horario / 2 + 0.5)
                                End If
                                Exit For
                            End If
                        Next
                        Memo = 1
                        ' w1 mirrors QtdDiasTrabMes1Horario from here, and both get the same
                        ' reductions.
                        w1 = QtdDiasTrabMes1Horario
                        '   Se Houver Férias ver a qtd de dias que caem nesta Folha
                        If QtdDiasFerias > 0 Then
                            ' se for um mês de 30 dias
                            Mes = Val(Mid(FolhaUSU_DataI, 5, 2))
                            Ano = Val(Mid(FolhaUSU_DataI, 1, 4))
                            ' The month length is 30, or 28/29 for February by the year of
                            ' FolhaUSU_DataI. It is used only to tell a whole-month absence from a
                            ' partial one.
                            Dim wDiasTrab As Short = 30
                            If Mes = 2 Then
                                wDiasTrab = 28
                                If Date.IsLeapYear(Ano) Then wDiasTrab = 29
                            End If
                            ' A full month of vacation zeroes the count. Otherwise half the
                            ' vacation days are subtracted: 15 days with 10 vacation days gives 15
                            ' - 5 = 10, and a negative result is clamped to 0.
                            If QtdDiasFerias = wDiasTrab Then
                                QtdDiasTrabMes1Horario = 0
                                w1 = 0
                            Else
                                QtdDiasTrabMes1Horario = QtdDiasTrabMes1Horario - (QtdDiasFerias / 2)
                                w1 = w1 - (QtdDiasFerias / 2)
                                If QtdDiasTrabMes1Horario < 0 Then
                                    QtdDiasTrabMes1Horario = 0
                                    w1 = 0
                                End If
                            End If
                        End If
                        ' Same rule for leave days from the period threshold on. It runs after the
                        ' vacation step, so both reductions add up.
                        If QtdDiasAfastaTotal > 0 And FolhaUSU >= 202105 Then
                            Mes = Val(Mid(FolhaUSU_DataI, 5, 2))
                            Ano = Val(Mid(FolhaUSU_DataI, 1, 4))
                            Dim wDiasTrab As Short = 30
                            If Mes = 2 Then
                                wDiasTrab = 28
                                If Date.IsLeapYear(Ano) Then wDiasTrab = 29
                            End If
                            If QtdDiasAfastaTotal = wDiasTrab Then
                                QtdDiasTrabMes1Horario = 0
                                w1 = 0
                            Else
                                QtdDiasTrabMes1Horario = QtdDiasTrabMes1Horario - (QtdDiasAfastaTotal / 2)
                                w1 = w1 - (QtdDiasAfastaTotal / 2)
                                If QtdDiasTrabMes1Horario < 0 Then
                                    QtdDiasTrabMes1Horario = 0
                                    w1 = 0
                                End If
                            End If
                        End If
                        ' k is reused as a scratch value. The quantity is (w1 - MMOVq(132,0)) *
                        ' 800, and the value is 8 hours times 20% of the hourly salary per
                        ' remaining day.
                        k = MMOVq(132, 0) * 800
                        MMOVq(21, 0) = w1 * 800 - k
                        ' Worked case: w1 = 10, MMOVq(132,0) = 2, hourly 1500 gives 8*8*1500*0.2 =
                        ' 19200, and the quantity is 10*800 - 1600 = 6400. Only the value is
                        ' clamped at zero, not the quantity.
                        MMOVV(21, 0) = Int(((w1 - MMOVq(132, 0)) * 8 * Valor_Salario_Hora * 0.2) + 0.5)
                        If MMOVV(21, 0) < 0 Then MMOVV(21, 0) = 0
                        ELCalc = ELCalc + 1
                        mCALC(ELCalc) = 21
                    End If
                End If
            End If
        End If
        ' This block sits outside the client and type checks, so any positive slot 21 is prorated
        ' on a termination calculation. It multiplies by the demission day over 30 and truncates:
        ' value 19200 with day 15 gives 9600.
        If MMOVV(21, 0) > 0 And Opcao = "RESCISAO_CALCULAR" Then
            k = Val(Mid(xRow_CAD("datademissao"), 7, 2))
            MMOVq(21, 0) = Int(MMOVq(21, 0) * (k / 30))
            MMOVV(21, 0) = Int(MMOVV(21, 0) * (k / 30))
        End If

    End Sub
    '---------------------------------------------------------------------------------------------------
    '000801 Pernambuco = Lançar VR
    '---------------------------------------------------------------------------------------------------
    Public Sub EspeciaL_000801_Pernambuco_VR_EspiritoSanto()

        ' Runs only for normal payrolls of client 801.
        If F10CliN = 801 And FolhaUSU_Tipo = "N" Then
            ' The cost center is either exactly "0054.0000" after trimming, or has a first four
            ' characters from "0094" to "0102". Because the codes are zero-padded to four digits,
            ' string comparison keeps numeric order: "0099" is inside the range and "0103" is
            ' outside.
            If Trim(xRow_CAD("centrocusto")) = "0054.0000" Or (Mid(xRow_CAD("centrocusto"), 1, 4) >= "0094" And Mid(xRow_CAD("centrocusto"), 1, 4) <= "0102") Then
                If MMOVV(1026, 0) = 0 Then
                    ' The base amount depends on the period threshold and on whether horariow is
                    ' 2. In each branch the two If blocks are complementary, so exactly one sets
                    ' the amount and code 1026 is appended once.
                    If FolhaUSU < 202306 Then
                        If xRow_CAD("horariow") = 2 Then
                            MMOVV(1026, 0) = 1386
                            ELCalc = ELCalc + 1
                            mCALC(ELCalc) = 1026
                        End If
                        If xRow_CAD("horariow") <> 2 Then
                            MMOVV(1026, 0) = 1199
                            ELCalc = ELCalc + 1
                            mCALC(ELCalc) = 1026
                        End If
                    Else
                        If xRow_CAD("horariow") = 2 Then
                            MMOVV(1026, 0) = 1334
                            ELCalc = ELCalc + 1
                            mCALC(ELCalc) = 1026
                        End If
                        If xRow_CAD("horariow") <> 2 Then
                            MMOVV(1026, 0) = 1229
                            ELCalc = ELCalc + 1
                            mCALC(ELCalc) = 1026
                        End If

                    End If
                    ' Proration uses worked days minus absences. When that count is below 28 in
                    ' February or below 30 in other months, the amount becomes
                    ' amount*days/divisor, rounded half up. A count at or above the divisor keeps
                    ' the full amount.
                    If MMOVV(1026, 0) > 0 Then
                        Mes = Val(Mid(FolhaUSU_DataF, 5, 2))
                        If Mes = 2 Then
                            If (QtdDiasTrabMes - QtdDiasFaltas) <> 28 And (QtdDiasTrabMes - QtdDiasFaltas) <= 28 Then
                                MMOVV(1026, 0) = Int(((MMOVV(1026, 0) * (QtdDiasTrabMes - QtdDiasFaltas)) / 28) + 0.5)
                            End If
                        Else
                            If (QtdDiasTrabMes - QtdDiasFaltas) <> 30 And (QtdDiasTrabMes - QtdDiasFaltas) <= 30 Then
                                ' A 31-day month still divides by 30. For example, 1229 with 20
                                ' days gives 1229*20/30 = 819.33, which becomes 819.
                                MMOVV(1026, 0) = Int(((MMOVV(1026, 0) * (QtdDiasTrabMes - QtdDiasFaltas)) / 30) + 0.5)
                            End If
                        End If
                    End If
                End If
            End If
        End If


    End Sub
    '---------------------------------------------------------------------------------------------------
    '000801 Pernambuco = Lançar VR
    '---------------------------------------------------------------------------------------------------
    Public Sub Especial_000801_Pernambuco()
        'folha: recife
        'interior (arcoverde - 0094.0000 / paulista - 0099.0000 / caruaru - 0102.0000)

        If F10CliN = 801 And FolhaUSU_Tipo = "N" Then
            ' Sets slot 1025 only when it is still zero.
            If MMOVV(1025, 0) = 0 Then
                ' Three listed employee registrations get a fixed amount whatever their cost
                ' center or schedule.
                If xRow_CAD("registro") = 127023 Or xRow_CAD("registro") = 127024 Or xRow_CAD("registro") = 127027 Then
                    MMOVV(1025, 0) = 8752
                    ELCalc = ELCalc + 1
                    mCALC(ELCalc) = 1025
                ElseIf (Mid(xRow_CAD("centrocusto"), 1, 4) = "0054" And xRow_CAD("funcaow") = 48) Or (Mid(xRow_CAD("centrocusto"), 1, 4) >= "0094" And Mid(xRow_CAD("centrocusto"), 1, 4) <= "0102") Then
                    If xRow_CAD("horariow") = 2 Then
                        MMOVV(1025, 0) = 20497
                        ELCalc = ELCalc + 1
                        mCALC(ELCalc) = 1025
                    End If
                    If xRow_CAD("horariow") = 5 Then
                        MMOVV(1025, 0) = 5776
                        ELCalc = ELCalc + 1
                        mCALC(ELCalc) = 1025
                    End If
                    If xRow_CAD("horariow") = 6 Then
                        MMOVV(1025, 0) = 6427
                        ELCalc = ELCalc + 1
                        mCALC(ELCalc) = 1025
                    End If
                    If xRow_CAD("horariow") = 22 Then
                        MMOVV(1025, 0) = 5776
                        ELCalc = ELCalc + 1
                        mCALC(ELCalc) = 1025
                    End If
                    If xRow_CAD("horariow") = 23 Then
                        MMOVV(1025, 0) = 6428
                        ELCalc = ELCalc + 1
                        mCALC(ELCalc) = 1025
                    End If
                End If
                ' Same day proration as the slot 1026 rule, also applied to the fixed-registration
                ' amount. For example, 8752 with 25 days in February gives 8752*25/28 = 7814.29,
                ' which becomes 7814.
                If MMOVV(1025, 0) > 0 Then
                    Mes = Val(Mid(FolhaUSU_DataF, 5, 2))
                    If Mes = 2 Then
                        If (QtdDiasTrabMes - QtdDiasFaltas) <> 28 And (QtdDiasTrabMes - QtdDiasFaltas) <= 28 Then
                            MMOVV(1025, 0) = Int(((MMOVV(1025, 0) * (QtdDiasTrabMes - QtdDiasFaltas)) / 28) + 0.5)
                        End If
                    Else
                        If (QtdDiasTrabMes - QtdDiasFaltas) <> 30 And (QtdDiasTrabMes - QtdDiasFaltas) <= 30 Then
                            MMOVV(1025, 0) = Int(((MMOVV(1025, 0) * (QtdDiasTrabMes - QtdDiasFaltas)) / 30) + 0.5)
                        End If
                    End If
                End If
            End If
        End If

    End Sub

    Public Sub Especial_001360_SYTELIX()

    End Sub
    '--------------------------------------------------------------------------------------------------
    '-  Cliente 000689 = TALVANEX / Especiais Programados
    '-   CC Gestor = alimenta o reg 162, porem nas opcoes das rotinas a apurar, o sistema estara 
    '-   considerando apenas a quinta (correspondente ao centro de custo alocado ao empregado no cadastra de funcionários)
    '-       - NOVO CENTRO DE CUSTO gestor do funcionário 37/42 : 4026
    '--------------------------------------------------------------------------------------------------
    Public Sub Especial_000689_TALVANEX_Gestor(ByVal wcc As String, ByVal Limpar_Antes As Short)
        ' Writes op1 162 records holding cost center wcc, with ref1 values taken from ww1. When
        ' Limpar_Antes is 0, it first deletes the current period's records of the same op2 group.
        Dim wx As Integer = 0
        '   Limpa Registros Anteriores
        ELLocal = ELLocal + 1
        ' Pushes this routine's name onto the LocalPro stack, with ELLocal as its depth. Every
        ' path pops it at the end, with a floor of 0.
        LocalPro(ELLocal) = "SR_Especiais_Clientes = Especial_000689_TALVANEX_Gestor"
        If Limpar_Antes = 0 Then
            nTabREG = 4
            ' Reads op 162 records with registro 0 into xTabREG4. These records are not tied to an
            ' employee.
            Leitura_TabREG("0", "162", "", "", "", "", "", "", "", "", "", "", "")
            If xTabREG4.Rows.Count > 0 Then
                For wx = 0 To xTabREG4.Rows.Count - 1
                    xRow_REG4 = xTabREG4.Rows(wx)
                    ' Only rows of the current period are deleted. An advance-13th run removes op2
                    ' 8 only, and any other option removes op2 up to 7, so each run clears exactly
                    ' the group it writes again below.
                    If xRow_REG4("folha") = FolhaUSU Then
                        '   se for a Opcao de Rescisao nao apagar os registros de calculo da Adiantamento 13
                        If Opcao <> "CALC_ADIANTA_CALCULAR" Then
                            If xRow_REG4("op2") <= 7 Then
                                Acesso_TabREG = xRow_REG4("acesso")
                                ' nTabREG is 2 while the DELETE runs through ACCESS_DATASET, then
                                ' back to 4 for the rest of the loop. Each row is deleted by its
                                ' acesso key.
                                nTabREG = 2
                                SQLTEXTO = "DELETE FROM tabreg WHERE acesso = " & Str(Acesso_TabREG)
                                ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")
                                nTabREG = 4
                            End If
                        Else
                            If xRow_REG4("op2") = 8 Then
                                Acesso_TabREG = xRow_REG4("acesso")
                                nTabREG = 2
                                SQLTEXTO = "DELETE FROM tabreg WHERE acesso = " & Str(Acesso_TabREG)
                                ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")
                                nTabREG = 4
                            End If
                        End If
                    End If
                Next
            End If
        End If
        ' Registro 0 and the cost center in campotxt16 identify these records. The time is taken
        ' from characters 12-13 and 15-16 of DateTime.Now turned into text, which assumes a
        ' "dd/mm/yyyy hh:mm:ss" layout and gives "hhmm".
        wTabReg_Registro = 0
        wTabReg_Hora = RTrim(Mid(DateTime.Now, 12, 2) & Mid(DateTime.Now, 15, 2))
        wTabReg_data1i = FolhaUSU_DataI
        wTabReg_data1f = "0"
        wTabReg_data2i = "0"
        wTabReg_data2f = "0"
        wTabReg_Motivo = 0
        wTabReg_Ref1 = 0
        wTabReg_campotxt16 = wcc
        wTabReg_campotxt24 = "0"
        wTabReg_Comentario = "*"
        wTabReg_OP1 = 162
        ' The normal path writes seven records, op2 1 to 7, with ref1 = ww1(1) to ww1(7). The
        ' advance-13th path writes one record, op2 8, with ww1(8). The caller must fill those ww1
        ' entries before calling.
        If Opcao <> "CALC_ADIANTA_CALCULAR" Then
            For wx = 1 To 7
                wTabReg_OP2 = wx
                wTabReg_Ref1 = ww1(wx)
                Gravacao_TabREG()
            Next
        Else
            wTabReg_OP2 = 8
            wTabReg_Ref1 = ww1(8)
            Gravacao_TabREG()
        End If
        ' Leaves nTabREG at 0 whatever it was on entry.
        nTabREG = 0
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub
    '--------------------------------------------------------------------------------------------------
    '-  Cliente 000689 = TALVANEX / Especiais Programados
    '-   Resumo
    '--------------------------------------------------------------------------------------------------
    Public Sub Especial_000689_TALVANEX_Resumo(ByVal wCC As String)
        ' Pushes the routine name for the LocalPro trace and pops it at the end.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Especiais_Clientes = Especial_000689_TALVANEX_Resumo"

        Dim wTotalFGTS As Long = 0
        Dim wTotalFGTS13 As Long = 0
        Dim wTotalInfoGerencial As Long = 0
        Dim wx As Integer = 0
        Dim wx5 As Short = 0
        Dim wCCgestor As Short = 0
        '   LE TOTAIS
        Leitura_TabTotal(0, FolhaUSU, 0, "N", "")
        If xTabTOTAL.Rows.Count > 0 Then
            For wx = 0 To xTabTOTAL.Rows.Count - 1
                xRow_TOTAL = xTabTOTAL.Rows(wx)
                wCCgestor = 1
                ' Only trailing spaces are trimmed before comparing, so leading spaces or case
                ' differences make a cost center not match.
                If RTrim(wCC) <> "TODOS" Then
                    wCCgestor = 0
                    If RTrim(wCC) = RTrim(xRow_TOTAL("centrocusto")) Then wCCgestor = 1
                End If
                If wCCgestor = 1 Then
                    wTotalFGTS = wTotalFGTS + xRow_TOTAL("valor_base_fgts") + xRow_TOTAL("valor_base_fgts_acidente")
                End If
            Next
        End If
        Nova_Linha()
        mLinhas(ELmLinhas) = Space(15) & "INFORMAÇÕES GERENCIAIS DE PROVISÃO - ESPECIAL TALVANEX"
        Nova_Linha()
        mLinhas(ELmLinhas) = Linha_Tracos_Duplos
        ' Each report line formats a value with PONTUA and right-aligns wwsNew(1) in 14 columns
        ' with Space(14 - Len).
        PONTUA(wTotalFGTS, 2)
        Nova_Linha()
        mLinhas(ELmLinhas) = Space(15) & "Valor Base para Provisão (FGTS Folha) = " & Space(14 - Len(wwsNew(1))) & wwsNew(1)
        Nova_Linha()
        mLinhas(ELmLinhas) = ""
        ' With base B = 36000: vacation B/12 = 3000, one third B/36 = 1000 and 13th B/12 = 3000.
        ' Each value is also added to wTotalInfoGerencial.
        PONTUA(Int(wTotalFGTS / 12), 2)
        wTotalInfoGerencial = wTotalInfoGerencial + Int(wTotalFGTS / 12)
        Nova_Linha()
        mLinhas(ELmLinhas) = Space(15) & "Férias (Base/12)..................... = " & Space(14 - Len(wwsNew(1))) & wwsNew(1)

        PONTUA(Int(wTotalFGTS / 36), 2)
        wTotalInfoGerencial = wTotalInfoGerencial + Int(wTotalFGTS / 36)
        Nova_Linha()
        mLinhas(ELmLinhas) = Space(15) & "1/3 Férias ((Base/3)/12)............. = " & Space(14 - Len(wwsNew(1))) & wwsNew(1)

        PONTUA(Int(wTotalFGTS / 12), 2)
        wTotalInfoGerencial = wTotalInfoGerencial + Int(wTotalFGTS / 12)
        Nova_Linha()
        mLinhas(ELmLinhas) = Space(15) & "13.Salário (Base/12)................. = " & Space(14 - Len(wwsNew(1))) & wwsNew(1)

        ' The company INSS on vacation plus one third uses the untruncated B/12 plus Int(B/36).
        ' The routine reads the result from ww1(1) right after each call.
        Calculo_INSS_Empresa(wTotalFGTS / 12 + Int(wTotalFGTS / 36))
        PONTUA(ww1(1), 2)
        wTotalInfoGerencial = wTotalInfoGerencial + ww1(1)
        Nova_Linha()
        mLinhas(ELmLinhas) = Space(15) & "INSS Férias+1/3 ..................... = " & Space(14 - Len(wwsNew(1))) & wwsNew(1)

        Calculo_INSS_Empresa(wTotalFGTS / 12)
        PONTUA(ww1(1), 2)
        wTotalInfoGerencial = wTotalInfoGerencial + ww1(1)

        Nova_Linha()
        mLinhas(ELmLinhas) = Space(15) & "INSS 13.Salário ..................... = " & Space(14 - Len(wwsNew(1))) & wwsNew(1)

        ' FGTS on vacation plus one third is 8% of (B/12 + B/36), and FGTS on the 13th is 8% of
        ' B/12. With B = 36000 these give 320 and 240.
        PONTUA(Int((wTotalFGTS / 12 + wTotalFGTS / 36) * 0.08), 2)
        wTotalInfoGerencial = wTotalInfoGerencial + Int((wTotalFGTS / 12 + wTotalFGTS / 36) * 0.08)
        Nova_Linha()
        mLinhas(ELmLinhas) = Space(15) & "FGTS Férias+1/3 ..................... = " & Space(14 - Len(wwsNew(1))) & wwsNew(1)

        PONTUA(Int(wTotalFGTS / 12 * 0.08), 2)
        wTotalInfoGerencial = wTotalInfoGerencial + (wTotalFGTS / 12 * 0.08)
        Nova_Linha()
        mLinhas(ELmLinhas) = Space(15) & "FGTS 13.Salário ..................... = " & Space(14 - Len(wwsNew(1))) & wwsNew(1)
        ' The fine line is half of those two FGTS values together: (320 + 240)/2 = 280 for B =
        ' 36000.
        wTotalFGTS13 = Int((wTotalFGTS / 12 + wTotalFGTS / 36) * 0.08)
        wTotalFGTS13 = wTotalFGTS13 + (wTotalFGTS / 12) * 0.08
        wTotalFGTS13 = Int(wTotalFGTS13 / 2)
        PONTUA(wTotalFGTS13, 2)
        wTotalInfoGerencial = wTotalInfoGerencial + wTotalFGTS13
        Nova_Linha()
        mLinhas(ELmLinhas) = Space(15) & "Multa FGTS Ferias/13.Salario......... = " & Space(14 - Len(wwsNew(1))) & wwsNew(1)
        ' The payroll FGTS fine is not computed here. It is taken from ww1(80) as set before the
        ' call and added to the total.
        PONTUA(ww1(80), 2)
        wTotalInfoGerencial = wTotalInfoGerencial + ww1(80)

        Nova_Linha()
        mLinhas(ELmLinhas) = Space(15) & "FGTS Multa da Folha.................. = " & Space(14 - Len(wwsNew(1))) & wwsNew(1)

        Nova_Linha()
        mLinhas(ELmLinhas) = ""
        PONTUA(wTotalInfoGerencial, 2)
        '--------------------------------------------------------------------------------------------------------------
        Nova_Linha()
        mLinhas(ELmLinhas) = Space(15) & "T O T A L ........................... = " & Space(14 - Len(wwsNew(1))) & wwsNew(1)
        ' The grand total is also left in ww1(77) for the caller.
        ww1(77) = wTotalInfoGerencial
        Nova_Linha()
        mLinhas(ELmLinhas) = Linha_Tracos_Duplos

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub
    '----------------------------------------------------------------------------------------------
    '-  MELDETRA GELDM4 - Lanca no Sistema as Faltas Importadas do Sistema Mega ME
    '----------------------------------------------------------------------------------------------
    Public Sub Especial_000430_MELDETRA_FALTAS_Importa_Agricola()
        '   Lanca Faltas
        ELLocal = ELLocal + 1
        ' Pushes a trace name onto LocalPro. Only the missing-file exit pops it.
        LocalPro(ELLocal) = "Gravacao: Gravacao_MELDETRA_MEGA"

        Dim i As Long = 0
        Dim Conta As Short = 0
        '-----
        Cabec0 = 0
        Cabec1 = "Relação da Importação das Faltas"
        ELmLinhas = 0
        Pagina = 0
        Cabec1 = "ESPECIAL MELDETRA - IMPORTACAO DAS FALTAS PARA SISTEMA DE FOLHA DE PAGAMENTO: PERIODO " & Frm200x.LBLFolhaAtual.Text
        Cabec2 = "---------- FUNCIONARIO ----------"
        Cabec3 = "*"
        ' Imports only for the company with codigo 4. Any other company gets a report with just
        ' the count line, showing 0.
        If xRow_EMP("codigo") = 4 Then
            '--------------------------------------------------------------------------------------------------------------------------
            '-  Importação das FALTAS LANCADAS PELO USUÁRIO NO MEGA ME
            '--------------------------------------------------------------------------------------------------------------------------
            '---- neste Arquivo estao as faltas
            db_Flag = 1
            ' Shows a processing notice. Both exits clear it with
            ' EvitaDUP_Aviso_em_Processamento(0, "").
            EvitaDUP_Aviso_em_Processamento(1, "MELDETRA - Importando FALTAS")
            ' The file name takes the month (characters 5-6) and two-digit year (characters 3-4)
            ' of FolhaUSU_DataI, giving HPFMMYY.TXT.
            Arquivo = "C:\UPDATE\HPF" & Mid(FolhaUSU_DataI, 5, 2) & Mid(FolhaUSU_DataI, 3, 2) & ".TXT"
            ' Closes channel 86 first in case it was left open. FileOpen then uses Random mode
            ' with the record length of MeldetraIC, so FileGet reads fixed-size records by 1-based
            ' index.
            FileClose(86)
            FileOpen(86, Arquivo, OpenMode.Random, OpenAccess.ReadWrite, OpenShare.Shared, Len(MeldetraIC))
            ' An empty file (LOF 0) stops the import: the message is shown, the file is closed,
            ' the notice and trace are cleared, and the routine exits.
            If LOF(86) = 0 Then
                MsgBox("Falta arquivo " & Arquivo & " com os HISTORICOS DAS TAREFAS", MsgBoxStyle.Critical, "Mensagem 0000: GRAVACAO DAS FALTAS NÃO SERÁ FEITO")
                FileClose(86)
                EvitaDUP_Aviso_em_Processamento(0, "")
                ELLocal = ELLocal - 1
                If ELLocal < 0 Then ELLocal = 0
                Exit Sub
            End If
            Pbar1_Prepara(LOF(86) / Len(MeldetraIC))
            ' Record count is the file length divided by the record size of MeldetraIC.
            For i = 1 To LOF(86) / Len(MeldetraIC)
                Pbar1_Rotina()
                FileGet(86, MeldetraIC, i)
                ' Only records whose Historico starts with "FALTA" are imported. All others are
                ' skipped without a report line.
                If Mid(MeldetraIC.Historico, 1, 5) = "FALTA" Then
                    ' Looks up the employee by Matricula. An unknown number is listed in the
                    ' report and nothing is written.
                    Leitura_TABCAD_1REG(Val(MeldetraIC.Matricula))
                    If xTabCAD.Rows.Count = 0 Then
                        ZeroAntes(Val(MeldetraIC.Matricula), 6)
                        Nova_Linha()
                        mLinhas(ELmLinhas) = CampoZero & " = MATRICULA NÃO ENCONTRADA"
                    Else
                        ' w1s is the first eight characters of Data, read as yyyymmdd.
                        w1s = Mid(MeldetraIC.Data, 1, 4) & Mid(MeldetraIC.Data, 5, 2) & Mid(MeldetraIC.Data, 7, 2)
                        ' Looks for an existing op1 21 / op2 1 record for that employee and date.
                        ' This makes a re-import skip absences already written instead of
                        ' duplicating them.
                        Leitura_TabREG(xRow_CAD("registro"), "21", "1", w1s, w1s, "", "", "", "", "", "", "", "data1i")
                        ZeroAntes(xRow_CAD("registro"), 6)
                        Nova_Linha()
                        mLinhas(ELmLinhas) = CampoZero & " - " & RTrim(xRow_CAD("nome")) & Space(41 - Len(RTrim(xRow_CAD("nome"))))
                        w1s = Mid(MeldetraIC.Data, 1, 4) & Mid(MeldetraIC.Data, 5, 2) & Mid(MeldetraIC.Data, 7, 2)
                        ' BarraData with "I" leaves the formatted date in wd, which the next line
                        ' appends.
                        BarraData(w1s, "I")
                        mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "Falta em " & wd
                        If xTabREG.Rows.Count = 0 Then
                            ' A new absence record is registro, op1 21, op2 1, with the date in
                            ' data1i. Conta counts only records written, not lines listed.
                            wTabReg_Registro = xRow_CAD("registro")
                            wTabReg_Hora = RTrim(Mid(DateTime.Now, 12, 2) & Mid(DateTime.Now, 15, 2))
                            wTabReg_data1i = w1s
                            wTabReg_data1f = "0"
                            wTabReg_data2i = "0"
                            wTabReg_data2f = "0"
                            wTabReg_Motivo = 0
                            wTabReg_Ref1 = 0
                            wTabReg_campotxt16 = "0"
                            wTabReg_campotxt24 = "0"
                            wTabReg_OP1 = 21
                            wTabReg_OP2 = 1
                            wTabReg_Comentario = ""
                            Gravacao_TabREG()
                            Conta = Conta + 1
                            w1s = Mid(MeldetraIC.Data, 1, 4) & "/" & Mid(MeldetraIC.Data, 5, 2) & "/" & Mid(MeldetraIC.Data, 7, 2)
                        Else
                            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "  --- JA GRAVADA ANTERIORMENTE"
                        End If
                    End If
                End If
            Next
            ' Closes the input file and then the database connection once all records are
            ' processed.
            FileClose(86)
            ACCESS_DATABASE_ABRIR_FECHAR("FECHAR")
        End If

        EvitaDUP_Aviso_em_Processamento(0, "")

        Nova_Linha()
        mLinhas(ELmLinhas) = ""
        Nova_Linha()
        mLinhas(ELmLinhas) = "Quantidade de Registros Listados: " & Str(Conta)
        ' Sets mParaForm(400) before Preenche_FrmPrint shows the report lines, then titles the
        ' print window.
        mParaForm(400) = "200"
        Preenche_FrmPrint(0, 0, "", "", "", "", "")
        FrmPRINTx.Text = "Lannelor - MELDETRA - Importação das Faltas"

    End Sub
    '---------------------------------------------------------------------------------------------------
    '000614 = Salarios Reduzidos em Julho, Agosto e Setembro 2020
    '---------------------------------------------------------------------------------------------------
    Public Sub Especial_000614_Mirim_SalariosReduzidos_2020()
        ' Does nothing from the cutoff period on, or during a termination calculation.
        If FolhaUSU >= 202012 Then Exit Sub
        If Opcao = "RESCISAO_CALCULAR" Then Exit Sub
        ' ww1(200) remembers the last registro processed, so repeated calls for the same employee
        ' apply the reduction only once.
        If ww1(200) = xRow_CAD("registro") Then Exit Sub
        ww1(200) = xRow_CAD("registro")
        '   Salario beira 19 (Salario de Contribuicao)
        k = nTabREG
        nTabREG = 4
        Leitura_TabREG(xRow_CAD("registro"), 19, "", "", "", "", "", "", "", "", "", "", "data1i DESC")
        If xTabREG4.Rows.Count > 0 Then
            xRow_REG4 = xTabREG4.Rows(0)
            Valor_Salario_Mes = xRow_REG4("ref1")
            nTabREG = k
            ' Exits when the latest record has no end date, and also unless EntreDatas, called
            ' with Resultado preset so no stale value is read, reports "FORA-ANTES" for its start
            ' date against the period.
            If Val(xRow_REG4("data1f")) = 0 Then Exit Sub
            Resultado = "III"
            EntreDatas(xRow_REG4("data1i"), FolhaUSU_DataI, FolhaUSU_DataF)
            If Resultado <> "FORA-ANTES" Then Exit Sub
        End If
        ' Restores nTabREG on the path where no op 19 record was found.
        nTabREG = k
        ' For client 614 in each of the three periods compared in code, monthly, daily and hourly
        ' salary are cut by a factor chosen by funcaow. Function 3 or 6 gets one factor and all
        ' others a lower one, truncated with Int: 150000 times 0.7 gives 105000.
        If F10CliN = 614 And FolhaUSU = 202007 Then
            Select Case CInt(xRow_CAD("funcaow"))
                Case 3, 6
                    Valor_Salario_Mes = Int(Valor_Salario_Mes * 0.7)
                    Valor_Salario_Dia = Int(Valor_Salario_Dia * 0.7)
                    Valor_Salario_Hora = Int(Valor_Salario_Hora * 0.7)
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(36) & "Especial Vega 07/2020 - Redução de 30% - Cobradores"
                Case Else
                    Valor_Salario_Mes = Int(Valor_Salario_Mes * 0.6)
                    Valor_Salario_Dia = Int(Valor_Salario_Dia * 0.6)
                    Valor_Salario_Hora = Int(Valor_Salario_Hora * 0.6)
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(36) & "Especial Vega 07/2020 - Redução de 40% - NAO Cobradores"
            End Select
        End If
        ' Only one of the three period blocks can match, because each compares FolhaUSU with a
        ' different period.
        If F10CliN = 614 And FolhaUSU = 202008 Then
            Select Case CInt(xRow_CAD("funcaow"))
                Case 3, 6
                    Valor_Salario_Mes = Int(Valor_Salario_Mes * 0.8)
                    Valor_Salario_Dia = Int(Valor_Salario_Dia * 0.8)
                    Valor_Salario_Hora = Int(Valor_Salario_Hora * 0.8)
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(36) & "Especial Vega 08/2020 - Redução de 20% - Cobradores"
                Case Else
                    Valor_Salario_Mes = Int(Valor_Salario_Mes * 0.7)
                    Valor_Salario_Dia = Int(Valor_Salario_Dia * 0.7)
                    Valor_Salario_Hora = Int(Valor_Salario_Hora * 0.7)
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(36) & "Especial Vega 08/2020 - Redução de 30% - NAO Cobradores"
            End Select
        End If
        If F10CliN = 614 And FolhaUSU = 202009 Then
            Select Case CInt(xRow_CAD("funcaow"))
                Case 3, 6
                    Valor_Salario_Mes = Int(Valor_Salario_Mes * 0.9)
                    Valor_Salario_Dia = Int(Valor_Salario_Dia * 0.9)
                    Valor_Salario_Hora = Int(Valor_Salario_Hora * 0.9)
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(36) & "Especial Vega 09/2020 - Redução de 10% - Cobradores"
                Case Else
                    Valor_Salario_Mes = Int(Valor_Salario_Mes * 0.8)
                    Valor_Salario_Dia = Int(Valor_Salario_Dia * 0.8)
                    Valor_Salario_Hora = Int(Valor_Salario_Hora * 0.8)
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(36) & "Especial Vega 09/2020 - Redução de 20% - NAO Cobradores"
            End Select
        End If

    End Sub

End Module
