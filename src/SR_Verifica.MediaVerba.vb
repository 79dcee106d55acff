' Sums one pay item (the verba in xRow_Verba) for the employee in xRow_CAD, and TipoPesquisa picks
' the source. "ULT" walks back to the first closed folha, "CAL" takes the current MMOVV value, and
' "12U" and "PAQ" add up TABMOV rows over the Folha12Ui–Folha12Uf or FolhaPAqI–FolhaPAqF range.
' Money goes into the module-level Total and hours or days into TotalQtd, both reset on entry, so
' callers read them after the call. When Memo > 0 each branch also appends report lines to mLinhas
' through Nova_Linha, and a nonzero Leitura_Unica_TABMOV skips every read and uses whatever
' xTabMOV and mselFOLHAS already hold. Every path ends by reading the folha for FolhaUSU again and
' popping the LocalPro trace entry.
Partial Module SR_Verifica

    ''' <summary>
    ''' FolhaLimite is read only by the ULT branch, as the lowest FolhaCALC the backward walk may
    ''' reach. wAno is only passed on to Preenche_Matriz_Folhas_Selecionadas by the 12U and PAQ
    ''' branches.
    ''' </summary>
    Public Sub Localiza_Media_Verba(ByVal TipoPesquisa As String, ByVal FolhaLimite As Long, ByVal wAno As Integer)

        Dim nn As Integer
        Dim i As Integer
        ' Set to 1 once a usable row is found. If it stays 0, the three heading lines written at
        ' the start of the branch are taken back off the report.
        Dim escrevi_memoria As Short

        ' Backward step counter for ULT. As a local Short it starts at 0, so the first pass uses
        ' -1 and the walk stops once it passes -12, which allows at most 12 steps.
        Dim controle As Short

        ' Pass guard for the ULT loop. It caps passes at 100, so the GoTo loop still ends in
        ' single-read mode, where controle never moves and the folha never changes.
        Dim lcm As Short

        ' Pushes this procedure's name on the LocalPro trace stack; the pop at the end must stay
        ' paired with this push.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Verifica: Localiza_Media_Verba"

        'FOLHAMOV - DEVE SER LIDO SOMENTE OS LANÇAMENTOS D REGISTRO
        'QUE NÃO SEJAM FOLHA COMPLEMENTAR - (FOLHATIPO <> "M")

        Total = 0
        ' Both totals are zeroed on every call, so 12U and PAQ accumulate from zero while ULT and
        ' CAL simply overwrite.
        TotalQtd = 0

        '===========================================================================
        '== MEDIA DA VERBA - LOCALIZAR ULTIMO MES, DENTRO DO SELFOLHA
        'PARA O MESMO ANO E CONSIDERANDO O MES ANTERIOR
        'SE NÃO ENCONTRAR, VAI PARA O ANO ANTERIOR ...

        If TipoPesquisa = "ULT" Then

            If Memo > 0 Then
                ' ZeroAntes leaves its text in CampoZero. The verba code text must therefore be
                ' copied to wwsNew(1) before the second call replaces CampoZero with the MemoID
                ' text printed below.
                ZeroAntes(xRow_Verba("codigo"), 4)
                wwsNew(1) = CampoZero
                MemoID = 100100
                ZeroAntes(MemoID, 6)

                Nova_Linha()
                mLinhas(ELmLinhas) = Space(18) + "Memória: " + CampoZero + " = Verba:" + wwsNew(1) + "-" + RTrim(xRow_Verba("nomer")) + Space(20 - Len(RTrim(xRow_Verba("nomer")))) + " - Pesquisa Último Lançamento"
            End If

' Each pass of this GoTo loop steps one folha back and tests it; every exit goes through the label
' after the loop.
Processa_selecao_folhas:

            'PROCURA A VERBA EM TABMOV, COMEÇANDO PELO FOLHACALC MENOS 1 (UM)

            If Leitura_Unica_TABMOV = 0 Then

                controle = controle - 1
                If controle < -12 Then
                    GoTo Sai_sem_encontrar_uitilmo_ou_calculo_mais_um_ano_retrasado
                End If

                ' When Memo is exactly 1 it is held at -5 during the rewind, so any Memo > 0 test
                ' reached inside that call sees a non-positive value; 1 is restored right after.
                ' Other positive Memo values are not masked.
                If Memo = 1 Then
                    Memo = -5
                End If

                ' The extra parentheses pass controle by value, so the call cannot change the step
                ' counter.
                FolhaUSU_Rewind_Forward((controle))

                If Memo = -5 Then
                    Memo = 1
                End If

            End If

            ' Only a folha of type N, sequence 1 and situation L is searched. The first such folha
            ' ends the loop whatever TABMOV holds for it.
            If xRow_Folha("folhatipo") = "N" And xRow_Folha("folhaseq") = 1 And xRow_Folha("situacao") = "L" Then

                If Leitura_Unica_TABMOV = 0 Then

                    ' Start and end are both FolhaCALC, so only that one folha's movement for this
                    ' employee and verba is read.
                    Leitura_TABMOV(0, 0, xRow_CAD("registro"), FolhaCALC, FolhaCALC, xRow_Verba("codigo"), "N", 0, "", -1, "verba, folha")

                End If

                If xTabMOV.Rows.Count > 0 Then

                    xRow_MOV = xTabMOV.Rows(0)

                    ' Only the first row is checked. On a match, Total or TotalQtd takes that
                    ' single row's figure, and every outcome leaves the loop.
                    If xRow_MOV("verba") = xRow_Verba("codigo") Then
                        If xRow_Verba("unidade") = "V" Then
                            If xRow_Verba("sinal") = "+" Then
                                Total = xRow_MOV("valor")
                            End If
                            If xRow_Verba("sinal") = "-" Then
                                Total = xRow_MOV("valor")
                            End If

                            If Memo > 0 Then
                                Nova_Linha()

                                mLinhas(ELmLinhas) = Space(36) + "Pesquisando em Folhas Anteriores."

                                ' Pontua and Pontua_Hora write their result into wwsNew(1), so
                                ' each result is copied to wwsNew(11) or wwsNew(12) before the
                                ' next call overwrites it.
                                Pontua(xRow_MOV("valor"), 2)
                                wwsNew(11) = wwsNew(1) + xRow_Verba("sinal")
                                Pontua(Total, 2)
                                wwsNew(12) = wwsNew(1)
                                ' wd, printed at the start of the detail line below, is read after
                                ' this call.
                                BarraData_FolhaMesAno(xRow_MOV("folha"))

                                MemoID = 100100
                                ZeroAntes(MemoID, 6)
                                Nova_Linha()
                                ' Right-aligns the row figure in 15 columns and the running total
                                ' in 14; for example, a 9-character figure gets 6 leading spaces.
                                mLinhas(ELmLinhas) = Space(36) + wd + " = " + Space(15 - Len(wwsNew(11))) + wwsNew(11) + Space(14 - Len(wwsNew(12))) + wwsNew(12)
                            End If
                        ElseIf xRow_Verba("unidade") = "H" Or xRow_Verba("unidade") = "D" Then
                            TotalQtd = xRow_MOV("qtd")
                            If Memo > 0 Then
                                Pontua_Hora(xRow_MOV("qtd"))
                                wwsNew(11) = wwsNew(1)
                                Pontua_Hora(TotalQtd)
                                wwsNew(12) = wwsNew(1)
                                BarraData_FolhaMesAno(xRow_MOV("folha"))
                                If xRow_Verba("unidade") = "D" Then
                                    ' For day units, Str replaces the hour formatting, and it puts
                                    ' a leading space before non-negative numbers.
                                    wwsNew(11) = Str(xRow_MOV("qtd"))
                                    wwsNew(12) = Str(TotalQtd)
                                End If
                                MemoID = 100100
                                ZeroAntes(MemoID, 6)
                                Nova_Linha()
                                mLinhas(ELmLinhas) = Space(36) + wd + " = " + Space(15 - Len(wwsNew(11))) + wwsNew(11) + Space(15 - Len(wwsNew(12))) + wwsNew(12)
                            End If
                        End If
                        GoTo Sai_sem_encontrar_uitilmo_ou_calculo_mais_um_ano_retrasado
                    Else
                        GoTo Sai_sem_encontrar_uitilmo_ou_calculo_mais_um_ano_retrasado
                    End If
                Else
                    GoTo Sai_sem_encontrar_uitilmo_ou_calculo_mais_um_ano_retrasado
                End If

            End If

            ' Reached only when the folha failed the closed-folha test above. A type N folha that
            ' lacks sequence 1 or situation L gets this note on the last report line.
            If Memo > 0 Then
                If xRow_Folha("folhatipo") = "N" Then
                    mLinhas(ELmLinhas) = mLinhas(ELmLinhas) + " *** Esta Folha NÃO está FECHADA - Não será considerada."
                End If
            End If

            ' Stops the walk once FolhaCALC drops below FolhaLimite; for example, FolhaLimite 500
            ' with FolhaCALC 499 exits.
            If FolhaLimite > FolhaCALC Then
                GoTo Sai_sem_encontrar_uitilmo_ou_calculo_mais_um_ano_retrasado
            End If

            lcm = lcm + 1

            If lcm > 100 Then
                GoTo Sai_sem_encontrar_uitilmo_ou_calculo_mais_um_ano_retrasado
            End If

            GoTo Processa_selecao_folhas

Sai_sem_encontrar_uitilmo_ou_calculo_mais_um_ano_retrasado:

            ' The not-found note is appended whenever both totals are still zero, whichever exit
            ' was taken, including a found row whose figure is zero.
            If Total = 0 And TotalQtd = 0 Then
                If Memo > 0 Then
                    mLinhas(ELmLinhas) = mLinhas(ELmLinhas) + " >>> VOLTEI 12 MESES E NÃO ENCONTREI."
                End If
            End If

            '===========================================================================
            '== MEDIA DA VERBA - NORMAL VALORES * A * FALTAS

        ElseIf TipoPesquisa = "CAL" Then

            ' Total takes the stored value even when Memo is 0. The rescission scaling below
            ' changes only the displayed figure.
            Total = MMOVV(xRow_Verba("codigo"), 0)

            If Memo > 0 Then

                ZeroAntes(xRow_Verba("codigo"), 4)
                wwsNew(11) = CampoZero
                ' A zero stored value prints "VALOR ZERO" and skips both the formatting and the
                ' rescission scaling.
                If MMOVV(xRow_Verba("codigo"), 0) = 0 Then
                    wwsNew(1) = "VALOR ZERO"
                Else
                    Total = MMOVV(xRow_Verba("codigo"), 0)
                    ww1(1) = MMOVV(xRow_Verba("codigo"), 0)
                    If Opcao = "RESCISAO_CALCULAR" Then
                        ' Scales the shown value by QtdDiasBaseMes over the number in characters
                        ' 7–8 of datademissao. For example, 1500 with QtdDiasBaseMes 30 and "15"
                        ' gives Int(45000 / 15) = 3000.
                        ww1(1) = Int((ww1(1) * QtdDiasBaseMes) / Val(Mid(xRow_CAD("datademissao"), 7, 2)))
                    End If
                    Pontua(ww1(1), 2)
                    wwsNew(1) = "R$ " + wwsNew(1)

                End If

                MemoID = 100102
                ZeroAntes(MemoID, 6)

                Nova_Linha()
                ' The code text sits in wwsNew(11) here because wwsNew(1) now holds the formatted
                ' value.
                mLinhas(ELmLinhas) = Space(18) + "Memória: " + CampoZero + " = Verba:" + wwsNew(11) + "-" + RTrim(xRow_Verba("nomer")) + Space(20 - Len(RTrim(xRow_Verba("nomer")))) + " - Cálculo Normal da Verba     = " + wwsNew(1)

            End If

            '===========================================================================
            '== MEDIA DA VERBA - MEDIA DAS 12 ULTIMAS FOLHAS

        ElseIf TipoPesquisa = "12U" Then

            If Memo > 0 Then

                ZeroAntes(xRow_Verba("codigo"), 4)
                wwsNew(1) = CampoZero
                MemoID = 100104
                ZeroAntes(MemoID, 6)

                Nova_Linha()
                ' The title, blank and column-heading lines added here are the three that are
                ' removed later if no row is found.
                mLinhas(ELmLinhas) = Space(18) + "Memória: " + CampoZero + " = Verba:" + wwsNew(1) + "-" + RTrim(xRow_Verba("nomer")) + Space(20 - Len(RTrim(xRow_Verba("nomer")))) + " - Média das Últimas 12 Folhas"

                Nova_Linha()
                mLinhas(ELmLinhas) = ""

                Nova_Linha()
                mLinhas(ELmLinhas) = Space(36) + "MES/ANO          Na Folha      Acumulado"

            End If

            If Leitura_Unica_TABMOV = 0 Then

                ' Runs before the TABMOV read. The matching loop below reads mselFOLHAS entries 1
                ' to ELselFOLHAS, which this selection step must have prepared.
                Preenche_Matriz_Folhas_Selecionadas("NAO", Folha12Ui, Folha12Uf, "SIMPLES", wAno, "L")

                Leitura_TABMOV(0, 0, xRow_CAD("registro"), Folha12Ui, Folha12Uf, xRow_Verba("codigo"), "N", 0, "", -1, "verba, folha")

            End If

            If xTabMOV.Rows.Count > 0 Then

                ' Every TABMOV row is compared against every selected folha entry, and a row is
                ' added once for each entry it matches.
                For nn = 0 To xTabMOV.Rows.Count - 1

                    xRow_MOV = xTabMOV.Rows(nn)

                    For i = 1 To ELselFOLHAS


                        ' Characters 1–6 of a mselFOLHAS entry are compared with the row's folha.
                        ' Registro and verba are checked again, so rows for another employee or
                        ' verba add nothing.
                        If Val(Mid(mselFOLHAS(i), 1, 6)) = xRow_MOV("folha") And xRow_CAD("registro") = xRow_MOV("registro") And xRow_Verba("codigo") = xRow_MOV("verba") Then

                            ' An entry counts only when character 7 is "L" and character 10 is
                            ' "N"; any other entry contributes nothing.
                            If Mid(mselFOLHAS(i), 7, 1) = "L" Then
                                If Mid(mselFOLHAS(i), 10, 1) = "N" Then

                                    escrevi_memoria = 1

                                    If xRow_Verba("unidade") = "V" Then

                                        If xRow_Verba("sinal") = "+" Then
                                            ' For example, a "+" verba with rows of 100 and 250
                                            ' ends with Total 350, and the same rows on a "-"
                                            ' verba give -350.
                                            Total = Total + xRow_MOV("valor")
                                        End If

                                        If xRow_Verba("sinal") = "-" Then
                                            Total = Total - xRow_MOV("valor")
                                        End If

                                        If Memo > 0 Then
                                            Pontua(xRow_MOV("valor"), 2)
                                            wwsNew(11) = wwsNew(1) + xRow_Verba("sinal")
                                            Pontua(Total, 2)
                                            wwsNew(12) = wwsNew(1)
                                            BarraData_FolhaMesAno(xRow_MOV("folha"))
                                            MemoID = 100100
                                            ZeroAntes(MemoID, 6)
                                            Nova_Linha()
                                            mLinhas(ELmLinhas) = Space(36) + wd + " = " + Space(15 - Len(wwsNew(11))) + wwsNew(11) + Space(14 - Len(wwsNew(12))) + wwsNew(12)
                                        End If

                                    ElseIf xRow_Verba("unidade") = "H" Or xRow_Verba("unidade") = "D" Then

                                        ' Hours and days add to TotalQtd without regard to sinal.
                                        TotalQtd = TotalQtd + xRow_MOV("qtd")

                                        If Memo > 0 Then
                                            Pontua_Hora(xRow_MOV("qtd"))
                                            wwsNew(11) = wwsNew(1)
                                            Pontua_Hora(TotalQtd)
                                            wwsNew(12) = wwsNew(1)
                                            BarraData_FolhaMesAno(xRow_MOV("folha"))
                                            If xRow_Verba("unidade") = "D" Then
                                                wwsNew(11) = Str(xRow_MOV("qtd"))
                                                wwsNew(12) = Str(TotalQtd)
                                            End If
                                            MemoID = 100100
                                            ZeroAntes(MemoID, 6)
                                            Nova_Linha()
                                            mLinhas(ELmLinhas) = Space(36) + wd + " = " + Space(15 - Len(wwsNew(11))) + wwsNew(11) + Space(15 - Len(wwsNew(12))) + wwsNew(12)

                                        End If

                                    End If

                                End If
                            End If
                        End If

                    Next

                Next

            End If

            If Memo > 0 Then

                If escrevi_memoria = 0 Then
                    ' Removes the title, blank and heading lines from the start of the branch by
                    ' moving both line counters back by 3. This relies on each of those three
                    ' Nova_Linha calls having advanced them by one.
                    Linha_Atual_Pagina = Linha_Atual_Pagina - 3
                    ELmLinhas = ELmLinhas - 3
                Else

                    Nova_Linha()
                    ' QtdFolhas is not set in this procedure. The closed-folhas note is added
                    ' whenever it differs from 12, even if rows were found.
                    mLinhas(ELmLinhas) = Space(18) + "Quantidade de Meses: " + Str(QtdFolhas)

                    If QtdFolhas <> 12 Then
                        mLinhas(ELmLinhas) = mLinhas(ELmLinhas) + "   apenas Folhas Fechadas foram consideradas."
                    End If

                End If

            End If

            '===========================================================================
            '== MEDIA DA VERBA - MEDIA DO PERIODO AQUISITIVO

        ElseIf TipoPesquisa = "PAQ" Then

            If Memo > 0 Then

                ZeroAntes(xRow_Verba("codigo"), 4)
                wwsNew(1) = CampoZero

                MemoID = 100106
                ZeroAntes(MemoID, 6)

                Nova_Linha()
                ' Same layout as the other branches' memory headers; only MemoID 100106 and the
                ' trailing label differ.
                mLinhas(ELmLinhas) = Space(18) + "Memória: " + CampoZero + " = Verba:" + wwsNew(1) + "-" + RTrim(xRow_Verba("nomer")) + Space(20 - Len(RTrim(xRow_Verba("nomer")))) + " - Média PERIODO AQUISITIVO"

                Nova_Linha()
                mLinhas(ELmLinhas) = ""

                Nova_Linha()
                mLinhas(ELmLinhas) = Space(36) + "MES/ANO          Na Folha      Acumulado"

            End If

            If Leitura_Unica_TABMOV = 0 Then

                ' Only the first six characters of FolhaPAqI and FolhaPAqF are used as the range,
                ' for both the selection and the TABMOV read.
                Preenche_Matriz_Folhas_Selecionadas("NAO", Mid(FolhaPAqI, 1, 6), Mid(FolhaPAqF, 1, 6), "SIMPLES", wAno, "L")

                Leitura_TABMOV(0, 0, xRow_CAD("registro"), Mid(FolhaPAqI, 1, 6), Mid(FolhaPAqF, 1, 6), xRow_Verba("codigo"), "N", 0, "", -1, "verba, folha")

            End If

            If xTabMOV.Rows.Count > 0 Then

                For nn = 0 To xTabMOV.Rows.Count - 1

                    xRow_MOV = xTabMOV.Rows(nn)

                    For i = 1 To ELselFOLHAS

                        ' The match rules are the same as in 12U: folha number in characters 1–6,
                        ' character 7 "L", character 10 "N".
                        If Val(Mid(mselFOLHAS(i), 1, 6)) = xRow_MOV("folha") And xRow_CAD("registro") = xRow_MOV("registro") And xRow_Verba("codigo") = xRow_MOV("verba") Then

                            If Mid(mselFOLHAS(i), 7, 1) = "L" Then

                                If Mid(mselFOLHAS(i), 10, 1) = "N" Then

                                    ' Here the memo counts as written when a row has a positive
                                    ' value or quantity or gets a detail line, whereas the 12U
                                    ' branch counts any matching row.
                                    If xRow_MOV("valor") > 0 Or xRow_MOV("qtd") > 0 Or xRow_Verba("unidade") = "V" Or xRow_Verba("unidade") = "H" Or xRow_Verba("unidade") = "D" Then
                                        escrevi_memoria = 1
                                    End If

                                    If xRow_Verba("unidade") = "V" Then

                                        If xRow_Verba("sinal") = "+" Then
                                            Total = Total + xRow_MOV("valor")
                                        End If

                                        If xRow_Verba("sinal") = "-" Then
                                            Total = Total - xRow_MOV("valor")
                                        End If

                                        If Memo > 0 Then
                                            Pontua(xRow_MOV("valor"), 2)
                                            wwsNew(11) = wwsNew(1) + xRow_Verba("sinal")
                                            Pontua(Total, 2)
                                            wwsNew(12) = wwsNew(1)
                                            BarraData_FolhaMesAno(xRow_MOV("folha"))
                                            MemoID = 100100
                                            ZeroAntes(MemoID, 6)
                                            Nova_Linha()
                                            mLinhas(ELmLinhas) = Space(36) + wd + " = " + Space(15 - Len(wwsNew(11))) + wwsNew(11) + Space(14 - Len(wwsNew(12))) + wwsNew(12)
                                        End If

                                    ElseIf xRow_Verba("unidade") = "H" Or xRow_Verba("unidade") = "D" Then

                                        ' As in 12U, quantities accumulate unsigned while values
                                        ' follow sinal.
                                        TotalQtd = TotalQtd + xRow_MOV("qtd")

                                        If Memo > 0 Then
                                            Pontua_Hora(xRow_MOV("qtd"))
                                            wwsNew(11) = wwsNew(1)
                                            Pontua_Hora(TotalQtd)
                                            wwsNew(12) = wwsNew(1)
                                            If xRow_Verba("unidade") = "D" Then
                                                wwsNew(11) = Str(xRow_MOV("qtd"))
                                                wwsNew(12) = Str(TotalQtd)
                                            End If
                                            BarraData_FolhaMesAno(xRow_MOV("folha"))
                                            MemoID = 100100
                                            ZeroAntes(MemoID, 6)
                                            Nova_Linha()
                                            mLinhas(ELmLinhas) = Space(36) + wd + " = " + Space(15 - Len(wwsNew(11))) + wwsNew(11) + Space(15 - Len(wwsNew(12))) + wwsNew(12)

                                        End If

                                    End If

                                End If
                            End If
                        End If

                    Next

                Next

            End If

            If Memo > 0 Then

                If escrevi_memoria = 0 Then
                    ' Same three-line rollback as the 12U branch, resting on the same three
                    ' Nova_Linha calls in this branch's header.
                    Linha_Atual_Pagina = Linha_Atual_Pagina - 3
                    ELmLinhas = ELmLinhas - 3
                Else

                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(18) + "Quantidade de Meses: " + Str(QtdFolhas)

                    If QtdFolhas <> 12 Then
                        mLinhas(ELmLinhas) = mLinhas(ELmLinhas) + "   apenas Folhas Fechadas foram consideradas."
                    End If

                End If

            End If

        End If

        ' Runs after every branch. Acesso_TabFolha is cleared before the folha is read again for
        ' FolhaUSU, so that read follows any earlier folhas the ULT walk moved through.
        Acesso_TabFolha = 0

        Leitura_TabFolhas(FolhaUSU, "N", 0, "", "")

        ELLocal = ELLocal - 1
        ' The floor keeps the trace index from going negative if pops outnumber pushes.
        If ELLocal < 0 Then
            ELLocal = 0
        End If

    End Sub

End Module
