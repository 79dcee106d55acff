' Validates a batch change entered on FrmFun5x for the operation named in Opcao, before anything
' is recorded. It runs a numbered series of checks over the employees listed in ListREG and, for
' absence operations, over the dates listed in ListDados. Each check reads form text, converts
' dates through shared helpers such as Texto_Numero, queries tabcad or the register table, and
' shows messages or Yes/No prompts. Results travel through module-level state: ERRO set to "E"
' means the change is rejected, and the helpers hand back values in CampoNumero, wd, Resposta,
' xTabCAD and xTabREG. Later checks read rows and values left by earlier ones, so the checks are
' meant to run in numeric order.
Partial Module TestErro

    Public Sub Teste_Erro_FrmFun5(TesteNumero As Integer)

        ' wNovo holds the current value cut from the employee's ListREG row, and wNova holds the
        ' value typed or chosen for the change. Step 5 fills both, and step 12 reads wNova again.
        Dim wNovo As String = ""
        Dim wNova As String = ""
        Dim wData1 As String
        Dim wData2 As String
        Dim ii As Integer
        Dim ii1 As Integer
        Dim ii2 As Integer
        Dim K As Integer
        Dim Kinicial As Integer
        Dim Kfinal As Integer

        ' TesteNumero 999 runs every step from 1 to 12 in order. Any other number runs only that
        ' step, so 4 runs just step 4, and a value such as 0 or 13 matches no step and returns
        ' with ERRO empty.
        If TesteNumero = 999 Then
            Kinicial = 1
            Kfinal = 12
        Else
            Kinicial = TesteNumero
            Kfinal = TesteNumero
        End If

        ' ERRO is module state shared with the called helpers. Clearing it here means only this
        ' call's checks, or the helpers they call, can leave "E" for the caller to read.
        ERRO = ""

        ' An Exit For written directly inside a step, outside any inner loop, leaves this K loop
        ' and skips all later steps. Inside an inner loop it only leaves that loop, which is why
        ' several steps test ERRO afterward and exit the Sub.
        For K = Kinicial To Kfinal

            ' Step 1 only warns with message 2000 when no employee is listed and leaves ERRO
            ' untouched. Step 3 repeats the test and is the one that rejects.
            If K = 1 Then
                If FrmFun5x.ListREG.Items.Count = 0 Then
                    MSGBOX_ROTINA("2000", "")
                End If
            End If

            If K = 2 Then

                ' The date check runs for every operation whose name does not begin with
                ' EVENTOS_FALTAS, because absence operations carry their dates in ListDados
                ' instead of lblData2.
                If Mid(Opcao, 1, 14) <> "EVENTOS_FALTAS" Then
                    wData1 = FrmFun5x.lblData2.Text
                    Texto_Numero(wData1)
                    ' wd is cleared before Data_Teste so no text left by an earlier helper
                    ' survives. Data_Teste validates the digits in CampoNumero as DDMMAAAA and
                    ' sets ERRO to "E" when they are not a valid date, which ends the whole check
                    ' at once.
                    wd = ""
                    Data_Teste(CampoNumero, "DDMMAAAA")
                    If ERRO = "E" Then
                        Exit Sub
                    End If
                End If

                If Opcao = "EVENTUAIS_ESTABILIDADE_INCLUIR" Then
                    wData1 = FrmFun5x.lblData2.Text
                    Texto_Numero(wData1)
                    ' Reorders the eight digits of DDMMAAAA into AAAAMMDD so plain string
                    ' comparison follows calendar order; digits 12345678 become 56783412. The same
                    ' reordering is used for every date comparison in this routine.
                    wData1 = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
                    ' For stability inclusion, a date before the payroll period start only asks
                    ' for confirmation through message 2222, whose answer MSGBOX_ROTINA leaves in
                    ' Resposta. A date after the period end is rejected outright. Neither case
                    ' exits, so later steps still run.
                    If wData1 < FolhaUSU_DataI Then
                        MSGBOX_ROTINA("2222", "")
                        If Resposta <> vbYes Then
                            ERRO = "E"
                        End If
                    End If
                    If wData1 > FolhaUSU_DataF Then
                        MSGBOX_ROTINA("2253", "")
                        ERRO = "E"
                    End If

                Else
                    ' Reached for every operation other than stability inclusion. The two absence
                    ' cancellation operations skip it because they act on absences already
                    ' recorded rather than new ones.
                    If Opcao <> "EVENTOS_FALTAS_CANCELAR_APAGAR" And Opcao <> "EVENTOS_FALTAS_CANCELAR_JUSTIFICAR" Then
                        For ii = 0 To FrmFun5x.ListDados.Items.Count - 1
                            ' Selecting each item is how its text is read through the Text
                            ' property, so this loop changes the visible selection and leaves the
                            ' last item selected. The same pattern is used for ListREG and
                            ' ListDados throughout.
                            FrmFun5x.ListDados.SelectedIndex = ii
                            Texto_Numero(Mid(FrmFun5x.ListDados.Text, 1, 10))
                            wData1 = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
                            ' HojeInvertido is compared as AAAAMMDD text, so any absence dated
                            ' after today sets ERRO. The loop keeps going and can show message
                            ' 1016 once per future date.
                            If wData1 > HojeInvertido Then
                                MSGBOX_ROTINA("1016", "Data da Falta")
                                ERRO = "E"
                            End If
                        Next
                    End If
                End If
            End If

            If K = 3 Then
                ' Unlike step 1, an empty employee list here sets ERRO and leaves the step loop,
                ' so steps 4 onward never run without employees.
                If FrmFun5x.ListREG.Items.Count = 0 Then
                    ERRO = "E"
                    MSGBOX_ROTINA("2000", "")
                    Exit For
                End If
            End If

            ' Steps 4 and 5 are skipped once ERRO holds "E", so a rejection from step 2 prevents
            ' their database lookups. Steps from 6 on have no such guard at their start.
            If K = 4 And ERRO <> "E" Then

                ' For operations outside the absence group, the change date from lblData2 must not
                ' precede the admission date in tabcad of any listed employee.
                If Mid(Opcao, 1, 14) <> "EVENTOS_FALTAS" Then

                    wData1 = FrmFun5x.lblData2.Text
                    Texto_Numero(wData1)
                    wData1 = CampoNumero
                    wData1 = Mid(wData1, 5, 4) & Mid(wData1, 3, 2) & Mid(wData1, 1, 2)
                    'Se o Mes/Ano da admissao for Maior que o Mes/Ano da FOLHA --> ERRO
                    For ii = 0 To FrmFun5x.ListREG.Items.Count - 1
                        FrmFun5x.ListREG.SelectedIndex = ii
                        ' The first eight characters of the row are reduced to digits to get the
                        ' registration number; for EPI delivery the first six raw characters are
                        ' used instead. In both cases CLng(Val()) turns the text into a number for
                        ' the SQL.
                        w1s = Mid(FrmFun5x.ListREG.Text, 1, 8)
                        Texto_NumeroTotal(w1s)
                        w1s = CampoNumero
                        If Opcao = "EPI_ENTREGA_ENTREGA" Then
                            w1s = Mid(FrmFun5x.ListREG.Text, 1, 6)
                        End If
                        SQLTEXTO = "SELECT * FROM tabcad WHERE registro = " & CLng(Val(w1s))
                        SQLTEXTO += " ORDER BY registro "
                        ' ACCESS_DATASET loads the result into xTabCAD. ERRO is tested right after
                        ' it, so a failed query skips the row checks and the employee loop then
                        ' stops.
                        ACCESS_DATASET(SQLTEXTO, "tabcad", "FOLHAnnn")
                        If ERRO <> "E" Then
                            For ii1 = 0 To xTabCAD.Rows.Count - 1
                                xRow = xTabCAD.Rows(ii1)
                                ' Plan changes compare only year and month, the first six
                                ' characters of AAAAMMDD, so a change dated in the admission month
                                ' passes. Every other operation compares the full date against
                                ' dataadmissao.
                                If Mid(Opcao, 1, 17) = "CAD_FUN_ALT_PLANO" Then
                                    If Mid(wData1, 1, 6) < Mid(xRow("dataadmissao"), 1, 6) Then
                                        ' BarraData formats the admission date into wd, which
                                        ' becomes the detail text of message 2255. The inner Exit
                                        ' For plus the ERRO test below stop at the first employee
                                        ' admitted after the change date.
                                        BarraData(xRow("dataadmissao"), "I")
                                        MSGBOX_ROTINA("2255", wd)
                                        ERRO = "E"
                                        Exit For
                                    End If
                                Else
                                    If wData1 < xRow("dataadmissao") Then
                                        BarraData(xRow("dataadmissao"), "I")
                                        MSGBOX_ROTINA("2255", wd)
                                        ERRO = "E"
                                        Exit For
                                    End If
                                End If
                            Next
                        End If
                        If ERRO = "E" Then
                            Exit For
                        End If
                    Next
                    If ERRO = "E" Then
                        Exit Sub
                    End If

                Else
                    ' For absence recording, each listed absence date is checked against each
                    ' employee's admission date and against absences already in the register. The
                    ' cancellations skip this because they work on dates already stored.
                    If Opcao <> "EVENTOS_FALTAS_CANCELAR_APAGAR" And Opcao <> "EVENTOS_FALTAS_CANCELAR_JUSTIFICAR" Then
                        For ii = 0 To FrmFun5x.ListREG.Items.Count - 1
                            FrmFun5x.ListREG.SelectedIndex = ii
                            w1s = Mid(FrmFun5x.ListREG.Text, 1, 8)
                            SQLTEXTO = "SELECT * FROM tabcad WHERE registro = " & CLng(Val(w1s))
                            SQLTEXTO += " ORDER BY registro "
                            ACCESS_DATASET(SQLTEXTO, "tabcad", "FOLHAnnn")
                            If ERRO <> "E" Then
                                For ii1 = 0 To xTabCAD.Rows.Count - 1
                                    xRow_CAD = xTabCAD.Rows(ii1)
                                    For ii2 = 0 To FrmFun5x.ListDados.Items.Count - 1
                                        FrmFun5x.ListDados.SelectedIndex = ii2
                                        Texto_Numero(Mid(FrmFun5x.ListDados.Text, 1, 10))
                                        wData1 = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
                                        ' An absence before admission sets ERRO and reports the
                                        ' employee's registration, but the loops keep going, so
                                        ' several employees or dates can each produce message
                                        ' 2255.
                                        If wData1 < xRow_CAD("dataadmissao") Then
                                            BarraData(xRow_CAD("dataadmissao"), "I")
                                            wd = wd & " - Registro: " & Mid(FrmFun5x.ListREG.Text, 1, 6)
                                            ERRO = "E"
                                            MSGBOX_ROTINA("2255", wd)
                                        Else
                                            ' Leitura_TabREG is asked for register entries of type
                                            ' 021, subtype 000 from wData1 to wData1, that is on
                                            ' that single day. Any row returned means the employee
                                            ' already has an absence that day.
                                            Leitura_TabREG(xRow_CAD("registro"), "021", "000", wData1, wData1, "0", "0", "0", "0", "0", "0", "0", "Acesso")
                                            If xTabREG.Rows.Count > 0 Then
                                                ' ZeroAntes pads the registration to six digits in
                                                ' CampoZero. The date is rebuilt from the same
                                                ' ListDados row so BarraData can put it in the
                                                ' message.
                                                ZeroAntes(xRow_CAD("registro"), 6)
                                                Texto_Numero(Mid(FrmFun5x.ListDados.Text, 1, 10))
                                                wData1 = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
                                                BarraData(wData1, "I")
                                                MsgBox("Funcionário " & CampoZero & " já tem FALTA em " & wd,
                                                    MsgBoxStyle.Information, "Mensagem 10069 - Gravação das Faltas vai ser CANCELADA")
                                                ERRO = "E"
                                                ' This leaves only the loop over dates; the loops
                                                ' over tabcad rows and employees continue, and the
                                                ' ERRO test after the step ends the Sub.
                                                Exit For
                                            End If
                                        End If
                                    Next
                                Next
                            End If
                        Next
                    End If
                End If

                If ERRO = "E" Then
                    Exit Sub
                End If

            End If

            If K = 5 And ERRO <> "E" Then

                ' Step 5 is skipped for salary register-card entries, absences, warnings,
                ' suspensions and the eSocial stability inclusion. Stability inclusion without the
                ' eSocial prefix still enters, but it is exempt from the equality test further
                ' down.
                If Opcao <> "EVENTOS_SALARIO_FICHAREG" And Opcao <> "EVENTOS_FALTAS_INFORMAR" And Opcao <> "EVENTOS_FALTAS_CANCELAR_APAGAR" And Opcao <> "EVENTOS_FALTAS_CANCELAR_JUSTIFICAR" And Opcao <> "EVENTOS_ADVERTENCIAS_INFORMAR" And Opcao <> "EVENTOS_SUSPENSOES_INFORMAR" And Opcao <> "EVENTUAIS_ESOCIAL_ESTABILIDADE_INCLUIR" Then
                    wData1 = FrmFun5x.lblData2.Text
                    Texto_Numero(wData1)
                    wData1 = CampoNumero
                    wData1 = Mid(wData1, 5, 4) & Mid(wData1, 3, 2) & Mid(wData1, 1, 2)
                    For ii = 0 To FrmFun5x.ListREG.Items.Count - 1
                        FrmFun5x.ListREG.SelectedIndex = ii
                        If Opcao = "CAD_FUN_ALT_AGENTENOCIVO" Then
                            ' Each change type reads the employee's current value from a fixed
                            ' column range of the ListREG row, so the layout of those rows must
                            ' match these positions exactly.
                            wNovo = Mid(FrmFun5x.ListREG.Text, 60, 1)
                        End If
                        If Opcao = "CAD_FUN_ALT_FILIAL" Then
                            wNovo = Mid(FrmFun5x.ListREG.Text, 63, 7)
                        End If
                        If Opcao = "CAD_FUN_ALT_CC" Then
                            wNovo = Mid(FrmFun5x.ListREG.Text, 55, 16)
                        End If
                        If Opcao = "CAD_FUN_ALT_CONTRATOEXPERIENCIA" Then
                            wNovo = Mid(FrmFun5x.ListREG.Text, 63, 10)
                        End If
                        If Opcao = "CAD_FUN_ALT_FUNCAO" Then
                            wNovo = Mid(FrmFun5x.ListREG.Text, 55, 6)
                        End If
                        If Opcao = "CAD_FUN_ALT_LT" Then
                            wNovo = Mid(FrmFun5x.ListREG.Text, 55, 6)
                        End If
                        If Opcao = "CAD_FUN_ALT_INS" Or Opcao = "CAD_FUN_ALT_PER" Then
                            wNovo = Mid(FrmFun5x.ListREG.Text, 66, 5)
                            Texto_Numero(wNovo)
                            wNovo = CampoNumero
                        End If
                        If Opcao = "CAD_FUN_ALT_FAIXASAL" Then
                            wNovo = Mid(FrmFun5x.ListREG.Text, 66, 8)
                        End If
                        If Opcao = "EVENTOS_SALARIO_IND" Then
                            wNovo = Mid(FrmFun5x.ListREG.Text, 50, 20)
                            Texto_Numero(wNovo)
                            wNovo = CampoNumero
                        End If
                        If Opcao = "CAD_FUN_ALT_HORARIO" Then
                            wNovo = Mid(FrmFun5x.ListREG.Text, 64, 6)
                        End If
                        If Opcao = "CAD_FUN_ALT_HORASTRABMES" Then
                            wNovo = Mid(FrmFun5x.ListREG.Text, 61, 3)
                        End If
                        If Opcao = "CAD_FUN_ALT_HORASTRABSEMANA" Then
                            wNovo = Mid(FrmFun5x.ListREG.Text, 61, 2)
                        End If
                        If Opcao = "CAD_FUN_ALT_SINDICATO" Then
                            wNovo = Mid(FrmFun5x.ListREG.Text, 64, 6)
                        End If
                        If Opcao = "CAD_FUN_ALT_TIPOSALARIO" Then
                            wNovo = Mid(FrmFun5x.ListREG.Text, 62, 1)
                        End If
                        If Opcao = "CAD_FUN_ALT_CATEGORIA" Then
                            wNovo = Mid(FrmFun5x.ListREG.Text, 201, 6)
                        End If

                        ' The new value comes from lblNova2 for choices made from a list and from
                        ' txtNovo for typed values. wwsNew(2) holds the field name used in the
                        ' messages below.
                        If Opcao = "CAD_FUN_ALT_AGENTENOCIVO" Then
                            wNova = Mid(FrmFun5x.lblNova2.Text, 1, 1)
                            wwsNew(2) = "AGENTE NOCIVO"
                        End If
                        If Opcao = "CAD_FUN_ALT_FILIAL" Then
                            wNova = Mid(FrmFun5x.lblNova2.Text, 1, 7)
                            wwsNew(2) = "FILIAL"
                        End If
                        If Opcao = "CAD_FUN_ALT_CC" Then
                            wNova = Mid(FrmFun5x.lblNova2.Text, 1, 16)
                            wwsNew(2) = "CENTRO DE CUSTO"
                        End If
                        If Opcao = "CAD_FUN_ALT_CONTRATOEXPERIENCIA" Then
                            wNova = Mid(FrmFun5x.lblNova2.Text, 1, 3)
                            wwsNew(2) = "XXX"
                        End If
                        If Opcao = "CAD_FUN_ALT_FUNCAO" Then
                            wNova = Mid(FrmFun5x.lblNova2.Text, 1, 6)
                            wwsNew(2) = "FUNÇÃO"
                        End If
                        If Opcao = "CAD_FUN_ALT_LT" Then
                            wNova = Mid(FrmFun5x.lblNova2.Text, 1, 6)
                            wwsNew(2) = "LOCAL DE TRABALHO"
                        End If
                        If Opcao = "CAD_FUN_ALT_HORARIO" Then
                            wNova = Mid(FrmFun5x.lblNova2.Text, 1, 6)
                            wwsNew(2) = "HORARIO"
                        End If
                        If Opcao = "CAD_FUN_ALT_HORASTRABMES" Then
                            wNova = Mid(FrmFun5x.lblNova2.Text, 1, 3)
                            wwsNew(2) = "HORAS TRAB MES"
                        End If
                        If Opcao = "CAD_FUN_ALT_HORASTRABSEMANA" Then
                            wNova = Mid(FrmFun5x.lblNova2.Text, 1, 2)
                            wwsNew(2) = "HORAS TRAB SEMANA"
                        End If
                        If Opcao = "CAD_FUN_ALT_INS" Then
                            wNova = Mid(FrmFun5x.txtNovo.Text, 1, 5)
                            wwsNew(2) = "INSALUBRIDADE"
                        End If
                        If Opcao = "CAD_FUN_ALT_PER" Then
                            wNova = Mid(FrmFun5x.txtNovo.Text, 1, 5)
                            wwsNew(2) = "PERICULOSIDADE"
                        End If
                        If Opcao = "CAD_FUN_ALT_RISCOVIDA" Then
                            wNova = Mid(FrmFun5x.txtNovo.Text, 1, 5)
                            wwsNew(2) = "RISCO DE VIDA"
                        End If
                        If Opcao = "CAD_FUN_ALT_FAIXASAL" Then
                            wNova = Mid(FrmFun5x.lblNova2.Text, 1, 8)
                            wwsNew(2) = "FAIXA SALARIAL"
                        End If
                        If Opcao = "CAD_FUN_ALT_SINDICATO" Then
                            wNova = Mid(FrmFun5x.lblNova2.Text, 1, 6)
                            wwsNew(2) = "SINDICATO"
                        End If
                        If Opcao = "CAD_FUN_ALT_TIPOSALARIO" Then
                            wNova = Mid(FrmFun5x.lblNova2.Text, 1, 1)
                            wwsNew(2) = "TIPO SALÁRIO"
                        End If
                        If Opcao = "CAD_FUN_ALT_CATEGORIA" Then
                            wNova = Mid(FrmFun5x.lblNova2.Text, 1, 3)
                            wwsNew(2) = "CATEGORIA"
                        End If
                        If Opcao = "EVENTOS_SALARIO_IND" Then
                            wwsNew(2) = "SALARIO INDIVIDUAL"
                            wNova = Mid(FrmFun5x.txtNovo.Text, 1, 14)
                            Texto_Numero(wNova)
                            wNova = CampoNumero
                        End If

                        ' Percentages are typed as four digits with two implied decimals, so 2000
                        ' means 20 percent. wwsNew(66) takes a parameter from mPara1, or the
                        ' default 2000 or 3000 when that parameter is zero.
                        If Opcao = "CAD_FUN_ALT_INS" Or Opcao = "CAD_FUN_ALT_PER" Or Opcao = "CAD_FUN_ALT_RISCOVIDA" Then
                            Texto_Numero(wNova)
                            wNova = CampoNumero
                            If Opcao = "CAD_FUN_ALT_INS" Then
                                wData1 = "INSALUBRIDADE"
                                wwsNew(66) = mPara1(61)
                                If Val(wwsNew(66)) = 0 Then
                                    wwsNew(66) = "2000"
                                End If
                            End If
                            If Opcao = "CAD_FUN_ALT_PER" Then
                                wData1 = "PERICULOSIDADE"
                                wwsNew(66) = mPara1(62)
                                If Val(wwsNew(66)) = 0 Then
                                    wwsNew(66) = "3000"
                                End If
                            End If
                            If Opcao = "CAD_FUN_ALT_RISCOVIDA" Then
                                wData1 = "RISCO DE VIDA"
                                wwsNew(66) = mPara1(63)
                                If Val(wwsNew(66)) = 0 Then
                                    wwsNew(66) = "3000"
                                End If
                            End If

                            ' A two-character parameter such as "20" gets "00" appended and
                            ' becomes "2000", matching the four-digit format of typed percentages.
                            If Len(RTrim(wwsNew(66))) = 2 Then
                                wwsNew(66) += "00"
                            End If
                            ' For a zero percentage, message 10071 warns that the additional will
                            ' be closed, and only Yes lets it pass. A non-zero value of any length
                            ' other than four digits only warns and can be kept with Yes; No sets
                            ' ERRO, returns focus to txtNovo and stops the employee loop.
                            If Val(wNova) = 0 Then
                                Resposta = MsgBox("Novo Percentual = ZERO.  " & wData1 & " será FINALIZADO(A)",
                                      MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Mensagem 10071 - Fechamento do(a) " & wData1)
                                If Resposta <> vbYes Then
                                    ERRO = "E"
                                End If
                            Else
                                If Len(wNova) <> 4 Then
                                    PONTUA(Val(wwsNew(66)), 2)
                                    Resposta = MsgBox(Space(10) & wData1 & "  Deve ser digitado com 2 decimais" & vbLf &
                                        Space(10) & "Exemplo:  20% digite 2000" & vbLf &
                                        Space(10) & "Verifique e Confirme" & Space(25),
                                        MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Mensagem 10072 - NOVO PERCENTUAL DEVE ESTAR ERRADO")
                                    If Resposta <> vbYes Then
                                        ERRO = "E"
                                        FrmFun5x.txtNovo.Focus()
                                        Exit For
                                    End If
                                End If
                            End If
                        End If

                        ' A new value that matches the current one after trailing spaces are
                        ' trimmed cancels the whole process. Stability inclusion, contract
                        ' experience, plan changes and EPI return are exempt from this comparison.
                        If Opcao <> "EVENTUAIS_ESTABILIDADE_INCLUIR" And Opcao <> "EVENTUAIS_ESOCIAL_ESTABILIDADE_INCLUIR" And Opcao <> "CAD_FUN_ALT_CONTRATOEXPERIENCIA" And Mid(Opcao, 1, 17) <> "CAD_FUN_ALT_PLANO" And Opcao <> "EPI_DEVOLUCAO" Then
                            If RTrim(wNovo) = RTrim(wNova) Then
                                ERRO = "E"
                                MsgBox(wwsNew(2) & " a ser ALTERADA está IGUAL a ATUAL" & vbLf & vbLf & "TODO PROCESSO CANCELADO",
                                     MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Mensagem 10019 - Funcionário = " & Mid(FrmFun5x.ListREG.Text, 1, 55))
                                Exit For
                            End If
                        End If

                        ' A lower individual salary needs confirmation unless chkSalarioInicial is
                        ' checked. PONTUA formats each amount with two decimals into wwsNew(1),
                        ' which is copied to wData1 and wData2 before the next call overwrites it.
                        If Opcao = "EVENTOS_SALARIO_IND" And FrmFun5x.chkSalarioInicial.Checked = False Then
                            If Val(wNova) < Val(wNovo) Then
                                PONTUA(wNovo, 2)
                                wData1 = wwsNew(1)
                                PONTUA(wNova, 2)
                                wData2 = wwsNew(1)
                                wwsNew(12) = "NOVO SALÁRIO   (R$ " & wData2 & ")" & Space(30)
                                wwsNew(11) = "SALÁRIO ATUAL  (R$ " & wData1 & ")" & Space(50)
                                Resposta = MsgBox(wwsNew(11) & vbLf & vbLf & wwsNew(12),
                                    MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.DefaultButton2, "Mensagem 10019 - CONFIRME A REDUÇÃO DE SALÁRIO")
                                If Resposta <> vbYes Then
                                    ERRO = "E"
                                    Exit For
                                End If
                            End If
                        End If
                    Next
                End If
                ' Any Exit For inside the employee loop above leaves only that loop, so this test
                ' ends the check at the first rejection.
                If ERRO = "E" Then
                    Exit Sub
                End If
            End If

            ' Step 6 runs for the three additional percentage changes, suspensions and stability
            ' inclusion regardless of ERRO. The row checks after each tabcad lookup run only while
            ' ERRO is not "E".
            If K = 6 Then

                If Opcao = "CAD_FUN_ALT_INS" Or Opcao = "CAD_FUN_ALT_PER" Or Opcao = "CAD_FUN_ALT_RISCOVIDA" Or Opcao = "EVENTOS_SUSPENSOES_INFORMAR" Or Opcao = "EVENTUAIS_ESTABILIDADE_INCLUIR" Then
                    For ii = 0 To FrmFun5x.ListREG.Items.Count - 1
                        FrmFun5x.ListREG.SelectedIndex = ii
                        w1s = Mid(FrmFun5x.ListREG.Text, 1, 8)
                        SQLTEXTO = "SELECT * FROM tabcad WHERE registro = " & CLng(Val(w1s))
                        SQLTEXTO += " ORDER BY registro "
                        ACCESS_DATASET(SQLTEXTO, "tabcad", "FOLHAnnn")
                        If ERRO <> "E" Then
                            For ii1 = 0 To xTabCAD.Rows.Count - 1
                                xRow_CAD = xTabCAD.Rows(ii1)
                                If Opcao = "CAD_FUN_ALT_INS" Then
                                    ' Insalubrity and periculosity are mutually exclusive: a
                                    ' positive new percentage is refused when the other is already
                                    ' above zero. A zero new value passes, so an existing
                                    ' additional can still be closed.
                                    If xRow_CAD("periculosidade") > 0 And Val(FrmFun5x.txtNovo.Text) > 0 Then
                                        ERRO = "E"
                                        ZeroAntes(xRow_CAD("registro"), 8)
                                        MsgBox("FUNCIONÁRIO JÁ TEM PERICULOSIDADE - NÃO PODE TER INSALUBRIDADE --> TODO PROCESSO CANCELADO", MsgBoxStyle.Critical, "Mensagem 10017:  Funcionário " & CampoZero & " - " + xRow_CAD("nome"))
                                        Exit For
                                    End If
                                End If

                                If Opcao = "CAD_FUN_ALT_PER" Then
                                    If xRow_CAD("insalubridade") > 0 And Val(FrmFun5x.txtNovo.Text) > 0 Then
                                        ERRO = "E"
                                        ZeroAntes(xRow_CAD("registro"), 6)
                                        MsgBox("FUNCIONÁRIO JÁ TEM INSALUBRIDADE - NÃO PODE TER PERICULOSIDADE  ---> TODO PROCESSO CANCELADO", MsgBoxStyle.Critical, "Mensagem 10017:  Funcionário " & CampoZero & " - " + xRow_CAD("nome"))
                                        Exit For
                                    End If
                                End If

                                'VAI TESTAR DENTRO DE RELACAO ADMISSAO x DEMISSAO x SUSPENSÕES
                                If Opcao = "EVENTOS_SUSPENSOES_INFORMAR" Or Opcao = "EVENTUAIS_ESTABILIDADE_INCLUIR" Then
                                    ' The checked range runs from the date in lblData2 to the day
                                    ' before the date held in characters 18 to 27 of lblNova2.
                                    ' That end date is computed by Data_Xdias_Data with -1 and
                                    ' returned in wd.
                                    Texto_Numero(FrmFun5x.lblData2.Text)
                                    wwsNew(31) = CampoNumero
                                    Texto_NumeroTotal(Mid(FrmFun5x.lblNova2.Text, 18, 10))
                                    Data_Xdias_Data(CampoNumero, -1, "N")
                                    wwsNew(32) = wd
                                    Acesso_TabCAD = xRow_CAD("registro")

                                    If Opcao = "EVENTOS_SUSPENSOES_INFORMAR" Then
                                        ' Both calls use the "NI" mode and differ only in
                                        ' positions 4 and 5 of the last flag string, which are S
                                        ' for suspensions and N for stability inclusion. The
                                        ' helper reports back through ERRO, marking S in a
                                        ' position for each conflict found.
                                        Verifica_DataAdmissao_DataRescisao_Ferias_Faltas_Suspensao_Folha(wwsNew(31), wwsNew(32), "NI", "SSSSSN")
                                    End If
                                    If Opcao = "EVENTUAIS_ESTABILIDADE_INCLUIR" Then
                                        Verifica_DataAdmissao_DataRescisao_Ferias_Faltas_Suspensao_Folha(wwsNew(31), wwsNew(32), "NI", "SSSNNN")
                                    End If
                                    ' The first S position found replaces ERRO with "E", after
                                    ' which Mid(ERRO, n, 1) is empty for n of 2 or more. As a
                                    ' result, only the lowest flagged position produces a message.
                                    ' A result with no S leaves ERRO different from "E", so the
                                    ' check passes.
                                    If ERRO <> "" Then
                                        If Mid(ERRO, 1, 1) = "S" Then
                                            BarraData(xRow_CAD("dataadmissao"), "I")
                                            ERRO = "E"
                                            MSGBOX_ROTINA("2255", wd)
                                        End If
                                        If Mid(ERRO, 2, 1) = "S" Then
                                            BarraData(xRow_CAD("datademissao"), "I")
                                            ERRO = "E"
                                            MSGBOX_ROTINA("2256", wd)
                                        End If
                                        If Mid(ERRO, 3, 1) = "S" Then
                                            ERRO = "E"
                                            MSGBOX_ROTINA("2257", wwsNew(11) & " a " & wwsNew(12))
                                        End If
                                        If Mid(ERRO, 4, 1) = "S" Then
                                            ERRO = "E"
                                            MSGBOX_ROTINA("2259", wwsNew(11))
                                        End If
                                        If Mid(ERRO, 5, 1) = "S" Then
                                            ERRO = "E"
                                            MSGBOX_ROTINA("2258", "Iniciando em " & wwsNew(11))
                                        End If
                                        If Mid(ERRO, 6, 1) = "S" Then
                                            ERRO = "E"
                                            MSGBOX_ROTINA("2251", wwsNew(11))
                                        End If
                                    End If
                                End If
                            Next
                        End If
                    Next
                    ' For suspensions, xRow_CAD remains on the last tabcad row read in this step,
                    ' and step 9 uses that row for the employee's schedule.
                    If ERRO = "E" Then
                        Exit Sub
                    End If

                End If
            End If

            If K = 7 Then

                ' The message builds MM/AAAA from AAAAMMDD text by taking characters 5-6 and 1-4
                ' of both the payroll end date and the admission date in xRow_CAD.
                If Opcao = "CAD_FUN_ALT_CONTRATOEXPERIENCIA" Then
                    Texto_Numero(FrmFun5x.lblData2.Text)
                    Resultado = "NII"
                    ' Resultado is preset to a value other than DENTRO before each EntreDatas
                    ' call, so a value left by an earlier call cannot count as inside the range. A
                    ' No answer sets ERRO and ends the step loop.
                    EntreDatas(CampoNumero, FolhaUSU_DataI, FolhaUSU_DataF)
                    If Resultado <> "DENTRO" Then
                        wwsNew(1) = "Estamos na Folha de " & Mid(FolhaUSU_DataF, 5, 2) & "/" & Mid(FolhaUSU_DataF, 1, 4) &
                            " e a Admissão foi em " & Mid(xRow_CAD("dataadmissao"), 5, 2) & "/" & Mid(xRow_CAD("dataadmissao"), 1, 4) & vbLf & vbLf
                        wwsNew(2) = "Nomalmente o Registro do Contrato de Experiencia deveria ser no mesmo Mes/Ano da Admissão." & vbLf & vbLf
                        wwsNew(3) = "CONFIRMA O CONTRATO DE EXPERIENCIA?"
                        Resposta = MsgBox(wwsNew(1) & wwsNew(2) & wwsNew(3),
                            MsgBoxStyle.YesNo + MsgBoxStyle.Information + MsgBoxStyle.DefaultButton2, "Mensagem 10216 - Registro de Contrato de Experiencia")
                        If Resposta <> vbYes Then
                            ERRO = "E"
                            Exit For
                        End If
                    End If
                End If

                ' For the remaining operations, a change date outside the payroll period is
                ' refused, with two exceptions. Cost centre, function and workplace changes can be
                ' kept for the register card only, and warnings can be saved after confirmation.
                If Opcao <> "EVENTOS_SALARIO_FICHAREG" And Opcao <> "EVENTOS_FALTAS_INFORMAR" And Opcao <> "EVENTOS_FALTAS_CANCELAR_APAGAR" And Opcao <> "EVENTOS_FALTAS_CANCELAR_JUSTIFICAR" And Opcao <> "CAD_FUN_ALT_CONTRATOEXPERIENCIA" And Opcao <> "EVENTOS_SUSPENSOES_INFORMAR" And Opcao <> "EVENTUAIS_ESOCIAL_ESTABILIDADE_INCLUIR" And Opcao <> "EVENTOS_SALARIO_IND" Then
                    Texto_Numero(FrmFun5x.lblData2.Text)
                    Resultado = "NII"
                    EntreDatas(CampoNumero, FolhaUSU_DataI, FolhaUSU_DataF)
                    ' p1 starts at 0 and becomes 1217 only when the user accepts a
                    ' register-card-only change. A No answer to that prompt does not set ERRO, so
                    ' the check continues.
                    p1 = 0
                    If Resultado <> "DENTRO" Then
                        If Opcao = "CAD_FUN_ALT_CC" Or Opcao = "CAD_FUN_ALT_FUNCAO" Or Opcao = "CAD_FUN_ALT_LT" Then
                            FrmFun5x.lblAviso.Visible = True
                            FrmFun5x.lblAviso.Text = "Data FORA desta FOLHA --> ALTERAÇÃO APENAS PARA FICHA DE REGISTRO"
                            If Opcao = "CAD_FUN_ALT_CC" Then
                                w1s = "CC"
                            End If
                            If Opcao = "CAD_FUN_ALT_FUNCAO" Then
                                w1s = "FUNÇÃO"
                            End If
                            If Opcao = "CAD_FUN_ALT_LT" Then
                                w1s = "LOCAL TRABALHO"
                            End If
                            Resposta = MsgBox("Observe que a Data da Alteração esta FORA da Folha Atual" & vbCrLf & vbCrLf &
                                "Alteração de " & w1s & " APENAS para FICHA DE REGISTRO?" & vbCrLf & vbCrLf &
                                "Como é Apenas para Ficha de Registro NÃO gera Remessa para eSocial",
                                MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Mensagem 13145: " & w1s & " atual do Funcionário NÃO será Alterado")
                            If Resposta = vbYes Then
                                p1 = 1217 'Atualiza somente a Ficha de Registro
                            End If
                        Else
                            If Opcao = "EVENTOS_ADVERTENCIAS_INFORMAR" Then
                                Resposta = MsgBox("ADVERTENCIA com Data Informada FORA desta FOLHA" & vbLf & vbLf & "GRAVAR ASSIM MESMO?",
                                    MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Mensagem 10566: Verifique com Cuidado")
                                If Resposta <> vbYes Then
                                    ERRO = "E"
                                End If
                            Else
                                ERRO = "E"
                                MSGBOX_ROTINA("2251", "VERIFIQUE A DATA")
                                Exit For
                            End If
                        End If
                    End If
                End If

                ' Suspensions and stability inclusion are checked against the FolhaUSU_DataFalta1
                ' to FolhaUSU_DataFalta2 range rather than the payroll period. A date outside it
                ' is refused without a prompt.
                If Opcao = "EVENTOS_SUSPENSOES_INFORMAR" Then
                    Texto_Numero(FrmFun5x.lblData2.Text)
                    Resultado = "NII"
                    EntreDatas(CampoNumero, FolhaUSU_DataFalta1, FolhaUSU_DataFalta2)
                    If Resultado <> "DENTRO" Then
                        ERRO = "E"
                        MSGBOX_ROTINA("2263", "VERIFIQUE A DATA")
                        Exit For
                    End If
                End If

                If Opcao = "EVENTOS_SALARIO_IND" And FrmFun5x.chkSalarioInicial.Checked = False Then
                    Texto_Numero(FrmFun5x.lblData2.Text)
                    Resultado = "NII"
                    EntreDatas(CampoNumero, FolhaUSU_DataI, FolhaUSU_DataF)
                    If Resultado <> "DENTRO" Then
                        ' As in step 2, MSGBOX_ROTINA with 2222 leaves the user's answer in
                        ' Resposta; only a No ends the steps with ERRO set.
                        MSGBOX_ROTINA("2222", "VERIFIQUE A DATA")
                        If Resposta <> vbYes Then
                            ERRO = "E"
                            Exit For
                        End If
                    End If
                End If

                If Opcao = "EVENTUAIS_ESTABILIDADE_INCLUIR" Then
                    Texto_Numero(FrmFun5x.lblData2.Text)
                    Resultado = "NII"
                    EntreDatas(CampoNumero, FolhaUSU_DataFalta1, FolhaUSU_DataFalta2)
                    If Resultado <> "DENTRO" Then
                        ERRO = "E"
                        MSGBOX_ROTINA("2263", "VERIFIQUE A DATA")
                        Exit For
                    End If
                End If

                If Opcao = "EVENTOS_FALTAS_INFORMAR" Then
                    ' When chkFun5a is unchecked, each absence date outside the absence range
                    ' needs confirmation that it is recorded on the register card only. A No sets
                    ' ERRO, but its Exit For only leaves the date loop.
                    If FrmFun5x.chkFun5a.Checked = False Then
                        For ii2 = 0 To FrmFun5x.ListDados.Items.Count - 1
                            FrmFun5x.ListDados.SelectedIndex = ii2
                            Texto_Numero(Mid(FrmFun5x.ListDados.Text, 1, 10))
                            Resultado = "NII"
                            EntreDatas(CampoNumero, FolhaUSU_DataFalta1, FolhaUSU_DataFalta2)
                            If Resultado <> "DENTRO" Then
                                MSGBOX_ROTINA("2261", "Confirme a Gravação Apenas para FICHA de REGISTRO")
                                If Resposta <> vbYes Then
                                    ERRO = "E"
                                    Exit For
                                End If
                            End If
                        Next
                    End If
                End If
            End If

            If K = 8 Then
                If Opcao = "EVENTOS_FALTAS_CANCELAR_JUSTIFICAR" Then
                    ' A justification whose first six characters give zero or are not numeric
                    ' counts as missing, since Val yields 0 for both.
                    If Val(Mid(FrmFun5x.lblNova2.Text, 1, 6)) = 0 Then
                        MSGBOX_ROTINA("2200", " JUSTIFICATIVA DA(S) FALTA(S)")
                        ERRO = "E"
                        Exit For
                    End If
                End If

                If Opcao = "EVENTOS_SUSPENSOES_INFORMAR" Then
                    ' lblData22 holds the suspension length in days, and more than 30 is refused.
                    If Val(FrmFun5x.lblData22.Text) > 30 Then
                        MsgBox("SUSPENSÃO:  MÁXIMO  30 DIAS" & Space(20),
                             MsgBoxStyle.Critical, "Mensagem 10108:  SUSPENSÃO:  MÁXIMO  30 DIAS")
                        ERRO = "E"
                        Exit For
                    End If
                End If

                If Opcao = "EVENTUAIS_ESTABILIDADE_INCLUIR" Then
                    ' The stability register entries (type 103, subtype 001) of each listed
                    ' employee are read. An entry with data1f zero is open, and each open one sets
                    ' ERRO and shows its start date from data1i, without stopping the loops.
                    For ii = 0 To FrmFun5x.ListREG.Items.Count - 1
                        FrmFun5x.ListREG.SelectedIndex = ii
                        w1s = Mid(FrmFun5x.ListREG.Text, 1, 8)
                        Leitura_TabREG(w1s, "103", "001", "", "", "", "", "", "", "", "", "", "acesso")
                        If xTabREG.Rows.Count > 0 Then
                            For ii1 = 0 To xTabREG.Rows.Count - 1
                                xRow_REG = xTabREG.Rows(ii1)
                                If Val(xRow_REG("data1f")) = 0 Then
                                    ERRO = "E"
                                    BarraData(xRow_REG("data1i"), "I")
                                    MsgBox("Funcionário: " & Mid(FrmFun5x.ListREG.Text, 1, 40) & vbLf & vbLf &
                                     "Estabilidade Ativa desde " & wd,
                                     MsgBoxStyle.Information, "Mensagem 10325: Funcionário com Estabilidade Ativa")
                                End If
                            Next
                        End If
                    Next
                End If
            End If

            If K = 9 Then
                If Opcao = "EVENTOS_SUSPENSOES_INFORMAR" Then
                    Texto_Numero(FrmFun5x.lblData2.Text)
                    ' xRow_CAD comes from step 6, so step 9 reads the schedule of the last
                    ' employee processed there. Verifica_Data_DiaTrabalho then evaluates the
                    ' suspension start day for that schedule.
                    Acesso_TabHORA = xRow_CAD("horariow")
                    Verifica_Data_DiaTrabalho(CampoNumero, "N")
                    ' xTabHora is loaded only when it is empty. The loop below stops xRow_Hora on
                    ' the row whose acesso equals the employee's schedule.
                    If xTabHora.Rows.Count = 0 Then
                        Leitura_TabHora()
                    End If
                    For ii = 0 To xTabHora.Rows.Count - 1
                        xRow_Hora = xTabHora.Rows(ii)
                        If xRow_Hora("acesso") = xRow_CAD("horariow") Then
                            Exit For
                        End If
                    Next
                    ' Schedules whose name starts with ESCALA skip the working-day rule. Any other
                    ' schedule blocks a suspension that starts on a day where
                    ' Verifica_Data_DiaTrabalho left QtdDiasTrab at zero; a schedule not
                    ' registered has every day as a working day.
                    If xTabHora.Rows.Count = 0 OrElse UCase(Mid(xRow_Hora("nome"), 1, 6)) <> "ESCALA" Then
                        If QtdDiasTrab = 0 Then
                            BarraData(CampoNumero, "I")
                            MSGBOX_ROTINA("2260", "DO INICIO DA SUSPENSÃO")
                            ERRO = "E"
                            Exit For
                        End If
                    End If
                    ' A suspension also needs a reason in txtNovo; a blank reason or one of spaces
                    ' only is refused.
                    If RTrim(FrmFun5x.txtNovo.Text) = "" Then
                        MSGBOX_ROTINA("2200", "Motivo da Suspensão")
                        ERRO = "E"
                        Exit For
                    End If
                End If
            End If

            If K = 10 Then
                ' For category changes, step 10 looks only at the first three characters of
                ' lblNova2, compared as text. A match refuses the change with message 10266 and
                ' ends the step loop.
                If Opcao = "CAD_FUN_ALT_CATEGORIA" Then
                    If Mid(FrmFun5x.lblNova2.Text, 1, 3) >= "700" And Mid(FrmFun5x.lblNova2.Text, 1, 3) <= vbCrLf & "                 " And (Mid(FrmFun5x.lblNova2.Text, 1, 3) <> "721" And Mid(FrmFun5x.lblNova2.Text, 1, 3) <> "722" And Mid(FrmFun5x.lblNova2.Text, 1, 3) <> "701") Then
                        MsgBox("e-Social: CATEGORIA escolhida é de um CONTRIBUINTE INDIVIDUAL", MsgBoxStyle.Information, "Mensagem 10266:  e-Social - Verifique a CATEGORIA")
                        ERRO = "E"
                        Exit For
                    End If
                End If
            End If

            If K = 11 Then
                If Opcao = "EVENTUAIS_ESTABILIDADE_INCLUIR" Then
                    wwsNew(1) = Mid(FrmFun5x.lblNova2.Text, 1, 1)
                    ' Stability types 1, 5 and 6 are refused here, and message 10326 sends them
                    ' through the leave menu. ERRO is set without an exit, and step 12 does
                    ' nothing for this operation.
                    If wwsNew(1) = "1" Or wwsNew(1) = "5" Or wwsNew(1) = "6" Then
                        ERRO = "E"
                        MsgBox("Esta ESTABILIDADE deve ser informada via Menu: 2-2-1  ou  2-2-2", MsgBoxStyle.Information, "Mensagem 10326: ESTABILIDADE será Registrada via AFASTAMENTO")
                    End If
                End If
            End If

            If K = 12 Then
                If Opcao = "CAD_FUN_ALT_HORASTRABSEMANA" Then
                    ' wNova is the two-character value read from lblNova2 in step 5 and is
                    ' compared as text, so both "08" and "25" ask whether this is part-time work.
                    If wNova <= "25" Then
                        Resposta = MsgBox("HORAS TRABALHADAS SEMANAIS <= 25 Horas" & Space(20),
                             MsgBoxStyle.YesNo + MsgBoxStyle.Information + MsgBoxStyle.DefaultButton2, "Mensagem 10342:  CONFIRME se é Regime de Tempo Parcial")
                        If Resposta <> vbYes Then
                            ERRO = "E"
                        End If
                    End If
                End If
            End If

        Next

    End Sub


End Module
