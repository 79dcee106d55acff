''' <summary>
''' Caixa de Mensagens do Lannelor. É preenchida por Load_FrmMSG e mostrada por MSGBOX_ROTINA;
''' cada botão deixa a resposta em Resposta e fecha a caixa.
''' </summary>
Partial Public Class FrmMSG
    Inherits Form

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        Responder(vbOK)
    End Sub

    Private Sub cmdSIM_Click(sender As Object, e As EventArgs) Handles cmdSIM.Click
        Responder(vbYes)
    End Sub

    Private Sub cmdNAO_Click(sender As Object, e As EventArgs) Handles cmdNAO.Click
        Responder(vbNo)
    End Sub

    Private Sub cmd4_Click(sender As Object, e As EventArgs) Handles cmd4.Click
        Responder(vbCancel)
    End Sub

    Private Sub cmd5_Click(sender As Object, e As EventArgs) Handles cmd5.Click
        Responder(vbIgnore)
    End Sub

    ' Esc fecha sem resposta (Resposta continua 0), como o X da janela.
    Private Sub FrmMSG_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Responder(0)
    End Sub

    ' O foco vai para o primeiro botão visível, para o Enter responder. No Mono, o ShowDialog
    ' depois do Show/Hide de Load_FrmMSG toma a própria caixa como dona e a desabilita.
    Private Sub FrmMSG_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Not Me.Visible Then Exit Sub
        Me.Enabled = True
        For Each wBotao As Button In {cmdOK, cmdSIM, cmdNAO, cmd4, cmd5}
            If wBotao.Visible Then wBotao.Focus() : Exit For
        Next
    End Sub

    Private Sub Responder(wResposta As Long)
        Resposta = wResposta
        ' Aberta como diálogo (MSGBOX_ROTINA) o DialogResult encerra o ShowDialog; aberta solta
        ' (Load_FrmMSG) apenas some.
        If Me.Modal Then Me.DialogResult = DialogResult.OK Else Me.Hide()
    End Sub

End Class
