''' <summary>
''' Windows form for entering salary bands as a code, a name and an amount, with menu actions that
''' either enable those boxes or open the FrmListx selection list. Each menu handler stores a mode
''' string in the shared Opcao, and that mode later decides what Esc does in the name box and which
''' branch cmdGravar_Click runs. Enter moves focus forward through code, name, amount and the save
''' button, and Esc moves back, with Esc in the code box hiding the form. Saving stages the band in
''' shared wTabReg_ variables before calling Gravacao_TabREG or Gravacao_TabREG_FaixaSal_Altera,
''' while the list modes configure FrmListx through numbered mParaForm slots.
''' </summary>
Public Class FrmFaixaSal
    Private Sub txtFaixaSal_Codigo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFaixaSal_Codigo.GotFocus
        ' The focused box turns white and goes back to Gainsboro on LostFocus, so the active field
        ' stands out.
        txtFaixaSal_Codigo.BackColor = Color.White

    End Sub
    Private Sub txtFaixaSal_Codigo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFaixaSal_Codigo.KeyPress
        If e.KeyChar = Chr(27) Then                  '  ESC
            ' Esc on the first field hides the shared FrmFaixaSalx instance rather than closing
            ' it, so its state stays available for later use.
            FrmFaixaSalx.Hide()
        ElseIf e.KeyChar = Chr(13) Then
            txtFaixaSal_Nome.Focus()
        End If
    End Sub
    Private Sub txtFaixaSal_Codigo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFaixaSal_Codigo.LostFocus
        txtFaixaSal_Codigo.BackColor = Color.Gainsboro

    End Sub
    Private Sub txtFaixaSal_Nome_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFaixaSal_Nome.GotFocus
        txtFaixaSal_Nome.BackColor = Color.White

    End Sub

    Private Sub txtFaixaSal_Nome_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFaixaSal_Nome.KeyPress
        If e.KeyChar = Chr(27) Then                  '  ESC
            ' Esc goes back to the code box only when adding; in edit mode the code box is not a
            ' step the user returns to, so Esc does nothing.
            If Opcao = "FAIXASAL_CAD_INC" Then
                txtFaixaSal_Codigo.Focus()
            End If
        ElseIf e.KeyChar = Chr(13) Then
            txtFaixaSal_Valor.Focus()
        End If
    End Sub
    Private Sub txtFaixaSal_Nome_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFaixaSal_Nome.LostFocus
        txtFaixaSal_Nome.BackColor = Color.Gainsboro

    End Sub
    Private Sub txtFaixaSal_Percentual_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFaixaSal_Percentual.GotFocus
        txtFaixaSal_Percentual.BackColor = Color.White

    End Sub
    Private Sub txtFaixaSal_Valor_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFaixaSal_Valor.GotFocus
        txtFaixaSal_Valor.BackColor = Color.White

        ' When the box has text, it is replaced by what Texto_Numero leaves in CampoNumero, so the
        ' user edits that form of the amount rather than the text that LostFocus displayed.
        If RTrim(txtFaixaSal_Valor.Text) <> "" Then
            Texto_Numero(txtFaixaSal_Valor.Text)
            txtFaixaSal_Valor.Text = CampoNumero
        End If
    End Sub
    Private Sub txtFaixaSal_Valor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFaixaSal_Valor.KeyPress
        If e.KeyChar = Chr(27) Then                  '  ESC
            txtFaixaSal_Nome.Focus()
        ElseIf e.KeyChar = Chr(13) Then
            ' Enter passes the raw text to PONTUA without going through Texto_Numero first, and
            ' moving focus to cmdGravar then fires LostFocus, which runs the new text through
            ' Texto_Numero and PONTUA again.
            CampoNumero = txtFaixaSal_Valor.Text
            PONTUA(CLng(Val(CampoNumero)), 2)
            txtFaixaSal_Valor.Text = wwsNew(1)
            cmdGravar.Focus()
        End If

    End Sub
    Private Sub txtFaixaSal_Valor_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFaixaSal_Valor.LostFocus
        If RTrim(txtFaixaSal_Valor.Text) <> "" Then
            Texto_Numero(txtFaixaSal_Valor.Text)
        Else
            CampoNumero = "0"
        End If
        ' A blank box becomes 0,00, not the amount of whatever CampoNumero last held.
        PONTUA(CLng(Val(CampoNumero)), 2)
        txtFaixaSal_Valor.Text = wwsNew(1)
        txtFaixaSal_Valor.BackColor = Color.Gainsboro

    End Sub
    Private Sub cmdGravar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGravar.Click
        ' Nothing is saved unless ERRO is something other than "E" after
        ' Teste_Erro_FrmFaixaSal(999) runs.
        Teste_Erro_FrmFaixaSal(999)
        If ERRO <> "E" Then
            If Opcao = "FAIXASAL_CAD_INC" Then        'inclusao de faixas salariais
                ' Takes characters 12-13 and 15-16 of the current date-time string. With a
                ' day/month/four-digit-year layout followed by hours:minutes, a time of 14:37
                ' gives "1437". Other culture formats shift these positions.
                wTabReg_Hora = RTrim(Mid(CStr(Date.Now), 12, 2) & Mid(CStr(Date.Now), 15, 2))
                ' Gravacao_TabREG is called without arguments, so every wTabReg_ variable is set
                ' here, including zeros and empty strings, and no value is left over from an
                ' earlier record.
                wTabReg_Registro = 0
                wTabReg_OP1 = 4
                wTabReg_OP2 = 1
                wTabReg_data1i = "0"
                wTabReg_data2i = "0"
                wTabReg_data1f = "0"
                wTabReg_data2f = "0"
                Texto_Numero(FrmFaixaSalx.txtFaixaSal_Valor.Text)
                ' The amount is stored as a Long built from Val of CampoNumero, and CLng rounds
                ' any fraction that Val returns.
                wTabReg_Ref1 = CLng(Val(CampoNumero))
                wTabReg_Ref2 = 0
                wTabReg_Ref3 = 0
                wTabReg_campotxt16 = FrmFaixaSalx.txtFaixaSal_Codigo.Text
                wTabReg_campotxt24 = FrmFaixaSalx.txtFaixaSal_Nome.Text
                wTabReg_Motivo = 0
                wTabReg_OS = 0
                wTabReg_Comentario = ""
                Gravacao_TabREG()
                ' The log entry is written and the boxes are cleared only after a successful
                ' write. Focus goes back to the code box either way, so a failed entry stays on
                ' screen for correction.
                If ERRO <> "E" Then
                    Gravacao_LOG(wwTimer3x, 0, "Cadastro de Faixa Salarial: " + FrmFaixaSalx.txtFaixaSal_Codigo.Text + " - " + FrmFaixaSalx.txtFaixaSal_Nome.Text + " - R$ " + FrmFaixaSalx.txtFaixaSal_Valor.Text)
                    FrmFaixaSalx.txtFaixaSal_Codigo.Text = ""
                    FrmFaixaSalx.txtFaixaSal_Nome.Text = ""
                    FrmFaixaSalx.txtFaixaSal_Valor.Text = ""
                End If
                FrmFaixaSalx.txtFaixaSal_Codigo.Focus()
            End If
            If Opcao = "FAIXASAL_CAD_ALT_1a1" Then     'alteração 1 a 1 de faixas salariais
                ' Only the time, amount, code and name are set here, so the other wTabReg_
                ' variables keep whatever values they already had when
                ' Gravacao_TabREG_FaixaSal_Altera is called.
                wTabReg_Hora = RTrim(Mid(CStr(Date.Now), 12, 2) & Mid(CStr(Date.Now), 15, 2))
                Texto_Numero(FrmFaixaSalx.txtFaixaSal_Valor.Text)
                wTabReg_Ref1 = CLng(Val(CampoNumero))
                wTabReg_campotxt16 = FrmFaixaSalx.txtFaixaSal_Codigo.Text
                wTabReg_campotxt24 = FrmFaixaSalx.txtFaixaSal_Nome.Text
                Gravacao_TabREG_FaixaSal_Altera()
                FrmFaixaSalx.txtFaixaSal_Codigo.Text = ""
                FrmFaixaSalx.txtFaixaSal_Nome.Text = ""
                FrmFaixaSalx.txtFaixaSal_Valor.Text = ""
                ' After an edit, the boxes are cleared and control goes back to the selection list
                ' so the next band can be chosen.
                FrmListx.Visible = True
                FrmListx.Focus()
            End If

        End If
    End Sub

    Private Sub Menu_FrmFaixaSal_Incluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_FrmFaixaSal_Incluir.Click
        Opcao = "FAIXASAL_CAD_INC"
        Timer3x = 1
        ' wwTimer3x holds the menu code that cmdGravar_Click later passes to Gravacao_LOG.
        wwTimer3x = "1-7-F-1"
        Preenche_Help_MENU()
        ' Adding shows gb1 and hides the cancel button, because there is no list to return to.
        gb1.Visible = True
        gb2.Visible = False
        cmdGravar.Visible = True
        cmdCancelar.Visible = False

        txtFaixaSal_Codigo.Focus()
    End Sub

    Private Sub Menu_FrmFaixaSal_Alterar_1a1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_FrmFaixaSal_Alterar_1a1.Click
        Opcao = "FAIXASAL_CAD_ALT_1a1"
        Timer3x = 1
        wwTimer3x = "1-7-F-2"
        Preenche_Help_MENU()

        ' The list is prepared through mParaForm(20) and Configura_FrmList, and FrmListx is shown
        ' in front of this form.
        mParaForm(20) = "FAIXASAL"
        Configura_FrmList()
        gb1.Visible = True
        gb2.Visible = False
        cmdCancelar.Visible = True
        cmdGravar.Visible = True
        FrmListx.Show()
        FrmListx.Focus()
    End Sub

    Private Sub txtFaixaSal_Percentual_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFaixaSal_Percentual.KeyPress
        If e.KeyChar = Chr(27) Then                  '  ESC
            txtFaixaSal_Codigo.Focus()
        ElseIf e.KeyChar = Chr(13) Then
            CampoNumero = txtFaixaSal_Percentual.Text
            PONTUA(CLng(Val(CampoNumero)), 2)
            txtFaixaSal_Percentual.Text = wwsNew(1)
            cmdGravar.Focus()
        End If
    End Sub
    Private Sub cmdCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancelar.Click
        ' Cancel clears the boxes and returns to the list but leaves Opcao unchanged, so the same
        ' mode continues with the next choice.
        FrmFaixaSalx.txtFaixaSal_Codigo.Text = ""
        FrmFaixaSalx.txtFaixaSal_Nome.Text = ""
        FrmFaixaSalx.txtFaixaSal_Valor.Text = ""
        FrmListx.Visible = True
        FrmListx.Focus()
    End Sub

    Private Sub Menu_FrmFaixaSal_Desativar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_FrmFaixaSal_Desativar.Click
        ' Besides Opcao, wwTimer3x and the mParaForm(12) title, this setup differs from
        ' reactivation only in also setting wws(6) to "FIM".
        Opcao = "CAD_FAIXASAL_DES"
        Timer3x = 1
        wwTimer3x = "1-7-F-3"
        wws(6) = "FIM"
        Preenche_Help_MENU()

        mParaForm(20) = "FAIXASAL"
        mParaForm(1) = "160"
        mParaForm(2) = "*"
        mParaForm(3) = "120"
        mParaForm(4) = "300"
        mParaForm(11) = "Lannelor - Escolher FAIXAS SALARIAIS"
        mParaForm(12) = "Lista das Faixas Salariais Ativas - Escolha 1 ou mais"
        ' The mParaForm slots are filled before LOAD_FrmLIST is called and are otherwise the same
        ' as in Menu_FrmFaixaSal_Reativar_Click.
        mParaForm(41) = "LISTSELE"
        mParaForm(80) = "*"
        mParaForm(82) = "0"
        mParaForm(83) = "0"
        w1s = "999999"
        LOAD_FrmLIST()
        ' Both group boxes are hidden because the choice is made in the list, not in this form's
        ' boxes.
        gb1.Visible = False
        gb2.Visible = False
        cmdCancelar.Visible = True
        cmdGravar.Visible = True
        FrmListx.Show()
        FrmListx.Focus()

    End Sub

    Private Sub Menu_FrmFaixaSal_Reativar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_FrmFaixaSal_Reativar.Click
        Opcao = "FAIXASAL_CAD_REATIVA"
        Timer3x = 1
        wwTimer3x = "1-7-F-4"
        Preenche_Help_MENU()

        mParaForm(20) = "FAIXASAL"
        mParaForm(1) = "160"
        mParaForm(2) = "*"
        mParaForm(3) = "120"
        mParaForm(4) = "300"
        mParaForm(11) = "Lannelor - Escolher FAIXAS SALARIAIS"
        mParaForm(12) = "Lista das Faixas Salariais Desativadas - Escolha 1 ou mais"
        mParaForm(41) = "LISTSELE"
        mParaForm(80) = "*"
        mParaForm(82) = "0"
        mParaForm(83) = "0"
        w1s = "999999"
        LOAD_FrmLIST()
        gb1.Visible = False
        gb2.Visible = False
        cmdCancelar.Visible = True
        cmdGravar.Visible = True
        FrmListx.Show()
        FrmListx.Focus()
    End Sub

    Private Sub Menu_FrmFaixaSal_Listagem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_FrmFaixaSal_Listagem.Click
        Opcao = "FAIXASAL_LISTA"
        Timer3x = 1
        wwTimer3x = "1-7-9-2-5"

        ' Unlike the other menu actions, listing does not call Preenche_Help_MENU and changes no
        ' controls; it only sets the mode and prints.
        Imprimir_FaixaSalarial()
    End Sub

End Class
