''' <summary>
''' Fixed movement of a verba over a period. The fields describe the movement; "Incluir na
''' Lista" adds it, for every selected registration, centre, place, role, union and bond, to
''' ListMovFixo through Preenche_ListMovFixo_daTela.
''' </summary>
Public Class FrmMFixo

    Private Sub txtValor_GotFocus(sender As Object, e As EventArgs) Handles txtValor.GotFocus
        txtValor.BackColor = Color.White
        ' Each GotFocus handler here sets Timer1x to 1 and puts the field's hint in wwTimer1x.
        ' cmdVoltar resets the same pair to 0 and an empty string when the form is left.
        Timer1x = 1
        wwTimer1x = "Valor com 2 decimais sem pontos.  Exemplo: R$ 1.234,56 digite 123456"
    End Sub

    Private Sub txtValor_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtValor.KeyPress
        ' Enter moves forward from txtDataFinal to txtValor, then txtQTD, then cmdIncluir. Escape
        ' steps back one field from txtValor or txtQTD, and txtDataFinal reacts only to Enter.
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtDataFinal.Focus()
        ElseIf e.KeyChar = ChrW(Keys.Enter) Then
            txtQTD.Focus()
        End If
    End Sub

    Private Sub txtValor_LostFocus(sender As Object, e As EventArgs) Handles txtValor.LostFocus
        ' The field turns White on focus and Gainsboro on leaving, which shows which one is being
        ' edited.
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

    Private Sub lblVerba_Click(sender As Object, e As EventArgs) Handles lblVerba.Click
        ' FrmVerba0 puts the verba chosen here (Opcao MOV_FIXO_INCLUSAO or _EXCLUSAO).
        FrmVerba0x.Show()
        FrmVerba0x.cmdLivre.Visible = False
        FrmVerba0x.TxtVerba.Focus()
    End Sub

    Private Sub ListREG_Click(sender As Object, e As EventArgs) Handles ListREG.Click
        ' FrmFun1's MOV_FIXO_VERBA step puts the employee chosen here and shows his fixed movements.
        ELop = ELop + 1 : Opcao1(ELop) = "MOV_FIXO_VERBA"
        Call LOAD_FrmFun1()
        FrmFun1x.lblMotivo.Text = "Escolher FUNCIONÁRIO para o MOVIMENTO FIXO"
        FrmFun1x.Show()
        FrmFun1x.TxtRegistro.Focus()
    End Sub

    Private Sub cmdGravar_Click(sender As Object, e As EventArgs) Handles cmdGravar.Click
        ' Incluir only fills ListMovFixo from the screen, and recording is a separate step started
        ' here.
        Call Gravacao_TabFIX_MovFixo()
    End Sub

    Private Sub cmdIncluir_Click(sender As Object, e As EventArgs) Handles cmdIncluir.Click
        ' ERRO is emptied first, so anything left in it after the fill routine comes from this
        ' click.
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
        ' The hint pair set by the GotFocus handlers is reset only after Frm200 has been shown.
        wwTimer1x = ""
        Timer1x = 0
    End Sub

End Class
