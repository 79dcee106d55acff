' Saves the change that FrmFun5 has set up, for every employee listed in ListREG, according to the
' option held in Opcao. It runs the option's validation first and stops if ERRO becomes "E". It
' then either runs one of the self-contained blocks (equipment return or delivery, cancelling
' absences, service-taker invoices) or the general loop, which updates tabcad, closes and inserts
' tabreg history rows, queues eSocial events and writes a log line. The labels Segue_Teste_Final,
' Segue_Teste_Final2 and Saida_Segue_Teste_Final join these paths. All state is shared through
' module-level variables (ERRO, CampoNumero, wd, wwsNew, ww1, p1, the wTabReg_* fields), so each
' helper's result must be read before the next helper call replaces it.
Partial Public Class FrmFun5
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Save handler. Validation, writing and navigation all depend on Opcao and wwTimer3x. ListREG
    ''' and ListDados are read by setting SelectedIndex and then slicing .Text at fixed columns, so
    ''' every Mid position below depends on the layout those lists were filled with. When it
    ''' finishes, the form's lists and inputs are cleared and control goes back to the calling
    ''' screen.
    ''' </summary>
    Private Sub cmdGravar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdGravar.Click
        ' The employee's current value, cut from the ListREG line. It stays raw text until just
        ' before logging, when it is turned into a percentage, money or "%" text.
        Dim wGuardaDadoAnterior As String = ""
        ' The value being written, taken from lblNova2, txtNovo or the ListREG line depending on
        ' the option. Its width changes with the option (1, 2, 3, 6 or 16 characters).
        Dim wGuardaDadoNovo As String = ""
        ' The name of a second tabcad column that gets the same new value as wGuardaCampo. Left
        ' empty, only wGuardaCampo is updated.
        Dim wGuarda_Ref2 As String = ""
        ' Rescission dates and the motive code are kept apart, because wGuardaDadoNovo holds the
        ' notice date for this option.
        Dim wRescisao_DataDemissao As String = ""
        Dim wRescisao_MotivoDemissao As String = ""
        Dim wRegistro As String = ""
        Dim wGuardaCampo As String = ""
        ' Shared index for the absence loops and for scanning tabreg result rows.
        Dim wIndice As Integer

        ' Each validation routine signals a cancel by setting ERRO to "E", so it must start empty
        ' before they run. It is cleared again after each eSocial check in the loop.
        ERRO = ""
        ' These two are written literally into every tabreg INSERT below as the eSocial batch and
        ' receipt columns, so "0" is their value for new rows.
        wTabReg_esocial_lote = "0"
        wTabReg_esocial_recibo = "0"
        ' Texto_NumeroTotal leaves the digits of the change date in CampoNumero. The next line
        ' assumes eight digits in DDMMYYYY order and turns them into YYYYMMDD.
        Texto_NumeroTotal(lblData2.Text)

        ' DataEs is the YYYYMMDD date stamped into each eSocial row queued below, as "I=" & DataEs
        ' & "=" & HHMM.
        DataEs = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)

        ' Rescission and advance changes have their own validations and skip the general
        ' Teste_Erro_FrmFun5. The invoice option has no validation at all.
        If Opcao = "RESCISAO_INFORMAR" Then

            Teste_Rescisao_Informar(999)
            GoTo Segue_Teste_Final

        End If

        If Opcao = "CAD_FUN_ALT_ADIANTA" Then

            Teste_Erro_Adiantamento(999)
            GoTo Segue_Teste_Final

        End If

        If Opcao = "NF_TOMADOR" Then

            GoTo Segue_Teste_Final

        End If

        ' For equipment delivery, any ListDados line starting with ">> V" cancels the whole save.
        ' Only the first such line is reported, because the loop exits on it.
        If Opcao = "EPI_ENTREGA_ENTREGA" Then
            For z2 = 0 To ListDados.Items.Count - 1
                ListDados.SelectedIndex = z2
                If Mid(ListDados.Text, 1, 4) = ">> V" Then
                    ERRO = "E"
                    MsgBox("ERRO:  EPI selecionado esta VENCIDO", vbInformation, "Mensagem 15662:  Todas as Gravações CANCELADAS")
                    Exit For
                End If
            Next z2
        Else
            ' Every other option goes through the general validation, which may set ERRO to "E".
            Teste_Erro_FrmFun5(999)
        End If

Segue_Teste_Final:

        ' Set after the label so all paths, including the ones that skip validation, carry the
        ' company code into the INSERTs.
        wTabReg_Empresa = Empresa_Codigo

        ' A failed validation leaves before anything is written or any message box is opened.
        If ERRO = "E" Then
            Exit Sub
        End If

        ' Progress message. Frm200_Mensagem2 closes it at the end of both the general path and the
        ' early-exit paths.
        Frm200_Mensagem1("AGUARDE:  GRAVAÇÃO EM ANDAMENTO")

        lblAviso.Text = ""

        ' Return of equipment stamps data2f on each listed row. The key is in ListREG columns
        ' 108-115; nothing else is written.
        If Opcao = "EPI_DEVOLUCAO" Then
            For z1 = 0 To ListREG.Items.Count - 1
                Pbar1_Rotina()
                ListREG.SelectedIndex = z1
                Acesso_TabREG = Val(Mid(ListREG.Text, 108, 8))
                ' The date comes from the shared form instance FrmFun5x and is reformatted on each
                ' row, so all rows get the same YYYYMMDD value.
                Texto_NumeroTotal(FrmFun5x.lblData2.Text)
                wd = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
                ' Str puts a leading space before positive numbers, which SQL accepts after
                ' "acesso =".
                SQLTEXTO = "UPDATE tabreg SET data2f = '" & wd & "' WHERE acesso = " & Str(Acesso_TabREG)
                ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")
            Next z1
            GoTo Segue_Teste_Final2
        End If

        If Opcao = "EPI_ENTREGA_ENTREGA" Then

            ' A separate check for delivery. On failure nothing is written, but the form is still
            ' cleared and closed through Segue_Teste_Final2.
            Teste_Erro_EPI_ENTREGA("999")

            If ERRO = "E" Then
                GoTo Segue_Teste_Final2
            End If

            ' One tabreg row is written for every pair of employee (ListREG) and equipment item
            ' (ListDados). Two employees and three items give six rows.
            For z1 = 0 To ListREG.Items.Count - 1
                Pbar1_Rotina()
                ListREG.SelectedIndex = z1
                Acesso_TabREG = Val(Mid(ListREG.Text, 108, 8))
                For z2 = 0 To ListDados.Items.Count - 1
                    ListDados.SelectedIndex = z2
                    ' Gravacao_TabREG reads these module-level wTabReg_* fields, so each one is
                    ' set afresh on every pass.
                    wTabReg_OP1 = 250
                    wTabReg_OP2 = 1
                    ' This assumes the string form of Date.Now has the hour at characters 12-13
                    ' and the minutes at 15-16, as in a DD/MM/YYYY HH:MM:SS layout, which gives
                    ' HHMM.
                    wTabReg_Hora = RTrim(Mid(Date.Now, 12, 2) & Mid(Date.Now, 15, 2))
                    Texto_NumeroTotal(FrmFun5x.lblData2.Text)
                    wd = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
                    wTabReg_data1i = wd
                    ' The item's date is in ListDados columns 69-78 and is reversed into YYYYMMDD
                    ' like the delivery date.
                    wd = Mid(ListDados.Text, 69, 10)
                    Texto_NumeroTotal(wd)
                    wd = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
                    wTabReg_data1f = wd
                    ' Data_Xmeses_Data adds the month count from columns 91-92 to that date and
                    ' returns the result in wd, which becomes data2i.
                    Data_Xmeses_Data(wd, Val(Mid(ListDados.Text, 91, 2)), "I")
                    wTabReg_data2i = wd
                    wTabReg_data2f = "0"
                    wTabReg_campotxt16 = ""
                    wTabReg_campotxt24 = ""
                    wTabReg_Registro = Val(Mid(ListREG.Text, 1, 8))
                    ' ref1 and the tabtab lookup both use the item key in ListDados columns
                    ' 201-208.
                    wTabReg_Ref1 = Val(Mid(ListDados.Text, 201, 8))
                    TabTab = 0
                    Acesso_TABTAB = Val(Mid(ListDados.Text, 201, 8))
                    Leitura_TABTAB("", "")
                    ' Rows(0) needs Leitura_TABTAB to have found the item; with an empty result it
                    ' throws.
                    xRow_TABTAB = xTabTab.Rows(0)
                    ' ref2 keeps characters 11-14 of the item's tabtab name as a number.
                    wTabReg_Ref2 = Val(Mid(xRow_TABTAB("nome"), 11, 4))
                    Gravacao_TabREG()
                Next z2
            Next z1

            GoTo Segue_Teste_Final2
        End If

        ' Cancelling absences works on the ListDados lines and writes no new row; it only updates
        ' or deletes the listed tabreg rows.
        If Opcao = "EVENTOS_FALTAS_CANCELAR_APAGAR" Or Opcao = "EVENTOS_FALTAS_CANCELAR_JUSTIFICAR" Then

            If Opcao = "EVENTOS_FALTAS_CANCELAR_APAGAR" Then MSGBOX_ROTINA("2102", "APAGANDO AS FALTAS")
            If Opcao = "EVENTOS_FALTAS_CANCELAR_JUSTIFICAR" Then MSGBOX_ROTINA("2102", "JUSTIFICANDO AS FALTAS")

            ' MSGBOX_ROTINA leaves the user's answer in Resposta. Anything other than Yes skips to
            ' the clean-up.
            If Resposta <> vbYes Then
                GoTo Segue_Teste_Final2
            End If

            ' Ordem_Servico runs before the loop, so every row changed below is stamped with the
            ' same nOS.
            Ordem_Servico()

            For wIndice = 0 To ListDados.Items.Count - 1
                ListDados.SelectedIndex = wIndice
                Acesso_TabREG = Val(Mid(ListDados.Text, 96, 8))

                If Opcao = "EVENTOS_FALTAS_CANCELAR_APAGAR" Then
                    ' The tabreg key used for the write is the 8 characters from column 88 of the
                    ' ListDados line.
                    Acesso_TabREG = Val(Mid(ListDados.Text, 88, 8))

                    ' A "*" in column 12 marks an absence from an earlier payroll, as the log text
                    ' says. Those rows are kept and given op2 92 when columns 19-24 read " - Jus",
                    ' or 91 otherwise, with today as data1f. Unmarked rows are deleted.
                    If Mid(ListDados.Text, 12, 1) = "*" Then
                        If Mid(ListDados.Text, 19, 6) = " - Jus" Then
                            SQLTEXTO = "UPDATE tabreg SET op2 = " & Str(92) & " , data1f = '" & HojeInvertido & "' , os = " & Str(nOS) & " WHERE acesso = " & Str(Acesso_TabREG)
                        Else
                            SQLTEXTO = "UPDATE tabreg SET op2 = " & Str(91) & " , data1f = '" & HojeInvertido & "' , os = " & Str(nOS) & " WHERE acesso = " & Str(Acesso_TabREG)
                        End If
                        ww1s = "Apagando Falta de Folha Anterior.  Data = " & Mid(ListDados.Text, 1, 10) & "  Acesso Tabreg = " & Mid(ListDados.Text, 87, 8)
                    Else
                        SQLTEXTO = "DELETE FROM tabreg WHERE acesso = " & Str(Acesso_TabREG)
                        ww1s = "Falta neste mes foi apagada.  Data = " & Mid(ListDados.Text, 1, 10) & "  Funcionário: " & Mid(FrmFun5x.ListDados.Text, 36, 32)
                    End If
                    ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")
                    BarraData(HojeInvertido, "I")
                    ' The employee key for the log is the 6 characters from column 36 of the
                    ' selected ListDados line.
                    Gravacao_LOG(wwTimer3x, Val(Mid(FrmFun5x.ListDados.Text, 36, 6)), ww1s)
                End If

                If Opcao = "EVENTOS_FALTAS_CANCELAR_JUSTIFICAR" Then
                    Acesso_TabREG = Val(Mid(ListDados.Text, 88, 8))
                    ' A justified absence gets op2 2, today in data2f and the motive code from the
                    ' first six characters of lblNova2.
                    SQLTEXTO = "UPDATE tabreg SET op2 = " & Str(2) & " , data2f = '" & HojeInvertido & "' , motivo = " & Str(Val(Mid(lblNova2.Text, 1, 6))) & " , OS = " & Str(nOS) & " WHERE acesso = " & Str(Acesso_TabREG)
                    ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")
                    BarraData(HojeInvertido, "I")
                    ww1s = "Justificando uma Falta que ja tinha sido lancada.  Data = " & Mid(ListDados.Text, 1, 10) & "  Acesso Tabreg = " & Mid(ListDados.Text, 87, 8)
                    Gravacao_LOG(wwTimer3x, Val(Mid(FrmFun5x.ListDados.Text, 36, 6)), ww1s)
                End If

            Next wIndice
            GoTo Segue_Teste_Final2
        End If

        ' Every option except the health-plan ones goes straight to writing. The plan options may
        ' replace this with the user's answer.
        Resposta = vbYes

        ' Comparing only the first 17 characters catches every option whose name starts with
        ' CAD_FUN_ALT_PLANO.
        If Mid(Opcao, 1, 17) = "CAD_FUN_ALT_PLANO" Then
            ' Plan stopping happens only in modes P-2 and P-8, and both ask first, with No as the
            ' default button.
            If wwTimer3x = "1-2-4-P-2" Or wwTimer3x = "1-2-4-P-8" Then
                If wwTimer3x = "1-2-4-P-2" Then
                    Resposta = MsgBox("Antes de Gravar o Novo Plano de Saude vamos PARAR os Planos Atuais, CONFIRMA?", vbYesNo + vbQuestion + vbDefaultButton2, "Mensagem 10423: Vinculando Plano de Saúde")
                End If
                If wwTimer3x = "1-2-4-P-8" Then
                    Resposta = MsgBox("Vamos PARAR os Planos Atuais, CONFIRMA?" & vbLf & vbLf & "Se o PLANO de SAÚDE foi vinculado nesta Folha então ele será Apagado", vbYesNo + vbQuestion + vbDefaultButton2, "Mensagem 10423: Vinculando Plano de Saúde")
                End If
                If Resposta = vbYes Then

                    Frm200_Mensagem1("Aguarde:  Parando os Planos de Saude da Lista acima")
                    Pbar1_Prepara(ListREG.Items.Count)

                    For z1 = 0 To ListREG.Items.Count - 1
                        Pbar1_Rotina()
                        ListREG.SelectedIndex = z1
                        Acesso_TabREG = Val(Mid(ListREG.Text, 108, 8))
                        ' With P-8, the listed plan row (read by its acesso) from the payroll now
                        ' open (folha = FolhaUSU) is deleted instead of ended, as the confirmation
                        ' above warns. Rows from earlier payrolls get an end date.
                        If wwTimer3x = "1-2-4-P-8" Then ACCESS_DATASET("SELECT * FROM tabreg WHERE acesso = ?", "tabreg", "FOLHAnnn", Acesso_TabREG) : xRow_REG = xTabREG.Rows(0)
                        ' xRow_REG is read only in P-8. AndAlso keeps the folha test from running
                        ' on a row left over from earlier code in P-2.
                        If wwTimer3x = "1-2-4-P-8" AndAlso xRow_REG("folha") = FolhaUSU Then
                            SQLTEXTO = "DELETE FROM tabreg WHERE acesso = " & Str(Acesso_TabREG)
                            ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")
                        Else
                            ' ListREG lines whose columns 51-56 read "000000" are left untouched.
                            If Mid(ListREG.Text, 51, 6) <> "000000" Then
                                ' With -1, this routine fills FolhaCALC_DataF. That value is
                                ' written unquoted as data1f on each stopped plan row.
                                FolhaCalc_Localizando_DataInicial_DataFinal(-1)
                                SQLTEXTO = "UPDATE tabreg SET data1f = " & FolhaCALC_DataF & " WHERE acesso = " & Str(Acesso_TabREG)
                                ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")
                            End If
                        End If
                    Next z1

                    ' Closes the "Parando" message. The general progress message is opened again
                    ' below.
                    Frm200_Mensagem2()
                End If
            End If
        End If

        ' P-8 only stops plans. Forcing Resposta to 0 skips the per-employee writing, so no new
        ' plan row is inserted.
        If wwTimer3x = "1-2-4-P-8" Then Resposta = 0

        If Resposta = vbYes Then

            ' Both are cleared for each save, so a flag or column name from an earlier option
            ' cannot carry over.
            eSocial_Flag1 = ""
            wGuarda_Ref2 = ""

            ' Each option sets the tabcad column to update (wGuardaCampo), an optional second
            ' column (wGuarda_Ref2), the OP1/OP2 pair of the tabreg history row and, for some
            ' options, an eSocial flag or a new wwTimer3x log code. A "*" means no column; those
            ' options are routed below to branches that write no tabcad column.
            If Opcao = "CAD_FUN_ALT_ADIANTA" Then
                wGuardaCampo = "% Adiantamento"
                wTabReg_OP1 = 10
                wTabReg_OP2 = 1
                ' wwsNew(99) is shown as the progress text. Only this option sets it here; the
                ' others show what it already holds.
                wwsNew(99) = "Gravação do Adiantamento Quinzenal"
            End If

            If Opcao = "CAD_FUN_ALT_AGENTENOCIVO" Then
                wGuardaCampo = "AgenteNocivo"
                wGuarda_Ref2 = "agentenocivow"
                wTabReg_OP1 = 1
                wTabReg_OP2 = 81
            End If

            If Opcao = "CAD_FUN_ALT_CC" Then
                wGuardaCampo = "CentroCusto"
                wGuarda_Ref2 = "centrocustow"
                wTabReg_OP1 = 1
                wTabReg_OP2 = 11
            End If

            If Opcao = "CAD_FUN_ALT_FILIAL" Then
                wGuardaCampo = "Filial"
                wGuarda_Ref2 = "filialw"
                wTabReg_OP1 = 1
                wTabReg_OP2 = 111
                ' Filial and job changes set the flag up front. The OP1/OP2 rules after the tabcad
                ' step assign eSocial_Flag1 again for their own pairs, so for OP1 1 with OP2 1 the
                ' value used is the one those rules set.
                eSocial_Flag1 = "2206"
            End If

            If Opcao = "CAD_FUN_ALT_FUNCAO" Then
                wGuardaCampo = "Funcao"
                wGuarda_Ref2 = "funcaow"
                wTabReg_OP1 = 1
                wTabReg_OP2 = 1
                eSocial_Flag1 = "2205"
            End If

            If Opcao = "CAD_FUN_ALT_INS" Then
                wGuardaCampo = "Insalubridade"
                wGuarda_Ref2 = "insalubridadew"
                wTabReg_OP1 = 1
                wTabReg_OP2 = 31
            End If

            If Opcao = "CAD_FUN_ALT_LT" Then
                wGuardaCampo = "localtrabalho"
                wGuarda_Ref2 = "localtrabalhow"
                wTabReg_OP1 = 1
                wTabReg_OP2 = 21
            End If

            If Opcao = "CAD_FUN_ALT_PER" Then
                wGuardaCampo = "periculosidade"
                wGuarda_Ref2 = "periculosidadew"
                wTabReg_OP1 = 1
                wTabReg_OP2 = 41
            End If

            If Opcao = "CAD_FUN_ALT_HORARIO" Then
                wGuardaCampo = "horario"
                wGuarda_Ref2 = "horariow"
                wTabReg_OP1 = 1
                wTabReg_OP2 = 101
                ' From here on, wwTimer3x is the code passed as the first argument of every
                ' Gravacao_LOG call in the loop.
                wwTimer3x = "1-2-4-H"
            End If

            If Opcao = "CAD_FUN_ALT_HORASTRABMES" Then
                wGuardaCampo = "HorasTrab"
                wGuarda_Ref2 = "HorasTrabW"
                wTabReg_OP1 = 1
                wTabReg_OP2 = 91
                wwTimer3x = "1-2-4-M"
            End If

            If Opcao = "CAD_FUN_ALT_HORASTRABSEMANA" Then
                wGuardaCampo = "HorasTrabSemana"
                wGuarda_Ref2 = "HorasTrabSemanaW"
                wTabReg_OP1 = 1
                wTabReg_OP2 = 92
                wwTimer3x = "1-2-4-R"
            End If

            If Opcao = "CAD_FUN_ALT_FAIXASAL" Then
                wGuardaCampo = "faixasal"
                wGuarda_Ref2 = "faixasalw"
                wTabReg_OP1 = 4
                wTabReg_OP2 = 2
                wwTimer3x = "1-2-4-6"
            End If

            If Opcao = "CAD_FUN_ALT_RISCOVIDA" Then
                wGuardaCampo = "riscovida"
                wGuarda_Ref2 = "riscovidaw"
                wTabReg_OP1 = 1
                wTabReg_OP2 = 51
                wwTimer3x = "1-2-4-7"
            End If

            If Opcao = "CAD_FUN_ALT_SINDICATO" Then
                wGuardaCampo = "sindicato"
                wGuarda_Ref2 = "sindicatow"
                wTabReg_OP1 = 1
                wTabReg_OP2 = 71
                wwTimer3x = "1-2-4-S"
            End If

            If Opcao = "CAD_FUN_ALT_TIPOSALARIO" Then
                wGuardaCampo = "tiposal"
                wGuarda_Ref2 = "tiposalw"
                wTabReg_OP1 = 1
                wTabReg_OP2 = 178
                wwTimer3x = "1-2-4-T"
            End If

            If Opcao = "CAD_FUN_ALT_CATEGORIA" Then
                wGuardaCampo = "esocial_tab01_categoria"
                wGuarda_Ref2 = "esocial_tab01_categoriaw"
                wTabReg_OP1 = 1
                wTabReg_OP2 = 189
                wwTimer3x = "1-2-4-X-1"
            End If

            If Opcao = "EVENTOS_ADVERTENCIAS_INFORMAR" Then
                wGuardaCampo = "*"
                wTabReg_OP1 = 22
                wTabReg_OP2 = 1
            End If

            If Opcao = "EVENTOS_SALARIO_IND" Then
                wGuardaCampo = "salario"
                wGuarda_Ref2 = "salariow"
                wTabReg_OP1 = 5
                wTabReg_OP2 = 1
            End If

            If Opcao = "EVENTOS_SALARIO_VALOR_VALOR" Then
                wGuardaCampo = "salario"
                wGuarda_Ref2 = "salariow"
                wTabReg_OP1 = 5
                wTabReg_OP2 = 2
            End If

            If Opcao = "EVENTOS_SALARIO_FICHAREG" Then
                ' The ficha-de-registro option updates no tabcad column, so this text is only the
                ' label used in the log line.
                wGuardaCampo = "SALARIO APENAS FICHA DE REGISTRO"
                wTabReg_OP1 = 5
                wTabReg_OP2 = 5
                ' p1 = 1217 is a marker. It routes the option past the tabcad update, puts 1217 in
                ' ref3 of the new row, skips the general eSocial step and adds " - Apenas para
                ' Ficha de Registro" to the log. It is reset to 0 after the save.
                p1 = 1217
            End If

            If Opcao = "EVENTOS_SUSPENSOES_INFORMAR" Then
                wGuardaCampo = "*"
                wTabReg_OP1 = 23
                wTabReg_OP2 = 1
            End If

            If Opcao = "NF_TOMADOR" Then
                wGuardaCampo = "*"
                wTabReg_OP1 = 27
                wTabReg_OP2 = 1
            End If

            If Opcao = "RESCISAO_INFORMAR" Then
                ' Rescission uses its own SQL for tabcad and writes no tabreg history row, so it
                ' sets no OP pair.
                wGuardaCampo = "RESCISAO_INFORMAÇÃO"
            End If

            If Opcao = "EPI_ENTREGA_ENTREGA" Then
                wGuardaCampo = "*"
                wTabReg_OP1 = 220
                wTabReg_OP2 = 1
            End If

            If Mid(Opcao, 1, 17) = "CAD_FUN_ALT_PLANO" Then
                wGuardaCampo = "*"
                wTabReg_OP1 = 32
                ' For plans, op2 is the plan code taken from the first six characters of lblNova2.
                wTabReg_OP2 = Val(Mid(FrmFun5x.lblNova2.Text, 1, 6))
            End If

            ' nOS, stamped into the tabreg updates and into the eSocial rows, is obtained once for
            ' the whole batch.
            Ordem_Servico()
            ' A checked initial salary is also marked with p1 = 1217, so it follows the marker's
            ' path described above.
            If Opcao = "EVENTOS_SALARIO_IND" And chkSalarioInicial.Checked = True Then
                p1 = 1217
            End If

            ' The prefix is added to whatever wwsNew(99) holds at this point.
            wwsNew(99) = "AGUARDE: " & wwsNew(99)
            Frm200_Mensagem1(wwsNew(99))
            Pbar1_Prepara(ListREG.Items.Count)

            ' Main loop: one pass per ListREG line, each one employee.
            For z = 0 To ListREG.Items.Count - 1

                Pbar1_Rotina()

                ListREG.SelectedIndex = z
                ' The registration is the digits of ListREG columns 1-8. It goes unquoted into the
                ' tabcad SQL, so it must stay purely numeric.
                wRegistro = Mid(FrmFun5x.ListREG.Text, 1, 8)
                Texto_NumeroTotal(wRegistro)
                wRegistro = CampoNumero

                ' Acesso_TabCAD is the registration as a number, used as the first filter when the
                ' employee's open tabreg row is looked up.
                Acesso_TabCAD = Val(CampoNumero)
                Acesso_TabREG = Val(Mid(ListDados.Text, 87, 8))

                wTabReg_Hora = RTrim(Mid(Date.Now, 12, 2) & Mid(Date.Now, 15, 2))
                wTabReg_Registro = wRegistro
                ' By default the new value is the first 6 characters of lblNova2, the code chosen
                ' in the form. The lines below narrow this to the width the column keeps: 1 for
                ' agent and salary type, 3 for monthly hours and category, 2 for weekly hours, 16
                ' for cost centre.
                wGuardaDadoNovo = Mid(lblNova2.Text, 1, 6)

                If Opcao = "CAD_FUN_ALT_AGENTENOCIVO" Then wGuardaDadoNovo = Mid(lblNova2.Text, 1, 1)
                If Opcao = "CAD_FUN_ALT_CC" Then wGuardaDadoNovo = Mid(lblNova2.Text, 1, 16)
                ' Insalubrity, hazard and life-risk percentages come from the typed text reduced
                ' to digits by Texto_Numero.
                If Opcao = "CAD_FUN_ALT_INS" Or Opcao = "CAD_FUN_ALT_PER" Or Opcao = "CAD_FUN_ALT_RISCOVIDA" Then
                    Texto_Numero(txtNovo.Text)
                    wGuardaDadoNovo = CampoNumero
                End If
                ' The filial's 6 digits (order and check digits of its CNPJ, "000262"), as the list
                ' of filiais shows them; the previous value comes from "0002-62" in ListREG.
                If Opcao = "CAD_FUN_ALT_FILIAL" Then wGuardaDadoNovo = Mid(lblNova2.Text, 1, 6)
                If Opcao = "CAD_FUN_ALT_HORARIO" Then wGuardaDadoNovo = Mid(lblNova2.Text, 1, 6)
                If Opcao = "CAD_FUN_ALT_HORASTRABMES" Then wGuardaDadoNovo = Mid(lblNova2.Text, 1, 3)
                If Opcao = "CAD_FUN_ALT_HORASTRABSEMANA" Then wGuardaDadoNovo = Mid(lblNova2.Text, 1, 2)
                If Mid(Opcao, 1, 17) = "CAD_FUN_ALT_PLANO" Then wGuardaDadoNovo = Mid(lblNova2.Text, 1, 6)

                If Opcao = "CAD_FUN_ALT_SINDICATO" Then wGuardaDadoNovo = Mid(lblNova2.Text, 1, 6)
                If Opcao = "CAD_FUN_ALT_TIPOSALARIO" Then wGuardaDadoNovo = Mid(lblNova2.Text, 1, 1)
                If Opcao = "CAD_FUN_ALT_CATEGORIA" Then wGuardaDadoNovo = Mid(lblNova2.Text, 1, 3)

                If Opcao = "EVENTOS_ADVERTENCIAS_INFORMAR" Or Opcao = "EVENTOS_SALARIO_IND" Or
              Opcao = "EVENTOS_SALARIO_FICHAREG" Or Opcao = "CAD_FUN_ALT_ADIANTA" Then
                    wGuardaDadoNovo = txtNovo.Text
                    Texto_Numero(wGuardaDadoNovo)
                    wGuardaDadoNovo = CampoNumero
                End If

                If Opcao = "EVENTOS_SUSPENSOES_INFORMAR" Then
                    wGuardaDadoNovo = txtNovo.Text
                    Texto_Numero(wGuardaDadoNovo)
                    wGuardaDadoNovo = CampoNumero
                End If

                ' The notice date is in ListREG columns 54-63 and the dismissal date in columns
                ' 69-78; both are reversed to YYYYMMDD. An empty notice date reverses to an empty
                ' string, and then the dismissal date is used in its place.
                If Opcao = "RESCISAO_INFORMAR" Then
                    wGuardaDadoNovo = Mid(ListREG.Text, 54, 10)
                    Texto_Numero(wGuardaDadoNovo)
                    wGuardaDadoNovo = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
                    wRescisao_DataDemissao = Mid(ListREG.Text, 69, 10)
                    Texto_Numero(wRescisao_DataDemissao)
                    wRescisao_DataDemissao = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
                    If RTrim(wGuardaDadoNovo) = "" Then wGuardaDadoNovo = wRescisao_DataDemissao
                    ' The rescission motive is the first two characters of lblNova2. It is
                    ' converted with Val both when the withdrawal code is chosen and when it is
                    ' written.
                    wRescisao_MotivoDemissao = Mid(lblNova2.Text, 1, 2)
                End If

                ' By default the previous value is ListREG columns 61-100. Each option below takes
                ' its own narrower slice.
                wGuardaDadoAnterior = Mid(ListREG.Text, 61, 40)

                If Opcao = "CAD_FUN_ALT_ADIANTA" Then
                    ' The advance's current value is in columns 60-71, reduced to digits. It also
                    ' becomes ref1 at once.
                    wGuardaDadoAnterior = Mid(ListREG.Text, 60, 12)
                    Texto_Numero(wGuardaDadoAnterior)
                    wGuardaDadoAnterior = CampoNumero
                    wTabReg_Ref1 = Val(wGuardaDadoAnterior)
                End If

                If Opcao = "CAD_FUN_ALT_AGENTENOCIVO" Then wGuardaDadoAnterior = Mid(ListREG.Text, 60, 1)
                If Opcao = "CAD_FUN_ALT_CC" Then wGuardaDadoAnterior = Mid(ListREG.Text, 62, 16)
                If Opcao = "CAD_FUN_ALT_CONTRATOEXPERIENCIA" Then wGuardaDadoAnterior = Mid(ListREG.Text, 62, 10)
                If Opcao = "CAD_FUN_ALT_FAIXASAL" Then wGuardaDadoAnterior = Mid(ListREG.Text, 66, 8)
                If Opcao = "CAD_FUN_ALT_FILIAL" Then wGuardaDadoAnterior = Mid(ListREG.Text, 65, 4) & Mid(ListREG.Text, 70, 2)
                If Opcao = "CAD_FUN_ALT_FUNCAO" Then wGuardaDadoAnterior = Mid(ListREG.Text, 62, 6)
                If Opcao = "CAD_FUN_ALT_LT" Then wGuardaDadoAnterior = Mid(ListREG.Text, 62, 6)
                If Opcao = "CAD_FUN_ALT_HORARIO" Then wGuardaDadoAnterior = Mid(ListREG.Text, 64, 6)
                If Opcao = "CAD_FUN_ALT_HORASTRABMES" Then wGuardaDadoAnterior = Mid(ListREG.Text, 61, 3)
                If Opcao = "CAD_FUN_ALT_HORASTRABSEMANA" Then wGuardaDadoAnterior = Mid(ListREG.Text, 61, 2)
                If Opcao = "CAD_FUN_ALT_SINDICATO" Then wGuardaDadoAnterior = Mid(ListREG.Text, 64, 6)
                If Opcao = "CAD_FUN_ALT_TIPOSALARIO" Then wGuardaDadoAnterior = Mid(ListREG.Text, 62, 1)
                If Opcao = "CAD_FUN_ALT_CATEGORIA" Then wGuardaDadoAnterior = Mid(ListREG.Text, 201, 3)

                If Opcao = "EVENTOS_SALARIO_IND" Or Opcao = "EVENTOS_SALARIO_FICHAREG" Then
                    wGuardaDadoAnterior = Mid(ListREG.Text, InStr(ListREG.Text, " - ") + 53, 20)      ' The salary follows " - " and the name's 50 columns, whatever the registration's width.
                    Texto_Numero(wGuardaDadoAnterior)
                    wGuardaDadoAnterior = CampoNumero
                End If

                ' These options have no meaningful previous value, so "0" is stored and logged.
                If Opcao = "EVENTOS_SALARIO_FICHAREG" Then wGuardaDadoAnterior = "0"
                If Opcao = "NF_TOMADOR" Then wGuardaDadoAnterior = "0"

                ' The current percentage is in ListREG columns 67-71, kept as digits only.
                If Opcao = "CAD_FUN_ALT_INS" Or Opcao = "CAD_FUN_ALT_PER" Or Opcao = "CAD_FUN_ALT_RISCOVIDA" Then
                    ww1s = Mid(ListREG.Text, 67, 5)
                    Texto_Numero(ww1s)
                    wGuardaDadoAnterior = CampoNumero
                End If

                If Mid(Opcao, 1, 17) = "CAD_FUN_ALT_PLANO" Then wGuardaDadoAnterior = "0"

                '************************* TRECHO EXCLUSIVO DA NOTA FISCAL ***************

                If Opcao = "NF_TOMADOR" Then
                    ' Service-taker invoices are keyed by the first 14 characters of the ListREG
                    ' line in campotxt16, with registro 0. The typed amount goes to ref1, and a
                    ' row is inserted only when no row of the payroll now open came back.
                    ' CampoNumero is concatenated as is at 521, so it must be plain numeric text
                    ' (an empty value is 0).
                    Texto_Numero(FrmFun5x.txtNovo.Text)
                    If CampoNumero = "" Then CampoNumero = "0"
                    wTabReg_OP1 = 27
                    wTabReg_OP2 = 1
                    wTabReg_campotxt16 = RTrim(Mid(ListREG.Text, 1, 14))
                    wTabReg_campotxt24 = ""
                    wTabReg_Registro = 0
                    ' ref1 gets the typed amount and registro stays 0, because the invoice row
                    ' belongs to the service taker, not to an employee.
                    wTabReg_Ref1 = CampoNumero
                    wTabReg_Ref2 = Val("0")
                    wTabReg_Motivo = Val("0")
                    ' Looks up rows with op1 27, op2 1 and this campotxt16 value. Acesso_TabREG =
                    ' 0 afterwards means that no row of the payroll now open was picked.
                    Leitura_TabREG("0", "27", "1", "", "", "", "", "", "", "", "", wTabReg_campotxt16, "")
                    Acesso_TabREG = 0
                    If xTabREG.Rows.Count = 0 Then
                        SQLTEXTO = "INSERT INTO tabreg (datagravacao, horagravacao, usuario, registro, folha, op1, op2, data1i, data1f, data2i, data2f, ref1, ref2, ref3, campotxt16, campotxt24, motivo, os, comentario, empresa, esocial_lote, esocial_recibo) VALUES "
                        SQLTEXTO = SQLTEXTO & "('" & HojeInvertido & "','" & wTabReg_Hora & "','" & Str(AcessoFixo_TabUSU) & "','" & Str(wTabReg_Registro) & "','" & Mid(FolhaUSU_DataI, 1, 6) & "','" & Str(wTabReg_OP1) & "','" & Str(wTabReg_OP2) & "','" & wTabReg_data1i & "','" & wTabReg_data1f & "','" & wTabReg_data2i & "','" & wTabReg_data2f & "','" & Str(wTabReg_Ref1) & "','" & Str(wTabReg_Ref2) & "','" & Str(wTabReg_Ref3) & "','" & Replace(wTabReg_campotxt16, "'", "''") & "','" & Replace(wTabReg_campotxt24, "'", "''") & "','" & Str(wTabReg_Motivo) & "','" & Str(wTabReg_OS) & "','" & Replace(wTabReg_Comentario, "'", "''") & "','" & Empresa_Codigo & "','" & wTabReg_esocial_lote & "','" & wTabReg_esocial_recibo & "')"
                    Else
                        ' Only a row of the payroll now open (folha = FolhaUSU) whose campotxt16
                        ' matches the ListREG key gets its ref1 updated. If none of the rows is
                        ' from this payroll, Acesso_TabREG stays 0 and a new row is inserted.
                        For z1 = 0 To xTabREG.Rows.Count - 1
                            xRow_REG = xTabREG.Rows(z1)
                            If xRow_REG("folha") = FolhaUSU Then
                                Acesso_TabREG = xRow_REG("acesso")
                                If RTrim(xRow_REG("campotxt16")) = RTrim(Mid(ListREG.Text, 1, 14)) Then
                                    SQLTEXTO = "UPDATE tabreg SET ref1 = " & CampoNumero & " WHERE acesso = " & Str(Acesso_TabREG)
                                    Exit For
                                End If
                            End If
                        Next z1
                        If Acesso_TabREG = 0 Then
                            SQLTEXTO = "INSERT INTO tabreg (datagravacao, horagravacao, usuario, registro, folha, op1, op2, data1i, data1f, data2i, data2f, ref1, ref2, ref3, campotxt16, campotxt24, motivo, os, comentario, empresa, esocial_lote, esocial_recibo) VALUES "
                            SQLTEXTO = SQLTEXTO & "('" & HojeInvertido & "','" & wTabReg_Hora & "','" & Str(AcessoFixo_TabUSU) & "','" & Str(wTabReg_Registro) & "','" & Mid(FolhaUSU_DataI, 1, 6) & "','" & Str(wTabReg_OP1) & "','" & Str(wTabReg_OP2) & "','" & wTabReg_data1i & "','" & wTabReg_data1f & "','" & wTabReg_data2i & "','" & wTabReg_data2f & "','" & Str(wTabReg_Ref1) & "','" & Str(wTabReg_Ref2) & "','" & Str(wTabReg_Ref3) & "','" & Replace(wTabReg_campotxt16, "'", "''") & "','" & Replace(wTabReg_campotxt24, "'", "''") & "','" & Str(wTabReg_Motivo) & "','" & Str(wTabReg_OS) & "','" & Replace(wTabReg_Comentario, "'", "''") & "','" & Empresa_Codigo & "','" & wTabReg_esocial_lote & "','" & wTabReg_esocial_lote & "')"
                        End If
                    End If
                    ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")
                    ' PONTUA formats the amount with two decimals into wwsNew(1), which the log
                    ' line shows after "R$".
                    PONTUA(Val(CampoNumero), 2)
                    Gravacao_LOG(wwTimer3x, 0, "NF Tomador: " & ListREG.Text & "   R$ " & wwsNew(1))
                Else

                    '************************* FIM DO TRECHO EXCLUSIVO DA NOTA FISCAL *******

                    SQLTEXTO = "SELECT * FROM tabcad WHERE registro = " & wRegistro
                    SQLTEXTO += " ORDER BY registro "

                    ACCESS_DATASET(SQLTEXTO, "tabcad", "FOLHAnnn")

                    If xTabCAD.Rows.Count > 0 Then

                        xRow = xTabCAD.Rows(0)
                        ' The rescission's vinculo and the eSocial step below read this employee
                        ' as xRow_CAD.
                        xRow_CAD = xRow

                        ' The withdrawal code written as codigosaque comes from the motive, with
                        ' later tests overriding earlier ones: 11 or 13 give 1, 12 gives 4, 17
                        ' gives 2, 60-69 give 23, 70 and above give 5, anything else gives 0. For
                        ' example, motive 65 gives 23 and motive 72 gives 5.
                        If Opcao = "RESCISAO_INFORMAR" Then
                            w1 = 0
                            If Val(wRescisao_MotivoDemissao) = 11 Then w1 = 1
                            If Val(wRescisao_MotivoDemissao) = 12 Then w1 = 4
                            If Val(wRescisao_MotivoDemissao) = 13 Then w1 = 1
                            If Val(wRescisao_MotivoDemissao) = 17 Then w1 = 2
                            If Val(wRescisao_MotivoDemissao) >= 60 And Val(wRescisao_MotivoDemissao) <= 69 Then w1 = 23
                            If Val(wRescisao_MotivoDemissao) >= 70 Then w1 = 5
                            ' For vinculo 12 the notice date written is the dismissal date itself.
                            If xRow_CAD("vinculo") = 12 Then wGuardaDadoNovo = wRescisao_DataDemissao
                            ' The employee is marked situacao 'D' and receives the dismissal date,
                            ' notice date, motive and withdrawal code in one update.
                            SQLTEXTO = "UPDATE tabcad SET situacao = 'D' , datademissao  = '" & wRescisao_DataDemissao & "' ,  dataavisoprevio = '" & Replace(wGuardaDadoNovo, "'", "''") & "' ,  motivodemissao = " & Str(Val(wRescisao_MotivoDemissao)) & " ,  codigosaque = " & Str(w1) & " WHERE registro = " & wRegistro
                            Gravacao_BANCODADOS(SQLTEXTO, "tabcad", "FOLHAnnn")
                            ' BarraData leaves a formatted date in wd, so each result is copied to
                            ' wwsNew before the next call.
                            BarraData(wGuardaDadoNovo, "I")
                            wwsNew(1) = wd
                            BarraData(wRescisao_DataDemissao, "I")
                            wwsNew(2) = wd

                            Gravacao_LOG(wwTimer3x, wRegistro, "Rescisao em " & wwsNew(2) & " com Aviso Prévio em " & wwsNew(1) & " Motivo: " & wRescisao_MotivoDemissao)
                            w1s = "1200"
                            w2s = Mid(FolhaUSU_DataI, 1, 6)
                            ' Deletes this employee's layout "1200" rows for the payroll and
                            ' payroll type now open, except those whose resultado contains "." &
                            ' eSocial_Ambiente & ".". This lets the payroll's event be built again
                            ' after the rescission.
                            SQLTEXTO = "DELETE FROM tabesocial WHERE codigo1 = " & wRegistro & " AND layout = '" & w1s & "' AND folha = " & Str(FolhaUSU) & " AND folhatipo = '" & FolhaUSU_Tipo & "' AND resultado NOT LIKE '%." & eSocial_Ambiente & ".%'"
                            Gravacao_BANCODADOS(SQLTEXTO, "tabesocial", "FOLHAnnn")
                        Else


                            If Opcao = "CAD_FUN_ALT_ADIANTA" Then
                                ' Both advance columns get the same numeric value. It is
                                ' concatenated unquoted, so it must be the digits-only text made
                                ' above.
                                SQLTEXTO = "UPDATE tabcad SET peradianta = " + wGuardaDadoNovo + " , peradiantaw  = " + wGuardaDadoNovo + " WHERE registro = " + wRegistro
                                Gravacao_BANCODADOS(SQLTEXTO, "tabcad", "FOLHAnnn")

                            Else

                                ' The options in this chain write no tabcad column. Their only
                                ' record is the tabreg row inserted further down, and p1 = 1217
                                ' sends the ficha-de-registro and initial-salary cases here too.
                                If Opcao = "EVENTOS_ADVERTENCIAS_INFORMAR" Then
                                ElseIf Opcao = "EVENTOS_SUSPENSOES_INFORMAR" Then
                                ElseIf Opcao = "EVENTOS_FALTAS_INFORMAR" Then
                                ElseIf Opcao = "EVENTOS_SALARIO_FICHAREG" Then

                                ElseIf Opcao = "CAD_FUN_ALT_CONTRATOEXPERIENCIA" Then
                                ElseIf Opcao = "NF_TOMADOR" Then

                                ElseIf Opcao = "EVENTUAIS_ESTABILIDADE_INCLUIR" Then
                                ElseIf Opcao = "EVENTUAIS_ESTABILIDADE_FINALIZAR" Then
                                ElseIf Mid(Opcao, 1, 17) = "CAD_FUN_ALT_PLANO" Then
                                ElseIf p1 = 1217 Then
                                Else

                                    ' The general case writes the new value into wGuardaCampo and,
                                    ' when set, into wGuarda_Ref2 as well. For a cost-centre
                                    ' change this gives: UPDATE tabcad SET CentroCusto = 'value' ,
                                    ' centrocustow = 'value' WHERE registro = N.
                                    If RTrim(wGuarda_Ref2) = "" Then
                                        SQLTEXTO = "UPDATE tabcad SET " + wGuardaCampo + " = '" + Replace(wGuardaDadoNovo, "'", "''") + "' WHERE registro = " + wRegistro
                                    Else
                                        SQLTEXTO = "UPDATE tabcad SET " + wGuardaCampo + " = '" + Replace(wGuardaDadoNovo, "'", "''") + "' , " + wGuarda_Ref2 + " = '" + Replace(wGuardaDadoNovo, "'", "''") + "' WHERE registro = " + wRegistro
                                    End If
                                    Gravacao_BANCODADOS(SQLTEXTO, "tabcad", "FOLHAnnn")

                                End If
                            End If
                        End If

                        ' Every option except rescission leaves a tabreg history row, or changes
                        ' an existing one.
                        If Opcao <> "RESCISAO_INFORMAR" Then

                            ' CampoNumero now holds the change date in DDMMYYYY. Closing the open
                            ' row and setting the new row's data1i both reverse it, so nothing may
                            ' overwrite it on the paths that reach those lines.
                            Texto_Numero(lblData2.Text)

                            ' The initial-salary row uses the literal data1i "11110101", the same
                            ' one written into the new row below. Deleting the old one first
                            ' leaves a single such row per employee.
                            If Opcao = "EVENTOS_SALARIO_IND" And FrmFun5x.chkSalarioInicial.Checked = True Then
                                w1s = "11110101"
                                SQLTEXTO = "DELETE FROM tabreg WHERE registro = " & Str(xRow_CAD("registro")) & " and data1i = '" & w1s & "'"
                                ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")
                            End If

                            ' For job, cost centre, workplace, salary and probation contract, the
                            ' row currently in force for the same OP pair is found and closed, or
                            ' changed, before the new row is written.
                            If Opcao = "CAD_FUN_ALT_FUNCAO" Or Opcao = "CAD_FUN_ALT_CC" Or Opcao = "CAD_FUN_ALT_LT" Or Opcao = "EVENTOS_SALARIO_IND" Or Opcao = "CAD_FUN_ALT_CONTRATOEXPERIENCIA" Then

                                Acesso_TabREG = 0

                                ' The lookup's op1 and op2 are 1/1 for job, 1/11 for cost centre,
                                ' 1/21 for workplace, 5/1 for salary and 1/167 for the contract.
                                wwsNew(91) = "1"
                                If Opcao = "CAD_FUN_ALT_FUNCAO" Then wwsNew(92) = "1"
                                If Opcao = "CAD_FUN_ALT_CC" Then wwsNew(92) = "11"
                                If Opcao = "CAD_FUN_ALT_CONTRATOEXPERIENCIA" Then
                                    ' p1's 1217, set below for an earlier employee's contract, is not his.
                                    p1 = 0
                                    wwsNew(91) = "1"
                                    wwsNew(92) = "167"
                                    wTabReg_OP1 = "1"
                                    wTabReg_OP2 = "167"
                                End If
                                If Opcao = "CAD_FUN_ALT_LT" Then wwsNew(92) = "21"
                                If Opcao = "EVENTOS_SALARIO_IND" Then wwsNew(91) = "5" : wwsNew(92) = "1"
                                ' Rows come back newest first by data1i. The contract takes the
                                ' first row; the other options take the first row whose data1f is
                                ' 0, meaning the one still open.
                                Leitura_TabREG(Acesso_TabCAD, wwsNew(91), wwsNew(92), "", "", "", "", "", "", "", "", "", "data1i DESC")
                                If xTabREG.Rows.Count > 0 Then
                                    For wIndice = 0 To xTabREG.Rows.Count - 1
                                        xRow_REG = xTabREG.Rows(wIndice)
                                        If Opcao = "CAD_FUN_ALT_CONTRATOEXPERIENCIA" Then
                                            Acesso_TabREG = xRow_REG("acesso")
                                            Exit For
                                        End If
                                        If Val(xRow_REG("data1f")) = 0 Then
                                            Acesso_TabREG = xRow_REG("acesso")
                                            Exit For
                                        End If
                                    Next wIndice
                                End If
                                ' Acesso_TabREG = 0 means no row was found. Then nothing is
                                ' closed, and a new row is inserted instead.
                                If Acesso_TabREG > 0 Then
                                    ' For a probation contract, a day count of 0 deletes the
                                    ' contract row; any other count changes its dates and queues a
                                    ' 2206 (2306 for categories above 700) right here. The flag is
                                    ' then cleared and p1 set to 1217, so the general eSocial step
                                    ' below does not queue the same event again; both are for this
                                    ' employee only.
                                    If Opcao = "CAD_FUN_ALT_CONTRATOEXPERIENCIA" Then
                                        If Val(txtNovo.Text) = 0 Then
                                            SQLTEXTO = "DELETE FROM tabreg WHERE acesso = " & Str(Acesso_TabREG)
                                            ww1s = "Contrato de Experiencia APAGADO  Funcionário: " & Mid(FrmFun5x.ListDados.Text, 36, 32)
                                            ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")
                                        Else
                                            ' Runs before xRow_CAD's category is read to choose
                                            ' between 2206 and 2306.
                                            Leitura_TABCAD_1REG(xRow_REG("registro"))

                                            eSocial_Flag1 = "2206"
                                            If xRow_CAD("esocial_tab01_categoria") > 700 Then
                                                eSocial_Flag1 = "2306"
                                            End If
                                            ZeroAntes(xRow_CAD("registro"), 6)
                                            wwsNew(12) = CampoZero
                                            wwsNew(20) = eSocial_Flag1 & "=" & wwsNew(12) & "=" & Date.Now
                                            Preenche_eSocial_ID_Inicial("2206", wwsNew(12))
                                            Gravacao_TabeSocial(wwsNew(1), "0", eSocial_Flag1, xRow_CAD("registro"), Str(nOS), "I=" & DataEs & "=" & RTrim(Mid(Date.Now, 12, 2) & Mid(Date.Now, 15, 2)), "0")
                                            eSocial_Flag1 = ""
                                            p1 = 1217

                                            ' With ref2 at 0 the contract has had no extension
                                            ' yet. The extension ends N days after data1f, where N
                                            ' is txtNovo, and ref2 keeps N. Data_Juliana leaves
                                            ' the day number of data1f in ww1(0), so with day
                                            ' number D and N = 30 the new data2f is the date of D
                                            ' + 30.
                                            If xRow_REG("ref2") = 0 Then
                                                wwsNew(21) = xRow_REG("data1f")
                                                ww1(21) = Val(txtNovo.Text)
                                                ww1(22) = Val(txtNovo.Text)
                                                Data_Juliana(wwsNew(21), "I")
                                                ww1(21) = ww1(0) + ww1(21)
                                                Data_Juliana_Inversa(ww1(21))
                                                ' Data_Juliana_Inversa leaves the date in wd as
                                                ' DDMMYYYY, and it is reversed to YYYYMMDD here.
                                                CampoNumero = Mid(wd, 5, 4) & Mid(wd, 3, 2) & Mid(wd, 1, 2)
                                                SQLTEXTO = "UPDATE tabreg SET data2f = '" & CampoNumero & "' ,  ref2 = " & Str(ww1(22)) & " , OS = " & Str(nOS) & " WHERE acesso = " & Str(Acesso_TabREG)
                                            Else
                                                ' With ref2 already set, the contract is reset to a
                                                ' single period: data1f becomes data1i + N - 1, so
                                                ' that N = 45 covers 45 days counting the first.
                                                ' ref1 takes N, and ref2 and data2f are cleared.
                                                wwsNew(21) = xRow_REG("data1i")
                                                ww1(21) = Val(txtNovo.Text)
                                                ww1(22) = Val(txtNovo.Text)
                                                Data_Juliana(wwsNew(21), "I")
                                                ww1(21) = ww1(0) + ww1(21) - 1
                                                Data_Juliana_Inversa(ww1(21))
                                                CampoNumero = Mid(wd, 5, 4) & Mid(wd, 3, 2) & Mid(wd, 1, 2)
                                                SQLTEXTO = "UPDATE tabreg SET data1f = '" & CampoNumero & "' ,  ref1 = " & Str(ww1(22)) & " ,  ref2 = " & Str(0) & " ,  data2f = " & Str(0) & " , OS = " & Str(nOS) & " WHERE acesso = " & Str(Acesso_TabREG)
                                            End If
                                        End If
                                    Else
                                        ' Other options close the open row with the change date
                                        ' from lblData2, reversed to YYYYMMDD, and stamp nOS.
                                        SQLTEXTO = "UPDATE tabreg SET data1f = '" & Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2) & "' , OS = " & Str(nOS) & " WHERE acesso = " & Str(Acesso_TabREG)
                                    End If
                                    ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")
                                End If

                            End If

                            ' An existing contract was already changed or deleted above, so no new
                            ' row is added for it.
                            If Opcao = "CAD_FUN_ALT_CONTRATOEXPERIENCIA" And Acesso_TabREG > 0 Then
                            Else
                                ' Defaults for the new history row. The change date becomes
                                ' data1i, the other dates and refs are zero, and nOS is stamped.
                                ' The option blocks below override single fields.
                                wTabReg_data1i = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
                                wTabReg_data2i = "0"
                                wTabReg_data1f = "0"
                                wTabReg_data2f = "0"
                                wTabReg_Ref1 = 0
                                wTabReg_Ref2 = 0
                                wTabReg_Ref3 = 0
                                wTabReg_Motivo = 0
                                wTabReg_campotxt16 = "0"
                                wTabReg_campotxt24 = "0"
                                wTabReg_OS = nOS
                                wTabReg_Comentario = ""

                                If Opcao = "CAD_FUN_ALT_ADIANTA" Then
                                    wTabReg_Ref1 = Val(wGuardaDadoAnterior)
                                    wTabReg_Ref2 = Val(wGuardaDadoNovo)
                                End If

                                If Opcao = "CAD_FUN_ALT_CATEGORIA" Then
                                    wTabReg_Ref1 = Val(wGuardaDadoAnterior)
                                    wTabReg_Ref2 = Val(wGuardaDadoNovo)
                                End If

                                ' Filial, cost centre and salary type keep old and new values as
                                ' text in campotxt16 and campotxt24, because they are not plain
                                ' numbers.
                                If Opcao = "CAD_FUN_ALT_FILIAL" Or Opcao = "CAD_FUN_ALT_CC" Then
                                    wTabReg_Ref1 = 0
                                    wTabReg_Ref2 = 0
                                    wTabReg_campotxt16 = wGuardaDadoAnterior
                                    wTabReg_campotxt24 = wGuardaDadoNovo
                                End If

                                ' A new contract starts on the admission date and ends N - 1 days
                                ' later, so N = 90 ends on admission day number + 89.
                                If Opcao = "CAD_FUN_ALT_CONTRATOEXPERIENCIA" Then
                                    wwsNew(21) = xRow("dataadmissao")
                                    wTabReg_data1i = xRow("dataadmissao")
                                    ww1(21) = Val(txtNovo.Text)
                                    wTabReg_Ref1 = ww1(21)
                                    Data_Juliana(wwsNew(21), "I")
                                    ww1(21) = ww1(0) + ww1(21) - 1
                                    Data_Juliana_Inversa(ww1(21))
                                    wTabReg_data1f = Mid(wd, 5, 4) & Mid(wd, 3, 2) & Mid(wd, 1, 2)
                                End If

                                If Opcao = "CAD_FUN_ALT_LT" Or Opcao = "CAD_FUN_ALT_FUNCAO" Or Opcao = "CAD_FUN_ALT_AGENTENOCIVO" Or
                        Opcao = "CAD_FUN_ALT_SINDICATO" Or Opcao = "CAD_FUN_ALT_HORARIO" Then
                                    wTabReg_Ref1 = Val(wGuardaDadoAnterior)
                                    wTabReg_Ref2 = Val(wGuardaDadoNovo)
                                End If

                                If Opcao = "CAD_FUN_ALT_INS" Or Opcao = "CAD_FUN_ALT_PER" Or Opcao = "CAD_FUN_ALT_RISCOVIDA" Then
                                    wTabReg_Ref1 = Val(wGuardaDadoAnterior)
                                    wTabReg_Ref2 = Val(wGuardaDadoNovo)
                                End If

                                If Opcao = "CAD_FUN_ALT_TIPOSALARIO" Then
                                    wTabReg_Ref1 = 0
                                    wTabReg_Ref2 = 0
                                    wTabReg_campotxt16 = wGuardaDadoAnterior
                                    wTabReg_campotxt24 = wGuardaDadoNovo
                                End If

                                If Opcao = "CAD_FUN_ALT_HORASTRABMES" Or Opcao = "CAD_FUN_ALT_HORASTRABSEMANA" Then
                                    wTabReg_Ref1 = Val(wGuardaDadoAnterior)
                                    wTabReg_Ref2 = Val(wGuardaDadoNovo)
                                End If

                                If Opcao = "EVENTOS_ADVERTENCIAS_INFORMAR" Then
                                    wTabReg_Comentario = txtNovo.Text
                                End If

                                If Opcao = "EVENTUAIS_ESTABILIDADE_INCLUIR" Then
                                    wTabReg_Motivo = Val(Mid(lblNova2.Text, 1, 1))
                                    wTabReg_Comentario = txtNovo.Text
                                    wTabReg_OP1 = 103
                                    wTabReg_OP2 = 1
                                    wTabReg_Ref1 = 0
                                    wTabReg_Ref2 = 0
                                    wTabReg_campotxt16 = ""
                                    wTabReg_campotxt24 = ""
                                End If

                                If Opcao = "EVENTOS_SUSPENSOES_INFORMAR" Then
                                    ' A suspension of N days (lblData22) ends N - 1 days after
                                    ' data1i, so 3 days run from day D to D + 2. The return date
                                    ' is taken from lblNova2 columns 18-27, and ref1 keeps N.
                                    Data_Xdias_Data(wTabReg_data1i, Val(FrmFun5x.lblData22.Text) - 1, "I")
                                    wTabReg_data1f = wd
                                    Texto_Numero(Mid(FrmFun5x.lblNova2.Text, 18, 10))
                                    wTabReg_data2i = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
                                    wTabReg_Ref1 = Val(FrmFun5x.lblData22.Text)
                                    wTabReg_Comentario = txtNovo.Text
                                End If

                                ' Salary rows keep the old salary in ref1, the new one in ref2 and
                                ' the motive code from lblNova2. An initial salary instead takes
                                ' the fixed data1i with ref1 and motive at 0.
                                If Opcao = "EVENTOS_SALARIO_IND" Or Opcao = "EVENTOS_SALARIO_FICHAREG" Then
                                    wTabReg_campotxt16 = ""
                                    wTabReg_campotxt24 = ""
                                    wTabReg_Ref1 = Val(wGuardaDadoAnterior)
                                    wTabReg_Ref2 = Val(wGuardaDadoNovo)
                                    wTabReg_Motivo = Val(Mid(FrmFun5x.lblNova2.Text, 1, 6))
                                    If chkSalarioInicial.Checked = True Then
                                        wTabReg_data1i = "11110101"
                                        wTabReg_Motivo = Val("0")
                                        wTabReg_Ref1 = 0
                                    End If
                                    Covid_Aumento_Salario(wGuardaDadoNovo)
                                End If

                                ' Absences use op1 21. A checked chkFun5a sets today as data2i.
                                ' chkFun5b chooses between op2 1 with no motive and op2 2 with the
                                ' motive from lblNova2.
                                If Opcao = "EVENTOS_FALTAS_INFORMAR" Then
                                    wTabReg_OP1 = 21
                                    If FrmFun5x.chkFun5a.Checked = True Then
                                        wTabReg_data2i = HojeInvertido
                                    End If
                                    If FrmFun5x.chkFun5b.Checked = False Then
                                        wTabReg_Motivo = 0
                                        wTabReg_OP2 = 1
                                    Else
                                        wTabReg_Motivo = Val(Mid(FrmFun5x.lblNova2.Text, 1, 6))
                                        wTabReg_OP2 = 2
                                    End If
                                End If

                                If Opcao = "EVENTOS_FALTAS_INFORMAR" Then

                                    ' One absence row is inserted, and one log line written, for
                                    ' each date in ListDados (columns 1-10, reversed to YYYYMMDD).
                                    For wIndice = 0 To FrmFun5x.ListDados.Items.Count - 1
                                        FrmFun5x.ListDados.SelectedIndex = wIndice
                                        Texto_Numero(Mid(FrmFun5x.ListDados.Text, 1, 10))
                                        wTabReg_data1i = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
                                        SQLTEXTO = "INSERT INTO tabreg (empresa, datagravacao, horagravacao, usuario, registro, folha, op1, op2, data1i, data1f, data2i, data2f, ref1, ref2, ref3, campotxt16, campotxt24, motivo, os, comentario, esocial_lote, esocial_recibo) VALUES "
                                        SQLTEXTO = SQLTEXTO & "('" & Str(wTabReg_Empresa) & "','" & HojeInvertido & "','" & wTabReg_Hora & "','" & Str(AcessoFixo_TabUSU) & "','" & Str(wTabReg_Registro) & "','" & Mid(FolhaUSU_DataI, 1, 6) & "','" & Str(wTabReg_OP1) & "','" & Str(wTabReg_OP2) & "','" & wTabReg_data1i & "','" & wTabReg_data1f & "','" & wTabReg_data2i & "','" & wTabReg_data2f & "','" & Str(wTabReg_Ref1) & "','" & Str(wTabReg_Ref2) & "','" & Str(wTabReg_Ref3) & "','" & Replace(wTabReg_campotxt16, "'", "''") & "','" & Replace(wTabReg_campotxt24, "'", "''") & "','" & Str(wTabReg_Motivo) & "','" & Str(wTabReg_OS) & "','" & Replace(wTabReg_Comentario, "'", "''") & "','" & wTabReg_esocial_lote & "','" & wTabReg_esocial_recibo & "')"
                                        ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")
                                        Gravacao_LOG(wwTimer3x, wRegistro, "Falta em " & Mid(FrmFun5x.ListDados.Text, 1, 10))
                                    Next wIndice

                                Else
                                    wTabReg_Ref3 = 0
                                    ' ref3 keeps the 1217 marker, so ficha-de-registro and
                                    ' initial-salary rows can be told apart from other rows.
                                    If p1 = 1217 Then wTabReg_Ref3 = p1
                                    SQLTEXTO = "INSERT INTO tabreg (empresa, datagravacao, horagravacao, usuario, registro, folha, op1, op2, data1i, data1f, data2i, data2f, ref1, ref2, ref3, campotxt16, campotxt24, motivo, os, comentario, esocial_lote, esocial_recibo) VALUES "
                                    SQLTEXTO = SQLTEXTO & "('" & Str(wTabReg_Empresa) & "','" & HojeInvertido & "','" & wTabReg_Hora & "','" & Str(AcessoFixo_TabUSU) & "','" & Str(wTabReg_Registro) & "','" & Mid(FolhaUSU_DataI, 1, 6) & "','" & Str(wTabReg_OP1) & "','" & Str(wTabReg_OP2) & "','" & wTabReg_data1i & "','" & wTabReg_data1f & "','" & wTabReg_data2i & "','" & wTabReg_data2f & "','" & Str(wTabReg_Ref1) & "','" & Str(wTabReg_Ref2) & "','" & Str(wTabReg_Ref3) & "','" & Replace(wTabReg_campotxt16, "'", "''") & "','" & Replace(wTabReg_campotxt24, "'", "''") & "','" & Str(wTabReg_Motivo) & "','" & Str(wTabReg_OS) & "','" & Replace(wTabReg_Comentario, "'", "''") & "','" & wTabReg_esocial_lote & "','" & wTabReg_esocial_recibo & "')"
                                    ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")
                                End If
                            End If

                        End If
                    Else
                        MsgBox("ERRO AVISAR A SUPORTEX", vbCritical, "suporte@empresa.example")
                    End If

                    ' These OP1/OP2 pairs (job, salary, workplace, schedule, union, cost centre,
                    ' branch) raise the 2206 flag for each employee, as it is cleared once queued.
                    If wTabReg_OP1 = 1 And wTabReg_OP2 = 1 Then eSocial_Flag1 = "2206"
                    If wTabReg_OP1 = 5 Then eSocial_Flag1 = "2206"
                    If wTabReg_OP1 = 1 And wTabReg_OP2 = 21 Then eSocial_Flag1 = "2206"
                    If wTabReg_OP1 = 1 And wTabReg_OP2 = 101 Then eSocial_Flag1 = "2206"
                    If wTabReg_OP1 = 1 And wTabReg_OP2 = 71 Then eSocial_Flag1 = "2206"
                    If wTabReg_OP1 = 1 And wTabReg_OP2 = 11 Then eSocial_Flag1 = "2206"
                    If wTabReg_OP1 = 1 And wTabReg_OP2 = 111 Then eSocial_Flag1 = "2206"

                    ' para esocial

                    If eSocial_Flag1 <> "" And p1 <> 1217 Then
                        ' An event is queued only when this check leaves ERRO other than "OK".
                        ' ERRO is cleared afterwards, so the result does not reach the next
                        ' employee or the validation test.
                        Verifica_eSocial_Remessa_Existe(eSocial_Flag1, xRow_CAD("registro"), "", "", 0, 1)
                        If ERRO <> "OK" Then
                            ' Employees whose category is above 700 get code 2306 instead of the
                            ' flag set above.
                            If xRow_CAD("esocial_tab01_categoria") > 700 Then eSocial_Flag1 = "2306"
                            ' ZeroAntes leaves the registration 6 wide in CampoZero, and that
                            ' value identifies the employee in the eSocial ID and in wwsNew(20).
                            ZeroAntes(xRow_CAD("registro"), 6)
                            wwsNew(12) = CampoZero
                            wwsNew(20) = eSocial_Flag1 & "=" & wwsNew(12) & "=" & Date.Now
                            Preenche_eSocial_ID_Inicial(eSocial_Flag1, wwsNew(12))
                            Gravacao_TabeSocial(wwsNew(1), "0", eSocial_Flag1, xRow_CAD("registro"), Str(nOS), "I=" & DataEs & "=" & RTrim(Mid(Date.Now, 12, 2) & Mid(Date.Now, 15, 2)), "0")
                            eSocial_Flag1 = ""
                            ' A job or workplace change also queues a 2240 event when the employee
                            ' has a tabreg row with op1 301 and op2 10. It uses the newest such
                            ' row by acesso and that row's os, and tells the user.
                            If Opcao = "CAD_FUN_ALT_FUNCAO" Or Opcao = "CAD_FUN_ALT_LT" Then
                                Leitura_TabREG(xRow_CAD("registro"), "301", "10", "", "", "", "", "", "", "", "", "", "acesso DESC")
                                If xTabREG.Rows.Count > 0 Then
                                    xRow_REG = xTabREG.Rows(0)
                                    eSocial_Flag1 = "2240"
                                    ZeroAntes(xRow_CAD("registro"), 6)
                                    wwsNew(12) = CampoZero
                                    wwsNew(20) = eSocial_Flag1 & "=" & wwsNew(12) & "=" & Date.Now
                                    Preenche_eSocial_ID_Inicial(eSocial_Flag1, wwsNew(12))
                                    Gravacao_TabeSocial(wwsNew(1), "0", eSocial_Flag1, xRow_CAD("registro"), xRow_REG("os"), "I=" & DataEs & "=" & RTrim(Mid(Date.Now, 12, 2) & Mid(Date.Now, 15, 2)), "0")
                                    eSocial_Flag1 = ""
                                    MsgBox("Gravamos eSocial s2240 porque essa alteração" & vbNewLine &
                                "pode implicar em alteração de Agente Nocivo", vbInformation, "Mensagem 14523: ATENÇÃO - Remeta para eSocial")
                                End If
                            End If
                        End If
                        ERRO = ""
                    End If

                    ' Absences already wrote their log lines per date, so they are left out here.
                    If Opcao <> "EVENTOS_FALTAS_INFORMAR" Then

                        ' PONTUA writes two-decimal text into wwsNew(1), so each result is copied
                        ' before the next call. A previous value of 20 is logged as the PONTUA
                        ' text of 20 followed by "%".
                        If Opcao = "CAD_FUN_ALT_INS" Or Opcao = "CAD_FUN_ALT_PER" Or Opcao = "CAD_FUN_ALT_RISCOVIDA" Then
                            PONTUA(Val(wGuardaDadoAnterior), 2)
                            wGuardaDadoAnterior = wwsNew(1) & "%"
                            PONTUA(Val(wGuardaDadoNovo), 2)
                            wGuardaDadoNovo = wwsNew(1) & "%"
                        End If
                        If Opcao = "CAD_FUN_ALT_ADIANTA" Then
                            wGuardaDadoAnterior = wGuardaDadoAnterior & "%"
                            wGuardaDadoNovo = wGuardaDadoNovo & "%"
                        End If
                        ' Salaries are logged as "R$ " followed by the PONTUA text.
                        If Opcao = "EVENTOS_SALARIO_IND" Or Opcao = "EVENTOS_SALARIO_FICHAREG" Then
                            PONTUA(Val(wGuardaDadoAnterior), 2)
                            wGuardaDadoAnterior = "R$ " & wwsNew(1)
                            PONTUA(Val(wGuardaDadoNovo), 2)
                            wGuardaDadoNovo = "R$ " & wwsNew(1)
                        End If

                        If Opcao = "EVENTOS_ADVERTENCIAS_INFORMAR" Then
                            Gravacao_LOG(wwTimer3x, wRegistro, "Registro de Advertencia")
                        ElseIf Opcao = "EVENTOS_SUSPENSOES_INFORMAR" Then
                            ' Suspension start, end and return dates are turned into display dates
                            ' for the log.
                            BarraData(wTabReg_data1i, "I")
                            wwsNew(11) = wd
                            BarraData(wTabReg_data1f, "I")
                            wwsNew(12) = wd
                            BarraData(wTabReg_data2i, "I")
                            wwsNew(13) = wd
                            Gravacao_LOG(wwTimer3x, wRegistro, "Registro de Suspensão - Periodo: " & wwsNew(11) & " a " & wwsNew(12) & " com Retorno em " & wwsNew(13))
                        ElseIf Opcao = "EVENTUAIS_ESTABILIDADE_INCLUIR" Then
                            BarraData(wTabReg_data1i, "I")
                            Gravacao_LOG(wwTimer3x, wRegistro, "Registro de Estabilidade a partir de " & wd & "  motivo: " & lblNova2.Text)
                        ElseIf Opcao = "CAD_FUN_ALT_CONTRATOEXPERIENCIA" Then
                            ' The end date computed for the contract (ww1(21), its day number, in
                            ' each of the three paths above).
                            Data_Juliana_Inversa(ww1(21))
                            BarraData(wd, "N")
                            ' A day count of 0 means the contract row was deleted, and the log
                            ' says so instead of giving an end date.
                            If Val(txtNovo.Text) = 0 Then
                                Gravacao_LOG(wwTimer3x, wRegistro, "Contrato Experiencia foi Excluido")
                            Else
                                Gravacao_LOG(wwTimer3x, wRegistro, "Contrato Experiencia:" & txtNovo.Text & " dias até " & wd)
                            End If
                        ElseIf Mid(Opcao, 1, 17) = "CAD_FUN_ALT_PLANO" And wwTimer3x = "1-2-4-P-2" Then
                            BarraData(FolhaCALC_DataF, "I")
                            Gravacao_LOG(wwTimer3x, 0, "Parando Planos de Saude com Data" & wd & "  Ordem Serviço: " & Str(nOS))
                        Else
                            wwsNew(1) = ""
                            If p1 = 1217 Then wwsNew(1) = " - Apenas para Ficha de Registro"
                            If Opcao = "EVENTOS_SALARIO_IND" Then wwsNew(1) = wwsNew(1) & " - Salario Inicial"
                            ' Generic log line: column label, old and new values, the change date
                            ' as shown in lblData2, and the ficha-de-registro or initial-salary
                            ' suffix.
                            Gravacao_LOG(wwTimer3x, wRegistro, "Alteracao de " & wGuardaCampo & ": " & RTrim(wGuardaDadoAnterior) & " para " & RTrim(wGuardaDadoNovo) & " em " & lblData2.Text & wwsNew(1))
                        End If
                    End If
                End If

            Next z
        End If

        ' Closes the progress message of the general path. The early-exit paths close theirs at
        ' the end.
        Frm200_Mensagem2()

Segue_Teste_Final2:

        ' Clearing the marker stops 1217 from reaching the next save.
        p1 = 0
        ' txtNovo and lblData2 are kept before the form is cleared, because the warning printout
        ' at 942 uses them; so is the motive of a salary change, which FrmFUN1 puts back for the
        ' next employee.
        wwsNew(31) = FrmFun5x.txtNovo.Text
        wwsNew(41) = FrmFun5x.lblData2.Text
        If Opcao = "EVENTOS_SALARIO_IND" Or Opcao = "EVENTOS_SALARIO_FICHAREG" Or Opcao = "EVENTOS_SALARIO_VALOR_VALOR" Then wwsNew(10) = FrmFun5x.lblNova2.Text
        FrmFun5x.ListREG.Items.Clear()
        FrmFun5x.ListDados.Items.Clear()
        FrmFun5x.txtNovo.Text = ""
        FrmFun5x.lblNova2.Text = ""
        FrmFun5x.lblData2.Text = ""

        ' Warnings can be printed right away from the saved date and text. The form is then
        ' hidden, and the jump skips the navigation below, so neither FrmFun1 nor Frm200 is
        ' reopened.
        If Opcao = "EVENTOS_ADVERTENCIAS_INFORMAR" Then
            Resposta = MsgBox("Registro(s) de Advertencia Gravado(s).", vbQuestion + vbYesNo, "Mensagem 10107:  Deseja Imprimir a(s) Advertencia(s) agora?")
            If Resposta = vbYes Then
                ELmLinhas = 0
                Imprimir_Advertencia(wwsNew(41), wwsNew(31))
            End If
            Timer1x = 0
            Timer2x = 0
            Timer3x = 0
            FrmFun5x.Hide()

            GoTo Saida_Segue_Teste_Final

        End If

        ' Salary changes return to FrmFun1 with an empty registration field, ready for the next
        ' employee.
        If Opcao = "EVENTOS_SALARIO_IND" Or Opcao = "EVENTOS_SALARIO_FICHAREG" Then
            FrmFun1x.TxtRegistro.Text = ""
            FrmFun1x.Visible = True
            FrmFun1x.TxtRegistro.Focus()

        ElseIf Opcao = "EVENTOS_SALARIO_VALOR_VALOR" Then
        ElseIf Opcao = "NF_TOMADOR" Then
            ' The invoice option returns to the list form.
            FrmListx.Visible = True
            FrmListx.Focus()
        Else
            ' All other options hide the initial-salary checkbox and go back through Load_Frm200.
            FrmFun5x.chkSalarioInicial.Visible = False
            Load_Frm200()
        End If

        ' The three timer counters are cleared whenever the form closes.
        Timer1x = 0
        Timer2x = 0
        Timer3x = 0
        FrmFun5x.Hide()

Saida_Segue_Teste_Final:
        ' Unticks the initial-salary box so the next salary entry does not start with it checked.
        If Opcao = "EVENTOS_SALARIO_IND" And FrmFun5x.chkSalarioInicial.Checked = True Then
            FrmFun5x.chkSalarioInicial.Checked = False
        End If

        ' Closes the wait message on every path, including the early exits that skipped the
        ' earlier Frm200_Mensagem2 call.
        Frm200_Mensagem2()

    End Sub

End Class
