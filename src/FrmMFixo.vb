''' <summary>
''' Fixed movement of a verba over a period. The fields describe the movement; "Incluir na
''' Lista" adds it, for every selected registration, centre, place, role, union and bond, to
''' ListMovFixo through Preenche_ListMovFixo_daTela.
''' </summary>
Public Class FrmMFixo

    Private Sub txtValor_GotFocus(sender As Object, e As EventArgs) Handles txtValor.GotFocus
        txtValor.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Valor com 2 decimais sem pontos.  Exemplo: R$ 1.234,56 digite 123456"
    End Sub

    Private Sub txtValor_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtValor.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtDataFinal.Focus()
        ElseIf e.KeyChar = ChrW(Keys.Enter) Then
            txtQTD.Focus()
        End If
    End Sub

    Private Sub txtValor_LostFocus(sender As Object, e As EventArgs) Handles txtValor.LostFocus
        txtValor.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtDataFinal_GotFocus(sender As Object, e As EventArgs) Handles txtDataFinal.GotFocus
        txtDataFinal.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Mes/Ano final: MMAAAA  (99/9999 = Tempo Indeterminado)"
    End Sub

    Private Sub txtDataFinal_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDataFinal.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then txtValor.Focus()
    End Sub

    Private Sub txtDataFinal_LostFocus(sender As Object, e As EventArgs) Handles txtDataFinal.LostFocus
        txtDataFinal.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtQTD_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtQTD.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtValor.Focus()
        ElseIf e.KeyChar = ChrW(Keys.Enter) Then
            cmdIncluir.Focus()
        End If
    End Sub

    Private Sub cmdIncluir_Click(sender As Object, e As EventArgs) Handles cmdIncluir.Click
        ERRO = ""
        Preenche_ListMovFixo_daTela()
    End Sub

    Private Sub cmdVoltar_Click(sender As Object, e As EventArgs) Handles cmdVoltar.Click
        Limpa_FrmMFixo()
        Limpa_FrmMFixo_Vinculos()
        FrmMFixox.Hide()
        Load_Frm200()
        Frm200x.Show()
        Frm200x.Focus()
        wwTimer1x = ""
        Timer1x = 0
    End Sub

End Class
