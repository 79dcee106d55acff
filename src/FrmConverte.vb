''' <summary>
''' Form whose buttons check or uncheck every item in chkListEmpresasAntigas, or end the program.
''' </summary>
Public Class FrmConverte

    Private Sub cmdIniciar_Click(sender As Object, e As EventArgs) Handles cmdIniciar.Click

    End Sub

    ''' <summary>
    ''' End terminates the application immediately, without raising form closing events.
    ''' </summary>
    Private Sub cmdSaida_Click(sender As Object, e As EventArgs) Handles cmdSaida.Click

        End

    End Sub

    Private Sub cmdMarcar_Click(sender As Object, e As EventArgs) Handles cmdMarcar.Click

        Dim NumEmp As Long


        ' The last index is Count - 1, so three items give indices 0 to 2, and an empty list gives
        ' -1 so the loop never runs.
        NumEmp = chkListEmpresasAntigas.Items.Count - 1
        z = 0
        Do While z <= NumEmp
            chkListEmpresasAntigas.SetItemChecked(z, True)
            z = z + 1
        Loop

    End Sub

    Private Sub cmdDesmarcar_Click(sender As Object, e As EventArgs) Handles cmdDesmarcar.Click

        Dim NumEmp As Long


        ' Same bounds as the marking loop, but clears each check.
        NumEmp = chkListEmpresasAntigas.Items.Count - 1
        z = 0
        Do While z <= NumEmp
            chkListEmpresasAntigas.SetItemChecked(z, False)
            z = z + 1
        Loop

    End Sub

End Class
