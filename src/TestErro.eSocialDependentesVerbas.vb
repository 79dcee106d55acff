' Two consistency checks run before eSocial output. One lists active dependents who have no birth
' date, or who are 12 or older and have no CPF. The other lists active pay items not linked to
' eSocial table 03. Both walk a data table row by row, advance a progress bar, count problems in
' the shared ww1(33), and write each report line into mLinhas right after a Nova_Linha call. In
' mode "A" the dependents check writes no heading, rewinds ELmLinhas to 0, and on any problem sets
' ERRO to "E" and shows a message box.
Partial Module TestErro

    Sub eSocial_Teste_Inicial_080_Dependentes(ByVal Erro_Lista_Avisa As String)

        Dim Linha1 As String = ""
        Dim Linha2 As String = ""
        Dim ELinha1 As String = ""
        Dim ELinha2 As String = ""

        Linha1 = "TESTE 022 - Tabela de Dependentes"

        Call Preenche_Matriz_Cidades()

        ' ww1(33) is also the counter for the verbas check, so it must be zeroed before this table
        ' is counted.
        ww1(33) = 0

        Call Frm200_Mensagem1("Aguarde: Vericando a Base de Dados - Tabela de Dependentes")

        '************************************************************************************
        'ABRI TABELA DE CADASTRO DE Dependentes
        '************************************************************************************
        SQLTEXTO = "SELECT * FROM tabdep ORDER BY registro"
        ' The loop below reads the rows this call loads into xTabDEP, in registro order.
        Call ACCESS_DATASET(SQLTEXTO, "tabdep", "FOLHAnnn")
        If xTabDEP.Rows.Count > 0 Then

            Call Pbar1_Prepara(xTabDEP.Rows.Count)

            For z1 = 0 To xTabDEP.Rows.Count - 1

                Call Pbar1_Rotina()

                xRow_DEP = xTabDEP.Rows(z1)

                ' Dependents with situacao D are skipped, and every other row loads its employee
                ' into xRow_CAD.
                If xRow_DEP("situacao") <> "D" Then

                    Call Leitura_TABCAD_1REG(xRow_DEP("registro"))

                    ' OrElse stops before datademissao is compared when it is null. A dismissed
                    ' employee counts only from 20180701 on, by string comparison, so 20180630 is
                    ' skipped and 20180815 is checked.
                    If xRow_CAD.IsNull("datademissao") OrElse xRow_CAD("situacao") <> "D" OrElse (xRow_CAD("situacao") = "D" AndAlso xRow_CAD("datademissao") >= "20180701") Then

                        If Val(xRow_DEP("datanasc")) = 0 Then

                            ' The heading and blank line go out only before the first problem, and
                            ' never in mode A.
                            If ww1(33) = 0 And Erro_Lista_Avisa <> "A" Then
                                Call Nova_Linha()
                                mLinhas(ELmLinhas) = Linha1
                                Call Nova_Linha()
                                mLinhas(ELmLinhas) = ""
                            End If

                            ww1(33) = ww1(33) + 1

                            ' ZeroAntes leaves its result in CampoZero, so it must be copied
                            ' before the next ZeroAntes call replaces it.
                            Call ZeroAntes(xRow_DEP("registro"), 6)
                            wwsNew(1) = CampoZero

                            Call ZeroAntes(xRow_CAD("registro"), 6)
                            wwsNew(2) = CampoZero

                            Call Nova_Linha()
                            ' Padding the name to 32 columns lines up the employee part, so a
                            ' 20-character name gets 12 spaces.
                            mLinhas(ELmLinhas) = wwsNew(1) & "-" & RTrim(xRow_DEP("nome")) & Space(32 - Len(RTrim(xRow_DEP("nome")))) & " Funcionário: " & wwsNew(2) & " = Data Emissão RG NÃO Informada"

                        Else

                            Memo = 0
                            Call Calculo_Idade("HOJE", "DEPENDENTE")

                            ' The age test reads ww1(0), which is set by the Calculo_Idade call
                            ' just above.
                            If ww1(0) >= 12 Then
                                OK = 1
                                ' Null is tested before Val, so a missing CPF and a zero CPF both
                                ' clear OK.
                                If xRow_DEP.IsNull("cpf") Then
                                    OK = 0
                                Else
                                    If Val(xRow_DEP("cpf")) = 0 Then OK = 0
                                End If

                                If OK = 0 Then

                                    If ww1(33) = 0 And Erro_Lista_Avisa <> "A" Then
                                        Call Nova_Linha()
                                        mLinhas(ELmLinhas) = Linha1
                                        Call Nova_Linha()
                                        mLinhas(ELmLinhas) = ""
                                    End If

                                    ww1(33) = ww1(33) + 1

                                    ' On this line the dependent is identified by acesso, and the
                                    ' employee by the dependent's registro.
                                    Call ZeroAntes(xRow_DEP("acesso"), 6)
                                    wwsNew(1) = CampoZero

                                    Call ZeroAntes(xRow_DEP("registro"), 6)
                                    wwsNew(2) = CampoZero

                                    Call Nova_Linha()
                                    mLinhas(ELmLinhas) = "Dependente: " & wwsNew(1) & "-" & RTrim(xRow_DEP("nome")) & Space(32 - Len(RTrim(xRow_DEP("nome")))) & " > 12 anos SEM CPF - Funcionário: " & wwsNew(2) & " CC=" & xRow_CAD("centrocustow")

                                End If
                            End If
                        End If
                    End If
                End If

            Next z1
        End If

        ' With no problems a single OK line is written; otherwise a count and a dashed rule close
        ' the section.
        If ww1(33) = 0 Then
            Call Nova_Linha()
            mLinhas(ELmLinhas) = "Teste 022 - Dependentes com Data Nascimento e CPF cadastrados.............. = Tudo OK"
        Else
            Call Nova_Linha()
            mLinhas(ELmLinhas) = ""
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Space(12) & "ENCONTRAMOS " & Str(ww1(33)) & " Dependentes com problemas na Data Nascimento ou CPF."
            Call Nova_Linha()
            mLinhas(ELmLinhas) = ""
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos
        End If

        If Erro_Lista_Avisa = "A" Then
            ELmLinhas = 0
            If ww1(33) > 0 Then
                ERRO = "E"
                Call MsgBox("Encontramos Dependente(s) com Data Nascimento ou CPF em branco" & vbLf & "Verifique os Erros clicando no Botão de Testes" & vbLf & "do eSocial na Tela Principal", vbInformation, "Mensagem 12232: eSocial - Gravação CANCELADA")
            End If
        End If

    End Sub
    ''' <summary>
    ''' Takes no mode argument, so any unlinked item is always listed.
    ''' </summary>
    Sub eSocial_Teste_Inicial_015_Verbas()

        Dim Linha1 As String = ""
        Dim Linha2 As String = ""
        Dim ELinha1 As String = ""
        Dim ELinha2 As String = ""

        Linha1 = "TESTE 015 - CADASTRO DE VERBAS - Vínculo com o e-Social ................... = "
        Linha2 = "TESTE 015 - CADASTRO DE VERBAS - Listagem das Verbas Faltando Associar a Tabela 03 do e-social - Menu 1-5"

        Call Frm200_Mensagem1("Aguarde: Vericando a Base de Dados - VERBAS")

        Call Leitura_TABVERBA_ATIVAS("codigo")
        Call Pbar2_Prepara(xTabVerba.Rows.Count - 1)

        ' This reset also controls when the Linha2 heading prints, because that heading is tied to
        ' the count reaching 1.
        ww1(33) = 0

        '***************************************************************************************
        'PERCORRER TABELA DE VERBAS
        '***************************************************************************************
        For z1 = 0 To xTabVerba.Rows.Count - 1

            Call Pbar2_Rotina()

            xRow_Verba = xTabVerba.Rows(z1)

            If xRow_Verba("situacao") <> "D" Then

                OK = 1

                '***************************************************************************************
                'VINCULO COM O E-SOCIAL
                '***************************************************************************************
                If xRow_Verba.IsNull("esocial_tab03") Then
                    OK = 0
                Else
                    If xRow_Verba("esocial_tab03") = 0 Then OK = 0
                End If

                If OK = 0 Then

                    ww1(33) = ww1(33) + 1

                    If ww1(33) = 1 Then
                        Call Nova_Linha()
                        mLinhas(ELmLinhas) = Linha2
                        Call Nova_Linha()
                        mLinhas(ELmLinhas) = ""
                    End If

                    Call ZeroAntes(xRow_Verba("codigo"), 4)
                    Call Nova_Linha()
                    ' The 4-digit code comes from CampoZero, and the name is padded to 42 columns.
                    mLinhas(ELmLinhas) = Space(12) & CampoZero & "  " & RTrim(xRow_Verba("nomec")) & Space(42 - Len(RTrim(xRow_Verba("nomec"))))

                End If

            End If
        Next z1

        If ww1(33) = 0 Then
            Call Nova_Linha()
            ' Linha1 already ends with "= ", so the result text is appended to the same line.
            mLinhas(ELmLinhas) = Linha1
            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "Tudo 0K"
        Else
            Call Nova_Linha()
            mLinhas(ELmLinhas) = ""
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Space(12) & "ENCONTRAMOS " & Str(ww1(33)) & " Verbas SEM o Vínculo com o eSocial NO CADASTRO DE VERBAS.  CORRIJA PELO MENU = 1-6-1"
            Call Nova_Linha()
            mLinhas(ELmLinhas) = ""
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos
        End If

    End Sub

End Module
