' Queues manual eSocial remittance records for one layout, taken from the first four characters of
' Frm400x.lbl405b. For that layout it walks the matching source rows and calls Gravacao_TabeSocial
' once per item: selected workers and contractors, branches or service takers, pay codes, cost
' centres, job functions, schedules, processes, or workers' occurrence records. Before each write
' it calls Preenche_eSocial_ID_Inicial with the layout and the item's key, then passes wwsNew(1)
' as the first argument of the write. Data moves through module-level globals: selection arrays
' and their counts, row holders such as xRow_CAD and xRow_REG, and scratch fields like CampoZero,
' wd, w1s, w2s, ERRO and Resposta, each overwritten in call order. The running count wtp picks
' which closing summary is shown.
Partial Module SR_Gravacao
    ''' <summary>
    ''' The method opens with an ELLocal/LocalPro push and closes with the matching pop. The
    ''' per-layout blocks after the main If/ElseIf chain are separate Ifs, so some layouts run
    ''' through both. For example, 2210 goes through the worker loop in the chain and then through
    ''' its own accident block, and 2306 goes through the worker loop and then its own contractor
    ''' block.
    ''' </summary>
    Public Sub Gravacao_eSocial_Remessa_Manual()
        ' This pushes a trace entry naming this routine onto LocalPro; the decrement at the end
        ' pops it again.
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_eSocial_Remessa_Manual"
        ' By default the date part of every "letter=date" operation string is HojeInvertido. Some
        ' layouts replace it just below.
        Dim wHJ As String = HojeInvertido
        Dim j As Short
        Dim ix As Short
        Dim i As Short
        Dim wtp As Short

        ' The layout is re-read from the label at the end of each worker, because the worker loop
        ' can switch xLayout to 2300 or 2399 for a single worker.
        Dim xLayout As String = Mid(Frm400x.lbl405b.Text, 1, 4)
        ' For these layouts the date comes from Frm400x.lbl410b instead of today. The numeric
        ' field filled by Texto_NumeroTotal is rearranged as characters 5–8, then 3–4, then 1–2,
        ' so "ABCDEFGH" becomes "EFGHCDAB".
        If xLayout = "2205" Or xLayout = "2206" Or xLayout = "2306" Or xLayout = "2210" Then
            Call Texto_NumeroTotal(Frm400x.lbl410b.Text)
            wHJ = Mid(Lannelor.CampoNumero, 5, 4) + Mid(Lannelor.CampoNumero, 3, 2) + Mid(Lannelor.CampoNumero, 1, 2)
        End If
        ' db_Flag is set before the first read or write so that every call below runs with it at
        ' 1.
        db_Flag = 1
        Call EvitaDUP_Aviso_em_Processamento(1, "Gravação de Remessa Manual para o eSocial")

        ' This branch covers the per-worker layouts. It loops over the ELselREG selected
        ' registrations in mselREG, then, except for 2306, queues the contractors in mCI.
        If xLayout = "1200" Or xLayout = "1210" Or xLayout = "1280" Or xLayout = "2190" Or xLayout = "2200" Or xLayout = "2205" Or xLayout = "2206" Or xLayout = "2210" Or xLayout = "2298" Or xLayout = "2299" Or xLayout = "2306" Then

            Call EvitaDUP_Aviso_em_Processamento(1, "Montando os Arquivos XML de Remessa S1200")
            ' The progress bar is sized by ELCAD, while the loop runs ELselREG times.
            Call Pbar1_Prepara(ELCAD)
            For ix = 1 To ELselREG
                Call Pbar1_Rotina()
                ' This loads the worker row into xRow_CAD. Every check below reads xRow_CAD, so
                ' this must come before them.
                Call Leitura_TABCAD_1REG(mselREG(ix))
                ' Each worker starts approved (OK = 1, Resposta = 6). Only the 2200 duplicate
                ' check can turn Resposta into a No.
                OK = 1
                Resposta = 6
                If xLayout = "2200" Then
                    ' For 2200, this fetches the worker's existing TabeSocial rows for the layout
                    ' so that the user can decide whether to send another admission.
                    Call Leitura_TabeSocial("", xLayout, mselREG(ix), "", "", 0, "codigo1,acesso")
                    If xTabeSocial.Rows.Count > 0 Then
                        ' A question is asked for every existing row, and each answer overwrites
                        ' Resposta. Only the answer to the last row shown decides whether the
                        ' worker is queued.
                        For i = 0 To xTabeSocial.Rows.Count - 1
                            xRow_eSocial = xTabeSocial.Rows(i)
                            ZeroAntes(xRow_CAD("registro"), 6)
                            wwsNew(10) = CampoZero + "-" + xRow_CAD("nome")
                            ZeroAntes(xRow_eSocial("folha"), 6)
                            BarraData(xRow_eSocial("datacad"), "I")
                            ' Characters 2–4 of resultado are compared with "." + eSocial_Ambiente
                            ' + ".". A match is reported as a receipt for the current environment.
                            ' Anything else is reported as a pending record, and the message uses
                            ' vbDefaultButton2 so that pressing Enter answers No.
                            If Mid(xRow_eSocial("resultado"), 2, 3) = "." + eSocial_Ambiente + "." Then
                                BarraData(xRow_eSocial("datacad"), "I")
                                Resposta = MsgBox("Encontrei um RECIBO em " + wd + vbNewLine + " na Folha=" + Mid(CampoZero, 5, 2) + "/" + Mid(CampoZero, 1, 4) + vbNewLine + vbNewLine + wwsNew(10) + vbLf + vbLf + "Registrar nova Remessa de " + RTrim(Mid(Frm400x.lbl407b.Text, 4, 30)) + "?", vbQuestion + vbYesNo + vbDefaultButton2, "Mensagem 12773: eSocial - Verifique com Cuidado")
                            Else
                                ' The first character of resultado is turned into a readable
                                ' operation word (I, A or X). Codes other than these three leave
                                ' w1s as that single character.
                                w1s = Mid(xRow_eSocial("resultado"), 1, 1)
                                If w1s = "I" Then
                                    w1s = "INCLUSÃO"
                                End If
                                If w1s = "A" Then
                                    w1s = "ALTERAÇÃO"
                                End If
                                If w1s = "X" Then
                                    w1s = "EXCLUSÃO"
                                End If
                                Resposta = MsgBox("Encontrei uma Pendência em " + wd + vbNewLine + " na Folha=" + Mid(CampoZero, 5, 2) + "/" + Mid(CampoZero, 1, 4) + vbNewLine + vbNewLine + wwsNew(10) + vbLf + vbLf + "Registrar nova Remessa de " + RTrim(Mid(Frm400x.lbl407b.Text, 4, 30)) + "?", vbQuestion + vbYesNo + vbDefaultButton2, "Mensagem 12773: eSocial - Verifique com Cuidado")

                            End If
                        Next
                    End If
                End If

                ' vbYes equals 6, so this write path runs only when the worker was not rejected by
                ' the 2200 question.
                If OK = 1 And Resposta = 6 Then
                    ' The registration is padded to six characters. CampoZero is read right after
                    ' ZeroAntes, so keep the two calls together.
                    ZeroAntes(mselREG(ix), 6)
                    wwsNew(12) = CampoZero
                    Call Preenche_eSocial_ID_Inicial(xLayout, wwsNew(12))
                    ' These defaults apply to layouts that are not listed in the period check
                    ' below: w1s "0", an empty w2s, and no error.
                    w1s = "0"
                    w2s = ""
                    ERRO = ""
                    ' A 2299 departure is refused unless datademissao is non-zero and its first
                    ' six characters equal FolhaUSU numerically. Either failure shows a message
                    ' and sets ERRO to "E", which skips the write.
                    If xLayout = 2299 Then
                        If Val(xRow_CAD("datademissao")) = 0 Then
                            ERRO = "E"
                            MsgBox("Matricula = " + Str(xRow_CAD("registro")) + " NÃO ESTA DEMITIDO", MsgBoxStyle.Information, "Mensagem 12805: Remessa NÃO vai ser gravada")
                        ElseIf Val(Mid(xRow_CAD("datademissao"), 1, 6)) <> FolhaUSU Then
                            ERRO = "E"
                            MsgBox("Matricula = " + Str(xRow_CAD("registro")) + " a DATA DEMISSÃO NÃO é nesta FOLHA", MsgBoxStyle.Information, "Mensagem 12806: Remessa NÃO vai ser gravada")
                        End If
                    End If

                    ' Period layouts store the first six characters of FolhaUSU_DataI in w1s, and
                    ' w2s starts as "N". The worker row is read again before the situation test.
                    If ERRO = "" And (xLayout = 1200 Or xLayout = 1210 Or xLayout = 1280 Or xLayout = 2205 Or xLayout = 2206 Or xLayout = 2306 Or xLayout = 2260 Or xLayout = 2299 Or xLayout = 2399) Then
                        w1s = Mid(FolhaUSU_DataI, 1, 6)
                        w2s = "N"
                        Call Leitura_TABCAD_1REG(mselREG(ix))
                        ' A worker with situacao "D" whose departure falls in the current FolhaUSU
                        ' gets w2s "R" on 2299/2399.
                        If (xLayout = "2299" Or xLayout = "2399") And xRow_CAD("situacao") = "D" And Val(Mid(xRow_CAD("datademissao"), 1, 6)) = FolhaUSU Then
                            w2s = "R"
                        End If
                        ' This check runs after the "R" rule, so when FolhaUSU_Tipo is "1" the
                        ' value "1" replaces any "N" or "R".
                        If FolhaUSU_Tipo = "1" Then
                            w2s = "1"
                        End If
                        'Montando layout 2200 conforme a Categoria do Colaborador
                    End If
                    ' A category above 700 switches this worker to layout 2300. xLayout is set
                    ' back to the selected layout at the end of each worker, so the switch
                    ' applies only to this worker.
                    If xLayout = "2200" Then
                        ' The category is compared as a number, so a value of 701 or more moves
                        ' the worker to 2300. The message shows wwsNew(1) as it stands after
                        ' EvitaDUP_Linha_Matricula_Situacao_Nome.
                        If xRow_CAD("esocial_tab01_categoriaw") > 700 Then
                            xLayout = "2300"
                            Call EvitaDUP_Linha_Matricula_Situacao_Nome("N", "N")
                            MsgBox("Por conta da Categoria o Layout gerado será o 2300" + vbNewLine + vbNewLine + wwsNew(1), MsgBoxStyle.Information, "Mensagem 14359: ATENÇÃO para o Layout Gerado")
                        End If
                    End If
                    If xLayout = "2260" Then
                        ' Intermittent-work records are allowed only for category 111. Any other
                        ' category sets ERRO and skips the write.
                        If xRow_CAD("esocial_tab01_categoriaw") <> 111 Then
                            ERRO = "E"
                            ZeroAntes(mselREG(ix), 6)
                            MsgBox("Registro " + CampoZero + " NÃO é da Categoria 111", MsgBoxStyle.Information, "Mensagem 14342: Trabalho Intermitente apenas Categoria 111")
                        End If
                    End If
                    'Montando os layouts S2299 e S2399 (Desligamento) S2399 - Trabalhadores sem vinculo
                    If ERRO = "" And xLayout = "2299" Then
                        ' The two departure checks run in this order, so each worker ends on
                        ' exactly one of the two layouts. For example, a 2299 worker with category
                        ' 701 becomes 2399, and the following 2399 test sees 701 > 700 and leaves
                        ' it.
                        If xRow_CAD("esocial_tab01_categoriaw") > 700 Then
                            xLayout = "2399"
                            ZeroAntes(mselREG(ix), 6)
                            MsgBox("Registro " + CampoZero + " Gravado como 2399 pois NÃO é Funcionário", MsgBoxStyle.Information, "Aviso 13471: Categoria = " + Str(xRow_CAD("esocial_tab01_categoriaw")))
                        End If
                    End If
                    If ERRO = "" And xLayout = "2399" Then
                        ' This is the reverse switch. A 2399 worker with category 700 or below is
                        ' written as 2299, and the earlier 2299 test has already run, so the
                        ' worker does not switch back.
                        If xRow_CAD("esocial_tab01_categoriaw") <= 700 Then
                            xLayout = "2299"
                            ZeroAntes(mselREG(ix), 6)
                            MsgBox("Registro " + CampoZero + " Gravado como 2299 pois é Funcionário", MsgBoxStyle.Information, "Aviso 13472: Categoria = " + Str(xRow_CAD("esocial_tab01_categoriaw")))
                        End If
                    End If

                    ' The write is counted only when it happens. The arguments are the operation
                    ' letter, the period in w1s, and the flag in w2s.
                    If ERRO <> "E" Then
                        wtp = wtp + 1
                        Call Gravacao_TabeSocial(wwsNew(1), "0", xLayout, mselREG(ix), w1s, Mid(Frm400x.lbl407b.Text, 1, 1) + "=" + wHJ, w2s)
                    End If
                End If
                ' This restores the selected layout so that a 2300 or 2399 switch made for this
                ' worker does not carry over to the next one.
                xLayout = Mid(Frm400x.lbl405b.Text, 1, 4)
            Next

            ' Except for 2306, which has its own block below, every contractor in mCI is queued
            ' under the layout xLayout holds at this point, with flag C. No duplicate check or
            ' category check is made for them.
            If xLayout <> "2306" Then
            ' The progress bar is re-sized for the contractor list, which is counted by ELCI.
            Call Pbar1_Prepara(ELCI)
            For ix = 1 To ELCI
                Call Pbar1_Rotina()
                wtp = wtp + 1
                ' The contractor registration is padded to six characters and used as the ID key.
                ' w1s is passed as the literal "0".
                ZeroAntes(mCI(ix), 6)
                wwsNew(12) = CampoZero
                Call Preenche_eSocial_ID_Inicial(xLayout, wwsNew(12))
                Call Gravacao_TabeSocial(wwsNew(1), "0", xLayout, mCI(ix), "0", Mid(Frm400x.lbl407b.Text, 1, 1) + "=" + wHJ, "C")
            Next
            End If
            ' This clears the processing notice for this branch. The same call runs again near the
            ' end for every layout.
            Call EvitaDUP_Aviso_em_Processamento(0, "")
            '******************************************************************************************************************************************
            '******************************************************************************************************************************************
            '1005
        ElseIf Mid(Frm400x.lbl405b.Text, 1, 4) = "1005" Then
            ' A first character of "F" in lbl409b sends branch (filial) records; "T" sends
            ' service-taker records. These are two separate Ifs, so each letter is tested
            ' independently.
            If Mid(Frm400x.lbl409b.Text, 1, 1) = "F" Then
                Call Leitura_TabFilial("")
                If xTabFilial.Rows.Count > 0 Then
                    For ix = 0 To xTabFilial.Rows.Count - 1
                        xRow_Filial = xTabFilial.Rows(ix)
                        OK = 1
                        ' With no branches selected, every row of xTabFilial is sent. Otherwise a
                        ' row is kept only when its cnpj equals a selected mselFILIAL entry
                        ' numerically, so leading zeros do not affect the match.
                        If ELselFilial > 0 Then
                            OK = 0
                            For z1 = 1 To ELselFilial
                                If Val(mselFILIAL(z1)) = Val(xRow_Filial("cnpj")) Then
                                    OK = 1
                                    Exit For
                                End If
                            Next
                        End If
                        If OK = 1 Then
                            wwsNew(12) = xRow_Filial("cnpj")
                            ' The pre-check leaves ERRO at "E" when this CNPJ should not be queued
                            ' again. Only rows without that mark are written.
                            Call EvitaDUP_eSocial_RemessaManual_VerificaAntes("1005", 0, wwsNew(12), 0)
                            If ERRO <> "E" Then
                                Call Preenche_eSocial_ID_Inicial(xLayout, wwsNew(12))
                                wtp = wtp + 1
                                w1s = Mid(Frm400x.lbl407b.Text, 1, 1)
                                Call Gravacao_TabeSocial(wwsNew(1), "0", xLayout, 0, xRow_Filial("cnpj"), w1s + "=" + wHJ, "0")
                            End If
                        End If
                    Next
                Else
                    ' When xTabFilial has no rows, a single record is written for the company. Its
                    ' key is characters 9–14 of the company CNPJ, or a fixed key when cnpj_tipo is
                    ' "3".
                    wwsNew(12) = Mid(xRow_EMP("cnpj"), 9, 6)
                    If xRow_EMP("cnpj_tipo") = "3" Then
                        wwsNew(12) = "000100"
                    End If
                    Call Preenche_eSocial_ID_Inicial(xLayout, wwsNew(12))
                    wtp = wtp + 1
                    w1s = Mid(Frm400x.lbl407b.Text, 1, 1)
                    Call Gravacao_TabeSocial(wwsNew(1), "0", xLayout, 0, wwsNew(12), w1s + "=" + wHJ, "0")
                End If
            End If
            If Mid(Frm400x.lbl409b.Text, 1, 1) = "T" Then
                ' k is raised to 1000 only for the TABTOMA read and cleared right after it, so the
                ' read is the only code that sees that value.
                k = 1000
                Call Leitura_TABTOMA(0, "")
                k = 0
                If xTabTOMA.Rows.Count > 0 Then
                    For ix = 0 To xTabTOMA.Rows.Count - 1
                        xRow_TOMA = xTabTOMA.Rows(ix)
                        OK = 1
                        If ELselTOMA > 0 Then
                            OK = 0
                            For z1 = 1 To ELselTOMA
                                ' A selected mTOMA entry matches when the trimmed cnpj equals
                                ' either its first 14 or its first 12 characters. For example, a
                                ' 12-character cnpj matches an entry that starts with those 12
                                ' characters.
                                If Trim(xRow_TOMA("cnpj")) = Trim(Mid(mTOMA(z1), 1, 14)) Or Trim(xRow_TOMA("cnpj")) = Trim(Mid(mTOMA(z1), 1, 12)) Then
                                    OK = 1
                                    Exit For
                                End If
                            Next
                        End If
                        If OK = 1 Then
                            wwsNew(12) = xRow_TOMA("cnpj")
                            Call EvitaDUP_eSocial_RemessaManual_VerificaAntes("1005", 0, wwsNew(12), 0)
                            If ERRO <> "E" Then
                                Call Preenche_eSocial_ID_Inicial(xLayout, wwsNew(12))
                                wtp = wtp + 1
                                w1s = Mid(Frm400x.lbl407b.Text, 1, 1)
                                ' Service-taker records carry flag "C", while branch records use
                                ' "0".
                                Call Gravacao_TabeSocial(wwsNew(1), "0", xLayout, 0, xRow_TOMA("cnpj"), w1s + "=" + wHJ, "C")
                            End If
                        End If
                    Next
                End If
            End If
            '******************************************************************************************************************************************
            '******************************************************************************************************************************************
        ElseIf Mid(Frm400x.lbl405b.Text, 1, 4) = "1010" Then
            ' With no pay codes selected, every active code in xTabVerba is sent. Otherwise only
            ' the ELselVerbas codes in mselVERBA are sent.
            If ELselVerbas = 0 Then
                Dim z3 As Short = 0
                Call Leitura_TABVERBA_ATIVAS("codigo")
                If xTabVerba.Rows.Count > 0 Then
                    Call Pbar1_Prepara(xTabVerba.Rows.Count)
                    For ix = 0 To xTabVerba.Rows.Count - 1
                        Call Pbar1_Rotina()
                        Frm200x.PBar1.Visible = True
                        xRow_Verba = xTabVerba.Rows(ix)
                        ' OK is not set in this branch, so the value left by earlier code decides
                        ' whether any code is processed.
                        If OK = 1 Then
                            k = 4
                            If xRow_Verba("codigo") = 41 Then
                                k = 4
                            End If
                            If xRow_Verba("codigo") = 42 Then
                                k = 4
                            End If
                            If xRow_Verba("codigo") = 103 Then
                                k = 4
                            End If
                            If xRow_Verba("codigo") = 121 Then
                                k = 4
                            End If
                            ' This unconditional assignment sets k to 4 for every code, and only
                            ' 990, 992 and 998 are lowered to 1 after it. For example, code 5
                            ' produces four records: "0005-FOL", "0005-FER", "0005-RES" and
                            ' "0005-13S".
                            k = 4
                            If xRow_Verba("codigo") = 990 Then
                                k = 1
                            End If
                            If xRow_Verba("codigo") = 992 Then
                                k = 1
                            End If
                            If xRow_Verba("codigo") = 998 Then
                                k = 1
                            End If
                            If xRow_Verba("codigo") = 281 Then
                                k = 4
                            End If
                            ' Each pass builds one rubric key from the code padded to four digits
                            ' plus a suffix for the pass number. 990 and 992 use the bare padded
                            ' code, and 998 uses "0998".
                            For z3 = 1 To k
                                ZeroAntes(xRow_Verba("codigo"), 4)
                                If z3 = 1 Then
                                    w2s = CampoZero + "-FOL"
                                End If
                                If z3 = 2 Then
                                    w2s = CampoZero + "-FER"
                                End If
                                If z3 = 3 Then
                                    w2s = CampoZero + "-RES"
                                End If
                                If z3 = 4 Then
                                    w2s = CampoZero + "-13S"
                                End If
                                If z3 = 5 Then
                                    w2s = CampoZero
                                End If
                                If z3 = 5 Then
                                    If xRow_Verba("codigo") <> 41 And xRow_Verba("codigo") <> 42 Then
                                        w2s = CampoZero + "-TOT"
                                    Else
                                        w2s = CampoZero + "-EST"
                                    End If
                                End If
                                If xRow_Verba("codigo") = 990 Then
                                    w2s = CampoZero
                                End If
                                If xRow_Verba("codigo") = 992 Then
                                    w2s = CampoZero
                                End If
                                If xRow_Verba("codigo") = 998 Then
                                    w2s = "0998"
                                End If

                                ' Resposta is forced to 6 here, so only a leftover ERRO of "E" can
                                ' block these writes.
                                Resposta = 6
                                If Resposta = 6 And ERRO <> "E" Then
                                    Call Preenche_eSocial_ID_Inicial(xLayout, w2s)
                                    wtp = wtp + 1
                                    w1s = Mid(Frm400x.lbl407b.Text, 1, 1)
                                    ' The numeric code and the suffixed key are both stored, so
                                    ' each code has up to four rows distinguished by the key.
                                    Call Gravacao_TabeSocial(wwsNew(1), "0", xLayout, xRow_Verba("codigo"), w2s, w1s + "=" + wHJ, "0")
                                End If
                            Next
                        End If
                    Next
                End If
                '******************************************************************************************************************************************
                '******************************************************************************************************************************************
            Else
                Call Pbar1_Prepara(ELselVerbas)
                For ix = 1 To ELselVerbas
                    Dim z3 As Short = 0
                    Call Pbar1_Rotina()
                    ' The per-code values above 4 are set before another unconditional assignment
                    ' puts k back to 4. As a result, 281 ends with 5 passes, 990/992/998 with 1,
                    ' and every other code with 4.
                    k = 4
                    If mselVERBA(ix) = 41 Then
                        k = 4
                    End If
                    If mselVERBA(ix) = 42 Then
                        k = 4
                    End If
                    If mselVERBA(ix) = 103 Then
                        k = 5
                    End If
                    If mselVERBA(ix) = 120 Then
                        k = 6
                    End If
                    If mselVERBA(ix) = 121 Then
                        k = 5
                    End If
                    If mselVERBA(ix) = 122 Then
                        k = 5
                    End If
                    k = 4
                    If mselVERBA(ix) = 281 Then
                        k = 5
                    End If
                    If mselVERBA(ix) = 990 Then
                        k = 1
                    End If
                    If mselVERBA(ix) = 992 Then
                        k = 1
                    End If
                    If mselVERBA(ix) = 998 Then
                        k = 1
                    End If
                    For z3 = 1 To k
                        ZeroAntes(mselVERBA(ix), 4)
                        If z3 = 1 Then
                            w2s = CampoZero + "-FOL"
                        End If
                        If z3 = 2 Then
                            w2s = CampoZero + "-FER"
                        End If
                        If z3 = 3 Then
                            w2s = CampoZero + "-RES"
                        End If
                        If z3 = 4 Then
                            w2s = CampoZero + "-13S"
                        End If
                        ' On the fifth pass 281 uses the bare padded code, so its keys are
                        ' "0281-FOL", "0281-FER", "0281-RES", "0281-13S" and "0281".
                        If z3 = 5 Then
                            If mselVERBA(ix) = 281 Then
                                w2s = CampoZero
                            ElseIf mselVERBA(ix) <> 41 And mselVERBA(ix) <> 42 Then
                                w2s = CampoZero + "-TOT"
                            End If
                        End If
                        If z3 = 6 Then
                            w2s = CampoZero + "-T13"
                        End If
                        If mselVERBA(ix) = 990 Or mselVERBA(ix) = 992 Then
                            w2s = CampoZero
                        End If
                        If mselVERBA(ix) = 998 Then
                            w2s = "0998"
                        End If

                        Resposta = 6
                        If Resposta = 6 And ERRO <> "E" Then
                            Call Preenche_eSocial_ID_Inicial(xLayout, w2s)
                            wtp = wtp + 1
                            w1s = Mid(Frm400x.lbl407b.Text, 1, 1)
                            Call Gravacao_TabeSocial(wwsNew(1), "0", xLayout, mselVERBA(ix), w2s, w1s + "=" + wHJ, "0")
                        End If
                    Next
                Next
            End If
            '******************************************************************************************************************************************
            '1020
        ElseIf Mid(Frm400x.lbl405b.Text, 1, 4) = "1020" Then
            ' With no cost centres selected, every row returned for "A" by Leitura_TabCC is sent.
            ' Each one goes through the duplicate pre-check, which sets Resposta and ERRO before
            ' the write test.
            If ELselCC = 0 Then
                Call Leitura_TabCC("A", "", "codigo")
                If xTabCC.Rows.Count > 0 Then
                    Call Pbar1_Prepara(xTabCC.Rows.Count)
                    For ix = 0 To xTabCC.Rows.Count - 1
                        Call Pbar1_Rotina()
                        xRow_CC = xTabCC.Rows(ix)
                        Call EvitaDUP_eSocial_RemessaManual_VerificaAntes("1020", 0, xRow_CC("codigo"), 0)
                        If Resposta = 6 And ERRO <> "E" Then
                            Call Preenche_eSocial_ID_Inicial(xLayout, xRow_CC("codigo"))
                            wtp = wtp + 1
                            w1s = Mid(Frm400x.lbl407b.Text, 1, 1)
                            Call Gravacao_TabeSocial(wwsNew(1), "0", xLayout, "0", xRow_CC("codigo"), w1s + "=" + wHJ, "0")
                        End If
                    Next
                End If
            Else
                For ix = 1 To ELselCC
                    ' The selected-cost-centre path tests only Resposta after the pre-check, not
                    ' ERRO.
                    Call EvitaDUP_eSocial_RemessaManual_VerificaAntes("1020", 0, mselCC(ix), 0)
                    If Resposta = 6 Then
                        Call Preenche_eSocial_ID_Inicial(xLayout, mselCC(ix))
                        wtp = wtp + 1
                        w1s = Mid(Frm400x.lbl407b.Text, 1, 1)
                        Call Gravacao_TabeSocial(wwsNew(1), "0", xLayout, "0", mselCC(ix), w1s + "=" + wHJ, "0")
                    End If
                Next
            End If
            '******************************************************************************************************************************************
            '******************************************************************************************************************************************
            '1030 - 1040
        ElseIf Mid(Frm400x.lbl405b.Text, 1, 4) = "1030" Or Mid(Frm400x.lbl405b.Text, 1, 4) = "1040" Then
            ' Layouts 1030 and 1040 share this code, and the layout code is passed to the
            ' pre-check. The job-function key is padded to six characters for the ID, while the
            ' unpadded acesso is stored.
            If ELselFuncao = 0 Then
                Call Leitura_TabFuncao(0)
                If xtabFuncao.Rows.Count > 0 Then
                    Call Pbar1_Prepara(xtabFuncao.Rows.Count)
                    For ix = 0 To xtabFuncao.Rows.Count - 1
                        Call Pbar1_Rotina()
                        xRow_Funcao = xtabFuncao.Rows(ix)
                        ZeroAntes(xRow_Funcao("acesso"), 6)
                        ' The pre-check receives the numeric acesso in the second position and an
                        ' empty text key, unlike the cost-centre and branch checks, which pass a
                        ' text key.
                        Call EvitaDUP_eSocial_RemessaManual_VerificaAntes(Mid(Frm400x.lbl405b.Text, 1, 4), xRow_Funcao("acesso"), "", 0)
                        If Resposta = 6 And ERRO <> "E" Then
                            Call Preenche_eSocial_ID_Inicial(xLayout, CampoZero)
                            wtp = wtp + 1
                            w1s = Mid(Frm400x.lbl407b.Text, 1, 1)
                            Call Gravacao_TabeSocial(wwsNew(1), "0", xLayout, xRow_Funcao("acesso"), "0", w1s + "=" + wHJ, "0")
                        End If
                    Next
                End If
            Else
                For ix = 1 To ELselFuncao
                    ZeroAntes(mselFuncao(ix), 6)
                    Call EvitaDUP_eSocial_RemessaManual_VerificaAntes(Mid(Frm400x.lbl405b.Text, 1, 4), mselFuncao(ix), "", 0)
                    If Resposta = 6 And ERRO <> "E" Then
                        Call Preenche_eSocial_ID_Inicial(xLayout, CampoZero)
                        wtp = wtp + 1
                        w1s = Mid(Frm400x.lbl407b.Text, 1, 1)
                        Call Gravacao_TabeSocial(wwsNew(1), "0", xLayout, mselFuncao(ix), "0", w1s + "=" + wHJ, "0")
                    End If
                Next
            End If
            '******************************************************************************************************************************************
            '******************************************************************************************************************************************
        ElseIf Mid(Frm400x.lbl405b.Text, 1, 4) = "1050" Then
            eTry = 1090
            ' TabTab is set to 60 before the read, and rows are filtered to tabela 60 again inside
            ' the loop. Only those rows become 1050 records.
            TabTab = 60
            Call Leitura_TABTAB("", "acesso")
            ' The bar is prepared for one step fewer than the rows the loop visits.
            Call Pbar1_Prepara(xTabTab.Rows.Count - 1)

            Dim z0 As Integer
            Dim z0a As Short
            For z0 = 0 To xTabTab.Rows.Count - 1
                Call Pbar1_Rotina()
                xRow_TABTAB = xTabTab.Rows(z0)
                If xRow_TABTAB("tabela") = 60 Then
                    z0a = 1
                    ' With elHora_Dia at zero, every schedule is sent. Otherwise a row is kept
                    ' only when its acesso equals the first six characters of a mHora_Dia entry
                    ' numerically.
                    If elHora_Dia > 0 Then
                        z0a = 0
                        For z3 = 1 To elHora_Dia
                            If xRow_TABTAB("acesso") = Val(Mid(mHora_Dia(z3), 1, 6)) Then
                                z0a = 1
                                Exit For
                            End If
                        Next
                    End If
                    If z0a = 1 Then
                        ZeroAntes(xRow_TABTAB("acesso"), 6)
                        Call Preenche_eSocial_ID_Inicial("1050", CampoZero)
                        ' This write always uses operation "I=" and the literal layout "1050",
                        ' ignoring the operation letter in lbl407b.
                        Call Gravacao_TabeSocial(wwsNew(1), "0", "1050", xRow_TABTAB("acesso"), "0", "I=" + wHJ, "0")
                        wtp = wtp + 1
                    End If
                End If
            Next

        ElseIf Mid(Frm400x.lbl405b.Text, 1, 4) = "1070" Then
            ' This reads the process register rows for codes "102"/"002" ordered by acesso. When
            ' there are none, the user is told and nothing is written for 1070.
            Call Leitura_TabREG(0, "102", "002", "", "", "", "", "", "", "", "", "", "acesso")
            If xTabREG.Rows.Count = 0 Then
                MsgBox("Nenhum Processo Cadastrado - Menu: 2-F-1", MsgBoxStyle.Information, "Mensagem 10223: Lannelor - eSocial")
            Else
                For j = 0 To xTabREG.Rows.Count - 1
                    xRow_REG = xTabREG.Rows(j)
                    ' The process key is padded to eight characters here, where other keys use
                    ' six.
                    ZeroAntes(xRow_REG("acesso"), 8)
                    wwsNew(12) = CampoZero
                    Call Preenche_eSocial_ID_Inicial(xLayout, wwsNew(12))
                    wtp = wtp + 1
                    Call Gravacao_TabeSocial(wwsNew(1), "0", xLayout, xRow_REG("acesso"), "0", Mid(Frm400x.lbl407b.Text, 1, 1) + "=" + wHJ, "0")
                Next
            End If
        End If
        '******************************************************************************************************************************************
        '******************************************************************************************************************************************
        'Remessa MOVIMENTO S2210
        '******************************************************************************************************************************************
        '******************************************************************************************************************************************
        If Mid(Frm400x.lbl405b.Text, 1, 4) = "2210" Then
            ' Only occupational-accident records are turned into 2210 records here. They must have
            ' campotxt16 starting with "O" and campotxt24 starting with "01", and they must start
            ' inside the current folha.
            MsgBox("Apenas ACIDENTES iniciando nesta Folha serão geradas", MsgBoxStyle.Information, "Aviso 12738:  CAT - ACIDENTES - Gerando Remessa(s)")
            For ix = 1 To ELselREG
                ' Rows come newest first by data1i, and Exit For stops at the first match, so each
                ' worker gets at most one record: their most recent qualifying accident.
                Call Leitura_TabREG(mselREG(ix), "6", "1", "", "", "", "", "", "", "", "", "", "data1i DESC")
                If xTabREG.Rows.Count > 0 Then
                    For j = 0 To xTabREG.Rows.Count - 1
                        xRow_REG = xTabREG.Rows(j)
                        If Mid(xRow_REG("campotxt16"), 1, 1) = "O" And Mid(xRow_REG("campotxt24"), 1, 2) = "01" Then
                            ' Resultado is preset so that a value left by an earlier call cannot
                            ' pass the "DENTRO" test. Only EntreDatas deciding that data1i lies
                            ' between FolhaUSU_DataI and FolhaUSU_DataF lets the row through.
                            Resultado = "III"
                            Call EntreDatas(xRow_REG("data1i"), FolhaUSU_DataI, FolhaUSU_DataF)
                            If Resultado = "DENTRO" Then
                                BarraData(xRow_REG("data1i"), "I")
                                wwsNew(21) = wd
                                BarraData(xRow_REG("data1f"), "I")
                                wwsNew(22) = wd
                                ZeroAntes(mselREG(ix), 6)
                                Call Pbar1_Rotina()
                                wtp = wtp + 1
                                ZeroAntes(mselREG(ix), 6)
                                wwsNew(12) = CampoZero
                                Call Preenche_eSocial_ID_Inicial(xLayout, wwsNew(12))
                                ' The operation string is "letter=date". For an alteration ("A")
                                ' it is padded with spaces to 24 characters and the text of
                                ' lbl440b is appended. For example, a 10-character prefix gets 14
                                ' spaces. A prefix longer than 24 characters would make Space
                                ' receive a negative count.
                                wwsNew(27) = Mid(Frm400x.lbl407b.Text, 1, 1) + "=" + wHJ
                                If Mid(wwsNew(27), 1, 1) = "A" Then
                                    wwsNew(27) = Trim(wwsNew(27)) + Space(24 - Len(Trim(wwsNew(27)))) + Trim(Frm400x.lbl440b.Text)
                                End If
                                ' The occurrence number is passed through Str, which puts a
                                ' leading space before a non-negative number, and the record
                                ' carries flag "F".
                                Call Gravacao_TabeSocial(wwsNew(1), "0", xLayout, mselREG(ix), Str(xRow_REG("os")), wwsNew(27), "F")
                                Exit For
                            End If
                        End If
                    Next
                End If
            Next
        End If

        '******************************************************************************************************************************************
        '******************************************************************************************************************************************
        'Remessa ATIVAS S2220
        If Mid(Frm400x.lbl405b.Text, 1, 4) = "2220" Then
            Call Pbar1_Prepara(ELselREG)
            For ix = 1 To ELselREG
                ' Each worker's code-106 records are read newest first. Resposta is reset for
                ' every worker so that an approval does not carry over.
                Call Leitura_TabREG(mselREG(ix), "106", "", "", "", "", "", "", "", "", "", "", "data1i DESC")
                Resposta = 0
                If xTabREG.Rows.Count > 0 Then
                    For j = 0 To xTabREG.Rows.Count - 1
                        xRow_REG = xTabREG.Rows(j)
                        BarraData(xRow_REG("data1i"), "I")
                        wwsNew(21) = wd
                        If Val(xRow_REG("data1f")) = 0 Then
                            wwsNew(22) = "EM ABERTO"
                        Else
                            BarraData(xRow_REG("data1f"), "I")
                            wwsNew(22) = wd
                        End If
                        ZeroAntes(mselREG(ix), 6)
                        ' data1i is compared as a string against a fixed threshold, which works
                        ' only because both sides have the same digit layout. The first, newest
                        ' row at or above it is queued with flag "1", and Exit For stops the loop.
                        If xRow_REG("data1i") >= "20211013" Then
                            Resposta = 6
                        End If
                        If Resposta = 6 Then
                            Call Pbar1_Rotina()
                            ZeroAntes(mselREG(ix), 6)
                            wwsNew(12) = CampoZero
                            Call Preenche_eSocial_ID_Inicial(xLayout, wwsNew(12))
                            wwsNew(27) = Mid(Frm400x.lbl407b.Text, 1, 1) + "=" + wHJ
                            If Mid(wwsNew(27), 1, 1) = "A" Then
                                wwsNew(27) = Trim(wwsNew(27)) + Space(24 - Len(Trim(wwsNew(27)))) + Trim(Frm400x.lbl440b.Text)
                            End If
                            wtp = wtp + 1
                            Call Gravacao_TabeSocial(wwsNew(1), "0", xLayout, mselREG(ix), Str(xRow_REG("os")), wwsNew(27), "1")
                            ZeroAntes(mselREG(ix), 6)
                            wwsNew(12) = CampoZero
                            ' The ID routine is called again after the write with the same layout
                            ' and key. The loop then exits, so the next worker starts from its own
                            ' call.
                            Call Preenche_eSocial_ID_Inicial(xLayout, wwsNew(12))
                            Exit For
                        End If
                    Next
                End If
            Next
        End If

        '******************************************************************************************************************************************
        '******************************************************************************************************************************************
        'Remessa S2230
        If Mid(Frm400x.lbl405b.Text, 1, 4) = "2230" Then
            '******************************************************************************************************************************************
            'Afastamento
            '******************************************************************************************************************************************
            If Mid(Frm400x.lbl408b.Text, 1, 1) = "A" Then
                For ix = 1 To ELselREG
                    Call Leitura_TABCAD_1REG(mselREG(ix))
                    ' For absences, every code-6 record of the worker is offered newest first. The
                    ' user confirms each one, with No as the default, until one is accepted.
                    Call Leitura_TabREG(mselREG(ix), "6", "", "", "", "", "", "", "", "", "", "", "data1i DESC")
                    If xTabREG.Rows.Count > 0 Then
                        For j = 0 To xTabREG.Rows.Count - 1
                            xRow_REG = xTabREG.Rows(j)
                            BarraData(xRow_REG("data1i"), "I")
                            wwsNew(21) = wd
                            If Val(xRow_REG("data1f")) = 0 Then
                                wwsNew(22) = "EM ABERTO"
                            Else
                                BarraData(xRow_REG("data1f"), "I")
                                wwsNew(22) = wd
                            End If
                            ZeroAntes(mselREG(ix), 6)
                            ' A No leaves the loop running, so the next older absence is offered.
                            ' A Yes queues one record and leaves the loop.
                            Resposta = MsgBox(CampoZero + "-" + xRow_CAD("nome") + Chr(10) + Chr(10) + "Verifique se o Afastamento abaixo deve ser enviado" + Chr(10) + Chr(10) + "Data Afastamento: " + wwsNew(21) + " até " + wwsNew(22) + Chr(10) + Chr(10) + "Motivo: " + Mid(xRow_REG("comentario"), 1, 50), vbQuestion + vbYesNo + vbDefaultButton2, "Mensagem 12334: eSocial - Inclusão de Remessa")
                            If Resposta = 6 Then
                                Call Pbar1_Rotina()
                                wtp = wtp + 1
                                ZeroAntes(mselREG(ix), 6)
                                wwsNew(12) = CampoZero
                                Call Preenche_eSocial_ID_Inicial(xLayout, wwsNew(12))
                                wwsNew(27) = Mid(Frm400x.lbl407b.Text, 1, 1) + "=" + wHJ
                                If Mid(wwsNew(27), 1, 1) = "A" Then
                                    wwsNew(27) = Trim(wwsNew(27)) + Space(24 - Len(Trim(wwsNew(27)))) + Trim(Frm400x.lbl440b.Text)
                                End If
                                ' The chk409 checkbox picks the record type. When checked, the
                                ' record gets flag "1" and the os key from Str, which carries a
                                ' leading space. When unchecked, it gets flag "2" and os padded to
                                ' six characters. Only one of the two writes happens per accepted
                                ' absence.
                                If Frm400x.chk409.Checked = True Then
                                    Call Gravacao_TabeSocial(wwsNew(1), "0", xLayout, mselREG(ix), Str(xRow_REG("os")), wwsNew(27), "1")
                                End If
                                ZeroAntes(mselREG(ix), 6)
                                wwsNew(12) = CampoZero
                                Call Preenche_eSocial_ID_Inicial(xLayout, wwsNew(12))

                                ' The operation string is rebuilt because the second ID call may
                                ' need the same "letter=date" text again. The alteration padding
                                ' is the same as above.
                                wwsNew(27) = Mid(Frm400x.lbl407b.Text, 1, 1) + "=" + wHJ
                                If Mid(wwsNew(27), 1, 1) = "A" Then
                                    wwsNew(27) = Trim(wwsNew(27)) + Space(24 - Len(Trim(wwsNew(27)))) + Trim(Frm400x.lbl440b.Text)
                                End If
                                If Frm400x.chk409.Checked = False Then
                                    ZeroAntes(xRow_REG("os"), 6)
                                    Call Gravacao_TabeSocial(wwsNew(1), "0", xLayout, mselREG(ix), CampoZero, wwsNew(27), "2")
                                End If
                                Exit For
                            End If
                        Next
                    End If
                Next
            End If

            '******************************************************************************************************************************************
            'Ferias
            '******************************************************************************************************************************************
            If Mid(Frm400x.lbl408b.Text, 1, 1) = "F" Then
                ' For vacations, only the newest code-3/"1" record that starts inside the current
                ' folha is sent for each worker, with flag "F". Resultado is preset for the same
                ' reason as in the accident block.
                MsgBox("Apenas FÉRIAS iniciando nesta Folha serão geradas", MsgBoxStyle.Information, "Aviso 12734:  FERIAS - Gerando Remessa(s)")
                For ix = 1 To ELselREG
                    Call Leitura_TabREG(mselREG(ix), "3", "1", "", "", "", "", "", "", "", "", "", "data1i DESC")
                    If xTabREG.Rows.Count > 0 Then
                        For j = 0 To xTabREG.Rows.Count - 1
                            xRow_REG = xTabREG.Rows(j)
                            Resultado = "III"
                            Call EntreDatas(xRow_REG("data1i"), FolhaUSU_DataI, FolhaUSU_DataF)
                            If Resultado = "DENTRO" Then
                                BarraData(xRow_REG("data1i"), "I")
                                wwsNew(21) = wd
                                BarraData(xRow_REG("data1f"), "I")
                                wwsNew(22) = wd
                                ZeroAntes(mselREG(ix), 6)
                                Call Pbar1_Rotina()
                                wtp = wtp + 1
                                ZeroAntes(mselREG(ix), 6)
                                wwsNew(12) = CampoZero
                                Call Preenche_eSocial_ID_Inicial(xLayout, wwsNew(12))
                                wwsNew(27) = Mid(Frm400x.lbl407b.Text, 1, 1) + "=" + wHJ
                                If Mid(wwsNew(27), 1, 1) = "A" Then
                                    wwsNew(27) = Trim(wwsNew(27)) + Space(24 - Len(Trim(wwsNew(27)))) + Trim(Frm400x.lbl440b.Text)
                                End If
                                Call Gravacao_TabeSocial(wwsNew(1), "0", xLayout, mselREG(ix), Str(xRow_REG("os")), wwsNew(27), "F")
                                Exit For
                            End If
                        Next
                    End If
                Next
            End If
        End If
        '******************************************************************************************************************************************
        '******************************************************************************************************************************************
        'Remessa S2240
        If Mid(Frm400x.lbl405b.Text, 1, 4) = "2240" Then
            Call Pbar1_Prepara(ELselREG)
            For ix = 1 To ELselREG
                ' Code "301"/"10" records are read newest first. The first one whose data1i is at
                ' or above the same fixed threshold as the 2220 block becomes a 2240 record with
                ' flag "1".
                Call Leitura_TabREG(mselREG(ix), "301", "10", "", "", "", "", "", "", "", "", "", "data1i DESC")
                Resposta = 0
                If xTabREG.Rows.Count > 0 Then
                    For j = 0 To xTabREG.Rows.Count - 1
                        xRow_REG = xTabREG.Rows(j)
                        BarraData(xRow_REG("data1i"), "I")
                        wwsNew(21) = wd
                        If Val(xRow_REG("data1f")) = 0 Then
                            wwsNew(22) = "EM ABERTO"
                        Else
                            BarraData(xRow_REG("data1f"), "I")
                            wwsNew(22) = wd
                        End If
                        ZeroAntes(mselREG(ix), 6)
                        ' Resposta is set to 6 only by this threshold test. A worker whose rows
                        ' all fall below it gets no record.
                        If xRow_REG("data1i") >= "20211013" Then
                            Resposta = 6
                        End If
                        If Resposta = 6 Then
                            Call Pbar1_Rotina()
                            ZeroAntes(mselREG(ix), 6)
                            wwsNew(12) = CampoZero
                            Call Preenche_eSocial_ID_Inicial(xLayout, wwsNew(12))
                            wwsNew(27) = Mid(Frm400x.lbl407b.Text, 1, 1) + "=" + wHJ
                            If Mid(wwsNew(27), 1, 1) = "A" Then
                                wwsNew(27) = Trim(wwsNew(27)) + Space(24 - Len(Trim(wwsNew(27)))) + Trim(Frm400x.lbl440b.Text)
                            End If
                            wtp = wtp + 1
                            Call Gravacao_TabeSocial(wwsNew(1), "0", xLayout, mselREG(ix), Str(xRow_REG("os")), wwsNew(27), "1")
                            Exit For
                        End If
                    Next
                End If
            Next
        End If
        '******************************************************************************************************************************************
        '******************************************************************************************************************************************

        'remessa S1280 - Manual
        If xLayout = "1280" Then
            ' After the worker loop, 1280 also gets one extra record. Its ID key is TimeOfDay, and
            ' zeros are stored as both the registration and the item key.
            ZeroAntes(mCI(ix), 6)
            ZeroAntes(mCI(ix), 6)
            wwsNew(12) = CampoZero
            Call Preenche_eSocial_ID_Inicial(xLayout, TimeOfDay)
            wtp = wtp + 1
            Call Gravacao_TabeSocial(wwsNew(1), "0", xLayout, "0", "0", Mid(Frm400x.lbl407b.Text, 1, 1) + "=" + wHJ, "0")
        End If
        '******************************************************************************************************************************************
        '******************************************************************************************************************************************
        'remessa S2300
        If xLayout = "2300" Then
            ' Layout 2300 matches no branch of the main If chain, so this loop is the only place
            ' it is written. Each contractor in mCI is queued with flag "C", and its numeric value
            ' is stored alongside the padded key.
            Call Pbar1_Prepara(ELCI)
            For ix = 1 To ELCI
                Call Pbar1_Rotina()
                wtp = wtp + 1
                ZeroAntes(mCI(ix), 6)
                ZeroAntes(mCI(ix), 6)
                wwsNew(12) = CampoZero
                Call Preenche_eSocial_ID_Inicial(xLayout, wwsNew(12))
                Call Gravacao_TabeSocial(wwsNew(1), "0", xLayout, Val(wwsNew(12)), wwsNew(12), Mid(Frm400x.lbl407b.Text, 1, 1) + "=" + wHJ, "C")
            Next
        End If
        '******************************************************************************************************************************************
        '******************************************************************************************************************************************
        'remessa S2306
        If xLayout = "2306" Then
            ' For 2306 the worker loop runs but the general contractor loop is skipped, so the
            ' contractors in mCI are queued only here, each with flag "C".
            Call Pbar1_Prepara(ELCI)
            For ix = 1 To ELCI
                Call Pbar1_Rotina()
                wtp = wtp + 1
                ZeroAntes(mCI(ix), 6)
                ZeroAntes(mCI(ix), 6)
                wwsNew(12) = CampoZero
                Call Preenche_eSocial_ID_Inicial(xLayout, wwsNew(12))
                Call Gravacao_TabeSocial(wwsNew(1), "0", xLayout, Val(wwsNew(12)), wwsNew(12), Mid(Frm400x.lbl407b.Text, 1, 1) + "=" + wHJ, "C")
            Next
        End If
        '******************************************************************************************************************************************
        '******************************************************************************************************************************************

        Call ACCESS_DATABASE_ABRIR_FECHAR("FECHAR")
        ' The processing notice is cleared again here because the layouts handled outside the
        ' first branch never cleared it.
        Call EvitaDUP_Aviso_em_Processamento(0, "")
        ' The summary shows wtp, the number of Gravacao_TabeSocial calls that were counted.
        ' Characters 5–24 of lbl407b, trimmed on the right, name the operation in the message.
        If wtp > 0 Then
            Call MSGBOX_ROTINA("0090", "eSocial - Layout " + Frm400x.lbl405b.Text + vbLf + vbLf + Str(wtp) + " Remessas Manuais de " + RTrim(Mid(Frm400x.lbl407b.Text, 5, 20)) + " Gravadas")
        Else
            Call MSGBOX_ROTINA("0090", "eSocial - Layout " + Frm400x.lbl405b.Text + vbLf + vbLf + "NENHUMA Remessa Manual foi Gravada")
        End If

        ' The form is shown, made visible and focused again after all the message boxes raised
        ' during the run.
        Frm400x.Show()
        Frm400x.Visible = True
        Frm400x.Focus()

        ' This pops the trace entry pushed at entry. The floor at zero keeps the counter from
        ' going negative.
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then
            ELLocal = 0
        End If
    End Sub

End Module
