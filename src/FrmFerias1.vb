''' <summary>
''' Período de gozo das férias: início e quantidade de dias; o final é calculado por
''' EvitaDUP_FrmFerias1_TxtQtdDIAS em lblFerias_DataF_Gozo2.
''' </summary>
Public Class FrmFerias1

    Private Sub txtFerias_DataI_Gozo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFerias_DataI_Gozo.GotFocus
        txtFerias_DataI_Gozo.BackColor = Color.White
        Timer1x = 1 : wwTimer1x = "Data INICIO do GOZO das Férias DD/MM/AAAA"
    End Sub
    Private Sub txtFerias_DataI_Gozo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFerias_DataI_Gozo.LostFocus
        txtFerias_DataI_Gozo.BackColor = Color.Gainsboro
    End Sub
    Private Sub txtQtdDias_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtQtdDias.GotFocus
        txtQtdDias.BackColor = Color.White
        Timer1x = 1 : wwTimer1x = "Quantidade de Dias de Gozo"
    End Sub
    Private Sub txtQtdDias_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtQtdDias.LostFocus
        txtQtdDias.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtFerias_DataI_Gozo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFerias_DataI_Gozo.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            txtQtdDias.Focus()
        End If
    End Sub

    Private Sub txtQtdDias_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtQtdDias.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then e.Handled = True : txtFerias_DataI_Gozo.Focus() : Exit Sub
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            Call EvitaDUP_FrmFerias1_TxtQtdDIAS()
        End If
    End Sub

    Private Sub cmdVoltar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVoltar.Click
        wwTimer1x = ""
        Timer1x = 0
        Me.Hide()
    End Sub

End Class
