''' <summary>
''' Vale Transporte (lista preenchida por Preenche_FrmValeT_ListValeT). chkTodasEmpresas só
''' aparece com mais de uma empresa ativa.
''' </summary>
Public Class FrmVT

    Private Sub cmdVoltar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVoltar.Click
        wwTimer1x = ""
        Timer1x = 0
        chkTodasEmpresas.Checked = False
        Me.Hide()
        Load_Frm200()
        Frm200x.Show()
        Frm200x.Focus()
    End Sub

End Class
