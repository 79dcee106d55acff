' Validates the pay item (verba) form FrmVerbax before it is saved. It runs up to 30 numbered
' checks and reports the outcome in the shared ERRO flag, which ends as "E" when any check fails
' or the user answers a warning with anything but Yes. TesteNumero picks a single check, or 999
' runs checks 1 through 30 in order. Some checks stop the loop at once with Exit For, while others
' record the error and let later checks run, so one call can show several messages. The keyword
' checks rely on Pesquisa_Palavra_em_uma_Frase leaving its result in wwsNew(1), and the percentage
' checks rely on Texto_NumeroTotal leaving CampoNumero.
Partial Module TestErro

    ''' <summary>
    ''' TesteNumero 999 runs every check from 1 to 30; any other value runs only the check with that
    ''' number, so 12 runs just the INSS keyword test. A value outside 1–30 other than 999 runs one
    ''' pass that matches no block and leaves ERRO empty.
    ''' </summary>
    Public Sub Teste_Erro_FrmVerba(TesteNumero As Integer)
        Dim wwQuadro As Integer
        Dim wwTamanho As Integer
        ' wws holds a label for each OUTRAS INFORMAÇÕES checkbox number, and check 12 uses it to
        ' name the box the user marked; only indices 2–16 are filled below.
        Dim wws(20) As String
        ' wwsOcorrencia and wwQuadro count how many boxes in one group are checked; wwQuadro is
        ' also reused as a list index in checks 9 and 25.
        Dim wwsOcorrencia As Integer
        Dim Inicio As Integer
        Dim Fim As Integer
        Dim posicao As Integer

        ' Pushes this routine's name on the LocalPro stack indexed by ELLocal. Every failure
        ' leaves the loop through Exit For rather than returning, so the matching pop at the end
        ' always runs.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "TestErro = Teste_Erro_FrmVerba"

        ' 999 is the run-all marker; any other number gives a one-step range.
        If TesteNumero = 999 Then
            Inicio = 1
            Fim = 30
        Else
            Inicio = TesteNumero
            Fim = TesteNumero
        End If


        ' Each index matches the chkOutrasNN box number, so wws(4) is the COMISSÃO label for
        ' chkOutras04 and wws(12) the HORA EXTRA label for chkOutras12.
        wws(2) = "É um Salário Maternidade"
        wws(3) = "É um Adiantamento 13Sal"
        wws(4) = "É uma Comissão"
        wws(5) = "É uma Gratificação"
        wws(6) = "É uma Insalubridade"
        wws(7) = "É uma Periculosidade"
        wws(8) = "É uma Gorjeta"
        wws(9) = "É um DSR (Desc Semanal Rem)"
        wws(10) = "Salário Família"
        wws(11) = "É um Ad Noturno"
        wws(12) = "É uma Hora Extra"
        wws(13) = "É um 13o.Salário"
        wws(14) = "É uma Férias"
        wws(15) = "É uma Falta"
        wws(16) = "É um Emprétimo Consignado"

        ' ERRO starts empty. Any failing check, or any warning answered with No, sets it to "E",
        ' and the value left here is this routine's result.
        ERRO = ""
        ' Each pass runs the one If block whose number equals z1. A block that ends with Exit For
        ' stops the run and leaves z1 at its own number, which the focus logic after the loop
        ' uses. Blocks without Exit For let later checks continue.
        For z1 = Inicio To Fim

            If z1 = 1 Then
                ' RTrim drops trailing spaces first, so "AB   " counts as 2 characters and fails;
                ' at least 3 characters before any trailing blanks are required. Code 2200 goes to
                ' MSGBOX_ROTINA with the field name as text.
                If Len(RTrim(FrmVerbax.txtVerba_NomeC.Text)) < 3 Then
                    MSGBOX_ROTINA("2200", "Nome COMPLETO da Verba")
                    ERRO = "E"
                    Exit For
                End If
            End If
            If z1 = 2 Then
                If Len(RTrim(FrmVerbax.txtVerba_NomeR.Text)) < 3 Then
                    MSGBOX_ROTINA("2200", "Nome RESUMIDO da Verba")
                    ERRO = "E"
                    Exit For
                End If
            End If
            If z1 = 3 Then
                ' Exactly one of Provento and Desconto must be checked: a count of 0 or 2 fails,
                ' each with its own message. Unlike checks 1 and 2 there is no Exit For, so later
                ' checks still run.
                wwsOcorrencia = 0
                If FrmVerbax.chkSinal_Provento.Checked = True Then wwsOcorrencia = wwsOcorrencia + 1
                If FrmVerbax.chkSinal_Desconto.Checked = True Then wwsOcorrencia = wwsOcorrencia + 1
                If wwsOcorrencia = 0 Then
                    ERRO = "E"
                    MsgBox("SINAL DA VERBA NÃO INFORMADO", MsgBoxStyle.Information, "Mensagem 10008 - Informe o Sinal da Verba (Provento ou Desconto)")
                ElseIf wwsOcorrencia > 1 Then
                    ERRO = "E"
                    MsgBox("SINAL DA VERBA:  INFORMAR APENAS UM", MsgBoxStyle.Information, "Mensagem 10008 - Informar o Sinal da Verba (Provento OU Desconto)")
                End If
            End If
            If z1 = 4 Then
                wwsOcorrencia = 0
                ' Same exactly-one rule over three unit boxes; checking both Valor and Hora gives
                ' a count of 2 and fails with the "apenas uma" message.
                If FrmVerbax.chkUnidade_Valor.Checked = True Then wwsOcorrencia = wwsOcorrencia + 1
                If FrmVerbax.chkUnidade_Hora.Checked = True Then wwsOcorrencia = wwsOcorrencia + 1
                If FrmVerbax.chkUnidade_Diaria.Checked = True Then wwsOcorrencia = wwsOcorrencia + 1
                If wwsOcorrencia = 0 Then
                    ERRO = "E"
                    MsgBox("UNIDADE DA VERBA NÃO INFORMADA", MsgBoxStyle.Critical, "Mensagem 10009 - UNIDADE da Verba (Valor ou Hora ou Diária)")
                ElseIf wwsOcorrencia > 1 Then
                    ERRO = "E"
                    MsgBox("UNIDADE DA VERBA:  INFORMAR APENAS UMA", MsgBoxStyle.Critical, "Mensagem 10009 - UNIDADE da Verba (Valor ou Hora ou Diária)")
                End If
            End If

            If z1 = 5 Then
                ' Checks 5–8 apply the exactly-one rule to an incidence group. MSGBOX_ROTINA gets
                ' code 1001 when no box is checked and 1002 when more than one is, with the group
                ' name as text. The vacation group has five options and the others four.
                wwQuadro = 0
                If FrmVerbax.chkIncFerias_NAO.Checked = True Then wwQuadro = wwQuadro + 1
                If FrmVerbax.chkIncFerias_12u.Checked = True Then wwQuadro = wwQuadro + 1
                If FrmVerbax.chkIncFerias_PA.Checked = True Then wwQuadro = wwQuadro + 1
                If FrmVerbax.chkIncFerias_ULTIMO.Checked = True Then wwQuadro = wwQuadro + 1
                If FrmVerbax.chkIncFerias_CALCULO_NORMAL.Checked = True Then wwQuadro = wwQuadro + 1
                If wwQuadro = 0 Then
                    MSGBOX_ROTINA("1001", "INCIDENCIA NAS FÉRIAS")
                    ERRO = "E"
                End If
                If wwQuadro > 1 Then
                    MSGBOX_ROTINA("1002", "INCIDENCIA NAS FÉRIAS")
                    ERRO = "E"
                End If
            End If

            If z1 = 6 Then
                wwQuadro = 0
                If FrmVerbax.chkIncRescisao_NAO.Checked = True Then wwQuadro = wwQuadro + 1
                If FrmVerbax.chkIncRescisao_12u.Checked = True Then wwQuadro = wwQuadro + 1
                If FrmVerbax.chkIncRescisao_ULTIMO.Checked = True Then wwQuadro = wwQuadro + 1
                If FrmVerbax.chkIncRescisao_CALCULO_NORMAL.Checked = True Then wwQuadro = wwQuadro + 1
                If wwQuadro = 0 Then
                    MSGBOX_ROTINA("1001", "INCIDENCIA NA RESCISÃO")
                    ERRO = "E"
                End If
                If wwQuadro > 1 Then
                    MSGBOX_ROTINA("1002", "INCIDENCIA NA RESCISÃO")
                    ERRO = "E"
                End If
            End If

            If z1 = 7 Then
                wwQuadro = 0
                If FrmVerbax.chkInc13_NAO.Checked = True Then wwQuadro = wwQuadro + 1
                If FrmVerbax.chkInc13_12u.Checked = True Then wwQuadro = wwQuadro + 1
                If FrmVerbax.chkInc13_ULTIMO.Checked = True Then wwQuadro = wwQuadro + 1
                If FrmVerbax.chkInc13_CALCULO_NORMAL.Checked = True Then wwQuadro = wwQuadro + 1
                If wwQuadro = 0 Then
                    MSGBOX_ROTINA("1001", "13. SALÁRIO")
                    ERRO = "E"
                End If
                If wwQuadro > 1 Then
                    MSGBOX_ROTINA("1002", "13. SALÁRIO")
                    ERRO = "E"
                End If
            End If

            If z1 = 8 Then
                wwQuadro = 0
                If FrmVerbax.chkInc13a_NAO.Checked = True Then wwQuadro = wwQuadro + 1
                If FrmVerbax.chkInc13a_12u.Checked = True Then wwQuadro = wwQuadro + 1
                If FrmVerbax.chkInc13a_ULTIMO.Checked = True Then wwQuadro = wwQuadro + 1
                If FrmVerbax.chkInc13a_CALCULO_NORMAL.Checked = True Then wwQuadro = wwQuadro + 1
                If wwQuadro = 0 Then
                    MSGBOX_ROTINA("1001", "ADIANTAMENTO  13. SALÁRIO")
                    ERRO = "E"
                End If
                If wwQuadro > 1 Then
                    MSGBOX_ROTINA("1002", "ADIANTAMENTO  13. SALÁRIO")
                    ERRO = "E"
                End If
            End If

            If z1 = 9 Then
                ' ww1(100) carries the code of the previous list entry so each entry can be
                ' compared with the one before it; starting at 0 means the first entry never
                ' matches.
                ww1(100) = 0
                If FrmVerbax.ListVerbasBase.Items.Count > 0 Then
                    For wwQuadro = 0 To FrmVerbax.ListVerbasBase.Items.Count - 1
                        ' Selecting each index makes ListVerbasBase.Text return that entry. Its
                        ' first four characters are the numeric code, and Val turns "0001..." into
                        ' 1.
                        FrmVerbax.ListVerbasBase.SelectedIndex = wwQuadro
                        ' Code 1 raises a confirmation whose default button is No
                        ' (DefaultButton2), because the message warns the salary would be counted
                        ' twice in the base.
                        If Val(Mid(FrmVerbax.ListVerbasBase.Text, 1, 4)) = 1 Then
                            Resposta = MsgBox("Verba (0001 = Salário) já faz parte da Base de Cálculo." & vbLf & vbLf _
                                       & "Lançando nesta Lista vai CALCULAR EM DOBRO" & vbLf & vbLf _
                                       & "CONFIRMA A INCLUSÃO NA LISTA DE BASES?",
                                       MsgBoxStyle.Information + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Mensagem 10161 - Lista de Verbas para Base de Cálculo")
                            If Resposta <> vbYes Then
                                FrmVerbax.ListVerbasBase.Items.Remove(wwQuadro)
                            End If
                        End If
                        ' An entry equal to the code shown in lblVerba_Numero2 only shows a
                        ' warning; it does not set ERRO.
                        If Val(Mid(FrmVerbax.ListVerbasBase.Text, 1, 4)) = Val(FrmVerbax.lblVerba_Numero2.Text) Then
                            MsgBox("A verba que esta sendo cadastrada NÃO pode fazer parte da Base de Cálculo",
                                       MsgBoxStyle.Information, "Mensagem 10161 - Cadastro de Verbas - Lista de Verbas para Base de Cálculo")
                        End If
                        ' Only the immediately preceding entry is compared, so a repeat is caught
                        ' when the two are adjacent: 0010, 0010 asks, while 0010, 0020, 0010 does
                        ' not. Declining sets ERRO but the walk continues over the rest of the
                        ' list.
                        If Val(Mid(FrmVerbax.ListVerbasBase.Text, 1, 4)) = ww1(100) Then
                            Resposta = MsgBox("A verba para base (" & Mid(FrmVerbax.ListVerbasBase.Text, 1, 4) & ") já foi lançada" & Chr(13) & Chr(10) _
                                      & "Lançando 2x ela entra Dobrado na Base" & Chr(13) & Chr(10) _
                                      & "ou Apague na Lista com <DEL>",
                                        MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Mensagem 10162 - Cadastro de Verbas - Lista de Verbas para Base de Cálculo")
                            If Resposta <> vbYes Then
                                ERRO = "E"
                            End If
                        End If
                        ' Stored after the comparisons so the next entry is compared with this
                        ' one.
                        ww1(100) = Val(Mid(FrmVerbax.ListVerbasBase.Text, 1, 4))
                    Next wwQuadro
                    ' Leaves the first entry selected after the walk moved the selection.
                    FrmVerbax.ListVerbasBase.SelectedIndex = 0
                End If
            End If

            If z1 = 10 Then
                ' Check 10: box 03 (13th-salary advance) is only valid for a Provento, so having
                ' Desconto checked at the same time is an error.
                If FrmVerbax.chkSinal_Desconto.Checked = True Then
                    If FrmVerbax.chkOutras03.Checked = True Then
                        ERRO = "E"
                        MsgBox("No Quadro OUTRAS INFORMAÇÕES esta marcado como uma verba" & Chr(10) _
                             & "de Adiantamento de 13.Salário mas esta verba é um DESCONTO." & Chr(10) & Chr(10) _
                             & "Esta opção só é válida para PROVENTOS",
                           MsgBoxStyle.Information, "Mensagem 10242: Atenção para o Quadro OUTRAS INFORMAÇÕES - 3a linha")
                    End If
                End If
                wwQuadro = 0
            End If

            If z1 = 11 Then
                ' Check 11 mirrors check 10: box 16 (consigned loan) is only valid for a Desconto.
                If FrmVerbax.chkSinal_Provento.Checked = True Then
                    If FrmVerbax.chkOutras16.Checked = True Then
                        ERRO = "E"
                        MsgBox("No Quadro OUTRAS INFORMAÇÕES esta marcado como uma verba" & Chr(10) _
                             & "de EMPRÉSTIMO CONSIGNADO mas esta verba é um PROVENTO" & Chr(10) & Chr(10) _
                             & "Esta opção só é válida para DESCONTOS",
                           MsgBoxStyle.Information, "Mensagem 10242: Atenção para o Quadro OUTRAS INFORMAÇÕES -16a linha")
                    End If
                End If
                wwQuadro = 0
            End If

            If z1 = 12 Then
                ' Pesquisa_Palavra_em_uma_Frase gets the word, the full name and "NAO". The code
                ' below treats wwsNew(1) equal to the searched word as "found". Each keyword check
                ' from 12 to 24 pairs a word with one checkbox, which here is chkReceita01.
                Pesquisa_Palavra_em_uma_Frase("INSS", FrmVerbax.txtVerba_NomeC.Text, "NAO")
                ' Both mismatch directions are tested: box marked without the word (10261) and
                ' word present without the box (10262). Both are confirmations that default to No,
                ' and No sets ERRO and ends the run.
                If FrmVerbax.chkReceita01.Checked = True And wwsNew(1) <> "INSS" Then
                    Resposta = MsgBox("Verba Marcada como sendo uma PREVIDENCIA OFICIAL" & Chr(10) _
                              & "mas na Descrição da verba NÃO tem a Palavra INSS" & Space(10),
                         MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2,
                         "Mensagem 10261 - Verifique se deve Gravar esta Verba")
                    If Resposta <> vbYes Then
                        ERRO = "E"
                        Exit For
                    End If
                End If
                If FrmVerbax.chkReceita01.Checked = False And wwsNew(1) = "INSS" Then
                    Resposta = MsgBox("Verba NÃO esta Marcada como sendo uma PREVIDENCIA OFICIAL" & Chr(10) _
                            & "mas na Descrição da verba TEM a Palavra INSS" & Space(10),
                        MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2,
                        "Mensagem 10262 - Verifique se deve Gravar esta Verba")
                    If Resposta <> vbYes Then
                        ERRO = "E"
                        Exit For
                    End If
                End If
                ' When the name contains INSS and no error has been set yet, no other OUTRAS box
                ' from 02 to 18 may be checked. ERRO serves here as a temporary "some box checked"
                ' flag and w1 keeps the box number. Later lines overwrite earlier ones, so the
                ' highest checked number wins: with boxes 04 and 12 checked, w1 = 12 and the
                ' message names wws(12), the HORA EXTRA label.
                If wwsNew(1) = "INSS" And ERRO <> "E" Then
                    w1 = 0
                    If FrmVerbax.chkOutras02.Checked = True Then ERRO = "E" : w1 = 2
                    If FrmVerbax.chkOutras03.Checked = True Then ERRO = "E" : w1 = 3
                    If FrmVerbax.chkOutras04.Checked = True Then ERRO = "E" : w1 = 4
                    If FrmVerbax.chkOutras05.Checked = True Then ERRO = "E" : w1 = 5
                    If FrmVerbax.chkOutras06.Checked = True Then ERRO = "E" : w1 = 6
                    If FrmVerbax.chkOutras07.Checked = True Then ERRO = "E" : w1 = 7
                    If FrmVerbax.chkOutras08.Checked = True Then ERRO = "E" : w1 = 8
                    If FrmVerbax.chkOutras09.Checked = True Then ERRO = "E" : w1 = 9
                    If FrmVerbax.chkOutras10.Checked = True Then ERRO = "E" : w1 = 10
                    If FrmVerbax.chkOutras11.Checked = True Then ERRO = "E" : w1 = 11
                    If FrmVerbax.chkOutras12.Checked = True Then ERRO = "E" : w1 = 12
                    If FrmVerbax.chkOutras13.Checked = True Then ERRO = "E" : w1 = 13
                    If FrmVerbax.chkOutras14.Checked = True Then ERRO = "E" : w1 = 14
                    If FrmVerbax.chkOutras15.Checked = True Then ERRO = "E" : w1 = 15
                    If FrmVerbax.chkOutras16.Checked = True Then ERRO = "E" : w1 = 16
                    If FrmVerbax.chkOutras17.Checked = True Then ERRO = "E" : w1 = 17
                    If FrmVerbax.chkOutras18.Checked = True Then ERRO = "E" : w1 = 18
                    If ERRO = "E" Then
                        ' Clears the temporary flag so ERRO reflects only the user's answer below.
                        ERRO = ""
                        Resposta = MsgBox("Na Descrição da Verba tem a Palavra INSS" & Chr(10) _
                                    & "mas você marcou como sendo " & wws(w1),
                                MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2,
                                "Mensagem 10263 - Verifique se deve Gravar esta Verba")
                        If Resposta <> vbYes Then
                            ERRO = "E"
                            Exit For
                        End If
                    End If
                End If
            End If

            If z1 = 13 Then
                ' Check 13 pairs MATERNIDADE with box 02. The If/ElseIf handles word-without-box
                ' and box-without-word; word and box together, or neither, pass silently.
                Pesquisa_Palavra_em_uma_Frase("MATERNIDADE", FrmVerbax.txtVerba_NomeC.Text, "NAO")
                If wwsNew(1) = "MATERNIDADE" And FrmVerbax.chkOutras02.Checked = False Then
                    Resposta = MsgBox("Verba NÃO esta Marcada como sendo um SALÁRIO MATERNIDADE" & Chr(10) _
                               & "mas na Descrição da verba TEM a Palavra MATERNIDADE" & Space(10),
                           MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2,
                           "Mensagem 10262 - Verifique se deve Gravar esta Verba")
                    If Resposta <> vbYes Then
                        ERRO = "E"
                        Exit For
                    End If
                ElseIf wwsNew(1) <> "MATERNIDADE" And FrmVerbax.chkOutras02.Checked = True Then
                    Resposta = MsgBox("Verba Marcada como sendo SALÁRIO MATERNIDADE" & Chr(10) _
                            & "mas na Descrição da verba NÃO tem a Palavra MATERNIDADE" & Space(10),
                        MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2,
                        "Mensagem 10262 - Verifique se deve Gravar esta Verba")
                    If Resposta <> vbYes Then
                        ERRO = "E"
                        Exit For
                    End If
                End If
            End If

            If z1 = 14 Then
                ' Tries the unaccented singular first and searches the plural COMISSÕES only when
                ' it was not found, so either form in the name counts for box 04.
                Pesquisa_Palavra_em_uma_Frase("COMISSAO", FrmVerbax.txtVerba_NomeC.Text, "NAO")
                If wwsNew(1) <> "COMISSAO" Then
                    Pesquisa_Palavra_em_uma_Frase("COMISSÕES", FrmVerbax.txtVerba_NomeC.Text, "NAO")
                End If
                If (wwsNew(1) = "COMISSAO" Or wwsNew(1) = "COMISSÕES") And FrmVerbax.chkOutras04.Checked = False Then
                    Resposta = MsgBox("Verba NÃO esta Marcada como sendo uma COMISSÃO" & Chr(10) _
                               & "mas na Descrição da verba TEM a Palavra COMISSÃO" & Space(10),
                           MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2,
                           "Mensagem 10262 - Verifique se deve Gravar esta Verba")
                    ERRO = ""
                    If Resposta <> vbYes Then
                        ERRO = "E"
                        Exit For
                    End If
                ElseIf wwsNew(1) <> "COMISSAO" And wwsNew(1) <> "COMISSÕES" And FrmVerbax.chkOutras04.Checked = True Then
                    Resposta = MsgBox("Verba Marcada como sendo uma COMISSÃO" & Chr(10) _
                            & "mas na Descrição da verba NÃO tem a Palavra COMISSÃO/COMISSÕES" & Space(10),
                        MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2,
                        "Mensagem 10262 - Verifique se deve Gravar esta Verba")
                    ERRO = ""
                    If Resposta <> vbYes Then
                        ERRO = "E"
                        Exit For
                    End If
                End If
            End If

            If z1 = 15 Then
                ' Same two-spelling search as check 14, here for box 05.
                Pesquisa_Palavra_em_uma_Frase("GRATIFICACAO", FrmVerbax.txtVerba_NomeC.Text, "NAO")
                If wwsNew(1) <> "GRATIFICACAO" Then
                    Pesquisa_Palavra_em_uma_Frase("GRATIFICAÇÕES", FrmVerbax.txtVerba_NomeC.Text, "NAO")
                End If
                If (wwsNew(1) = "GRATIFICACAO" Or wwsNew(1) = "GRATIFICAÇÕES") And FrmVerbax.chkOutras05.Checked = False Then
                    Resposta = MsgBox("Verba NÃO esta Marcada como sendo uma GRATIFICAÇÃO" & Chr(10) _
                               & "mas na Descrição da verba TEM a Palavra GRATIFICAÇÃO/GRATIFICAÇÕES" & Space(10),
                           MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2,
                           "Mensagem 10262 - Verifique se deve Gravar esta Verba")
                    If Resposta <> vbYes Then
                        ERRO = "E"
                        Exit For
                    End If
                ElseIf wwsNew(1) <> "GRATIFICACAO" And wwsNew(1) <> "GRATIFICAÇÕES" And FrmVerbax.chkOutras05.Checked = True Then
                    Resposta = MsgBox("Verba Marcada como sendo uma GRATIFICAÇÃO" & Chr(10) _
                            & "mas na Descrição da verba NÃO tem a Palavra GRATIFICAÇÃO" & Space(10),
                        MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2,
                        "Mensagem 10262 - Verifique se deve Gravar esta Verba")
                    If Resposta <> vbYes Then
                        ERRO = "E"
                        Exit For
                    End If
                End If
            End If

            If z1 = 16 Then
                ' Checks 16–19, 21, 22 and 24 search a single word each, paired with boxes 06, 07,
                ' 08, 09, 11, 12 and 15 respectively, using the same two-direction test.
                Pesquisa_Palavra_em_uma_Frase("INSALUBRIDADE", FrmVerbax.txtVerba_NomeC.Text, "NAO")
                If wwsNew(1) = "INSALUBRIDADE" And FrmVerbax.chkOutras06.Checked = False Then
                    Resposta = MsgBox("Verba NÃO esta Marcada como sendo uma INSALUBRIDADE" & Chr(10) _
                               & "mas na Descrição da verba TEM a Palavra INSALUBRIDADE" & Space(10),
                           MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2,
                           "Mensagem 10262 - Verifique se deve Gravar esta Verba")
                    If Resposta <> vbYes Then
                        ERRO = "E"
                        Exit For
                    End If
                ElseIf wwsNew(1) <> "INSALUBRIDADE" And FrmVerbax.chkOutras06.Checked = True Then
                    Resposta = MsgBox("Verba Marcada como sendo uma INSALUBRIDADE" & Chr(10) _
                            & "mas na Descrição da verba NÃO tem a Palavra INSALUBRIDADE" & Space(10),
                        MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2,
                        "Mensagem 10262 - Verifique se deve Gravar esta Verba")
                    If Resposta <> vbYes Then
                        ERRO = "E"
                        Exit For
                    End If
                End If
            End If


            If z1 = 17 Then
                Pesquisa_Palavra_em_uma_Frase("PERICULOSIDADE", FrmVerbax.txtVerba_NomeC.Text, "NAO")
                If wwsNew(1) = "PERICULOSIDADE" And FrmVerbax.chkOutras07.Checked = False Then
                    Resposta = MsgBox("Verba NÃO esta Marcada como sendo uma PERICULOSIDADE" & Chr(10) _
                               & "mas na Descrição da verba TEM a Palavra PERICULOSIDADE" & Space(10),
                           MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2,
                           "Mensagem 10262 - Verifique se deve Gravar esta Verba")
                    If Resposta <> vbYes Then
                        ERRO = "E"
                        Exit For
                    End If
                ElseIf wwsNew(1) <> "PERICULOSIDADE" And FrmVerbax.chkOutras07.Checked = True Then
                    Resposta = MsgBox("Verba Marcada como sendo uma PERICULOSIDADE" & Chr(10) _
                            & "mas na Descrição da verba NÃO tem a Palavra PERICULOSIDADE" & Space(10),
                        MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2,
                        "Mensagem 10262 - Verifique se deve Gravar esta Verba")
                    If Resposta <> vbYes Then
                        ERRO = "E"
                        Exit For
                    End If
                End If
            End If

            If z1 = 18 Then
                Pesquisa_Palavra_em_uma_Frase("GORJETA", FrmVerbax.txtVerba_NomeC.Text, "NAO")
                If wwsNew(1) = "GORJETA" And FrmVerbax.chkOutras08.Checked = False Then
                    Resposta = MsgBox("Verba NÃO esta Marcada como sendo uma GORJETA" & Chr(10) _
                               & "mas na Descrição da verba TEM a Palavra GORJETA" & Space(10),
                           MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2,
                           "Mensagem 10262 - Verifique se deve Gravar esta Verba")
                    If Resposta <> vbYes Then
                        ERRO = "E"
                        Exit For
                    End If
                ElseIf wwsNew(1) <> "GORJETA" And FrmVerbax.chkOutras08.Checked = True Then
                    Resposta = MsgBox("Verba Marcada como sendo uma GORJETA" & Chr(10) _
                            & "mas na Descrição da verba NÃO tem a Palavra GORJETA" & Space(10),
                        MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2,
                        "Mensagem 10262 - Verifique se deve Gravar esta Verba")
                    If Resposta <> vbYes Then
                        ERRO = "E"
                        Exit For
                    End If
                End If
            End If

            If z1 = 19 Then
                ' SEMANAL is matched against box 09, whose label in wws is the DSR entry.
                Pesquisa_Palavra_em_uma_Frase("SEMANAL", FrmVerbax.txtVerba_NomeC.Text, "NAO")
                If wwsNew(1) = "SEMANAL" And FrmVerbax.chkOutras09.Checked = False Then
                    Resposta = MsgBox("Verba NÃO esta Marcada como sendo uma SEMANAL" & Chr(10) _
                               & "mas na Descrição da verba TEM a Palavra SEMANAL" & Space(10),
                           MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2,
                           "Mensagem 10262 - Verifique se deve Gravar esta Verba")
                    If Resposta <> vbYes Then
                        ERRO = "E"
                        Exit For
                    End If
                ElseIf wwsNew(1) <> "SEMANAL" And FrmVerbax.chkOutras09.Checked = True Then
                    Resposta = MsgBox("Verba Marcada como sendo uma SEMANAL" & Chr(10) _
                            & "mas na Descrição da verba NÃO tem a Palavra SEMANAL" & Space(10),
                        MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2,
                        "Mensagem 10262 - Verifique se deve Gravar esta Verba")
                    If Resposta <> vbYes Then
                        ERRO = "E"
                        Exit For
                    End If
                End If
            End If

            If z1 = 20 Then
                ' Accepts FAMILIA or FAMÍLIA for box 10; the accented form is searched only when
                ' the plain one is missing.
                Pesquisa_Palavra_em_uma_Frase("FAMILIA", FrmVerbax.txtVerba_NomeC.Text, "NAO")
                If wwsNew(1) <> "FAMILIA" Then
                    Pesquisa_Palavra_em_uma_Frase("FAMÍLIA", FrmVerbax.txtVerba_NomeC.Text, "NAO")
                End If
                If (wwsNew(1) = "FAMILIA" Or wwsNew(1) = "FAMÍLIA") And FrmVerbax.chkOutras10.Checked = False Then
                    Resposta = MsgBox("Verba NÃO esta Marcada como sendo um SALÁRIO FAMÍLIA" & Chr(10) _
                               & "mas na Descrição da verba TEM a Palavra SALÁRIO FAMÍLIA" & Space(10),
                           MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2,
                           "Mensagem 10262 - Verifique se deve Gravar esta Verba")
                    If Resposta <> vbYes Then
                        ERRO = "E"
                        Exit For
                    End If
                ElseIf wwsNew(1) <> "FAMILIA" And wwsNew(1) <> "FAMÍLIA" And FrmVerbax.chkOutras10.Checked = True Then
                    Resposta = MsgBox("Verba Marcada como sendo um SALÁRIO FAMÍLIA" & Chr(10) _
                               & "mas na Descrição da verba NÃO tem a Palavra SALÁRIO FAMÍLIA" & Space(10),
                           MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2,
                           "Mensagem 10262 - Verifique se deve Gravar esta Verba")
                    If Resposta <> vbYes Then
                        ERRO = "E"
                        Exit For
                    End If
                End If
            End If

            If z1 = 21 Then
                Pesquisa_Palavra_em_uma_Frase("NOTURNO", FrmVerbax.txtVerba_NomeC.Text, "NAO")
                If wwsNew(1) = "NOTURNO" And FrmVerbax.chkOutras11.Checked = False Then
                    Resposta = MsgBox("Verba NÃO esta Marcada como sendo um ADICIONAL NOTURNO" & Chr(10) _
                               & "mas na Descrição da verba TEM a Palavra ADICIONAL NOTURNO" & Space(10),
                           MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2,
                           "Mensagem 10262 - Verifique se deve Gravar esta Verba")
                    If Resposta <> vbYes Then
                        ERRO = "E"
                        Exit For
                    End If
                ElseIf wwsNew(1) <> "NOTURNO" And FrmVerbax.chkOutras11.Checked = True Then
                    Resposta = MsgBox("Verba Marcada como sendo um ADICIONAL NOTURNO" & Chr(10) _
                            & "mas na Descrição da verba NÃO tem a Palavra ADICIONAL NOTURNO" & Space(10),
                        MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2,
                        "Mensagem 10262 - Verifique se deve Gravar esta Verba")
                    If Resposta <> vbYes Then
                        ERRO = "E"
                        Exit For
                    End If
                End If
            End If

            If z1 = 22 Then
                ' The searched term is the two-word phrase HORA EXTRA, compared whole against
                ' wwsNew(1), for box 12.
                Pesquisa_Palavra_em_uma_Frase("HORA EXTRA", FrmVerbax.txtVerba_NomeC.Text, "NAO")
                If wwsNew(1) = "HORA EXTRA" And FrmVerbax.chkOutras12.Checked = False Then
                    Resposta = MsgBox("Verba NÃO esta Marcada como sendo um HORA EXTRA" & Chr(10) _
                               & "mas na Descrição da verba TEM a Palavra HORA EXTRA" & Space(10),
                           MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2,
                           "Mensagem 10262 - Verifique se deve Gravar esta Verba")
                    If Resposta <> vbYes Then
                        ERRO = "E"
                        Exit For
                    End If
                ElseIf wwsNew(1) <> "HORA EXTRA" And FrmVerbax.chkOutras12.Checked = True Then
                    Resposta = MsgBox("Verba Marcada como sendo um HORA EXTRA" & Chr(10) _
                            & "mas na Descrição da verba NÃO tem a Palavra HORA EXTRA" & Space(10),
                        MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2,
                        "Mensagem 10262 - Verifique se deve Gravar esta Verba")
                    If Resposta <> vbYes Then
                        ERRO = "E"
                        Exit For
                    End If
                End If
            End If

            If z1 = 23 Then
                ' The accented FÉRIAS is tried first and FERIAS second, and either one counts for
                ' box 14.
                Pesquisa_Palavra_em_uma_Frase("FÉRIAS", FrmVerbax.txtVerba_NomeC.Text, "NAO")
                If wwsNew(1) <> "FÉRIAS" Then
                    Pesquisa_Palavra_em_uma_Frase("FERIAS", FrmVerbax.txtVerba_NomeC.Text, "NAO")
                End If
                If (wwsNew(1) = "FERIAS" Or wwsNew(1) = "FÉRIAS") And FrmVerbax.chkOutras14.Checked = False Then
                    Resposta = MsgBox("Verba NÃO esta Marcada como sendo uma FÉRIAS" & Chr(10) _
                               & "mas na Descrição da verba TEM a Palavra FÉRIAS" & Space(10),
                           MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2,
                           "Mensagem 10262 - Verifique se deve Gravar esta Verba")
                    If Resposta <> vbYes Then
                        ERRO = "E"
                        Exit For
                    End If
                ElseIf wwsNew(1) <> "FERIAS" And wwsNew(1) <> "FÉRIAS" And FrmVerbax.chkOutras14.Checked = True Then
                    Resposta = MsgBox("Verba Marcada como sendo uma FÉRIAS" & Chr(10) _
                               & "mas na Descrição da verba NÃO tem a Palavra FÉRIAS" & Space(10),
                           MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2,
                           "Mensagem 10262 - Verifique se deve Gravar esta Verba")
                    If Resposta <> vbYes Then
                        ERRO = "E"
                        Exit For
                    End If
                End If
            End If

            If z1 = 24 Then
                Pesquisa_Palavra_em_uma_Frase("FALTA", FrmVerbax.txtVerba_NomeC.Text, "NAO")
                If wwsNew(1) = "FALTA" And FrmVerbax.chkOutras15.Checked = False Then
                    Resposta = MsgBox("Verba NÃO esta Marcada como sendo uma FALTA" & Chr(10) _
                               & "mas na Descrição da verba TEM a Palavra FALTA" & Space(10),
                           MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2,
                           "Mensagem 10262 - Verifique se deve Gravar esta Verba")
                    If Resposta <> vbYes Then
                        ERRO = "E"
                        Exit For
                    End If
                ElseIf wwsNew(1) <> "FALTA" And FrmVerbax.chkOutras15.Checked = True Then
                    Resposta = MsgBox("Verba Marcada como sendo uma FALTA" & Chr(10) _
                            & "mas na Descrição da verba NÃO tem a Palavra FALTA" & Space(10),
                        MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2,
                        "Mensagem 10262 - Verifique se deve Gravar esta Verba")
                    If Resposta <> vbYes Then
                        ERRO = "E"
                        Exit For
                    End If
                End If
            End If

            ' Check 25 is skipped entirely when F10CliN is 999690 or when Opcao is CAD_VERBA_INFO.
            If z1 = 25 And F10CliN <> 999690 And Opcao <> "CAD_VERBA_INFO" Then
                ' Clears wwsNew(1) so it can serve as the "OK" marker set when the user accepts
                ' saving without an account; this also drops any keyword result left by checks
                ' 12–24.
                wwsNew(1) = ""
                ' A blank, "*", "N" or "0" in mPara1(7) means none of the accounting checks run;
                ' any other value turns them on.
                If RTrim(mPara1(7)) = Nothing Or RTrim(mPara1(7)) = "*" Or _
                                    RTrim(mPara1(7)) = "N" Or RTrim(mPara1(7)) = "0" Then
                Else
                    If FrmVerbax.ListContas.Items.Count = 0 Then
                        If F10CliN = 999690 Then
                            MsgBox("Cadastrar Verba Precisa do Conta Contábil para Integração",
                                    MsgBoxStyle.Information, "Mensagem 10356:  Gravação da Verba NÃO pode ser feita")
                            ERRO = "E"
                        Else
                            ' With no accounts listed, the user may confirm saving anyway. Yes
                            ' sets the OK marker, which later skips the debit/credit box test.
                            Resposta = MsgBox("Conta Contábil para Integração NÃO informada" & Chr(10) & Chr(10) _
                                              & "Gravar assim mesmo?",
                                                MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Mensagem 10356: Conta Contábil para Integração")
                            If Resposta <> vbYes Then
                                ERRO = "E"
                            Else
                                wwsNew(1) = "OK"
                            End If
                        End If
                    ElseIf FrmVerbax.ListContas.Items.Count > 1 Then
                        w1 = 0
                        w2 = 0
                        For wwQuadro = 0 To FrmVerbax.ListContas.Items.Count - 1
                            FrmVerbax.ListContas.SelectedIndex = wwQuadro
                            ' Each entry's share sits at column 25, six characters wide, and its
                            ' first character marks D for debit or C for credit. Texto_Numero
                            ' leaves the number in CampoNumero, which is added per side into w1
                            ' and w2.
                            Texto_Numero(Mid(FrmVerbax.ListContas.Text, 25, 6))
                            If Mid(FrmVerbax.ListContas.Text, 1, 1) = "D" Then w1 = w1 + Val(CampoNumero)
                            If Mid(FrmVerbax.ListContas.Text, 1, 1) = "C" Then w2 = w2 + Val(CampoNumero)
                        Next
                        ' The comparison with 10000 matches the 100,00% in the message, so shares
                        ' are in hundredths of a percent: 6000 + 4000 passes, while 6000 + 3000
                        ' fails. A side whose sum is 0, for example when only credit accounts are
                        ' listed, is not checked.
                        If w1 <> 0 And w1 <> 10000 Then
                            ERRO = "E"
                            MsgBox("Soma do Rateio das Contas DÉBITO Diferente de 100,00%" & Chr(10) & Chr(10) _
                                    & "Você precisa definir o % de cada conta" & Chr(10) & Chr(10) _
                                    & "Clique na Conta e depois <ENTER> para Alterar o Percentual de Rateio",
                                    MsgBoxStyle.Information, "Mensagem 10336:  Conta Contábil para Integração")
                        End If
                        If w2 <> 0 And w2 <> 10000 Then
                            ERRO = "E"
                            MsgBox("Soma do Rateio das Contas CRÉDITO Diferente de 100,00%" & Chr(10) & Chr(10) _
                                    & "Você precisa definir o % de cada conta" & Chr(10) & Chr(10) _
                                    & "Clique na Conta e depois <ENTER> para Alterar o Percentual de Rateio",
                                    MsgBoxStyle.Information, "Mensagem 10336:  Conta Contábil para Integração")
                        End If
                    End If

                    ' Exactly one of chkDebito and chkCredito must be checked, unless an error was
                    ' already found or the user accepted having no account.
                    If ERRO <> "E" And wwsNew(1) <> "OK" Then
                        If FrmVerbax.chkCredito.Checked = True And FrmVerbax.chkDebito.Checked = True Then
                            ERRO = "E"
                            MsgBox("Marque DÉBITO ou CRÉDITO (Apenas um)", MsgBoxStyle.Information, "Mensagem 10337:  Integração Contábil")
                        End If
                        If FrmVerbax.chkCredito.Checked = False And FrmVerbax.chkDebito.Checked = False Then
                            ERRO = "E"
                            MsgBox("Marque DÉBITO ou CRÉDITO (Apenas um)", MsgBoxStyle.Information, "Mensagem 10337:  Integração Contábil")
                        End If
                    End If
                End If

            End If

            If z1 = 26 Then
                ' Texto_NumeroTotal leaves the parsed percentage field in CampoNumero, which both
                ' this check and check 27 read.
                Texto_NumeroTotal(FrmVerbax.txtPercentual.Text)
                ' On a daily unit, a non-zero value is a fixed daily amount. PONTUA formats it
                ' into wwsNew(1) for the confirmation title, and No sets ERRO. For other units the
                ' value is a percentage and anything above 999 is rejected, so 1000 fails and 999
                ' passes.
                If FrmVerbax.chkUnidade_Diaria.Checked = True Then
                    If Val(CampoNumero) = 0 Then 'Ok pois percentual não foi definido = sem algorítmo de calculo da diária (salário)
                    Else
                        PONTUA(Val(CampoNumero), 2) ' Formatar para pontuar como valor R$ XX.XXX,XX
                        Resposta = MsgBox("Verba com Unidade = DIARIA sem ser Calculada pelo Salário",
                                      MsgBoxStyle.Information + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Mensagem 10357: Valor da DIÁRIA = R$ " & wwsNew(1) & " CONFIRMA?")
                        If Resposta <> vbYes Then
                            ERRO = "E"
                        End If
                    End If
                Else
                    If Val(CampoNumero) > 999 Then
                        ERRO = "E"
                        MsgBox("Percentual ERRADO - Verifique",
                                    MsgBoxStyle.Information, "Mensagem 10358: Percentual ERRADO - Verifique")
                    End If
                End If
            End If

            If z1 = 27 Then
                ' Check 27: boxes Receita07 and Receita08 (employee and dependent health plan) are
                ' mutually exclusive.
                If FrmVerbax.chkReceita07.Checked = True And FrmVerbax.chkReceita08.Checked = True Then
                    ERRO = "E"
                    MsgBox("Verba NÃO pode ser Plano de Saúde de Funcionário e Dependente" & Chr(10) _
                             & "Marque um ou outro.  Se precisar abra duas verbas",
                                MsgBoxStyle.Information, "Mensagem 10372: ERRO na INFORMAÇÃO ESPECIAL PARA RECEITA")
                End If

                ' Repeats the unit and percentage test of check 26 using the CampoNumero that
                ' check left. When check 27 runs alone, CampoNumero holds whatever an earlier call
                ' set.
                If FrmVerbax.chkUnidade_Diaria.Checked = True Then
                    If Val(CampoNumero) = 0 Then 'Ok pois percentual não foi definido = sem algorítmo de calculo da diária (salário)
                    Else
                        PONTUA(Val(CampoNumero), 2) ' Formatar para pontuar como valor R$ XX.XXX,XX
                        Resposta = MsgBox("Verba com Unidade = DIARIA sem ser Calculada pelo Salário",
                                       MsgBoxStyle.Information + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Mensagem 10357: Valor da DIÁRIA = R$ " & wwsNew(1) & " CONFIRMA?")
                        If Resposta <> vbYes Then
                            ERRO = "E"
                        End If
                    End If
                Else
                    If Val(CampoNumero) > 999 Then
                        ERRO = "E"
                        MsgBox("Percentual ERRADO - Verifique",
                                        MsgBoxStyle.Information, "Mensagem 10358: Percentual ERRADO - Verifique")
                    End If
                End If
            End If

            If z1 = 28 Then
                ' A night-shift (box 11) or overtime (box 12) item needs a non-zero txtPercentual,
                ' read directly with Val. The night-shift case stops the run with z1 at 28, so
                ' focus goes to txtPercentual.
                If FrmVerbax.chkOutras11.Checked = True And Val(FrmVerbax.txtPercentual.Text) = 0 Then
                    ERRO = "E"
                    MsgBox("Percentual = ZERO - Verifique",
                           MsgBoxStyle.Information, "Mensagem 10358: Verba de ADICIONAL NOTURNO - Verifique")
                    Exit For
                End If
                If FrmVerbax.chkOutras12.Checked = True And Val(FrmVerbax.txtPercentual.Text) = 0 Then
                    ERRO = "E"
                    MsgBox("Percentual = ZERO - Verifique",
                           MsgBoxStyle.Information, "Mensagem 10358: Verba de HORA EXTRA - Verifique")
                End If
            End If

            If z1 = 29 Then
                ' Check 29 mirrors check 11 for box 17 (health plan), which is valid only for a
                ' Desconto.
                If FrmVerbax.chkSinal_Provento.Checked = True Then
                    If FrmVerbax.chkOutras17.Checked = True Then
                        ERRO = "E"
                        MsgBox("No Quadro OUTRAS INFORMAÇÕES esta marcado como uma verba" & Chr(10) _
                             & "de PLANO DE SAUDE mas esta verba é um PROVENTO" & Chr(10) & Chr(10) _
                             & "Esta opção só é válida para DESCONTOS",
                           MsgBoxStyle.Information, "Mensagem 10242: Atenção para o Quadro OUTRAS INFORMAÇÕES -17a linha")
                    End If
                End If
                wwQuadro = 0
            End If

            If z1 = 30 Then
                ' The first four characters of lblEsocial are read as a number; a value of 0,
                ' blank or non-numeric means no e-Social table entry is linked.
                If Val(RTrim(Mid(FrmVerbax.lblEsocial.Text, 1, 4))) = 0 Then
                    ERRO = "E"
                    MsgBox("Falta VINCULAR a verba a Tabela do e-Social (clique no botão Amarelo)",
                                MsgBoxStyle.Information, "Mensagem 10581: CADASTRO DE VERBAS - Precisa Vincular a Tabela de Verbas do e-Social")
                End If
            End If

        Next


        ' Focus goes to the control for the step where the loop stopped. That is the full name for
        ' check 1 and for checks 12–27, the short name for 2, the percentage box for 28, and
        ' otherwise the form itself. z1 pins the failing step only when a block left through Exit
        ' For.
        If ERRO = "E" Then
            If z1 = 1 Or (z1 >= 12 And z1 < 28) Then
                FrmVerbax.txtVerba_NomeC.Focus()
            ElseIf z1 = 2 Then
                FrmVerbax.txtVerba_NomeR.Focus()
            ElseIf z1 = 28 Then
                FrmVerbax.txtPercentual.Focus()
            Else
                FrmVerbax.Focus()
            End If
        End If
        ' Pops the name pushed on entry; the clamp keeps ELLocal from going below 0.
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
