' Turns the entries of the fixed-movement form into fixed-width text rows and appends them to
' ListMovFixo. The routine first reads and checks the form, building each column in the shared wws
' slots. It then joins those slots into a row, and on an inclusion it adds one row for every
' combination of ListREG, ListCC, ListLT, ListFuncao, ListSindicato and ListVinculos. ELLocal and
' LocalPro work as a call-name stack that the routine pushes on entry and pops on each exit.
' Errors are reported through MSGBOX_ROTINA and the shared ERRO flag, and an "E" there stops the
' later steps.
#Region "NAMESPACES"
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.Environment
Imports System.ServiceModel
#End Region
Partial Module SR_Preenche

    Sub Preenche_ListMovFixo_daTela()
        ' Pushes this routine's name onto LocalPro; every exit path below decrements ELLocal and
        ' clamps it at zero so the stack stays balanced.
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Prepara = Preenche_ListMovFixo_daTela"
        ' wws(1) is fixed here and is written into each row after the ranges block.
        ELww = 0 : wws(1) = "00000000"
        If RTrim(FrmMFixox.lblVerba.Text) = "" Then
            ERRO = "E" : MSGBOX_ROTINA("2200", "VERBA NÃO INFORMADA")
            ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
            Exit Sub
        End If
        ' Verba column: the first 15 characters of the label are trimmed and padded with spaces to
        ' 17, so a 10-character name gets 7 trailing spaces.
        wws(2) = RTrim(Mid(FrmMFixox.lblVerba.Text, 1, 15)) + Space(17 - Len(RTrim(Mid(FrmMFixox.lblVerba.Text, 1, 15))))
        ' Both flags end as 12 characters ("Proporcional", or "Normal" plus six spaces) so the
        ' columns after them line up.
        wws(30) = "Mes Admissão: " : If FrmMFixox.chkAdmissao.Checked = True Then wws(30) = wws(30) + "Proporcional" Else wws(30) = wws(30) + "Normal      "
        wws(31) = "Na Rescisão: " : If FrmMFixox.chkDemissao.Checked = True Then wws(31) = wws(31) + "Proporcional" Else wws(31) = wws(31) + "Normal      "
        Dim ca, cb, cc, cd, ce, cf, cg, ch, ci, cj, ck, cl, cm, cn, co, cp As Integer


        ' Duplicate check: selecting each row in turn makes ListMovFixo.Text hold that row, and
        ' its first four characters are compared with the verba's. The warning shows on any match,
        ' but ERRO is set only when F10CliN is 690, so otherwise the duplicate is still added.
        For cj = 0 To FrmMFixox.ListMovFixo.Items.Count - 1
            FrmMFixox.ListMovFixo.SelectedIndex = cj
            If Mid(FrmMFixox.ListMovFixo.Text, 1, 4) = Mid(FrmMFixox.lblVerba.Text, 1, 4) Then
                MSGBOX_ROTINA("1701", "")
                If F10CliN = 690 Then ERRO = "E"
                Exit For
            End If
        Next

        ' ERRO is not cleared before the duplicate check, so an "E" already held from earlier also
        ' stops the routine here.
        If ERRO = "E" Then
            ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
            Exit Sub
        End If


        ' "99/9999", or no end typed, marks an open-ended period.
        If FrmMFixox.txtDataFinal.Text = "99/9999" Or RTrim(FrmMFixox.txtDataFinal.Text) = "" Then
            wws(3) = "Tempo " : wws(4) = "Indeterminado"
        Else
            ' Closed period: characters 4 to 10 of the start date come first, then " a ", then the
            ' typed end. CampoNumero is read as two month digits and four year digits, giving
            ' "MM/AAAA" plus two spaces.
            wws(3) = Mid(FolhaUSU_DataI_Barras, 4, 7) + " a "
            Call Texto_Numero(FrmMFixox.txtDataFinal.Text)
            wws(4) = Mid(CampoNumero, 1, 2) + "/" + Mid(CampoNumero, 3, 4) + "  "
        End If

        ' Column by unit: "V" verbas show an amount with two decimals, prefixed " R$ ", or " %% "
        ' when chkPercentual is ticked; other verbas show the number right-aligned in 10 after
        ' "Qtd ".
        If xRow_Verba("unidade") = "V" Then
            Call Texto_Numero(FrmMFixox.txtValor.Text)
            Call PONTUA(Val(CampoNumero), 2)
            ' A million or more loses its thousands dots, so it still fits the 10 columns.
            If Len(wwsNew(1)) > 10 Then wwsNew(1) = Replace(wwsNew(1), ".", "")
            If FrmMFixox.chkPercentual.Checked = False Then
                ' The formatted amount is right-aligned in 10 characters. Text longer than that
                ' is kept whole, with no padding.
                wws(5) = " R$ " + Space(Math.Max(0, 10 - Len(wwsNew(1)))) + wwsNew(1)
            Else
                wws(5) = " %% " + Space(Math.Max(0, 10 - Len(wwsNew(1)))) + wwsNew(1)
            End If

        Else
            Call Texto_Numero(FrmMFixox.txtValor.Text)
            wws(5) = "Qtd " + Space(10 - Len(CampoNumero)) + CampoNumero

        End If

        ' Takes the first checked vacation option and selects it, so the list's Text holds it.
        ' Exit For keeps cc at 0 or 1, and cc = 0 later raises message 1002.
        For cb = 0 To FrmMFixox.ListMovFixo_FERIAS.Items.Count - 1
            If FrmMFixox.ListMovFixo_FERIAS.GetItemCheckState(cb) = CheckState.Checked Then
                FrmMFixox.ListMovFixo_FERIAS.SelectedIndex = cb
                cc += 1
                If cc = 1 Then
                    cd = cb
                End If
                Exit For
            End If
        Next
        ' Only the first character of the selected option goes into the row.
        wws(6) = " Nas Ferias:" + RTrim(Mid(FrmMFixox.ListMovFixo_FERIAS.Text, 1, 1))

        ' The leave option gets the same first-checked search, counted in ck.
        For ca = 0 To FrmMFixox.ListMovFixo_AFASTA.Items.Count - 1
            If FrmMFixox.ListMovFixo_AFASTA.GetItemCheckState(ca) = CheckState.Checked Then
                FrmMFixox.ListMovFixo_AFASTA.SelectedIndex = ca
                ck += 1
                If ck = 1 Then
                    cf = ca
                End If
                Exit For
            End If
        Next

        ' chkTudoFerias overrides the chosen vacation option with code 9.
        If FrmMFixox.chkTudoFerias.Checked = True Then
            wws(6) = " Nas Ferias:9"
        End If

        wws(7) = " Se Afastado:" + RTrim(Mid(FrmMFixox.ListMovFixo_AFASTA.Text, 1, 1)) + " "

        ' Clears ERRO so only the checks below decide whether rows are built; if both options are
        ' missing, only the vacation message is shown.
        ERRO = ""
        If cc <> 1 Then MSGBOX_ROTINA("1002", "Opção Quando o Funcionário estiver de FÉRIAS") : ERRO = "E"
        If ck <> 1 And ERRO <> "E" Then MSGBOX_ROTINA("1002", "Opção Quando o Funcionário estiver de AFASTADO") : ERRO = "E"

        If ERRO <> "E" Then
            ' With chkTempo unticked, the end is checked as a month/year through Data_Teste when
            ' chkData is ticked, or must be non-zero when chkQTD is ticked.
            If FrmMFixox.chkTempo.Checked = False Then
                If FrmMFixox.chkData.Checked Then
                    Call Data_Teste(FrmMFixox.txtDataFinal.Text, "MMAAAA")
                Else
                    If FrmMFixox.chkQTD.Checked Then
                        If Val(FrmMFixox.txtDataFinal.Text) = 0 Then
                            ERRO = "E" : MSGBOX_ROTINA("2251", "DATA FINAL") : FrmMFixox.txtQTD.Focus()
                            ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
                            Exit Sub
                        End If
                    End If
                End If
            End If
        End If

        If ERRO <> "E" Then
            Call Texto_Numero(FrmMFixox.txtValor.Text)
            ' A zero value or quantity needs explicit confirmation; No is the default button, and
            ' anything but Yes leaves without adding a row.
            If Val(CampoNumero) = 0 Then
                Resposta = MsgBox("Valor ou QTD = ZERO.    CONFIRME COM CUIDADO", vbQuestion + vbYesNo + vbDefaultButton2, "Mensagem 10219 - MOV FIXO - VALOR/QTD ZERADO")
                If Resposta <> vbYes Then
                    ERRO = "E" : FrmMFixox.txtValor.Focus()
                    ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
                    Exit Sub
                End If
            End If
        End If

        If ERRO <> "E" Then

            ' Default zero codes for the five group columns, used as they stand on the
            ' non-inclusion path.
            wws(11) = "000000          "
            wws(12) = "000000"
            wws(13) = "000000" : wws(14) = "000000" : wws(15) = "00"

            ' On inclusion the filter columns come from the labels, and an empty label becomes the
            ' widest range, such as "000 a 999" for age.
            If Opcao = "MOV_FIXO_INCLUSAO" Then
                If RTrim(FrmMFixox.lbldatanascimento.Text) = "" Then
                    wws(21) = "11/11/1111 a 99/99/9999"
                Else
                    wws(21) = FrmMFixox.lbldatanascimento.Text
                End If

                If RTrim(FrmMFixox.lblIdade.Text) = "" Then
                    wws(22) = "000 a 999"
                Else
                    wws(22) = Mid(FrmMFixox.lblIdade.Text, 1, 9)
                End If

                If RTrim(FrmMFixox.lblDataAdmissao.Text) = "" Then
                    wws(23) = "11/11/1111 a 99/99/9999"
                Else
                    wws(23) = FrmMFixox.lblDataAdmissao.Text
                End If

                If RTrim(FrmMFixox.lblTempoTrabalho.Text) = "" Then
                    wws(24) = "000 a 999"
                Else
                    wws(24) = Mid(FrmMFixox.lblTempoTrabalho.Text, 1, 9)
                End If

                ' ZeroAntes with 2 fills CampoZero, which is read back as two-digit counts for
                ' quantity and processed installments.
                Call ZeroAntes(Val(FrmMFixox.txtQTD.Text), 2)
                wws(25) = CampoZero
                Call ZeroAntes(Val(FrmMFixox.txtQtdParcelas_Processadas.Text), 2)
                wws(26) = CampoZero


                If RTrim(FrmMFixox.lblSalBase.Text) = "" Then
                    wws(27) = "        0,00 a 9.999.999,99"
                Else
                    wws(27) = FrmMFixox.lblSalBase.Text
                End If

                ' Upper bounds for the nested loops; an empty list is clamped to 0 so its loop
                ' still runs once with a zero code. ca and cf are reused here, overwriting the
                ' indices found above.
                ca = FrmMFixox.ListREG.Items.Count - 1 : If ca < 0 Then ca = 0
                ce = FrmMFixox.ListCC.Items.Count - 1 : If ce < 0 Then ce = 0
                cg = FrmMFixox.ListLT.Items.Count - 1 : If cg < 0 Then cg = 0
                cf = FrmMFixox.ListFuncao.Items.Count - 1 : If cf < 0 Then cf = 0
                ch = FrmMFixox.ListSindicato.Items.Count - 1 : If ch < 0 Then ch = 0
                ci = FrmMFixox.ListVinculos.Items.Count - 1 : If ci < 0 Then ci = 0
                If FrmMFixox.chkFilial.Checked = True Then
                    wws(32) = Mid(FrmMFixox.lblFilial.Text, 1, 4) + Mid(FrmMFixox.lblFilial.Text, 5, 2)
                Else : wws(32) = "000000"

                End If

                ' One row per combination: with 2 ListREG items, 3 ListCC items and the other
                ' lists empty, 2 × 3 × 1 × 1 × 1 × 1 = 6 rows are added.
                For cd = 0 To ca
                    If FrmMFixox.ListREG.Items.Count > 0 Then
                        FrmMFixox.ListREG.SelectedIndex = cd
                        wws(10) = Mid(FrmMFixox.ListREG.Text, 1, 8) + " "
                    Else
                        wws(10) = "00000000 "
                    End If
                    For cl = 0 To ce
                        If FrmMFixox.ListCC.Items.Count > 0 Then
                            FrmMFixox.ListCC.SelectedIndex = cl
                            wws(11) = RTrim(Mid(FrmMFixox.ListCC.Text, 1, 16))
                            ' A cost-center text starting with six zeros collapses to "000000",
                            ' and every value is then padded to 16.
                            If Mid(wws(11), 1, 6) = "000000" Then
                                wws(11) = "000000"
                            End If
                            If Len(wws(11)) < 16 Then wws(11) = wws(11) + Space(16 - Len(wws(11)))
                        Else
                            wws(11) = "000000          "
                        End If
                        For cm = 0 To cg
                            If FrmMFixox.ListLT.Items.Count > 0 Then
                                FrmMFixox.ListLT.SelectedIndex = cm : wws(12) = Mid(FrmMFixox.ListLT.Text, 1, 6)
                                ' An LT code whose numeric value is zero is normalised to
                                ' "000000".
                                If Val(wws(12)) = 0 Then
                                    wws(12) = "000000"
                                End If
                            Else
                                wws(12) = "000000"
                            End If
                            For cn = 0 To cf
                                If FrmMFixox.ListFuncao.Items.Count > 0 Then
                                    FrmMFixox.ListFuncao.SelectedIndex = cn : wws(13) = Mid(FrmMFixox.ListFuncao.Text, 1, 6)
                                Else
                                    wws(13) = "000000"
                                End If
                                For co = 0 To ch
                                    If FrmMFixox.ListSindicato.Items.Count > 0 Then
                                        FrmMFixox.ListSindicato.SelectedIndex = co : wws(14) = Mid(FrmMFixox.ListSindicato.Text, 1, 6)
                                    Else
                                        wws(14) = "000000"
                                    End If
                                    For cp = 0 To ci
                                        If FrmMFixox.ListVinculos.Items.Count > 0 Then
                                            FrmMFixox.ListVinculos.SelectedIndex = cp : wws(15) = Mid(FrmMFixox.ListVinculos.Text, 1, 3)
                                        Else
                                            wws(15) = "000"
                                        End If
                                        ' The row joins the slots in fixed columns: ListCC padded
                                        ' to 17, LT, function and union to 7, and link to 3. The
                                        ' ranges, counts, salary range, admission and termination
                                        ' flags and filial follow.
                                        FrmMFixox.ListMovFixo.Items.Add(wws(2) + "  Periodo: " + wws(3) + wws(4) + wws(5) + wws(6) + wws(7) + wws(10) + RTrim(wws(11)) + Space(17 - Len(RTrim(wws(11)))) + RTrim(wws(12)) + Space(7 - Len(RTrim(wws(12)))) + RTrim(wws(13)) + Space(7 - Len(RTrim(wws(13)))) + RTrim(wws(14)) + Space(7 - Len(RTrim(wws(14)))) + RTrim(wws(15)) + Space(3 - Len(RTrim(wws(15)))) + wws(21) + " " + wws(22) + " " + wws(23) + " " + wws(24) + "   " + wws(1) + "  " + wws(25) + "  " + wws(26) + "  " + wws(27) + "  " + wws(30) + "  " + wws(31) + "  " + wws(32))
                                    Next
                                Next
                            Next
                        Next
                    Next
                Next
            Else
                ' Outside inclusion a single row is added. wws(10), wws(21) to wws(27) and wws(32)
                ' are not set on this path, so they carry whatever those shared slots already
                ' hold.
                FrmMFixox.ListMovFixo.Items.Add(wws(2) + "  Periodo: " + wws(3) + wws(4) + wws(5) + wws(6) + wws(7) + wws(10) + RTrim(wws(11)) + Space(17 - Len(RTrim(wws(11)))) + RTrim(wws(12)) + Space(7 - Len(RTrim(wws(12)))) + RTrim(wws(13)) + Space(7 - Len(RTrim(wws(13)))) + RTrim(wws(14)) + Space(7 - Len(RTrim(wws(14)))) + RTrim(wws(15)) + Space(3 - Len(RTrim(wws(15)))) + wws(21) + " " + wws(22) + " " + wws(23) + " " + wws(24) + "   " + wws(1) + "  " + wws(25) + "  " + wws(26) + "  " + wws(27) + "  " + wws(30) + "  " + wws(31) + "  " + wws(32))
            End If

        End If
        ' Pops the name pushed on entry.
        ELLocal -= 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
