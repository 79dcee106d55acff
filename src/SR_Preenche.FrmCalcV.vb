' Fills the FrmCalcVx screen with one employee's calculated payroll for the sheet in FolhaCALC:
' header labels from the employee row xRow_CAD and related lookups, movement lines in ListCalc and
' tax bases in ListTotais. Sums and subtotals come from the rows read by Leitura_TabTotal. The
' printed lines come from the rows read by Leitura_TABMOV, walked in four passes by sheet type,
' with a subtotal that may close a pass. Helpers hand back results through module-level globals:
' formatted numbers are read from wwsNew(1), zero-padded codes from CampoZero and dates from wd,
' so each must be used before the next helper call. xRow_CAD and the FolhaUSU values must be set
' before the call.
Partial Module SR_Preenche

    ''' <summary>
    ''' Writes only to the form and to shared globals. The Valor_* totals, FolhaCALC (set to
    ''' FolhaUSU when zero), ELww and mWW keep their values after return. The "Apenas Folha" and
    ''' "Apenas Férias" checkboxes filter both the totals and the printed lines, so changing either
    ''' one needs another call to refresh the screen.
    ''' </summary>
    Sub Preenche_FrmCalcV()

        ' Pushes this routine's name on the LocalPro trace stack. The matching pop at the end
        ' clamps the depth at zero, so any early exit added between them must also decrement
        ' ELLocal.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Prepara: Preenche_FrmCalcV"

        Dim i As Short
        Dim j As Short

        Dim k As Short
        Dim q As Short

        Dim o As Short
        Dim r As Short

        ' a1, a2, a3 and a6 take proventos, descontos, líquido and salary from the last vacation
        ' (type F) total row. a4 and a5 sum its two INSS bases across all F rows.
        Dim a1 As Long
        Dim a2 As Long
        Dim a3 As Long
        Dim a4 As Long
        Dim a5 As Long
        Dim a6 As Long

        ' a8, a9 and b1 take proventos, descontos and líquido from the last rescission total row
        ' of type R or B; they feed the rescission subtotal after pass 3.
        Dim a8 As Long
        Dim a9 As Long
        Dim b1 As Long

        ' Vacation-only FGTS base, summed over F total rows and shown in the vacation block of
        ' ListTotais.
        Dim Valor_Base_FGTS_RSC As Long

        ' Vacation-only IRRF base, summed over F total rows; the vacation block subtracts
        ' Valor_IRRF_Red_DEP from it.
        Dim Valor_Base_IRRF_S13 As Long

        Dim Texto_Verba As String = ""

        ' ELww counts the lines queued in mWW for verbas above 9900, which are listed after the
        ' main lines.
        ELww = 0

        ' mVerbas entries are fixed-width text read by position below: description from character
        ' 5, short text from 45, a "V" flag at 65 and the sign "+" or "-" at 66.
        If RTrim(mVerbas(1)) = "" Then Call Preenche_Matriz_TabVERBA()

        FrmCalcVx.lblNome2.Text = xRow_CAD("nome")

        ' p1 becomes 1 once any vacation movement is met; while it is 0, the filter checkboxes are
        ' hidden again after each printed line.
        p1 = 0

        ' Mode 1 opens the progress notice; the call with mode 2 near the end closes it.
        Call EvitaDUP_Aviso_em_Processamento(1, "Estamos lendo a Ficha Financeira e checando Afastamentos/Férias etc")

        FrmCalcVx.ListCalc.Items.Clear()
        FrmCalcVx.ListTotais.Items.Clear()

        FrmCalcVx.lblReg2.Text = Str(xRow_CAD("registro"))

        BarraData(xRow_CAD("dataadmissao"), "I")
        FrmCalcVx.lblDataAdm2.Text = wd

        ' Unless ww1(26) holds 2612, FolhaCALC is located again from the text of Frm400x.lbl405b.
        If ww1(26) <> 2612 Then
            Call Localiza_FolhaCALC(RTrim(Frm400x.lbl405b.Text))
        End If

        ' The sheet labels appear only when the sheet being shown differs from the user's current
        ' sheet.
        If FolhaCALC = FolhaUSU Then
            FrmCalcVx.lblFolha1.Visible = False
            FrmCalcVx.lblFolha2.Visible = False
        Else
            FrmCalcVx.lblFolha1.Visible = True
            FrmCalcVx.lblFolha2.Visible = True
        End If

        r = 0

        ' Dates are yyyymmdd strings, so comparing the first six characters compares year and
        ' month as text. For example, a dismissal on "20240315" against a sheet ending "20240331"
        ' gives "202403" <= "202403", and the date is shown. Hiding the absence labels here is
        ' undone later when absence days are found.
        If xRow_CAD("situacao") = "D" Then
            If Mid(xRow_CAD("datademissao"), 1, 6) <= Mid(FolhaUSU_DataF, 1, 6) Then
                r = 1
                FrmCalcVx.lblDataDem1.Visible = True
                FrmCalcVx.lblDataDem2.Visible = True
                BarraData(xRow_CAD("datademissao"), "I")
                FrmCalcVx.lblDataDem2.Text = wd
                FrmCalcVx.lblAfasta1.Visible = False
                FrmCalcVx.lblAfasta2.Visible = False
            Else
                FrmCalcVx.lblDataDem1.Visible = False
                FrmCalcVx.lblDataDem2.Visible = False
            End If
        Else
            FrmCalcVx.lblDataDem1.Visible = False
            FrmCalcVx.lblDataDem2.Visible = False
        End If

        ' mPara1 switches optional header lines: element 1 equal to "N" hides the branch labels,
        ' element 2 equal to "S" shows the cost centre, and element 3 equal to "S" shows the work
        ' location.
        If mPara1(1) = "N" Then
            FrmCalcVx.lblFilial1.Visible = False
            FrmCalcVx.lblFilial2.Visible = False
        Else
            FrmCalcVx.lblFilial1.Visible = True
            FrmCalcVx.lblFilial2.Visible = True
        End If

        ' The label shows the function code as CampoZero, filled by ZeroAntes with width 6,
        ' followed by the name; when the function is not found, the label keeps its previous text.
        Call Leitura_TabFuncao(xRow_CAD("funcaow"))
        If xtabFuncao.Rows.Count > 0 Then
            xRow_Funcao = xtabFuncao.Rows(0)
            Call ZeroAntes(xRow_CAD("funcaow"), 6)
            FrmCalcVx.lblFuncao2.Text = CampoZero + " = " + xRow_Funcao("nome")
        End If

        If mPara1(2) = "S" Then
            FrmCalcVx.lblCC1.Visible = True
            FrmCalcVx.lblCC2.Visible = True

            Call Leitura_TabCC("", xRow_CAD("centrocustow"), "")
            If xTabCC.Rows.Count > 0 Then
                xRow_CC = xTabCC.Rows(0)
                FrmCalcVx.lblCC2.Text = xRow_CAD("centrocustow") + " = " + xRow_CC("nome")
            Else
                FrmCalcVx.lblCC2.Text = xRow_CAD("centrocustow") + " = " + "NÃO ENCONTRADO"
            End If
        Else
            FrmCalcVx.lblCC1.Visible = False
            FrmCalcVx.lblCC2.Visible = False
        End If

        If mPara1(3) = "S" Then
            FrmCalcVx.lblLT1.Visible = True
            FrmCalcVx.lblLT2.Visible = True
            ' Leitura_TABTAB is called with empty arguments and reads its key from Acesso_TABTAB,
            ' so that global must be set first. A zero code is shown as not informed without any
            ' lookup.
            Acesso_TABTAB = xRow_CAD("localtrabalhow")
            If Acesso_TABTAB = 0 Then
                FrmCalcVx.lblLT2.Text = "?????? = " + "NÃO INFORMADO"
            Else
                Call Leitura_TABTAB("", "")
                If xTabTab.Rows.Count > 0 Then
                    xRow_TABTAB = xTabTab.Rows(0)
                    ZeroAntes(xRow_CAD("localtrabalhow"), 6)
                    FrmCalcVx.lblLT2.Text = CampoZero + " = " + xRow_TABTAB("nome")
                Else
                    ZeroAntes(xRow_CAD("localtrabalhow"), 6)
                    FrmCalcVx.lblLT2.Text = CampoZero + " = " + "NÃO ENCONTRADO"
                End If
            End If
        Else
            FrmCalcVx.lblLT1.Visible = False
            FrmCalcVx.lblLT2.Visible = False
        End If

        ' Vacations are looked up only for sheet type "N". Verifica_FERIAS fills ELFerias with the
        ' period count and mFeriasDatas(1) with the start date in characters 1-8 and the end date
        ' in 9-16. Only the first period is printed, with " + outra." added when there are more.
        If FolhaUSU_Tipo = "N" Then
            ELFerias = 0
            Call Verifica_FERIAS(FolhaCALC_DataI, FolhaCALC_DataF, "II")
            If ELFerias > 0 Then
                FrmCalcVx.lblFerias1.Visible = True
                FrmCalcVx.lblFerias2.Visible = True
                BarraData(Mid(mFeriasDatas(1), 1, 8), "I")
                wwsNew(1) = wd
                BarraData(Mid(mFeriasDatas(1), 9, 8), "I")
                wwsNew(2) = wd
                FrmCalcVx.lblFerias2.Text = Str(QtdDiasFerias) + " dias.   Período: " + wwsNew(1) + " a " + wwsNew(2)
                If ELFerias > 1 Then
                    FrmCalcVx.lblFerias2.Text = FrmCalcVx.lblFerias2.Text + " + outra."
                End If
            Else
                FrmCalcVx.lblFerias1.Visible = False
                FrmCalcVx.lblFerias2.Visible = False
            End If
        Else
            FrmCalcVx.lblFerias1.Visible = False
            FrmCalcVx.lblFerias2.Visible = False
        End If


        ' For the 13th-salary types "1" and "A", absences are counted from 1 January of the sheet
        ' year, so "20241101" becomes "20240101"; other types use the sheet's own dates.
        QtdDiasAfastaTotal = 0
        If FolhaUSU_Tipo = "1" Or FolhaUSU_Tipo = "A" Then
            Call Verifica_AFASTAMENTO(Mid(FolhaCALC_DataI, 1, 4) + "0101", FolhaCALC_DataF, "II")
        Else
            Call Verifica_AFASTAMENTO(FolhaCALC_DataI, FolhaCALC_DataF, "II")
        End If

        ww1(0) = 0

        ' mAFastaMotivo(1) holds the start date in characters 4-11 and the return date in 12-19,
        ' where "99999999" marks no return within the sheet. A total of one day gives the singular
        ' " dia".
        If QtdDiasAfastaTotal > 0 Then
            FrmCalcVx.lblAfasta1.Visible = True
            FrmCalcVx.lblAfasta2.Visible = True
            BarraData(Mid(mAFastaMotivo(1), 4, 8), "I")
            wwsNew(1) = wd
            BarraData(Mid(mAFastaMotivo(1), 12, 8), "I")
            wwsNew(2) = wd
            wwsNew(3) = " dia"
            If QtdDiasAfastaTotal > 1 Then
                wwsNew(3) = " dias"
            End If
            If FolhaUSU_Tipo = "1" Or FolhaUSU_Tipo = "A" Then
                ' The 13th-salary types print only the yearly day total, always with the plural
                ' "dias".
                FrmCalcVx.lblAfasta2.Text = Str(QtdDiasAfastaTotal) + " dias Afastados neste Ano"
            Else
                If Mid(mAFastaMotivo(1), 12, 8) = "99999999" Then
                    FrmCalcVx.lblAfasta2.Text = Str(QtdDiasAfastaTotal) + wwsNew(3) + ". Inicio:" + wwsNew(1) + " sem Retorno nesta Folha"
                Else
                    FrmCalcVx.lblAfasta2.Text = Str(QtdDiasAfastaTotal) + wwsNew(3) + ". Início:" + wwsNew(1) + " Retorno:" + wwsNew(2)
                End If
            End If
            If ELafasta > 1 Then
                FrmCalcVx.lblAfasta2.Text = FrmCalcVx.lblAfasta2.Text + " + outro."
            End If
        Else
            FrmCalcVx.lblAfasta1.Visible = False
            FrmCalcVx.lblAfasta2.Visible = False
        End If

        ' These totals are module-level, so they are reset here to drop the previous employee's
        ' values before the totals loop sums into them.
        Valor_TotalProventos = 0
        Valor_TotalDescontos = 0

        a8 = 0
        a9 = 0
        b1 = 0

        Valor_Liquido = 0
        Valor_Base_INSS_Limite = 0
        Valor_Base_INSS_semLimite = 0
        Valor_Base_INSS_Limite_13R = 0
        Valor_Base_INSS_semLimite_13R = 0

        Valor_Base_FGTS = 0
        Valor_Base_FGTS_13R = 0
        Valor_Base_FGTS_Militar = 0
        Valor_Base_FGTS_Acidente = 0

        Valor_Base_IRRF = 0
        Valor_Base_IRRF_13R = 0
        Valor_IRRF_Red_DEP = 0

        ' A zero FolhaCALC falls back to the user's sheet. The sequence used to read totals is
        ' FolhaUSU_SEQ only for the user's own sheet and 1 for any other.
        If FolhaCALC = 0 Then FolhaCALC = FolhaUSU
        ww1(1) = FolhaUSU_SEQ
        If FolhaCALC <> FolhaUSU Then ww1(1) = 1

        Call Leitura_TabTotal(Acesso_TabCAD, FolhaCALC, ww1(1), "", "")

        If xTabTOTAL.Rows.Count > 0 Then
            For i = 0 To xTabTOTAL.Rows.Count - 1
                xRow_TOTAL = xTabTOTAL.Rows(i)

                ' "Apenas Folha" drops type F and "Apenas Férias" keeps only F, so with both
                ' checked no row passes. A 13th-salary sheet keeps only rows of its own type, and
                ' any other sheet drops types "A" and "1".
                OK = 1
                If FrmCalcVx.chkApenasFolha.Checked = True Then
                    If xRow_TOTAL("folhatipo") = "F" Then
                        OK = 0
                    End If
                End If
                If FrmCalcVx.chkApenasFerias.Checked = True Then
                    If xRow_TOTAL("folhatipo") <> "F" Then
                        OK = 0
                    End If
                End If

                If FolhaUSU_Tipo = "A" Or FolhaUSU_Tipo = "1" Then
                    If xRow_TOTAL("folhatipo") <> FolhaUSU_Tipo Then
                        OK = 0
                    End If
                Else
                    If xRow_TOTAL("folhatipo") = "A" Or xRow_TOTAL("folhatipo") = "1" Then
                        OK = 0
                    End If
                End If

                If OK = 1 Then
                    ' Plain fields overwrite, so with several F rows the last one in table order
                    ' supplies a1, a2, a3 and a6, while the bases keep summing.
                    If xRow_TOTAL("folhatipo") = "F" Then
                        a1 = xRow_TOTAL("valor_proventos")
                        a2 = xRow_TOTAL("valor_descontos")
                        a3 = xRow_TOTAL("valor_liquido")
                        a4 = a4 + xRow_TOTAL("valor_base_inss2")
                        a5 = a5 + xRow_TOTAL("valor_base_inss1")
                        Valor_Base_FGTS_RSC = Valor_Base_FGTS_RSC + xRow_TOTAL("valor_base_fgts")
                        Valor_Base_IRRF_S13 = Valor_Base_IRRF_S13 + xRow_TOTAL("valor_base_irrf")
                        If Valor_Base_IRRF_S13 = 0 Then
                            Valor_IRRF_Red_DEP = 0
                        Else
                            Valor_IRRF_Red_DEP = xRow_TOTAL("valor_dep_irrf")
                        End If
                        a6 = xRow_TOTAL("valor_salario")
                    Else
                        ' A row of the sheet's own type sets the main proventos, descontos and
                        ' líquido that close pass 1.
                        If xRow_TOTAL("folhatipo") = FolhaUSU_Tipo Then
                            If FolhaUSU_Tipo = xRow_TOTAL("folhatipo") Then
                                Valor_TotalProventos = xRow_TOTAL("valor_proventos")
                                Valor_TotalDescontos = xRow_TOTAL("valor_descontos")
                                Valor_Liquido = xRow_TOTAL("valor_liquido")
                            End If
                        Else
                            ' R and B rows fill the rescission subtotal and add their 13th-salary
                            ' rescission bases from valor03, valor04, valor05 and valor07.
                            If xRow_TOTAL("folhatipo") = "R" Or xRow_TOTAL("folhatipo") = "B" Then
                                a8 = xRow_TOTAL("valor_proventos")
                                a9 = xRow_TOTAL("valor_descontos")
                                b1 = xRow_TOTAL("valor_liquido")
                                Valor_Base_INSS_semLimite_13R = Valor_Base_INSS_semLimite_13R + xRow_TOTAL("valor03")
                                Valor_Base_INSS_Limite_13R = Valor_Base_INSS_Limite_13R + xRow_TOTAL("valor04")
                                Valor_Base_FGTS_13R = Valor_Base_FGTS_13R + xRow_TOTAL("valor05")
                                Valor_Base_IRRF_13R = Valor_Base_IRRF_13R + xRow_TOTAL("valor07")
                            End If
                        End If
                        ' Own-type, R and B rows all add to the general bases, but the military
                        ' FGTS base (valor09) comes only from own-type rows. Valor_IRRF_Red_DEP is
                        ' shared with the F branch, so after the loop it holds the value from the
                        ' last row that set it, and both IRRF lines at the end subtract that one
                        ' value.
                        If xRow_TOTAL("folhatipo") = FolhaUSU_Tipo Or xRow_TOTAL("folhatipo") = "R" Or xRow_TOTAL("folhatipo") = "B" Then
                            Valor_Base_INSS_semLimite = Valor_Base_INSS_semLimite + xRow_TOTAL("valor_base_inss2")
                            Valor_Base_INSS_Limite = Valor_Base_INSS_Limite + xRow_TOTAL("valor_base_inss1")
                            Valor_Base_FGTS = Valor_Base_FGTS + xRow_TOTAL("valor_base_fgts")
                            Valor_Base_FGTS_Acidente = Valor_Base_FGTS_Acidente + xRow_TOTAL("valor_base_fgts_acidente")
                            If xRow_TOTAL("folhatipo") = FolhaUSU_Tipo Then
                                Valor_Base_FGTS_Militar = Valor_Base_FGTS_Militar + xRow_TOTAL("valor09")
                            End If
                            Valor_Base_IRRF = Valor_Base_IRRF + xRow_TOTAL("valor_base_irrf")
                            If Valor_Base_IRRF = 0 Then
                                Valor_IRRF_Red_DEP = 0
                            Else
                                Valor_IRRF_Red_DEP = xRow_TOTAL("valor_dep_irrf")
                            End If
                            ' Valor_Salario_Mes comes from the last own-type, R or B row in table
                            ' order.
                            Valor_Salario_Mes = xRow_TOTAL("valor_salario")
                        End If
                    End If
                End If
            Next
        End If


        If FolhaCALC = 0 Then FolhaCALC = FolhaUSU
        nTabMOV = 0
        ' Rows come ordered by type, verba and complement, so within each pass the lines print in
        ' verba order.
        Call Leitura_TABMOV(0, 0, Acesso_TabCAD, FolhaCALC, FolhaCALC, 0, "", 0, "", -1, "folhatipo, verba, complemento")

        If xTabMOV.Rows.Count > 0 Then
            ' Each pass keeps only one sheet type: pass 1 the user's type, pass 2 vacations "F",
            ' pass 3 rescission "R", pass 4 "B". A subtotal may follow passes 1, 2 and 3.
            For i = 1 To 4
                If i = 1 Then wwsNew(79) = FolhaUSU_Tipo
                If i = 2 Then wwsNew(79) = "F"
                If i = 3 Then wwsNew(79) = "R"
                If i = 4 Then wwsNew(79) = "B"
                For j = 0 To xTabMOV.Rows.Count - 1
                    xRow_MOV = xTabMOV.Rows(j)

                    OK = 1

                    ' For a 13th-salary sheet every other type is dropped, so passes 2 to 4 print
                    ' nothing.
                    If FolhaUSU_Tipo = "A" Or FolhaUSU_Tipo = "1" Then
                        If xRow_MOV("folhatipo") <> FolhaUSU_Tipo Then OK = 0
                    End If

                    ' Only movements with situacao "A" are listed, and only those whose folhaseq
                    ' equals FolhaUSU_SEQ.
                    If OK = 1 And xRow_MOV("folhatipo") = wwsNew(79) And xRow_MOV("situacao") = "A" Then

                        Acesso_TabVerba = xRow_MOV("verba")

                        If xRow_MOV("folhaseq") = FolhaUSU_SEQ Then

                            OK = 1

                            ' k = 161 asks for a separator line right after verba 161 of an "N"
                            ' sheet in the dismissal month; k = 1, set by a subtotal, asks for one
                            ' before the next line.
                            If xRow_MOV("verba") = 161 And xRow_MOV("folhatipo") = "N" And Mid(xRow_CAD("datademissao"), 1, 6) = Mid(FolhaUSU_DataI, 1, 6) Then k = 161

                            ' o = 1 marks a pending vacation subtotal. The close of pass 2 prints
                            ' that subtotal and clears o. p1 stays 1
                            ' for the rest of the call.
                            If xRow_MOV("folhatipo") = "F" Then p1 = 1 : o = 1

                            If FrmCalcVx.chkApenasFolha.Checked = True Then
                                If xRow_MOV("folhatipo") = "F" Then OK = 0
                            End If

                            If FrmCalcVx.chkApenasFerias.Checked = True Then
                                If xRow_MOV("folhatipo") <> "F" Then OK = 0
                            End If

                            ' The checkboxes are shown as soon as a matching row exists, and
                            ' hidden again below while no vacation row has been seen.
                            FrmCalcVx.chkApenasFerias.Visible = True
                            FrmCalcVx.chkApenasFolha.Visible = True

                            If OK = 1 Then

                                ' Non-vacation rows default to the "Folha" label, which is
                                ' replaced below for rescission and 13th-salary types.
                                If xRow_MOV("folhatipo") <> "F" Then
                                    wwsNew(51) = "Folha    - "
                                    If o = 1 Then
                                        If FrmCalcVx.chkApenasFolha.Checked = False Then
                                            Call PONTUA(a1, 2)
                                            wwsNew(41) = Space(12 - Len(wwsNew(1))) + wwsNew(1)
                                            Call PONTUA(a2, 2)
                                            wwsNew(42) = Space(12 - Len(wwsNew(1))) + wwsNew(1)
                                            FrmCalcVx.ListCalc.Items.Add(Space(49) + "----------  ----------")
                                            FrmCalcVx.ListCalc.Items.Add(Space(47) + wwsNew(41) + wwsNew(42))
                                            Call PONTUA(a3, 2)
                                            FrmCalcVx.ListCalc.Items.Add("****   Valor Liquido Férias = " + wwsNew(1))
                                            FrmCalcVx.ListCalc.Items.Add(Linha_Tracos_Duplos)
                                        End If
                                        o = 0
                                    End If
                                End If

                                ' CampoZero now holds the four-character verba code that starts
                                ' the line.
                                Call ZeroAntes(xRow_MOV("verba"), 4)

                                ' PONTUA leaves the value, formatted with two decimals, in
                                ' wwsNew(1).
                                Call PONTUA(xRow_MOV("valor"), 2)

                                ' The sign character at position 66 of the verba entry picks the
                                ' column: "+" goes to proventos (wwsNew(41)) and "-" to descontos
                                ' (wwsNew(42)). Each is right-aligned in 12 characters, so an
                                ' 8-character value gets 4 leading spaces.
                                If Mid(mVerbas(xRow_MOV("verba")), 66, 1) = "+" Then
                                    wwsNew(41) = Space(12 - Len(wwsNew(1))) + wwsNew(1)
                                    wwsNew(42) = Space(12)
                                Else
                                    If Mid(mVerbas(xRow_MOV("verba")), 66, 1) = "-" Then
                                        wwsNew(41) = Space(12)
                                        wwsNew(42) = Space(12 - Len(wwsNew(1))) + wwsNew(1)
                                    End If
                                End If

                                If xRow_MOV("folhatipo") = "F" Then wwsNew(51) = "FÉRIAS   - "
                                If xRow_MOV("folhatipo") = "R" Or xRow_MOV("folhatipo") = "B" Then
                                    wwsNew(51) = "RESCISÃO - "
                                    ' A rescission movement whose folha differs from the dismissal
                                    ' year-month is labelled as a complementary rescission; for
                                    ' example, folha 202404 against a dismissal "20240315", read
                                    ' as 202403.
                                    If xRow_MOV("folha") <> Val(Mid(xRow_CAD("datademissao"), 1, 6)) Then wwsNew(51) = "RESC.COMPL- "
                                End If
                                If xRow_MOV("folhatipo") = "A" Then wwsNew(51) = "13.Adiant - "
                                If xRow_MOV("folhatipo") = "1" Then wwsNew(51) = "13.Salario- "

                                If xRow_MOV("origem") = "C" Then wwsNew(52) = "Calculado"
                                If xRow_MOV("origem") = "4" Then wwsNew(52) = "Med Mater 6M"
                                If xRow_MOV("origem") = "M" Then wwsNew(52) = "Mov Digitado"
                                If xRow_MOV("origem") = "F" Then wwsNew(52) = "Mov Fixo"
                                If xRow_MOV("origem") = "A" Then wwsNew(52) = "Adiantamento"

                                ' For fixed movements, and for calculated vacation ones, usuario
                                ' padded to four digits is read as two two-digit parts: 312 gives
                                ' "0312" and the text " Parc:03/12". When the first part is 00,
                                ' the plain 20-character description is used.
                                If (xRow_MOV("origem") = "F" Or (xRow_MOV("origem") = "C" And xRow_MOV("folhatipo") = "F")) And xRow_MOV("usuario") > 0 Then
                                    Call ZeroAntes(xRow_MOV("usuario"), 4)
                                    If Val(Mid(CampoZero, 1, 2)) = 0 Then
                                        Texto_Verba = Mid(mVerbas(xRow_MOV("verba")), 5, 20)
                                    Else
                                        Texto_Verba = Mid(mVerbas(xRow_MOV("verba")), 5, 17) + " Parc:" + Mid(CampoZero, 1, 2) + "/" + Mid(CampoZero, 3, 2)
                                    End If
                                    If Mid(mVerbas(xRow_MOV("verba")), 65, 1) = "V" Then
                                        wwsNew(10) = Space(10)
                                    End If
                                Else

                                    ' Complement 0 uses the long description. On a 13th-salary
                                    ' sheet, verba 18 with complements 1, 3 and 4 gets fixed
                                    ' texts. Any other complement prefixes the short text with the
                                    ' complement name from mVerbasComplemento (code in characters
                                    ' 1-6, name from 10).
                                    If xRow_MOV("complemento") = 0 Then
                                        Texto_Verba = RTrim(Mid(mVerbas(Acesso_TabVerba), 5, 40))
                                    Else
                                        If FolhaUSU_Tipo = "1" And xRow_MOV("verba") = 18 And xRow_MOV("complemento") = 1 Then
                                            Texto_Verba = "Pensão Alimenticia do Adiantamento"
                                        Else
                                            If FolhaUSU_Tipo = "1" And xRow_MOV("verba") = 18 And xRow_MOV("complemento") = 3 Then
                                                Texto_Verba = "Emprestimo por Conta 13.Salário"
                                            Else
                                                If FolhaUSU_Tipo = "1" And xRow_MOV("verba") = 18 And xRow_MOV("complemento") = 4 Then
                                                    Texto_Verba = "Emprestimo por Conta 13.Salário em Dezembro"
                                                Else
                                                    Texto_Verba = RTrim(Mid(mVerbas(Acesso_TabVerba), 45, 20))
                                                    ' Complement 11 is tested inside the loop, so it
                                                    ' gets the "Compl.Ferias" prefix only when
                                                    ' ELselVerbasComplemento is at least 1; with no
                                                    ' match, the short text stays unprefixed.
                                                    For q = 1 To ELselVerbasComplemento
                                                        If xRow_MOV("complemento") = 11 Then
                                                            Texto_Verba = RTrim("Compl.Ferias") + " " + Texto_Verba
                                                            Exit For
                                                        Else
                                                            If Val(Mid(mVerbasComplemento(q), 1, 6)) = xRow_MOV("complemento") Then
                                                                Texto_Verba = RTrim(Mid(mVerbasComplemento(q), 10, 20)) + " " + Texto_Verba
                                                                Exit For
                                                            End If
                                                        End If
                                                    Next
                                                End If
                                            End If
                                        End If
                                    End If
                                End If

                                ' Without a quantity, the line is the code, the description padded
                                ' to 40, the two 12-character value columns, then sheet type and
                                ' origin. With a quantity, the description is cut to 28 and padded
                                ' to 30 so that a 10-character quantity column fits before the
                                ' values.
                                If xRow_MOV("qtd") = 0 Then
                                    Call ZeroAntes(xRow_MOV("verba"), 4)
                                    Texto_Verba = RTrim(Mid(Texto_Verba, 1, 40))
                                    ' Verbas above 9900 are also queued in mWW for the closing
                                    ' list and are kept out of the main list below; verba 9900
                                    ' itself goes to neither.
                                    If xRow_MOV("verba") > 9900 Then
                                        ELww = ELww + 1
                                        mWW(ELww) = CampoZero + " - " + Texto_Verba + Space(40 - Len(Mid(Texto_Verba, 1, 35))) + wwsNew(41) + wwsNew(42)
                                    End If
                                    ww1s = CampoZero + " - " + RTrim(Texto_Verba) + Space(40 - Len(RTrim(Texto_Verba))) + wwsNew(41) + wwsNew(42) + "    " + wwsNew(51) + wwsNew(52)
                                Else
                                    ' The quantity text read back from wwsNew(1) is cut to 10
                                    ' characters or right-aligned to 10.
                                    Call EvitaDUP_Imprimir_QTD_do_TABMOV()
                                    If Len(wwsNew(1)) > 10 Then
                                        wwsNew(1) = Mid(wwsNew(1), 1, 10)
                                    Else
                                        wwsNew(1) = Space(10 - Len(RTrim(wwsNew(1)))) + wwsNew(1)
                                    End If

                                    ' Fixed installment movements whose verba carries the "V" flag
                                    ' print a blank quantity.
                                    If xRow_MOV("origem") = "F" And xRow_MOV("usuario") > 0 And Mid(mVerbas(xRow_MOV("verba")), 65, 1) = "V" Then
                                        wwsNew(1) = Space(10)
                                    End If

                                    Call ZeroAntes(xRow_MOV("verba"), 4)
                                    If xRow_MOV("verba") > 9900 Then
                                        If xRow_MOV("verba") > 9900 Then
                                            ' In the quantity layout, queued lines get an "INFO="
                                            ' prefix.
                                            Texto_Verba = "INFO=" + Mid(Texto_Verba, 1, 35)
                                            ELww = ELww + 1
                                            mWW(ELww) = CampoZero + " - " + Texto_Verba + Space(40 - Len(Mid(Texto_Verba, 1, 35))) + wwsNew(41) + wwsNew(42)
                                        End If
                                    End If
                                    ww1s = CampoZero + " - " + Mid(RTrim(Texto_Verba), 1, 28) + Space(30 - Len(Mid(RTrim(Texto_Verba), 1, 28))) + wwsNew(1) + wwsNew(41) + wwsNew(42) + "    " + wwsNew(51) + wwsNew(52)
                                End If

                                If xRow_MOV("verba") < 9900 Then

                                    ' A separator goes before this line when a subtotal was just
                                    ' printed, or after it when it is verba 161 in the dismissal
                                    ' month.
                                    If k = 1 Then
                                        k = 0
                                        FrmCalcVx.ListCalc.Items.Add(Linha_Tracos)
                                    End If

                                    FrmCalcVx.ListCalc.Items.Add(ww1s)

                                    If k = 161 Then
                                        k = 0
                                        FrmCalcVx.ListCalc.Items.Add(Linha_Tracos)
                                    End If
                                End If

                                If p1 = 0 Then
                                    FrmCalcVx.chkApenasFerias.Visible = False
                                    FrmCalcVx.chkApenasFolha.Visible = False
                                End If

                            End If

                        End If

                    End If
                Next

                'FECHA FOLHA => FEREIAS => RESCISÃO => BRUTA
                If FrmCalcVx.chkApenasFerias.Checked = False And i = 1 Then
                    ' After pass 1, the main sheet subtotal comes from the totals table, not from
                    ' summing the printed lines, and it is skipped when "Apenas Férias" is
                    ' checked. k = 1 puts a separator before the next line.
                    If Valor_TotalProventos > 0 Or Valor_TotalDescontos > 0 Then
                        k = 1
                        Call PONTUA(Valor_TotalProventos, 2)
                        wwsNew(41) = Space(12 - Len(wwsNew(1))) + wwsNew(1)
                        Call PONTUA(Valor_TotalDescontos, 2)
                        wwsNew(42) = Space(12 - Len(wwsNew(1))) + wwsNew(1)
                        FrmCalcVx.ListCalc.Items.Add(Space(49) + "----------  ----------")
                        FrmCalcVx.ListCalc.Items.Add(Space(47) + wwsNew(41) + wwsNew(42))
                        Call PONTUA(Valor_Liquido, 2)
                        FrmCalcVx.ListCalc.Items.Add("****   Valor Liquido = " + wwsNew(1))
                    End If
                End If
                ' After pass 3 the rescission subtotal is printed, so any B lines from pass 4
                ' follow it.
                If i = 3 Then
                    If a8 > 0 Or a9 > 0 Then
                        k = 1
                        Call PONTUA(a8, 2)
                        wwsNew(41) = Space(12 - Len(wwsNew(1))) + wwsNew(1)
                        Call PONTUA(a9, 2)
                        wwsNew(42) = Space(12 - Len(wwsNew(1))) + wwsNew(1)
                        FrmCalcVx.ListCalc.Items.Add(Space(49) + "----------  ----------")
                        FrmCalcVx.ListCalc.Items.Add(Space(47) + wwsNew(41) + wwsNew(42))
                        Call PONTUA(b1, 2)
                        FrmCalcVx.ListCalc.Items.Add("****   Valor Liquido Rescisão = " + wwsNew(1))
                    End If
                End If
                ' After pass 2, unless "Apenas Folha" is checked, the vacation subtotal is printed
                ' from a1, a2 and a3.
                If FrmCalcVx.chkApenasFolha.Checked = False And i = 2 Then
                    If a1 > 0 Or a2 > 0 Then
                        Call PONTUA(a1, 2)
                        wwsNew(41) = Space(12 - Len(wwsNew(1))) + wwsNew(1)
                        Call PONTUA(a2, 2)
                        wwsNew(42) = Space(12 - Len(wwsNew(1))) + wwsNew(1)
                        FrmCalcVx.ListCalc.Items.Add(Space(49) + "----------  ----------")
                        FrmCalcVx.ListCalc.Items.Add(Space(47) + wwsNew(41) + wwsNew(42))
                        Call PONTUA(a3, 2)
                        FrmCalcVx.ListCalc.Items.Add("****   Valor Liquido Férias = " + wwsNew(1))
                    End If
                End If
                If i = 2 Then o = 0
            Next
            ' The bases panel appears when the main or rescission totals or the accident FGTS base
            ' are positive. Setting k = 1 then puts a separator before the vacation bases.
            If Valor_TotalProventos > 0 Or Valor_TotalDescontos > 0 Or a8 > 0 Or a9 > 0 Or Valor_Base_FGTS_Acidente > 0 Then
                k = 1
                Call PONTUA(Valor_Base_INSS_semLimite, 2)
                FrmCalcVx.ListTotais.Items.Add("Valor Base INSS sem Limite:" + Space(12 - Len(wwsNew(1))) + wwsNew(1))
                Call PONTUA(Valor_Base_INSS_Limite, 2)
                FrmCalcVx.ListTotais.Items.Add("Valor Base INSS com Limite:" + Space(12 - Len(wwsNew(1))) + wwsNew(1))
                Call PONTUA(Valor_Base_FGTS, 2)
                FrmCalcVx.ListTotais.Items.Add("Valor Base FGTS ..........:" + Space(12 - Len(wwsNew(1))) + wwsNew(1))
                If Valor_Base_FGTS_Acidente > 0 Then
                    Call PONTUA(Valor_Base_FGTS_Acidente, 2)
                    FrmCalcVx.ListTotais.Items.Add("Valor Base FGTS Acidente..:" + Space(12 - Len(wwsNew(1))) + wwsNew(1))
                End If
                If Valor_Base_FGTS_Militar > 0 Then
                    Call PONTUA(Valor_Base_FGTS_Militar, 2)
                    FrmCalcVx.ListTotais.Items.Add("Valor Base FGTS Militar...:" + Space(12 - Len(wwsNew(1))) + wwsNew(1))
                End If
                Call PONTUA(Valor_Base_IRRF, 2)
                FrmCalcVx.ListTotais.Items.Add("Valor Base IRRF ..........:" + Space(12 - Len(wwsNew(1))) + wwsNew(1))
                ' The dependant deduction is subtracted from the IRRF base for this second line.
                Call PONTUA(Valor_Base_IRRF - Valor_IRRF_Red_DEP, 2)
                FrmCalcVx.ListTotais.Items.Add("Valor Base IRRF-Dependente:" + Space(12 - Len(wwsNew(1))) + wwsNew(1))
                If Valor_Base_IRRF_13R > 0 Then
                    Call PONTUA(Valor_Base_IRRF_13R, 2)
                    FrmCalcVx.ListTotais.Items.Add("Valor Base IRRF 13.Resc...:" + Space(12 - Len(wwsNew(1))) + wwsNew(1))
                End If
                If Valor_Base_INSS_semLimite_13R > 0 Then
                    Call PONTUA(Valor_Base_INSS_semLimite_13R, 2)
                    FrmCalcVx.ListTotais.Items.Add("Valor Base INSS 13.Resc...:" + Space(12 - Len(wwsNew(1))) + wwsNew(1))
                End If
                If Valor_Base_INSS_Limite_13R > 0 Then
                    Call PONTUA(Valor_Base_INSS_Limite_13R, 2)
                    FrmCalcVx.ListTotais.Items.Add("Valor Base INSS 13.Resc-Li:" + Space(12 - Len(wwsNew(1))) + wwsNew(1))
                End If
                If Valor_Base_FGTS_13R > 0 Then
                    Call PONTUA(Valor_Base_FGTS_13R, 2)
                    FrmCalcVx.ListTotais.Items.Add("Valor Base FGTS 13.Resc...:" + Space(12 - Len(wwsNew(1))) + wwsNew(1))
                End If
                ' Str gives a leading space, so 44 hours gives " 44". The dots then bring the
                ' colon to column 27, like the other labels, as in "Valor Salário  44h........:".
                wwsNew(2) = "Valor Salário " + Str(xRow_CAD("horastrabw")) + "h"
                If Len(Str(xRow_CAD("horastrabw"))) = 2 Then wwsNew(2) = wwsNew(2) + ".........:"
                If Len(Str(xRow_CAD("horastrabw"))) = 3 Then wwsNew(2) = wwsNew(2) + "........:"
                If Len(Str(xRow_CAD("horastrabw"))) = 4 Then wwsNew(2) = wwsNew(2) + ".......:"
                Call PONTUA(Valor_Salario_Mes, 2)
                FrmCalcVx.ListTotais.Items.Add(wwsNew(2) + Space(12 - Len(wwsNew(1))) + wwsNew(1))
            End If

            ' Vacation bases are listed only outside the 13th-salary sheets, and only when a
            ' vacation total exists.
            If FolhaUSU_Tipo <> "A" And FolhaUSU_Tipo <> "1" Then
                If a1 > 0 Or a2 > 0 Then
                    If k = 1 Then FrmCalcVx.ListTotais.Items.Add(Linha_Tracos)
                    Call PONTUA(a4, 2)
                    FrmCalcVx.ListTotais.Items.Add("Val.Base INSS FÉRIAS s/Lim:" + Space(12 - Len(wwsNew(1))) + wwsNew(1))
                    Call PONTUA(a5, 2)
                    FrmCalcVx.ListTotais.Items.Add("Val.Base INSS FÉRIAS c/Lim:" + Space(12 - Len(wwsNew(1))) + wwsNew(1))
                    Call PONTUA(Valor_Base_FGTS_RSC, 2)
                    FrmCalcVx.ListTotais.Items.Add("Valor Base FGTS nas Férias:" + Space(12 - Len(wwsNew(1))) + wwsNew(1))
                    Call PONTUA(Valor_Base_IRRF_S13 - Valor_IRRF_Red_DEP, 2)
                    FrmCalcVx.ListTotais.Items.Add("Valor Base IRRF nas Férias:" + Space(12 - Len(wwsNew(1))) + wwsNew(1))
                    Call PONTUA(a6, 2)
                    FrmCalcVx.ListTotais.Items.Add("Valor Salário nas Ferias..:" + Space(12 - Len(wwsNew(1))) + wwsNew(1))
                End If
                ' Verifica_Outras_Fontes leaves its amount in Total; a positive value adds a note
                ' under the lines.
                Call Verifica_Outras_Fontes()
                If Total > 0 Then
                    FrmCalcVx.ListCalc.Items.Add("")
                    Call PONTUA(Total, 2)
                    FrmCalcVx.ListCalc.Items.Add("Observação: Funcionário com Outras Fontes neste mes no valor de R$ " + wwsNew(1))
                End If
            End If

        Else

            ' With no movement rows, the bases from the totals table still decide the message: an
            ' accident FGTS base first, then a military FGTS base, otherwise a note that nothing
            ' exists.
            If Valor_Base_FGTS_Acidente > 0 Then
                FrmCalcVx.ListCalc.Items.Add("**** Funcionário com Afastamento por Acidente - Apenas FGTS ****")
                Call PONTUA(Valor_Base_FGTS_Acidente, 2)
                FrmCalcVx.ListTotais.Items.Add("Valor Base FGTS Acidente..:" + Space(12 - Len(wwsNew(1))) + wwsNew(1))
            Else
                If Valor_Base_FGTS_Militar > 0 Then
                    FrmCalcVx.ListCalc.Items.Add("**** Funcionário com Afastamento por Serviço Militar - Apenas FGTS ****")
                    Call PONTUA(Valor_Base_FGTS_Militar, 2)
                    FrmCalcVx.ListTotais.Items.Add("Valor Base FGTS Serv Militar:" + Space(11 - Len(wwsNew(1))) + wwsNew(1))
                Else
                    FrmCalcVx.ListCalc.Items.Add("**** NENHUM REGISTRO PARA ESTE FUNCIONÁRIO ****")
                End If
            End If

        End If

        ' Queued lines for verbas above 9900 are listed after a line of 98 dashes.
        If ELww > 0 Then
            For i = 1 To ELww
                If i = 1 Then FrmCalcVx.ListCalc.Items.Add(StrDup(98, "-"))
                FrmCalcVx.ListCalc.Items.Add(mWW(i))
            Next
        End If

        Call EvitaDUP_Aviso_em_Processamento(2, "")

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

End Module
