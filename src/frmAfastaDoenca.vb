''' <summary>
''' Data-entry screen for a sick-leave absence: observation, days off, CID code, doctor name and CRM
''' number/UF, plus two CNPJ fields. Each text box turns white while it has focus and Gainsboro when
''' it loses it. Enter moves focus forward along a fixed chain (observation → days → CID → doctor
''' name → CRM number → CRM UF) and Escape moves back one step. Clicking the reason label opens
''' FrmListx as a non-modal picker over eSocial table 18. Two buttons return to FrmAfastax: one
''' returns directly, the other only after Teste_Erro_FrmAfastaDoenca leaves ERRO different from
''' "E".
''' </summary>
Public Class FrmAfastaDoenca

    Private Sub txtObservacao_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtObservacao.GotFocus

        ' The first three fields of the chain also set Timer1x to 1 and put their own hint text in
        ' wwTimer1x. The doctor, CRM and CNPJ fields leave both untouched.
        txtObservacao.BackColor = Color.White

        Timer1x = 1
        wwTimer1x = "Observação Livre sobre este Afastamento"

    End Sub

    Private Sub txtObservacao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtObservacao.KeyPress

        ' Chr(27) is Escape and Chr(13) is Enter. This is the first field of the chain, so Escape
        ' has nowhere to go back to and does nothing.
        If e.KeyChar = Chr(27) Then
            Exit Sub
        ElseIf e.KeyChar = Chr(13) Then
            txtDiasAfastado.Focus()
        End If

    End Sub

    Private Sub txtObservacao_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtObservacao.LostFocus

        txtObservacao.BackColor = Color.Gainsboro

    End Sub

    Private Sub txtDiasAfastado_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDiasAfastado.GotFocus

        txtDiasAfastado.BackColor = Color.White

        Timer1x = 1
        wwTimer1x = "Quantidade de DIAS do Atestado Médico"

    End Sub

    Private Sub txtDiasAfastado_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDiasAfastado.KeyPress

        ' Escape steps back to the observation field and Enter goes on to the CID code. Each
        ' KeyPress handler in the chain links only to its two neighbours, so reordering fields
        ' means editing both adjacent handlers.
        If e.KeyChar = Chr(27) Then
            txtObservacao.Focus()
        ElseIf e.KeyChar = Chr(13) Then
            txtCodigo_CID.Focus()
        End If

    End Sub

    Private Sub txtDiasAfastado_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDiasAfastado.LostFocus

        txtDiasAfastado.BackColor = Color.Gainsboro

    End Sub

    Private Sub txtCodigo_CID_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCodigo_CID.GotFocus

        txtCodigo_CID.BackColor = Color.White

        Timer1x = 1
        wwTimer1x = "Código CID"

    End Sub

    Private Sub txtCodigo_CID_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigo_CID.KeyPress

        If e.KeyChar = Chr(27) Then
            txtDiasAfastado.Focus()
        ElseIf e.KeyChar = Chr(13) Then
            txtMedico_Nome.Focus()
        End If

    End Sub

    Private Sub txtCodigo_CID_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCodigo_CID.LostFocus

        txtCodigo_CID.BackColor = Color.Gainsboro

    End Sub
    Private Sub txtMedico_Nome_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMedico_Nome.GotFocus

        ' The doctor fields only toggle their colour on focus and set no hint text.
        txtMedico_Nome.BackColor = Color.White

    End Sub

    Private Sub txtMedico_Nome_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMedico_Nome.KeyPress

        If e.KeyChar = Chr(27) Then
            txtCodigo_CID.Focus()
        ElseIf e.KeyChar = Chr(13) Then
            txtMedico_CRM_Numero.Focus()
        End If

    End Sub

    Private Sub txtMedico_Nome_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMedico_Nome.LostFocus

        txtMedico_Nome.BackColor = Color.Gainsboro

    End Sub

    Private Sub txtMedico_CRM_Numero_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMedico_CRM_Numero.GotFocus

        txtMedico_CRM_Numero.BackColor = Color.White

    End Sub

    Private Sub txtMedico_CRM_Numero_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMedico_CRM_Numero.KeyPress

        If e.KeyChar = Chr(27) Then
            txtMedico_Nome.Focus()
        ElseIf e.KeyChar = Chr(13) Then
            txtMedico_CRM_UF.Focus()
        End If

    End Sub

    Private Sub txtMedico_CRM_Numero_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMedico_CRM_Numero.LostFocus

        txtMedico_CRM_Numero.BackColor = Color.Gainsboro

    End Sub
    Private Sub txtMedico_CRM_UF_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMedico_CRM_UF.GotFocus

        txtMedico_CRM_UF.BackColor = Color.White

    End Sub

    Private Sub txtMedico_CRM_UF_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMedico_CRM_UF.KeyPress

        ' CRM UF is the last field of the chain. Escape goes back to the CRM number, and Enter
        ' matches a branch with no statements, so focus stays here.
        If e.KeyChar = Chr(27) Then
            txtMedico_CRM_Numero.Focus()
        ElseIf e.KeyChar = Chr(13) Then

        End If

    End Sub

    Private Sub txtMedico_CRM_UF_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMedico_CRM_UF.LostFocus

        txtMedico_CRM_UF.BackColor = Color.Gainsboro

    End Sub
    Private Sub txtSindicato_CNPJ_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSindicato_CNPJ.GotFocus

        txtSindicato_CNPJ.BackColor = Color.White

    End Sub

    Private Sub txtSindicato_CNPJ_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSindicato_CNPJ.KeyPress

        ' Neither CNPJ field is linked into the chain. Escape exits the handler and Enter runs an
        ' empty branch, so neither key moves focus.
        If e.KeyChar = Chr(27) Then
            Exit Sub
        ElseIf e.KeyChar = Chr(13) Then

        End If

    End Sub

    Private Sub txtSindicato_CNPJ_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSindicato_CNPJ.LostFocus

        txtSindicato_CNPJ.BackColor = Color.Gainsboro

    End Sub
    Private Sub txtTomador_CNPJ_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTomador_CNPJ.GotFocus

        txtTomador_CNPJ.BackColor = Color.White

    End Sub

    Private Sub txtTomador_CNPJ_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTomador_CNPJ.KeyPress

        If e.KeyChar = Chr(27) Then
            Exit Sub
        ElseIf e.KeyChar = Chr(13) Then

        End If

    End Sub

    Private Sub txtTomador_CNPJ_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTomador_CNPJ.LostFocus

        txtTomador_CNPJ.BackColor = Color.Gainsboro

    End Sub

    Private Sub lblMotivo_Click(sender As Object, e As EventArgs) Handles lblMotivo.Click

        ' The settings travel to the list form through fixed slots of mParaForm. Slot 20 carries
        ' the selector ESOCIAL=18, which matches the table named in the title put in slot 12
        ' below.
        mParaForm(1) = "CENTRO"
        mParaForm(2) = "100"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(20) = "ESOCIAL=18"
        mParaForm(80) = "1"
        mParaForm(82) = "0"
        mParaForm(83) = "0"

        mParaForm(12) = "e-Social:  Motivo do Afastamento (Tabela 18 do eSocial)"
        mParaForm(41) = "LISTSELE"
        ' ELop is raised by one and the option name is stored at that slot of Opcao1; FrmList's
        ' step for it puts the row chosen on this label and lowers ELop again.
        ELop = ELop + 1
        Opcao1(ELop) = "DOENÇA_ESOCIAL_TAB18_MOTIVO_AFASTAMENTO"
        w1s = "999999"
        LOAD_FrmLIST()
        LOAD_FrmLIST()
        ' Show is non-modal, so this handler returns at once. The label gets its value later, when
        ' the pick is made on FrmListx.
        FrmListx.Show()
        FrmListx.Focus()

    End Sub
    Private Sub cmdVoltar_Click(sender As Object, e As EventArgs) Handles cmdVoltar.Click

        ' Returns to FrmAfastax without any validation, so anything typed here goes back as it is.
        FrmAfastax.Visible = True
        FrmAfastaDoencax.Hide()
        ' FrmAfastax is made visible before the focus call because WinForms will not focus a
        ' control on a hidden form.
        FrmAfastax.txtDataAfasta.Focus()

    End Sub
    Private Sub cmdVoltarcomTeste_Click(sender As Object, e As EventArgs) Handles cmdVoltarcomTeste.Click

        ' The check runs with the argument 999, and its outcome is read only through the shared
        ' ERRO value on the next line.
        Teste_Erro_FrmAfastaDoenca(999)

        ' Only the exact value "E" keeps this form open. Any other value, including an empty
        ' string, lets the return proceed just as cmdVoltar does.
        If ERRO <> "E" Then

            FrmAfastax.Visible = True
            FrmAfastaDoencax.Hide()
            FrmAfastax.txtDataAfasta.Focus()

        End If

    End Sub

End Class
