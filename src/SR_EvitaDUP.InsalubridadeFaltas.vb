' Four unrelated payroll and screen routines that talk to the rest of the program only through
' module-level globals, not through parameters or return values. The first picks the date range
' for counting absences and suspensions into FolhaUSU_DataFalta1/2. The second shows a net amount
' on FrmCImx, and the third sets the unhealthiness allowance in MMOVV(30, 0), optionally appending
' explanation lines to mLinhas. The fourth resets FrmFunVTx and opens the employee selection
' screen for transport vouchers. Three of them push their name onto the LocalPro trace stack on
' entry and pop it on exit.
Partial Module SR_EvitaDUP

    Sub EvitaDUP_Periodo_Apuracao_Faltas_Suspensoes()
        ' Pushes this routine's name on the LocalPro trace stack; the decrement at the end pops it
        ' and is clamped so ELLocal never drops below zero.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_EvitaDUP: EvitaDUP_Periodo_Apuracao_Faltas_Suspensoes"

        ' By default the absence window is the payroll period itself; it changes only for type "N"
        ' when parameter 23 is set.
        FolhaUSU_DataFalta1 = FolhaUSU_DataI
        FolhaUSU_DataFalta2 = FolhaUSU_DataF
        If FolhaUSU_Tipo = "N" Then
            ' Parameter 23 blank or zero keeps the defaults, 1 means use the FolhaCALC_DataI/F
            ' range, and any other value is taken as a cut-off day of the month.
            If RTrim(mPara1(23)) <> "" And Val(mPara1(23)) <> 0 Then
                ' FolhaCALC_DataI and FolhaCALC_DataF are read only after this call, so it must
                ' stay before them.
                Call FolhaUSU_Rewind_Forward(-1)
                If Val(mPara1(23)) = 1 Then
                    FolhaUSU_DataFalta1 = FolhaCALC_DataI
                    FolhaUSU_DataFalta2 = FolhaCALC_DataF
                Else
                    ' FolhaUSU_DataFalta1 still holds FolhaUSU_DataI here, so this tests
                    ' characters 5-6 of the period start; a day above 28 is then held to "28" for
                    ' the start day only.
                    If Val(mPara1(23)) > 28 And Mid(FolhaUSU_DataFalta1, 5, 2) = "03" Then
                        CampoZero = "28"
                    Else
                        Call ZeroAntes(Val(mPara1(23)), 2)
                    End If
                    ' With parameter 23 = 21, the start becomes the first six characters of
                    ' FolhaCALC_DataI plus "21" and the end becomes the first six of
                    ' FolhaUSU_DataI plus "20".
                    FolhaUSU_DataFalta1 = Mid(FolhaCALC_DataI, 1, 6) + CampoZero
                    ' The end day is the cut-off minus one and is not capped, so a cut-off of 30
                    ' still gives day "29" here.
                    Call ZeroAntes(Val(mPara1(23)) - 1, 2)
                    FolhaUSU_DataFalta2 = Mid(FolhaUSU_DataI, 1, 6) + CampoZero
                End If
            End If
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
        Exit Sub

    End Sub

    Sub EvitaDUP_Calcula_Liquido_FrmCIM()

        ' Net = value − ISS − pension − INSS − IRRF; each box is converted through
        ' Texto_NumeroTotal into CampoNumero, e.g. 1000 − 50 − 0 − 110 − 0 = 840.
        Call Texto_NumeroTotal(FrmCImx.txtValor.Text) : ww1(1) = Val(CampoNumero)
        Call Texto_NumeroTotal(FrmCImx.txtISS.Text) : ww1(1) = ww1(1) - Val(CampoNumero)
        Call Texto_NumeroTotal(FrmCImx.txtPensao.Text) : ww1(1) = ww1(1) - Val(CampoNumero)
        Call Texto_NumeroTotal(FrmCImx.txtINSS.Text) : ww1(1) = ww1(1) - Val(CampoNumero)
        Call Texto_NumeroTotal(FrmCImx.txtIRRF.Text) : ww1(1) = ww1(1) - Val(CampoNumero)
        ' PONTUA leaves the two-decimal text in wwsNew(1), which the label then shows.
        Call PONTUA(ww1(1), 2)
        FrmCImx.lblLiquido2.Text = wwsNew(1)

    End Sub

    Sub EvitaDUP_Insalubridade_Proporcional()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_EvitaDUP: EvitaDUP_Insalubridade_Proporcional"

        ' The maternity-leave days are copied so client 801 can zero them, making maternity leave
        ' count as a reducing absence for that client only.
        Dim QtdDiasAfastaMatX As Short = QtdDiasAfastaMater
        If F10CliN = 801 Then QtdDiasAfastaMatX = 0
        ' A jump to fim skips everything but still pops the trace stack.
        If QtdDiasInsalubridade <= 0 Then GoTo fim
        okFA = 0
        If FolhaUSU_Tipo = "N" Then
            ' Type "N" only: when vacation plus non-certificate, non-maternity leave fills the
            ' base month, the allowance is zeroed, okFA stays 1 and no further step runs.
            If QtdDiasFerias + (QtdDiasAfastaTotal - QtdDiasAfastaAtestado - QtdDiasAfastaMatX) >= QtdDiasBaseMes Then
                okFA = 1 : MMOVV(30, 0) = 0
                If Memo > 0 Then
                    wwsNew(1) = "("
                    If QtdDiasFerias > 0 Then wwsNew(1) = wwsNew(1) + "Férias =" + Str(QtdDiasFerias) + " dias"
                    If QtdDiasAfastaTotal - QtdDiasAfastaAtestado - QtdDiasAfastaMatX > 0 Then wwsNew(1) = wwsNew(1) + "  Afastamento =" + Str(QtdDiasAfastaTotal - QtdDiasAfastaAtestado - QtdDiasAfastaMatX) + " dias"
                    wwsNew(1) = wwsNew(1) + ")"
                    Call Nova_Linha()
                    mLinhas(ELmLinhas) = Space(36) + "Insalubridade = ZERADA.  " + wwsNew(1)
                End If
            End If
        End If

        If okFA = 0 Then
            ' The full amount is the base times the percentage over 10000, rounded half up:
            ' Tabela_SM = 141200 and ww1(30) = 2000 give Int(28240 + 0.5) = 28240.
            MMOVV(30, 0) = CLng(Int(Tabela_SM * ww1(30) / 10000 + 0.5))
            ' Client 1490 uses the employee's own salariow field instead of Tabela_SM.
            If F10CliN = 1490 Then MMOVV(30, 0) = CLng(Int(xRow_CAD.Item("salariow") * ww1(30) / 10000 + 0.5))
            ' ww1(130) keeps the full amount before any proration below.
            ww1(130) = MMOVV(30, 0)
            If Memo > 0 Then
                Call PONTUA(MMOVV(30, 0), 2)
                wwsNew(31) = wwsNew(1)
                Call PONTUA(Tabela_SM, 2)
                wwsNew(32) = wwsNew(1)
                Call PONTUA(ww1(30), 2)
                wwsNew(33) = wwsNew(1)
                Call Nova_Linha()
                If F10CliN = 1490 Then
                    mLinhas(ELmLinhas) = Space(36) + "Insalubridade = Salario Mes X  %Insalubridade"
                Else
                    mLinhas(ELmLinhas) = Space(36) + "Insalubridade = Salario Minimo X  %Insalubridade"
                End If
                Call Nova_Linha()
                ' The Space(n − Len) padding right-aligns each figure in a fixed-width column
                ' under the formula line.
                mLinhas(ELmLinhas) = Space(36) + Space(13 - Len(wwsNew(31))) + wwsNew(31) + " = " + Space(14 - Len(wwsNew(32))) + wwsNew(32) + " X " + Space(7 - Len(wwsNew(33))) + wwsNew(33) + "%"
            End If

            If QtdDiasInsalubridade <> QtdDiasBaseMes Then
                ' Prorates by unhealthy days: 28240 × 15 / 30 = 14120.
                MMOVV(30, 0) = CLng(Int((MMOVV(30, 0) * QtdDiasInsalubridade) / CDbl(QtdDiasBaseMes) + 0.5))
                If Memo > 0 Then
                    ' wwsNew(32) takes the previous formatted amount so the memo line shows old
                    ' and new values side by side.
                    wwsNew(32) = wwsNew(31)
                    Call PONTUA(MMOVV(30, 0), 2)
                    wwsNew(31) = wwsNew(1)
                    wwsNew(33) = Str(QtdDiasInsalubridade)
                    wwsNew(34) = Str(QtdDiasBaseMes)
                    Call Nova_Linha()
                    mLinhas(ELmLinhas) = Space(36) + "Redução de Dias porque a Insalubridade NÃO foi no mes todo.  "
                    Call Nova_Linha()
                    mLinhas(ELmLinhas) = Space(36) + "Insalubridade = Insalubridade Total X Dias Insalubridade / Dia Mes"
                    Call Nova_Linha()
                    mLinhas(ELmLinhas) = Space(36) + Space(13 - Len(wwsNew(31))) + wwsNew(31) + " = " + Space(14 - Len(wwsNew(32))) + wwsNew(32) + "      X " + Space(7 - Len(wwsNew(33))) + wwsNew(33) + Space(11) + " /   " + wwsNew(34)
                End If
            End If

            If FolhaUSU_Tipo = "N" Then
                If QtdDiasFerias > 0 Or QtdDiasAfastaTotal - QtdDiasAfastaAtestado - QtdDiasAfastaMatX > 0 Then
                    ' Prorates over the calendar days of the month in FolhaUSU characters 5-6,
                    ' minus vacation and counted leave: 14120 × (30 − 10) / 30 = 9413.33, rounded
                    ' to 9413.
                    MMOVV(30, 0) = CLng(Int(CDbl(MMOVV(30, 0) * (QtdDiasMes(Val(Mid(FolhaUSU, 5, 2))) - (QtdDiasFerias + (QtdDiasAfastaTotal - QtdDiasAfastaAtestado - QtdDiasAfastaMatX)))) / CDbl(QtdDiasMes(Val(Mid(FolhaUSU, 5, 2)))) + 0.5))
                    If Memo > 0 Then
                        wwsNew(11) = "("
                        If QtdDiasFerias > 0 Then wwsNew(11) = wwsNew(11) + "Férias =" + Str(QtdDiasFerias) + " dias"
                        If QtdDiasAfastaTotal - QtdDiasAfastaAtestado - QtdDiasAfastaMatX > 0 Then
                            If QtdDiasFerias > 0 Then wwsNew(11) = wwsNew(11) + " + "
                            wwsNew(11) = wwsNew(11) + "Afastamento =" + Str(QtdDiasAfastaTotal - QtdDiasAfastaAtestado - QtdDiasAfastaMatX) + " dias"
                        End If
                        wwsNew(11) = wwsNew(11) + ")"
                        Call PONTUA(MMOVV(30, 0), 2)
                        wwsNew(41) = wwsNew(1)
                        Call Nova_Linha()
                        mLinhas(ELmLinhas) = Space(36) + "Redução na Insalubridade devido a data " + wwsNew(11)
                        Call Nova_Linha()
                        mLinhas(ELmLinhas) = Space(36) + "Insalubridade = Insalubridade X  Dias Trab /  Dias Mes"
                        Call Nova_Linha()
                        mLinhas(ELmLinhas) = Space(36) + Space(13 - Len(wwsNew(41))) + wwsNew(41) + " = " + Space(12 - Len(wwsNew(31))) + wwsNew(31) + _
                        "  X     " + Str(QtdDiasMes(Val(Mid(FolhaUSU, 5, 2))) - (QtdDiasFerias + (QtdDiasAfastaTotal - QtdDiasAfastaAtestado - QtdDiasAfastaMatX))) + "    /  " + Str(QtdDiasMes(Val(Mid(FolhaUSU, 5, 2))))
                    End If
                End If

                ' And binds tighter than Or, so this is true for an admission in this month on a
                ' day other than "01", or for any dismissal in this month.
                If FolhaUSU_Tipo = "N" And _
                (Mid(xRow_CAD.Item("dataadmissao"), 1, 6) = Mid(FolhaUSU_DataI, 1, 6) And Mid(CStr(xRow_CAD.Item("dataadmissao")), 7, 2) <> "01" Or Mid(xRow_CAD.Item("datademissao"), 1, 6) = Mid(FolhaUSU_DataI, 1, 6)) Then
                    ' Days worked are recomputed when not yet known or during a termination
                    ' calculation; the certificate days are cleared first, so they add nothing to
                    ' the ratio below.
                    If QtdDiasTrabMes = 0 Or Opcao = "RESCISAO_CALCULAR" Then
                        QtdDiasAfastaAtestado = 0
                        Call Calculo_Qtd_Dias_Trabalhados_Mes()
                    End If
                    Call PONTUA(MMOVV(30, 0), 2)
                    wwsNew(42) = wwsNew(1)
                    ' Amount × (days worked + certificate days) / base days, rounded half up;
                    ' these explanation lines are appended whatever Memo holds.
                    MMOVV(30, 0) = CLng(Int(MMOVV(30, 0) * ((QtdDiasTrabMes + QtdDiasAfastaAtestado) / CDbl(QtdDiasBaseMes)) + 0.5))
                    Call PONTUA(MMOVV(30, 0), 2)
                    wwsNew(41) = wwsNew(1)
                    If Mid(xRow_CAD.Item("dataadmissao"), 1, 6) = Mid(FolhaUSU_DataI, 1, 6) Then
                        Call BarraData(xRow_CAD.Item("dataadmissao"), "I")
                        Call Nova_Linha()
                        mLinhas(ELmLinhas) = Space(36) + "Redução na Insalubridade porque a data da admissão " + wd + " foi neste mes"
                    End If
                    If Mid(xRow_CAD.Item("datademissao"), 1, 6) = Mid(FolhaUSU_DataI, 1, 6) Then
                        Call BarraData(xRow_CAD.Item("datademissao"), "I")
                        Call Nova_Linha()
                        mLinhas(ELmLinhas) = Space(36) + "Redução na Insalubridade porque a data da demissão " + wd + " foi neste mes"
                    End If
                    Call Nova_Linha()
                    mLinhas(ELmLinhas) = Space(36) + "Insalubridade = Insalubridade X  Dias Trab /  Dias Mes"
                    Call Nova_Linha()
                    mLinhas(ELmLinhas) = Space(36) + Space(14 - Len(wwsNew(41))) + wwsNew(41) + " = " + Space(13 - Len(wwsNew(42))) + wwsNew(42) + "  X     " + Str(QtdDiasTrabMes) + "    /  " + Str(QtdDiasMes(Val(Mid(FolhaUSU, 5, 2))))
                End If
            End If

            ' Types "1" and "A" prorate by months when admission falls in or after the period's
            ' year and month, reading QtdDiasTrabMes as months worked.
            If (FolhaUSU_Tipo = "1" Or FolhaUSU_Tipo = "A") And Mid(xRow_CAD.Item("dataadmissao"), 1, 6) >= Mid(FolhaUSU_DataI, 1, 6) Then
                If QtdDiasTrabMes = 0 Then Call Calculo_Qtd_Dias_Trabalhados_Mes()
                Call PONTUA(MMOVV(30, 0), 2)
                wwsNew(42) = wwsNew(1)
                ' This overwrites the shared QtdDiasBaseMes, so later readers in the same run see
                ' 12.
                QtdDiasBaseMes = 12
                ' For example, 28240 × 5 / 12 = 11766.67, which rounds to 11767.
                MMOVV(30, 0) = CLng(Int(MMOVV(30, 0) * (QtdDiasTrabMes / CDbl(QtdDiasBaseMes)) + 0.5))
                Call PONTUA(MMOVV(30, 0), 2)
                wwsNew(41) = wwsNew(1)
                If Mid(xRow_CAD.Item("dataadmissao"), 1, 6) = Mid(FolhaUSU_DataI, 1, 6) Then
                    Call BarraData(xRow_CAD.Item("dataadmissao"), "I")
                    Call Nova_Linha()
                    mLinhas(ELmLinhas) = Space(36) + "Redução na Insalubridade porque a data da admissão " + wd + " foi neste ano"
                End If
                If Mid(xRow_CAD.Item("datademissao"), 1, 6) = Mid(FolhaUSU_DataI, 1, 6) Then
                    Call BarraData(xRow_CAD.Item("datademissao"), "I")
                    Call Nova_Linha()
                    mLinhas(ELmLinhas) = Space(36) + "Redução na Insalubridade porque a data da demissão " + wd + " foi neste ano"
                End If
                Call Nova_Linha()
                mLinhas(ELmLinhas) = Space(36) + "Insalubridade  = Insalubridade  X Meses Trab /  Meses"
                Call Nova_Linha()
                mLinhas(ELmLinhas) = Space(36) + Space(14 - Len(wwsNew(41))) + wwsNew(41) + " = " + Space(13 - Len(wwsNew(42))) + wwsNew(42) + "  X     " + Str(QtdDiasTrabMes) + "    /  " + Str(12)
            End If

        End If

' Every path, including the early exit, ends here so the trace push is undone.
fim:
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
        Exit Sub

    End Sub

    Sub EvitaDUP_FrmFunVT_Prepara()
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_EvitaDUP: EvitaDUP_Periculosidade_Proporcional"

        ' Both operation boxes start unchecked with the operation group enabled and the voucher
        ' group hidden.
        With FrmFunVTx
            .chkOperacao1.Checked = False
            .chkOperacao2.Checked = False
            .gbOperacao.Enabled = True
            .gb_Vales.Visible = False
            .cmdVoltar.Text = "Voltar para" + vbLf + vbLf + "Menu Principal"
        End With

        Call FrmRegSel_Original()
        FrmRegSelx.lblRegSel_Operacao.Text = "Seleção de Funcionários:  para VALE TRANSPORTE"

        ' The filter slots cleared below are 201-205, 211-213 and 215-219; slots 206-210 and 214
        ' keep whatever they held.
        FrmRegSel_Altera = 1
        mParaForm(201) = ""
        mParaForm(202) = ""
        mParaForm(203) = ""
        mParaForm(204) = ""
        mParaForm(205) = ""

        mParaForm(211) = ""
        mParaForm(212) = ""
        mParaForm(213) = ""

        mParaForm(215) = ""
        mParaForm(216) = ""
        mParaForm(217) = ""
        mParaForm(218) = ""
        mParaForm(219) = ""

        ' The list is filled before the form is shown, focus goes to it, and Configura_FrmRegSel
        ' runs only after the form is visible.
        Call Preenche_FrmRegSel()
        FrmRegSelx.Show()
        FrmRegSelx.ListRegs.Focus()

        Call Configura_FrmRegSel()

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
        Exit Sub

    End Sub

End Module
