''' <summary>
''' Dependents of the employee chosen in FrmFun1 (its registration is in lblREG). The menu starts
''' an inclusion, or an alteration or exclusion of the dependent then clicked in ListDep; Gravar
''' checks the fields and writes the dependent as Opcao says.
''' </summary>
Public Class FrmDEP

    Private Sub FrmDEP_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The kinship list comes from its table.
        If ListGrau.Items.Count = 0 Then
            Preenche_Matriz_Parentesco()
            For z2 As Integer = 1 To ElParentesco
                ListGrau.Items.Add(mGrauPar(z2))
            Next z2
        End If
    End Sub

    Private Sub Menu_FrmDEP_Inclusao_Click(sender As Object, e As EventArgs) Handles Menu_FrmDEP_Inclusao.Click
        ' Inclusion setup is done entirely by EvitaDUP_FrmDEP_Menu_Inclusao.
        EvitaDUP_FrmDEP_Menu_Inclusao()
    End Sub

    Private Sub Menu_FrmDEP_Alteracao_Click(sender As Object, e As EventArgs) Handles Menu_FrmDEP_Alteracao.Click, Menu_FrmDEP_Exclusao.Click
        ' The dependents listed; the one clicked comes to the screen (ListDep_Click).
        Opcao = IIf(sender Is Menu_FrmDEP_Alteracao, "CAD_DEP_ALT", "CAD_DEP_EXC")
        Timer2x = 1 : wwTimer2x = IIf(Opcao = "CAD_DEP_ALT", "ALTERANDO", "EXCLUINDO")
        Timer3x = 1 : wwTimer3x = IIf(Opcao = "CAD_DEP_ALT", "1-3-1-2", "1-3-1-3")
        Preenche_Help_MENU()
        Posicao_FrmDEP(0)
        ' The screen is reset first and then only active dependents are listed. Each line starts
        ' with the six-digit acesso that ListDep_Click reads back.
        Preenche_FrmDEP_ListDEP("ATIVOS")
        gbForm.Visible = True : lblListDep.Visible = True : ListDep.Visible = True : ListDep.Enabled = True
        lblListDep.Text = "Clique no Dependente para " & IIf(Opcao = "CAD_DEP_ALT", "ALTERAR", "EXCLUIR")
        ' The caption is what cmdVoltar_Click tests to decide whether to close only the current
        ' dependent or leave the screen.
        cmdVoltar.Text = "&Cancelar"
    End Sub

    Private Sub ListDep_Click(sender As Object, e As EventArgs) Handles ListDep.Click
        ' Alterar/Excluir: the dependent clicked (acesso in columns 1-6) fills the screen, locked to
        ' be excluded; Gravar writes it by Acesso_TabDEP.
        If (Opcao <> "CAD_DEP_ALT" And Opcao <> "CAD_DEP_EXC") Or ListDep.SelectedIndex = -1 Then Exit Sub
        ' Leitura_TabDEP leaves the record in xRow_DEP. Every field below is read from it, and &
        ' "" turns a null column into an empty string.
        Leitura_TabDEP(Val(Mid(ListDep.Text, 1, 6)), 0, "")
        Limpa_Marcas(ListGrau)
        txtDep_Nome.Text = RTrim(xRow_DEP("nome") & "")
        ' Dates are stored year first and shown day first. For example, "20150309" becomes
        ' "09032015".
        w1s = xRow_DEP("datanasc") & "" : txtDep_DataNasc.Text = Mid(w1s, 7, 2) & Mid(w1s, 5, 2) & Mid(w1s, 1, 4)
        w1s = xRow_DEP("dataentrega") & "" : txtDep_DataEntrega.Text = Mid(w1s, 7, 2) & Mid(w1s, 5, 2) & Mid(w1s, 1, 4)
        txtCPF.Text = RTrim(xRow_DEP("cpf") & "")
        ' The stored one-letter codes set the boxes: "M"/"F" for sex and "S" for the IRRF and
        ' salário-família deductions. Any other value leaves both boxes unchecked.
        chkSexoM.Checked = (xRow_DEP("sexo") & "" = "M") : chkSexoF.Checked = (xRow_DEP("sexo") & "" = "F")
        chkIRRF.Checked = (xRow_DEP("descir") & "" = "S") : chkSFam.Checked = (xRow_DEP("descsf") & "" = "S")
        For z2 As Integer = 0 To ListGrau.Items.Count - 1
            ' The item whose two-digit code equals relacao is checked. For example, an item
            ' starting "03" matches relacao 3. Checking it here also runs ListGrau_ItemCheck,
            ' which selects that item.
            If Val(Mid(ListGrau.Items(z2), 1, 2)) = Val(xRow_DEP("relacao") & "") Then ListGrau.SetItemChecked(z2, True)
        Next z2
        Posicao_FrmDEP(1)
        ' Posicao_FrmDEP(1) runs first, then 11 for alteration or 10 for exclusion.
        Posicao_FrmDEP(IIf(Opcao = "CAD_DEP_ALT", 11, 10))
        ' Gravar is enabled only once a dependent has been loaded into the fields.
        cmdGravar.Enabled = True
    End Sub

    Private Sub txtDep_Nome_GotFocus(sender As Object, e As EventArgs) Handles txtDep_Nome.GotFocus
        txtDep_Nome.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Nome do Dependente"
    End Sub

    Private Sub txtDep_Nome_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDep_Nome.KeyPress
        ' The fields form one chain: Enter moves forward and Escape moves back, from nome through
        ' the two dates and CPF to the sex boxes.
        If e.KeyChar = ChrW(Keys.Enter) Then txtDep_DataNasc.Focus()
    End Sub

    Private Sub txtDep_Nome_LostFocus(sender As Object, e As EventArgs) Handles txtDep_Nome.LostFocus
        txtDep_Nome.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtDep_DataNasc_GotFocus(sender As Object, e As EventArgs) Handles txtDep_DataNasc.GotFocus
        txtDep_DataNasc.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Data de Nascimento do Dependente: DDMMAAAA"
    End Sub

    Private Sub txtDep_DataNasc_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDep_DataNasc.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtDep_Nome.Focus()
        ElseIf e.KeyChar = ChrW(Keys.Enter) Then
            txtDep_DataEntrega.Focus()
        End If
    End Sub

    Private Sub txtDep_DataNasc_LostFocus(sender As Object, e As EventArgs) Handles txtDep_DataNasc.LostFocus
        txtDep_DataNasc.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtDep_DataEntrega_GotFocus(sender As Object, e As EventArgs) Handles txtDep_DataEntrega.GotFocus
        txtDep_DataEntrega.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Data de Entrega da Certidão: DDMMAAAA"
    End Sub

    Private Sub txtDep_DataEntrega_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDep_DataEntrega.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtDep_DataNasc.Focus()
        ElseIf e.KeyChar = ChrW(Keys.Enter) Then
            txtCPF.Focus()
        End If
    End Sub

    Private Sub txtDep_DataEntrega_LostFocus(sender As Object, e As EventArgs) Handles txtDep_DataEntrega.LostFocus
        txtDep_DataEntrega.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtCPF_GotFocus(sender As Object, e As EventArgs) Handles txtCPF.GotFocus
        txtCPF.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "CPF do Dependente"
    End Sub

    Private Sub txtCPF_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCPF.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtDep_DataEntrega.Focus()
        ElseIf e.KeyChar = ChrW(Keys.Enter) Then
            chkSexoM.Focus()
        End If
    End Sub

    Private Sub txtCPF_LostFocus(sender As Object, e As EventArgs) Handles txtCPF.LostFocus
        txtCPF.BackColor = Color.Gainsboro
    End Sub

    Private Sub chkSexoM_CheckedChanged(sender As Object, e As EventArgs) Handles chkSexoM.CheckedChanged
        ' Only one sex can be marked.
        If chkSexoM.Checked = True Then chkSexoF.Checked = False
    End Sub

    Private Sub chkSexoF_CheckedChanged(sender As Object, e As EventArgs) Handles chkSexoF.CheckedChanged
        If chkSexoF.Checked = True Then chkSexoM.Checked = False
    End Sub

    Private Sub ListGrau_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles ListGrau.ItemCheck
        ' One kinship only: checking an item selects it, so ListGrau.Text names it for the writer.
        If e.NewValue = CheckState.Checked Then
            For z2 As Integer = 0 To ListGrau.Items.Count - 1
                If z2 <> e.Index Then ListGrau.SetItemChecked(z2, False)
            Next z2
            ListGrau.SelectedIndex = e.Index
        End If
    End Sub

    Private Sub cmdGravar_Click(sender As Object, e As EventArgs) Handles cmdGravar.Click
        ' An exclusion writes only situacao D, so the fields shown are not checked again.
        ERRO = ""
        ' Teste_Erro_FrmDEP reports through ERRO, and Gravacao_TabDEP can also set it, so both
        ' checks are needed before the caption changes.
        If Opcao <> "CAD_DEP_EXC" Then Teste_Erro_FrmDEP(999)
        If ERRO = "E" Then Exit Sub
        Gravacao_TabDEP()
        If ERRO = "E" Then Exit Sub
        ' After a successful write the button becomes "&Tela Principal", so the next Voltar leaves
        ' the screen.
        cmdVoltar.Text = "&Tela Principal"
        wwTimer1x = ""
        Timer1x = 0
    End Sub

    Private Sub cmdVoltar_Click(sender As Object, e As EventArgs) Handles cmdVoltar.Click
        ' The fields are cleared on both paths.
        Limpa_Campos_FrmDEP()
        ' "&Cancelar" only closes the dependent being typed; the next click leaves the screen.
        If Mid(cmdVoltar.Text, 1, 4) = "&Tel" Then
            Posicao_FrmDEP(0)
            ' The dependent list is emptied so the next alteration or exclusion lists the
            ' dependents afresh.
            FrmDEPx.ListDep.Items.Clear()
            FrmDEPx.Hide()
            Load_Frm200()
            Frm200x.Show()
            Frm200x.Focus()
        Else
            ' The cancel path hides the entry group and Gravar and stays on the screen.
            GB1.Visible = False
            cmdGravar.Visible = False
            cmdVoltar.Text = "&Tela Principal"
        End If
        wwTimer1x = ""
        Timer1x = 0
    End Sub

End Class
