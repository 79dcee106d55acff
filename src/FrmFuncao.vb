''' <summary>
''' Maintains job-function records in the tabfuncao table. Menu handlers set the shared Opcao mode,
''' status texts and mParaForm slots, then hand off to the shared list form or the print form. Field
''' handlers colour the focused box, publish a hint through Timer1x and wwTimer1x, and move focus on
''' Enter and Escape. cmdGravar validates, then inserts or updates according to Opcao and refreshes
''' the list of active functions. Control passes through shared globals (ERRO, Resposta,
''' CampoNumero, wwsNew, ELop, Implantando), so each helper's result is read from a global right
''' after the call.
''' </summary>
Public Class FrmFuncao

    Private Sub ListFuncao_GotFocus(sender As Object, e As EventArgs) Handles ListFuncao.GotFocus
        ' Focusing the list hides the save button and the edit group, so the list is browse-only
        ' until a menu action shows them again.
        cmdGravar.Visible = 0
        GB1.Visible = 0
    End Sub

    Private Sub txtNome_GotFocus(sender As Object, e As EventArgs) Handles txtNome.GotFocus
        txtNome.BackColor = Color.White
        LocalHelp = "1-7-4=001"
        ' Raises the shared hint flag and sets the hint text; the save handler clears both at its
        ' end.
        Timer1x = 1
        wwTimer1x = "Nome da Função"
    End Sub

    Private Sub txtNome_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNome.KeyPress
        If e.KeyChar = Chr(Keys.Escape) Then
            ' Escape on the first field calls Posicao_FrmFuncao(0), the same call the menu
            ' handlers make before a list pick. Enter moves on to CBO, which leads to activities,
            ' skipping salary and requirements.
            Posicao_FrmFuncao(0)
        ElseIf e.KeyChar = Chr(Keys.Enter) Then
            txtCBO.Focus()
        End If
    End Sub

    Private Sub txtNome_LostFocus(sender As Object, e As EventArgs) Handles txtNome.LostFocus
        txtNome.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtCBO_GotFocus(sender As Object, e As EventArgs) Handles txtCBO.GotFocus
        txtCBO.BackColor = Color.White
        ' The length limit is applied on every focus, so a CBO code can never be typed longer than
        ' 6 characters.
        txtCBO.MaxLength = 6
        LocalHelp = "1-7-4=002"
        Timer1x = 1
        wwTimer1x = "Código CBO da Função"
    End Sub

    Private Sub txtCBO_LostFocus(sender As Object, e As EventArgs) Handles txtCBO.LostFocus
        txtCBO.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtCBO_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCBO.KeyPress
        If e.KeyChar = Chr(Keys.Escape) Then
            txtNome.Focus()
        ElseIf e.KeyChar = Chr(Keys.Enter) Then
            txtAtividades.Focus()
        End If
    End Sub

    Private Sub txtSalario_GotFocus(sender As Object, e As EventArgs) Handles txtSalario.GotFocus
        ' Entering the salary turns the formatted text back into a plain number through
        ' Texto_Numero and its CampoNumero result, so the user edits raw digits. An empty box is
        ' left as it is.
        If RTrim(txtSalario.Text) <> "" Then
            Texto_Numero(txtSalario.Text)
            txtSalario.Text = CampoNumero
        End If
        txtSalario.BackColor = Color.White
        LocalHelp = "1-7-4=003"
        Timer1x = 1
        wwTimer1x = "Valor do Salário Padrão desta Função. Não digite os pontos nem as virgulas."
    End Sub

    Private Sub txtSalario_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtSalario.KeyPress
        If e.KeyChar = Chr(Keys.Escape) Then
            txtCBO.Focus()
        ElseIf e.KeyChar = Chr(Keys.Enter) Then
            txtAtividades.Focus()
        End If
    End Sub

    Private Sub txtSalario_LostFocus(sender As Object, e As EventArgs) Handles txtSalario.LostFocus
        ' Formats the typed value with 2 decimals through PONTUA, whose result is read back from
        ' wwsNew(1). Val stops at the first character it can't parse, so the raw form written on
        ' focus is what it should see.
        PONTUA(Val(txtSalario.Text), 2)
        txtSalario.Text = wwsNew(1)
        txtSalario.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtRequisitos_GotFocus(sender As Object, e As EventArgs) Handles txtRequisitos.GotFocus
        Timer1x = 1
        wwTimer1x = "REQUISITOS PARA DESEMPENHO DA FUNÇÃO"
        txtRequisitos.BackColor = Color.White
        ' Clears the placeholder that LostFocus writes, so the user starts from an empty box
        ' rather than deleting the text.
        If txtRequisitos.Text = "INFORMAÇÃO PENDENTE" Then
            txtRequisitos.Text = ""
        End If
        LocalHelp = "1-7-4=004"
    End Sub

    Private Sub txtRequisitos_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtRequisitos.KeyPress
        If e.KeyChar = Chr(Keys.Escape) Then
            txtCBO.Focus()
        ElseIf e.KeyChar = Chr(Keys.Enter) Then
            e.KeyChar = ""
            ' Enter is turned into a Tab, so focus moves to the next control in tab order.
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub txtRequisitos_LostFocus(sender As Object, e As EventArgs) Handles txtRequisitos.LostFocus
        ' An empty entry or a lone "0" becomes the placeholder, so the record is saved with a
        ' marker text instead of nothing.
        If RTrim(txtRequisitos.Text) = "" Or RTrim(txtRequisitos.Text) = "0" Then
            txtRequisitos.Text = "INFORMAÇÃO PENDENTE"
        End If
        txtRequisitos.Text = RTrim(txtRequisitos.Text)
        txtRequisitos.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtAtividades_GotFocus(sender As Object, e As EventArgs) Handles txtAtividades.GotFocus
        Timer1x = 1
        wwTimer1x = "ATIVIDADES DA FUNÇÃO"
        LocalHelp = "1-7-4=005"
        txtAtividades.BackColor = Color.White
    End Sub

    Private Sub txtAtividades_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtAtividades.KeyPress
        If e.KeyChar = Chr(Keys.Escape) Then
            txtNome.Focus()
        ElseIf e.KeyChar = Chr(Keys.Enter) Then
            e.KeyChar = ""
            ' Enter in activities asks for confirmation. Resposta 6 is the Yes result, and
            ' focusing cmdGravar then sending Enter runs the same save as clicking it.
            txtAtividades.Text = RTrim(txtAtividades.Text)
            MSGBOX_ROTINA("2100", "FUNÇÕES")
            If Resposta = 6 Then
                cmdGravar.Focus()
                SendKeys.Send("{ENTER}")
            End If
        End If
    End Sub

    Private Sub txtAtividades_LostFocus(sender As Object, e As EventArgs) Handles txtAtividades.LostFocus
        If RTrim(txtAtividades.Text) = "" Or RTrim(txtAtividades.Text) = "0" Then
            txtAtividades.Text = "INFORMAÇÃO PENDENTE"
        End If
        txtAtividades.Text = RTrim(txtAtividades.Text)
        txtAtividades.BackColor = Color.Gainsboro
    End Sub

    Private Sub cmdGravar_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub ChkEmpresa_CheckedChanged(sender As Object, e As EventArgs) Handles ChkEmpresa.CheckedChanged
        ' Toggling the company box only returns focus to the name. The box is read at save time to
        ' decide the empresa column.
        txtNome.Focus()
    End Sub

    Private Sub Menu_Funcao_INC_Click(sender As Object, e As EventArgs) Handles Menu_Funcao_INC.Click
        '' Cadastros - Funcao INCLUSAO
        EvitaDUP_Menu_Funcao_INC()
    End Sub

    ''' <summary>
    ''' Starts alteration mode. Opcao must be CAD_FUNCAO_ALT before the save, which builds its
    ''' UPDATE from that value.
    ''' </summary>
    Private Sub Menu_Funcao_ALT_Click(sender As Object, e As EventArgs) Handles Menu_Funcao_ALT.Click
        '' Cadastros - Funcao ALTERACAO
        Timer1x = 0
        Timer2x = 1
        wwTimer2x = "ALTERANDO"
        Timer3x = 1
        wwTimer3x = "1-7-4-2"
        Preenche_Help_MENU()

        Opcao = "CAD_FUNCAO_ALT"

        EvitaDUP_CMDVOLTAR_TEXTO_MENU_PRINCIPAL(0)
        ' The button caption comes back from the helper in wRS(1).
        FrmFuncaox.cmdVoltar.Text = wRS(1)

        Ordem_Servico()
        Posicao_FrmFuncao(0)

        ' Configures the shared list form through numbered mParaForm slots. This single-pick
        ' alteration differs from deactivation and reactivation only in slots 80, 82, 83 and the
        ' prompt texts, and those two actions ask for several functions.
        mParaForm(20) = "FUNCOES"
        mParaForm(1) = "*"
        mParaForm(2) = "464"
        mParaForm(3) = "50"
        mParaForm(4) = "300"
        mParaForm(80) = "1"
        mParaForm(82) = "0"
        mParaForm(83) = "0"
        mParaForm(11) = "Lannelor: Listagem das Funções ATIVAS"
        mParaForm(12) = "Escolha a FUNÇÃO para ALTERAR"
        mParaForm(41) = "LISTSELE"

        FrmListx.Visible = True
        FrmListx.Activate()
        LOAD_FrmLIST()
        FrmListx.Focus()
    End Sub

    Private Sub Menu_Funcao_Lista_Click(sender As Object, e As EventArgs) Handles Menu_Funcao_Lista.Click
        'Relatorio PRINT
        Timer1x = 0
        Timer2x = 1
        wwTimer2x = "LISTAGEM"
        Timer3x = 1
        wwTimer3x = "1-7-4-5"
        Preenche_Help_MENU()
        Cabec0 = 0 : Cabec1 = "Relacao Simplificada das Funcoes"
        Cabec2 = "ACESSO   FUNCAO                        CBO"
        Cabec3 = "*"
        ELmLinhas = 0
        ' Resposta keeps this answer through the whole loop below. The default button is No, so
        ' activities are left out unless the user chooses Yes (6).
        Resposta = MsgBox("Incluir as Atividades no Relatório?", vbYesNo + vbQuestion + vbDefaultButton2, "Mensagem 14962:  Lannelor - Listagem das Funções")
        If Resposta = 6 Then
            Cabec1 = Cabec1 + Space(30) + "ATIVIDADE"
        End If

        ' The visible list is reloaded with active functions so its items can be read one by one
        ' as report lines.
        FrmFuncaox.ListFuncao.Items.Clear()
        Preenche_Matriz_Funcoes("ATIVOS")
        For z1 = 1 To ELFuncao
            FrmFuncaox.ListFuncao.Items.Add(mFUNCAO(z1))
        Next

        For z1 = 0 To ListFuncao.Items.Count - 1
            ' Each item is selected so its text can be read through ListFuncao.Text.
            ListFuncao.SelectedIndex = z1
            Nova_Linha()
            ' Copies characters 1–34 (key and name) and 35–40 (CBO), with four spaces between,
            ' under the header columns.
            mLinhas(ELmLinhas) = Mid(ListFuncao.Text, 1, 34) + "    " + Mid(ListFuncao.Text, 35, 6)
            If Resposta = 6 Then
                'incluir atividades
                Leitura_TabFuncao(Val(Mid(ListFuncao.Text, 1, 6)))
                xRow_Funcao = xtabFuncao.Rows.Item(0)
                If xRow_Funcao.IsNull("atividades") Then
                    mLinhas(ELmLinhas) = Trim(mLinhas(ELmLinhas)) + "*** ATIVIDADE NÃO CADASTRADA"
                Else
                    ' Splits the activities into 80-character chunks. The first chunk is padded to
                    ' column 50 on the function's line, and each later chunk gets its own line
                    ' indented by 50. For 160 characters the bound is 3, and the empty third chunk
                    ' is skipped by the blank test.
                    For z2 = 1 To Len(Trim(xRow_Funcao!atividades)) / 80 + 1
                        If Trim(Mid(xRow_Funcao!atividades, (z2 - 1) * 80 + 1, 80)) <> "" Then
                            If z2 = 1 Then
                                mLinhas(ELmLinhas) = Trim(mLinhas(ELmLinhas)) & Space(50 - Len(Trim(mLinhas(ELmLinhas)))) & Mid(xRow_Funcao!atividades, (z2 - 1) * 80 + 1, 80)
                            Else
                                Nova_Linha()
                                mLinhas(ELmLinhas) = Space(50) & Mid(xRow_Funcao!atividades, (z2 - 1) * 80 + 1, 80)
                            End If
                        End If
                    Next
                End If
            End If
        Next
        ' From here on FrmFuncaox refers to this form instance.
        FrmFuncaox = Me

        Timer3x = 1
        wwTimer3x = "1-7-4-5"
        Preenche_FrmPrint(0, 0, "", "", "", "", "")
        ' Tells the print form where to return, and the form is shown only after mLinhas and the
        ' headers are complete.
        mParaForm(400) = "VOLTAR_PARA_CA"
        Frm200x.LBLMENSAG.Text = ""
        FrmPRINTx.Show()
        FrmPRINTx.Focus()
    End Sub

    Private Sub Menu_Funcao_DES_Click(sender As Object, e As EventArgs) Handles Menu_Funcao_DES.Click
        '' Cadastros - Funcao DESATIVACAO
        Timer1x = 0
        Timer2x = 1
        wwTimer2x = "DESATIVANDO"
        Timer3x = 1
        wwTimer3x = "1-7-4-3"
        ' Deactivation and reactivation set up the same list form as alteration. Deactivation's
        ' prompts name active functions and reactivation's name deactivated ones.
        Opcao = "CAD_FUNCAO_DES"
        Preenche_Help_MENU()
        Ordem_Servico()
        Posicao_FrmFuncao(0)

        mParaForm(20) = "FUNCOES"
        mParaForm(1) = "*"
        mParaForm(2) = "464"
        mParaForm(3) = "50"
        mParaForm(4) = "300"
        mParaForm(80) = ""
        mParaForm(82) = "2"
        mParaForm(83) = "2"
        mParaForm(11) = "Lannelor: Listagem das Funções ATIVAS para DESATIVAR"
        mParaForm(12) = "Escolha as FUNÇÕES para DESATIVAR"
        mParaForm(41) = "LISTSELE"

        FrmListx.Visible = True
        FrmListx.Activate()
        LOAD_FrmLIST()
        FrmListx.Focus()
    End Sub

    Private Sub Menu_Funcao_REA_Click(sender As Object, e As EventArgs) Handles Menu_Funcao_REA.Click
        ' Cadastros - Funcao REATIVACAO
        Timer1x = 0
        Timer2x = 1
        wwTimer2x = "REATIVANDO"
        Timer3x = 1
        wwTimer3x = "1-7-4-4"
        Opcao = "CAD_FUNCAO_REA"
        Preenche_Help_MENU()
        Ordem_Servico()
        Posicao_FrmFuncao(0)

        mParaForm(20) = "FUNCOES"
        mParaForm(1) = "*"
        mParaForm(2) = "464"
        mParaForm(3) = "50"
        mParaForm(4) = "300"
        mParaForm(80) = ""
        mParaForm(82) = "2"
        mParaForm(83) = "2"
        mParaForm(11) = "Lannelor: Listagem das Funções DESATIVADAS para REATIVAR"
        mParaForm(12) = "Escolha as FUNÇÕES para REATIVAR"
        mParaForm(41) = "LISTSELE"

        FrmListx.Visible = True
        FrmListx.Activate()
        LOAD_FrmLIST()
        FrmListx.Focus()
    End Sub
    Private Sub cmdMostrar_Click(sender As Object, e As EventArgs) Handles cmdMostrar.Click
        FrmFuncaox.ListFuncao.Items.Clear()
        ' The button toggles the list. The list is cleared on both paths, and it is filled with
        ' active functions only when it was hidden.
        If ListFuncao.Visible = 0 Then
            Preenche_Matriz_Funcoes("ATIVOS")
            For i As Integer = 1 To ELFuncao
                FrmFuncaox.ListFuncao.Items.Add(mFUNCAO(i))
            Next
            LBLFuncao.Visible = True
            ListFuncao.Visible = True
        Else
            LBLFuncao.Visible = False
            ListFuncao.Visible = False
        End If
    End Sub

    Private Sub cmdGravar_Click_1(sender As Object, e As EventArgs) Handles cmdGravar.Click
        ' Validation reports through ERRO, and "E" stops any write. ERRO is checked again after
        ' each database call.
        Teste_Erro_FrmFuncao(999)
        EvitaDUP_CMDVOLTAR_TEXTO_MENU_PRINCIPAL(1)
        cmdVoltar.Text = wRS(1)
        If ERRO <> "E" Then

            If Opcao = "CAD_FUNCAO_INC" Then 'INCLUSAO

                wwsNew(1) = "A"

                ' The new row always starts with situacao 'A' and marcador '0'. Single quotes in
                ' the text fields are doubled so they stay inside the SQL literals.
                SQLTEXTO = "INSERT INTO tabfuncao (situacao, empresa, nome, cbo, salario, marcador, requisitos, atividades) VALUES ('"
                SQLTEXTO = SQLTEXTO & "A" & "','"
                ' A checked box stores the current Empresa_Codigo. Otherwise the company is '0'.
                If ChkEmpresa.Checked Then
                    SQLTEXTO = SQLTEXTO & Empresa_Codigo & "','"
                Else
                    SQLTEXTO = SQLTEXTO & "0" & "','"
                End If

                ' CampoNumero is reset before conversion, so if Texto_Numero leaves it unchanged
                ' the insert gets 0 rather than a value from an earlier call.
                CampoNumero = "0"
                Texto_Numero(txtSalario.Text)

                SQLTEXTO = SQLTEXTO & Replace(txtNome.Text, "'", "''") & "','" & Replace(txtCBO.Text, "'", "''") & "','" & CampoNumero & "','"
                SQLTEXTO = SQLTEXTO & "0" & "','" & Replace(txtRequisitos.Text, "'", "''") & "','" & Replace(txtAtividades.Text, "'", "''") & "')"

                Gravacao_BANCODADOS(SQLTEXTO, "tabfuncao", "folhafix")

                Acesso_TabFUN = 0
                ' p1 holds 7775 only while this read runs and goes back to 0 right after it.
                p1 = 7775
                Leitura_TabFuncao(0)
                p1 = 0
                If xtabFuncao.Rows.Count > 0 Then
                    xRow_Funcao = xtabFuncao.Rows.Item(0)
                End If

                If ERRO <> "E" Then
                    Gravacao_LOG(wwTimer3x, 0, "Inclusao de Funcao: " + wwsNew(1) + " - " + wwsNew(2))
                End If
                OK = 1

                ' During implantation the form stays open and the back button becomes the step to
                ' register the first company.
                If Implantando > 0 Then
                    Implantando = 5
                    cmdVoltar.Visible = 1
                    cmdVoltar.Text = "&Cadastrar" & vbLf & vbLf & "1a. EMPRESA"
                    GB1.Visible = 1
                    txtNome.Focus()
                ElseIf Opcao1(ELop) = "CAD_FUN_FUNCAO" Then

                    FrmFuncaox.Hide()
                    Opcao = "CAD_FUNCIONARIO_INC"

                    For z2 = 0 To 4
                        FrmFun2x.ListVariavel2.SelectedIndex = z2
                        wwsNew(z2) = FrmFun2x.ListVariavel2.Text
                    Next
                    FrmFun2x.ListVariavel2.Items.Clear()

                    SQLTEXTO = "SELECT * from tabfuncao "
                    ' Descending order puts the row with the largest acesso first, and that first
                    ' row becomes entry 1.
                    SQLTEXTO = SQLTEXTO & " ORDER BY acesso DESC"
                    ERRO = ""
                    ACCESS_DATASET(SQLTEXTO, "tabfuncao", "folhafix")
                    If xtabFuncao.Rows.Count > 0 Then
                        xRow_Funcao = xtabFuncao.Rows.Item(0)
                        ZeroAntes(xRow_Funcao!acesso, 6)
                        wwsNew(1) = CampoZero + " - " + xRow_Funcao!nome
                    End If

                    FrmFun2x.ListVariavel2.Items.Clear()
                    For z2 = 0 To 4
                        FrmFun2x.ListVariavel2.Items.Add(wwsNew(z2))
                    Next
                    ELop -= 1

                    FrmFun2x.Visible = True
                    FrmFun2x.Focus()
                End If

            ElseIf Opcao = "CAD_FUNCAO_ALT" Then 'Alteracao

                SQLTEXTO = "UPDATE tabfuncao set nome = '" & Replace(txtNome.Text, "'", "''") & "'"
                SQLTEXTO = SQLTEXTO & ", cbo = '" & Replace(txtCBO.Text, "'", "''") & "'"
                SQLTEXTO = SQLTEXTO & ", requisitos = '" & Replace(txtRequisitos.Text, "'", "''") & "'"
                SQLTEXTO = SQLTEXTO & ", atividades = '" & Replace(txtAtividades.Text, "'", "''") & "'"

                Texto_Numero(txtSalario.Text)
                SQLTEXTO = SQLTEXTO & " ,salario = " & CampoNumero

                ' The update relies on Acesso_TabFUN holding the key of the record picked for
                ' alteration. The salary goes in unquoted as the numeric text from Texto_Numero.
                SQLTEXTO = SQLTEXTO & " WHERE acesso = " & Str(Acesso_TabFUN)
                Gravacao_BANCODADOS(SQLTEXTO, "tabfuncao", "folhafix")

                ZeroAntes(Acesso_TabFUN, 6)
                Gravacao_LOG(wwTimer3x, 0, "Alteracao de Funcao Acesso:" + CampoZero + " - " + RTrim(txtNome.Text))
            End If

            Pausa(1)
            If ERRO <> "E" Then
                ' Only a save with no error clears the fields and reloads the active list. During
                ' implantation the edit group and save button are shown again for the next entry.
                Limpa_FrmFuncao()

                Posicao_FrmFuncao(0)

                ListFuncao.Items.Clear()
                Preenche_Matriz_Funcoes("ATIVOS")
                For z = 1 To ELFuncao
                    ListFuncao.Items.Add(mFUNCAO(z))
                Next
                If Implantando > 0 Then
                    GB1.Visible = 1
                    cmdGravar.Visible = 1
                End If
                ListFuncao.Visible = 1
            End If
        End If

        ' Runs on every path, error or not, so the processing notice and hint are always cleared.
        EvitaDUP_Aviso_em_Processamento(0, "")
        Timer1x = 0
        wwTimer1x = ""
    End Sub

    Private Sub cmdSaida_Click(sender As Object, e As EventArgs)
        End
    End Sub

    Private Sub cmdVoltar_Click(sender As Object, e As EventArgs) Handles cmdVoltar.Click
        If Implantando = 0 Then
            ' Returning to the employee entry pops the ELop level and shows FrmFun2x again without
            ' clearing this form.
            If Opcao1(ELop) = "CAD_FUN_FUNCAO" Then
                ELop -= 1
                FrmCCx.Hide()
                FrmFun2x.Visible = True
                FrmFun2x.Focus()
            Else
                Limpa_FrmFuncao()
                gbForm.Visible = False
                cmdVoltar.Visible = 1
                cmdGravar.Visible = False

                ' A caption starting with "Canc" means an edit is in progress. Cancelling resets
                ' the caption and stays on this form, while any other caption goes back to the
                ' main form.
                If Mid(cmdVoltar.Text, 1, 4) = "Canc" Then
                    wwTimer1x = ""
                    Timer1x = 0
                    Frm200x.LBLMENSAG.Text = ""
                    cmdVoltar.Text = "Tela Principal"
                Else
                    FrmFuncaox.Hide()
                    Load_Frm200()
                    Frm200x.Show()
                    Frm200x.Focus()
                End If
            End If
        ElseIf Implantando > 0 Then
            ' In implantation, Implantando becomes 9 and control goes to the company step.
            Implantando = 9
            FrmHorax.Hide()
            Implantando_90_Empresa()
        End If
    End Sub

    Private Sub cmdGravar_GotFocus(sender As Object, e As EventArgs) Handles cmdGravar.GotFocus
        cmdGravar.BackColor = Color.White
    End Sub

    Private Sub cmdGravar_LostFocus(sender As Object, e As EventArgs) Handles cmdGravar.LostFocus
        cmdGravar.BackColor = Color.Gainsboro
    End Sub

    Private Sub cmdVoltar_GotFocus(sender As Object, e As EventArgs) Handles cmdVoltar.GotFocus
        cmdVoltar.BackColor = Color.White
    End Sub

    Private Sub cmdVoltar_LostFocus(sender As Object, e As EventArgs) Handles cmdVoltar.LostFocus
        cmdVoltar.BackColor = Color.Gainsboro
    End Sub

    Private Sub cmdHELP_Click(sender As Object, e As EventArgs) Handles cmdHELP.Click
        Dim proc As New Process
        Dim local_video As String = ""

        ' If the help video file is missing, a message is shown and the link label is revealed
        ' instead.
        local_video = "C:\Lannelor\Videos\F10N_VIDEO_MENU_1-7-4 = Cadastro de Funções.mp4"
        If Not IO.File.Exists(local_video) Then
            MSGBOX_ROTINA("0025", "")
            LinkVideo.Visible = 1
            Exit Sub
        End If
        proc.StartInfo.FileName = local_video
        ' Prepends the fullscreen switch to any existing arguments before starting the file.
        proc.StartInfo.Arguments = proc.StartInfo.Arguments.Insert(0, "-Fullscreen")
        proc.Start()
    End Sub

    Private Sub Link_Video_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkVideo.LinkClicked
        LinkVideo.LinkVisited = True
        ' Starts whatever text the label shows, through the shell.
        System.Diagnostics.Process.Start(LinkVideo.Text)
    End Sub

End Class
