''' <summary>
''' Holds one handler for gbForm's Enter event, whose body is empty.
''' </summary>
Public Class FrmAjustes

    Private Sub gbForm_Enter(sender As Object, e As EventArgs) Handles gbForm.Enter

    End Sub
End Class
