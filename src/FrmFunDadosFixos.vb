''' <summary>
''' Fixed data of the employee (name, parents, CPF, dates and the coded lists), opened from
''' FrmFun2 by Rotina_Menu_FrmFun2_Menu_Cadastro_DadosIniciais. OK checks the data and goes back
''' to FrmFun2; Cancel goes back without the check.
''' </summary>
Public Class FrmFunDadosFixos

    Private Sub FrmFunDadosFixos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The coded lists and those that come from their tables.
        Preenche_FrmFunDadosFixos_Listas()
    End Sub

    Private Sub txtNome_GotFocus(sender As Object, e As EventArgs) Handles txtNome.GotFocus
        txtNome.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Nome completo do Funcionário"
    End Sub

    Private Sub txtNome_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNome.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            cmdVoltar.Focus()
        ElseIf e.KeyChar = ChrW(Keys.Enter) Then
            txtNomePeq.Focus()
        End If
    End Sub

    Private Sub txtNome_LostFocus(sender As Object, e As EventArgs) Handles txtNome.LostFocus
        txtNome.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtNomePeq_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNomePeq.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtNome.Focus()
        ElseIf e.KeyChar = ChrW(Keys.Enter) Then
            txtNomeMae.Focus()
        End If
    End Sub

    Private Sub txtNomeMae_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNomeMae.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtNomePeq.Focus()
        ElseIf e.KeyChar = ChrW(Keys.Enter) Then
            txtNomePai.Focus()
        End If
    End Sub

    Private Sub txtNomePai_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNomePai.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtNomeMae.Focus()
        ElseIf e.KeyChar = ChrW(Keys.Enter) Then
            txtCPF.Focus()
        End If
    End Sub

    Private Sub txtCPF_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCPF.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtNomePai.Focus()
        ElseIf e.KeyChar = ChrW(Keys.Enter) Then
            txtDataNasc.Focus()
        End If
    End Sub

    Private Sub txtDataNasc_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDataNasc.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtCPF.Focus()
        ElseIf e.KeyChar = ChrW(Keys.Enter) Then
            txtDataAdmissao.Focus()
        End If
    End Sub

    Private Sub txtDataAdmissao_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDataAdmissao.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtDataNasc.Focus()
        ElseIf e.KeyChar = ChrW(Keys.Enter) Then
            ListSexo.Focus()
        End If
    End Sub

    Private Sub chk_Estagiario_CheckedChanged(sender As Object, e As EventArgs) Handles chk_Estagiario.CheckedChanged
        ' An intern's contract data is asked in FrmEstagio, which comes back to this form. Only a
        ' click of the user opens it, not a value set by the routines that fill the form.
        If chk_Estagiario.Checked = True And chk_Estagiario.Focused Then
            FrmEstagiox.Show()
            FrmEstagiox.Focus()
        End If
    End Sub

    Private Sub ListNacionalidade_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListNacionalidade.SelectedIndexChanged
        ' A foreigner's data (country, condition of entry) is asked in FrmEstrang, which comes back to
        ' this form, as the intern's: only a nationality other than 10 picked by the user opens it.
        If Val(Mid(ListNacionalidade.Text, 1, 2)) > 10 And ListNacionalidade.Focused Then
            FrmEstrangx.Show()
            FrmEstrangx.Focus()
        End If
    End Sub

    Private Sub cmdVoltarcomTeste_Click(sender As Object, e As EventArgs) Handles cmdVoltarcomTeste.Click
        ' The form stays open for correction while the check reports ERRO = "E".
        Teste_Erro_FrmFunDadosFixos(999)
        If ERRO = "E" Then Exit Sub
        FrmFunDadosFixosx.Hide()
        Preenche_FrmFun2_ListDadosI_Digitado()
        Volta_FrmFun2()
    End Sub

    Private Sub cmdVoltar_Click(sender As Object, e As EventArgs) Handles cmdVoltar.Click
        FrmFunDadosFixosx.Hide()
        Volta_FrmFun2()
    End Sub

    ''' <summary>
    ''' Pops the CAD_FUNCIONARIO_DADOSFIXOS entry pushed by the opening routine and shows FrmFun2.
    ''' </summary>
    Private Sub Volta_FrmFun2()
        If Opcao1(ELop) = "CAD_FUNCIONARIO_DADOSFIXOS" Then
            ELop = ELop - 1
            If ELop < 0 Then ELop = 0
        End If
        If Mid$(Opcao, 1, 15) = "CAD_FUNCIONARIO" Then
            FrmFun2x.Show()
            FrmFun2x.Focus()
        End If
    End Sub

End Class
