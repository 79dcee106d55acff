' Computes the 2020–2021 salary-reduction payments (verbas 525, 526 and 527), the reduced regular
' salary (verba 2) and the optional compensatory aid (verba 519) for the employee in xRow_CAD
' during a payroll month. FolhaUSU is the month as yyyymm, and FolhaUSU_DataI/FolhaUSU_DataF are
' its first and last days as yyyymmdd strings. Reduction rows come from xTabREG6 after
' Leitura_TabREG. Day counts come from Verifica_FERIAS and Verifica_AFASTAMENTO through the shared
' QtdDiasFerias and QtdDiasAfastaTotal, and Data_Xdias_Data returns its dates in wd. Results go
' into MMOVV (values), MMOVq (quantities) and mCALC/ELCalc (calculated verbas), and memo text is
' appended to mLinhas when Memo is set.
Partial Module SR_Calculo
    ''' <summary>
    ''' Works only through module-level state, so the caller must first load xRow_CAD, FolhaUSU, its
    ''' date bounds and MMOVV/MMOVq. Any verba already present in MMOVV (519, 525–527, 2) can block
    ''' or be overwritten by the steps below.
    ''' </summary>
    Public Sub Calculo_Covid_525_526_527()
        ' These accumulators sum the prorated value of each reduction row in the month. They
        ' replace MMOVV(525..527) at the end, because each row overwrites MMOVV(y, 0).
        Dim wValorVerba525 As Long = 0
        Dim wValorVerba526 As Long = 0
        Dim wValorVerba527 As Long = 0
        Dim DiasDoMes As Int16 = 30
        ' Periods after December 2021 are never processed.
        If FolhaUSU > 202112 Then Exit Sub
        OK = 1
        If F10Cliente = 616 Then
            If xRow_CAD!esocial_tab01_categoria = 722 Then OK = 0
        End If
        ' Only payroll type "N" is calculated. Any other type leaves OK at 0, which skips the
        ' whole reduction and aid block.
        If FolhaUSU_Tipo <> "N" Then OK = 0
        ' Defaults to the registered salary. Each reduction row later replaces these values with
        ' its own ref1.
        Dim wSalarioClt As Integer = xRow_CAD!salariow
        Dim wReferenciaClt As Integer = xRow_CAD!salariow
        ' For client 614, Especial_000614_Mirim_SalariosReduzidos_2020 supplies the salary through
        ' Valor_Salario_Mes.
        If F10Cliente = 614 Then
            Call Especial_000614_Mirim_SalariosReduzidos_2020()
            wSalarioClt = Valor_Salario_Mes
            wReferenciaClt = Valor_Salario_Mes
        End If
        ' If any of the three reduction verbas already has a value, none is recalculated.
        If MMOVV(525, 0) <> 0 Or MMOVV(526, 0) <> 0 Or MMOVV(527, 0) <> 0 Then OK = 0
        ' Calculation happens only in the months 202004–202012 and 202105–202112.
        If OK = 1 And ((FolhaUSU >= 202004 And FolhaUSU <= 202012) Or (FolhaUSU >= 202105 And FolhaUSU <= 202112)) Then
            nTabREG = 6
            ' Reads the employee's type-19 register rows ordered by data1i. With nTabREG set to 6,
            ' the rows are read below from xTabREG6.
            Call Leitura_TabREG(xRow_CAD!registro, "19", "", "", "", "", "", "", "", "", "", "", "data1i")
            If xTabREG6.Rows.Count > 0 Then
                Dim i As Int16 = 0
                Dim xDia As Int16 = 0
                For i = 0 To xTabREG6.Rows.Count - 1
                    xRow_REG6 = xTabREG6.Rows(i)
                    wSalarioClt = xRow_REG6!ref1
                    wReferenciaClt = xRow_REG6!ref1
                    ' Verba 2 marked "M" stops the reduction calculation. The else branch at the
                    ' end only writes the memo saying verba 0002 was informed or calculated.
                    If MMOVo(2, 0) <> "M" Then
                        ' w1 is the start month (yyyymm). w2 is the month of the day before
                        ' data1f, or 205412 when the row has no end date. Example: data1f 20200701
                        ' gives 20200630, so w2 is 202006.
                        Dim w1 As String = Mid(xRow_REG6!data1i, 1, 6)
                        Dim w2 As String = ""
                        If Val(xRow_REG6!data1f) = 0 Then
                            w2 = "205412"
                        Else
                            Call Data_Xdias_Data(xRow_REG6!data1f, -1, "I")
                            w2 = Mid(wd, 1, 6)
                        End If
                        ' The row applies only when the payroll month lies between w1 and w2
                        ' inclusive.
                        If FolhaUSU >= Val(w1) And (Val(w2) = 0 Or FolhaUSU <= Val(w2)) Then
                            If F10Cliente = 614 Then
                                ' For client 614, the special routine is rerun with the row's
                                ' salary so that wReferenciaClt gets the reduced reference value.
                                ww1(200) = 0
                                Valor_Salario_Mes = wSalarioClt
                                Call Especial_000614_Mirim_SalariosReduzidos_2020()
                                wReferenciaClt = Valor_Salario_Mes
                            End If
                            ' wwsNew(121)..wwsNew(122) is the part of the month the row covers. It
                            ' starts as the whole month and is clipped to data1i in the start
                            ' month and to data1f in the end month when data1f falls inside the
                            ' month.
                            wwsNew(121) = FolhaUSU_DataI
                            wwsNew(122) = FolhaUSU_DataF
                            If FolhaUSU = Val(w1) Then wwsNew(121) = xRow_REG6!data1i
                            If FolhaUSU = Val(w2) Then
                                If Val(xRow_REG6!data1f) = 0 Or xRow_REG6!data1f > FolhaUSU_DataF Then
                                    wwsNew(122) = FolhaUSU_DataF
                                Else
                                    wwsNew(122) = xRow_REG6!data1f
                                End If
                            End If
                            nTabREG = 0
                            ' Counts vacation days day by day from the first of the month up to,
                            ' but not including, wwsNew(122). Memo is cleared while the per-day
                            ' checks run and is restored from the marker in ww1(99), so those
                            ' checks write no memo lines.
                            Dim HaFerias As Int16 = 0
                            wwsNew(101) = FolhaUSU_DataI
                            ww1(99) = 0
                            If Memo = 1 Then ww1(99) = 99
                            Memo = 0
Label1:
                            Call Verifica_FERIAS(wwsNew(101), wwsNew(101), "II")  '-> Verifica se o funcionário está de Férias
                            HaFerias += QtdDiasFerias
                            Call Data_Xdias_Data(wwsNew(101), 1, "I")
                            wwsNew(101) = wd
                            If wwsNew(101) < wwsNew(122) Then GoTo Label1
                            If ww1(99) = 99 Then Memo = 1
                            '-------------------------------------------
                            Dim HaFerias1 As Int16 = 0
                            Dim HaSuspensoes1 As Int16 = 0
                            wwsNew(101) = FolhaUSU_DataI
                            ' An end date that is empty or past the month end leaves HaFerias1 and
                            ' HaSuspensoes1 at zero. Otherwise vacation days are counted from
                            ' data1f to the month end, and leave days over the whole month.
                            If Val(xRow_REG6!data1f) = 0 Or xRow_REG6!data1f > FolhaUSU_DataF Then
                            Else
                                wwsNew(101) = xRow_REG6!data1f
                                ww1(99) = 0
                                If Memo = 1 Then ww1(99) = 99
                                Memo = 0
Label6:
                                Call Verifica_FERIAS(wwsNew(101), wwsNew(101), "II")  '-> Verifica se o funcionário está de Férias
                                HaFerias1 += QtdDiasFerias
                                Call Data_Xdias_Data(wwsNew(101), 1, "I")
                                wwsNew(101) = wd
                                If wwsNew(101) < FolhaUSU_DataF Then GoTo Label6
                                wwsNew(101) = FolhaUSU_DataI
Label2:
                                Call Verifica_AFASTAMENTO(wwsNew(101), wwsNew(101), "II")  '-> Verifica se o funcionário está Afastado
                                HaSuspensoes1 += QtdDiasAfastaTotal
                                Call Data_Xdias_Data(wwsNew(101), 1, "I")
                                wwsNew(101) = wd
                                If wwsNew(101) < FolhaUSU_DataF Then GoTo Label2
                                If ww1(99) = 99 Then Memo = 1
                            End If
                            '-------------------------------------------
                            Dim HaFerias2 As Int16 = 0
                            Dim HaSuspensoes2 As Int16 = 0
                            ' Counts vacation days, then leave days, one day at a time across the
                            ' row's window wwsNew(121)..wwsNew(122), both ends included. These
                            ' counts are subtracted from the row's paid days.
                            wwsNew(101) = wwsNew(121)
                            ww1(99) = 0
                            If Memo = 1 Then ww1(99) = 99
                            Memo = 0
Label3:
                            Call Verifica_FERIAS(wwsNew(101), wwsNew(101), "II")  '-> Verifica se o funcionário está de Férias
                            HaFerias2 += QtdDiasFerias
                            Call Data_Xdias_Data(wwsNew(101), 1, "I")
                            wwsNew(101) = wd
                            If wwsNew(101) > wwsNew(122) Then GoTo Label4
                            GoTo Label3
Label4:
                            wwsNew(101) = wwsNew(121)
Label5:
                            Call Verifica_AFASTAMENTO(wwsNew(101), wwsNew(101), "II")  '-> Verifica se o funcionário está Afastado
                            HaSuspensoes2 += QtdDiasAfastaTotal
                            Call Data_Xdias_Data(wwsNew(101), 1, "I")
                            wwsNew(101) = wd
                            If wwsNew(101) > wwsNew(122) Then GoTo Label7
                            GoTo Label5
Label7:     '------------------------------------------
                            If ww1(99) = 99 Then Memo = 1
                            ' This single call over the whole window leaves QtdDiasAfastaTotal
                            ' holding the window's leave days, which the comparisons and the verba
                            ' 2 remainder below use.
                            Call Verifica_AFASTAMENTO(wwsNew(121), wwsNew(122), "II") '-> Verifica se o funcionário está Afastado
                            DiasDoMes = Val(Mid(FolhaUSU_DataF, 7, 2))
                            If F10Cliente = 139 Then DiasDoMes = 30
                            If F10Cliente = 614 Then DiasDoMes = 30
                            ' Whatever the month length or client, DiasDoMes ends up 30, so all
                            ' proration below divides by 30.
                            DiasDoMes = 30
                            ' Dia is the number of reduced days in this month. Example: data1i
                            ' 20200510 with no end gives 30 − 10 + 1 = 21. data1f 20200716 in a
                            ' later month gives 16 − 1 = 15. Both dates in the month, 20200505 to
                            ' 20200520, give 15. A data1f on the 1st of the next month makes w2
                            ' equal FolhaUSU while data1f's month differs, which gives the full
                            ' 30.
                            If Val(w1) < FolhaUSU And Val(w2) = 0 Then
                                Dia = DiasDoMes
                            ElseIf Val(w1) < FolhaUSU And Val(w2) > FolhaUSU Then
                                Dia = DiasDoMes
                            ElseIf Val(w1) < FolhaUSU And Val(w2) = FolhaUSU Then
                                If Val(Mid(xRow_REG6!data1f, 1, 6)) <> FolhaUSU Then
                                    Dia = DiasDoMes
                                Else
                                    Dia = Val(Mid(xRow_REG6!data1f, 7, 2)) - 1
                                End If
                            ElseIf Val(w1) = FolhaUSU And Val(w2) = 0 Then
                                Dia = DiasDoMes - Val(Mid(xRow_REG6!data1i, 7, 2)) + 1
                            ElseIf Val(w1) = FolhaUSU And Val(w2) > FolhaUSU Then
                                Dia = DiasDoMes - Val(Mid(xRow_REG6!data1i, 7, 2)) + 1
                            ElseIf Val(w1) = FolhaUSU And Val(w2) = FolhaUSU Then
                                If Val(Mid(xRow_REG6!data1f, 1, 6)) <> FolhaUSU Then
                                    Dia = DiasDoMes - Val(Mid(xRow_REG6!data1i, 7, 2)) + 1
                                Else
                                    Dia = Val(Mid(xRow_REG6!data1f, 7, 2)) - Val(Mid(xRow_REG6!data1i, 7, 2))
                                End If
                            ElseIf Val(w1) > FolhaUSU Then
                                Dia = 0
                            End If
                            ' Any reduced day clears verba 1 and its quantity.
                            If Dia <> 0 Then MMOVV(1, 0) = 0 : MMOVq(1, 0) = 0
                            ' xDia totals reduced days across all rows, so verba 2 below pays only
                            ' the remaining days.
                            xDia += Dia
                            ' op2 is the reduction percentage, and the verba pays the part of the
                            ' salary not reduced: 25 → 75% in 525, 50 → 50% in 526, 70 → 30% in
                            ' 527. Example: salary 2000 with op2 25 gives Int(1500 + 0.5) = 1500.
                            ' Int(x + 0.5) rounds halves up.
                            If xRow_REG6!op2 = 25 Then
                                MMOVV(525, 0) = Int(wSalarioClt * 75 / 100 + 0.5)  '--> Verba 0525
                                ' PONTUA leaves the formatted value in wwsNew(1), which is copied
                                ' to wwsNew(12).
                                Call PONTUA(MMOVV(525, 0), 2)
                                wwsNew(12) = wwsNew(1)
                                ELCalc += 1 : mCALC(ELCalc) = 525
                            End If
                            If xRow_REG6!op2 = 50 Then
                                MMOVV(526, 0) = Int(wSalarioClt * 50 / 100 + 0.5)  '--> Verba 0526
                                Call PONTUA(MMOVV(526, 0), 2)
                                wwsNew(12) = wwsNew(1)
                                ELCalc += 1 : mCALC(ELCalc) = 526
                            End If
                            If xRow_REG6!op2 = 70 Then
                                MMOVV(527, 0) = Int(wSalarioClt * 30 / 100 + 0.5)  '--> Verba 0527
                                Call PONTUA(MMOVV(527, 0), 2)
                                wwsNew(12) = wwsNew(1)
                                ELCalc += 1 : mCALC(ELCalc) = 527
                            End If
                            If xRow_REG6!op2 = 25 Then y = 525
                            If xRow_REG6!op2 = 50 Then y = 526
                            If xRow_REG6!op2 = 70 Then y = 527
                            ' In the start month the full-month value is prorated by the paid
                            ' days. Example: 1500 × (21 − 0 − 0) / 30 + 0.5 gives 1050, and 21 is
                            ' added to the quantity.
                            If FolhaUSU = Val(Mid(xRow_REG6!data1i, 1, 6)) Then
                                For z2 = y To y '-----------3
                                    If MMOVV(y, 0) > 0 Then
                                        MMOVV(y, 0) = Int((MMOVV(y, 0) * (Dia - HaFerias2 - HaSuspensoes2)) / DiasDoMes + 0.5)
                                        MMOVq(y, 0) = MMOVq(y, 0) + (Dia - HaFerias2 - HaSuspensoes2)
                                        If y = 525 Then wValorVerba525 += MMOVV(y, 0)
                                        If y = 526 Then wValorVerba526 += MMOVV(y, 0)
                                        If y = 527 Then wValorVerba527 += MMOVV(y, 0)
                                        ' Scales verba 9 by 30 / DiasDoMes. With DiasDoMes at 30
                                        ' this leaves it unchanged.
                                        If MMOVV(9, 0) > 0 Then MMOVV(9, 0) = CDbl((MMOVV(9, 0) * 30)) / DiasDoMes
                                        ELCalc += 1 : mCALC(ELCalc) = z2
                                    End If
                                Next z2 '--------------------3
                            ElseIf FolhaUSU = Val(Mid(xRow_REG6!data1f, 1, 6)) Then
                                ' In the end month Dia is reset to the day before data1f. For
                                ' October and December payrolls, one vacation day and one leave
                                ' day, when present, are taken off before proration.
                                Dia = Val(Mid(xRow_REG6!data1f, 7, 2)) - 1
                                Mes = Val(Mid(FolhaUSU_DataF, 5, 2))
                                If Mes = 10 Or Mes = 12 Then
                                    If HaFerias2 > 0 Then HaFerias2 -= 1
                                    If HaSuspensoes2 > 0 Then HaSuspensoes2 -= 1
                                End If
                                For z2 = y To y '-----------3
                                    If MMOVV(y, 0) > 0 Then
                                        ' Proration runs only when Dia less vacation and window
                                        ' leave days differs from DiasDoMes. Otherwise the
                                        ' full-month value stays and nothing is added to the
                                        ' accumulators.
                                        If Dia - HaFerias2 - QtdDiasAfastaTotal <> DiasDoMes Then
                                            MMOVV(y, 0) = Int((MMOVV(y, 0) * (Dia - HaFerias2 - HaSuspensoes2)) / DiasDoMes + 0.5)
                                            If y = 525 Then wValorVerba525 += MMOVV(y, 0)
                                            If y = 526 Then wValorVerba526 += MMOVV(y, 0)
                                            If y = 527 Then wValorVerba527 += MMOVV(y, 0)
                                            MMOVq(y, 0) = MMOVq(y, 0) + Dia - HaFerias2 - HaSuspensoes2
                                            ELCalc += 1 : mCALC(ELCalc) = z2
                                        End If
                                    End If
                                Next z2 '--------------------3
                            Else
                                ' In months strictly inside the row's period, Dia is the full
                                ' month and the same conditional proration applies.
                                Dia = DiasDoMes
                                For z2 = y To y '-----------3
                                    If MMOVV(y, 0) > 0 Then
                                        If Dia - HaFerias2 - QtdDiasAfastaTotal <> DiasDoMes Then
                                            MMOVV(y, 0) = Int((MMOVV(y, 0) * (Dia - HaFerias2 - HaSuspensoes2)) / DiasDoMes + 0.5)
                                            If y = 525 Then wValorVerba525 += MMOVV(y, 0)
                                            If y = 526 Then wValorVerba526 += MMOVV(y, 0)
                                            If y = 527 Then wValorVerba527 += MMOVV(y, 0)
                                            MMOVq(y, 0) = MMOVq(y, 0) + Dia - HaFerias2 - HaSuspensoes2
                                            ELCalc += 1 : mCALC(ELCalc) = z2
                                        End If
                                    End If
                                Next z2 '--------------------3
                            End If
                            ' Once the rows' reduced days reach the month length, the regular
                            ' salary (verba 2) is zeroed.
                            If xDia >= DiasDoMes Then '-----------2
                                MMOVV(2, 0) = 0 : MMOVq(2, 0) = 0
                            Else '-----------2
                                ' These calls over the whole month refresh QtdDiasAfastaTotal and
                                ' QtdDiasFerias for the remainder calculation.
                                Call Verifica_AFASTAMENTO(FolhaUSU_DataI, FolhaUSU_DataF, "II") '-> Verifica se o funcionário está Afastado EXTRA-FOLHA
                                Call Verifica_FERIAS(FolhaUSU_DataI, FolhaUSU_DataF, "II")  '-> Verifica se o funcionário está de Férias EXTRA-FOLHA
                                If xDia < Val(Mid(FolhaUSU_DataF, 7, 2)) Or HaFerias2 > 0 Or QtdDiasAfastaTotal > 0 Then
                                    ' k is the non-reduced remainder of the month. Example:
                                    ' DiasDoMes 30, xDia 21 and no vacation or leave give k = 9,
                                    ' and ref1 2000 pays Int(2000 × 9 / 30 + 0.5) = 600. Client
                                    ' 614 uses wReferenciaClt instead of ref1, and a negative
                                    ' result is clamped to 0.
                                    k = DiasDoMes - xDia - HaFerias2 - HaFerias - HaFerias1 - QtdDiasAfastaTotal
                                    MMOVV(2, 0) = Int(xRow_REG6!ref1 * k / DiasDoMes + 0.5)
                                    If F10Cliente = 614 Then MMOVV(2, 0) = Int(wReferenciaClt * k / DiasDoMes + 0.5)
                                    If MMOVV(2, 0) < 0 Then MMOVV(2, 0) = 0
                                    MMOVq(2, 0) = k
                                    ELCalc += 1 : mCALC(ELCalc) = 2
                                End If
                            End If                      '-----------2
                        Else
                            ' Rows outside the payroll month produce only a memo line, and only
                            ' while the reduction is open or ends on or after the month end.
                            If Memo > 0 Then
                                If Val(xRow_REG6!data1f) = 0 Or Val(xRow_REG6!data1f) >= Val(FolhaUSU_DataF) Then
                                    MemoID = 52178
                                    Call ZeroAntes(MemoID, 6)
                                    Call BarraData(xRow_REG6!data1i, "I")
                                    Call Nova_Linha()
                                    ' BarraData formats data1i into wd for the memo text. Each
                                    ' PONTUA call formats a value into wwsNew(1), which is then
                                    ' copied for the printed line.
                                    mLinhas(ELmLinhas) = "Memória: " & CampoZero & " = Redução Salário " & Str(xRow_REG6!op2) & "% desde " & wd
                                    Call PONTUA(xRow_REG6!ref1, 2)
                                    wwsNew(11) = wwsNew(1)    '--> Salario Normal
                                    Call PONTUA(xRow_CAD!salariow, 2)
                                    wwsNew(12) = wwsNew(1)    '--> Salario Reduzido
                                    Call Nova_Linha()
                                    mLinhas(ELmLinhas) = Space(18) & "Salario Normal = " & wwsNew(11) & "  Valor Reduzido = " & wwsNew(12)
                                    Call Nova_Linha()
                                    mLinhas(ELmLinhas) = Linha_Tracos
                                End If
                            End If
                        End If
                    Else
                        If Memo > 0 Then
                            If Val(xRow_REG6!data1f) = 0 Or Val(xRow_REG6!data1f) >= Val(FolhaUSU_DataF) Then
                                MemoID = 52177
                                Call ZeroAntes(MemoID, 6)
                                Call BarraData(xRow_REG6!data1i, "I")
                                Call Nova_Linha()
                                mLinhas(ELmLinhas) = "Memória: " & CampoZero & " = Redução Salário " & Str(xRow_REG6!op2) & "% desde " & wd
                                Call PONTUA(xRow_REG6!ref1, 2)
                                wwsNew(11) = wwsNew(1)    '--> Salario Normal
                                Call Nova_Linha()
                                mLinhas(ELmLinhas) = Space(18) & "NÃO CALCULADO PORQUE A VERBA 0002 FOI INFORMADA OU CALCULADA"
                                Call Nova_Linha()
                                mLinhas(ELmLinhas) = Linha_Tracos
                            End If
                        End If
                    End If
                Next
                ' After the loop, vacation is checked over the whole month, so QtdDiasFerias
                ' describes the full month when the aid section below uses it.
                nTabREG = 0
                Call Verifica_FERIAS(FolhaUSU_DataI, FolhaUSU_DataF, "II")  '-> Verifica se o funcionário está de Férias EXTRA-FOLHA
            End If
            ' The summed prorated values replace the single-row values left by the loop, but only
            ' when positive.
            If wValorVerba525 > 0 Then MMOVV(525, 0) = wValorVerba525
            If wValorVerba526 > 0 Then MMOVV(526, 0) = wValorVerba526
            If wValorVerba527 > 0 Then MMOVV(527, 0) = wValorVerba527
            '==========================================================================================================================
            nTabREG = 6
            If (FolhaUSU >= 202004 And FolhaUSU <= 202012) Or (FolhaUSU >= 202105 And FolhaUSU <= 202112) Then
                ' The compensatory aid (verba 519) is calculated only when chk19 on FrmCalcx is
                ' checked.
                If FrmCalcx.chk19.Checked Then
                    If Memo > 0 Then
                        MemoID = 53800 '--> Ajuda Compensatoria 30% Faturamento > 4.800.000,00
                        Call ZeroAntes(MemoID, 6)
                        Call Nova_Linha()
                        mLinhas(ELmLinhas) = "Memória: " & CampoZero & " = Ajuda Compensatoria 30% para Suspensos devido a Pandemia Covid19 - Empresa com Faturamento > R$ 4.800.000 em 2019"
                    End If
                    ' Loads the type-6 register rows. The loop sets OK only for a row with
                    ' campotxt24 "21" and op2 below 100 that starts in or before this month and is
                    ' open or ends in or after it. The yyyymm strings have equal length, so the
                    ' string comparisons order correctly.
                    Call Leitura_TabREG(xRow_CAD!registro, "6", "", "", "", "", "", "", "", "", "", "", "")
                    OK = 0
                    If xTabREG6.Rows.Count > 0 Then
                        Dim HaBase As Integer = 0
                        For z2 = 0 To xTabREG6.Rows.Count - 1
                            xRow_REG6 = xTabREG6.Rows(z2)
                            If Trim(xRow_REG6!campotxt24) = "21" And Mid(FolhaUSU_DataI, 1, 6) >= Mid(xRow_REG6!data1i, 1, 6) And xRow_REG6!op2 < 100 Then '--> Reducao Salarial
                                If Val(xRow_REG6!data1f) = 0 Or Mid(xRow_REG6!data1f, 1, 6) >= Mid(FolhaUSU_DataF, 1, 6) Then
                                    ' Exit For leaves xRow_REG6 pointing at the matching row used
                                    ' below. With no match, OK stays 0 and no aid is computed.
                                    OK = 1 : Exit For
                                End If
                            End If
                        Next
                        HaBase = 0
                        ' For client 316, HaBase is the average of verba 1218 over January–March
                        ' 2020 (sum ÷ 3) or January–April 2021 (sum ÷ 4), added to the salary as
                        ' the aid base. Months with no entry add nothing but still count in the
                        ' divisor.
                        If F10Cliente = 316 Then '--> Redução de Jornada e Salário
                            nTabMOV = 2
                            If Mid(FolhaUSU_DataI, 1, 4) = "2020" Then
                            For z3 = 202001 To 202003
                                Call Leitura_TABMOV(0, 0, xRow_CAD!registro, z3, z3, 1218, "N", 0, "", -1, "")
                                If xTabMOV2.Rows.Count > 0 Then
                                    xRow_MOV2 = xTabMOV2.Rows(0)
                                    HaBase += xRow_MOV2!valor
                                End If
                            Next
                            End If
                            '-----------------------
                            If Mid(FolhaUSU_DataI, 1, 4) = "2021" Then
                            For z3 = 202101 To 202104
                                Call Leitura_TABMOV(0, 0, xRow_CAD!registro, z3, z3, 1218, "N", 0, "", -1, "")
                                If xTabMOV2.Rows.Count > 0 Then
                                    xRow_MOV2 = xTabMOV2.Rows(0)
                                    HaBase += xRow_MOV2!valor
                                End If
                            Next
                            End If
                            nTabMOV = 0
                            If Mid(FolhaUSU_DataI, 1, 4) = "2020" Then HaBase = Int(HaBase / 3)
                            If Mid(FolhaUSU_DataI, 1, 4) = "2021" Then HaBase = Int(HaBase / 4)
                        End If
                        ' An aid value already in verba 519 is never recalculated.
                        If OK = 1 And MMOVV(519, 0) = 0 Then
                            ' Requires an end date. Dia counts the covered days the same way as
                            ' the reduction rows. Example: both dates in the month, 20200510 to
                            ' 20200525, give 15.
                            If FolhaUSU >= Val(Mid(xRow_REG6!data1i, 1, 6)) And (Val(Mid(xRow_REG6!data1f, 1, 6)) > 0 And FolhaUSU <= Val(Mid(xRow_REG6!data1f, 1, 6))) Then
                                If FolhaUSU = Val(Mid(xRow_REG6!data1i, 1, 6)) And FolhaUSU = Val(Mid(xRow_REG6!data1f, 1, 6)) Then
                                    Dia = Val(Mid(xRow_REG6!data1f, 7, 2)) - Val(Mid(xRow_REG6!data1i, 7, 2))
                                ElseIf FolhaUSU = Val(Mid(xRow_REG6!data1i, 1, 6)) And FolhaUSU <> Val(Mid(xRow_REG6!data1f, 1, 6)) Then
                                    Dia = DiasDoMes - Val(Mid(xRow_REG6!data1i, 7, 2)) + 1
                                ElseIf FolhaUSU <> Val(Mid(xRow_REG6!data1i, 1, 6)) And FolhaUSU = Val(Mid(xRow_REG6!data1f, 1, 6)) Then
                                    Dia = Val(Mid(xRow_REG6!data1f, 7, 2)) - 1
                                Else
                                    Dia = DiasDoMes
                                End If
                                '------------------------------------
                                MMOVV(519, 0) = Int((wSalarioClt + HaBase) * 0.3 * Dia / DiasDoMes)
                                MMOVq(519, 0) = Dia
                                ' A negative aid shows an error with the employee's zero-padded
                                ' registration and ends the application through End.
                                If MMOVV(519, 0) < 0 Then
                                    Call ZeroAntes(xRow_CAD!registro, 6)
                                    MsgBox("Verba 519 NEGATIVA Registro " & CampoZero & " - Chame o Suporte", vbCritical, "Lannelor - Vai ser Fechado")
                                    End
                                End If
                                If Memo > 0 Then
                                    ' The memo prints the aid and its base in fixed-width columns,
                                    ' padded with Space(19 − length) and Space(12 − length).
                                    Call PONTUA(MMOVV(519, 0), 2)
                                    wwsNew(121) = wwsNew(1)
                                    Call PONTUA(wSalarioClt + HaBase, 2)
                                    wwsNew(122) = wwsNew(1)
                                    Call Nova_Linha()
                                    mLinhas(ELmLinhas) = Space(18) & "Ajuda Compensatoria =   Valor Base  X  30%  X  Dias Ajuda / Dias Totais"
                                    Call Nova_Linha()
                                    mLinhas(ELmLinhas) = Space(18) & Space(19 - Len(wwsNew(121))) & wwsNew(121) & " = " & Space(12 - Len(wwsNew(122))) & wwsNew(122) & "  X  30%  X    " & Str(Dia) & "      /   " & Str(DiasDoMes)
                                End If
                                ELCalc += 1 : mCALC(ELCalc) = 519
                            Else
                                ' Used when the row has no end date or ends before this month. In
                                ' the start month, the days before data1i are removed. Example:
                                ' start day 10 gives Dia 9, so 2000 × 21 / 30 × 0.3 = 420 for 21
                                ' days.
                                If FolhaUSU = Val(Mid(xRow_REG6!data1i, 1, 6)) Then
                                    Dia = Val(Mid(xRow_REG6!data1i, 7, 2)) - 1
                                    MMOVV(519, 0) = Int((wSalarioClt + HaBase) * ((30 - Dia) / 30) * 0.3)
                                    MMOVq(519, 0) = 30 - Dia
                                    ELCalc += 1 : mCALC(ELCalc) = 519
                                ElseIf FolhaUSU > Val(Mid(xRow_REG6!data1i, 1, 6)) Then
                                    ' In later months, the days left in QtdDiasFerias by the most
                                    ' recent Verifica_FERIAS call are removed from a 30-day month.
                                    MMOVV(519, 0) = Int((wSalarioClt + HaBase) * ((30 - QtdDiasFerias) / 30) * 0.3)
                                    MMOVq(519, 0) = 30 - QtdDiasFerias
                                    ELCalc += 1 : mCALC(ELCalc) = 519
                                End If
                            End If
                        End If
                    Else
                        If Memo > 0 Then
                            Call Nova_Linha()
                            mLinhas(ELmLinhas) = Space(18) & "NÃO ENCONTRAMOS SUSPENSÕES Pelo COVID 19 para este Funcionário"
                        End If
                    End If
                End If
                Call Nova_Linha()
                mLinhas(ELmLinhas) = Linha_Tracos
            End If
            '==========================================================================================================================
        End If
        ' Clears the register selector and clamps the three reduction verbas to zero, whichever
        ' path ran above.
        nTabREG = 0
        If MMOVV(525, 0) < 0 Then MMOVV(525, 0) = 0
        If MMOVV(526, 0) < 0 Then MMOVV(526, 0) = 0
        If MMOVV(527, 0) < 0 Then MMOVV(527, 0) = 0
    End Sub
End Module
