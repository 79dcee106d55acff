' Validates the employee registration screens before saving by running numbered checks 1 to 24,
' either all of them (TesteNumero = 999) or only the one whose number is passed. Each check reads
' items of the list controls on FrmFun2x or fields on other forms. On failure it sets the shared
' ERRO flag to "E" and shows a message, and some checks instead ask the user to confirm through
' Resposta. Steps 1 to 3 call the other Teste_Erro_ routines and stop the loop if they fail, while
' most later steps keep going, so one run can show several messages. Afterwards focus moves to a
' field tied to the failing step, and ELLocal and LocalPro frame the whole call.
Option Strict Off
Option Explicit On

Partial Module TestErro
    Public Sub Teste_Erro_FrmFun2(ByVal TesteNumero As Integer)

        ' Pushes this routine's name onto the LocalPro stack; the matching pop at the end runs on
        ' every path, because failures leave with Exit For rather than Exit Sub.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "TESTEERRO = Teste_Erro_FrmFun2"

        Dim Mens1 As String = ""
        Dim Mens2 As String = ""

        Dim W2Inicio As Integer
        Dim W2Fim As Integer
        Dim W2 As Integer
        Dim W2Erro As Integer = 0

        ' 999 runs every step in order; any other value runs only that step. For example, 22 runs
        ' only the internship date check.
        If TesteNumero = 999 Then
            W2Inicio = 1
            W2Fim = 24
        Else
            W2Inicio = TesteNumero
            W2Fim = TesteNumero
        End If

        ' ERRO is cleared once and never reset inside the loop, so once a step fails the flag
        ' stays "E" for all later steps.
        ERRO = ""
        For W2 = W2Inicio To W2Fim

            ' Sub-checks get 999 so each one runs its own full set, and a failure there ends this
            ' loop at once.
            If W2 = 1 Then
                Call Teste_Erro_FrmFunDadosFixos(999)
                If ERRO = "E" Then Exit For
            End If

            If W2 = 2 Then
                Call Teste_Erro_FrmFunDOC(999)
                If ERRO = "E" Then Exit For
            End If

            If W2 = 3 Then
                ' The checks in steps 3 to 6 apply only when a new employee is being added.
                If Opcao = "CAD_FUNCIONARIO_INC" Then
                    Call Teste_Erro_FrmEndereco(999)
                    If ERRO = "E" Then Exit For
                End If
            End If

            If W2 = 4 Then
                If Opcao = "CAD_FUNCIONARIO_INC" Then
                    ' mPara1(1) to mPara1(3) switch on the filial, cost-centre and workplace
                    ' checks. An item whose text starts with "000000" counts as not chosen.
                    If mPara1(1) = "S" Then
                        FrmFun2x.ListVariavel1.SelectedIndex = 0
                        If Mid(FrmFun2x.ListVariavel1.Text, 1, 6) = "000000" Then

                            ERRO = "E"
                            MsgBox("Cadastro de Funcionário:  FILIAL NÃO DEFINIDA", MsgBoxStyle.Information, "Mensagem 10037:  FILIAL NÃO DEFINIDA")
                        End If
                    End If
                End If
            End If

            If W2 = 5 Then
                If Opcao = "CAD_FUNCIONARIO_INC" Then
                    If mPara1(2) = "S" Then
                        FrmFun2x.ListVariavel1.SelectedIndex = 1
                        If RTrim(FrmFun2x.ListVariavel1.Text) = "000000 - Centro Custo ??????" Then

                            ERRO = "E"
                            MsgBox("Cadastro de Funcionário:  CENTRO DE CUSTO NAO DEFINIDO", MsgBoxStyle.Information, "Mensagem 10038:  CENTRO DE CUSTO NÃO DEFINIDO")
                        End If
                    End If
                End If
            End If

            If W2 = 6 Then
                If Opcao = "CAD_FUNCIONARIO_INC" Then
                    If mPara1(3) = "S" Then
                        FrmFun2x.ListVariavel1.SelectedIndex = 2
                        If Mid(FrmFun2x.ListVariavel1.Text, 1, 6) = "000000" Then

                            ERRO = "E"
                            MsgBox("Cadastro de Funcionário:  LOCAL DE TRABALHO NÃO DEFINIDO", MsgBoxStyle.Critical, "Mensagem 10039:  LOCAL DE TRABALHO NÃO DEFINIDO")
                        End If
                    End If

                    ' The working-hours item (index 3) is checked on every addition, whether or
                    ' not mPara1(3) is set.
                    FrmFun2x.ListVariavel1.SelectedIndex = 3
                    If Mid(FrmFun2x.ListVariavel1.Text, 1, 6) = "000000" Then

                        ERRO = "E"
                        MsgBox("Cadastro de Funcionário:  HORÁRIO NÃO DEFINIDO", MsgBoxStyle.Critical, "Mensagem 10039:  HORÁRIO NÃO DEFINIDO")
                    End If

                End If
            End If

            If W2 = 7 Then
                FrmFun2x.ListVariavel3.SelectedIndex = 0
                ' Characters 17 to 21 of the item hold the percentage, typed without a decimal
                ' point. Values from 1 to 99 fail: 30 is taken as 0.30%, so it is rejected and
                ' 3000 (30.00%) is expected. A value of 0 passes.
                Call Texto_Numero(Mid(FrmFun2x.ListVariavel3.Text, 17, 5))
                If Val(CampoNumero) > 0 And Val(CampoNumero) < 100 Then
                    ERRO = "E"
                    MsgBox("Cadastro de Funcionário:  Valor da Periculosidade ERRADO", MsgBoxStyle.Information, "Mensagem 10040:  Periculosidade - Informar com 2 decimais.  Exemplo: 30,00% = 3000")
                End If
            End If

            If W2 = 8 Then
                FrmFun2x.ListVariavel3.SelectedIndex = 1
                Call Texto_Numero(Mid(FrmFun2x.ListVariavel3.Text, 17, 5))
                If Val(CampoNumero) > 0 And Val(CampoNumero) < 100 Then
                    ERRO = "E"
                    MsgBox("Cadastro de Funcionário:  Valor da Insalubridade ERRADO", MsgBoxStyle.Information, "Mensagem 10041:  Insalubridade - Informar com 2 decimais.  Exemplo: 20,00% = 2000")
                End If
            End If

            If W2 = 9 Then
                FrmFun2x.ListVariavel3.SelectedIndex = 2
                Call Texto_Numero(Mid(FrmFun2x.ListVariavel3.Text, 17, 5))
                If Val(CampoNumero) > 0 And Val(CampoNumero) < 100 Then
                    ERRO = "E"
                    MsgBox("Cadastro de Funcionário:  Valor do Risco de Vida ERRADO", MsgBoxStyle.Information, "Mensagem 10042:  Risco de Vida - Informar com 2 decimais.  Exemplo: 20,00% = 2000")
                End If
            End If

            If W2 = 10 Then
            End If

            If W2 = 11 Then
                FrmFun2x.ListVariavel2.SelectedIndex = 0
                If Mid(FrmFun2x.ListVariavel2.Text, 1, 6) = "000000" Then
                    MSGBOX_ROTINA("2200", "SINDICATO")
                    ERRO = "E"
                End If
            End If

            If W2 = 12 Then
                FrmFun2x.ListVariavel2.SelectedIndex = 1
                If Mid(FrmFun2x.ListVariavel2.Text, 1, 6) = "000000" Then

                    MSGBOX_ROTINA("2200", "FUNÇÃO")
                    ERRO = "E"
                End If
            End If

            If W2 = 13 Then
                FrmFun2x.ListVariavel2.SelectedIndex = 2
                ' Characters 13 to 27 of the salary item are converted into CampoNumero. A zero
                ' salary only asks for confirmation, and the step fails unless the answer read
                ' back from Resposta is Yes.
                ww1s = Mid(FrmFun2x.ListVariavel2.Text, 13, 15)
                Call Texto_Numero(ww1s)
                If Val(CampoNumero) = 0 Then
                    Call MSGBOX_ROTINA("1040", "SALÁRIO")
                    If Resposta <> vbYes Then ERRO = "E"
                End If
            End If

            If W2 = 14 Then
                FrmFun2x.ListVariavel2.SelectedIndex = 3
                ' "???" at characters 24 to 26 and "??" at characters 28 to 29 stand for unfilled
                ' monthly and weekly hours. Both tests run, so both messages can appear.
                If Mid(FrmFun2x.ListVariavel2.Text, 24, 3) = "???" Then
                    ERRO = "E"
                    Call MSGBOX_ROTINA("1011", "HORAS TRABALHADAS MENSAIS")
                End If

                If Mid(FrmFun2x.ListVariavel2.Text, 28, 2) = "??" Then
                    ERRO = "E"
                    Call MSGBOX_ROTINA("1011", "HORAS TRABALHADAS SEMANAIS")
                End If

            End If

            If W2 = 15 Then
                ' No SelectedIndex is set here, so this reads whichever ListVariavel1 item is
                ' selected. In a full addition run, that is the hours item (index 3) selected in
                ' step 6.
                If Mid(FrmFun2x.ListVariavel1.Text, 1, 6) = "000000" Then

                    ERRO = "E"
                    MsgBox("Cadastro de Funcionário:  HORÁRIO NÃO DEFINIDO", MsgBoxStyle.Critical, "Mensagem 10109:  HORÁRIO NÃO DEFINIDO")
                End If
            End If

            If W2 = 16 Then
                FrmFun2x.ListVariavel2.SelectedIndex = 2
                ' The salary text is kept in wwsNew(1) so it can be shown in the confirmation.
                ' Character 18 of the hours item marks an hourly ("H") or daily ("D") worker.
                wwsNew(1) = FrmFun2x.ListVariavel2.Text
                FrmFun2x.ListVariavel2.SelectedIndex = 3
                If Mid(FrmFun2x.ListVariavel2.Text, 18, 1) = "H" Then
                    Resposta = MsgBox("Cadastro de Funcionário:  HORISTA - " & wwsNew(1) & " por hora", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "Mensagem 10254:  CONFIRME CADASTRAMENTO DE HORISTA")
                    If Resposta <> vbYes Then ERRO = "E"
                End If
                If Mid(FrmFun2x.ListVariavel2.Text, 18, 1) = "D" Then
                    Resposta = MsgBox("Cadastro de Funcionário:  DIARISTA - " & wwsNew(1) & " por dia", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "Mensagem 10254:  CONFIRME CADASTRAMENTO DE DIARISTA")
                    If Resposta <> vbYes Then ERRO = "E"
                End If
            End If

            If W2 = 17 Then
                FrmFun2x.ListEsocial.SelectedIndex = 0
                wwsNew(1) = Mid(FrmFun2x.ListEsocial.Text, 1, 3)
                ' Three-character codes are compared as strings, which orders them correctly
                ' because they are all the same width. For example, "711" is rejected, while "721"
                ' and "701" pass.
                If wwsNew(1) >= "700" And wwsNew(1) <= "799" And wwsNew(1) <> "702" And wwsNew(1) <> "721" And wwsNew(1) <> "722" And wwsNew(1) <> "723" And wwsNew(1) <> "701" Then
                    'CONTRIBUINTE INDIVIDUAL
                    MsgBox("e-Social: CATEGORIA escolhida é de um CONTRIBUINTE INDIVIDUAL" & vbLf & vbLf & "Contribuinte Individual deve ser Cadastrado no Menu: 1-5-1", MsgBoxStyle.Information, "Mensagem 10266:  e-Social - Verifique a CATEGORIA")
                    ERRO = "E"
                End If
            End If

            ' Skipped once ERRO is already set, because the message below is shown whenever ERRO
            ' is "E" and would otherwise appear for an earlier failure.
            If W2 = 18 And ERRO <> "E" Then
                FrmFun2x.ListOutros.SelectedIndex = 0
                wwsNew(1) = Mid(FrmFun2x.ListOutros.Text, 1, 3)
                FrmFun2x.ListEsocial.SelectedIndex = 0
                wwsNew(2) = Mid(FrmFun2x.ListEsocial.Text, 1, 3)

                'TRABALHADOR 10=> EMPREGADO  101=>EMPREGADO - GERAL
                If wwsNew(1) = "010" And wwsNew(2) <> "101" And wwsNew(2) <> "111" Then ERRO = "E"

                'TRABALHADOR 12=> SOCIO      103=>DIRIGENTE SINDICAL
                If wwsNew(1) = "012" And wwsNew(2) <> "103" Then ERRO = "E"

                'TRABALHADOR 08=> BOLSISTAS 721=>ESTAGIÁRIO - ESTUDANTE
                If wwsNew(1) = "080" And wwsNew(2) <> "721" Then ERRO = "E"

                ' Each vínculo code from ListOutros allows only the categories listed next to it.
                ' Vínculo codes not listed here impose no rule.
                If wwsNew(1) = "081" And wwsNew(2) <> "722" And wwsNew(2) <> "723" Then ERRO = "E"

                'TRABALHADOR 10=> OUTROS    901=>TRANSFERÊNCIA DE EMPRESA
                If wwsNew(1) = "102" And wwsNew(2) <> "901" Then ERRO = "E"

                If ERRO = "E" Then
                    MsgBox("e-Social: CATEGORIA escolhida é incompativel com o VÍNCULO" & vbLf & vbLf & "Faça primeiro a alteração pelo Menu:  1-2-4-X-1", MsgBoxStyle.Information, "Mensagem 10267:  e-Social - Compare a CATEGORIA com o VÍNCULO")
                End If
            End If

            If W2 = 19 Then
                ' This is a string comparison of the two weekly-hours characters selected in step
                ' 16. The default button is No, so pressing Enter rejects the value.
                If Mid(FrmFun2x.ListVariavel2.Text, 28, 2) <= "25" Then
                    Resposta = MsgBox("HORAS TRABALHADAS SEMANAIS <= 25 Horas. Confirma?" &
                                       Space(20), vbYesNo + MsgBoxStyle.Information + MsgBoxStyle.DefaultButton2, "Aviso 10342:  CONFIRME Regime de Tempo Parcial")
                    If Resposta <> vbYes Then ERRO = "E"
                End If
            End If

            If W2 = 20 Then
                ' ListEsocial index 0 was selected by steps 17 and 18. Category "901" needs the
                ' internship screen to be valid too.
                wwsNew(42) = Mid(FrmFun2x.ListEsocial.Text, 1, 3)
                If wwsNew(42) = "901" Then
                    Call Teste_Erro_FrmEstagio(999)
                End If
            End If

            If W2 = 21 Then
                'ESTE TESTE SÓ DEVE SER FEITO NO INCLUSÃO
                'SE ENCONTRAR ALGUM CPF REPETIDO DARÁ UMA MENSAGEM AO USUÁRIO
                'E SE DEIXAR DO JEITO QUE ESTÁ SERÁ FEITO O CADASTRAMENTO
                If Opcao = "CAD_FUNCIONARIO_INC" Then
                    ' Setting nTabCAD to 2 and db_Flag to 1 before ACCESS_DATASET makes the result
                    ' readable through xTabCAD2. Quotes in the CPF are doubled so they stay inside
                    ' the SQL literal.
                    nTabCAD = 2
                    db_Flag = 1
                    SQLTEXTO = "SELECT * FROM tabcad WHERE cpf = '" & Replace(Trim(FrmFunDadosFixosx.txtCPF.Text), "'", "''") & "'"
                    ACCESS_DATASET(SQLTEXTO, "tabcad", "FOLHAnnn")
                    If xTabCAD2.Rows.Count > 0 Then
                        xRow_CAD2 = xTabCAD2.Rows(0)
                        ' The message takes the padded registration number from CampoZero and the
                        ' formatted CPF from wwsNew(1). wwsNew(2) holds the dismissal note from
                        ' wd, and is blank if the person is not dismissed.
                        Call ZeroAntes(xRow_CAD2("registro"), 6)
                        Call Pontua_CNPJ_CEI_CPF_PIS(xRow_CAD2("cpf"), "CPF")
                        wwsNew(2) = "" : If xRow_CAD2("situacao") = "D" Then Call BarraData(xRow_CAD2("datademissao"), "I") : wwsNew(2) = "Demitido em " & wd
                        ' A duplicate CPF is allowed only if the user answers Yes, and No is the
                        ' default button.
                        Resposta = MsgBox("Localizamos CPF já Cadastrado na Base de Dados" & vbNewLine & CampoZero & "-" & Trim(xRow_CAD2("nome")) & " CPF: " & wwsNew(1) & vbNewLine & wwsNew(2), MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo, "Mensagem 13490: CONFIRMA NOVO CADASTRO COM MESMO CPF")
                        If Resposta <> vbYes Then ERRO = "E"
                    End If
                    ' Later reads of tabcad go to xTabCAD again.
                    nTabCAD = 0
                End If
            End If

            If W2 = 22 Then
                FrmFun2x.ListEsocial.SelectedIndex = 0
                If Mid(FrmFun2x.ListEsocial.Text, 1, 3) = "901" Then
                    Call Texto_NumeroTotal(FrmFunDadosFixosx.txtDataAdmissao.Text)
                    ' The digits are read as day, month and year and rearranged into year, month,
                    ' day order, so the string comparison below follows calendar order.
                    w1s = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)

                    Call Texto_NumeroTotal(FrmEstagiox.txtDataTermino.Text)
                    w2s = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)

                    If w2s < w1s Then
                        ERRO = "E"
                        MsgBox("Data FINAL do ESTÁGIO ANTERIOR a Data da ADMISSÂO", MsgBoxStyle.Information, "Mensagem 14792: Verique essas Datas")
                        Exit For
                    End If
                End If
            End If

            If W2 = 23 Then
                ' An empty or "0" entity CNPJ skips the check. Otherwise its digits must differ
                ' from the company's CNPJ in xRow_EMP.
                If Trim(FrmFunDadosFixosx.txtCNPJ_Entidade.Text) <> "" And Trim(FrmFunDadosFixosx.txtCNPJ_Entidade.Text) <> "0" Then
                    Call Texto_NumeroTotal(Trim(FrmFunDadosFixosx.txtCNPJ_Entidade.Text))
                    If (Trim(CampoNumero)) = Trim(xRow_EMP("cnpj")) Then
                        ERRO = "E"
                        MsgBox("CNPJ da Entidade do Menor Aprendiz" & vbNewLine & vbNewLine & "NÃO PODE SER O DA EMPRESA" & vbNewLine & vbNewLine & "Neste caso Clique em Contratação Direta", MsgBoxStyle.Information, "Mensagem 14793: Verifique com o CNPJ correto")
                    End If
                End If
            End If

            If W2 = 24 Then
                ' Val gives 0 both for an empty text and for text with no leading digits, so
                ' either case fails.
                If Val(Trim(FrmFunDadosFixosx.txtCPF.Text)) = 0 Then
                    ERRO = "E"
                    MsgBox("CPF  NÃO  INFORMADO", MsgBoxStyle.Information, "Erro 14797: Verifique o CPF")
                End If
            End If

            ' Records only the first failing step, because ERRO stays set afterwards and later
            ' steps would otherwise overwrite it.
            If ERRO = "E" And W2Erro = 0 Then W2Erro = W2

        Next

        ' W2 holds the step that ran Exit For or, when the loop finished, the first step that
        ' failed.
        If W2 > W2Fim Then W2 = W2Erro
        If ERRO = "E" Then
            ' Only steps 20, 21, 22 and 24 move focus. For step 22 the internship form is shown
            ' first so its field can receive focus.
            If W2 = 20 Then FrmFunDOCx.txtdoc_CTPSData.Focus()
            If W2 = 21 Then FrmFunDOCx.txtdoc_IDData.Focus()
            If W2 = 22 Then
                FrmEstagiox.Visible = True
                FrmEstagiox.txtDataTermino.Focus()
            End If
            If W2 = 24 Then FrmFunDadosFixosx.txtCPF.Focus()
        End If

        ELLocal = ELLocal - 1
        ' The pop is clamped at zero so an unbalanced caller cannot drive the index negative.
        If ELLocal < 0 Then ELLocal = 0

    End Sub

End Module
