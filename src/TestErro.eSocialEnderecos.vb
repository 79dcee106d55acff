' Runs three eSocial pre-submission checks on employee records and writes their findings as text
' lines into mLinhas through Nova_Linha, keeping the problem count in ww1(33). Tests 014 and 102
' walk the TabREG rows grouped by registro and look only at the newest row of each employee,
' loading the matching cadastro row to decide whether the employee still counts. Test 103 walks
' tabcad directly, rewrites birth cities it can match against the city table and lists those it
' cannot. Each test prints its header only on its first problem and closes with either a "Tudo OK"
' line or a summary pointing to the correcting menu.
Partial Module TestErro
    Sub eSocial_Teste_Inicial_014_Endereço_Funcionário()
        Dim xCPF_ult As Integer
        Dim Linha1 As String = ""
        Dim Linha2 As String = ""
        Dim Wminutos As Short = 0

        Linha1 = "TESTE 014 - ENDEREÇO DO FUNCIONÁRIO ....................................... = "
        Linha2 = "REGISTRO  NOME-------------------------------------"

        ' The street types of eSocial table 20 that the check compares (mTipoLogradouro).
        Call Preenche_Matriz_Logadouros()

        ' Rows come grouped by registro with the newest data1i first (the last one written within
        ' that date). Together with xCPF_ult, only the latest row of each employee is checked.
        Call Leitura_TabREG("0", "1", "61", "", "", "", "", "", "", "", "", "", "registro,data1i DESC, acesso DESC")

        ' Zero is the starting value, so the first row always differs from it and opens an
        ' employee group.
        xCPF_ult = 0
        Call Pbar2_Prepara(xTabREG.Rows.Count)
        Call Frm200_Mensagem1("Aguarde: Vericando a Base de Dados desta Empresa - Endereço dos Funcionários")
        ' Problem counter for this test; the header lines are written when it reaches 1.
        ww1(33) = 0

        For z1 = 0 To xTabREG.Rows.Count - 1
            Call Pbar2_Rotina()
            xRow_REG = xTabREG.Rows(z1)
            ' Only the first row of each registro group passes, which after the sort is the newest
            ' one.
            If xCPF_ult <> xRow_REG("registro") Then

                Call Leitura_TABCAD_1REG(xRow_REG("registro"))
                Call ZeroAntes(xRow_REG("registro"), 6)
                ' The status marker in the number report is always blank; only the street-type
                ' report later marks dismissed employees with "D".
                wwsNew(11) = " "

                ' Wminutos is used as a flag here: 1 when the employee has no dismissal date, is
                ' not in situation "D", or was dismissed on or after "20180701", compared as a
                ' yyyymmdd string.
                Wminutos = 0
                ' Clearing w1s means the street-type check below only runs for employees that set
                ' the flag.
                w1s = ""
                If xRow_CAD.IsNull("datademissao") Then
                    Wminutos = 1
                ElseIf xRow_CAD("situacao") <> "D" Or (xRow_CAD("situacao") = "D" And xRow_CAD("datademissao") >= "20180701") Then
                    Wminutos = 1
                End If

                If Wminutos = 1 Then

                    ' Characters 41 to 46 of comentario hold the house number. "S/N" is accepted
                    ' as is, "12A" passes because Val reads 12, and blank or "ABC" gives 0 and is
                    ' reported.
                    If Val(Mid(xRow_REG("comentario"), 41, 6)) = 0 And RTrim(Mid(xRow_REG("comentario"), 41, 6)) <> "S/N" Then
                        ww1(33) = ww1(33) + 1
                        If ww1(33) = 1 Then
                            Call Nova_Linha()
                            mLinhas(ELmLinhas) = Linha1
                            Call Nova_Linha()
                            mLinhas(ELmLinhas) = Linha2
                            Call Nova_Linha()
                            mLinhas(ELmLinhas) = Linha_Tracos
                        End If
                        Call Nova_Linha()
                        ' The name is padded to 42 columns and the number to 10 so the report
                        ' columns line up.
                        mLinhas(ELmLinhas) = CampoZero & " -" & wwsNew(11) & "-" & RTrim(xRow_CAD("nome")) & Space(42 - Len(RTrim(xRow_CAD("nome")))) & " Numero no Endereço: " & RTrim(Mid(xRow_REG("comentario"), 41, 6)) & Space(10 - Len(RTrim(Mid(xRow_REG("comentario"), 41, 6)))) & " >> Verifique Numero do Endereço"
                    End If

                    ' Collects the first word of comentario, up to the first space within 30
                    ' characters, as the street type; for "RUA DAS FLORES" w1s becomes "RUA".
                    w1s = ""
                    For z2 = 1 To 30
                        If Mid(xRow_REG("comentario"), z2, 1) = " " Then
                            Exit For
                        End If
                        w1s = w1s & Mid(xRow_REG("comentario"), z2, 1)
                    Next

                End If

                If RTrim(w1s) <> "" Then
                    OK = 0
                    For z2 = 1 To ELTipoLogradouro
                        ' Compared without case against the first 20 characters of each table
                        ' entry; on a match Exit For leaves z2 on that entry, which the update
                        ' below relies on.
                        If RTrim(UCase(w1s)) = RTrim(UCase(Mid(mTipoLogradouro(z2), 1, 20))) Then
                            OK = 1
                            Exit For
                        End If
                    Next

                    If OK = 0 Then
                        If xRow_REG("registro") > 0 Then
                            Call Leitura_TABCAD_1REG(xRow_REG("registro"))
                            Call ZeroAntes(xRow_REG("registro"), 6)
                            wwsNew(11) = " "

                            k = 0
                            If xRow_CAD.IsNull("datademissao") Then
                                k = 1
                            ElseIf xRow_CAD("situacao") <> "D" Or (xRow_CAD("situacao") = "D" And xRow_CAD("datademissao") >= "20180101") Then
                                k = 1
                            End If

                            If k = 1 Then
                                If xRow_CAD("situacao") = "D" Then
                                    wwsNew(11) = "D"
                                End If
                                ww1(33) = ww1(33) + 1
                                If ww1(33) = 1 Then
                                    Call Nova_Linha()
                                    mLinhas(ELmLinhas) = Linha1
                                    Call Nova_Linha()
                                    mLinhas(ELmLinhas) = Linha2
                                    Call Nova_Linha()
                                    mLinhas(ELmLinhas) = Linha_Tracos
                                End If
                                Call Nova_Linha()
                                ' Lists the first 40 characters of comentario as the address,
                                ' padded to 42 columns.
                                mLinhas(ELmLinhas) = CampoZero & " -" & wwsNew(11) & "-" & RTrim(xRow_CAD("nome")) & Space(42 - Len(RTrim(xRow_CAD("nome")))) & " Endereço: " & RTrim(Mid(xRow_REG("comentario"), 1, 40)) & Space(42 - Len(RTrim(Mid(xRow_REG("comentario"), 1, 40)))) & " >> Verifique Tipo Logradouro"
                            End If
                        End If
                    Else
                        ' A recognised street type is stored only when campotxt16 still holds "0",
                        ' using characters 21 to 23 of the matched entry; rows that already have a
                        ' value are left alone.
                        If RTrim(xRow_REG("campotxt16")) = "0" Then
                            Acesso_TabREG = xRow_REG("acesso")
                            ' nTabREG is 2 only while this update runs and goes back to 0 right
                            ' after it.
                            nTabREG = 2
                            SQLTEXTO = "UPDATE tabreg SET campotxt16 = '" & RTrim(UCase(Mid(mTipoLogradouro(z2), 21, 3))) & "' WHERE acesso = " & Str(Acesso_TabREG)
                            Call ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")
                            nTabREG = 0
                        End If
                    End If
                End If
            End If

            ' Remembers the registro so the older rows of the same employee are skipped.
            xCPF_ult = xRow_REG("registro")
        Next z1

        ' With no problems a single line is written: the test title followed by "Tudo OK".
        If ww1(33) = 0 Then
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Linha1
            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "Tudo OK"
        Else
            Call Nova_Linha()
            mLinhas(ELmLinhas) = ""
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Space(12) & "Encontramos" & Str(ww1(33)) & " PROBLEMAS no Endereço no Cadastro de FUNCIONÁRIOS.  CORRIJA PELO MENU = 1-2-4-E"
            Call Nova_Linha()
            mLinhas(ELmLinhas) = ""
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos
        End If
    End Sub
    ''' <summary>
    ''' Erro_Lista_Avisa "A" means warn mode: headers are not written, the listing is dropped at the
    ''' end and a message box is shown instead.
    ''' </summary>
    Sub eSocial_Teste_Inicial_103_CidadeNascimento_comCorrecao(Erro_Lista_Avisa As String)
        Dim Linha1 As String = ""
        Dim Linha2 As String = ""

        On Error GoTo 0

        Linha1 = "TESTE 103 - Verificando Cidade do Nascimento dos Funcionários - LISTAGEM APENAS DAS CIDADES NÃO ENCONTRADAS"

        Call Preenche_Matriz_Cidades()

        Call Frm200_Mensagem1("Aguarde: Vericando a Base de Dados - VERBAS")

        ' Reads every employee, ordered by cost centre and registro, so the listing comes out
        ' grouped by cost centre.
        SQLTEXTO = "SELECT * FROM tabcad ORDER BY centrocustow, registro"
        Call ACCESS_DATASET(SQLTEXTO, "tabcad", "FOLHAnnn")
        If xTabCAD.Rows.Count > 0 Then
            Call Pbar1_Prepara(xTabCAD.Rows.Count)
            For z1 = 0 To xTabCAD.Rows.Count - 1
                xRow_CAD = xTabCAD.Rows(z1)
                ' Same active-employee rule as test 014 with "20180701", written with OrElse so
                ' the date is not read when it is null.
                If xRow_CAD.IsNull("datademissao") OrElse xRow_CAD("situacao") <> "D" OrElse (xRow_CAD("situacao") = "D" AndAlso xRow_CAD("datademissao") >= "20180701") Then
                    Call Pbar1_Rotina()

                    ' Takes the numeric prefix of cidadenasc; "3550308-SAO PAULO" gives w1s
                    ' "3550308", and a value with no leading digits gives "0".
                    w1s = Val(Mid(xRow_CAD("cidadenasc"), 1, 7))

                    OK = 0
                    Call Texto_NumeroTotal(w1s)

                    w1 = Val(CampoNumero)
                    If w1 > 0 Then
                        ' OK = 2 marks a code that is present but not yet found; if the loop below
                        ' does not find it, it still falls through to the error listing.
                        OK = 2
                    End If
                    If w1 <> 0 Then
                        For z2 = 1 To ELCidades
                            ' Characters 41 to 47 of each city entry hold the 7-character code
                            ' that is compared with w1s.
                            If Val(w1) > 0 And w1s = Mid(mCidades(z2), 41, 7) Then
                                OK = 1
                                Exit For
                            End If
                        Next
                    End If

                    ' Only values with no usable code are matched by name, against characters 10
                    ' to 34 of each entry, and only entries with a code above zero count.
                    If OK = 0 Then
                        For z2 = 1 To ELCidades
                            w1s = RTrim(Mid(mCidades(z2), 10, 25))
                            If RTrim(xRow_CAD("cidadenasc")) = RTrim(w1s) Then
                                If Val(RTrim(Mid(mCidades(z2), 41, 7))) > 0 Then
                                    OK = 1
                                    Exit For
                                End If
                            End If
                        Next
                    End If

                    If OK = 1 Then
                        nTabCAD = 2
                        Acesso_TabCAD = xRow_CAD("registro")
                        ' Rewrites cidadenasc as "code-name", with the name cut to 12 characters
                        ' and apostrophes doubled for the SQL literal. z2 still points to the
                        ' matched entry because both loops leave with Exit For; records that
                        ' already match are rewritten as well.
                        SQLTEXTO = "UPDATE tabcad SET cidadenasc = '" & RTrim(Mid(mCidades(z2), 41, 7)) & "-" & Replace(RTrim(Mid(mCidades(z2), 10, 12)), "'", "''") & "'"
                        SQLTEXTO = SQLTEXTO & " WHERE registro = " & Str(Acesso_TabCAD)
                        Call Gravacao_BANCODADOS(SQLTEXTO, "tabcad", "FOLHAnnn")
                        nTabCAD = 0

                    Else
                        ' ww1(33) is not zeroed in this test, so the header check and the final
                        ' count carry on from whatever value the caller left.
                        If ww1(33) = 0 And Erro_Lista_Avisa <> "A" Then
                            Call Nova_Linha()
                            mLinhas(ELmLinhas) = Linha1
                            Call Nova_Linha()
                            mLinhas(ELmLinhas) = ""
                        End If

                        Call ZeroAntes(xRow_CAD("registro"), 6)
                        Call Nova_Linha()
                        mLinhas(ELmLinhas) = Space(12) & CampoZero & " - " & RTrim(xRow_CAD("nome")) & Space(42 - Len(RTrim(xRow_CAD("nome")))) & "CC=" & RTrim(xRow_CAD("centrocustow")) & "  --> Cidade: " & xRow_CAD("cidadenasc")
                        ww1(33) = ww1(33) + 1
                    End If

                    ' Teste_UF reports its result through ERRO; "E" adds a second listing line for
                    ' this employee, so one employee can count twice.
                    Call Teste_UF(xRow_CAD("estadonasc"), "N")

                    If ERRO = "E" Then
                        If ww1(33) = 0 And Erro_Lista_Avisa <> "A" Then
                            Call Nova_Linha()
                            mLinhas(ELmLinhas) = Linha1
                            Call Nova_Linha()
                            mLinhas(ELmLinhas) = ""
                        End If

                        Call ZeroAntes(xRow_CAD("registro"), 6)
                        Call Nova_Linha()
                        mLinhas(ELmLinhas) = Space(12) & CampoZero & " - " & RTrim(xRow_CAD("nome")) & Space(42 - Len(RTrim(xRow_CAD("nome")))) & "CC=" & xRow_CAD("centrocustow") & "  --> UF = " & xRow_CAD("estadonasc")
                        ww1(33) = ww1(33) + 1
                    End If
                End If
            Next z1
        End If

        If ww1(33) = 0 Then
            Call Nova_Linha()
            mLinhas(ELmLinhas) = "Teste 103 - Todas Cidades de Nascimento dos Funcionarios estão codificadas  = Tudo OK"
        Else
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Space(12) & "ENCONTRAMOS " & Str(ww1(33)) & " Cidade do Nascimento ERRADA(S) no Cadastro dos Funcionários."
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Space(12) & "Faça a correção no Cadastro do Funcionário ou no Cadastro das Cidades (Menu 1-7-C)"
            Call Nova_Linha()
            mLinhas(ELmLinhas) = ""
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos
        End If

        If Erro_Lista_Avisa = "A" Then
            ' In warn mode the built listing is discarded by resetting ELmLinhas, and ERRO is set
            ' to "E" when problems were found so the caller can cancel.
            ELmLinhas = 0
            If ww1(33) > 0 Then
                ERRO = "E"
                MsgBox("Encontramos Cidade de Nascimento no Cadastro de Funcionários" & vbLf & "NÃO codificadas.  Verifique os Erros clicando no Botão de Testes" & vbLf & "do eSocial na Tela Principal", vbInformation, "Mensagem 12229: eSocial - Gravação CANCELADA")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Lists active employees whose newest register row has no neighbourhood; Erro_Lista_Avisa "I"
    ''' is the only value that writes the header lines.
    ''' </summary>
    Sub eSocial_Teste_Inicial_102_Cadastro_Funcionario_Bairro(Erro_Lista_Avisa As String)

        Dim Linha1 As String = ""
        Dim Linha2 As String = ""
        Dim xCPF_ult As Integer

        Linha1 = "TESTE 102 - Verificando se o BAIRRO do Funcionário esta Preenchido"

        Call Preenche_Matriz_Cidades()

        Call Frm200_Mensagem1("Aguarde: Vericando a Base de Dados - Bairro")

        ' Same query and ordering as test 014, so the same newest-row-per-employee rule applies.
        Call Leitura_TabREG("0", "1", "61", "", "", "", "", "", "", "", "", "", "registro,data1i DESC, acesso DESC")

        xCPF_ult = 0
        Call Pbar2_Prepara(xTabREG.Rows.Count)
        ww1(33) = 0

        For z1 = 0 To xTabREG.Rows.Count - 1
            Call Pbar2_Rotina()
            xRow_REG = xTabREG.Rows(z1)
            If xCPF_ult <> xRow_REG("registro") Then

                Call Leitura_TABCAD_1REG(xRow_REG("registro"))

                ' Same active-employee rule and "20180701" cutoff as the other tests.
                If xRow_CAD.IsNull("datademissao") OrElse xRow_CAD("situacao") <> "D" OrElse (xRow_CAD("situacao") = "D" AndAlso xRow_CAD("datademissao") >= "20180701") Then

                    ' Characters 67 to 72 of comentario are read as a number, and a zero result
                    ' counts as a missing neighbourhood.
                    w1 = Val(Mid(xRow_REG("comentario"), 67, 6))

                    If w1 = 0 Then
                        Call ZeroAntes(xRow_REG("registro"), 6)
                        ww1(33) = ww1(33) + 1
                        If ww1(33) = 1 And Erro_Lista_Avisa = "I" Then
                            Call Nova_Linha()
                            mLinhas(ELmLinhas) = Linha1
                            Call Nova_Linha()
                            ' Linha2 is never filled in this test, so this header line is empty.
                            mLinhas(ELmLinhas) = Linha2
                            Call Nova_Linha()
                            mLinhas(ELmLinhas) = Linha_Tracos
                        End If

                        Call ZeroAntes(xRow_CAD("registro"), 6)
                        Call Nova_Linha()
                        ' Padding assumes the trimmed name is at most 42 characters, so that the
                        ' message column lines up.
                        mLinhas(ELmLinhas) = Space(12) & CampoZero & " - " & RTrim(xRow_CAD("nome")) & Space(42 - Len(RTrim(xRow_CAD("nome")))) & "BAIRRO do Endereço NÃO INFORMADO"

                    End If

                End If
                ' Set inside the group check, which gives the same result because it only changes
                ' when a new registro starts.
                xCPF_ult = xRow_REG("registro")
            End If
        Next z1

        If ww1(33) = 0 Then
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Linha1
            ' The "Tudo OK" line is written even in warn mode, since this test does not reset
            ' ELmLinhas.
            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "......... = Tudo OK"
        Else
            Call Nova_Linha()
            mLinhas(ELmLinhas) = ""
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Space(12) & "Encontramos " & Str(ww1(33)) & " BAIRROS NÃO INFORMADOS no cadastro dos Funicionários.  CORRIJA PELO MENU = 1-2-4-E"
            Call Nova_Linha()
            mLinhas(ELmLinhas) = ""
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos
        End If

    End Sub
End Module
