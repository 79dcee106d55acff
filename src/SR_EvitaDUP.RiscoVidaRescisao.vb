' Prorates payroll amounts and explains each step in a printable memo, and also switches the input
' fields on the pension form. Amounts live in the shared MMOVV (value) and MMOVq (quantity)
' arrays: the row is the entry code and column 0 holds the working amount. The life-risk routine
' builds row 32 from the monthly salary and then applies up to three reductions in a fixed order,
' each one multiplying the previous result. When Memo > 0, explanation lines are added to mLinhas
' through Nova_Linha. The code reads wwsNew(1) right after each PONTUA call and copies it into a
' numbered wwsNew slot before the next call. Each routine pushes its name onto LocalPro at depth
' ELLocal on entry and pops it on exit.
Partial Module SR_EvitaDUP
    Public Sub EvitaDUP_RiscoVida_Proporcional()

        ' Pushes this routine's name onto the LocalPro trace at depth ELLocal; the decrement at
        ' the end pops it and is clamped at zero, so the method needs to run through to that exit.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_EvitaDUP: EvitaDUP_RiscoVida_Proporcional"

        '*****************************************************e
        okFA = 0
        ' okFA becomes 1 when vacation days plus leave days not covered by a sick note reach the
        ' day count of the payroll month, taken from QtdDiasMes at the month in characters 5–6 of
        ' FolhaUSU; e.g. 10 vacation plus 20 such leave days in a 30-day month is not below 30, so
        ' the allowance is zeroed.
        If QtdDiasFerias + QtdDiasAfastaTotal - QtdDiasAfastaAtestado < QtdDiasMes(Val(Mid(FolhaUSU, 5, 2))) Then
        Else
            okFA = 1
            ' Value and quantity of row 32 are both cleared, so nothing is paid or shown for the
            ' allowance this month.
            MMOVV(32, 0) = 0
            MMOVq(32, 0) = 0
            If Memo > 0 Then
                wwsNew(1) = "("
                If QtdDiasFerias > 0 Then
                    wwsNew(1) = wwsNew(1) + "Férias =" + Str(QtdDiasFerias) + " dias"
                End If
                ' The memo's leave count also leaves out maternity days, which the zeroing test
                ' above does not subtract.
                If QtdDiasAfastaTotal - QtdDiasAfastaAtestado - QtdDiasAfastaMater > 0 Then
                    wwsNew(1) = wwsNew(1) + "  Afastamento =" + Str(QtdDiasAfastaTotal - QtdDiasAfastaAtestado - QtdDiasAfastaMater) + " dias"
                End If
                wwsNew(1) = wwsNew(1) + ")"
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(36) + "Risco de Vida = ZERADO.  " + wwsNew(1)
            End If
        End If

        If okFA = 0 Then

            ' ww1(32) is a percentage times 100, hence the division by 10000, and Int(x + 0.5)
            ' rounds half up; e.g. salary 300000 with ww1(32) = 3000 (30.00%) gives 90000.
            MMOVV(32, 0) = Int(Valor_Salario_Mes * ww1(32) / 10000 + 0.5)
            MMOVq(32, 0) = ww1(32)
            If Memo > 0 Then
                PONTUA(MMOVV(32, 0), 2)
                ' Slot 31 keeps the full amount's text; the reduction steps below move or print
                ' it, so it has to be set first.
                wwsNew(31) = wwsNew(1)
                PONTUA(Valor_Salario_Mes, 2)
                wwsNew(32) = wwsNew(1)
                PONTUA(ww1(32), 2)
                wwsNew(33) = wwsNew(1)
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(36) + "Risco de Vida = Salario Base X  %Risco de Vida"
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(36) +
                                Space(13 - Len(wwsNew(31))) + wwsNew(31) + " = " +
                                Space(12 - Len(wwsNew(32))) + wwsNew(32) + " X " +
                                Space(7 - Len(wwsNew(33))) + wwsNew(33) + "%"

            End If

            '**************** FAIXA = Risco de Vida ****************  * *********
            If QtdDiasRiscoVida = QtdDiasBaseMes Then
            Else
                ' Scales by the days under life risk over the base month; e.g. 90000 × 15 / 30 =
                ' 45000, rounded half up.
                MMOVV(32, 0) = Int(MMOVV(32, 0) * QtdDiasRiscoVida / QtdDiasBaseMes + 0.5)
                If Memo > 0 Then
                    ' The full amount's text moves to slot 32 before slot 31 is overwritten with
                    ' the reduced amount, so slot 31 always holds the amount entering the next
                    ' reduction.
                    wwsNew(32) = wwsNew(31)
                    PONTUA(MMOVV(32, 0), 2)
                    wwsNew(31) = wwsNew(1)
                    wwsNew(33) = Str(QtdDiasRiscoVida)
                    wwsNew(34) = Str(QtdDiasBaseMes)
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(36) + "Redução de Dias porque o Risco de Vida NÃO foi no mes todo.  "
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(36) + "Risco de Vida = Risco de Vida Total X Dias Risco de Vida / Dia Mes"
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(36) + Space(12 - Len(wwsNew(31))) + wwsNew(31) + " = " + Space(13 - Len(wwsNew(32))) + wwsNew(32) + "      X " +
                            Space(7 - Len(wwsNew(33))) + wwsNew(33) + Space(10) + " /   " + wwsNew(34)
                End If

            End If

            '**************** FAIXA = Férias ou Afastamento Licença P/Familia ****************  * *********
            If QtdDiasFerias > 0 Or QtdDiasAfastaTotal - QtdDiasAfastaAtestado - QtdDiasAfastaMater > 0 Then
                ' Keeps only the days not spent on vacation or non-sick-note, non-maternity leave,
                ' over the calendar days of the payroll month; e.g. 45000 with 10 such days in a
                ' 30-day month gives 45000 × 20 / 30 = 30000.
                MMOVV(32, 0) = Int(MMOVV(32, 0) * (QtdDiasMes(Val(Mid(FolhaUSU, 5, 2))) - (QtdDiasFerias + (QtdDiasAfastaTotal - QtdDiasAfastaAtestado - QtdDiasAfastaMater))) / QtdDiasMes(Val(Mid(FolhaUSU, 5, 2))) + 0.5)
                If Memo > 0 Then
                    wwsNew(11) = "("
                    If QtdDiasFerias > 0 Then
                        wwsNew(11) = wwsNew(11) + "Férias =" + Str(QtdDiasFerias) + " dias"
                    End If
                    If QtdDiasAfastaTotal - QtdDiasAfastaAtestado - QtdDiasAfastaMater > 0 Then
                        ' The " + " joiner is only added when both vacation and leave parts are
                        ' present.
                        If QtdDiasFerias > 0 Then
                            wwsNew(11) = wwsNew(11) + " + "
                        End If
                        wwsNew(11) = wwsNew(11) + "Afastamento =" + Str(QtdDiasAfastaTotal - QtdDiasAfastaAtestado - QtdDiasAfastaMater) + " dias"
                    End If
                    wwsNew(11) = wwsNew(11) + ")"
                    ' Slot 31 still holds the amount before this reduction, so the formula line
                    ' shows the before and after values.
                    PONTUA(MMOVV(32, 0), 2)
                    wwsNew(41) = wwsNew(1)
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(36) + "Redução do Risco de Vida devido a " + wwsNew(11)
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(36) + "Risco de Vida = Risco de Vida X  Dias Trab /  Dias Mes"
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(36) + Space(12 - Len(wwsNew(41))) + wwsNew(41) + " = " + Space(11 - Len(wwsNew(31))) + wwsNew(31) + "  X     " +
                            Str(QtdDiasMes(Val(Mid(FolhaUSU, 5, 2))) - (QtdDiasFerias + (QtdDiasAfastaTotal - QtdDiasAfastaAtestado - QtdDiasAfastaMater))) + "    /  " + Str(QtdDiasMes(Val(Mid(FolhaUSU, 5, 2))))

                End If
            End If
            '**************** FAIXA = Dia de Trabalho Proporcional ****************  * *********
            If Mid(xRow_CAD("dataadmissao"), 1, 6) = Mid(FolhaUSU_DataI, 1, 6) And Mid(xRow_CAD("dataadmissao"), 7, 2) <> "01" Or Mid(xRow_CAD("datademissao"), 1, 6) = Mid(FolhaUSU_DataI, 1, 6) Then
                ' Days worked are recomputed when not yet known, and always during a rescission
                ' calculation.
                If QtdDiasTrabMes = 0 Or Opcao = "RESCISAO_CALCULAR" Then
                    Calculo_Qtd_Dias_Trabalhados_Mes()
                End If
                ' Formatting happens even when Memo is 0, because slot 42 must keep the amount
                ' before proration for the memo line below.
                PONTUA(MMOVV(32, 0), 2)
                wwsNew(42) = wwsNew(1)
                ' E.g. 30000 with 20 days worked over a base month of 30 gives 20000, rounded half
                ' up.
                MMOVV(32, 0) = Int(MMOVV(32, 0) * (QtdDiasTrabMes / QtdDiasBaseMes) + 0.5)
                PONTUA(MMOVV(32, 0), 2)
                wwsNew(41) = wwsNew(1)
                If Memo > 0 Then
                If Mid(xRow_CAD("dataadmissao"), 1, 6) = Mid(FolhaUSU_DataI, 1, 6) Then
                    BarraData(xRow_CAD("dataadmissao"), "I")
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(36) + "Redução no Risco de Vida porque a data da admissão " + wd + " foi neste mes"
                End If
                If Mid(xRow_CAD("datademissao"), 1, 6) = Mid(FolhaUSU_DataI, 1, 6) Then
                    BarraData(xRow_CAD("datademissao"), "I")
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(36) + "Redução no Risco de Vida porque a data da demissão " + wd + " foi neste mes"
                End If
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(36) + "Periculosidade = Periculosidade X  Dias Trab /  Dias Mes"
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(36) + "Risco de Vida  = Risco de Vida  X  Dias Trab /  Dias Mes"
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(36) + Space(14 - Len(wwsNew(41))) + wwsNew(41) + " = " + Space(13 - Len(wwsNew(42))) + wwsNew(42) + "  X     " + Str(QtdDiasTrabMes) + "    /  " + Str(QtdDiasBaseMes)
                End If

            End If

        End If

        ' Pops this routine from the trace; clamping keeps ELLocal from going negative.
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then
            ELLocal = 0
        End If

    End Sub

    ''' <summary>
    ''' Prorates entry wVerba by the day of dismissal over QtdDiasBaseMes, keeping the full amounts
    ''' in column 1 and writing the prorated ones into column 0.
    ''' </summary>
    Public Sub EvitaDUP_Rescisao_Proporcional_DiasTrab(wVerba As Short)

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_EvitaDUP: EvitaDUP_Rescisao_Proporcional_DiasTrab"

        '*****************************************************************

        Dim wDia As Short = 0

        ' Texts of the full quantity and value are taken before proration; slot 34 feeds the memo
        ' formula.
        PONTUA(MMOVq(wVerba, 0), 2)
        wwsNew(33) = wwsNew(1)
        PONTUA(MMOVV(wVerba, 0), 2)
        wwsNew(34) = wwsNew(1)
        '*****************************************************************

        wDia = Val(Mid(xRow_CAD("datademissao"), 7, 2))
        ' In simulation mode the day comes from the first two characters of the form label instead
        ' of the stored dismissal date.
        If Simulacao = 1 Then
            wDia = Val(Mid(Frm400x.lbl405b.Text, 1, 2))
        End If

        ' A dismissal day on or past the base month length counts as a full month, and the amounts
        ' stay unchanged.
        If wDia >= QtdDiasBaseMes Then
        Else
            ' Column 1 keeps the unprorated amounts before column 0 is reduced.
            MMOVq(wVerba, 1) = MMOVq(wVerba, 0)
            MMOVV(wVerba, 1) = MMOVV(wVerba, 0)
            '*************************************************
            '*****  Qtd quando Valor / Hora diário  **********
            '*************************************************
            If MMOVq(wVerba, 0) = 999999 Then
            Else
                ' A quantity of exactly 999999 is left unchanged, and only the value is prorated.
                ' Int truncates here with no half-up rounding; e.g. quantity 2000 with day 10 of
                ' 30 gives 666.
                MMOVq(wVerba, 0) = Int(MMOVq(wVerba, 0) * wDia / QtdDiasBaseMes)
            End If
            MMOVV(wVerba, 0) = Int(MMOVV(wVerba, 0) * wDia / QtdDiasBaseMes)

            PONTUA(MMOVq(wVerba, 0), 2)
            wwsNew(37) = wwsNew(1)
            PONTUA(MMOVV(wVerba, 0), 2)
            wwsNew(38) = wwsNew(1)

            If Memo > 0 Then
                ' The memo formula is printed only for entries whose mVerbas text has "V" at
                ' position 65.
                If Mid(mVerbas(wVerba), 65, 1) = "V" Then
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(36) +
                        Space(10) + "VALOR = VALOR CHEIO X Dias Trab / Dias do Mes"
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(36) +
                        Space(15 - Len(wwsNew(38))) + wwsNew(38) + " = " +
                        Space(11 - Len(wwsNew(34))) + wwsNew(34) + " X " +
                        Space(8 - Len(Str(wDia))) + Str(wDia) + " / " + Str(QtdDiasBaseMes)
                End If
            End If
        End If

        '*****************************************************************

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then
            ELLocal = 0
        End If

    End Sub

    Public Sub EvitaDUP_Calculo_Media_Verba()

        Dim wVal As Integer = 0

        MsgBox("PENDENCIA - VER ESTA ROTINA 2 VEZES NA RESCISAO - CHECAR SE É A MESMA")
        End
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_EvitaDUP: EvitaDUP_Calculo_Media_Verba"

        QtdFolhas12u = QtdFolhas

        If Total > 0 Or TotalQtd > 0 Then
            If xRow_Verba("unidade") = "V" Then
                PONTUA(Total, 2)
                wwsNew(11) = wwsNew(1)
                ZeroAntes(QtdFolhas, 2)
                wwsNew(12) = CampoZero
                MMOVV(xRow_Verba("codigo"), 0) = Int(Total / QtdFolhas + 0.5)
                PONTUA(MMOVV(xRow_Verba("codigo"), 0), 2)
                wwsNew(13) = wwsNew(1)
                If Memo > 0 Then
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(18) + "Encontrando a média:  R$ " + wwsNew(11) + " / " + wwsNew(12) + " = " + wwsNew(13)
                End If

            ElseIf xRow_Verba("unidade") = "H" Then

                '*****************
                '**  LIN HORA  ***
                '*****************
                Pontua_Hora(TotalQtd)
                wwsNew(11) = wwsNew(1)
                ZeroAntes(QtdFolhas, 2)
                wwsNew(12) = CampoZero
                Hora_DIVIDE(Str(TotalQtd), QtdFolhas)
                wwsNew(13) = wwsNew(1)
                Pontua_Hora(Val(wwsNew(1)))
                wwsNew(14) = wwsNew(1)
                Hora_Hora_para_Decimal(wwsNew(13))
                PONTUA(ww1(1), 2)
                wwsNew(15) = wwsNew(1)
                If Memo > 0 Then
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(18) + "Encontrando a média:  " + wwsNew(11) + " / " + wwsNew(12) + " = " + wwsNew(14) +
                            "   Convertendo para Hora em decimais: " + wwsNew(15)
                End If
                '****************************
                '**  Salário Hora Diário  ***
                '****************************
                PONTUA(Int(Valor_Salario_Hora * 100), 4)
                wwsNew(21) = wwsNew(1)
                If Memo > 0 Then
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(18) + "Salario Hora ...............:  " + wwsNew(21)
                End If

                '*******************
                '**  calculo    ****
                '*******************
                wVal = Int(Valor_Salario_Hora * TotalQtd / 1000 + 0.5)
                PONTUA(wVal, 2)
                w1 = 1
                If xRow_Verba("percentual") <> 0 Then
                    w1 = w1 + xRow_Verba("percentual") / 100
                End If
                If Memo > 0 Then
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(18) + "Calculo do Valor: R$ " + wwsNew(21) + " X " + wwsNew(15)
                End If
                If xRow_Verba("percentual") <> 0 Then
                    If Memo > 0 Then mLinhas(ELmLinhas) = mLinhas(ELmLinhas) + " X " + Str(xRow_Verba("percentual")) + "%"
                End If
                If Memo > 0 Then mLinhas(ELmLinhas) = mLinhas(ELmLinhas) + " = "
                MMOVV(xRow_Verba("codigo"), 0) = Int(Valor_Salario_Hora * Int(ww1(1)) * w1 / 100 + 0.5)
                PONTUA(MMOVV(xRow_Verba("codigo"), 0), 2)
                If Memo > 0 Then mLinhas(ELmLinhas) = mLinhas(ELmLinhas) + " = " + wwsNew(1)
            End If
            If Memo > 0 Then
                Nova_Linha()
                mLinhas(ELmLinhas) = Linha_Tracos_Antes18Brancos
            End If
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then
            ELLocal = 0
        End If

    End Sub

    ''' <summary>
    ''' When a formula is selected in the pension list, shows the group box and only the one input
    ''' pair that matches the formula kind, then focuses it; with no selection the form is left
    ''' unchanged.
    ''' </summary>
    Public Sub EvitaDUP_FrmPensao_ListFormula_Saindo()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_EvitaDUP: EvitaDUP_FrmPensao_ListFormula_Saindo"

        '******************************************************
        If FrmPensaox.ListFormula.SelectedIndex = -1 Then
        Else
            ' Scrolls the list so the selected formula is the top visible row.
            FrmPensaox.ListFormula.TopIndex = FrmPensaox.ListFormula.SelectedIndex
            FrmPensaox.ListFormula.Refresh()
            FrmPensaox.Gb1.Visible = True
            ' The first six characters of the selected text choose the kind: "000000" uses the
            ' fixed-value field, "000001" the quantity field, and anything else the discount field
            ' for a typed formula.
            If Mid(FrmPensaox.ListFormula.Text, 1, 6) = "000000" Then
                FrmPensaox.lblPensao_Qtd_SM.Visible = False
                FrmPensaox.txtPensao_Qtd_SM.Visible = False
                FrmPensaox.lblPensao_Desconto.Visible = False
                FrmPensaox.txtPensao_Desconto.Visible = False
                FrmPensaox.lblPensao_ValorFixo.Visible = True
                FrmPensaox.txtPensao_ValorFixo.Visible = True
                FrmPensaox.txtPensao_ValorFixo.Focus()
            ElseIf Mid(FrmPensaox.ListFormula.Text, 1, 6) = "000001" Then
                'QtdSM
                FrmPensaox.lblPensao_ValorFixo.Visible = False
                FrmPensaox.txtPensao_ValorFixo.Visible = False
                FrmPensaox.lblPensao_Desconto.Visible = False
                FrmPensaox.txtPensao_Desconto.Visible = False
                FrmPensaox.lblPensao_Qtd_SM.Visible = True
                FrmPensaox.txtPensao_Qtd_SM.Visible = True
                FrmPensaox.txtPensao_Qtd_SM.Focus()
            Else
                'Formula_Digitada
                FrmPensaox.lblPensao_Qtd_SM.Visible = False
                FrmPensaox.txtPensao_Qtd_SM.Visible = False
                FrmPensaox.lblPensao_ValorFixo.Visible = False
                FrmPensaox.txtPensao_ValorFixo.Visible = False
                FrmPensaox.lblPensao_Desconto.Visible = True
                FrmPensaox.txtPensao_Desconto.Visible = True
                FrmPensaox.txtPensao_Desconto.Focus()
            End If
        End If

        '******************************************************

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then
            ELLocal = 0
        End If

    End Sub

End Module
