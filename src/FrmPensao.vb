''' <summary>
''' Collects one alimony-pensioner record field by field (name, CPF, birth date, start date, bank,
''' agency, account, account type, formula, value fields and end date) through keyboard-driven focus
''' hops. Most GotFocus handlers paint the control white, set a LocalHelp topic and set Timer1x with
''' a hint text in wwTimer1x. LostFocus paints the control Gainsboro again. In KeyPress, Enter
''' usually advances and Escape steps back. The shared globals Opcao, ERRO, Resposta, ww1(33) and
''' wws(0) choose branches here and carry values to the saving routines. cmdGravar validates,
''' writes, clears and then either returns to Frm200 or reopens the employee chooser for another
''' inclusion.
''' </summary>
Public Class FrmPensao

    ''' <summary>
    ''' A mouse click is turned into an Enter key, so ListBancos_KeyPress runs the same
    ''' collapse-and-route logic as the keyboard.
    ''' </summary>
    Private Sub ListBancos_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBancos.Click
        SendKeys.Send("{ENTER}")
    End Sub

    Private Sub ListBancos_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBancos.GotFocus
        ' Unlike most GotFocus handlers here, this one also grows the list from one row to 80 px
        ' tall so several banks show while choosing.
        Timer1x = 1
        LocalHelp = "4"
        wwTimer1x = "Escolha o BANCO onde a pensão será depositada"
        ListBancos.Size = New Size(169, 80)
        ListBancos.BackColor = Color.White
    End Sub

    Private Sub ListBancos_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles ListBancos.KeyPress
        ' Escape goes back to the start date, the field that sent focus here.
        If e.KeyChar = Chr(Keys.Escape) Then
            txtPensao_DataInicio.Focus()
        ElseIf e.KeyChar = Chr(Keys.Enter) Then
            ' Shrinks back to one 19 px row and scrolls the chosen bank to the top, so it is the
            ' one visible in the collapsed box.
            ListBancos.Size = New Size(169, 19)
            If ListBancos.SelectedIndex <> -1 Then
                ListBancos.TopIndex = ListBancos.SelectedIndex
                ListBancos.Refresh()
            End If
            'Se NÃO For PAGAMENTO NO CAIXA
            If ListBancos.SelectedIndex > 0 Then
                txtPensao_Agencia.Visible = True
                txtPensao_Conta.Visible = True
                ListTiposConta.Visible = True
                lblPensao_Agencia.Visible = True
                lblPensao_Conta.Visible = True
                lblPensao_TipoConta.Visible = True
                txtPensao_Agencia.Enabled = True
                txtPensao_Conta.Enabled = True
                ' The first three characters of the item text are read as the bank number, e.g.
                ' "341 ..." gives 341. That value indexes mBancoTipoConta, and w1s is set before
                ' Preenche_ListTiposConta is called.
                w1s = mBancoTipoConta(Val(Mid(ListBancos.Text, 1, 3)))
                Preenche_ListTiposConta()
                ' When no account types were filled, the list is disabled rather than left empty
                ' and selectable.
                If ListTiposConta.Items.Count = 0 Then
                    ListTiposConta.Enabled = False
                Else
                    ListTiposConta.Enabled = True
                End If
                txtPensao_Agencia.Focus()
            Else
                ' The account-type list is cleared here, so a bank picked earlier leaves no stale
                ' types behind.
                ListTiposConta.Items.Clear()
                txtPensao_Agencia.Enabled = False
                txtPensao_Conta.Enabled = False
                ListTiposConta.Enabled = False
                txtPensao_Agencia.Visible = False
                txtPensao_Conta.Visible = False
                ListTiposConta.Visible = False
                lblPensao_Agencia.Visible = False
                lblPensao_Conta.Visible = False
                lblPensao_TipoConta.Visible = False
                ListFormula.Focus()
            End If
        End If
    End Sub

    Private Sub ListBancos_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBancos.LostFocus
        ListBancos.BackColor = Color.Gainsboro
    End Sub
    Private Sub ListFormula_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListFormula.GotFocus
        ' Entering the formula list hides all three value fields and the other-pensions panel,
        ' then widens the list to 170 px.
        lblPensao_ValorFixo.Visible = False
        txtPensao_ValorFixo.Visible = False
        lblPensao_Qtd_SM.Visible = False
        txtPensao_Qtd_SM.Visible = False
        lblPensao_Desconto.Visible = False
        txtPensao_Desconto.Visible = False
        lblPensao_Outras.Visible = False
        ListOutras.Visible = False
        Gb1.Visible = False
        ListFormula.BackColor = Color.White
        ListFormula.Size = New Size(832, 170)
        LocalHelp = "8"
        ' ww1(33) is reset to 0, marking that the list has not yet been left with Enter.
        ww1(33) = 0
        Timer1x = 1
        wwTimer1x = "Escolha a FÓRMULA para associar a Pensão Alimenticia"
        ' In formula-alteration mode the generic hint is replaced with the current-formula label.
        If Opcao = "CAD_PEN_ALT_FORMULA" Then
            Timer1x = 1
            wwTimer1x = "Fórmula Atual:      "
        End If
    End Sub

    Private Sub ListFormula_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles ListFormula.KeyPress
        If e.KeyChar = Chr(Keys.Escape) Then
            txtPensao_Nome.Focus()
        ElseIf e.KeyChar = Chr(Keys.Enter) Then
            ListFormula.Size = New Size(832, 17)
            ' ww1(33) is set to 33 before EvitaDUP_FrmPensao_ListFormula_Saindo runs. This way the
            ' LostFocus that follows does not call the same routine a second time.
            ww1(33) = 33
            EvitaDUP_FrmPensao_ListFormula_Saindo()
        End If
    End Sub

    Private Sub ListFormula_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListFormula.LostFocus
        lblPensao_Outras.Visible = True
        ListOutras.Visible = True
        Gb1.Visible = True
        ListFormula.BackColor = Color.Gainsboro
        ListFormula.Size = New Size(832, 17)
        ' Scrolls the chosen formula to the top so it stays visible once the list is collapsed to
        ' one row.
        ListFormula.TopIndex = ListFormula.SelectedIndex
        ListFormula.Refresh()
        ' The exit routine runs here only when focus left without Enter (for example by mouse).
        ' After Enter, ww1(33) is 33 and this call is skipped.
        If ww1(33) <> 33 Then
            EvitaDUP_FrmPensao_ListFormula_Saindo()
        End If
    End Sub


    Private Sub ListTiposConta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListTiposConta.Click
        ' Same click-to-Enter conversion as the bank list.
        SendKeys.Send("{ENTER}")
    End Sub

    Private Sub ListTiposConta_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListTiposConta.GotFocus
        LocalHelp = "7"
        ListTiposConta.BackColor = Color.White
        ' Expands to 60 px while focused. ListTiposConta_LostFocus shrinks it back to 19 px.
        ListTiposConta.Size = New Size(152, 60)
    End Sub

    Private Sub ListTiposConta_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles ListTiposConta.KeyPress
        ' Escape returns to the account number. Enter skips ahead to the formula list, which ends
        ' the bank-details chain.
        If e.KeyChar = Chr(Keys.Escape) Then
            txtPensao_Conta.Focus()
        ElseIf e.KeyChar = Chr(Keys.Enter) Then
            ListFormula.Focus()
        End If
    End Sub

    Private Sub ListTiposConta_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListTiposConta.LostFocus
        ListTiposConta.Size = New Size(152, 19)
        ListTiposConta.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtPensao_Agencia_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPensao_Agencia.GotFocus
        LocalHelp = "5"
        Timer1x = 1
        wwTimer1x = "Informe a AGÊNCIA do Banco em que será depositada a Pensão.  Para pagamento na empresa informe o número ZERO"
        txtPensao_Agencia.BackColor = Color.White
    End Sub

    Private Sub txtPensao_Agencia_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtPensao_Agencia.KeyPress
        ' Bank chain order: ListBancos, then agency, then account, then account type, then
        ' formula. Escape walks it backwards.
        If e.KeyChar = Chr(Keys.Escape) Then
            ListBancos.Focus()
        ElseIf e.KeyChar = Chr(Keys.Enter) Then
            txtPensao_Conta.Focus()
        End If
    End Sub

    Private Sub txtPensao_Agencia_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPensao_Agencia.LostFocus
        txtPensao_Agencia.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtPensao_CPF_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPensao_CPF.GotFocus
        Timer1x = 1
        LocalHelp = "2"
        wwTimer1x = "Informe a CPF da Pensionista.  Se não tiver no momento digite o número ZERO (Indispensável para Depósito em Banco)"
        txtPensao_CPF.BackColor = Color.White
    End Sub

    Private Sub txtPensao_CPF_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtPensao_CPF.KeyPress
        ' Personal chain order: name, then CPF, then birth date. Escape from CPF returns to the
        ' name.
        If e.KeyChar = Chr(Keys.Escape) Then
            txtPensao_Nome.Focus()
        ElseIf e.KeyChar = Chr(Keys.Enter) Then
            txtPensao_DataNascimento.Focus()
        End If
    End Sub

    Private Sub txtPensao_CPF_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPensao_CPF.LostFocus
        txtPensao_CPF.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtPensao_Conta_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPensao_Conta.GotFocus
        Timer1x = 1
        LocalHelp = "6"
        wwTimer1x = "Informe a CONTA do Banco em que será depositada a Pensão.  Para pagamento na empresa informe o número ZERO"
        txtPensao_Conta.BackColor = Color.White
    End Sub

    Private Sub txtPensao_Conta_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtPensao_Conta.KeyPress
        If e.KeyChar = Chr(Keys.Escape) Then
            txtPensao_Agencia.Focus()
        ElseIf e.KeyChar = Chr(Keys.Enter) Then
            ListTiposConta.Focus()
        End If
    End Sub

    Private Sub txtPensao_Conta_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPensao_Conta.LostFocus
        txtPensao_Conta.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtPensao_DataInicio_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPensao_DataInicio.GotFocus
        Timer1x = 1
        LocalHelp = "3"
        wwTimer1x = "Informe a DATA em que a pensão vai começar a ser PAGA no formato DDMMAAAA"
        txtPensao_DataInicio.BackColor = Color.White
    End Sub

    Private Sub txtPensao_DataInicio_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtPensao_DataInicio.KeyPress
        ' Escape from the start date goes to CPF, not to the birth date.
        If e.KeyChar = Chr(Keys.Escape) Then
            txtPensao_CPF.Focus()
        ElseIf e.KeyChar = Chr(Keys.Enter) Then
            ' Enter moves on to the bank list.
            ListBancos.Focus()
        End If
    End Sub

    Private Sub txtPensao_DataInicio_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPensao_DataInicio.LostFocus
        txtPensao_DataInicio.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtPensao_DataFinal_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPensao_DataFinal.GotFocus
        Timer1x = 1
        LocalHelp = "12"
        wwTimer1x = "Informe a DATA em que a pensão vai PARAR de a ser PAGA no formato DDMMAAAA"
        txtPensao_DataFinal.BackColor = Color.White
    End Sub

    Private Sub txtPensao_DataFinal_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtPensao_DataFinal.KeyPress
        ' Only Enter is handled; Escape does nothing in this field.
        If e.KeyChar = Chr(Keys.Enter) Then 'INATIVAR PENSAO
            MSGBOX_ROTINA("2102", "FECHAMENTO DESTA PENSÃO ALIMENTICIA")
            ' On a yes answer (Resposta 6), focus moves to cmdGravar and an Enter is sent to it.
            ' The button then runs cmdGravar_Click with the end date already typed.
            If Resposta = 6 Then '[6]-SIM
                cmdGravar.Focus()
                SendKeys.Send("{ENTER}")
            End If
        End If
    End Sub

    Private Sub txtPensao_Nome_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPensao_Nome.GotFocus
        Timer1x = 1
        wwTimer1x = "Informe a NOME COMPLETO da PENSIONISTA"
        LocalHelp = "1"
        ' Each entry into the name field pushes one trace entry onto LocalPro at the next ELLocal
        ' index.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "FrmPensao: txtPensao_Nome"
        txtPensao_Nome.BackColor = Color.White
    End Sub

    Private Sub txtPensao_Nome_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtPensao_Nome.KeyPress
        ' Escape from the first field leaves the form and brings up the employee chooser FrmFun1x
        ' with the inclusion caption.
        If e.KeyChar = Chr(Keys.Escape) Then
            SHOW_FrmFUN1()
            FrmFun1x.lblMotivo.Text = "Escolher FUNCIONÁRIO(S) para INCLUSÃO DE PENSIONISTA"
            FrmFun1x.TxtRegistro.Focus()
        ElseIf e.KeyChar = Chr(Keys.Enter) Then
            txtPensao_CPF.Focus()
        End If
    End Sub

    Private Sub txtPensao_Nome_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPensao_Nome.LostFocus
        txtPensao_Nome.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtPensao_Qtd_SM_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPensao_Qtd_SM.GotFocus
        txtPensao_Qtd_SM.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "QUANTIDADE DE SALARIOS MÍNIMOS com 2 decimais sem usar virgula.  Exemplo: 2,5 Salarios Mínimos = 250"
        ' The two-decimal convention is shown by example: 2.5 minimum wages is typed as 250. Only
        ' Escape is handled, which returns to the formula list.
        LocalHelp = 11
    End Sub

    Private Sub txtPensao_Qtd_SM_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPensao_Qtd_SM.LostFocus
        txtPensao_Qtd_SM.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtPensao_Qtd_SM_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtPensao_Qtd_SM.KeyPress
        If e.KeyChar = Chr(Keys.Escape) Then
            ListFormula.Focus()
        End If
    End Sub


    Private Sub txtPensao_ValorFixo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPensao_ValorFixo.GotFocus
        LocalHelp = 10
        Timer1x = 1
        wwTimer1x = "Valor Fixo com 2 decimais sem usar ponto nem virgula"
        txtPensao_ValorFixo.BackColor = Color.White
    End Sub

    Private Sub txtPensao_ValorFixo_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtPensao_ValorFixo.KeyPress
        ' This value field, like the minimum-wage and discount fields, reacts only to Escape by
        ' going back to the formula list. Enter does nothing here.
        If e.KeyChar = Chr(Keys.Escape) Then
            ListFormula.Focus()
        End If
    End Sub

    Private Sub txtPensao_ValorFixo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPensao_ValorFixo.LostFocus
        txtPensao_ValorFixo.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtPensao_Desconto_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPensao_Desconto.GotFocus
        LocalHelp = 9
        Timer1x = 1
        ' Same two-decimal convention for the percentage: 12% is typed as 1200.
        wwTimer1x = "% do DESCONTO COM 2 DECIMAIS.  Exemplo:  12% = 1200"
        txtPensao_Desconto.BackColor = Color.White
    End Sub

    Private Sub txtPensao_Desconto_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtPensao_Desconto.KeyPress
        If e.KeyChar = Chr(Keys.Escape) Then
            ListFormula.Focus()
        End If
    End Sub

    Private Sub txtPensao_Desconto_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPensao_Desconto.LostFocus
        txtPensao_Desconto.BackColor = Color.Gainsboro
    End Sub

    Private Sub FrmPensao_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' SR_HELP runs only while HelpFlag is 0, and the flag is set to 1 right after. Further
        ' help requests do nothing while it stays 1.
        If HelpFlag = 0 Then
            SR_HELP()
            HelpFlag = 1
        End If
    End Sub

    Private Sub cmdGravar_Click(sender As Object, e As EventArgs) Handles cmdGravar.Click
        ' Pushes a trace entry the same way the name field does.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "FrmPensao: cmdGravar"
        ' ERRO is read right after this check. A value of "E" skips everything below and shows
        ' message "0900" instead.
        Teste_Erro_FrmPensao(999)
        If ERRO <> "E" Then
            ' For inclusion, the highest number held in the first eight characters of the
            ' ListOutras items is found and stored in wws(0) before Gravacao_TabPensao runs. For
            ' example, items "00000012 ..." and "00000007 ..." give 12. An empty list leaves 0.
            If Opcao = "CAD_PEN_INC" Then
                ' Nothing assigned to a Long is 0, which is the starting maximum.
                Dim d1 As Long = Nothing
                For z = 0 To ListOutras.Items.Count - 1
                    ' Each item is read by selecting it, because ListOutras.Text reflects only the
                    ' selected item. The selection is cleared after the loop.
                    ListOutras.SelectedIndex = z
                    If Val(Mid(ListOutras.Text, 1, 8)) > d1 Then
                        d1 = Val(Mid(ListOutras.Text, 1, 8))
                    End If
                Next z
                ListOutras.SelectedIndex = -1
                wws(0) = d1
            End If
            ' The order matters: the record is written from the fields before
            ' Limpa_Campos_FrmPensao clears them. The forms are hidden only after that.
            Gravacao_TabPensao()
            Limpa_Campos_FrmPensao()
            Frm001x.Hide()
            Frm001.Hide()
            FrmPensaox.Hide()
            ' An alteration returns to Frm200 and stops here. An inclusion falls through to reopen
            ' the employee chooser for the next pensioner.
            If Opcao = "CAD_PEN_ALT" Then
                Load_Frm200()
                Exit Sub
            End If
            ' Resposta is overwritten with 10000, so an earlier answer such as 6 from the closing
            ' confirmation no longer stands.
            Resposta = 10000
            BotaoVOLTAR = "FRM200"
            FrmFun1x.TxtRegistro.Focus()
            FrmFun1x.Visible = True
            FrmFun1x.lblMotivo.Text = "Escolher FUNCIONÁRIO(S) para INCLUSÃO DE PENSIONISTA"
            ' The registration box is emptied so the next inclusion starts from a blank search.
            FrmFun1x.TxtRegistro.Text = ""
            FrmFun1x.TxtRegistro.Focus()
        Else
            MSGBOX_ROTINA("0900", "Cadastramento de PENSIONISTA")
        End If
    End Sub

    Private Sub cmdVoltar_Click(sender As Object, e As EventArgs) Handles cmdVoltar.Click
        ' Leaving with Voltar clears the fields without saving anything.
        Limpa_Campos_FrmPensao()
        FrmPensaox.Hide()
        Load_Frm200()
        Frm200x.Show()
        Frm200x.Focus()
    End Sub

    Private Sub cmdHELP_Click(sender As Object, e As EventArgs) Handles cmdHELP.Click
        ' Starts the help video as a separate process, with "-Fullscreen" inserted at the front of
        ' its arguments.
        Dim p As New Process
        With p
            .StartInfo.FileName = "C:\Lannelor\Magic Briefcase\Lannelor\Videos\F10N_VIDEO_MENU_1-4-6 = Pensão_Alimenticia Cadastramento das Fórmulas.mp4"
            .StartInfo.Arguments = .StartInfo.Arguments.Insert(0, ("-Fullscreen"))
            .Start()
        End With
    End Sub


    Private Sub txtPensao_DataNascimento_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPensao_DataNascimento.GotFocus
        Timer1x = 1
        LocalHelp = "13"
        wwTimer1x = "Informe a DATA do NASCIMENTO da Pensionista no formato DDMMAAAA"
        txtPensao_DataNascimento.BackColor = Color.White
    End Sub

    Private Sub txtPensao_DataNascimento_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtPensao_DataNascimento.KeyPress
        If e.KeyChar = Chr(Keys.Escape) Then
            txtPensao_CPF.Focus()
        ElseIf e.KeyChar = Chr(Keys.Enter) Then
            ' Enter from the birth date moves to the formula list only in inclusion mode. In other
            ' modes focus stays on this field.
            If Opcao = "CAD_PEN_INC" Then
                ListFormula.Focus()
            End If
        End If
    End Sub

    Private Sub txtPensao_DataNascimento_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPensao_DataNascimento.LostFocus
        txtPensao_DataNascimento.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtPensao_DataFinal_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPensao_DataFinal.LostFocus
        txtPensao_DataFinal.BackColor = Color.Gainsboro
    End Sub
End Class
