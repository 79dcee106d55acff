Partial Module TestErro

    ''' <summary>
    ''' Checks rows whose esocial_tab01_categoria is 901, which the report lines call interns, for a
    ''' matching register entry; z3 records whether any such row exists and ww1(33) counts those
    ''' with no entry.
    ''' </summary>
    Sub eSocial_Teste_Inicial_104_Estagiarios(Erro_Lista_Avisa As String)

        Dim Nome_Teste As String = ""
        Dim Nome_Teste2 As String = ""

        ' Turns off any active error handler, so a runtime error inside this sub propagates to the
        ' caller.
        On Error GoTo 0

        Nome_Teste = "TESTE 104 - Verificando se o ESTAGIARIO esta com as Informações para eSocial"

        Call Preenche_Matriz_Cidades()

        Call Frm200_Mensagem1("Aguarde: Vericando a Base de Dados - ESTAGIARIOS")

        ' Loads every tabcad row; ordering by centrocustow then registro is what groups the listed
        ' employees by cost center.
        SQLTEXTO = "SELECT * FROM tabcad ORDER BY centrocustow, registro"
        Call ACCESS_DATASET(SQLTEXTO, "tabcad", "FOLHAnnn")
        If xTabCAD.Rows.Count > 0 Then
            Call Pbar1_Prepara(xTabCAD.Rows.Count)

            ' Both are shared state and must be reset here; z3 becomes 1 once any category 901 row
            ' is seen and later decides between the no-interns line and the count summary.
            z3 = 0
            ww1(33) = 0

            For z1 = 0 To xTabCAD.Rows.Count - 1
                Call Pbar1_Rotina()
                xRow_CAD = xTabCAD.Rows(z1)

                ' Keeps a row with no dismissal date, not in situation D, or dismissed on or after
                ' 20180701, compared as a yyyymmdd string, so 20180630 is skipped and 20180701
                ' kept; OrElse lets a null date short-circuit before the comparison reads it.
                If xRow_CAD.IsNull("datademissao") OrElse xRow_CAD("situacao") <> "D" OrElse (xRow_CAD("situacao") = "D" AndAlso xRow_CAD("datademissao") >= "20180701") Then

                    If xRow_CAD("esocial_tab01_categoria") = 901 Then
                        z3 = 1
                        ' Leitura_TabREG fills xTabREG for this registration using the keys 1 and
                        ' 212; an empty result is what counts as missing eSocial information.
                        Call Leitura_TabREG(xRow_CAD("registro"), "1", "212", "", "", "", "", "", "", "", "", "", "")

                        If xTabREG.Rows.Count = 0 Then
                            ' Writes the test title and a blank line once, before the first
                            ' missing employee, and only outside A mode.
                            If ww1(33) = 0 And Erro_Lista_Avisa <> "A" Then
                                Call Nova_Linha()
                                mLinhas(ELmLinhas) = Nome_Teste
                                Call Nova_Linha()
                                mLinhas(ELmLinhas) = ""
                            End If
                            ' CampoZero, read on the next line, holds the registration as prepared
                            ' by ZeroAntes with width 6.
                            Call ZeroAntes(xRow_CAD("registro"), 6)
                            Call Nova_Linha()
                            ' Pads the trimmed name to a 42-character column so CC= lines up
                            ' across rows; a 30-character name gets 12 spaces.
                            mLinhas(ELmLinhas) = Space(12) & CampoZero & " - " & RTrim(xRow_CAD("nome")) & Space(42 - Len(RTrim(xRow_CAD("nome")))) & "CC=" + xRow_CAD("centrocustow") & "  --> Estagiário sem Informações do eSocial"
                            ww1(33) = ww1(33) + 1
                        End If
                    End If

                End If
            Next
        End If

        ' Three outcomes: no category 901 row at all, every one with a register entry, or the
        ' count followed by a correction hint and the dashed separator.
        If z3 = 0 Then
            Call Nova_Linha()
            mLinhas(ELmLinhas) = "Teste 104 - ESTAGIÁRIOS:  Esta empresa não tem Estagiários................. = Tudo OK"
        Else
            If ww1(33) = 0 Then
                Call Nova_Linha()
                mLinhas(ELmLinhas) = "Teste 104 - Todos Estagiários com Informações Cadastradas.................. = Tudo OK"
            Else
                Call Nova_Linha()
                mLinhas(ELmLinhas) = Space(12) & "Encontramos " & Str(ww1(33)) & " Estagiários SEM as informações para eSocial."
                Call Nova_Linha()
                mLinhas(ELmLinhas) = Space(12) & "Faça a correção no Cadastro do Funcionário (Menu 1-2-2-2)"
                Call Nova_Linha()
                mLinhas(ELmLinhas) = ""
                Call Nova_Linha()
                mLinhas(ELmLinhas) = Linha_Tracos
            End If
        End If

        ' In A mode the report position is reset to 0, and any missing entry sets the shared ERRO
        ' to E and shows the cancellation message.
        If Erro_Lista_Avisa = "A" Then
            ELmLinhas = 0
            If ww1(33) > 0 Then
                ERRO = "E"
                MsgBox("Encontramos Cidade de Nascimento no Cadastro de Funcionários" & vbLf &
                       "NÃO codificadas.  Verifique os Erros clicando no Botão de Testes" & vbLf &
                        "do eSocial na Tela Principal", vbInformation, "Mensagem 12230: eSocial - Gravação CANCELADA")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Checks eight document fields of each in-scope employee; ww1(33) counts failed checks, not
    ''' employees, so one employee missing both RG date and race adds 2.
    ''' </summary>
    Sub eSocial_Teste_Inicial_101_Cadastro_Funcionario_DataRG(Erro_Lista_Avisa As String)

        Dim Nome_Teste As String = ""
        Dim Nome_Teste2 As String = ""
        ' Slots 1 to 8 hold one flag per check in the order the checks run below; they are cleared
        ' at the start of every row, before the scope filter.
        Dim Erros(9) As Short

        Nome_Teste = "TESTE 101 - Verificando se a RAÇA/DATA do RG/Data CTPS esta preenchida"

        Call Preenche_Matriz_Cidades()

        ' ww1(34) tracks the title: 0 before any failure, 1 once a failure is seen, 2 after the
        ' title is written, so the title appears once.
        ww1(33) = 0
        ww1(34) = 0

        Call Frm200_Mensagem1("Aguarde: Verificando a Base de Dados - Data RG FUNCIONÁRIOS")

        SQLTEXTO = "SELECT * FROM tabcad ORDER BY centrocustow, registro"
        Call ACCESS_DATASET(SQLTEXTO, "tabcad", "FOLHAnnn")
        If xTabCAD.Rows.Count > 0 Then
            Call Pbar1_Prepara(xTabCAD.Rows.Count)

            For z1 = 0 To xTabCAD.Rows.Count - 1
                xRow_CAD = xTabCAD.Rows(z1)

                For z2 = 1 To 9
                    Erros(z2) = 0
                Next z2

                If xRow_CAD.IsNull("datademissao") OrElse xRow_CAD("situacao") <> "D" OrElse (xRow_CAD("situacao") = "D" AndAlso xRow_CAD("datademissao") >= "20180701") Then
                    ' Progress advances only for in-scope rows, although the bar was prepared with
                    ' the full row count.
                    Call Pbar1_Rotina()

                    ' OK starts at 1 and any failing check drops it to 0; it alone decides whether
                    ' this employee is listed.
                    OK = 1
                    y = 0

                    ' The RG date fails when null, numerically zero, or exactly 20000101.
                    If xRow_CAD.IsNull("id_data") Then
                        OK = 0
                        ww1(33) = ww1(33) + 1
                        Erros(1) = 1
                    Else
                        ' Val yields a number, so a blank value or 00000000 both compare equal to
                        ' 0 here.
                        If Val(xRow_CAD("id_data")) = "0" Then
                            OK = 0
                            ww1(33) = ww1(33) + 1
                            Erros(1) = 1
                            If ww1(34) = 0 Then
                                ww1(34) = 1
                            End If
                        Else
                            If xRow_CAD("id_data") = "20000101" Then
                                OK = 0
                                ww1(33) = ww1(33) + 1
                                Erros(1) = 1
                                If ww1(34) = 0 Then
                                    ww1(34) = 1
                                End If
                            End If
                        End If
                    End If

                    ' The CTPS date goes through the same three tests as the RG date.
                    If xRow_CAD.IsNull("ctps_data") Then
                        OK = 0
                        ww1(33) = ww1(33) + 1
                        Erros(2) = 1
                        If ww1(34) = 0 Then
                            ww1(34) = 1
                        End If
                    Else
                        If Val(xRow_CAD("ctps_data")) = "0" Then
                            OK = 0
                            ww1(33) = ww1(33) + 1
                            Erros(2) = 1
                            If ww1(34) = 0 Then
                                ww1(34) = 1
                            End If
                        Else
                            If xRow_CAD("ctps_data") = "20000101" Then
                                OK = 0
                                ww1(33) = ww1(33) + 1
                                Erros(2) = 1
                                If ww1(34) = 0 Then
                                    ww1(34) = 1
                                End If
                            End If
                        End If
                    End If

                    If xRow_CAD.IsNull("raca") Then
                        OK = 0
                        ww1(33) = ww1(33) + 1
                        Erros(3) = 1
                        If ww1(34) = 0 Then
                            ww1(34) = 1
                        End If
                    Else
                        ' Race code 9 is rejected the same way as a null.
                        If Val(xRow_CAD("raca")) = 9 Then
                            OK = 0
                            ww1(33) = ww1(33) + 1
                            Erros(3) = 1
                            If ww1(34) = 0 Then
                                ww1(34) = 1
                            End If
                        End If
                    End If

                    If xRow_CAD.IsNull("pis") Then
                        OK = 0
                        ww1(33) = ww1(33) + 1
                        Erros(4) = 1
                        If ww1(34) = 0 Then
                            ww1(34) = 1
                        End If
                    Else
                        ' PIS fails when the trimmed value is exactly 0 or longer than 11
                        ' characters; shorter values pass.
                        If RTrim(xRow_CAD("pis")) = "0" Or Len(RTrim(xRow_CAD("pis"))) > 11 Then
                            If ww1(34) = 0 Then
                                ww1(34) = 1
                            End If
                            OK = 0
                            ww1(33) = ww1(33) + 1
                            Erros(4) = 1
                        End If
                    End If

                    ' Teste_UF answers only through ERRO, which is read right after the call; the
                    ' same test runs again for flag 8, that time behind a null check.
                    Call Teste_UF(xRow_CAD("ctps_uf"), "N")
                    If ERRO = "E" Then
                        OK = 0
                        ww1(33) = ww1(33) + 1
                        Erros(5) = 1
                        If ww1(34) = 0 Then
                            ww1(34) = 1
                        End If
                    End If

                    If xRow_CAD.IsNull("nomemae") Then
                        OK = 0
                        ww1(33) = ww1(33) + 1
                        Erros(6) = 1
                        If ww1(34) = 0 Then
                            ww1(34) = 1
                        End If
                    Else
                        ' The mother's name needs at least 6 characters once trailing spaces are
                        ' trimmed.
                        If Len(RTrim(xRow_CAD("nomemae"))) < 6 Then
                            OK = 0
                            ww1(33) = ww1(33) + 1
                            Erros(6) = 1
                            If ww1(34) = 0 Then
                                ww1(34) = 1
                            End If
                        End If
                    End If

                    If xRow_CAD.IsNull("id_orgao") Then
                        OK = 0
                        ww1(33) = ww1(33) + 1
                        Erros(7) = 1
                        If ww1(34) = 0 Then
                            ww1(34) = 1
                        End If
                    Else
                        ' The issuing body needs at least 4 characters once trailing spaces are
                        ' trimmed.
                        If Len(RTrim(xRow_CAD("id_orgao"))) < 4 Then
                            OK = 0
                            ww1(33) = ww1(33) + 1
                            Erros(7) = 1
                            If ww1(34) = 0 Then
                                ww1(34) = 1
                            End If
                        End If
                    End If

                    ' A null state sets flag 8 without calling Teste_UF; otherwise the ERRO result
                    ' decides.
                    If xRow_CAD.IsNull("ctps_uf") Then
                        OK = 0
                        ww1(33) = ww1(33) + 1
                        Erros(8) = 1
                        If ww1(34) = 0 Then
                            ww1(34) = 1
                        End If
                    Else
                        Call Teste_UF(xRow_CAD("ctps_uf"), "N")
                        If ERRO = "E" Then
                            OK = 0
                            ww1(33) = ww1(33) + 1
                            Erros(8) = 1
                            If ww1(34) = 0 Then
                                ww1(34) = 1
                            End If
                        End If
                    End If

                    If OK = 0 And ww1(34) <> 2 And Erro_Lista_Avisa = "I" Then
                        ww1(34) = 2
                        Call Nova_Linha()
                        mLinhas(ELmLinhas) = Nome_Teste
                        Call Nova_Linha()
                        mLinhas(ELmLinhas) = ""
                    End If

                    ' One line per failed check, in flag order, each with the same padded
                    ' registration, name and cost center prefix.
                    If OK = 0 And Erro_Lista_Avisa = "I" Then

                        Call ZeroAntes(xRow_CAD("registro"), 6)

                        If Erros(1) = 1 Then
                            Call Nova_Linha()
                            mLinhas(ELmLinhas) = Space(12) & CampoZero & " - " & RTrim(xRow_CAD("nome")) & Space(42 - Len(RTrim(xRow_CAD("nome")))) & "CC=" + RTrim(xRow_CAD("centrocustow")) & "   --> Data RG - NÃO INFORMADA"
                        End If

                        If Erros(2) = 1 Then
                            Call Nova_Linha()
                            mLinhas(ELmLinhas) = Space(12) & CampoZero & " - " & RTrim(xRow_CAD("nome")) & Space(42 - Len(RTrim(xRow_CAD("nome")))) & "CC=" + RTrim(xRow_CAD("centrocustow")) & "   --> DATA CTPS - NÃO INFORMADA"
                        End If

                        If Erros(3) = 1 Then
                            Call Nova_Linha()
                            mLinhas(ELmLinhas) = Space(12) & CampoZero & " - " & RTrim(xRow_CAD("nome")) & Space(42 - Len(RTrim(xRow_CAD("nome")))) & "CC=" + RTrim(xRow_CAD("centrocustow")) & "   --> Raça não Informada"
                        End If

                        If Erros(4) = 1 Then
                            Call Nova_Linha()
                            mLinhas(ELmLinhas) = Space(12) & CampoZero & " - " & RTrim(xRow_CAD("nome")) & Space(42 - Len(RTrim(xRow_CAD("nome")))) & "CC=" + RTrim(xRow_CAD("centrocustow")) & "   --> PIS ERRADO"
                        End If

                        If Erros(5) = 1 Then
                            Call Nova_Linha()
                            mLinhas(ELmLinhas) = Space(12) & CampoZero & " - " & RTrim(xRow_CAD("nome")) & Space(42 - Len(RTrim(xRow_CAD("nome")))) & "CC=" + RTrim(xRow_CAD("centrocustow")) & "   --> CTPS - UF"
                        End If

                        If Erros(6) = 1 Then
                            Call Nova_Linha()
                            mLinhas(ELmLinhas) = Space(12) & CampoZero & " - " & RTrim(xRow_CAD("nome")) & Space(42 - Len(RTrim(xRow_CAD("nome")))) & "CC=" + RTrim(xRow_CAD("centrocustow")) & "   --> Nome da Mae - Incompleto"
                        End If

                        If Erros(7) = 1 Then
                            Call Nova_Linha()
                            mLinhas(ELmLinhas) = Space(12) & CampoZero & " - " & RTrim(xRow_CAD("nome")) & Space(42 - Len(RTrim(xRow_CAD("nome")))) & "CC=" + RTrim(xRow_CAD("centrocustow")) & "   --> RG - Orgão emissor Incompleto"
                        End If

                        If Erros(8) = 1 Then
                            Call Nova_Linha()
                            mLinhas(ELmLinhas) = Space(12) & CampoZero & " - " & RTrim(xRow_CAD("nome")) & Space(42 - Len(RTrim(xRow_CAD("nome")))) & "CC=" + RTrim(xRow_CAD("centrocustow")) & "   --> UF da CTPS"
                        End If
                    End If

                End If
            Next
        End If

        If Erro_Lista_Avisa = "I" Then
            If ww1(33) = 0 Then
                Call Nova_Linha()
                mLinhas(ELmLinhas) = "Teste 101 - Cadastro dos Funcionários (Data dos RG/CTPS) estão Informadas   = Tudo OK"
            Else
                Call Nova_Linha()
                mLinhas(ELmLinhas) = Space(12) & "ENCONTRAMOS " & Str(ww1(33)) & " Datas do RG/CTPS NÃO INFORMADAS no Cadastro dos Funcionários."
                Call Nova_Linha()
                mLinhas(ELmLinhas) = Space(12) & "Faça a correção no Cadastro do Funcionário ou no Cadastro das Cidades (Menu 1-2-2)"
                Call Nova_Linha()
                mLinhas(ELmLinhas) = Linha_Tracos
            End If
        End If

        ' A mode resets ELmLinhas to 0 and, when any check failed, sets ERRO to E and shows the
        ' cancellation message.
        If Erro_Lista_Avisa = "A" Then
            ELmLinhas = 0
            If ww1(33) > 0 Then
                ERRO = "E"
                MsgBox("Encontramos Data Emissão RG no Cadastro de Funcionários" & vbLf &
                       "NÃO Informadas.  Verifique os Erros clicando no Botão de Testes" & vbLf &
                        "do eSocial na Tela Principal", vbInformation, "Mensagem 12231: eSocial - Gravação CANCELADA")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Only sets the title, fills the city matrix and zeroes the shared counter; it reads no rows
    ''' and writes nothing to the report.
    ''' </summary>
    Sub eSocial_Teste_Inicial_030_Funcionario(Erro_Lista_Avisa As String)

        Dim Nome_Teste As String = ""
        Dim Nome_Teste2 As String = ""

        Nome_Teste = "TESTE 030 - Tabela de Funcionários"

        Call Preenche_Matriz_Cidades()
        ww1(33) = 0

    End Sub

End Module
