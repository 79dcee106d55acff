''' <summary>
''' Payroll month screen (new payroll): shows the month that comes next for the chosen payroll
''' type and the INSS, IRRF and family-allowance tables of that month, filled by
''' Preenche_FrmFolha. The month itself is confirmed in FrmList.
''' </summary>
Public Class FrmFolha

    ' One payroll type only. A type changed by the user shows the month that comes next for it.
    Private Sub chkTipoN_CheckedChanged(sender As Object, e As EventArgs) Handles chkTipoN.CheckedChanged
        If chkTipoN.Checked = True Then
            chkTipo1.Checked = False : chkTipoA.Checked = False
            If chkTipoN.Focused Then Preenche_FrmFolha("ULTIMO")
        End If
    End Sub

    Private Sub chkTipo1_CheckedChanged(sender As Object, e As EventArgs) Handles chkTipo1.CheckedChanged
        If chkTipo1.Checked = True Then
            chkTipoN.Checked = False : chkTipoA.Checked = False
            If chkTipo1.Focused Then Preenche_FrmFolha("ULTIMO")
        End If
    End Sub

    Private Sub chkTipoA_CheckedChanged(sender As Object, e As EventArgs) Handles chkTipoA.CheckedChanged
        If chkTipoA.Checked = True Then
            chkTipoN.Checked = False : chkTipo1.Checked = False
            If chkTipoA.Focused Then Preenche_FrmFolha("ULTIMO")
        End If
    End Sub

    Private Sub cmdVoltar_Click(sender As Object, e As EventArgs) Handles cmdVoltar.Click
        ' For a new company's first payroll the button reads "Saida do Lannelor": without a
        ' payroll the program cannot go on.
        If Mid(cmdVoltar.Text, 1, 6) = "&Saida" Then
            End
        End If
        Limpa_FrmFolha()
        FrmFolhax.Hide()
        FrmListx.Hide()
        Load_Frm200()
        Frm200x.Show()
        Frm200x.Focus()
        wwTimer1x = ""
        Timer1x = 0
    End Sub

End Class
