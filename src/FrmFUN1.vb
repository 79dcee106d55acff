''' <summary>
''' Lets the user pick one employee from tabcad by registro, by an 11-character cpf or pis, or by
''' the start of the name, and then sends that employee to the follow-up screen named by the shared
''' Opcao value or by the top entry of the Opcao1/ELop screen stack. The Enter handler on
''' TxtRegistro builds and runs the query. A single hit rewrites the box as zero-padded registro,
''' demission flag and name, and sets Resposta to 10201; several hits fill ListRegistro for a
''' choice. Timer1_Tick polls Resposta, clears it so each hit is handled once, reloads the employee
''' from the first eight characters of the box, and runs every block whose Opcao or stack test
''' matches. The blocks reach other forms only through shared globals such as mParaForm,
''' mselREG/ELselREG, wwsNew and xRow_CAD, so those must be filled before a target form is loaded or
''' shown.
''' </summary>
Public Class FrmFUN1

    ''' <summary>
    ''' Runs on every focus of the box and may prefill it with the only employee in the cadastre.
    ''' Acesso_TabCAD and ELselREG are cleared first, so a registro or selection count left by an
    ''' earlier lookup does not carry into this one.
    ''' </summary>
    Private Sub TxtRegistro_GotFocus(sender As Object, e As EventArgs) Handles TxtRegistro.GotFocus


        Acesso_TabCAD = 0
        ELselREG = 0
        ' QtdReg1_CAD works as a cache where 0 means "not known yet". The whole tabcad is read,
        ' but the count and text are stored only when exactly one row exists. With zero or several
        ' employees the value stays 0, so the full read repeats on every focus of the box.
        If QtdReg1_CAD = 0 Then
            SQLTEXTO = "SELECT * FROM tabcad ORDER BY registro"
            Call Leitura_TABCAD()
            If xTabCAD.Rows.Count = 1 Then
                QtdReg1_CAD = 1
                xRow_CAD = xTabCAD.Rows(0)
                ' Padding to 8 digits keeps the registro in the first eight characters of the
                ' cached text, which later steps read back with Val(Mid(text, 1, 8)); registro 42
                ' becomes 00000042, giving "00000042 - NAME".
                Call ZeroAntes(xRow_CAD("registro"), 8)
                QtdReg1_CAD_Texto = CampoZero + " - " + xRow_CAD("nome")
            End If
        Else
            ' Once the cache is set, the count is refreshed from whatever xTabCAD holds now, which
            ' is the result of the most recent query that filled it. That result need not be the
            ' full table, so a later one-row search also leads to the prefill below.
            QtdReg1_CAD = xTabCAD.Rows.Count
        End If
        ' Only the single-employee case writes the cached text into the box, so the user can
        ' confirm it with Enter; in every other case the box keeps what it had.
        If QtdReg1_CAD = 1 Then
            FrmFun1x.TxtRegistro.Text = QtdReg1_CAD_Texto

        End If
        ' The colours are set back to black on white on each focus, so any highlight another
        ' routine put on the box does not remain while typing.
        TxtRegistro.BackColor = Color.White
        TxtRegistro.ForeColor = Color.Black

    End Sub


    ''' <summary>
    ''' Escape leaves the form; Enter turns the typed text into one of three tabcad queries and runs
    ''' it. On a single hit the handler does not dispatch anything itself: it rewrites the box and
    ''' signals Timer1_Tick through Resposta = 10201. Several hits open ListRegistro instead, and no
    ''' hit shows a message and keeps the focus in the box.
    ''' </summary>
    Private Sub TxtRegistro_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtRegistro.KeyPress

        '-------------------------------------------------------------------------------
        '       KEYPRESS = 27 == ESC : VOLTAR, EXCETO SE FOR CADASTROS
        '-------------------------------------------------------------------------------

        If e.KeyChar = Chr(27) Then
            ' The box is emptied on Escape, so reopening the form does not resubmit the old entry.
            TxtRegistro.Text = ""
            ' These three screens push their name on the Opcao1 stack before opening this form, so
            ' leaving by Escape pops that entry by decrementing ELop. Stack entries pushed by any
            ' other caller are left in place.
            If Opcao1(ELop) = "FRM400" Or Opcao1(ELop) = "FRMREGSEL-CONSERVA" Or Opcao1(ELop) = "FRMREGSEL-LIMPA" Then
                ELop = ELop - 1
            End If
            ' The form is hidden rather than closed, so its controls and their contents remain
            ' available to the next caller.
            FrmFun1x.Hide()
            ' Frm200 is reloaded only when BotaoVOLTAR names it; otherwise the form just hides and
            ' the window behind it keeps control.
            If BotaoVOLTAR = "FRM200" Then
                Call Load_Frm200()
            End If
            Exit Sub
        End If
        '-------------------------------------------------------------------------------
        '       KEYPRESS = 13 == ENTER : Registro ou Nome
        '-------------------------------------------------------------------------------
        If e.KeyChar = Chr(13) Then
            ' RTrim drops trailing spaces, so the 11-character test below counts only what was
            ' typed. Leading spaces are kept and do change the length.
            w1s = RTrim(TxtRegistro.Text)


            ' ERRO starts as "E", and each of the three query branches resets it to empty. The
            ' result check further down therefore runs only after a query string has been built.
            ERRO = "E"
            Acesso_TabCAD = 0
            ' An entry of exactly 11 characters is taken as a cpf or pis number, and both columns
            ' are searched with the same text. Single quotes are doubled so a typed apostrophe
            ' stays inside the SQL literal. A 10- or 12-character entry falls through to the
            ' registro and name rules instead.
            If Len(w1s) = 11 Then
                SQLTEXTO = "SELECT * FROM tabcad "
                SQLTEXTO += "WHERE cpf = '" & Replace(w1s, "'", "''") & "' OR pis = '" & Replace(w1s, "'", "''") & "'"
                SQLTEXTO += " ORDER BY registro"
                ERRO = ""
            Else
                ' Val reads only the leading digits of the first eight characters: "42" and
                ' "00000042 - D - ANA" both give 42, while "ANA" gives 0 and leads to the name
                ' search. The value is also stored as the single selected registro in mselREG(1)
                ' before the query runs.
                Acesso_TabCAD = Val(Mid(TxtRegistro.Text, 1, 8))
                ELselREG = 1
                mselREG(ELselREG) = Acesso_TabCAD
                If Acesso_TabCAD > 0 Then
                    w1s = Mid(TxtRegistro.Text, 1, 8)
                    SQLTEXTO = "SELECT * FROM tabcad"
                    ' The registro goes into the SQL unquoted because Acesso_TabCAD is numeric by
                    ' this point and known to be greater than zero.
                    SQLTEXTO += " WHERE registro = " & Acesso_TabCAD
                    SQLTEXTO += " ORDER BY registro"
                    ERRO = ""
                Else
                    ' The trailing % makes the typed text a name prefix, so "ANA" finds every name
                    ' that starts with ANA; these results are ordered by nome rather than by
                    ' registro.
                    w1s = RTrim(w1s) & "%"
                    SQLTEXTO = "SELECT * FROM tabcad"
                    SQLTEXTO += " WHERE nome LIKE '" & Replace(w1s, "'", "''") & "'"
                    SQLTEXTO += " ORDER BY nome"
                    ERRO = ""
                End If
            End If


            Resposta = 0
            ' The rows are read back below through xTabCAD, the table that the later steps of this
            ' handler inspect after this call.
            Call ACCESS_DATASET(SQLTEXTO, "tabcad", "FOLHAnnn")
            If ERRO = "" Then
                If xTabCAD.Rows.Count = 1 Then
                    ' 10201 is the hand-off code that Timer1_Tick polls for. The follow-up work
                    ' for the chosen Opcao runs on the next tick of the timer, not inside this key
                    ' handler.
                    Resposta = 10201
                    ' This is read before the box is rewritten, so for a name or cpf search it is
                    ' 0. Timer1_Tick parses the registro again from the rewritten text, which by
                    ' then starts with the padded registro.
                    Acesso_TabCAD = Val(Mid(TxtRegistro.Text, 1, 8))
                    xRow_CAD = xTabCAD.Rows(0)
                    ELselREG = 1
                    ' mselREG(1) is overwritten with the registro that was found, replacing the 0
                    ' stored earlier for a name or cpf search.
                    mselREG(ELselREG) = xRow_CAD("registro")
                    ZeroAntes(xRow_CAD("registro"), 8)
                    ww1s = " "
                    ' The middle flag is "D" only when situacao is D and the first six characters
                    ' of datademissao, taken as a number, are not greater than FolhaUSU. A
                    ' dismissal recorded for a later folha still shows a blank flag.
                    If xRow_CAD("situacao") = "D" Then
                        If Val(Mid(xRow_CAD("datademissao"), 1, 6)) <= FolhaUSU Then
                            ww1s = "D"
                        End If
                    End If
                    ' The result has the form "00000042 - D - NAME", so the first eight characters
                    ' stay parsable by every later Val(Mid(..., 1, 8)) in this form and in
                    ' Timer1_Tick.
                    TxtRegistro.Text = CampoZero + " - " + ww1s + " - " + xRow_CAD.Item("nome")
                Else
                    ' Each row is listed in the same "registro - flag - name" layout as the
                    ' single-hit text. Copying a line back into the box therefore keeps the
                    ' registro in its first eight characters.
                    If xTabCAD.Rows.Count > 1 Then
                        ListRegistro.Items.Clear()
                        For z = 0 To xTabCAD.Rows.Count - 1
                            xRow_CAD = xTabCAD.Rows(z)
                            ZeroAntes(xRow_CAD("registro"), 8)
                            ww1s = " "
                            If xRow_CAD("situacao") = "D" And Val(Mid(xRow_CAD("datademissao"), 1, 6)) <= FolhaUSU Then
                                ww1s = "D"
                            End If
                            ListRegistro.Items.Add(CampoZero + " - " + ww1s + " - " + xRow_CAD.Item("nome"))
                        Next
                        ListRegistro.Visible = True
                        ' Exit Sub leaves Resposta at 0, so Timer1_Tick stays idle while the user
                        ' chooses from the list.
                        ListRegistro.Focus()
                        Exit Sub
                    Else
                        ' With no rows, Resposta stays 0 so the timer does nothing. ERRO is set
                        ' and focus goes back to the box for a new entry.
                        Resposta = 0
                        Call MSGBOX_ROTINA("2001", "")      ' NAO FOI ENCONTRADO FUNCIONARIO ATIVO'
                        ERRO = "E"
                        TxtRegistro.Focus()
                        Exit Sub
                    End If
                End If
            End If

        Else
            ' Letter keys keep the focus in the box; every key, letter or not, is still passed on
            ' to the TextBox as typed.
            If Asc(e.KeyChar) >= 65 And Asc(e.KeyChar) <= 90 Or Asc(e.KeyChar) >= 65 And Asc(e.KeyChar) <= 90 Then
                TxtRegistro.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Key code 46 is the Delete key. It empties the whole box at once instead of removing a single
    ''' character.
    ''' </summary>
    Private Sub TxtRegistro_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtRegistro.KeyDown

        '-------------------------------------------------------------------------------
        '       KEYPRESS = 46 == DELET
        '-------------------------------------------------------------------------------
        If e.KeyCode = 46 Then
            TxtRegistro.Text = ""
        End If

    End Sub
    ''' <summary>
    ''' Handles the list of matches that the Enter search shows when several employees qualify.
    ''' Escape hides the list and returns the focus to the box, leaving the typed text as it was.
    ''' </summary>
    Private Sub ListRegistro_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ListRegistro.KeyPress

        '-------------------------------------------------------------------------------
        '       KEYPRESS = 27 == ESC : VOLTAR
        '-------------------------------------------------------------------------------
        If e.KeyChar = Chr(27) Then
            TxtRegistro.Focus()
            ListRegistro.Visible = False
            Exit Sub
        End If
        '-------------------------------------------------------------------------------
        '       KEYPRESS = 13 == ENTER SELECIONAR FUNCIONARIO
        '-------------------------------------------------------------------------------
        If e.KeyChar = Chr(13) Then
            ' Copies the chosen line and its registro but sets no Resposta, so nothing is
            ' dispatched yet. Pressing Enter in the box again searches by the eight leading
            ' digits, finds one row and then signals Timer1_Tick.
            TxtRegistro.Text = ListRegistro.Text
            Acesso_TabCAD = Val(Mid(ListRegistro.Text, 1, 8))
            ListRegistro.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Polled dispatcher. Resposta 10000 only relabels cmdVoltar; Resposta 10201 starts one pass
    ''' through a long chain of independent If blocks, each keyed on Opcao, on a prefix of it, or on
    ''' the top of the Opcao1 stack. The blocks do not exclude each other: unless a block exits,
    ''' later blocks are still tested. For example, "CAD_FUN_ALT_CC" matches the CAD_FUN_ALT prefix
    ''' block, the cost-centre block and the CAD_FUN demission check, in that order.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

        Dim BuscaRegistro As String = "", x1 As String = "", x2s As String = ""
        Dim q As Long

        If Resposta = 10000 Then
            ' Cleared before acting, so the caption is set once per signal and not on every tick.
            Resposta = 0
            If BotaoVOLTAR = "FRM200" Then
                cmdVoltar.Text = "&Cancelar"
            Else
                cmdVoltar.Text = "&Cancela"
            End If
        End If


        If Resposta = 10201 Then        ' achou 1 funcionario
            ' Resposta is reset before any work, so the dispatch below runs once per successful
            ' search even though the timer keeps firing. The blocks below reuse Resposta for
            ' message-box answers, whose values never equal 10201 or 10000.
            Resposta = 0
            ' The registro comes from the rewritten box text, whose first eight characters are the
            ' zero-padded registro. The employee is then reloaded into xRow_CAD, which most of the
            ' blocks below read.
            Acesso_TabCAD = Val(Mid(TxtRegistro.Text, 1, 8))
            Call Leitura_TABCAD_1REG(Acesso_TabCAD)                ' Le Funcionário pela Matrícula


            '--------------------------------------------------------------------------------------------------------------
            '   EVENTOS ESPECIAIS        EVENTOS ESPECIAIS           EVENTOS ESPECIAIS       EVENTOS ESPECIAIS
            '   2500 -  PROCESSOS TRABALHISTAS
            '--------------------------------------------------------------------------------------------------------------
            '                                       PROCESSOS TRABALHISTAS
            If Opcao = "PROC-TRAB-2500-INCLUIR" Then
                ' The label is emptied first because every employee processed in the loop appends
                ' one line to it.
                FrmES2500X.lblFuncionario.Text = ""
                ' Walks each selected registro from mselREG(1) to mselREG(ELselREG). The progress
                ' bar advances only when more than 50 are selected. Each pass reloads xRow_CAD, so
                ' after the loop it holds the last registro.
                For q = 1 To ELselREG
                    If ELselREG > 50 Then
                        Call Pbar2_Rotina()
                    End If
                    Call Leitura_TABCAD_1REG(mselREG(q))     ' Le Funcionário pela Matrícula

                    ' This call leaves the employee's display line in wwsNew(1), which is cut to
                    ' 45 characters and added to the label further down.
                    Call EvitaDUP_Linha_Matricula_Situacao_Nome("SIM", "N")

                    Call Leitura_TabeSocial("", 2500, xRow_CAD("registro"), "", "", 0, "")        ' 2500 = PROCESSOS TRABALHISTAS -  RECIBO
                    ERRO = ""
                    ' Only the first eSocial row for layout 2500 is checked. A result starting
                    ' with "1.1." marks this registro as already sent; it is reported and skipped
                    ' for this pass.
                    If xTabeSocial.Rows.Count > 0 Then
                        xRow_eSocial = xTabeSocial.Rows(0)
                        If Mid(xRow_eSocial("resultado"), 1, 4) = "1.1." Then
                            MsgBox("Funcionário com Processo JÁ enviado para o eSocial", vbInformation + vbOKOnly, "Mensagem 13771: Processo JÁ no eSocial")
                            ERRO = "E"
                        End If
                    End If

                    If ERRO = "" Then
                        ' For a registro that has not been sent, an existing open process is
                        ' offered for deletion, and the default button of the question is No.
                        Call Leitura_TabREG(xRow_CAD("registro"), 400, "1", "", "", "", "", "", "", "", "", "", "")        ' Le TabReg com Processos Trabalhistas e que esteja Abertos
                        If xTabREG.Rows.Count > 0 Then
                            xRow_REG = xTabREG.Rows(0)
                            Resposta = MsgBox("Processo " + xRow_REG("campotxt24") + vbNewLine +
                                              "JÁ CADASTRADO - Deseja APAGAR?", vbQuestion + vbYesNo + vbDefaultButton2, "Mensagem 13772: Processo JÁ cadastrado")
                            If Resposta = vbYes Then            ' Vai apagar o Processo
                                ' Answering Yes removes the process rows from tabreg first and
                                ' then the tabesocial rows of both layouts, 2500 and 2501, all for
                                ' the same registro.
                                SQLTEXTO = "DELETE FROM tabreg WHERE op1 =" + Str(400) + " AND registro =" + Str(xRow_CAD("registro"))
                                Call ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")
                                SQLTEXTO = "DELETE FROM tabesocial WHERE layout =" + Chr(34) + Str(2500) + Chr(34) + " AND codigo1 =" + Str(xRow_CAD("registro"))
                                Call ACCESS_DATASET(SQLTEXTO, "tabesocial", "FOLHAnnn")
                                SQLTEXTO = "DELETE FROM tabesocial WHERE layout =" + Chr(34) + Str(2501) + Chr(34) + " AND codigo1 =" + Str(xRow_CAD("registro"))
                                Call ACCESS_DATASET(SQLTEXTO, "tabesocial", "FOLHAnnn")

                            End If

                        End If


                        ' Each accepted employee adds one line of at most 45 characters, so the
                        ' 2500 screen lists every employee it will cover.
                        wwsNew(1) = Mid(wwsNew(1), 1, 45)
                        FrmES2500X.lblFuncionario.Text = FrmES2500X.lblFuncionario.Text + wwsNew(1) + vbNewLine
                    End If


                Next
                ' ERRO here holds the outcome for the last registro in the loop, so the process
                ' screen opens when that last employee was not already sent.
                If ERRO = "" Then
                    FrmES2500X.Show()
                    FrmES2500X.Visible = True
                    FrmES2500X.txtNumProcesso.Focus()
                End If

            End If

            '--------------------------------------------------------------------------------------------------------------------------------
            '   CADASTRO:  DEPENDENTES EVENTUALMENTE DOENTES: CATEGORIZA
            '--------------------------------------------------------------------------------------------------------------------------------
            If Mid(Opcao, 1, 7) = "CAD_DEP" And Opcao1(ELop) <> "FRM400" Then
                FrmDEPx.lblREG.Text = TxtRegistro.Text
                BuscaRegistro = Str(Acesso_TabCAD)
                SQLTEXTO = "SELECT * FROM tabdep"
                SQLTEXTO += " WHERE registro = " & BuscaRegistro
                SQLTEXTO += " ORDER BY nome"
                Call ACCESS_DATASET(SQLTEXTO, "tabdep", "FOLHAnnn")

                ' Turning a dependent into a pensioner needs both an active dependent, counted in
                ' ELselDEP, and an active pension, counted in ElselPENSAO. A missing dependent
                ' keeps the user in this form; a missing pension also returns to Frm200 and ends
                ' the handler.
                If Opcao = "CAD_DEP_PENSAO_REGISTRAR" Then          ' Transforma DEPENDENTE em PENSIONISTA
                    Call Preenche_Matriz_TabDEP(Acesso_TabCAD, "ATIVOS", "999999", "N")     ' CONTINUAR
                    If ELselDEP = 0 Then
                        Call MSGBOX_ROTINA("2004", "Transferencia de Dependente NÃO pode ser feita.  Não tem dependente ou já está vinculado")  ' NAO EXISTE Eventos
                        FrmFun1x.TxtRegistro.Focus()
                    Else
                        Call Preenche_Matriz_TabPensao(Acesso_TabCAD)               ' traz Cadastro de Pensionista ATIVOS
                        Acesso_TabPensao = 0
                        If ElselPENSAO = 0 Then
                            Call MSGBOX_ROTINA("6053", "Transferencia de Dependente NÃO pode ser feita pois Funcionário NÂO tem Pensionista Ativa")   ' NAO EXISTE PENSIONISTA PARA ESSE FUNCIONARIO
                            FrmFun1x.Hide()
                            Call Load_Frm200()
                            Frm200x.Show()
                            Frm200x.Focus()

                            Exit Sub
                        End If
                        ' With several pensions the user must choose one. The pensioners are
                        ' listed as padded code and name, and FrmList is configured through
                        ' mParaForm before LOAD_FrmLIST reads those settings.
                        If ElselPENSAO > 1 Then                                     ' Mais de uma pensão tem que ESCOLHER QUAL PENSIONISTA VAI REGISTRAR A ALTERACAO
                            If Opcao = "CAD_PEN_ALT" Or Opcao = "CAD_PEN_ALT_FORMULA" Then
                                Call MSGBOX_ROTINA("6052", "Voce vai ter que selecionar qual a Pensionista que vai ser ALTERADA")      ' EXISTE PENSIONISTAS, VAMOS MOSTRAR OU DAR OPCAO DE QUAL SELECIONAR
                                mParaForm(11) = "Escolha uma das PENSIONISTAS para ALTERAR"
                            ElseIf Opcao = "CAD_PEN_CANCELA" Then
                                Call MSGBOX_ROTINA("6052", "Voce vai ter que selecionar qual a Pensionista que vai ser CANCELADA")      ' EXISTE PENSIONISTAS, VAMOS MOSTRAR OU DAR OPCAO DE QUAL SELECIONAR
                                mParaForm(11) = "Escolha uma das PENSIONISTAS para CANCELAR"
                            End If
                            FrmPensaox.ListOutras.Items.Clear()
                            For z = 0 To xTabPensao.Rows.Count - 1
                                xRow = xTabPensao.Rows(z)
                                ZeroAntes(xRow("pensionista_codigo"), 8)
                                FrmPensaox.ListOutras.Items.Add(CampoZero + " - " + xRow.Item("nome"))
                            Next
                            mParaForm(20) = "PENSIONISTA"
                            mParaForm(1) = "240"
                            mParaForm(2) = "*"
                            mParaForm(3) = "100"
                            mParaForm(4) = "300"

                            ' This title overrides whatever mParaForm(11) was given in the
                            ' branches just above.
                            mParaForm(11) = "Lannelor - Escolher Pensionista para Registrar Dependente"
                            mParaForm(12) = "Pensionistas de " & TxtRegistro.Text

                            mParaForm(41) = "LISTSELE"          ' ListBox
                            mParaForm(80) = "1"
                            mParaForm(82) = "0"                 ' Permite Marcação na Tela
                            mParaForm(83) = "0"                 ' NAO Permite ALTERAÇÃO na Tela

                            FrmPensaoDEPx.lblREG2.Text = TxtRegistro.Text
                            ' PENSIONISTA is pushed on the Opcao1 stack before the list loads, so
                            ' the list screen knows which kind of choice it is serving.
                            ELop = ELop + 1
                            Opcao1(ELop) = "PENSIONISTA"

                            Call LOAD_FrmLIST()                         ' EVENTOS_PENSAO_CADASTRO_ALTERAR

                            FrmListx.Show()
                            FrmListx.Focus()
                        Else                                        ' Vamos Selecionar PENSIONISTA com Funcionário e PEDIR PARA VISUALIZAR E DEPOIS ATUALIZAR
                            FrmPensaox.Show()
                            FrmPensaox.Visible = True
                            xRow = xTabPensao.Rows(0)
                            FrmPensaoDEPx.lblREG2.Text = TxtRegistro.Text
                            Acesso_TabPensao = xRow("pensionista_codigo")
                            xRow = xTabPensao.Rows(0)
                            ZeroAntes(xRow("pensionista_codigo"), 8)
                            FrmPensaoDEPx.lblPensionista2.Text = CampoZero + " - " + xRow.Item("nome")
                            FrmPensaoDEPx.lblREG2.Text = TxtRegistro.Text

                            Call Preenche_Matriz_TabDEP(Acesso_TabCAD, "ATIVOS", "999999", "N")     ' CONTINUAR

                            ' With no dependent nothing more is shown here. One dependent goes
                            ' straight into ListDEP, and the focus moves to the date field. With
                            ' several, FrmList opens for a choice, with DEPENDENTE pushed on the
                            ' stack.
                            If ELselDEP = 0 Then
                            ElseIf ELselDEP = 1 Then
                                ' mselDEP(1) already holds the formatted dependent line produced
                                ' by Preenche_Matriz_TabDEP, so it is added as is.
                                FrmPensaoDEPx.ListDEP.Items.Add(mselDEP(1))
                                FrmPensaoDEPx.Visible = True
                                FrmPensaoDEPx.txtData.Focus()

                            Else                            ' Permite selecionar mais de um Dep
                                mParaForm(20) = "DEPENDENTES"
                                mParaForm(1) = "160"
                                mParaForm(2) = "*"
                                mParaForm(3) = "120"
                                mParaForm(4) = "300"

                                mParaForm(11) = "Lannelor - Escolher Dependente para VINCULAR a Pensionista"
                                mParaForm(12) = "Dependentes de " & TxtRegistro.Text

                                mParaForm(41) = "LISTSELE"          ' ListBox
                                mParaForm(80) = ""
                                mParaForm(82) = "0"                 ' Permite Marcação na Tela
                                mParaForm(83) = "0"                 ' NAO Permite ALTERAÇÃO na Tela

                                ELop = ELop + 1
                                Opcao1(ELop) = "DEPENDENTE"

                                w1s = "999999"
                                Call LOAD_FrmLIST()                         ' EVENTOS_PENSAO_CADASTRO_ALTERAR

                                FrmListx.Show()
                                FrmListx.Focus()
                            End If
                        End If

                        ' After the chosen screen is set up, the main menu is unloaded and both
                        ' FrmPensao and this form are hidden.
                        Call Unload_Menu_Principal()

                        FrmPensaox.Hide()
                        FrmFun1x.Hide()
                    End If

                Else

                    ' Every other CAD_DEP option lists the employee's active dependents on FrmDEP.
                    ' An empty xTabDEP shows a placeholder line and disables the list, so there is
                    ' nothing to pick.
                    If ERRO <> "E" Then
                        Call Preenche_Matriz_TabDEP(0, "ATIVOS", "0", "N")

                        FrmDEPx.ListDep.Enabled = True
                        If xTabDEP.Rows.Count = 0 Then
                            FrmDEPx.ListDep.Items.Add("00000 - Funcionário SEM dependente cadastrado")  ' NAO EXISTE Eventos
                            FrmDEPx.ListDep.Enabled = False
                        Else
                            For q = 1 To ELselDEP
                                FrmDEPx.ListDep.Items.Add(mselDEP(q))
                            Next
                        End If
                    End If

                    Call Unload_Menu_Principal()

                    FrmFun1x.Hide()

                    FrmDEPx.Show()
                    FrmDEPx.Focus()
                End If

            End If

            '--------------------------------------------------------------------------------------------------------------------------------
            '   EVENTUAIS:  CADASTROS DE AVISO PREVIO INTERMITENTE
            '--------------------------------------------------------------------------------------------------------------------------------
            If Opcao = "RESCISAO_AVISOPREVIO_REGISTRO" Then
                ' For intermittent-work notice registration, all the checking and screen setup
                ' happen inside this call.
                Call EvitaDUP_AvisoPrevio_Intermitente()                                ' Aviso Previo de Trabalho Intermitente
            End If


            '--------------------------------------------------------------------------------------------------------------
            '   EVENTOS ESPECIAIS        EVENTOS ESPECIAIS           EVENTOS ESPECIAIS       EVENTOS ESPECIAIS
            '  CADASTRO DO FUNCIONÁRIO
            '--------------------------------------------------------------------------------------------------------------

            If Opcao = "CAD_FUNCIONARIO_ALT" Or Opcao = "CAD_FUNCIONARIO_CON" Then
                ' Consultation and change both open the full employee form with every section
                ' filled from the stored record. The CON variant then disables the editing menus
                ' and hides Save and Help, so the same form also serves read-only viewing.
                Acesso_TabCAD = Val(Mid(TxtRegistro.Text, 1, 8))

                FrmFun2x.GB_DadosIniciais.Visible = True
                FrmFun2x.GB_Documentos.Visible = True
                FrmFun2x.GB_Endereco.Visible = True
                FrmFun2x.GB_Esocial.Visible = True
                FrmFun2x.GB_MOVFIXO.Visible = True
                FrmFun2x.GB_Variavel1.Visible = True
                FrmFun2x.GB_Variavel2.Visible = True
                FrmFun2x.GB_Variavel3.Visible = True
                FrmFun2x.GB_Outros.Visible = True
                FrmFun2x.GB_Esocial.Visible = True
                FrmFun2x.cmdGravar.Visible = True

                Call Preenche_FrmFun2_ListDadosI_Gravado()      ' LISTA DADOS INICIAIS REGISTRADOS DO FUNCIONÁRIO
                Call Preenche_FrmFun2_ListDoc_Gravado()         ' LISTA DOCUMENTOS REGISTRADOS DO FUNCIONÁRIO
                Call Preenche_FrmEndereco_Funcionario("TABCAD")                  ' SELECIONA ENDERECO DO TABCAD
                Call Preenche_FrmFun2_ListVariaveis_Gravado()   ' VERBAS VARIÁVEIS REGISTRADAS PARA O FUNCIONÁRIO
                Call Preenche_FrmFunDadosFixos_Gravado()
                Call Preenche_FrmFunDOC_Gravado()
                ' Taken from xRow_CAD after the fill routines, so the registro shown is the one
                ' actually loaded rather than the parsed box text.
                Acesso_TabCAD = xRow_CAD("registro")
                ' CARREGA MATRICULA NA TELA DE Funcionario

                FrmFun2x.txtREG.Text = Str(Acesso_TabCAD)
                FrmFun2x.Activate()
                FrmFun2x.Show()
                FrmFun2x.txtREG.Enabled = False
                ' The Enabled and Visible states are set in both branches, so a consultation that
                ' follows a change, or the other way round, does not inherit the previous state.
                If Opcao = "CAD_FUNCIONARIO_CON" Then           ' NAO SERA PERMITIDO UMA ALTERACAO DO REGISTRO
                    FrmFun2x.Menu_Cadastro_DadosIniciais.Enabled = False
                    FrmFun2x.Menu_Cadastro_ContaBanco.Enabled = False
                    FrmFun2x.Menu_Cadastro_Documentos.Enabled = False
                    FrmFun2x.Menu_Cadastro_Enderecos.Enabled = False
                    FrmFun2x.Menu_Cadastro_Vinculo.Enabled = False
                    FrmFun2x.Menu_Cadastro_FilialCCLocais.Enabled = False
                    FrmFun2x.cmdGravar.Visible = False
                    FrmFun2x.cmdHELP.Visible = False
                Else
                    FrmFun2x.Menu_Cadastro_DadosIniciais.Enabled = True
                    FrmFun2x.Menu_Cadastro_ContaBanco.Enabled = True
                    FrmFun2x.Menu_Cadastro_Documentos.Enabled = True
                    FrmFun2x.Menu_Cadastro_Enderecos.Enabled = True
                    FrmFun2x.Menu_Cadastro_Vinculo.Enabled = True
                    FrmFun2x.Menu_Cadastro_FilialCCLocais.Enabled = True
                    FrmFun2x.cmdGravar.Visible = True
                    FrmFun2x.cmdHELP.Visible = True
                End If

            End If

            '--------------------------------------------------------------------------------------------------------------
            '   EVENTOS ESPECIAIS        EVENTOS ESPECIAIS           EVENTOS ESPECIAIS       EVENTOS ESPECIAIS
            '  REGISTRAR MATRICULA PARA O ESOCIAL
            '--------------------------------------------------------------------------------------------------------------

            If Opcao = "CAD_FUN_MATRICULA_ESOCIAL" Then

                ' Special eSocial matriculas are looked up in tabreg under event 190 for the
                ' registro taken from the box text.
                Call Leitura_TabREG(Val(Mid(TxtRegistro.Text, 1, 8)), 190, 1, "", "", "", "", "", "", "", "", "", "acesso")          ' Eventos Diversos = 190 : Matricula ESPECIAL PARA O ESOCIAL
                ERRO = ""
                If xTabREG.Rows.Count > 0 Then
                    For q = 0 To xTabREG.Rows.Count - 1
                        xRow_REG = xTabREG.Rows(q)
                        ' Only rows whose campotxt24 is filled count as a special matricula. The
                        ' first No answer ends the scan with ERRO = "E", and then no entry form
                        ' opens.
                        If xRow_REG("campotxt24") <> "" Then
                            MsgBox("Para LIMPAR essa Matricula Especial digite o Número ZERO", vbInformation + vbOKOnly, "Aviso 14720: Como Cancelar uma Matricula Especial")
                            Resposta = MsgBox("Localizamos uma Matricula para eSocial: " + xRow_REG("campotxt24") + Chr(10) + Chr(10) + "Deseja Alterar?", vbQuestion + vbYesNo + vbDefaultButton2, "Mensagem 15211:  Matricula ESPECIAL para eSocial")
                            If Resposta <> vbYes Then
                                ERRO = "E"
                                Exit For
                            End If
                        End If
                    Next
                End If
                If ERRO <> "E" Then
                    mParaForm(1) = 367              ' CENTRAL NA TELA
                    mParaForm(2) = "514    ' WIDTH"               ' Width
                    mParaForm(3) = "150"               ' Posição de entrada na TEla
                    mParaForm(4) = "300"               ' Largura de Entrada na tela
                    '---------------------------------------------------------
                    mParaForm(11) = "Matricula para o eSocial"
                    ' The entry form opens only when there was no such matricula or when every one
                    ' found was confirmed.
                    mParaForm(12) = "Matricula para o eSocial"
                    mParaForm(20) = ""
                    mParaForm(105) = "120"              ' ALTURA DO RICHTEXT
                    mParaForm(106) = "120"              ' LARGURA DO RICHTEXT
                    '---------------------------------------------------------
                    FrmTextox.Height = 200
                    Call LOAD_FrmTEXTO()
                    FrmTextox.Visible = True
                    FrmTextox.Focus()
                End If
            End If


            '--------------------------------------------------------------------------------------------------------------
            '       EVENTOS ESPECIAIS        EVENTOS ESPECIAIS           EVENTOS ESPECIAIS       EVENTOS ESPECIAIS
            '   ADIANTAMENTO DE FÉRIAS
            '--------------------------------------------------------------------------------------------------------------
            If Opcao = "EVENTOS_FERIAS_ADIANTA_INFORMAR" Then

                ' Earlier holiday advances are read from tabreg under event 201. ERRO is reset
                ' first, so only a No answer below can stop the entry.
                Call Leitura_TabREG(Val(Mid(TxtRegistro.Text, 1, 8)), 201, 0, "", "", "", "", "", "", "", "", "", "acesso")       ' Registros de Adiantamento de Férias
                ERRO = ""
                If xTabREG.Rows.Count > 0 Then

                    ' Se NAO for Adto 13 vamos permitir que seja feito mais de um Adiantamento por Folha

                    For q = 0 To xTabREG.Rows.Count - 1
                        xRow_REG = xTabREG.Rows(q)
                        If xRow_REG("ref1") = 0 Then                    ' Para NAO entrar nas demais 11 Parcelas

                            Call PONTUA(xRow_REG("ref2"), 2)
                            Call BarraData(xRow_REG("datagravacao"), "I")

                            ' wd, filled by BarraData just before, is the recording date shown in
                            ' the question; the value formatted by PONTUA is not used in this
                            ' message.
                            Resposta = MsgBox("Localizamos um Adiantamento por Conta de Férias lançado em " + wd + Chr(10) + Chr(10) + "Deseja lançar outro?", vbQuestion + vbYesNo + vbDefaultButton2, "Mensagem 10467:  Adiantamento por Contas das Próximas Férias")
                            If Resposta <> vbYes Then
                                ERRO = "E"
                                Exit For
                            End If
                        End If
                    Next
                End If
                If ERRO <> "E" Then
                    mParaForm(1) = "*"                  ' CENTRAL NA TELA
                    mParaForm(2) = "*"                  ' Width
                    mParaForm(3) = "*"                  ' Posição de entrada na TEla
                    mParaForm(4) = "*"                 ' Largura de Entrada na tela
                    mParaForm(20) = "CAMPO1"
                    mParaForm(11) = "Valor do Adiantamento por Conta Férias"
                    mParaForm(101) = "Por Conta das Próximas Férias"
                    ' FERIAS_ADIANTA is pushed on the stack before the entry screen is configured,
                    ' so that screen can tell which value it is collecting.
                    ELop = ELop + 1
                    Opcao1(ELop) = "FERIAS_ADIANTA"
                    ' The value entry is limited to 9 characters. All mParaForm entries above are
                    ' set before Configura_FrmTexto runs, which is the order this call needs.
                    mParaForm(103) = 9      ' Maxlength 
                    Call Configura_FrmTexto(104)            ' Configurar o FrmTexto  calcular Altura e Largura
                End If
            End If

            '   Eventuais part 2: 2-A-1 the ASO of the employee chosen goes to FrmASO.
            If Opcao = "EVENTUAIS_ESOCIAL_ASO_INCLUIR" Then
                ' Here the registro is padded to 6 digits, unlike the 8 used in the selection box.
                ' The seven ASO fields are emptied so nothing typed for the previous employee
                ' remains.
                Acesso_TabCAD = xRow_CAD("registro")
                Call ZeroAntes(Acesso_TabCAD, 6)
                FrmASOx.lblFuncionario.Text = CampoZero & " - " & RTrim(xRow_CAD("nome"))
                For Each wCampo As TextBox In {FrmASOx.txtData, FrmASOx.txtTipo, FrmASOx.txtProcedimento, FrmASOx.txtResultado, FrmASOx.txtMedico, FrmASOx.txtCRM, FrmASOx.txtUF}
                    wCampo.Text = ""
                Next
                FrmFun1x.Hide()
                FrmASOx.Show()
                FrmASOx.txtData.Focus()
            End If
            '   Eventuais part 2: 2-9-1 the conditions of the employee chosen go to FrmCondTrab.
            If Opcao = "EVENTUAIS_ESOCIAL_CONDICAO_DIFERENCIADA" Then
                ' Same preparation as the ASO screen, with a 6-digit registro and the employee's
                ' name, but no fields are cleared on the target form.
                Acesso_TabCAD = xRow_CAD("registro")
                Call ZeroAntes(Acesso_TabCAD, 6)
                FrmCondTrabx.lblFuncionario.Text = CampoZero & " - " & RTrim(xRow_CAD("nome"))
                FrmFun1x.Hide()
                FrmCondTrabx.Show()
                FrmCondTrabx.Focus()
            End If

            '--------------------------------------------------------------------------------------------------------------
            '   EVENTOS ESPECIAIS        EVENTOS ESPECIAIS           EVENTOS ESPECIAIS       EVENTOS ESPECIAIS
            '   ALTERAR RETORNO DE UM AFASTAMENTO
            '--------------------------------------------------------------------------------------------------------------
            If Opcao = "AFASTA_DATARETORNO" Then
                ' Lists the employee's afastamento rows, tabreg event 6, into FrmList so the user
                ' can pick one whose return date will change. nTabREG is reset before the listing.
                nTabREG = 0
                Acesso_TabCAD = Val(Mid(TxtRegistro.Text, 1, 8))
                mParaForm(1) = "CENTRO"             ' Posição na tela
                mParaForm(2) = "600"                ' WIDTH
                mParaForm(3) = "10"                 ' Posição entrada
                mParaForm(4) = "600"
                ' CampoZero is taken straight from the first eight characters of the box here, not
                ' produced by ZeroAntes, and it also titles the list.
                CampoZero = Mid(FrmFun1x.TxtRegistro.Text, 1, 8)
                Acesso_TabCAD = Val(CampoZero)
                mParaForm(11) = "Matricula: " & CampoZero & " - Listagem para ALTERAR a data do RETORNO de um Afastamento"
                mParaForm(12) = mParaForm(11)
                mParaForm(20) = ""                          ' nenhum campo preliminar tem que ser selecionado
                mParaForm(41) = "LISTSELE"                  ' ListBox
                mParaForm(80) = "1"                         ' Mais de um Registro Selecionado
                mParaForm(82) = "0"                         ' Permite Marcação na Tela
                mParaForm(83) = "0"                         ' NAO Permite ALTERAÇÃO na Tela

                ' LOAD_FrmLIST is called before any row is added, so the list it prepares then
                ' receives the afastamento lines built below.
                Call LOAD_FrmLIST()

                '  CUIDADO COM PAGINA DE VERIFICADOR PARA PEGAR OS AFASTADOS (AFASTAMENTO TEMPORÁRIO PARA REAVALIAÇÃO PERIÓDICA)
                Call Leitura_TabREG(Acesso_TabCAD, 6, 0, "", "", "", "", "", "", "", "", "", "acesso")
                If xTabREG.Rows.Count > 0 Then
                    For q = 0 To xTabREG.Rows.Count - 1
                        xRow_REG = xTabREG.Rows(q)
                        p1 = 0

                        ' Rows whose op2 is 100 or more are skipped, so only these afastamento
                        ' records appear in the list.
                        If xRow_REG("op2") < 100 Then               ' Registros dos Afastamentos
                            ZeroAntes(xRow_REG("os"), 6)


                            ' The row's os, padded to 6 digits, keys its layout 2230 eSocial
                            ' record. A result starting with "1.1." sets p1 = 1, which later marks
                            ' the line and appends the receipt.
                            Call Leitura_TabeSocial("", 2230, Acesso_TabCAD, CampoZero, "2", 0, "datacad")         ' 2230 Afastamento da Saude')
                            If xTabeSocial.Rows.Count > 0 Then
                                xRow_eSocial = xTabeSocial.Rows(0)
                                wwsNew(100) = ""
                                If Mid(xRow_eSocial("resultado"), 1, 4) = "1.1." Then
                                    wwsNew(100) = xRow_eSocial("resultado")
                                    p1 = 1
                                End If
                            End If


                            Call BarraData(xRow_REG("data1i"), "I")                 ' Data da Saida
                            w1s = "Afastado em " & wd                            ' Data do Afastamento
                            ' A data1f of zero means there is no return yet. Such lines always
                            ' start with "** " and show no receipt; closed ones show both dates,
                            ' with "** " and the receipt only when p1 = 1.
                            If Val(xRow_REG("data1f")) = 0 Then
                                w1s = "** Afastado em " & wd & " sem Retorno"             ' Data do Retorno
                            Else
                                ' wwsNew(99) keeps the start date because the next BarraData call
                                ' overwrites wd with the return date.
                                wwsNew(99) = wd
                                Call BarraData(xRow_REG("data1f"), "I")             ' Data da Saida
                                w1s = "   "
                                If p1 = 1 Then
                                    w1s = "** "
                                End If
                                w1s = w1s + "Afastado em " & wwsNew(99) + " Retorno em " & wd  ' Data do Afastamento e Data do Retorno
                                If p1 = 1 Then
                                    w1s += "  Recibo: " + xRow_eSocial("resultado")
                                End If
                            End If
                            ' The os is padded again here, just before it is appended to the list
                            ' line.
                            ZeroAntes(xRow_REG("os"), 6)
                            ' The description is padded to 200 characters and the 6-digit os is
                            ' appended, so the key of a chosen line always sits at character 201,
                            ' whatever the length of the text.
                            w1s = RTrim(w1s) + Space(200 - Len(RTrim(w1s))) + CampoZero
                            FrmListx.ListSele.Items.Add(w1s)
                        End If

                    Next
                    FrmListx.Visible = True
                    FrmListx.ListSele.Focus()

                Else
                    ' With no tabreg rows at all, the employee is reread only to show the padded
                    ' registro and name in the message.
                    Call Leitura_TABCAD_1REG(Val(Mid(TxtRegistro.Text, 1, 8)))     ' Le Funcionário pela Matrícula
                    ZeroAntes(Val(Mid(TxtRegistro.Text, 1, 8)), 6)
                    Call MsgBox("NENHUM AFASTAMENTO ENCONTRADO" + vbNewLine + vbNewLine + CampoZero + " - " + xRow_CAD("nome"), vbInformation, "Mensagem 14555: NENHUM AFASTAMENTO ENCONTRADO")

                End If
            End If

            '--------------------------------------------------------------------------------------------------------------
            '   EVENTOS ESPECIAIS        EVENTOS ESPECIAIS           EVENTOS ESPECIAIS       EVENTOS ESPECIAIS
            '   ALTERAR AFASTAMENTO PARA P1
            '--------------------------------------------------------------------------------------------------------------
            If Opcao = "AFASTA_TROCAR_P3_P1" Then
                ' Same listing as the return-date change, limited to afastamento rows whose
                ' campotxt16 is P3, so that the user picks which one to change to P1.
                nTabREG = 0
                Acesso_TabCAD = Val(Mid(TxtRegistro.Text, 1, 8))
                mParaForm(1) = "CENTRO"             ' Posição na tela
                mParaForm(2) = "600"                ' WIDTH
                mParaForm(3) = "10"                 ' Posição entrada
                mParaForm(4) = "600"
                CampoZero = Mid(FrmFun1x.TxtRegistro.Text, 1, 8)
                Acesso_TabCAD = Val(CampoZero)
                mParaForm(11) = "Matricula: " & CampoZero & " - Listagem para ALTERAR Afastamento de P3 para P1"
                mParaForm(12) = mParaForm(11)
                mParaForm(20) = ""                          ' nenhum campo preliminar tem que ser selecionado
                mParaForm(41) = "LISTSELE"                  ' ListBox
                mParaForm(80) = "1"                         ' Mais de um Registro Selecionado
                mParaForm(82) = "0"                         ' Permite Marcação na Tela
                mParaForm(83) = "0"                         ' NAO Permite ALTERAÇÃO na Tela
                Call LOAD_FrmLIST()

                '  CUIDADO COM PAGINA DE VERIFICADOR PARA PEGAR OS AFASTADOS (AFASTAMENTO TEMPORÁRIO PARA REAVALIAÇÃO PERIÓDICA)
                Call Leitura_TabREG(Acesso_TabCAD, 6, 0, "", "", "", "", "", "", "", "", "", "acesso")
                If xTabREG.Rows.Count > 0 Then
                    For q = 0 To xTabREG.Rows.Count - 1
                        xRow_REG = xTabREG.Rows(q)
                        p1 = 0

                        ' Both conditions must hold: an afastamento record (op2 below 100) and the
                        ' code P3 after trimming spaces.
                        If xRow_REG("op2") < 100 And Trim(xRow_REG("campotxt16")) = "P3" Then               ' Registros dos Afastamentos
                            ZeroAntes(xRow_REG("os"), 6)


                            Call Leitura_TabeSocial("", 2230, Acesso_TabCAD, CampoZero, "2", 0, "datacad")         ' 2230 Afastamento da Saude')
                            If xTabeSocial.Rows.Count > 0 Then
                                xRow_eSocial = xTabeSocial.Rows(0)
                                wwsNew(100) = ""
                                If Mid(xRow_eSocial("resultado"), 1, 4) = "1.1." Then
                                    wwsNew(100) = xRow_eSocial("resultado")
                                    p1 = 1
                                End If
                            End If


                            Call BarraData(xRow_REG("data1i"), "I")                 ' Data da Saida
                            w1s = "Afastado em " & wd                            ' Data do Afastamento
                            If Val(xRow_REG("data1f")) = 0 Then
                                w1s = "** Afastado em " & wd & " sem Retorno"             ' Data do Retorno
                            Else
                                wwsNew(99) = wd
                                Call BarraData(xRow_REG("data1f"), "I")             ' Data da Saida
                                w1s = "   "
                                If p1 = 1 Then
                                    w1s = "** "
                                End If
                                w1s = w1s + "Afastado em " & wwsNew(99) + " Retorno em " & wd  ' Data do Afastamento e Data do Retorno
                                If p1 = 1 Then
                                    w1s += "  Recibo: " + xRow_eSocial("resultado")
                                End If
                            End If
                            ZeroAntes(xRow_REG("os"), 6)
                            w1s = RTrim(w1s) + Space(200 - Len(RTrim(w1s))) + CampoZero
                            FrmListx.ListSele.Items.Add(w1s)
                        End If

                    Next
                    FrmListx.Visible = True
                    FrmListx.ListSele.Focus()

                Else
                    Call Leitura_TABCAD_1REG(Val(Mid(TxtRegistro.Text, 1, 8)))     ' Le Funcionário pela Matrícula
                    ZeroAntes(Val(Mid(TxtRegistro.Text, 1, 8)), 6)
                    Call MsgBox("NENHUM AFASTAMENTO ENCONTRADO" + vbNewLine + vbNewLine + CampoZero + " - " + xRow_CAD("nome"), vbInformation, "Mensagem 14555: NENHUM AFASTAMENTO ENCONTRADO")

                End If
                ' The list, or the message, is shown once: the section below, for the same option,
                ' is not run again.
                Exit Sub
            End If
            '--------------------------------------------------------------------------------------------------------------
            '   EVENTOS ESPECIAIS        EVENTOS ESPECIAIS           EVENTOS ESPECIAIS       EVENTOS ESPECIAIS
            '   ALTERAR RETORNO DE UM AFASTAMENTO P3 E TROCAR PARA P1
            '--------------------------------------------------------------------------------------------------------------
            If Opcao = "AFASTA_TROCAR_P3_P1" Then
                nTabREG = 0
                Acesso_TabCAD = Val(Mid(TxtRegistro.Text, 1, 8))
                mParaForm(1) = "CENTRO"             ' Posição na tela
                mParaForm(2) = "600"                ' WIDTH
                mParaForm(3) = "10"                 ' Posição entrada
                mParaForm(4) = "600"
                CampoZero = Mid(FrmFun1x.TxtRegistro.Text, 1, 8)
                Acesso_TabCAD = Val(CampoZero)
                mParaForm(11) = "Matricula: " & CampoZero & " - Listagem para ALTERAR Afastamento de P3 para P1"
                mParaForm(12) = mParaForm(11)
                mParaForm(20) = ""                          ' nenhum campo preliminar tem que ser selecionado
                mParaForm(41) = "LISTSELE"                  ' ListBox
                mParaForm(80) = "1"                         ' Mais de um Registro Selecionado
                mParaForm(82) = "0"                         ' Permite Marcação na Tela
                mParaForm(83) = "0"                         ' NAO Permite ALTERAÇÃO na Tela
                Call LOAD_FrmLIST()

                '  CUIDADO COM PAGINA DE VERIFICADOR PARA PEGAR OS AFASTADOS (AFASTAMENTO TEMPORÁRIO PARA REAVALIAÇÃO PERIÓDICA)
                Call Leitura_TabREG(Acesso_TabCAD, 6, 0, "", "", "", "", "", "", "", "", "", "acesso")
                If xTabREG.Rows.Count > 0 Then
                    For q = 0 To xTabREG.Rows.Count - 1
                        xRow_REG = xTabREG.Rows(q)
                        p1 = 0

                        If xRow_REG("op2") < 100 And Trim(xRow_REG("campotxt16")) = "P3" Then               ' Registros dos Afastamentos
                            ZeroAntes(xRow_REG("os"), 6)


                            Call Leitura_TabeSocial("", 2230, Acesso_TabCAD, CampoZero, "2", 0, "datacad")         ' 2230 Afastamento da Saude')
                            If xTabeSocial.Rows.Count > 0 Then
                                xRow_eSocial = xTabeSocial.Rows(0)
                                wwsNew(100) = ""
                                If Mid(xRow_eSocial("resultado"), 1, 4) = "1.1." Then
                                    wwsNew(100) = xRow_eSocial("resultado")
                                    p1 = 1
                                End If
                            End If


                            Call BarraData(xRow_REG("data1i"), "I")                 ' Data da Saida
                            w1s = "Afastado em " & wd                            ' Data do Afastamento
                            If Val(xRow_REG("data1f")) = 0 Then
                                w1s = "** Afastado em " & wd & " sem Retorno"             ' Data do Retorno
                            Else
                                wwsNew(99) = wd
                                Call BarraData(xRow_REG("data1f"), "I")             ' Data da Saida
                                w1s = "   "
                                If p1 = 1 Then
                                    w1s = "** "
                                End If
                                w1s = w1s + "Afastado em " & wwsNew(99) + " Retorno em " & wd  ' Data do Afastamento e Data do Retorno
                                If p1 = 1 Then
                                    w1s += "  Recibo: " + xRow_eSocial("resultado")
                                End If
                            End If
                            ZeroAntes(xRow_REG("os"), 6)
                            w1s = RTrim(w1s) + Space(200 - Len(RTrim(w1s))) + CampoZero
                            FrmListx.ListSele.Items.Add(w1s)
                        End If

                    Next
                    FrmListx.Visible = True
                    FrmListx.ListSele.Focus()

                Else
                    Call Leitura_TABCAD_1REG(Val(Mid(TxtRegistro.Text, 1, 8)))     ' Le Funcionário pela Matrícula
                    ZeroAntes(Val(Mid(TxtRegistro.Text, 1, 8)), 6)
                    Call MsgBox("NENHUM AFASTAMENTO ENCONTRADO" + vbNewLine + vbNewLine + CampoZero + " - " + xRow_CAD("nome"), vbInformation, "Mensagem 14555: NENHUM AFASTAMENTO ENCONTRADO")

                End If
            End If

            '--------------------------------------------------------------------------------------------------------------
            '       EVENTOS ESPECIAIS        EVENTOS ESPECIAIS           EVENTOS ESPECIAIS       EVENTOS ESPECIAIS
            '   ADIANTAMENTO DE 13o SALÁRIO VEM DA TELA DE PROVENTOS E DESCONTOS   (PARA Calc_CadastroEventos (eventos 202 e 201 valem para 13o salário E FÉRIAS)
            '--------------------------------------------------------------------------------------------------------------
            If Opcao = "EVENTOS_13SAL_ADIANTA_INFORMAR" Then
                ' Same confirmation pattern as the holiday advance, but for tabreg event 202. The
                ' question shows both the earlier amount, which PONTUA leaves in wwsNew(1), and
                ' its date.
                nTabREG = 0
                Call Leitura_TabREG(Val(Mid(TxtRegistro.Text, 1, 8)), 202, 0, "", "", "", "", "", "", "", "", "", "acesso")       ' Registros de Adiantamento de 13o Salário
                ERRO = ""
                If xTabREG.Rows.Count > 0 Then
                    For q = 0 To xTabREG.Rows.Count - 1
                        xRow_REG = xTabREG.Rows(q)
                        If xRow_REG("ref1") = 0 Then                    ' Para NAO entrar nas demais 11 Parcelas

                            Call PONTUA(xRow_REG("ref2"), 2)
                            Call BarraData(xRow_REG("datagravacao"), "I")

                            Resposta = MsgBox("Localizamos Adiantamento de 13Sal (Pago no Caixa) Lançado em " + wd + " no valor de R$ " + wwsNew(1) + Chr(10) + Chr(10) + "Deseja lançar outro?", vbQuestion + vbYesNo + vbDefaultButton2, "Mensagem 10467:  Adiantamento por Conta 13 Salário")
                            If Resposta <> vbYes Then
                                ERRO = "E"
                                Exit For
                            End If
                        End If
                    Next
                End If
                If ERRO <> "E" Then
                    mParaForm(1) = "*"                  ' CENTRAL NA TELA
                    mParaForm(2) = "*"                  ' Width
                    mParaForm(3) = "*"                  ' Posição de entrada na TEla
                    mParaForm(4) = "*"                 ' Largura de Entrada na tela
                    mParaForm(20) = "CAMPO1"
                    mParaForm(11) = "Valor do Adiantamento por Conta 13o Salário"
                    mParaForm(101) = "Por Conta do Próximo 13 Salário"

                    ' 13S_ADIANTA is pushed on the stack before the value entry is configured with
                    ' the same 9-character limit.
                    ELop = ELop + 1
                    Opcao1(ELop) = "13S_ADIANTA"
                    mParaForm(103) = 9      ' Maxlength 
                    Call Configura_FrmTexto(104)            ' Configurar o FrmTexto  calcular Altura e Largura
                End If
            End If

            '   Faz o LOOP de Eventos de TROCA DE SITUACAO    Faz o LOOP de Eventos de TROCA DE SITUACAO        Faz o LOOP de Eventos de TROCA DE SITUACAO
            If Mid(Opcao, 1, 11) = "CAD_FUN_ALT" Then
                If Mid(Opcao1(ELop), 1, 10) <> "FRMREGSEL-" Then
                    FrmFun5x.ListREG.Items.Clear()          ' Limpar Conteudo se o comando vier do Menu
                End If
            End If

            '--------------------------------------------------------------------------------------------------------------
            '   EVENTOS ESPECIAIS        EVENTOS ESPECIAIS           EVENTOS ESPECIAIS       EVENTOS ESPECIAIS
            '   ALTERAR CENTRO DE CUSTO
            '--------------------------------------------------------------------------------------------------------------

            If Opcao = "CAD_FUN_ALT_CC" And Opcao1(ELop) <> "FRMREGSEL-LIMPA" And Opcao1(ELop) <> "FRMREGSEL-CONSERVA" Then
                BuscaRegistro = Str(Acesso_TabCAD)

                ' The employee's cost-centre code goes into the SQL unquoted. If tabcc has no such
                ' code, a line is still added, marked as not found.
                x1 = xRow_CAD.Item("centrocusto")       ' Lendo o Registro que está na Tela
                SQLTEXTO = "SELECT * FROM tabcc"
                SQLTEXTO += " WHERE codigo =  " & x1 & " "
                SQLTEXTO += " ORDER BY codigo"
                Call ACCESS_DATASET(SQLTEXTO, "tabcc", "FOLHAnnn")
                If xTabCC.Rows.Count > 0 Then
                    xRow_CC = xTabCC.Rows(0)
                    x2s = RTrim(xRow_CC.Item("codigo")) + "-" + xRow_CC.Item("nome")
                Else
                    x2s = xRow_CAD.Item("centrocusto") + "-" + "***** NAO ENCONTRADO"
                End If
                ' The employee text is padded to 60 characters before the cost-centre text. A box
                ' text of 18 characters gets 42 spaces, so the second column starts at character
                ' 61.
                FrmFun5x.ListREG.Items.Add(RTrim(TxtRegistro.Text) + Space(60 - Len(RTrim(TxtRegistro.Text))) + x2s)
                FrmFun1x.Hide()
                FrmFun5x.Show()
                ' The settings for the date prompt are stored after FrmFun5 is shown, together
                ' with the 8-character limit for the date.
                mParaForm(11) = "Data da Mudança do Centro de Custo"
                mParaForm(103) = 8          ' Maxlength 
                mParaForm(105) = "120"              ' ALTURA DO RICHTEXT
                mParaForm(106) = "120"              ' LARGURA DO RICHTEXT
            End If
            '--------------------------------------------------------------------------------------------------------------
            '   EVENTOS ESPECIAIS        EVENTOS ESPECIAIS           EVENTOS ESPECIAIS       EVENTOS ESPECIAIS
            '   ALTERAR CONTA BANCO
            '--------------------------------------------------------------------------------------------------------------


            If Opcao = "CAD_FUN_ALT_CONTABANCO" Then
                ' The chosen line labels the bank form before its fields are filled.
                FrmBancox.lblNome.Text = TxtRegistro.Text
                FrmBancox.lblNome.Visible = True
                Call EvitaDUP_FrmBanco_1Banco()
                Call Unload_Menu_Principal()
                ' p1 holds 1210 only while Preenche_FrmBanco_Funcionario runs and is set back to 0
                ' straight after, so no later routine sees that value.
                p1 = 1210                               ' Para Rotina de Preenchimento de Tela
                Call Preenche_FrmBanco_Funcionario()
                p1 = 0
                FrmBancox.Show()
                FrmBancox.Focus()
                FrmFun1x.Hide()

            End If

            '-------------------------------------------------------------------------------------------------------------------------
            If Opcao = "CAD_FUN_ALT_DATAADMISSAOESPECIAL" Then
                mParaForm(1) = "*"
                mParaForm(2) = "*"
                mParaForm(3) = "*"
                mParaForm(4) = "*"
                mParaForm(20) = "DATA1"
                ' DATA_ADMISSAOESPECIAL is pushed on the stack before the date entry is configured
                ' for this one registro.
                ELop = ELop + 1
                Opcao1(ELop) = "DATA_ADMISSAOESPECIAL"         ' leitura da tabcad em 1 REG no FrmData

                Call Configura_FrmTexto(103)        ' Configurar o FrmTexto  calcular Altura e Largura
            End If

            '-------------------------------------------------------------------------------------------------------------------------
            '  ALTERAÇÃO DE ENDEREÇO
            '-------------------------------------------------------------------------------------------------------------------------
            If Opcao = "CAD_FUN_ALT_ENDERECO" Then
                ' The address form is filled from the stored employee and positioned before it is
                ' shown, with the focus on the street field.
                Call Preenche_FrmEndereco_Funcionario("TABCAD")
                Call Posicao_FrmEndereco(1)
                FrmEnderecox.Show()
                FrmEnderecox.txtEndereco.Focus()
            End If

            '-------------------------------------------------------------------------------------------------------------------------
            '-------------------------------------------------------------------------------------------------------------------------

            '   ESOCIAL  RECIBO DE ENVIO MANUAL
            '-------------------------------------------------------------------------------------------------------------------------
            If Opcao = "ESOCIAL_RECIBO_MANUAL" Then

                ' The layout is the first four characters of Frm400's lbl405b. The same four
                ' characters and the employee's registro select the eSocial rows, with w1 passed
                ' through to the read.
                Call EvitaDUP_eSocial_Layout_MesSIM(Mid(Frm400x.lbl405b.Text, 1, 4))
                Call Leitura_TabeSocial("", Mid(Frm400x.lbl405b.Text, 1, 4), xRow_CAD("registro"), "", "", w1, "codigo1,acesso")          ' Mid(Frm400x.lbl405b.Text, 1, 4)  = Layout

                ' When w1 is above zero, the month text is added to the not-found message.
                If w1 > 0 Then
                    wwsNew(1) = "no mes " + FolhaUSU_DataI_Barras
                End If

                If xTabeSocial.Rows.Count = 0 Then
                    MsgBox("NÃO encontramos o Registro desta Remessa no Lannelor" + wwsNew(1), vbInformation + vbOKOnly, "Mensagem 10220:  Lannelor - eSocial")
                Else
                    w1 = 0

                    If xTabeSocial.Rows.Count = 1 Then
                        xRow_eSocial = xTabeSocial.Rows(0)
                        ' The receipt counts as pending when characters 2 to 4 of resultado differ
                        ' from "." + eSocial_Ambiente + ".". If eSocial_Ambiente were "1", a
                        ' resultado starting with "1.1." has ".1." there and counts as already
                        ' receipted.
                        If Mid(xRow_eSocial("resultado"), 2, 3) <> "." + eSocial_Ambiente + "." Then        ' Melhorando pesquisa de Recibos do eSocial que foi marcado no Relato de Remessas
                            Frm400x.lbl406b.Text = "RECIBO ATUAL = " + xRow_eSocial("resultado")
                            w1 = 1
                        Else
                            Frm400x.lbl406b.Text = "RECIBO ATUAL = " + xRow_eSocial("resultado")
                        End If
                    Else
                        ' With several rows, the first one whose resultado lacks that marker is
                        ' shown and stops the scan. If every row has it, the label ends with the
                        ' last row's resultado and w1 stays 0.
                        Dim x As Short = 0
                        MsgBox("Encontramos mais de 1 Remessas " + Mid(Frm400x.lbl405b.Text, 1, 4) + Chr(10) + Chr(10) + "Vamos Procurar a primeira com Recibo Pendente", vbInformation + vbOKOnly, "Mensagem 10221:  Lannelor - eSocial")
                        w1 = 0
                        For x = 0 To xTabeSocial.Rows.Count - 1
                            xRow_eSocial = xTabeSocial.Rows(x)
                            If Mid(xRow_eSocial("resultado"), 2, 3) <> "." + eSocial_Ambiente + "." Then        ' Melhorando pesquisa de Recibos do eSocial que foi marcado no Relato de Remessas
                                Frm400x.lbl406b.Text = xRow_eSocial("resultado")
                                w1 = 1
                                Exit For
                            Else
                                Frm400x.lbl406b.Text = xRow_eSocial("resultado")
                            End If
                        Next
                    End If
                    ' w1 = 0 means every matching remessa already has a receipt, so chk406 is
                    ' disabled; any pending one enables it again.
                    If w1 = 0 Then
                        MsgBox("As Remessas selecionadas já tem Recibo", vbQuestion + vbYesNo + vbDefaultButton2, "Mensagem 10222: Lannelor - eSocial")
                        Frm400x.chk406.Enabled = False          ' Não pode tentar registrar recibos já registrados
                    Else
                        Frm400x.chk406.Enabled = True
                    End If
                End If

            End If

            '-------------------------------------------------------------------------------------------------------------------------
            '-------------------------------------------------------------------------------------------------------------------------

            '   EVENTOS ESPECIAIS        EVENTOS ESPECIAIS           EVENTOS ESPECIAIS       EVENTOS ESPECIAIS
            '   EVENTOS ESPECIAIS: MUDANCA DE MATRICULA (REG)
            '-------------------------------------------------------------------------------------------------------------------------

            If Opcao = "EVENTOS_DIVERSOS_TROCAR_MATRICULA" Then
                mParaForm(1) = "*"             ' Posição na tela
                mParaForm(2) = "*"        ' WIDTH
                mParaForm(3) = "*"          ' Posição entrada
                mParaForm(4) = "*"
                mParaForm(20) = "CAMPO1"
                mParaForm(11) = "Nova Matricula"
                mParaForm(101) = "Nova Matricula"
                ' TROCAR_MATRICULA is pushed before the entry opens. The new matricula is typed
                ' with at most 6 characters, while ww1(80) keeps the current registro for the
                ' later save.
                ELop = ELop + 1
                Opcao1(ELop) = "TROCAR_MATRICULA"         ' leitura da tabcad em 1 REG no FrmData
                mParaForm(103) = 6      ' Maxlength 
                ww1(80) = xRow_CAD.Item("registro")     ' Para futura gravação
                Call Configura_FrmTexto(104)        ' Configurar o FrmTexto  calcular Altura e Largura
            End If
            '-------------------------------------------------------------------------------------------------------------------------
            '  ALTERAR INSALUBRIDADE DO FUNCIONÁRIO
            '-------------------------------------------------------------------------------------------------------------------------
            If Opcao = "CAD_FUN_ALT_INS" Then
                ' A null insalubridade is shown as 0. PONTUA's result is copied from wwsNew(1)
                ' into x1 before other calls can overwrite it.
                If xRow_CAD.IsNull("insalubridade") Then
                    w1 = 0
                Else
                    w1 = xRow_CAD("insalubridade")
                End If
                Call PONTUA(w1, 2)
                x1 = wwsNew(1)
                FrmFun5x.Show()
                FrmFun5x.ListREG.Items.Add(RTrim(TxtRegistro.Text) + Space(60 - Len(RTrim(TxtRegistro.Text))) + x1)
                FrmFun1x.Hide()
                mParaForm(11) = "Data da Alteração da Insalubridade"
                mParaForm(103) = 8      ' Maxlength 
                mParaForm(105) = "120"              ' ALTURA DO RICHTEXT
                mParaForm(106) = "120"              ' LARGURA DO RICHTEXT
            End If
            '-------------------------------------------------------------------------------------------------------------------------
            '  ALTERAR PERICULOSIDADE DO FUNCIONÁRIO
            '-------------------------------------------------------------------------------------------------------------------------
            If Opcao = "CAD_FUN_ALT_PER" Then
                ' Same steps as the insalubridade change, but wwsNew(1) is used directly, and
                ' mParaForm(104) = 200 is set only in this branch.
                If xRow_CAD.IsNull("periculosidade") Then
                    w1 = 0
                Else
                    w1 = xRow_CAD("periculosidade")
                End If
                Call PONTUA(w1, 2)
                FrmFun5x.Show()
                FrmFun5x.ListREG.Items.Add(RTrim(TxtRegistro.Text) + Space(60 - Len(RTrim(TxtRegistro.Text))) + wwsNew(1))
                FrmFun1x.Hide()
                mParaForm(11) = "Data da Alteração da Periculosidade"
                mParaForm(104) = 200
                mParaForm(103) = 8      ' Maxlength
                mParaForm(105) = "120"              ' ALTURA DO RICHTEXT
                mParaForm(106) = "120"              ' LARGURA DO RICHTEXT
            End If
            '--------------------------------------------------------------------------------------------------------------
            '   EVENTOS ESPECIAIS        EVENTOS ESPECIAIS           EVENTOS ESPECIAIS       EVENTOS ESPECIAIS
            '   CADASTRO DE OUTRAS FONTES DE RENDAS
            '--------------------------------------------------------------------------------------------------------------

            If Opcao = "CAD_OUTRASFONTES" Then
                ' The employee's active other-income records are listed before the form is shown,
                ' and the chosen line labels the form.
                Acesso_TabCAD = Val(Mid(TxtRegistro.Text, 1, 8))          ' LE REGISTRO de Outras Fontes de Rendas
                Call Preenche_FrmOutrasFontas_ListOutrasFontes(Acesso_TabCAD, "A")      ' LISTA DE REGISTROS DE OUTRAS FONTES DO FUNCIONARIO ATIVAS
                FrmOutrasFontesx.lblREG.Text = TxtRegistro.Text
                FrmOutrasFontesx.lblREG.Visible = True
                FrmPensaox.txtPensao_Nome.Focus()
                FrmOutrasFontesx.Visible = True
                FrmOutrasFontesx.Enabled = True
                FrmOutrasFontesx.gb1.Visible = True
                FrmOutrasFontesx.cmdReg.Visible = True
                FrmOutrasFontesx.cmdGravar.Visible = True
                FrmOutrasFontesx.txtCNPJ.Focus()
                FrmFun1x.Hide()
            End If
            '--------------------------------------------------------------------------------------------------------------
            '   EVENTOS ESPECIAIS        EVENTOS ESPECIAIS           EVENTOS ESPECIAIS       EVENTOS ESPECIAIS
            '   PARADA / EXCLUSAO DE OUTRAS FONTES DE RENDAS
            '--------------------------------------------------------------------------------------------------------------

            If Opcao = "CAD_OUTRASFONTES_PARADA" Or Opcao = "CAD_OUTRASFONTES_EXCLUSAO" Then
                ' Stopping and deleting another income share the same list setup; only the
                ' instruction in mParaForm(12) differs between them.
                Acesso_TabCAD = Val(Mid(TxtRegistro.Text, 1, 8))          ' LE REGISTRO de Outras Fontes de Rendas
                Call Preenche_FrmOutrasFontas_ListOutrasFontes(Acesso_TabCAD, "A")      ' LISTA DE REGISTROS DE OUTRAS FONTES DO FUNCIONARIO ATIVAS
                mParaForm(20) = "OUTRAS_FONTES"
                mParaForm(1) = "*"             ' Posição na tela
                mParaForm(2) = "680"        ' WIDTH
                mParaForm(3) = "120"          ' Posição entrada
                mParaForm(4) = "*"
                mParaForm(11) = "Registro de Valores de Outras Fontes Ativos nesta Folha"
                If Opcao = "CAD_OUTRASFONTES_PARADA" Then mParaForm(12) = "Marque a OUTRA FONTE que deseja PARAR"
                If Opcao = "CAD_OUTRASFONTES_EXCLUSAO" Then mParaForm(12) = "Marque a OUTRA FONTE que deseja EXCLUIR"
                mParaForm(41) = "LISTSELE"          ' ListBox
                mParaForm(80) = "1"
                Call LOAD_FrmLIST()
                FrmFun1x.Hide()
                FrmListx.Show()
                FrmListx.Enabled = True
                FrmListx.Focus()
            End If
            '-------------------------------------------------------------------------------------------------------------------------
            '                           PENSAO ALIMENTICIA
            If Opcao = "CAD_PEN_INC" Then          ' Incluir Pensão Alimentícia
                ' A dismissed employee, situacao D, cannot be linked to a new pension; the message
                ' shows the dismissal date through wd.
                If xRow_CAD("situacao") = "D" Then
                    Call BarraData(xRow_CAD("datademissao"), "I")
                    Call MSGBOX_ROTINA("2020", "NÃO PODE SER VINCULADO A UMA PENSÃO ALIMENTÍCIA")      ' Individuo Demitido em ' + WD
                    ERRO = "E"
                End If
                If ERRO <> "E" Then
                    Acesso_TabCAD = Val(Mid(TxtRegistro.Text, 1, 8))
                    ' Acesso_TabCAD is set from the box text just before the active pensions are
                    ' read, and each pension found is listed as padded code and name.
                    Call Leitura_TabPensao("ATIVA")

                    FrmPensaox.ListOutras.Items.Clear()
                    If xTabPensao.Rows.Count > 0 Then
                        For z = 0 To xTabPensao.Rows.Count - 1
                            xRow = xTabPensao.Rows(z)
                            ZeroAntes(xRow("pensionista_codigo"), 8)
                            FrmPensaox.ListOutras.Items.Add(CampoZero + " - " + xRow.Item("nome"))
                        Next
                    Else
                        ' With no pension, a single placeholder line fills the list, so the list
                        ' is never left empty.
                        FrmPensaox.ListOutras.Items.Add("NENHUMA PENSÃO REGISTRADA PARA ESTE FUNCIONÁRIO")
                    End If
                    FrmFun1x.Hide()
                    FrmPensaox.lblREG2.Text = RTrim(TxtRegistro.Text) + Space(60 - Len(RTrim(TxtRegistro.Text))) + x1
                    FrmPensaox.Show()
                    FrmPensaox.Visible = True
                    FrmPensaox.txtPensao_Nome.Focus()
                    FrmPensaox.txtPensao_DataInicio.Text = FolhaUSU_DataI_Barras
                End If
            End If

            ' Change, formula change and cancel all read the employee's active pensions. None
            ' stops with a message; several open FrmList for a choice; exactly one is loaded
            ' directly, with the focused field depending on the action.
            If Opcao = "CAD_PEN_ALT" Or Opcao = "CAD_PEN_ALT_FORMULA" Or Opcao = "CAD_PEN_CANCELA" Then
                Acesso_TabCAD = Val(Mid(TxtRegistro.Text, 1, 8))
                Acesso_TabPensao = 0
                Call Leitura_TabPensao("ATIVA")         ' LE TODAS AS PENSÕES ATIVAS NO TAB PENSAO DO FUNCIONÁRIO
                If Opcao = "CAD_PEN_ALT_FORMULA" Then
                    Call Preenche_FrmPensao_ListFormula(-1, -1)             ' Inicializar variaveis para Alterar Fórmula da Pensão
                End If
                FrmPensaox.ListOutras.Items.Clear()
                ERRO = ""
                ' ERRO is reset just before this test, so only a missing pension marks the failure
                ' here.
                If xTabPensao.Rows.Count = 0 Then
                    ERRO = "E"
                    If Opcao = "CAD_PEN_ALT" Or Opcao = "CAD_PEN_ALT_FORMULA" Then
                        Call MSGBOX_ROTINA("6053", "ALTERAÇÃO NÃO PODE SER FEITA")       ' NAO EXISTE PENSIONISTAS, VAMOS MOSTRAR OU DAR OPCAO DE QUAL SELECIONAR
                    ElseIf Opcao = "CAD_PEN_CANCELA" Then
                        Call MSGBOX_ROTINA("6053", "CANCELAMENTO NÃO PODE SER FEITO")       ' NAO EXISTE PENSIONISTAS, VAMOS MOSTRAR OU DAR OPCAO DE QUAL SELECIONAR
                    End If
                Else
                    If xTabPensao.Rows.Count > 1 Then
                        If Opcao = "CAD_PEN_ALT" Or Opcao = "CAD_PEN_ALT_FORMULA" Then
                            Call MSGBOX_ROTINA("6052", "Voce vai ter que selecionar qual a Pensionista que vai ser ALTERADA")      ' EXISTE PENSIONISTAS, VAMOS MOSTRAR OU DAR OPCAO DE QUAL SELECIONAR
                            mParaForm(11) = "Escolha uma das PENSIONISTAS para ALTERAR"
                        ElseIf Opcao = "CAD_PEN_CANCELA" Then
                            Call MSGBOX_ROTINA("6052", "Voce vai ter que selecionar qual a Pensionista que vai ser CANCELADA")      ' EXISTE PENSIONISTAS, VAMOS MOSTRAR OU DAR OPCAO DE QUAL SELECIONAR
                            mParaForm(11) = "Escolha uma das PENSIONISTAS para CANCELAR"
                        End If
                        For z = 0 To xTabPensao.Rows.Count - 1
                            xRow = xTabPensao.Rows(z)
                            ZeroAntes(xRow("pensionista_codigo"), 8)
                            FrmPensaox.ListOutras.Items.Add(CampoZero + " - " + xRow.Item("nome"))
                        Next
                        ' The list setup for choosing a pensioner is done after the pensioners are
                        ' added to FrmPensao's list, and LOAD_FrmLIST runs last.
                        mParaForm(20) = "PENSIONISTA"
                        mParaForm(1) = "160"
                        mParaForm(2) = "*"
                        mParaForm(3) = "120"
                        mParaForm(4) = "300"
                        mParaForm(12) = "Pensionistas de " & TxtRegistro.Text
                        mParaForm(41) = "LISTSELE"          ' ListBox
                        mParaForm(80) = "1"
                        mParaForm(82) = "0"                 ' Permite Marcação na Tela
                        mParaForm(83) = "0"                 ' NAO Permite ALTERAÇÃO na Tela

                        Acesso_TabCAD = Val(Mid(TxtRegistro.Text, 1, 8))
                        Call LOAD_FrmLIST()
                        FrmListx.Show()
                        FrmListx.Focus()

                    Else
                        xRow = xTabPensao.Rows(0)
                        ' With one pension, its code is stored in Acesso_TabPensao before
                        ' Preenche_FrmPensao_Pensionista fills the form from it.
                        Acesso_TabPensao = xRow("pensionista_codigo")
                        Call Preenche_FrmPensao_Pensionista()           ' Localizar Eventos Ativos de Pensão com o Codigo já Gravado
                        FrmPensaox.Show()
                        FrmPensaox.Visible = True
                        If Opcao = "CAD_PEN_ALT" Then
                            Call Preenche_FrmPensao_ListFormula(-1, xRow.Item("FORMULA"))
                            FrmPensaox.txtPensao_Nome.Focus()
                        ElseIf Opcao = "CAD_PEN_ALT_FORMULA" Then
                            Acesso_TABTAB = xRow.Item("formula")
                            ' Formula codes 0 and 1 have fixed descriptions. For any other code,
                            ' Acesso_TABTAB is set first and the first TabTab row that is read
                            ' supplies the text; when no row is found the label keeps its old
                            ' text.
                            If Acesso_TABTAB = 0 Then
                                FrmPensaox.lblBanco1.Text = "Formula Atual: 000000 - PENSÃO com VALOR FIXO"
                            ElseIf Acesso_TABTAB = 1 Then
                                FrmPensaox.lblBanco1.Text = "Formula Atual: 000001 - PENSÃO em Quantidade de Salários Mínimos"
                            Else
                                Call Leitura_TABTAB("", "")           ' lê TabTab : Tipo = 99 : Formula Variável
                                If xTabTab.Rows.Count > 0 Then
                                    xRow_TABTAB = xTabTab.Rows(0)
                                    FrmPensaox.lblBanco1.Text = "Formula Atual: " + xRow_TABTAB.Item("textomemo")
                                End If
                            End If
                            FrmPensaox.ListFormula.Focus()

                        ElseIf Opcao = "CAD_PEN_CANCELA" Then
                            Call Preenche_FrmPensao_ListFormula(-1, xRow("formula"))
                            FrmPensaox.txtPensao_DataFinal.Focus()
                        End If
                        ' LOAD_FrmPensao runs after the fields and the focus for the chosen action
                        ' have been set.
                        Call LOAD_FrmPensao()

                    End If
                End If
                ' This form hides on every outcome, including when no pension was found.
                FrmFun1x.Hide()
            End If



            '--------------------------------------------------------------------------------------------------------------
            If Opcao = "CALCULO_FOLHA" Then
                ' The registro is kept in Acesso_TabCAD_Calculo1 across the save and the
                ' calculation. It is copied back into Acesso_TabCAD before the employee is
                ' reloaded for the result screen.
                Acesso_TabCAD_Calculo1 = Val(Mid(TxtRegistro.Text, 1, 8))
                Call Gravacao_Altera_BaseDados()            '  GRAVAR COMO GRAVA DEPENDE DA PÁGINA 
                Memo = 1                                        ' Imprimir Memória de Cálculo 
                Call CALCULO_FOLHA()                            ' FAZ O CÁLCULO DO FUNCIONÁRIO SE AINDA NÃO TIVER PASSADO POR ELE
                FrmCalcVx.Show()
                FrmCalcVx.Visible = True
                FrmCalcVx.cmdAnterior.Visible = False           ' False acrescido em 14/01/2019 - Lannelor
                FrmCalcVx.cmdProximo.Visible = False
                FrmCalcVx.Focus()
                Acesso_TabCAD = Acesso_TabCAD_Calculo1
                ' FolhaCALC is set to the current folha before the result screen is filled.
                FolhaCALC = FolhaUSU                                ' Atualiza o Calculo com a Folha Atual
                Call Leitura_TABCAD_1REG(Acesso_TabCAD)             ' Le Funcionário pela Matrícula    ' 31/01/2020
                ' ww1(26) is set only around Preenche_FrmCalcV and cleared right after, so later
                ' routines see 0 there.
                ww1(26) = 2612                                      ' Quantidade de Meses Integrais para Média
                q = 1
                Call Preenche_FrmCalcV()
                ww1(26) = 0                                         ' Ajustando a Variável

            End If

            '--------------------------------------------------------------------------------------------------------------
            If Opcao1(ELop) = "FRM400" Then
                Resposta = 0                ' Codigo para nao mandar impressão no end case do modulo_final
                ELop = ELop - 1
                ELselREG = 1
                mselREG(ELselREG) = Val(Mid(TxtRegistro.Text, 1, 8))                      ' informa que tem um para executar
                FrmFun1x.Hide()
                Frm400x.lbl402b.Text = TxtRegistro.Text
                If Opcao = "CALCULO_VISUALIZA" Then
                    FrmCalcVx.cmdAnterior.Visible = False           ' Misterioso desativado em 16/08/2019
                    FrmCalcVx.cmdProximo.Visible = False
                    ELselREG = 1
                    Acesso_TabCAD = mselREG(ELselREG)       ' Vamos dar um numero de calculo para calcular 29/03/2019
                    Call Leitura_TABCAD_1REG(Acesso_TabCAD)             ' Le Funcionário pela Matrícula    ' 31/01/2020
                    FrmCalcVx.Visible = True
                    q = 1
                    Call Preenche_FrmCalcV()
                    FrmCalcVx.Focus()
                ElseIf Opcao = "RELATO_FORMULARIO_ETIQUETA_CTPS_SALARIO" Then
                    Frm400x.chk404.Enabled = False          ' Para Relato de Etiquetas NÃO pode marcar esses Itens
                    Frm400x.chk406.Enabled = False
                Else
                    Frm400x.Show()
                End If
            End If
            ' Only afastamentos that start inside the current folha, from FolhaUSU_DataI to
            ' FolhaUSU_DataF, are loaded into ELww. With none the user is told; otherwise they are
            ' listed for marking.
            If Opcao = "EVENTOS_AFASTA_CANCELAR" Then
                ELselREG = 1
                mselREG(ELselREG) = Val(Mid(TxtRegistro.Text, 1, 8))
                Call Preenche_1Reg_Afastamentos(mselREG(ELselREG), FolhaUSU_DataI, FolhaUSU_DataF, "I")

                If ELww = 0 Then
                    MsgBox("APENAS AFASTAMENTOS REGISTRADOS NESTA FOLHA PODEM SER APAGADOS", vbInformation + vbOKOnly, "Mensagem 10238:  NENHUM AFASTAMENTO INICIANDO NESTA FOLHA")
                Else
                    mParaForm(20) = "AFASTAMENTOS_1REG"          ' APENAS 1 REGISTRO DE AFASTAMENTO PELO DATAI OU PELO DATAF (numeros de dias de afastamentros)
                    mParaForm(41) = "LISTSELE"
                    mParaForm(80) = ""
                    Call LOAD_FrmLIST()
                    ' Timer1x and wwTimer1x set up the timed hint that is shown over the list.
                    Timer1x = 1             ' Posição na Matriz da Mensagem
                    wwTimer1x = "Marque os AFASTAMENTOS para CANCELAR e clique em FINAL DA SELEÇÃO"
                    FrmListx.Show()
                    FrmListx.Focus()
                    FrmFun1x.Hide()
                End If

            End If
            ' Keeps ELop from being negative after the pops above; a negative value is set to 1.
            If ELop < 0 Then
                ELop = 1
            End If

            '--------------------------------------------------------------------------------------------------------------
            '   OUTROS EVENTOS DE AFASTAMENTOS QUE NAO PERMITE DUPLICIDADE
            '--------------------------------------------------------------------------------------------------------------
            If Mid(Opcao, 1, 14) = "EVENTOS_AFASTA" And Opcao <> "EVENTOS_AFASTA_LISTAGEM" And Opcao <> "EVENTOS_AFASTA_CANCELAR" And Opcao1(ELop) <> "EVENTOS_AFASTA_ACIDENTE_TESTEMUNHA_FUNCIONARIO" Then
                ELselREG = 1
                mselREG(ELselREG) = Val(Mid(TxtRegistro.Text, 1, 8))
                ZeroAntes(mselREG(ELselREG), 8)
                mParaForm(1) = "*"
                mParaForm(2) = "*"
                mParaForm(3) = "*"
                mParaForm(4) = "*"
                FrmAfastax.lblREG2.Text = CampoZero + " - " + RTrim(xRow_CAD.Item("nome"))
                Call Preenche_1Reg_Afastamentos(mselREG(ELselREG), "01011980", "02042054", "N")           ' Todos os Afastamentos Ativos

                ' The employee's padded registro and name are passed to Frm200_Mensagem1, the same
                ' text that labels FrmAfastax.
                Call Frm200_Mensagem1("Afastamento: " & CampoZero + " - " + RTrim(xRow_CAD.Item("nome")))

                If AfastaAtivo = 1 Then                             ' Funcionário Já afastado ?
                    If Opcao <> "EVENTOS_AFASTA_RET" Then           ' Vou para entrada de Nova Data de Afastamento'
                        Call MSGBOX_ROTINA("2008", "")   '  JÁ ESTA AFASTADO
                    Else
                        ' For a return, the entries loaded into mWW(1) to mWW(ELww) are listed, or
                        ' a placeholder line when there are none.
                        FrmAfastax.ListHistorico.Items.Clear()       ' Apenas os Afastamentos que estão INICIANDO data nesta Folha
                        If ELww > 0 Then
                            For z = 1 To ELww
                                FrmAfastax.ListHistorico.Items.Add(mWW(z))
                            Next
                        Else
                            FrmAfastax.ListHistorico.Items.Add("NÃO ENCONTRADO REGISTRO DE AFASTAMENTOS DESTE FUNCIONÁRIO")
                        End If
                        FrmFun1x.Hide()
                        ' The last entry, mWW(ELww), is read by fixed columns: the date from
                        ' characters 1–10, the reason from character 42 (76 characters), a second
                        ' text from character 201 (20 characters) and the tabreg os from character
                        ' 309 (6 characters).
                        FrmAfastax.txtDataAfasta.Text = Mid(mWW(ELww), 1, 10)
                        FrmAfastax.lblMotivo2.Text = RTrim(Mid(mWW(ELww), 42, 76))
                        FrmAfastax.lblMotivo3.Text = RTrim(Mid(mWW(ELww), 201, 20))
                        nOS = Val(Mid(mWW(ELww), 309, 6))         ' para Encontrar no TabREG

                        '   pode existir um código de afastamento do TabTab 618
                        If Len(RTrim(xRow_REG("campotxt24"))) = 2 Then           ' Código do TabTab 618 - OBS
                            Acesso_TABTABx = 0
                            TabTab = 618
                            Call Leitura_TabTABx("", RTrim(xRow_REG("campotxt24")), "")
                            If xTabTabx.Rows.Count > 0 Then
                                xRow_TABTABx = xTabTabx.Rows(0)
                                FrmAfastax.lblMotivo3.Text = RTrim(xRow_REG("campotxt24")) + " - " + xRow_TABTABx("textomemo")     ' Textomemo do TabTab 618
                            End If
                        End If

                        '   fim do Acerto que mostrar o Código do TabTab 618


                        FrmAfastax.txtDataAfasta.Enabled = False                            ' vou alterar a Data de Retorno
                        FrmAfastax.cmdOutra.Visible = False
                        FrmAfastax.Visible = True
                        FrmAfastax.txtDataRetorno.Focus()
                    End If
                Else
                    If Opcao <> "EVENTOS_AFASTA_RET" Then           ' Vou para entrada de Nova Data de Afastamento'
                        FrmAfastax.txtDataAfasta.Enabled = True         ' dATA dE oUTRO AFASTAMENTO
                        FrmAfastax.cmdOutra.Visible = True
                        ww1(100) = 0                                    ' the accident screen is prepared (empty) again for this employee, also one chosen by chkSele
                        FrmAfastax.ListHistorico.Items.Clear()       ' Apenas os Afastamentos que estão INICIANDO data nesta Folha
                        If ELww > 0 Then
                            For z = 1 To ELww
                                FrmAfastax.ListHistorico.Items.Add(mWW(z))
                            Next
                        Else
                            FrmAfastax.ListHistorico.Items.Add("NÃO ENCONTRADO REGISTRO DE AFASTAMENTOS DESTE FUNCIONÁRIO")
                        End If
                        ' A new afastamento starts by choosing its reason in FrmList under
                        ' AFASTA_MOTIVOS; ww1(100) has already been reset.
                        mParaForm(20) = "AFASTA_MOTIVOS"
                        mParaForm(1) = "*"
                        mParaForm(2) = "*"
                        mParaForm(3) = "*"
                        mParaForm(4) = "*"
                        mParaForm(41) = "LISTSELE"
                        mParaForm(80) = "1"
                        Call LOAD_FrmLIST()
                        FrmListx.Show()
                        FrmListx.Focus()
                        FrmFun1x.Hide()
                    Else
                        ' Asking for a return when the employee is not away only shows this
                        ' message; nothing else opens.
                        Call MSGBOX_ROTINA("2010", "Para Informar RETORNO é preciso estar AFASTADO")
                    End If
                End If
            End If


            '--------------------------------------------------------------------------------------------------------------
            '--------------------------------------------------------------------------------------------------------------
            '   ESOCIAL   PROCESSOS TRABALHISTAS INCLUSAO - EXCLUSAO  ALTERACAO' 
            '-----------------------------------------------------------------
            If Mid(Opcao, 1, 27) = "EVENTUAIS_ESOCIAL_PROCESSOS" Then

                ' The action word is read from character 29 of Opcao, just after
                ' "EVENTUAIS_ESOCIAL_PROCESSOS_". The employee is reread from the Acesso_TabCAD
                ' set at the start of this dispatch.
                Call Leitura_TABCAD_1REG(Acesso_TabCAD)             ' Le Funcionário pela Matrícula    ' 31/01/2020
                ZeroAntes(xRow_CAD("registro"), 6)
                ERRO = ""                             '  TRATANDO EVENTOS POR MATRICULA (1 REGISTRO OU TODOS - sEMPRE POR ORDEM DE MATRICULA

                If Mid(Opcao, 29, 7) = "INCLUIR" Then
                    Call Leitura_TabREG(Str(Acesso_TabCAD), 102, 2, "", "", "", "", "", "", "", "", "", "")
                    If xTabREG.Rows.Count > 0 Then
                        Resposta = MsgBox("Funcionário já tem Processo Registrado.  Deseja Alterar?", vbInformation + vbYesNo, "Mensagem 10312:  Já Existe Processo, ALTERAR?")
                        If Resposta = vbYes Then
                            ' Rewriting Opcao turns an inclusion into a change, so the ALTERAR
                            ' test just below, which must stay after this one, loads the existing
                            ' process into the form.
                            Opcao = "EVENTUAIS_ESOCIAL_PROCESSOS_ALTERAR"
                        Else
                            ERRO = "E"          ' Nao vai alterar e nao vai Incluir
                        End If
                    End If
                End If

                If Mid(Opcao, 29, 7) = "ALTERAR" Or Mid(Opcao, 29, 7) = "EXCLUIR" Then
                    ' Changing and deleting need an existing process, tabreg event 102. Its acesso
                    ' is kept in Acesso_TabREG, and the form is filled from that row.
                    Call Leitura_TabREG(Str(Acesso_TabCAD), 102, 2, "", "", "", "", "", "", "", "", "", "")
                    If xTabREG.Rows.Count = 0 Then
                        Call MSGBOX_ROTINA("0500", "PROCESSOS (E-SOCIAL) DESTE FUNCIONÁRIO")       ' NAO EXISTE Eventos
                        ERRO = "E"
                    Else
                        xRow_REG = xTabREG.Rows(0) 'leitura do arquivo TabReg.dbf  para registros de Eventos de EVENTOS_SALARIO
                        Acesso_TabREG = xRow_REG.Item("acesso")     ' Le o registro da tela para o Acesso

                        Call Preenche_FrmProcessos_com_Dados()
                    End If
                End If
                If ERRO <> "E" Then
                    ' Reading 9 characters still matches, because nothing follows EXCLUIR in the
                    ' option name. Deleting locks every group and relabels the button; the other
                    ' actions unlock them again.
                    If Mid(Opcao, 29, 9) = "EXCLUIR" Then
                        FrmProcessosx.gbData.Enabled = False
                        FrmProcessosx.gbLocal.Enabled = False
                        FrmProcessosx.txtNumProcesso.Enabled = False
                        FrmProcessosx.gbAutor.Enabled = False
                        FrmProcessosx.gbTipoProcesso.Enabled = False
                        FrmProcessosx.gbDecisao.Enabled = False
                        FrmProcessosx.cmdGravar.Text = "&EXCLUIR"
                    Else
                        FrmProcessosx.cmdGravar.Text = "&GRAVAR"  ' nao sera excluido apenas atualizado
                        FrmProcessosx.gbData.Enabled = True
                        FrmProcessosx.gbLocal.Enabled = True
                        FrmProcessosx.txtNumProcesso.Enabled = True
                        FrmProcessosx.gbAutor.Enabled = True
                        FrmProcessosx.gbTipoProcesso.Enabled = True
                        FrmProcessosx.gbDecisao.Enabled = True
                    End If
                    FrmFun1x.Hide()
                    FrmProcessosx.Show()
                    FrmProcessosx.Visible = True
                    FrmProcessosx.txtData.Focus()
                Else
                    ' When the process step is cancelled or not possible, the focus returns to the
                    ' box for another employee.
                    FrmFun1x.TxtRegistro.Focus()
                End If
            End If


            '--------------------------------------------------------------------------------------------------------------
            '   OUTROS EVENTOS QUE PERMITE DUPLICIDADE
            '--------------------------------------------------------------------------------------------------------------
            If Opcao = "EVENTOS_FALTAS_INFORMAR" Then
                Resposta = 0            ' inicializando Resposta
                ELselREG = 1
                mselREG(ELselREG) = Val(Mid(TxtRegistro.Text, 1, 8))
                ZeroAntes(mselREG(ELselREG), 8)
                FrmFun5x.ListREG.Items.Clear()
                FrmFun5x.ListDados.Items.Clear()
                Acesso_TabCAD = xRow_CAD("registro")
                ZeroAntes(Acesso_TabCAD, 8)
                wwsNew(1) = ""
                ' 6 is the value of vbYes, so an employee who is not dismissed goes straight on. A
                ' dismissed one is asked first, and wwsNew(1) adds the dismissal date to the list
                ' line.
                Resposta = 6
                If xRow_CAD("situacao") = "D" Then
                    Call BarraData(xRow_CAD("datademissao"), "I")
                    wwsNew(1) = " --> Demitido em " + wd
                    Resposta = MsgBox("Funcionário DEMITIDO:  Vai lançar FALTAS assim mesmo?", vbQuestion + vbYesNo + vbDefaultButton2, "Mensagem 10379: Funcionário DEMITIDO em " + wd)
                End If
                If Resposta = vbYes Then
                    ' The name is padded to 50 characters, so the dismissal note lines up after
                    ' it.
                    FrmFun5x.ListREG.Items.Add(CampoZero + " - " + RTrim(xRow_CAD.Item("nome")) + Space(50 - Len(RTrim(xRow_CAD.Item("nome")))) + wwsNew(1))
                    Call Unload_Menu_Principal()
                    Call LOAD_FrmFun5()
                    FrmFun1x.Hide()
                    mParaForm(20) = "DATA1"
                    Timer1x = 1             ' Posição na Matriz da Mensagem
                    wwTimer1x = "Se desejar excluir uma falta da lista marque com um clik e tecle <DELETE>"
                    ' DATA_FALTA is pushed on the stack before the date entry is configured, after
                    ' FrmFun5 has been loaded with the employee.
                    ELop = ELop + 1
                    Opcao1(ELop) = "DATA_FALTA"         ' leitura da tabcad em 1 REG no FrmData: FALTAS
                    Call Configura_FrmTexto(101)        ' Configurar o FrmTexto  calcular Altura e Largura
                End If
            End If
            '-------------------------------------------------------------------------------------------------------------------------
            '   rotina de tratamento para aumento de salário
            If Opcao = "EVENTOS_SALARIO_IND" Then
                ELselREG = 1
                mselREG(ELselREG) = Val(Mid(TxtRegistro.Text, 1, 8))
                ZeroAntes(mselREG(ELselREG), 8)
                ' ww1(0) carries the cadastre salary into Verifica_Reducao_Salario_Ativo, and w1
                ' is reloaded from it afterwards, so the value shown is whatever that routine
                ' leaves there.
                w1 = Val(xRow_CAD("salario"))       ' Pegando para usar na Pontuação OK20190924

                ww1(0) = w1
                Acesso_TabCAD = xRow_CAD("registro")
                ' The month check sets ERRO, and everything below it runs only when no change was
                ' already made this month.
                Call Verifica_Alterou_Salario_Este_Mes("E")
                If ERRO <> "E" Then      ' Se alterou entao Erro
                    Call Verifica_Reducao_Salario_Ativo()           ' se tem redução salarial de origem legal desconsidera o salario novo na alteracao das referencias
                    w1 = ww1(0)                                     ' Pegou salario novo ou salario atual do cadatro

                    ' As with absences, 6 equals vbYes, so only a dismissed employee has to
                    ' confirm the change.
                    Resposta = 6
                    If xRow_CAD("situacao") = "D" Then
                        Call BarraData(xRow_CAD("datademissao"), "I")
                        Resposta = MsgBox("Funcionário DEMITIDO:  Vai Alterar Salário assim mesmo?", vbQuestion + vbYesNo + vbDefaultButton2, "Mensagem 10379: Funcionário DEMITIDO em " + wd)
                    End If

                    If Resposta = vbYes Then
                        Call PONTUA(w1, 2)
                        x2s = wwsNew(1)

                        ' The list is cleared here on every call, so the salary screen always
                        ' shows just this one employee.
                        FrmFun5x.ListREG.Items.Clear()          ' Limpar Conteudo se o comando vier do Menu

                        FrmFun5x.ListREG.Items.Add(CampoZero + " - " + RTrim(xRow_CAD.Item("nome")) + Space(50 - Len(RTrim(xRow_CAD.Item("nome")))) + x2s)
                        FrmFun5x.lblData1.Visible = True            ' Define Data de Alteração Salarial
                        FrmFun5x.lblData2.Visible = True
                        FrmFun5x.cmdOutra.Visible = True

                        FrmFun5x.lblNova1.Visible = True
                        FrmFun5x.lblNova2.Visible = True
                        FrmFun5x.txtNovo.Visible = True
                        FrmFun5x.cmdGravar.Visible = True
                        FrmFun5x.lblTXTNova.Visible = True
                        FrmFun5x.lblListDados.Visible = False       ' NAO Visualiza Conjunto de Dados Ligados ao Salario
                        FrmFun5x.ListDados.Visible = False
                        FrmFun5x.chkFun5a.Visible = False
                        FrmFun5x.chkFun5b.Visible = False
                        FrmFun5x.chkSalarioInicial.Visible = True

                        FrmFun5x.lblNova1.Top = 170
                        FrmFun5x.lblNova1.Text = "Motivo do Aumento"
                        FrmFun5x.lblNova2.Top = 192
                        FrmFun5x.lblNova2.Text = wwsNew(10)
                        FrmFun5x.cmdOutra.Top = 185
                        FrmFun5x.cmdOutra.Left = 510
                        FrmFun5x.lblData2.Text = FolhaUSU_DataI_Barras

                        FrmFun5x.Show()
                        FrmFun5x.lblListREG.Text = "Funcionário para ALTERAÇÃO de SALÁRIO"
                        FrmFun5x.lblTXTNova.Text = "NOVO SALÁRIO"
                        FrmFun5x.cmdOutra.Text = "Escolher Outro Motivo"
                        FrmFun5x.txtNovo.MaxLength = 12
                        FrmFun1x.Hide()
                        FrmFun5x.txtNovo.Focus()
                    End If
                End If
            End If

            '-------------------------------------------------------------------------------------------------------------------------
            '   rotina de tratamento para alteração na ficha de registro
            If Opcao = "EVENTOS_SALARIO_FICHAREG" Then
                ' Same screen as the salary change, but it shows the current salary for the
                ' registration record only. There is no month check and no dismissal question, and
                ' the window title is changed.
                ELselREG = 1
                mselREG(ELselREG) = Val(Mid(TxtRegistro.Text, 1, 8))
                ZeroAntes(mselREG(ELselREG), 8)

                w1 = xRow_CAD("salario")       ' Pegando para usar na Pontuação OK20190924
                Call PONTUA(w1, 2)
                x2s = wwsNew(1)

                FrmFun5x.Text = "Lannelor: Alteração de Salário APENAS para FICHA DE REGISTRO"
                FrmFun5x.ListREG.Items.Clear()          ' Limpar Conteudo se o comando vir do Menu
                FrmFun5x.ListREG.Items.Add(CampoZero + " - " + RTrim(xRow_CAD.Item("nome")) + Space(50 - Len(RTrim(xRow_CAD.Item("nome")))) + x2s)
                FrmFun5x.cmdOutra.Visible = True        ' permitir alterar Motivo
                FrmFun5x.lblNova1.Top = 170
                FrmFun5x.lblNova1.Visible = True
                FrmFun5x.lblNova1.Text = "Motivo do Aumento"
                FrmFun5x.lblNova2.Visible = True
                FrmFun5x.lblNova2.Top = 192
                FrmFun5x.lblNova2.Text = wwsNew(10)
                FrmFun5x.lblTXTNova.Visible = True
                FrmFun5x.txtNovo.Visible = True

                FrmFun5x.lblData2.Text = FolhaUSU_DataI_Barras

                FrmFun5x.Show()
                FrmFun5x.lblListREG.Text = "Funcionário para ALTERAÇÃO de SALÁRIO APENAS NA FICHA DE REGISTRO (Salário Atual)"
                FrmFun5x.lblTXTNova.Text = "SALÁRIO - FICHA REGISTRO"
                FrmFun5x.txtNovo.MaxLength = 12
                FrmFun5x.txtNovo.Focus()

            End If
            '--------------------------------------------------------------------------------------------------------------
            '--------------------------------------------------------------------------------------------------------------
            If Opcao = "AJUSTE_FERIAS_ANTIGAS" Then
                ' Verifica_FERIAS over an open-ended date range fills mFeriasDatas. Each entry
                ' holds four 8-character dates at characters 1, 9, 17 and 25, listed from index
                ' ELFerias down to 1.
                FrmFeriasAjustex.ListFERIASgravadas.Items.Clear()


                Call BarraData(xRow_CAD("dataadmissao"), "I")
                ' The admission date is shown with the chosen line, using wd from the BarraData
                ' call just before.
                FrmFeriasAjustex.lblReg2.Text = FrmFun1x.TxtRegistro.Text + "  admitido em " + wd

                FrmFeriasAjustex.ListFerias.Items.Clear()
                Call Verifica_FERIAS("19900101", "99999999", "II")              ' Verifica as Férias do Funcionário
                If ELselREG_FERIAS > 0 Then
                    For z = ELFerias To 1 Step -1
                        Call BarraData(Mid(mFeriasDatas(z), 1, 8), "I")
                        wwsNew(21) = wd
                        Call BarraData(Mid(mFeriasDatas(z), 9, 8), "I")
                        wwsNew(22) = wd
                        Call BarraData(Mid(mFeriasDatas(z), 17, 8), "I")
                        wwsNew(23) = wd
                        Call BarraData(Mid(mFeriasDatas(z), 25, 8), "I")
                        wwsNew(24) = wd

                        FrmFeriasAjustex.ListFERIASgravadas.Items.Add("Gozo: " + wwsNew(21) + " a " + wwsNew(22) + "   Aquisitivo: " + wwsNew(23) + " a " + wwsNew(24))
                    Next

                Else
                    FrmFeriasAjustex.ListFERIASgravadas.Items.Add("NENHUMA FÉRIAS REGISTRADA")
                End If

                FrmFun1x.Hide()

                FrmFeriasAjustex.Visible = True
                FrmFeriasAjustex.txtGozo1.Focus()
            End If


            '--------------------------------------------------------------------------------------------------------------
            '--------------------------------------------------------------------------------------------------------------


            If Opcao = "AJUSTE_FERIAS_PAQ" Then
                ' Same holiday listing as above, but each line is padded to 200 characters and
                ' followed by characters 201–208 of the entry, the acesso of the holiday record,
                ' so a chosen line leads back to it.
                mParaForm(1) = "240"
                mParaForm(2) = "600"
                mParaForm(3) = "100"
                mParaForm(4) = "600"
                CampoZero = Mid(FrmFun1x.TxtRegistro.Text, 1, 8)
                Acesso_TabCAD = Val(CampoZero)
                mParaForm(11) = "Matricula: " & CampoZero & " - Listagem das Ferias para Alterar Periodo Aquisitivo"
                mParaForm(12) = mParaForm(11)
                mParaForm(20) = ""                          ' nenhum campo preliminar tem que ser selecionado
                mParaForm(41) = "LISTSELE"                  ' ListBox
                mParaForm(80) = "1"                         ' Mais de um Registro Selecionado
                mParaForm(82) = "0"                         ' Permite Marcação na Tela
                mParaForm(83) = "0"                         ' NAO Permite ALTERAÇÃO na Tela

                Call LOAD_FrmLIST()

                Call BarraData(xRow_CAD("dataadmissao"), "I")
                Acesso_TabCAD = Val(Mid(FrmFun1x.TxtRegistro.Text, 1, 8))        ' TabCad
                Call Verifica_FERIAS("19900101", "99999999", "II")              ' Verifica as Férias do Funcionário
                If ELselREG_FERIAS > 0 Then
                    For z = ELFerias To 1 Step -1
                        Call BarraData(Mid(mFeriasDatas(z), 1, 8), "I")
                        wwsNew(21) = wd
                        Call BarraData(Mid(mFeriasDatas(z), 9, 8), "I")
                        wwsNew(22) = wd
                        Call BarraData(Mid(mFeriasDatas(z), 17, 8), "I")
                        wwsNew(23) = wd
                        Call BarraData(Mid(mFeriasDatas(z), 25, 8), "I")
                        wwsNew(24) = wd

                        CampoZero = Mid(mFeriasDatas(z), 201, 8)            ' Acesso do Registro de Férias

                        wwsNew(1) = "Gozo: " + wwsNew(21) + " a " + wwsNew(22) + "   Aquisitivo: " + wwsNew(23) + " a " + wwsNew(24)
                        wwsNew(1) = Trim(wwsNew(1)) + Space(200 - Len(wwsNew(1))) + CampoZero


                        FrmListx.ListSele.Items.Add(wwsNew(1))


                    Next
                    FrmFun1x.Hide()
                    FrmListx.Visible = True
                    FrmListx.ListSele.Focus()

                Else
                    ' With no holiday found, the message is shown and the form stays open for
                    ' another employee.
                    Call MsgBox("NENHUMA FÉRIAS LOCALIZADAS PARA ESTE FUNCIONÁRIO", vbInformation + vbOKOnly, "Mensagem 14340: NENHUMA FÉRIAS")
                End If
            End If


            '--------------------------------------------------------------------------------------------------------------
            If Opcao1(ELop) = "FAST_RELATO_FICHAREGISTRO" Then
                ' Pops the stack entry and makes this employee the single selection in mselREG(1)
                ' before the registration sheet is prepared.
                ELop = ELop - 1
                ELselREG = 1
                mselREG(1) = xRow_CAD.Item("registro")
                mParaForm(400) = "200"
                Call EvitaDUP_Prepara_FichaRegistro()
            End If


            '--------------------------------------------------------------------------------------------------------------

            If Opcao = "AJUSTE_FERIAS_ANTIGAS_EXCLUINDO" Then
                FrmFeriasAjustex.ListFERIASgravadas.Items.Clear()
                FrmFeriasAjustex.lblReg2.Text = FrmFun1x.TxtRegistro.Text
                mParaForm(20) = "FERIAS_AJUSTE"          ' VALOR PARA EXCLUIR
                ' LOAD_FrmLIST may set ERRO; the list and its timed hint appear only when it did
                ' not.
                Call LOAD_FrmLIST()
                If ERRO <> "E" Then
                    Timer1x = 1                 ' Posição na Matriz da Mensagem
                    wwTimer1x = "Marque as FÉRIAS que você deseja EXCLUIR"
                    FrmListx.Show()
                    FrmListx.Focus()
                    FrmFun1x.Hide()
                End If
            End If


            '--------------------------------------------------------------------------------------------------------------
            '   Recupera Registros Selecionados no Cadastro de Regirtos Selecionados   LOOP
            If Opcao1(ELop) = "FRMREGSEL-CONSERVA" Then     ' VOLTANDO PARA CONSERVAR OS REGISTROS SELECIONADOS OU E REGISTRO DIGITADO
                ' Reads each item's Text by selecting it in turn. A registro already in the list
                ' stops with a message and leaves the focus in the box. Otherwise the employee is
                ' added at the end of mselREG and of the list, every item is checked, the stack
                ' entry is popped, and the handler exits so no later block runs.
                ERRO = ""
                Resposta = 0
                w1 = xRow_CAD.Item("registro")                      ' verificar se o REGISTRO JA EXISTE NA LISTAGEM
                For q = 0 To FrmRegSelx.ListRegs.Items.Count - 1
                    FrmRegSelx.ListRegs.SelectedIndex = q
                    If Val(Mid(FrmRegSelx.ListRegs.Text, 1, 8)) = w1 Then
                        Call MSGBOX_ROTINA("2007", "")
                        ERRO = "E"
                        Exit For
                    End If
                Next
                If ERRO <> "E" Then
                    TxtRegistro.Text = ""
                    FrmFun1x.Hide()
                    FrmRegSelx.Show()
                    FrmRegSelx.ListRegs.Focus()
                    ' ELselREG grows by one, and the new registro goes to the matching end
                    ' position of mselREG, in step with the list item added below.
                    ELselREG = ELselREG + 1
                    mselREG(ELselREG) = xRow_CAD.Item("registro")
                    x1 = xRow_CAD.Item("nome")
                    x2s = xRow_CAD.Item("situacao")
                    ' An active employee, situacao A, shows a blank flag; any other situacao shows
                    ' its letter, for example "00000042 - D - NAME".
                    If x2s = "A" Then
                        x2s = " "
                    End If
                    ZeroAntes(xRow_CAD.Item("registro"), 8)     ' Zerando a Esquerda
                    x1 = CampoZero + " - " + x2s + " - " + x1
                    FrmRegSelx.ListRegs.Items.Add(x1)
                    For z = 0 To FrmRegSelx.ListRegs.Items.Count - 1        ' Para deixá-los todos selecionados
                        FrmRegSelx.ListRegs.SetItemChecked(z, True)
                    Next
                    FrmRegSelx.ListRegs.SelectedIndex = 0
                    ' The count label reflects the list after the addition.
                    FrmRegSelx.lblRegSel_Selecionados.Text = "Registros na Tela = " + Str(FrmRegSelx.ListRegs.Items.Count)
                    ELop = ELop - 1
                    Exit Sub
                Else
                    TxtRegistro.Focus()
                End If
            End If
            ' Replaces the whole selection with this employee: the list is cleared, one checked
            ' item is added, and ELselREG is reset to 1. The stack entry is then popped and the
            ' handler exits.
            If Opcao1(ELop) = "FRMREGSEL-LIMPA" Then
                Resposta = 0
                x1 = xRow_CAD.Item("nome")
                x2s = xRow_CAD.Item("situacao")
                If x2s = "A" Then
                    x2s = " "
                End If
                ZeroAntes(xRow_CAD.Item("registro"), 8)     ' Zerando a Esquerda
                x1 = CampoZero + " - " + x2s + " - " + x1
                FrmRegSelx.ListRegs.Items.Clear()
                FrmRegSelx.ListRegs.Items.Add(x1)
                FrmRegSelx.ListRegs.SetItemChecked(0, True)
                ELselREG = 1
                TxtRegistro.Text = ""
                FrmFun1x.Hide()
                FrmRegSelx.lblRegSel_Selecionados.Text = "Registros na Tela = " + Str(ELselREG)
                mselREG(ELselREG) = xRow_CAD.Item("registro")
                FrmRegSelx.Show()
                FrmRegSelx.ListRegs.Focus()
                ELop = ELop - 1
                Exit Sub
            End If

            '--------------------------------------------------------------------------------------------------------------
            '--------------------------------------------------------------------------------------------------------------
            '   EVENTOS ESPECIAIS        EVENTOS ESPECIAIS           EVENTOS ESPECIAIS       EVENTOS ESPECIAIS
            '   LOOP DE EXECUÇÃO DE Movimento Variável e Movimento Fixo \FUNCIONÁRIO
            '--------------------------------------------------------------------------------------------------------------
            If Mid(Opcao, 1, 7) = "MOV_INC" Or Mid(Opcao, 1, 7) = "MOV_ALT" Or Mid(Opcao, 1, 7) = "CAD_FUN" Then
                ' The demission check runs for both the movement and the CAD_FUN options. OK = 0
                ' afterwards blocks the MOV_ALT and MOV_INC blocks below, while
                ' CAD_FUNCIONARIO_ALT only asks for confirmation.
                OK = 1                  ' permitir o movimento, a nao ser que esteja demitido com data maior que a folha e de forma entrar em férias ou outro afastamento
                Acesso_TabCAD = Val(Mid(TxtRegistro.Text, 1, 8))
                Call Verifica_DEMISSAO(FolhaUSU)       ' Verificação se Demitido nesta Folha

                ' Verifica_DEMISSAO reports its result in wwsNew(1), and either demission state
                ' blocks movements for this folha.
                If wwsNew(1) = "DEMITIDO_ANTES" Or wwsNew(1) = "DEMITIDO_ATUAL" Then
                    Call BarraData(xRow_CAD("datademissao"), "I")

                    If Mid(Opcao, 1, 3) = "MOV" Then
                        Call MSGBOX_ROTINA("2020", "NÃO pode ter movimento de Folha deste mês")      ' NAO PERMITIR MAIS MOVIMENTO PARA FUNCIONÁRIO DEMITIDO
                    ElseIf Opcao = "CAD_FUNCIONARIO_ALT" Then
                        Resposta = MsgBox("VOCÊ  REALMENTE  PRECISA ALTERAR ESTE CADASTRO?", vbYesNo + vbInformation + vbDefaultButton2, "Mensagem 2020: Funcionário DEMITIDO em " + wd)
                        ' Declining the change clears and hides the bank form and brings this form
                        ' back for another choice.
                        If Resposta <> vbYes Then
                            Call Limpa_FrmBanco()
                            FrmBancox.Hide()
                            FrmFun1x.Visible = True
                            FrmFun1x.Focus()
                        End If
                    End If

                    OK = 0
                End If

            End If

            '--------------------------------------------------------------------------------------------------------------
            '--------------------------------------------------------------------------------------------------------------
            '   EVENTOS ESPECIAIS        EVENTOS ESPECIAIS           EVENTOS ESPECIAIS       EVENTOS ESPECIAIS
            '   LOOP DE MOVIMENTO VARIÁVEL que LMOVE A TELA FrmMovi
            '--------------------------------------------------------------------------------------------------------------
            If Mid(Opcao, 1, 7) = "MOV_ALT" And OK = 1 Then
                ' Holidays can be changed only when Verifica_FERIAS finds holiday days in the
                ' current folha and reports them as DENTRO; otherwise ERRO stops the block.
                If Opcao = "MOV_ALT_FERIAS" Then
                    Call Verifica_FERIAS(FolhaUSU_DataI, FolhaUSU_DataF, "II")          ' verificar se tem Férias Marcada nesta Folha
                    If QtdDiasFerias = 0 Then
                        ERRO = "E"            ' Não permitir Férias em Duplicta
                        Call MSGBOX_ROTINA("2051", "Movimento de Férias NÃO pode ser Alterado")
                    Else
                        If wwsNew(81) <> "DENTRO" Then
                            ERRO = "E"          ' Não permitir Férias em Duplicta
                            Call MSGBOX_ROTINA("2053", "Movimento Férias NÃO pode ser Alterado")
                        End If
                    End If
                End If

                If ERRO <> "E" Then
                    Resposta = 0
                    ' The employee becomes mselREG(1) and the only line in FrmMovA's list before
                    ' the form is shown, with the action groups hidden.
                    x1 = xRow_CAD.Item("nome")
                    ZeroAntes(xRow_CAD.Item("registro"), 8)     ' Zerando a Esquerda
                    x1 = CampoZero + " - " + x1
                    FrmMovAx.ListChkMOV.Items.Clear()
                    FrmMovAx.gbAcao.Visible = False
                    FrmMovAx.gbLista.Visible = False
                    FrmMovAx.ListREGS.Items.Clear()
                    FrmMovAx.ListREGS.Items.Add(x1)
                    TxtRegistro.Text = ""
                    FrmFun1x.Hide()
                    ELselREG = 1
                    mselREG(ELselREG) = xRow_CAD.Item("registro")
                    FrmMovAx.Show()

                End If
            End If

            '--------------------------------------------------------------------------------------------------------------
            '--------------------------------------------------------------------------------------------------------------
            '   EVENTOS ESPECIAIS        EVENTOS ESPECIAIS           EVENTOS ESPECIAIS       EVENTOS ESPECIAIS
            '   LOOP DE REGISTRO DE NOVO MOVIMENTO VARIÁVEL ou Fixo que LOAD A TELA FrmMovI
            '--------------------------------------------------------------------------------------------------------------
            '           MOVIMENTO VARIAVEL DE INCLUSAO

            If Mid(Opcao, 1, 7) = "MOV_INC" And OK = 1 Then
                Resposta = 0
                ' ERRO is reset here, so only the holiday checks just below can block an
                ' inclusion.
                ERRO = ""
                If Opcao = "MOV_INC_FERIAS" Then          ' Comparar com (INCLUSAO) Verificar Possibilidade de Férias Noutra Folha
                    Call Verifica_FERIAS(FolhaUSU_DataI, FolhaUSU_DataF, "II")    ' SEMPRE  (INICIO)
                    If QtdDiasFerias = 0 Then
                        ERRO = "E"            ' Não permitir Férias em Duplicta
                        Call MSGBOX_ROTINA("2051", "Movimento de Férias NÃO pode ser Digitado")
                    Else
                        If wwsNew(81) <> "DENTRO" Then
                            ERRO = "E"          ' Não permitir Férias em Duplicta
                            Call MSGBOX_ROTINA("2053", "Movimento Férias NÃO pode ser Digitado")
                        End If
                    End If
                End If

                ' For a plain MOV_INC outside folha types 1 and A, holidays in the folha and an
                ' afastamento on today's date only raise warnings. They do not block the entry.
                If Opcao = "MOV_INC" And FolhaUSU_Tipo <> "1" And FolhaUSU_Tipo <> "A" Then ' Não é Célula B=Férias ou 13o Salário (Não impede o Lançamento de Férias  25/02/2019)
                    FrmMovIx.lblAviso.Visible = False
                    FrmMovIx.lblAviso.Text = ""
                    Call Verifica_FERIAS(FolhaUSU_DataI, FolhaUSU_DataF, "II")            ' FEITO SO PARA O (INICIO)
                    If wwsNew(81) = "DENTRO" Then
                        FrmMovIx.lblAviso.Visible = True
                        FrmMovIx.lblAviso.Text = "Funcionário com FÉRIAS nesta Folha"
                        Call MSGBOX_ROTINA("2052", "ATENÇÃO com este Movimento")
                    End If
                    ' VERIFICANDO SE TEM AFASTAMENTO PARA PAGAMENTO PARAL
                    Acesso_TabCAD = xRow_CAD("registro")
                    Leitura_Unica_TABREG = 0
                    Call Verifica_AFASTAMENTO(HojeInvertido, HojeInvertido, "II")             ' Apenas Data de Inicia
                    If ELafasta > 0 Then
                        FrmMovIx.lblAviso.Visible = True
                        FrmMovIx.lblAviso.Text = "Funcionário com AFASTAMENTO HOJE"
                        Call BarraData(mAfastaDATAS(ELafasta), "I")
                        Call MSGBOX_ROTINA("2009", "HOJE")     '  AFASTADO TEMPORARIAMENTE
                    End If
                End If

                If ERRO <> "E" Then                                  ' SE FOR INCLUIR FÉRIAS
                    x1 = xRow_CAD.Item("nome")
                    ZeroAntes(xRow_CAD.Item("registro"), 8)     ' Zerando a Esquerda
                    Call BarraData(xRow_CAD("dataadmissao"), "I")

                    ' The salary text is cut to 10 characters, so Space(10 - Len) below never gets
                    ' a negative count. The unit reads "per month" unless tiposalw is D or H.
                    Call PONTUA(xRow_CAD("salariow"), 2)
                    If Len(wwsNew(1)) > 10 Then
                        wwsNew(1) = Mid(wwsNew(1), 1, 10)
                    End If
                    wwsNew(2) = "por Mes"
                    If xRow_CAD("tiposalw") = "D" Then
                        wwsNew(2) = "por Dia"
                    End If
                    If xRow_CAD("tiposalw") = "H" Then
                        wwsNew(2) = "por Hora"
                    End If
                    ' Line layout: padded registro, the name padded to 41 characters, the
                    ' admission date, then the salary right-aligned in 10 characters after R$ and
                    ' its unit.
                    x1 = CampoZero + " - " + RTrim(x1) + Space(41 - Len(RTrim(x1))) + wd + " R$" + Space(10 - Len(wwsNew(1))) + wwsNew(1) + " " + wwsNew(2)

                    FrmMovIx.ListREGS.Items.Clear()
                    FrmMovIx.ListREGS.Items.Add(x1)
                    FrmFun1x.Hide()
                    ELselREG = 1
                    mselREG(ELselREG) = xRow_CAD.Item("registro")

                    ' The movement list is filled for the single selected registro before the form
                    ' is refreshed and shown.
                    Call Preenche_FrmMovI_ListMov(mselREG(ELselREG))       '  SO EXISTE UM REGISTRO  (FUNCIONÁRIO)
                    FrmMovIx.Refresh()
                    FrmMovIx.Show()

                    ' FRMMOVI_OUTRO_REG means another employee is being added to an open movement.
                    ' The stack entry is popped, and the focus goes straight to the value or the
                    ' quantity, following the UNIDADE of the current xRow_Verba, where V means
                    ' value.
                    If Opcao1(ELop) = "FRMMOVI_OUTRO_REG" Then         ' VAI ENTRAR OUTROS REGISTROS SEM  PASSAR PELA RAZAO'
                        ELop = ELop - 1
                        If xRow_Verba("UNIDADE") = "V" Then
                            FrmMovIx.txtMOV_VALOR.Focus()
                        Else
                            FrmMovIx.txtMOV_QTD.Focus()
                        End If
                    Else
                        ' A fresh entry with a fixed verba focuses the same way. Otherwise FrmMovI
                        ' is disabled and the verba must first be chosen in FrmVerba0.
                        If FrmMovIx.chkMov_VerbaFixa.Checked = True Then   ' SE O MOVIMENTO FOR VERBA FIXA
                            If xRow_Verba("UNIDADE") = "V" Then
                                FrmMovIx.txtMOV_VALOR.Focus()
                            Else
                                FrmMovIx.txtMOV_QTD.Focus()
                            End If


                        Else                                    ' TRATAR OS MOVIMENTOS QUE ENTRAM E MUDAM ACUMULANDO

                            FrmMovIx.Enabled = False
                            FrmVerba0x.Show()
                            FrmVerba0x.TxtVerba.Focus()

                        End If
                    End If


                End If
            End If


            '--------------------------------------------------------------------------------------------------------------
            '--------------------------------------------------------------------------------------------------------------
            '   EVENTOS ESPECIAIS        EVENTOS ESPECIAIS           EVENTOS ESPECIAIS       EVENTOS ESPECIAIS
            '   LOOP DE REGISTRO PARA ALTERAR MOVIMENTO FIXO
            '--------------------------------------------------------------------------------------------------------------
            If Opcao1(ELop) = "MOV_FIXO_VERBA" Then

                ' Builds a help list of the employee's fixed movements that are still active in
                ' FolhaUSU: folhaparada is 0 or not before it, and folhaf is not before it.
                FrmMFixox.ListREG.Items.Clear()         ' Limpa lista de Registros
                FrmMFixox.ListREG.Items.Add(TxtRegistro.Text)

                ' The verba table is loaded into mVerbas only once, while ELselVerbas is still 0.
                If ELselVerbas = 0 Then
                    Call Preenche_Matriz_TabVERBA()             ' Carrega a Tabela de Verbas
                End If

                FrmFun1x.Hide()

                Call Leitura_TabFIX(0, "", Val(Mid(TxtRegistro.Text, 1, 8)), "", 0, 0, 0, 0, 0, 0, 0, "verba, acesso")        ' Acesso do Registro 0 = TODOS
                Dim x2 As Short = 0
                ' EL counts the lines built into mWW for this list, starting again from zero.
                EL = 0

                FrmHelpx.ListHelp.Items.Clear()
                FrmHelpx.Text = "Lannelor - Lista do Mov Fixo Ativo do Funcionário " + TxtRegistro.Text


                ' 06/08/2018
                If xTabFIX.Rows.Count > 0 Then
                    For q = 0 To xTabFIX.Rows.Count - 1
                        xRow_FIX = xTabFIX.Rows(q)
                        If (xRow_FIX.Item("folhaparada") = 0 Or xRow_FIX.Item("folhaparada") >= FolhaUSU) And xRow_FIX.Item("folhaf") >= FolhaUSU Then
                            EL = EL + 1

                            ZeroAntes(xRow_FIX("verba"), 4)
                            PONTUA(xRow_FIX("valor"), 2)
                            ' The value is right-aligned in 8 characters: a 5-character value gets
                            ' 3 leading spaces.
                            wwsNew(11) = "  R$" + Space(8 - Len(wwsNew(1))) + wwsNew(1)            ' Coloca na Tela conforme o Tamanho da Remuneração
                            ' The verba name comes from characters 45–64 of its cached mVerbas
                            ' entry, after the 4-digit padded code.
                            mWW(EL) = CampoZero + "-" + Trim(Mid(mVerbas(xRow_FIX("verba")), 45, 20))

                            ZeroAntes(xRow_FIX("folhai"), 6)
                            ' Folha values are padded to six digits and shown as month/year:
                            ' digits 5–6, a slash, then digits 1–4.
                            mWW(EL) = Trim(mWW(EL)) + Space(30 - Len(Trim(mWW(EL)))) + wwsNew(11) + " Folha Inicial: " + Mid(CampoZero, 5, 2) + "/" + Mid(CampoZero, 1, 4)

                            ZeroAntes(xRow_FIX("folhaf"), 6)
                            mWW(EL) = mWW(EL) + " Folha Final: " + Mid(CampoZero, 5, 2) + "/" + Mid(CampoZero, 1, 4)

                            ' Every tabmov launch of this fixed movement is read, and only those
                            ' in folhas before FolhaUSU are counted, so a launch in the current
                            ' folha alone still reads as "none found".
                            Call Leitura_TABMOV(0, 0, Val(Mid(TxtRegistro.Text, 1, 8)), 0, 0, 0, "", xRow_FIX("acesso"), "", -1, "folha")         ' segue o MovAnt para as demais procuras do mesmo Mov Fixo - (Um=-1)
                            If xTabMOV.Rows.Count = 0 Then
                                mWW(EL) = mWW(EL) & " --> NENHUM LANÇAMENTO ENCONTRADO"      ' Não achei esse Mov Fixo no Arquivo TABMOV como lançamento
                            Else
                                y = 0
                                For z2 = 0 To xTabMOV.Rows.Count - 1
                                    xRow_MOV = xTabMOV.Rows(z2)

                                    If xRow_MOV("folha") < FolhaUSU Then
                                        y = y + 1
                                    End If
                                Next
                                If y = 0 Then
                                    mWW(EL) = mWW(EL) & " --> NENHUM LANÇAMENTO ENCONTRADO"
                                Else
                                    mWW(EL) = mWW(EL) & " --> " & Str(y) & " Já Lançadas em Folhas Anteriores"
                                End If
                            End If
                            ' The fixed movement's acesso, with the leading space that Str adds,
                            ' ends each line, so a chosen line can be traced back to its record.
                            mWW(EL) = mWW(EL) + Str(xRow_FIX("acesso"))                     ' monta o ACESSO para ALTERAR O EVENTO VARIÁVEL OK20180709
                            FrmHelpx.ListHelp.Items.Add(mWW(EL))
                        End If
                    Next
                End If
                ' The help list is shown only when at least one active fixed movement was found;
                ' otherwise this form is simply hidden.
                If EL > 0 Then
                    FrmHelpx.Visible = True
                    FrmHelpx.Focus()
                End If
            End If

            '--------------------------------------------------------------------------------------------------------------
            '--------------------------------------------------------------------------------------------------------------
            If Opcao = "MOV_FIXO_EXCLUSAO" Then
                ' All selection lists of the fixed-movement form are set to their first entry and
                ' the filter checkboxes disabled, so the exclusion covers this employee only.
                Resposta = 0        ' Verificar uma exclusão de Movimento Fixo
                Call Preenche_FrmMFIXO_Inicial()
                ' vamos montar as 3 listas de CC, Funcao e LT para a primeira tela de Selecão de Registro
                FrmMFixox.ListREG.Items.Clear()                 ' Limpa lista de Registros
                FrmMFixox.ListREG.Items.Add(TxtRegistro.Text)

                FrmMFixox.chkCC.Enabled = False                 ' nao permitir cadastro de file
                FrmMFixox.chkFuncao.Enabled = False
                FrmMFixox.chkLT.Enabled = False
                FrmMFixox.chkSindicato.Enabled = False

                FrmMFixox.ListMovFixo.Items.Clear()
                FrmMFixox.ListREG.SelectedIndex = 0
                FrmMFixox.ListCC.SelectedIndex = 0
                FrmMFixox.ListLT.SelectedIndex = 0
                FrmMFixox.ListFuncao.SelectedIndex = 0
                FrmMFixox.ListSindicato.SelectedIndex = 0
                FrmMFixox.ListVinculos.SelectedIndex = 0
                ' A cost centre starting with 000000 is stored as "0"; any other keeps its first
                ' 16 characters.
                If Mid(FrmMFixox.ListCC.Text, 1, 6) = "000000" Then
                    wwsNew(1) = "0"
                Else
                    wwsNew(1) = Mid(FrmMFixox.ListCC.Text, 1, 16)         ' sera selecionado por matricula
                End If

                ' Each label holds two dd/mm/yyyy dates, at characters 1–10 and 14–23. Both are
                ' rebuilt as yyyymmdd into wwsNew(11) to wwsNew(14).
                wwsNew(11) = Mid(FrmMFixox.lbldatanascimento.Text, 7, 4) + Mid(FrmMFixox.lbldatanascimento.Text, 4, 2) + Mid(FrmMFixox.lbldatanascimento.Text, 1, 2)
                wwsNew(12) = Mid(FrmMFixox.lbldatanascimento.Text, 20, 4) + Mid(FrmMFixox.lbldatanascimento.Text, 17, 2) + Mid(FrmMFixox.lbldatanascimento.Text, 14, 2)
                wwsNew(13) = Mid(FrmMFixox.lblDataAdmissao.Text, 7, 4) + Mid(FrmMFixox.lblDataAdmissao.Text, 4, 2) + Mid(FrmMFixox.lblDataAdmissao.Text, 1, 2)
                wwsNew(14) = Mid(FrmMFixox.lblDataAdmissao.Text, 20, 4) + Mid(FrmMFixox.lblDataAdmissao.Text, 17, 2) + Mid(FrmMFixox.lblDataAdmissao.Text, 14, 2)
                FrmFun1x.Hide()

                FrmMFixox.Show()
                FrmMFixox.Focus()
            End If
            '--------------------------------------------------------------------------------------------------------------
            '   EVENTOS ESPECIAIS        EVENTOS ESPECIAIS           EVENTOS ESPECIAIS       EVENTOS ESPECIAIS
            '   Relatos diversos do Sistema
            '--------------------------------------------------------------------------------------------------------------
            If Opcao = "RELATO_MEMO" Then
                ' The first character of lbl405b chooses which of the three prints runs, each with
                ' q = 1. q goes back to 0 when the print left ERRO set.
                mParaForm(400) = ""
                If Mid(Frm400x.lbl405b.Text, 1, 1) = "1" Then ' Memo de Calc      OK20190128
                    q = 1
                    Call Imprimir_Relato_Memoria_Calculo("5-2")           ' Memoria de Calculo
                End If
                If Mid(Frm400x.lbl405b.Text, 1, 1) = "2" Then ' Ficha OK20190128
                    q = 1

                    Call Imprimir_Relato_Memoria_Calculo("2-1-4")                ' Ficha de Registro de Empregados  (Portaria n. 21.457)
                End If
                If Mid(Frm400x.lbl405b.Text, 1, 1) = "3" Then ' Eventos Salariais OK20190128
                    q = 1

                    Call Imprimir_Relato_Memoria_Calculo("2-3-3")                 ' Eventos Salariais
                End If
                If ERRO = "E" Then
                    q = 0
                End If
            End If


            '--------------------------------------------------------------------------------------------------------------
            '   EVENTOS ESPECIAIS        EVENTOS ESPECIAIS           EVENTOS ESPECIAIS       EVENTOS ESPECIAIS
            '--------------------------------------------------------------------------------------------------------------

            If Opcao = "RESCISAO_COMPLEMENTAR_IMPRIMIR" Then                ' Rescisao Complementar Imprimir
                ' When Rescisao2016_Imprimir leaves "VALOR EM BRANCO" in wwsNew(99) and no lines
                ' in ELmLinhas, the handler exits without opening the print screen.
                ww1(77) = 0                 ' Não fazer print desta vez entre  "RESCISAO_COMPLEMENTAR_IMPRI"  e "RESCISAO_COMPLEMENTAR
                Call Rescisao2016_Imprimir()
                If wwsNew(99) = "VALOR EM BRANCO" And ELmLinhas = 0 Then
                    Exit Sub
                End If
                Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
                mParaForm(400) = "N"
                FrmPRINTx.Show()
                FrmPRINTx.Activate()
                FrmPRINTx.Focus()

            End If

            If Opcao = "RESCISAO_COMPLEMENTAR_APAGAR" Then           ' Apagar Rescisão Complementar
                ' Deletion needs situacao D and at least one tabmov row of type R in the current
                ' folha; each failed condition shows its own message.
                ERRO = ""

                If xRow_CAD("situacao") <> "D" Then
                    ERRO = "E"
                    MsgBox("FUNCIONARIOS NAO ESTA DEMITIDO", vbCritical + vbOKOnly, "Mensagem 10226:  APAGANDO RESCISÃO COMPLEMENTAR")
                End If
                If ERRO <> "E" Then
                    Call Leitura_TABMOV(0, 0, xRow_CAD("registro"), FolhaUSU, FolhaUSU, 0, "R", 0, "", -1, "acesso")     ' "R" = Rescisão Complementar
                    If xTabMOV.Rows.Count = 0 Then
                        MsgBox("FUNCIONARIO NÃO TEM RESCISAO COMPLEMENTAR", vbCritical + vbOKOnly, "Mensagem 10227:  APAGANDO RESCISÃO COMPLEMENTAR")
                        ERRO = "E"
                    End If
                End If

                If ERRO <> "E" Then
                    ' The type-R rows of tabmov and then of tabtotal are deleted with the same
                    ' registro and folha filter, and the cancellation is logged with wwTimer3x.
                    SQLTEXTO = "DELETE FROM tabmov WHERE registro = " + Str(xRow_CAD("registro")) + " AND folha = " + Str(FolhaUSU)
                    SQLTEXTO += " AND folhatipo = 'R'"
                    Call Gravacao_BANCODADOS(SQLTEXTO, "tabmov", "FOLHAnnn")

                    SQLTEXTO = "DELETE FROM tabtotal WHERE registro = " + Str(xRow_CAD("registro")) + " AND folha = " + Str(FolhaUSU)
                    SQLTEXTO += " AND folhatipo = 'R'"
                    Call Gravacao_BANCODADOS(SQLTEXTO, "tabtotal", "FOLHAnnn")

                    Call Gravacao_LOG(wwTimer3x, xRow_CAD("registro"), "Rescisao Complementar Cancelada")         ' "SALARIO"
                    Call MSGBOX_ROTINA("0090", "RESCISÃO COMPLEMENTAR CANCELADA")
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Opens the multi-employee selection screen labelled with this form's operation text.
    ''' mParaForm entries 201–205, 211–213 and 215–219 are emptied before Preenche_FrmRegSel runs;
    ''' 214 is left as it is. Configura_FrmRegSel then sizes the form after it has been shown.
    ''' </summary>
    Private Sub cmdSele_Click(sender As Object, e As EventArgs) Handles cmdSele.Click
        Call FrmRegSel_Original()
        FrmRegSelx.lblRegSel_Operacao.Text = lblMotivo.Text
        FrmRegSel_Altera = 1
        mParaForm(201) = ""
        mParaForm(202) = ""
        mParaForm(203) = ""
        mParaForm(204) = ""
        mParaForm(205) = ""
        mParaForm(211) = ""
        mParaForm(212) = ""
        mParaForm(213) = ""
        mParaForm(215) = ""
        mParaForm(216) = ""
        mParaForm(217) = ""
        mParaForm(218) = ""
        mParaForm(219) = ""
        Call Preenche_FrmRegSel()
        FrmRegSelx.Show()
        FrmRegSelx.ListRegs.Focus()
        Call Configura_FrmRegSel()              ' Configurar o FrmRegSel  calcular Altura e Largura
    End Sub

    ''' <summary>
    ''' Clears the box and the match list so the next visit starts empty, hides the form, and
    ''' reopens Frm200 only when BotaoVOLTAR names it. Unlike Escape in the box, this button pops
    ''' nothing from the Opcao1 stack.
    ''' </summary>
    Private Sub cmdVoltar_Click(sender As Object, e As EventArgs) Handles cmdVoltar.Click
        TxtRegistro.Text = ""               ' Mudei de Opinião vou sair fora
        ListRegistro.Items.Clear()            ' prevendo a volta
        FrmFun1x.Hide()
        If BotaoVOLTAR = "FRM200" Then
            Call Load_Frm200()
            Frm200x.Show()
            Frm200x.Visible = True
            Frm200x.Focus()
            Exit Sub
        Else
            Exit Sub
        End If
    End Sub



End Class
