''' <summary>
''' Users of the program (tabusuario): name, login, password, time limit and user group.
''' Posicao_FrmUSU shows and enables the fields.
''' </summary>
Public Class FrmUSU

    Private Sub txtNome_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNome.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then txtLogin.Focus()
    End Sub

    Private Sub txtLogin_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtLogin.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtNome.Focus()
        ElseIf e.KeyChar = ChrW(Keys.Enter) Then
            txtSenha.Focus()
        End If
    End Sub

    Private Sub txtSenha_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtSenha.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtLogin.Focus()
        ElseIf e.KeyChar = ChrW(Keys.Enter) Then
            txtDataLimite.Focus()
        End If
    End Sub

    Private Sub txtDataLimite_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDataLimite.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtSenha.Focus()
        ElseIf e.KeyChar = ChrW(Keys.Enter) Then
            cmdGrupo.Focus()
        End If
    End Sub

    Private Sub cmdGrupo_Click(sender As Object, e As EventArgs) Handles cmdGrupo.Click
        ' The user's group is picked among the active user groups.
        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(20) = "GRUPO_USUARIOS"
        mParaForm(80) = "1"
        mParaForm(82) = "0"
        mParaForm(83) = "0"
        mParaForm(11) = "Lannelor: Listagem dos GRUPOS DE USUÁRIOS"
        mParaForm(12) = "Escolha o GRUPO deste Usuário"
        mParaForm(41) = "LISTSELE"
        FrmListx.Visible = True
        FrmListx.Activate()
        LOAD_FrmLIST()
        FrmListx.Focus()
    End Sub

    Private Sub cmdGravar_Click(sender As Object, e As EventArgs) Handles cmdGravar.Click
        ' The user is checked and written (a login already recorded is changed); the screen is
        ' cleared for the next one.
        Teste_Erro_FrmUSU(999)
        If ERRO = "E" Then Exit Sub
        Gravacao_TabUSU()
        If ERRO = "E" Then Exit Sub
        txtNome.Text = ""
        txtLogin.Text = ""
        txtSenha.Text = ""
        txtDataLimite.Text = ""
        lblGrupo2.Text = ""
        txtNome.Focus()
    End Sub

    Private Sub cmdVoltar_Click(sender As Object, e As EventArgs) Handles cmdVoltar.Click
        Posicao_FrmUSU(0)
        FrmUSUx.Hide()
        Load_Frm200()
        Frm200x.Show()
        Frm200x.Focus()
        wwTimer1x = ""
        Timer1x = 0
    End Sub

End Class
