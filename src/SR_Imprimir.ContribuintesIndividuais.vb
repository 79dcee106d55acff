' Builds a text listing of individual contributors' movements for a date range and opens it in the
' print form. Imprimir_CI_MOV reads the period and options from Frm400x and loads the movement
' rows in an order that suits the chosen grouping. Each row passes filters on status, period,
' selected registros and cnpj, and a kept row becomes one detail line in the shared mLinhas
' buffer. Parallel sets of Long accumulators hold subtotals by group, branch, CPF, registro and
' month plus a grand total. When a key differs from the previous kept row, the matching set is
' printed and zeroed before that row is written, so the output depends on rows arriving sorted by
' that key. After the loop the open totals and the movement count are written, the database is
' closed and the print form is shown.
Partial Module SR_Imprimir

    ''' <summary>
    ''' Takes its options from Frm400x labels and checkboxes, mPara1(1), QtdReg1_Filial and the
    ''' mselCI/ELselCI selection list, all set before the call. It leaves the report in mLinhas, its
    ''' header in Cabec0 to Cabec3, and the line count in ELmLinhas.
    ''' </summary>
    Public Sub Imprimir_CI_MOV()

        ' Pushes this routine's name onto the Declara.LocalPro trace stack. The pop at the end
        ' keeps ELLocal balanced for the caller.
        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "SR_Imprimir = Imprimir_CI_MOV"

        Dim ELI As Integer
        Dim QtdMovimentos As Integer
        Dim ESSECQtd As Short = 0
        ' Registro of the last printed row. It is 0 before the first one, which stops the T2 and
        ' registro subtotals from printing at the start.
        Dim ELRegistro As Long
        ' CHAVECPF and CHAVEFILIAL hold the keys of the last printed row; the group breaks compare
        ' the current row against them.
        Dim CHAVECPF As String = ""
        Dim CHAVEFILIAL As String = ""

        ' 1 when ISS is counted for the current row, 0 when it is shown as ***** and left out of
        ' every total.
        Dim RgFilial As Short = 0
        ' Passed to Leitura_tabcim: FolhaUSU when the requested period matches the FolhaUSU
        ' bounds, otherwise 0.
        Dim Flag_prim As Integer

        ' T2 totals belong to the current key group, which is registro plus branch when lbl407b
        ' starts with F and CPF otherwise. They print above a double-dash rule.
        Dim T2ValBru As Long
        Dim T2ValISS As Long
        Dim T2ValPens As Long
        Dim T2ValINSS As Long
        Dim T2ValIR As Long
        Dim T2ValLiq As Long

        ' Branch totals. Inside the loop they are flushed only when QtdReg1_Filial is above 1 and
        ' the grouping is by branch.
        Dim FilValBru As Long
        Dim FilValISS As Long
        Dim FilValPens As Long
        Dim FilValINSS As Long
        Dim FilValIR As Long
        Dim FilValLiq As Long

        ' CPF totals. They are flushed when QtdReg1_Filial is above 1 and the grouping is not by
        ' branch.
        Dim CPFValBru As Long
        Dim CPFValISS As Long
        Dim CPFValPens As Long
        Dim CPFValINSS As Long
        Dim CPFValIR As Long
        Dim CPFValLiq As Long

        ' Registro totals, flushed on a change of registro when QtdReg1_Filial is at most 1. Their
        ' lines carry a ** marker.
        Dim RegValBru As Long
        Dim RegValISS As Long
        Dim RegValPens As Long
        Dim RegValINSS As Long
        Dim RegValIR As Long
        Dim RegValLiq As Long

        ' Month totals, kept up to date always but printed only when chk408 is checked.
        Dim MesValBru As Long
        Dim MesValISS As Long
        Dim MesValPens As Long
        Dim MesValINSS As Long
        Dim MesValIR As Long
        Dim MesValLiq As Long

        ' Grand totals over every printed detail line. They are never reset.
        Dim TotValBru As Long
        Dim TotValISS As Long
        Dim TotValPens As Long
        Dim TotValINSS As Long
        Dim TotValIR As Long
        Dim TotValLiq As Long

        ' Net amount of the current row: gross minus ISS when it is counted, pension, INSS and
        ' IRRF.
        Dim RQ_BrutoCpf As Long

        Dim CHAVEDTI As String = ""
        Dim CHAVEDTF As String = ""
        ' RgFILTRO and RgFILTRO2 hold the period's start and end as yyyymmdd strings, the form
        ' they are given to EntreDatas in.
        Dim RgFILTRO As String
        Dim RgFILTRO2 As String

        ' Width for right-aligning the amount just formatted: 12 for the first five amounts and 13
        ' for net.
        Dim RQ_Linha1 As Integer

        ' Responde00 and Responde01 hold the results of the two EntreDatas calls. A row needs both
        ' to be DENTRO.
        Dim Responde00 As String
        Dim Responde01 As String

        Dim IND As Integer
        Dim IND_M As Integer

        ' Month of the last kept row, as characters 5 and 6 of datamov. It is empty until the
        ' first kept row arrives while chk408 is on.
        Dim CHAVEMES As String = ""


        Declara.db_Flag = 1

        ' Mode 1 shows the processing notice; the mode 2 call at the end removes it.
        Call EvitaDUP_Aviso_em_Processamento(1, "Preparando a Listagem do Movimento de Contribuintes Individuais")

        Flag_prim = 0

        ' The period label holds two dates, at characters 1 to 10 and 14 to 23. Each date goes
        ' through Texto_Numero, and its result is read back from CampoNumero.
        CHAVEDTI = Mid(Declara.Frm400x.lbl404b.Text, 1, 10)
        Texto_Numero(CHAVEDTI)
        CHAVEDTI = CampoNumero
        ' Rearranges the digits as if they were ddmmyyyy: Mid 5-8 gives the year, 3-4 the month
        ' and 1-2 the day. The result is yyyymmdd, so two bounds compare in date order as plain
        ' strings.
        RgFILTRO = Mid(CHAVEDTI, 5, 4) & Mid(CHAVEDTI, 3, 2) & Mid(CHAVEDTI, 1, 2)

        CHAVEDTF = Mid(Declara.Frm400x.lbl404b.Text, 14, 10)
        Texto_Numero(CHAVEDTF)
        CHAVEDTF = CampoNumero
        RgFILTRO2 = Mid(CHAVEDTF, 5, 4) & Mid(CHAVEDTF, 3, 2) & Mid(CHAVEDTF, 1, 2)
        ' The period must match both FolhaUSU_DataI and FolhaUSU_DataF exactly. A match on only
        ' one bound leaves Flag_prim at 0.
        If RgFILTRO = FolhaUSU_DataI And RgFILTRO2 = FolhaUSU_DataF Then
            Flag_prim = FolhaUSU
        End If

        ' The sort order passed here must match the breaks below. Every subtotal closes when its
        ' key differs from the previous kept row, so rows that share a key must be adjacent.
        Acesso_tabCIM = 0
        ' With mPara1(1) set to S, the first letter of lbl407b chooses between branch-CPF-date
        ' order (F) and CPF-date order (C). Without S, rows come in registro-date order.
        If UCase(mPara1(1)) = "S" Then

            If Mid(Declara.Frm400x.lbl407b.Text, 1, 1) = "F" Then
                Call Leitura_tabcim(Acesso_tabCIM, 0, Flag_prim, "filial, cpf, datamov")
            ElseIf Mid(Declara.Frm400x.lbl407b.Text, 1, 1) = "C" Then
                Call Leitura_tabcim(Acesso_tabCIM, 0, Flag_prim, "cpf, datamov")
            End If

        Else
            Call Leitura_tabcim(Acesso_tabCIM, 0, Flag_prim, "registro, datamov")
        End If

        ' Cabec2's first column title matches the first field of each detail line, which is the
        ' branch when mPara1(1) is S and the access number otherwise.
        Cabec0 = 0
        Cabec1 = "Listagem do Movimento de Contribuintes Individuais"

        If UCase(mPara1(1)) = "S" Then
            Cabec2 = "FILIAL"
        Else
            Cabec2 = "ACESSO"
        End If

        Cabec2 = Cabec2 & " CONTRIBUINTE--------- ---DATA---   -------------------------------- VALORES ------------------------------ CPF --------   CAT"
        Cabec3 = Space(43) & "   BRUTO       I S S    SEST/SENAT      INSS        IRRF      LIQUIDO"

        ' Resets the shared output buffer. Every line below is opened with Nova_Linha and then
        ' written to mLinhas(ELmLinhas).
        ELmLinhas = 0

        Acesso_tabCI = 0
        Call Leitura_tabci(0)
        ' With no movements only the message is shown. The closing blocks still run and print zero
        ' total lines and a count of 0.
        If xtabcim.Rows.Count = 0 Then
            Call MSGBOX_ROTINA("0500", "NENHUM MOVIMENTO ENCONTRADO")
        Else

            ' The progress bar takes the last index as its maximum and steps once per movement,
            ' whether the row is kept or dropped.
            Call Pbar1_Prepara(xtabcim.Rows.Count - 1)
            For IND = 0 To xtabcim.Rows.Count - 1
                Call Pbar1_Rotina()
                xRow_CIm = xtabcim.Rows(IND)

                ' ELI is the keep flag carried through four filters in order: status, period,
                ' registro selection and cnpj. Each later filter can only turn it off, never back
                ' on.
                ELI = 1
                If xRow_CIm.Item("situacao") = "D" Then
                    ELI = 0
                End If
                If ELI = 1 Then
                    ELI = 0
                    CHAVEDTI = xRow_CIm.Item("datamov")
                    ' Resultado is preset to III. The row stays only if EntreDatas sets it to
                    ' DENTRO, so any other value, including an unchanged III, drops the row.
                    Resultado = "III"
                    Call EntreDatas(CHAVEDTI, RgFILTRO, RgFILTRO2)
                    Responde00 = Resultado
                    CHAVEDTI = xRow_CIm.Item("datamov")
                    Resultado = "III"
                    Call EntreDatas(CHAVEDTI, RgFILTRO, RgFILTRO2)
                    Responde01 = Resultado
                    If Responde00 = "DENTRO" And Responde01 = "DENTRO" Then
                        ELI = 1
                    End If
                End If

                ' When a selection list exists (ELselCI above 0), a row stays only if the number
                ' in the first six characters of some mselCI entry equals its registro. With
                ' ELselCI at 0, every row passes this step.
                If ELI = 1 And ELselCI > 0 Then
                    ELI = 0
                    For IND_M = 1 To ELselCI
                        If Val(Mid(mselCI(IND_M), 1, 6)) = xRow_CIm.Item("registro") Then
                            ELI = 1
                            Exit For
                        End If
                    Next
                End If

                ' When chk406 is unchecked, only rows whose cnpj trims to "0" stay selected, so
                ' the others reach no group or month break. When it is checked, the earlier
                ' selection stands.
                If Declara.Frm400x.chk406.Checked = True Then
                ElseIf ELI = 1 Then
                    ELI = 0
                    If RTrim(xRow_CIm.Item("cnpj")) = "0" Then
                        ELI = 1
                    End If
                End If

                If ELI = 1 Then

                    ' RgFilial starts at 1 and drops to 0 only when both codes found below are
                    ' non-empty and differ.
                    RgFilial = 1
                    ' wwsNew(31) gets a code looked up through the contributor's registro, and
                    ' wwsNew(32) one looked up through the branch's cidade. For a null or 0 branch
                    ' both stay empty, so ISS stays counted.
                    wwsNew(31) = "" : wwsNew(32) = ""
                    ' w1s is the branch key for the T2 break, with null and 0 both normalised to
                    ' "0".
                    If xRow_CIm.IsNull("filial") Then
                        w1s = "0"
                    Else
                        If Trim(xRow_CIm.Item("filial")) = "0" Then
                            w1s = "0"
                        Else
                            w1s = xRow_CIm.Item("filial")
                            wwsNew(31) = ""
                            Call Leitura_TabREG(xRow_CIm.Item("registro"), "1", "62", "", "", "", "", "", "", "", "", "", "")
                            If xTabREG.Rows.Count > 0 Then
                                xRow_REG = xTabREG.Rows(0)
                                ' Characters 73 to 78 of the registro's comentario give the TABTAB
                                ' key. Val turns a non-numeric slice into 0.
                                Acesso_TABTAB = Val(Mid(xRow_REG.Item("comentario"), 73, 6))
                                Call Leitura_TABTAB("", "")
                                If xTabTab.Rows.Count > 0 Then
                                    xRow_TABTAB = xTabTab.Rows(0)
                                    wwsNew(31) = xRow_TABTAB.Item("codigo")
                                End If
                            End If
                            wwsNew(32) = ""
                            ' The branch row's cidade becomes the TABTAB key. If no branch row is
                            ' found, wwsNew(32) stays empty and ISS stays counted.
                            Call Leitura_TabFilial(xRow_CIm.Item("filial"))
                            If xTabFilial.Rows.Count > 0 Then
                                xRow_Filial = xTabFilial.Rows(0)
                                Acesso_TABTAB = xRow_Filial.Item("cidade")
                                Call Leitura_TABTAB("", "")
                                If xTabTab.Rows.Count > 0 Then
                                    xRow_TABTAB = xTabTab.Rows(0)
                                    wwsNew(32) = xRow_TABTAB.Item("codigo")
                                End If
                            End If
                        End If
                    End If

                    ' Examples: codes A and A keep ISS, A and B suppress it, and an empty code on
                    ' either side keeps it.
                    If wwsNew(31) <> "" And wwsNew(32) <> "" And wwsNew(31) <> wwsNew(32) Then
                        RgFilial = 0
                    End If

                    If xRow_CIm.Item("registro") = 939 Then
                        k = 1
                    End If

                    ' In branch mode, a change of registro or branch closes the T2 group; in the
                    ' other modes, a change of CPF does.
                    If Mid(Declara.Frm400x.lbl407b.Text, 1, 1) = "F" Then

                        If ELRegistro <> xRow_CIm.Item("registro") Or CHAVEFILIAL <> w1s Then
                            ' Nothing prints before the first kept row or when the group's gross
                            ' is 0. Each amount is zeroed right after it is formatted.
                            If ELRegistro > 0 And T2ValBru > 0 Then
                                Call Nova_Linha()
                                For IND_M = 1 To 6
                                    If IND_M = 1 Then
                                        ' PONTUA formats the amount and the line takes the text
                                        ' from wwsNew(1), padded with Space(12 - Len). An
                                        ' 8-character amount therefore gets 4 spaces. The 39
                                        ' leading spaces stand where a detail line has its code,
                                        ' name and date.
                                        Call PONTUA(T2ValBru, 2) : RQ_Linha1 = 12 : mLinhas(ELmLinhas) = Space(39) : T2ValBru = 0
                                    End If
                                    If IND_M = 2 Then
                                        Call PONTUA(T2ValISS, 2) : RQ_Linha1 = 12 : T2ValISS = 0
                                    End If
                                    If IND_M = 3 Then
                                        Call PONTUA(T2ValPens, 2) : RQ_Linha1 = 12 : T2ValPens = 0
                                    End If
                                    If IND_M = 4 Then
                                        Call PONTUA(T2ValINSS, 2) : RQ_Linha1 = 12 : T2ValINSS = 0
                                    End If
                                    If IND_M = 5 Then
                                        Call PONTUA(T2ValIR, 2) : RQ_Linha1 = 12 : T2ValIR = 0
                                    End If
                                    If IND_M = 6 Then
                                        Call PONTUA(T2ValLiq, 2) : RQ_Linha1 = 13 : T2ValLiq = 0
                                    End If
                                    mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(RQ_Linha1 - Len(wwsNew(1))) & wwsNew(1)
                                Next
                                ' The double-dash rule marks the end of a T2 group; the other
                                ' subtotals end with Linha_Tracos.
                                Call Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos_Duplos
                            End If
                            ESSECQtd = 0
                        End If

                    Else

                        If CHAVECPF <> xRow_CIm.Item("cpf") Then
                            ' The first kept row finds CHAVECPF empty, so no T2 line is printed
                            ' before it.
                            If Trim(CHAVECPF) <> "" Then
                                If T2ValBru > 0 Then
                                    Call Nova_Linha()
                                    For IND_M = 1 To 6
                                        If IND_M = 1 Then
                                            Call PONTUA(T2ValBru, 2) : RQ_Linha1 = 12 : mLinhas(ELmLinhas) = Space(39) : T2ValBru = 0
                                        End If
                                        If IND_M = 2 Then
                                            Call PONTUA(T2ValISS, 2) : RQ_Linha1 = 12 : T2ValISS = 0
                                        End If
                                        If IND_M = 3 Then
                                            Call PONTUA(T2ValPens, 2) : RQ_Linha1 = 12 : T2ValPens = 0
                                        End If
                                        If IND_M = 4 Then
                                            Call PONTUA(T2ValINSS, 2) : RQ_Linha1 = 12 : T2ValINSS = 0
                                        End If
                                        If IND_M = 5 Then
                                            Call PONTUA(T2ValIR, 2) : RQ_Linha1 = 12 : T2ValIR = 0
                                        End If
                                        If IND_M = 6 Then
                                            Call PONTUA(T2ValLiq, 2) : RQ_Linha1 = 13 : T2ValLiq = 0
                                        End If
                                        mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(RQ_Linha1 - Len(wwsNew(1))) & wwsNew(1)
                                    Next
                                    Call Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos_Duplos
                                End If
                            End If
                            ESSECQtd = 0
                        End If

                    End If

                End If

                ' Leitura_tabci(registro) must return at least one row, because Rows(0) is read
                ' without a count check. That row supplies the name, cpf and categoria of the
                ' detail line.
                If ELI = 1 Then
                    Acesso_tabCI = 0
                    Call Leitura_tabci(xRow_CIm.Item("registro"))
                    xRow_CI = xtabci.Rows(0)

                    If Declara.Frm400x.chk408.Checked = True Then
                        ' A change in characters 5 and 6 of datamov prints the TOTAL MES line.
                        ' Space(30) plus the nine-character label makes 39 characters, the same
                        ' prefix width as the other subtotals.
                        If Mid(xRow_CIm.Item("datamov"), 5, 2) <> CHAVEMES Then
                            Call Nova_Linha()
                            For IND_M = 1 To 6
                                If IND_M = 1 Then
                                    Call PONTUA(MesValBru, 2) : RQ_Linha1 = 12 : mLinhas(ELmLinhas) = Space(30) & "TOTAL MES" : MesValBru = 0
                                End If
                                If IND_M = 2 Then
                                    Call PONTUA(MesValISS, 2) : RQ_Linha1 = 12 : MesValISS = 0
                                End If
                                If IND_M = 3 Then
                                    Call PONTUA(MesValPens, 2) : RQ_Linha1 = 12 : MesValPens = 0
                                End If
                                If IND_M = 4 Then
                                    Call PONTUA(MesValINSS, 2) : RQ_Linha1 = 12 : MesValINSS = 0
                                End If
                                If IND_M = 5 Then
                                    Call PONTUA(MesValIR, 2) : RQ_Linha1 = 12 : MesValIR = 0
                                End If
                                If IND_M = 6 Then
                                    Call PONTUA(MesValLiq, 2) : RQ_Linha1 = 13 : MesValLiq = 0
                                End If
                                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(RQ_Linha1 - Len(wwsNew(1))) & wwsNew(1)
                            Next
                            Call Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos
                        End If
                        ' The month is stored on every kept row while chk408 is on, so the break
                        ' fires only on an actual change.
                        CHAVEMES = Mid(xRow_CIm.Item("datamov"), 5, 2)
                    End If

                    ' QtdReg1_Filial picks the second subtotal level: at most 1 gives registro
                    ' totals, and above 1 gives branch or CPF totals depending on the lbl407b
                    ' letter.
                    If QtdReg1_Filial <= 1 Then
                        If ELRegistro <> xRow_CIm.Item("registro") Then
                            If ELRegistro > 0 Then
                                ' No registro line is printed for a registro whose gross summed to
                                ' 0.
                                If RegValBru > 0 Then
                                    Call Nova_Linha()
                                    For IND_M = 1 To 6
                                        If IND_M = 1 Then
                                            ' Space(37) plus ** again makes a 39-character prefix,
                                            ' and the ** marks registro totals.
                                            Call PONTUA(RegValBru, 2) : RQ_Linha1 = 12 : mLinhas(ELmLinhas) = Space(37) & "**" : RegValBru = 0
                                        End If
                                        If IND_M = 2 Then
                                            Call PONTUA(RegValISS, 2) : RQ_Linha1 = 12 : RegValISS = 0
                                        End If
                                        If IND_M = 3 Then
                                            Call PONTUA(RegValPens, 2) : RQ_Linha1 = 12 : RegValPens = 0
                                        End If
                                        If IND_M = 4 Then
                                            Call PONTUA(RegValINSS, 2) : RQ_Linha1 = 12 : RegValINSS = 0
                                        End If
                                        If IND_M = 5 Then
                                            Call PONTUA(RegValIR, 2) : RQ_Linha1 = 12 : RegValIR = 0
                                        End If
                                        If IND_M = 6 Then
                                            Call PONTUA(RegValLiq, 2) : RQ_Linha1 = 13 : RegValLiq = 0
                                        End If
                                        mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(RQ_Linha1 - Len(wwsNew(1))) & wwsNew(1)
                                    Next
                                    Call Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos
                                End If
                            End If
                            ESSECQtd = 0
                        End If
                    Else
                        ' Branch totals apply when lbl407b starts with F; any other letter falls
                        ' to CPF totals.
                        If Mid(Declara.Frm400x.lbl407b.Text, 1, 1) = "F" Then
                            ' A row without a branch closes the running branch subtotal every time
                            ' one appears. CHAVEFILIAL is never empty after the first printed row,
                            ' because a missing branch is stored as "0".
                            If xRow_CIm.IsNull("filial") Then
                                If CHAVEFILIAL <> "" Then
                                    If FilValBru > 0 Then
                                        Call Nova_Linha()
                                        For IND_M = 1 To 6
                                            If IND_M = 1 Then
                                                Call PONTUA(FilValBru, 2) : RQ_Linha1 = 12 : mLinhas(ELmLinhas) = Space(39) : FilValBru = 0
                                            End If
                                            If IND_M = 2 Then
                                                Call PONTUA(FilValISS, 2) : RQ_Linha1 = 12 : FilValISS = 0
                                            End If
                                            If IND_M = 3 Then
                                                Call PONTUA(FilValPens, 2) : RQ_Linha1 = 12 : FilValPens = 0
                                            End If
                                            If IND_M = 4 Then
                                                Call PONTUA(FilValINSS, 2) : RQ_Linha1 = 12 : FilValINSS = 0
                                            End If
                                            If IND_M = 5 Then
                                                Call PONTUA(FilValIR, 2) : RQ_Linha1 = 12 : FilValIR = 0
                                            End If
                                            If IND_M = 6 Then
                                                Call PONTUA(FilValLiq, 2) : RQ_Linha1 = 13 : FilValLiq = 0
                                            End If
                                            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(RQ_Linha1 - Len(wwsNew(1))) & wwsNew(1)
                                        Next
                                        Call Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos
                                    End If
                                End If
                                ESSECQtd = 0
                            Else
                                ' This test compares CHAVEFILIAL with the raw filial value, while
                                ' the T2 break compares it with w1s.
                                If CHAVEFILIAL <> xRow_CIm.Item("filial") Then
                                    If CHAVEFILIAL <> "" Then
                                        If FilValBru > 0 Then
                                            Call Nova_Linha()
                                            For IND_M = 1 To 6
                                                If IND_M = 1 Then
                                                    Call PONTUA(FilValBru, 2) : RQ_Linha1 = 12 : mLinhas(ELmLinhas) = Space(39) : FilValBru = 0
                                                End If
                                                If IND_M = 2 Then
                                                    Call PONTUA(FilValISS, 2) : RQ_Linha1 = 12 : FilValISS = 0
                                                End If
                                                If IND_M = 3 Then
                                                    Call PONTUA(FilValPens, 2) : RQ_Linha1 = 12 : FilValPens = 0
                                                End If
                                                If IND_M = 4 Then
                                                    Call PONTUA(FilValINSS, 2) : RQ_Linha1 = 12 : FilValINSS = 0
                                                End If
                                                If IND_M = 5 Then
                                                    Call PONTUA(FilValIR, 2) : RQ_Linha1 = 12 : FilValIR = 0
                                                End If
                                                If IND_M = 6 Then
                                                    Call PONTUA(FilValLiq, 2) : RQ_Linha1 = 13 : FilValLiq = 0
                                                End If
                                                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(RQ_Linha1 - Len(wwsNew(1))) & wwsNew(1)
                                            Next
                                            Call Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos
                                        End If
                                    End If
                                    ESSECQtd = 0
                                End If
                            End If
                        Else
                            ' CPF totals close on a change of CPF. The first kept row finds
                            ' CHAVECPF empty and prints nothing.
                            If CHAVECPF <> xRow_CIm.Item("cpf") Then
                                If CHAVECPF <> "" Then
                                    If CPFValBru > 0 Then
                                        Call Nova_Linha()
                                        For IND_M = 1 To 6
                                            If IND_M = 1 Then
                                                Call PONTUA(CPFValBru, 2) : RQ_Linha1 = 12 : mLinhas(ELmLinhas) = Space(39) : CPFValBru = 0
                                            End If
                                            If IND_M = 2 Then
                                                Call PONTUA(CPFValISS, 2) : RQ_Linha1 = 12 : CPFValISS = 0
                                            End If
                                            If IND_M = 3 Then
                                                Call PONTUA(CPFValPens, 2) : RQ_Linha1 = 12 : CPFValPens = 0
                                            End If
                                            If IND_M = 4 Then
                                                Call PONTUA(CPFValINSS, 2) : RQ_Linha1 = 12 : CPFValINSS = 0
                                            End If
                                            If IND_M = 5 Then
                                                Call PONTUA(CPFValIR, 2) : RQ_Linha1 = 12 : CPFValIR = 0
                                            End If
                                            If IND_M = 6 Then
                                                Call PONTUA(CPFValLiq, 2) : RQ_Linha1 = 13 : CPFValLiq = 0
                                            End If
                                            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(RQ_Linha1 - Len(wwsNew(1))) & wwsNew(1)
                                        Next
                                        Call Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos
                                    End If
                                End If
                                ESSECQtd = 0
                            End If
                        End If
                    End If

                    If ELI = 1 Then
                        Call Nova_Linha()

                        ' The first field starts as the access number, zero-filled to 6 digits and
                        ' read from CampoZero. With mPara1(1) set to S it is replaced by the
                        ' branch, or by ?????? when the branch is null.
                        Call ZeroAntes(xRow_CIm.Item("acesso"), 6)
                        ESSECQtd = ESSECQtd + 1

                        ' BarraData formats datamov, and the detail line appends its result from
                        ' wd.
                        Call BarraData(xRow_CIm.Item("datamov"), "I")

                        If UCase(mPara1(1)) = "S" Then
                            If xRow_CIm.IsNull("filial") Then
                                CampoZero = "??????"
                            Else
                                Call ZeroAntes(Val(xRow_CIm.Item("filial")), 6)
                            End If
                        End If

                        ' Layout: the 6-character code, a dash, the name cut to 20 characters and
                        ' padded to 22, then the date. For example, a 15-character name gets 7
                        ' spaces.
                        mLinhas(ELmLinhas) = CampoZero & "-" & RTrim(Mid(xRow_CI.Item("nome"), 1, 20)) & Space(22 - Len(RTrim(Mid(xRow_CI.Item("nome"), 1, 20)))) & wd

                        ' Net builds up in RQ_BrutoCpf as the amounts are written. Example: gross
                        ' 1000, ISS 50, pension 20, INSS 110 and IRRF 15 give 805. With RgFilial
                        ' 0, the ISS column shows ***** and net is 855.
                        RQ_BrutoCpf = 0
                        For IND_M = 1 To 6

                            If IND_M = 1 Then
                                Call PONTUA(xRow_CIm.Item("valor"), 2)
                                RQ_Linha1 = 12
                                RQ_BrutoCpf = RQ_BrutoCpf + xRow_CIm.Item("valor")
                            End If

                            If IND_M = 2 Then
                                If RgFilial = 1 Then
                                    Call PONTUA(xRow_CIm.Item("valoriss"), 2)
                                    RQ_Linha1 = 12
                                    RQ_BrutoCpf = RQ_BrutoCpf - xRow_CIm.Item("valoriss")
                                Else
                                    ' ***** is right-aligned in the ISS column using the width of
                                    ' 12 left over from the gross step.
                                    wwsNew(1) = "*****"
                                End If
                            End If

                            If IND_M = 3 Then
                                Call PONTUA(xRow_CIm.Item("valorpensao"), 2)
                                RQ_Linha1 = 12
                                RQ_BrutoCpf = RQ_BrutoCpf - xRow_CIm.Item("valorpensao")
                            End If

                            If IND_M = 4 Then
                                Call PONTUA(xRow_CIm.Item("valorinss"), 2)
                                RQ_Linha1 = 12
                                RQ_BrutoCpf = RQ_BrutoCpf - xRow_CIm.Item("valorinss")
                            End If

                            If IND_M = 5 Then
                                Call PONTUA(xRow_CIm.Item("valorir"), 2)
                                RQ_Linha1 = 12
                                RQ_BrutoCpf = RQ_BrutoCpf - xRow_CIm.Item("valorir")
                            End If

                            If IND_M = 6 Then
                                Call PONTUA(RQ_BrutoCpf, 2)
                                RQ_Linha1 = 13
                            End If

                            ' Each amount is appended right-aligned to its column, 12 characters
                            ' wide and 13 for net, so the six columns together take 73 characters.
                            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(RQ_Linha1 - Len(wwsNew(1))) & wwsNew(1)
                        Next

                        ' The CPF comes from the contributor row. Str adds a leading space to a
                        ' non-negative categoria, so two spaces separate CPF and category.
                        Call Pontua_CNPJ_CEI_CPF_PIS(xRow_CI.Item("cpf"), "CPF")
                        mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "  " & wwsNew(1) & " " & Str(xRow_CI.Item("categoria"))

                        ' Keys are stored only after a kept row prints. Dropped rows never move
                        ' them, so the next kept row is compared with the last printed one.
                        ELRegistro = xRow_CIm.Item("registro")
                        CHAVECPF = xRow_CIm.Item("cpf")
                        If xRow_CIm.IsNull("filial") Then
                            CHAVEFILIAL = "0"
                        Else
                            CHAVEFILIAL = xRow_CIm.Item("filial")
                        End If

                        ' Every accumulator set gets the same amounts, with ISS added only when
                        ' RgFilial is 1. Each subtotal therefore equals the sum of its detail
                        ' lines.
                        T2ValBru = T2ValBru + xRow_CIm.Item("valor")
                        FilValBru = FilValBru + xRow_CIm.Item("valor")
                        RegValBru = RegValBru + xRow_CIm.Item("valor")
                        CPFValBru = CPFValBru + xRow_CIm.Item("valor")
                        TotValBru = TotValBru + xRow_CIm.Item("valor")
                        MesValBru = MesValBru + xRow_CIm.Item("valor")
                        If RgFilial = 1 Then
                            T2ValISS = T2ValISS + xRow_CIm.Item("valoriss")
                            FilValISS = FilValISS + xRow_CIm.Item("valoriss")
                            RegValISS = RegValISS + xRow_CIm.Item("valoriss")
                            CPFValISS = CPFValISS + xRow_CIm.Item("valoriss")
                            TotValISS = TotValISS + xRow_CIm.Item("valoriss")
                            MesValISS = MesValISS + xRow_CIm.Item("valoriss")
                        End If
                        T2ValPens = T2ValPens + xRow_CIm.Item("valorpensao")
                        FilValPens = FilValPens + xRow_CIm.Item("valorpensao")
                        RegValPens = RegValPens + xRow_CIm.Item("valorpensao")
                        CPFValPens = CPFValPens + xRow_CIm.Item("valorpensao")
                        TotValPens = TotValPens + xRow_CIm.Item("valorpensao")
                        MesValPens = MesValPens + xRow_CIm.Item("valorpensao")
                        T2ValINSS = T2ValINSS + xRow_CIm.Item("valorinss")
                        FilValINSS = FilValINSS + xRow_CIm.Item("valorinss")
                        RegValINSS = RegValINSS + xRow_CIm.Item("valorinss")
                        CPFValINSS = CPFValINSS + xRow_CIm.Item("valorinss")
                        TotValINSS = TotValINSS + xRow_CIm.Item("valorinss")
                        MesValINSS = MesValINSS + xRow_CIm.Item("valorinss")
                        T2ValIR = T2ValIR + xRow_CIm.Item("valorir")
                        FilValIR = FilValIR + xRow_CIm.Item("valorir")
                        RegValIR = RegValIR + xRow_CIm.Item("valorir")
                        CPFValIR = CPFValIR + xRow_CIm.Item("valorir")
                        TotValIR = TotValIR + xRow_CIm.Item("valorir")
                        MesValIR = MesValIR + xRow_CIm.Item("valorir")

                        ' The net sums follow the detail net: gross minus pension, INSS and IRRF
                        ' here, and ISS is taken off below when it is counted.
                        FilValLiq = FilValLiq + xRow_CIm.Item("valor") - xRow_CIm.Item("valorpensao") - xRow_CIm.Item("valorinss") - xRow_CIm.Item("valorir")
                        T2ValLiq = T2ValLiq + xRow_CIm.Item("valor") - xRow_CIm.Item("valorpensao") - xRow_CIm.Item("valorinss") - xRow_CIm.Item("valorir")
                        MesValLiq = MesValLiq + xRow_CIm.Item("valor") - xRow_CIm.Item("valorpensao") - xRow_CIm.Item("valorinss") - xRow_CIm.Item("valorir")
                        TotValLiq = TotValLiq + xRow_CIm.Item("valor") - xRow_CIm.Item("valorpensao") - xRow_CIm.Item("valorinss") - xRow_CIm.Item("valorir")
                        RegValLiq = RegValLiq + xRow_CIm.Item("valor") - xRow_CIm.Item("valorpensao") - xRow_CIm.Item("valorinss") - xRow_CIm.Item("valorir")
                        CPFValLiq = CPFValLiq + xRow_CIm.Item("valor") - xRow_CIm.Item("valorpensao") - xRow_CIm.Item("valorinss") - xRow_CIm.Item("valorir")
                        If RgFilial = 1 Then
                            T2ValLiq = T2ValLiq - xRow_CIm.Item("valoriss")
                            FilValLiq = FilValLiq - xRow_CIm.Item("valoriss")
                            MesValLiq = MesValLiq - xRow_CIm.Item("valoriss")
                            TotValLiq = TotValLiq - xRow_CIm.Item("valoriss")
                            RegValLiq = RegValLiq - xRow_CIm.Item("valoriss")
                            CPFValLiq = CPFValLiq - xRow_CIm.Item("valoriss")
                        End If
                        ' QtdMovimentos counts printed detail lines only, and is shown as the quantity on
                        ' the last line.
                        QtdMovimentos = QtdMovimentos + 1

                    End If

                End If

            Next

        End If

        ' Closes the last T2 group, which no following row broke. It is skipped when that group's
        ' gross is 0.
        If T2ValBru > 0 Then
            Call Nova_Linha()
            For IND_M = 1 To 6
                If IND_M = 1 Then
                    Call PONTUA(T2ValBru, 2) : RQ_Linha1 = 12 : mLinhas(ELmLinhas) = Space(39) : T2ValBru = 0
                End If
                If IND_M = 2 Then
                    Call PONTUA(T2ValISS, 2) : RQ_Linha1 = 12 : T2ValISS = 0
                End If
                If IND_M = 3 Then
                    Call PONTUA(T2ValPens, 2) : RQ_Linha1 = 12 : T2ValPens = 0
                End If
                If IND_M = 4 Then
                    Call PONTUA(T2ValINSS, 2) : RQ_Linha1 = 12 : T2ValINSS = 0
                End If
                If IND_M = 5 Then
                    Call PONTUA(T2ValIR, 2) : RQ_Linha1 = 12 : T2ValIR = 0
                End If
                If IND_M = 6 Then
                    Call PONTUA(T2ValLiq, 2) : RQ_Linha1 = 13 : T2ValLiq = 0
                End If
                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(RQ_Linha1 - Len(wwsNew(1))) & wwsNew(1)
            Next
            Call Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos_Duplos
        End If

        ' Closes the last month, which no change of month ever triggered.
        If Declara.Frm400x.chk408.Checked = True And CHAVEMES <> "" Then
            Call Nova_Linha()
            For IND_M = 1 To 6
                If IND_M = 1 Then
                    ' Unlike the month break inside the loop, these month amounts are printed
                    ' without being zeroed.
                    Call PONTUA(MesValBru, 2) : RQ_Linha1 = 12 : mLinhas(ELmLinhas) = Space(30) & "TOTAL MES"
                End If
                If IND_M = 2 Then
                    Call PONTUA(MesValISS, 2) : RQ_Linha1 = 12
                End If
                If IND_M = 3 Then
                    Call PONTUA(MesValPens, 2) : RQ_Linha1 = 12
                End If
                If IND_M = 4 Then
                    Call PONTUA(MesValINSS, 2) : RQ_Linha1 = 12
                End If
                If IND_M = 5 Then
                    Call PONTUA(MesValIR, 2) : RQ_Linha1 = 12
                End If
                If IND_M = 6 Then
                    Call PONTUA(MesValLiq, 2) : RQ_Linha1 = 13
                End If
                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(RQ_Linha1 - Len(wwsNew(1))) & wwsNew(1)
            Next
            Call Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos
        End If

        ' Prints the still-open registro or branch totals, chosen by the same QtdReg1_Filial test
        ' as in the loop.
        If QtdReg1_Filial <= 1 Then
            Call Nova_Linha()
            For IND_M = 1 To 6
                If IND_M = 1 Then
                    ' No ** marker here: the closing registro line uses a plain 39-space prefix.
                    Call PONTUA(RegValBru, 2) : RQ_Linha1 = 12 : mLinhas(ELmLinhas) = Space(39)
                End If
                If IND_M = 2 Then
                    Call PONTUA(RegValISS, 2) : RQ_Linha1 = 12
                End If
                If IND_M = 3 Then
                    Call PONTUA(RegValPens, 2) : RQ_Linha1 = 12
                End If
                If IND_M = 4 Then
                    Call PONTUA(RegValINSS, 2) : RQ_Linha1 = 12
                End If
                If IND_M = 5 Then
                    Call PONTUA(RegValIR, 2) : RQ_Linha1 = 12
                End If
                If IND_M = 6 Then
                    Call PONTUA(RegValLiq, 2) : RQ_Linha1 = 13
                End If
                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(RQ_Linha1 - Len(wwsNew(1))) & wwsNew(1)
            Next
            Call Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos
        Else
            ' Above 1, the closing line shows the branch totals whatever the lbl407b letter is.
            Call Nova_Linha()
            For IND_M = 1 To 6
                If IND_M = 1 Then
                    Call PONTUA(FilValBru, 2) : RQ_Linha1 = 12 : mLinhas(ELmLinhas) = Space(39)
                End If
                If IND_M = 2 Then
                    Call PONTUA(FilValISS, 2) : RQ_Linha1 = 12
                End If
                If IND_M = 3 Then
                    Call PONTUA(FilValPens, 2) : RQ_Linha1 = 12
                End If
                If IND_M = 4 Then
                    Call PONTUA(FilValINSS, 2) : RQ_Linha1 = 12
                End If
                If IND_M = 5 Then
                    Call PONTUA(FilValIR, 2) : RQ_Linha1 = 12
                End If
                If IND_M = 6 Then
                    Call PONTUA(FilValLiq, 2) : RQ_Linha1 = 13
                End If
                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(RQ_Linha1 - Len(wwsNew(1))) & wwsNew(1)
            Next
            Call Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos
        End If

        ' Grand total line over every printed detail line.
        Call Nova_Linha()
        For IND_M = 1 To 6
            If IND_M = 1 Then
                Call PONTUA(TotValBru, 2) : RQ_Linha1 = 12 : mLinhas(ELmLinhas) = Space(39)
            End If
            If IND_M = 2 Then
                Call PONTUA(TotValISS, 2) : RQ_Linha1 = 12
            End If
            If IND_M = 3 Then
                Call PONTUA(TotValPens, 2) : RQ_Linha1 = 12
            End If
            If IND_M = 4 Then
                Call PONTUA(TotValINSS, 2) : RQ_Linha1 = 12
            End If
            If IND_M = 5 Then
                Call PONTUA(TotValIR, 2) : RQ_Linha1 = 12
            End If
            If IND_M = 6 Then
                Call PONTUA(TotValLiq, 2) : RQ_Linha1 = 13
            End If

            ' Only on this line is a column widened to fit text longer than 12 or 13 characters.
            ' The full amount is kept, and the later columns move right.
            If Len(wwsNew(1)) > RQ_Linha1 Then
                RQ_Linha1 = Len(wwsNew(1))
            End If

            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(RQ_Linha1 - Len(wwsNew(1))) & wwsNew(1)
        Next

        Call Nova_Linha() : mLinhas(ELmLinhas) = ""

        ' Str adds a leading space before the count.
        Call Nova_Linha() : mLinhas(ELmLinhas) = "Quantidade de Movimento Individuais: " & Str(QtdMovimentos)

        ' Hands the buffered lines to the print form. The database is closed only after every read
        ' is finished.
        Call Preenche_FrmPrint(0, 0, "", "", "", "", "")

        Call ACCESS_DATABASE_ABRIR_FECHAR("FECHAR")
        Call BANCODADOS_FECHAR_2022("S", "S", "N")

        Call EvitaDUP_Aviso_em_Processamento(2, "")

        FrmPRINTx.Text = "Lannelor - Listagem do Movimento de Contribuintes Individuais"
        ' Titles the print form, shows it and brings it to the front.
        FrmPRINTx.Show() : FrmPRINTx.Activate() : FrmPRINTx.Focus()

        ' Pops the trace entry pushed at the start. The clamp stops ELLocal from going below 0.
        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0

    End Sub

End Module
