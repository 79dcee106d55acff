' Fills module-level arrays with the holidays in a date range and with fixed-width rows for
' branches and clients, and the user routine shows a message box and ends the program. Each fill
' routine resets its counter, reads a table, then walks the rows, so entries start at index 1 and
' the counter ends equal to the number filled. The branch and client routines push their name onto
' LocalPro on entry and pop it on exit. They clear ERRO first and skip the loop when it reads "E"
' after the query.
Partial Module SR_Preenche

    Sub Preenche_Matriz_Feriados(wData1 As String, wData2 As String, Sentido As String)

        ' Each character of Sentido covers one date: "N" means that date came as DDMMYYYY and is
        ' turned into YYYYMMDD for the range check.
        If Mid(Sentido, 1, 1) = "N" Then
            wData1 = Mid(wData1, 5, 4) + Mid(wData1, 3, 2) + Mid(wData1, 1, 2)
        End If
        If Mid(Sentido, 2, 1) = "N" Then
            wData2 = Mid(wData2, 5, 4) + Mid(wData2, 3, 2) + Mid(wData2, 1, 2)
        End If

        Acesso_TABTAB = 0
        TabTab = 6
        SR_Leitura.Leitura_TABTAB("A", "")

        ' Reset before the empty-table exit, so an empty table leaves no holidays counted.
        ELferiado = 0

        If xTabTab.Rows.Count = 0 Then
            Exit Sub
        End If

        For z1 = 0 To xTabTab.Rows.Count - 1

            xRow_TABTAB = xTabTab.Rows(z1)

            ' A name starting with "9999" recurs every year: the year of wData1 is joined to
            ' characters 5 to 8 of the name to build the date.
            If Mid(xRow_TABTAB!nome, 1, 4) = "9999" Then
                w1s = Mid(wData1, 1, 4) + Mid(xRow_TABTAB!nome, 5, 4)
            Else
                w1s = Mid(xRow_TABTAB!nome, 1, 8)
            End If
            ' Resultado is preset so a value left by an earlier call cannot count as "DENTRO".
            Resultado = "III"
            EntreDatas(w1s, wData1, wData2)
            If Resultado = "DENTRO" Then
                ELferiado += 1
                ' The full name is stored, including a "9999" prefix, not the built date w1s.
                mFeriados(ELferiado) = xRow_TABTAB!nome
            End If

        Next
    End Sub

    Sub Preenche_Matriz_Filial(wSituacao As String)

        ELLocal += 1
        LocalPro(ELLocal) = "SR_Prepara = Preenche_Matriz_Filial"

        ERRO = ""
        SQLTEXTO = "SELECT * FROM tabfilial"
        ' Any value other than "DESATIVADOS", including blank, selects active branches.
        If RTrim(wSituacao) <> "DESATIVADOS" Then
            SQLTEXTO = SQLTEXTO & " WHERE situacao = 'A'"
        ElseIf RTrim(wSituacao) = "DESATIVADOS" Then
            SQLTEXTO = SQLTEXTO & " WHERE situacao = 'D'"
        End If
        SQLTEXTO = SQLTEXTO & " ORDER BY cnpj"
        ACCESS_DATASET(SQLTEXTO, "tabfilial", "FOLHAnnn")
        ELFilial = 0

        If ERRO = "E" Then
        Else
            If xTabFilial.Rows.Count > 0 Then
                For i = 0 To xTabFilial.Rows.Count - 1
                    xRow_Filial = xTabFilial.Rows(i)
                    ELFilial += 1
                    ' Builds a fixed-column row: cnpj, " - ", then name (30), address (40), number
                    ' (6), complement (20), district (6), city (6), state (2) and postal code (8).
                    ' Space raises an exception when a value is longer than its width.
                    mFilial(ELFilial) = xRow_Filial!cnpj + " - " + RTrim(xRow_Filial!nome) + Space(30 - Len(RTrim(xRow_Filial!nome)))
                    mFilial(ELFilial) = mFilial(ELFilial) + RTrim(xRow_Filial!endereco) + Space(40 - Len(RTrim(xRow_Filial!endereco)))
                    mFilial(ELFilial) = mFilial(ELFilial) + RTrim(xRow_Filial!numero) + Space(6 - Len(RTrim(xRow_Filial!numero)))
                    ' A null complement still takes its 20 columns, so later fields keep their
                    ' positions.
                    If xRow_Filial.IsNull("complemento") = True Then
                        mFilial(ELFilial) = mFilial(ELFilial) + Space(20)
                    Else
                        mFilial(ELFilial) = mFilial(ELFilial) + RTrim(xRow_Filial!complemento) + Space(20 - Len(RTrim(xRow_Filial!complemento)))
                    End If
                    mFilial(ELFilial) = mFilial(ELFilial) + RTrim(xRow_Filial!bairro) + Space(6 - Len(RTrim(xRow_Filial!bairro)))

                    mFilial(ELFilial) = mFilial(ELFilial) + RTrim(xRow_Filial!cidade) + Space(6 - Len(RTrim(xRow_Filial!cidade)))
                    mFilial(ELFilial) = mFilial(ELFilial) + RTrim(xRow_Filial!estado) & Space(2 - Len(RTrim(xRow_Filial!estado)))
                    mFilial(ELFilial) = mFilial(ELFilial) + RTrim(xRow_Filial!cep) & Space(8 - Len(RTrim(xRow_Filial!cep)))
                    ZeroAntes(xRow_Filial!acesso, 8)
                    ' The row is trimmed and padded to 190 columns, then CampoZero, set after
                    ' ZeroAntes runs on acesso with width 8, is appended.
                    mFilial(ELFilial) = RTrim(mFilial(ELFilial)) & Space(190 - Len(RTrim(mFilial(ELFilial)))) + CampoZero
                Next
            Else
                ' No matching branch counts as an error for callers.
                ERRO = "E"
            End If
        End If

        ' Pops the routine name. The clamp keeps the index from going below zero.
        ELLocal -= 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub
    Sub Preenche_Matriz_Tomador(wSituacao As String)
        ELLocal += 1
        LocalPro(ELLocal) = "SR_Prepara = Preenche_Matriz_Tomador"

        ERRO = ""
        SQLTEXTO = "SELECT * FROM tabtoma"
        If RTrim(wSituacao) = "ATIVOS" Then
            SQLTEXTO = SQLTEXTO & " WHERE situacao = 'A'"
        ElseIf RTrim(wSituacao) = "DESATIVADOS" Then
            SQLTEXTO = SQLTEXTO & " WHERE situacao = 'D'"
        End If
        ' Keeps clients shared by all companies (empresa 0) plus those of the current company.
        SQLTEXTO = SQLTEXTO & " AND (empresa = 0 OR empresa = " & Empresa_Codigo & ")"
        SQLTEXTO = SQLTEXTO & " ORDER BY nome, cnpj"
        ACCESS_DATASET(SQLTEXTO, "tabtoma", "folhafix")
        ELToma = 0
        If ERRO = "E" Then
        Else
            Dim w1 As String
            For i = 0 To xTabTOMA.Rows.Count - 1
                xRow_TOMA = xTabTOMA.Rows(i)
                ELToma += 1
                w1 = RTrim(xRow_TOMA!cnpj)
                ' Pads cnpj to 14 characters so " - " and the name start at the same column on
                ' every row.
                If Len(w1) < 14 Then
                    w1 = RTrim(w1) + Space(14 - Len(RTrim(w1)))
                End If
                ' wwsNew(99) holds the trailing flag: "2" when observacoes is null, otherwise its
                ' value.
                wwsNew(99) = "2"
                If xRow_TOMA.IsNull("observacoes") = False Then
                    wwsNew(99) = xRow_TOMA!observacoes
                End If
                mTOMA(ELToma) = w1 + " - " + RTrim(xRow_TOMA!nome) + Space(40 - Len(RTrim(xRow_TOMA!nome))) + xRow_TOMA!cnpj_tipo + wwsNew(99)
            Next
        End If

        ELLocal -= 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub
    Sub Preenche_Matriz_Usuario()

        ELLocal += 1
        LocalPro(ELLocal) = "SR_Prepara = Preenche_Matriz_Usuario"

        ' Shows the numeric message and ends the program with End.
        MsgBox("34876", vbCritical, "34876")
        End

        ERRO = ""
        SQLTEXTO = "SELECT * FROM tabusu"
        SQLTEXTO = SQLTEXTO & " ORDER BY nome, cnpj"
        ACCESS_DATASET(SQLTEXTO, "tabtoma", "folhafix")
        ELusu = 0
        If ERRO = "E" Then
        Else
            For i = 0 To xTabUSU.Rows.Count - 1
                xRow_USU = xTabUSU.Rows(i)
                ELselUSU += 1
                ww1s = RTrim(xRow_TOMA!cnpj)
                If Len(ww1s) < 14 Then
                    ww1s = RTrim(ww1s) + Space(14 - Len(RTrim(ww1s)))
                End If
                mselUSU(ELselUSU) = ww1s + " - " + xRow_TOMA!nome
            Next
        End If

        ELLocal -= 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
