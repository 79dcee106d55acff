' Fills shared arrays and one list box with lookup entries for employee screens, each entry built
' as a padded code, " - " and a name or text. Every routine pushes its name onto LocalPro at
' ELLocal on entry, then pops and clamps the index at zero on exit. Most routines first set
' module-level selectors (TabTab, Acesso_TABTAB, nTabREG, SQLTEXTO), call a reader, then walk the
' shared table it leaves behind (xTabTabx, xTabPensao, xTabSIND, xTabDEP, xTabREG6). Each
' routine's counter (ELww, ElselPENSAO, ElSind, ELselDEP and so on) is reset first and ends as the
' number of entries written, which callers use as the array's upper bound.
Partial Module SR_Preenche
    Sub Preenche_Frm400_ListCLA()
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Preenche: Preenche_Frm400_ListCLA"
        FrmListx.ListSele.Items.Clear()
        ' P400_Classificacoes is called when the first entry is blank, so that mCLA can be indexed
        ' by the codes below.
        If RTrim(mCLA(1) & "") = "" Then P400_Classificacoes()
        Dim mNN, mCC As Integer
        ' wClaOpcoes holds two-digit codes back to back, so the count is half its trimmed length,
        ' for example "0307" gives 2 codes.
        Dim mMM As Integer = Len(RTrim(wClaOpcoes)) / 2
        For mNN = 1 To mMM
            ' Code number mNN starts at character 1+(mNN-1)*2: the second code of "0307" is read
            ' from characters 3-4, giving 7.
            mCC = Val(Mid(wClaOpcoes, 1 + ((mNN - 1) * 2), 2))
            ' A code with no classification text (none offered for it) is left out of the list.
            If RTrim(mCLA(mCC) & "") <> "" Then FrmListx.ListSele.Items.Add(mCLA(mCC))
        Next

        ' Pop this routine's name; the clamp keeps the index from going below zero.
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub
    Sub Preenche_Matriz_Afasta_Motivos()
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Preenche - Preenche_Matriz_Afasta_Motivos"
        ' Reset the entry count; TabTab selects table 503 and the rows come back ordered by codigo
        ' in xTabTabx.
        ELww = 0
        Acesso_TABTAB = 0
        TabTab = 503
        Call Leitura_TabTABx("", "", "codigo")
        Dim mLin As Integer
        For mLin = 0 To xTabTabx.Rows.Count - 1
            xRow_TABTABx = xTabTabx.Rows(mLin)
            ELww = ELww + 1
            ' The trimmed code is padded to 3 characters before " - ", so code "7" becomes "7   -
            ' " followed by the text; mWW is filled from index 1.
            mWW(ELww) = RTrim(xRow_TABTABx("codigo")) + Space(3 - Len(RTrim(xRow_TABTABx("codigo")))) + " - " + xRow_TABTABx("textomemo")
        Next

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub
    Sub Preenche_Matriz_GrauInstrucao()
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Preenche - Preenche_Matriz_GrauInstrucao"
        ELww = 0
        Acesso_TABTAB = 0
        ' Same pattern as the routine above, with table 505 and the nome column instead of
        ' textomemo.
        TabTab = 505
        Call Leitura_TabTABx("", "", "codigo")
        Dim mLin As Integer
        For mLin = 0 To xTabTabx.Rows.Count - 1
            xRow_TABTABx = xTabTabx.Rows(mLin)
            ELww = ELww + 1
            mWW(ELww) = RTrim(xRow_TABTABx("codigo")) + Space(3 - Len(RTrim(xRow_TABTABx("codigo")))) + " - " + xRow_TABTABx("nome")
        Next

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub
    Sub Preenche_Matriz_Nacionalidade()
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Preenche - Preenche_Matriz_Nacionalidade"
        ELww = 0
        Acesso_TABTAB = 0
        ' Table 504, same layout as the grade-of-education list.
        TabTab = 504
        Call Leitura_TabTABx("", "", "CODIGO")
        Dim mLin As Integer
        For mLin = 0 To xTabTabx.Rows.Count - 1
            xRow_TABTABx = xTabTabx.Rows(mLin)
            ELww = ELww + 1
            mWW(ELww) = RTrim(xRow_TABTABx("codigo")) + Space(3 - Len(RTrim(xRow_TABTABx("codigo")))) + " - " + xRow_TABTABx("nome")
        Next

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub
    Sub Preenche_Matriz_TabPensao(xRegistro As Long)
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Preenche = Preenche_Matriz_TabPensao"

        Call Leitura_TabPensao("ATIVA")
        ElselPENSAO = 0
        Dim mLin As Integer
        For mLin = 0 To xTabPensao.Rows.Count - 1
            xRow_Pensao = xTabPensao.Rows(mLin)
            ' An xRegistro of 0 keeps every active pension; a positive value keeps only that
            ' registro's rows; a negative value adds nothing.
            If xRegistro = 0 Or (xRegistro > 0 And xRegistro = Val(xRow_Pensao("registro"))) Then
                ' The 8-digit padded pensioner code is read back from CampoZero.
                Call ZeroAntes(xRow_Pensao("pensionista_codigo"), 8)
                ElselPENSAO = ElselPENSAO + 1
                mselPENSAO(ElselPENSAO) = CampoZero + " - " + xRow_Pensao("nome")
            End If

        Next

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub
    Sub Preenche_Matriz_Deficiencia()
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Preenche = Preenche_Matriz_Parentesco"

        Call Preenche_Matriz_TabTabX("513")
        ElDeficiencia = 0
        ' mDeficiencia is filled from index 0, because the assignment comes before the increment,
        ' so ElDeficiencia ends as the count but the last index is one less.
        For I As Short = 1 To ELtabtabx
            mDeficiencia(ElDeficiencia) = mTABTABx(I)
            ElDeficiencia = ElDeficiencia + 1
        Next

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub
    Sub Preenche_Matriz_Parentesco()
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Preenche = Preenche_Matriz_Parentesco"
        ' Table 502 is read through Preenche_Matriz_TabTabX, whose entries are copied from
        ' mTABTABx(1..ELtabtabx) into mGrauPar starting at index 1.
        Call Preenche_Matriz_TabTabX("502")
        ElParentesco = 0
        For I As Short = 1 To ELtabtabx
            ElParentesco = ElParentesco + 1
            mGrauPar(ElParentesco) = mTABTABx(I)
        Next

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub
    Sub Preenche_Matriz_TabSind(wSituacao As String)
        Dim wAcesso As String
        wAcesso = ""
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Preenche = Preenche_Matriz_TabSind"
        wAcesso = Str(Acesso_TabSIND)
        SQLTEXTO = "SELECT * FROM tabsind"
        If UCase(wSituacao) = "ATIVOS" Then
            SQLTEXTO = SQLTEXTO + " WHERE situacao = 'A'"
        ElseIf UCase(wSituacao) = "DESATIVADOS" Then
            SQLTEXTO = SQLTEXTO + " WHERE situacao = 'D'"
        ElseIf UCase(wSituacao) = "TODOS" Then
            SQLTEXTO = SQLTEXTO + " WHERE (situacao = 'A' OR situacao = 'D')"
        End If
        ' Rows with empresa 0 are kept together with those of the current Empresa_Codigo.
        SQLTEXTO = SQLTEXTO + " AND (empresa = 0 OR empresa = " & Empresa_Codigo & ")"
        ' A positive Acesso_TabSIND narrows the result to that single union.
        If Acesso_TabSIND > 0 Then
            SQLTEXTO = SQLTEXTO + " AND acesso = " & Str(Acesso_TabSIND)
        End If
        SQLTEXTO = SQLTEXTO & " ORDER BY nome"
        Call ACCESS_DATASET(SQLTEXTO, "tabsind", "folhafix")
        ElSind = 0
        ' When ACCESS_DATASET sets ERRO to "E", ElSind stays 0 and the array is left as it was.
        If ERRO <> "E" Then
            Dim wReg As Integer
            For wReg = 0 To xTabSIND.Rows.Count - 1
                xRow_SIND = xTabSIND.Rows(wReg)
                Call ZeroAntes(xRow_SIND("acesso"), 6)
                ElSind = ElSind + 1
                mSindicatos(ElSind) = CampoZero + " - " + xRow_SIND("nome")
            Next

        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub
    Sub Preenche_Matriz_TabDEP(wRegistro As Long, wSituacao As String, wPensionista As Long, IncluirFuncionario As String)
        Dim wAcesso, wAcesso_Pensionista As String
        wAcesso = ""
        wAcesso_Pensionista = ""
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Preenche = Preenche__Matriz_TabDependente"
        wAcesso = Str(Acesso_TabCAD)
        wAcesso_Pensionista = wPensionista
        ' 999999 is treated like 0: no pensioner filter is added below.
        If wPensionista = 999999 Then
            wAcesso_Pensionista = "0"
        End If
        SQLTEXTO = "SELECT * FROM tabdep"
        ' A positive Acesso_TabCAD selects one employee's dependants; otherwise the condition is
        ' registro > 0, because Str(0) is " 0".
        If Acesso_TabCAD > 0 Then
            SQLTEXTO = SQLTEXTO & " WHERE registro = " & wAcesso
        Else
            SQLTEXTO = SQLTEXTO & " WHERE registro > " & wAcesso
        End If
        If UCase(wSituacao) = "ATIVOS" Then
            SQLTEXTO = SQLTEXTO + " AND (situacao = 'A')"
        ElseIf UCase(wSituacao) = "DESATIVADOS" Then
            SQLTEXTO = SQLTEXTO + " AND (situacao = 'D')"
        End If
        If wPensionista > 0 And wPensionista <> 999999 Then
            SQLTEXTO = SQLTEXTO + " AND (pensionista = " & wAcesso_Pensionista & ")"
        End If
        SQLTEXTO = SQLTEXTO & " ORDER BY nome"
        Call ACCESS_DATASET(SQLTEXTO, "tabdep", "FOLHAnnn")
        Dim wDataPlano As String = ""
        ELselDEP = 0
        If xTabDEP.Rows.Count > 0 Then
            If ERRO <> "E" Then
                Call Frm200_Mensagem1("Aguarde:  Gerando a Matriz de Funcionários com seus Dependentes")
                Call Pbar1_Prepara(xTabDEP.Rows.Count)
                ' k keeps the caller's nTabREG, which is set to 6 here and put back after the
                ' loop.
                k = nTabREG
                nTabREG = 6
                Call Leitura_TabREG(xRow_CAD("registro"), "33", "", "", "", "", "", "", "", "", "", "", "acesso DESC")
                Dim wReg As Integer
                For wReg = 0 To xTabDEP.Rows.Count - 1
                    Call Pbar1_Rotina()
                    xRow_DEP = xTabDEP.Rows(wReg)
                    Call ZeroAntes(xRow_DEP("acesso"), 6)
                    wwsNew(11) = CampoZero
                    ELselDEP = ELselDEP + 1
                    wDataPlano = ""
                    ' Only when p1 equals 3268 are the dependant's registro-33 rows read to build
                    ' the plan text.
                    If p1 = 3268 Then
                        nTabREG = 6
                        Call Leitura_TabREG(xRow_DEP("registro"), "33", "", "", "", "", "", "", "", "", "", "", "acesso DESC")
                        If xTabREG6.Rows.Count > 0 Then
                            For z2 = 0 To xTabREG6.Rows.Count - 1
                                xRow_REG6 = xTabREG6.Rows(z2)
                                ' A row counts when data1f is zero and ref1 matches this
                                ' dependant's acesso; each later match overwrites wDataPlano, so
                                ' the last one read wins.
                                If Val(xRow_REG6("data1f")) = 0 And xRow_REG6("ref1") = xRow_DEP("acesso") Then
                                    TabTab = 0
                                    Acesso_TABTAB = xRow_REG6("op2")
                                    Call Leitura_TABTAB("", "")
                                    If xTabTab.Rows.Count = 0 Then
                                        ' Without a matching table entry the row is skipped and
                                        ' wDataPlano keeps any earlier value.
                                        Continue For
                                    End If
                                    xRow_TABTAB = xTabTab.Rows(0)
                                    Call BarraData(xRow_REG6("data1i"), "I")
                                    ' The date text is taken from wd after BarraData, then
                                    ' characters 16-29 of the table entry's name are added.
                                    wDataPlano = "Plano: " & wd & " " & Mid(xRow_TABTAB("nome"), 16, 14)
                                End If
                            Next
                        End If
                    End If

                    ' With "N" the entry is only the 6-digit dependant code and name; otherwise it
                    ' is prefixed with the employee's code and name.
                    If IncluirFuncionario = "N" Then
                        mselDEP(ELselDEP) = wwsNew(11) + " - " + xRow_DEP("nome")
                    Else
                        ' xRow_CAD is re-read for this dependant's employee, so the line below
                        ' uses that employee's data.
                        Call Leitura_TABCAD_1REG(xRow_DEP("registro"))
                        Call ZeroAntes(xRow_CAD("registro"), 6)
                        ' The employee name is cut to 20 characters and padded to 22, so "ANA" is
                        ' followed by 19 spaces, which keeps the dependant part aligned.
                        mselDEP(ELselDEP) = CampoZero + " - " + RTrim(Mid(xRow_CAD("nome"), 1, 20)) + Space(22 - Len(RTrim(Mid(xRow_CAD("nome"), 1, 20)))) + (wwsNew(11) + " - " + xRow_DEP("nome"))
                    End If
                    If p1 = 3268 Then
                        ' The entry is padded to 48 characters before the plan text is added.
                        mselDEP(ELselDEP) = Trim(mselDEP(ELselDEP)) & Space(48 - Len(Trim(mselDEP(ELselDEP)))) & " " & wDataPlano
                    End If
                Next

                nTabREG = k
            End If
        End If
        ' Frm200_Mensagem2 is called even when no rows were found.
        Call Frm200_Mensagem2()
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub
End Module
