''' <summary>
''' Licence purchase simulation, filled by EvitaDUP_Comprar_Licenca. The purchase-code button
''' checks the chosen quantities and price (EvitaDUP_Comprar) and writes the purchase note
''' (Gravacao_ArquivoTexto_Senha_UOLPagSeguro). No release key is made here.
''' </summary>
Public Class FrmComprar

    Private Sub txtEmpresas_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtEmpresas.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then txtFuncionarios.Focus()
    End Sub

    Private Sub txtFuncionarios_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFuncionarios.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtEmpresas.Focus()
        ElseIf e.KeyChar = ChrW(Keys.Enter) Then
            chkPgMes.Focus()
        End If
    End Sub

    ' One payment period only: checking one clears the others.
    Private Sub chkPgMes_CheckedChanged(sender As Object, e As EventArgs) Handles chkPgMes.CheckedChanged
        If chkPgMes.Checked = True Then chkPgTrimestre.Checked = False : chkPgSemestre.Checked = False : chkPgAno.Checked = False
    End Sub

    Private Sub chkPgTrimestre_CheckedChanged(sender As Object, e As EventArgs) Handles chkPgTrimestre.CheckedChanged
        If chkPgTrimestre.Checked = True Then chkPgMes.Checked = False : chkPgSemestre.Checked = False : chkPgAno.Checked = False
    End Sub

    Private Sub chkPgSemestre_CheckedChanged(sender As Object, e As EventArgs) Handles chkPgSemestre.CheckedChanged
        If chkPgSemestre.Checked = True Then chkPgMes.Checked = False : chkPgTrimestre.Checked = False : chkPgAno.Checked = False
    End Sub

    Private Sub chkPgAno_CheckedChanged(sender As Object, e As EventArgs) Handles chkPgAno.CheckedChanged
        If chkPgAno.Checked = True Then chkPgMes.Checked = False : chkPgTrimestre.Checked = False : chkPgSemestre.Checked = False
    End Sub

    Private Sub cmdCodigoCompra_Click(sender As Object, e As EventArgs) Handles cmdCodigoCompra.Click
        ' EvitaDUP_Comprar answers in w1s (companies), w2s (employees) and w3s (minimum price);
        ' "E" in any of them refuses the purchase and its message was already shown.
        EvitaDUP_Comprar()
        If w1s = "E" Or w2s = "E" Or w3s = "E" Then Exit Sub
        Gravacao_ArquivoTexto_Senha_UOLPagSeguro()
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        LinkLabel1.LinkVisited = True
        Try
            Process.Start(LinkLabel1.Text)
        Catch ex As Exception
            MsgBox("Endereço NÃO pôde ser aberto:" & vbLf & LinkLabel1.Text, MsgBoxStyle.Information, "Lannelor")
        End Try
    End Sub

    Private Sub cmdVoltar_Click(sender As Object, e As EventArgs) Handles cmdVoltar.Click
        FrmComprarx.Hide()
        Frm200x.Show()
        Frm200x.Focus()
    End Sub

End Class
