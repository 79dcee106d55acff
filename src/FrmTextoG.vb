' Runs a text-entry form's buttons. Back copies the text box into label lbl407b on Frm400x when
' Opcao is "SUPORTE", then hides FrmTextoGx. Clear empties the text box.
Imports System.Windows.Forms
Public Class FrmTextoG
    Private Sub cmdVoltar_Click(sender As System.Object, e As System.EventArgs) Handles cmdVoltar.Click

        ' Any other Opcao value leaves the label unchanged, and only the hide step runs.
        If Opcao = "SUPORTE" Then
            Frm400x.lbl407b.Text = Me.TxtTexto1.Text
        End If

        FrmTextoGx.Visible = False

    End Sub
    Private Sub TxtTexto1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtTexto1.KeyPress


    End Sub

    Private Sub cmdLimpar_Click(sender As Object, e As EventArgs) Handles cmdLimpar.Click
        'APAGA O TEXTO

        Me.TxtTexto1.Text = ""

    End Sub

    Private Sub TxtTexto1_TextChanged(sender As Object, e As EventArgs) Handles TxtTexto1.TextChanged

    End Sub
End Class
