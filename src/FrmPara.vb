''' <summary>
''' Parâmetros da Empresa: ListPara é preenchida por Preenche_Frmpara_ListPara.
''' </summary>
Public Class FrmPara

    Private Sub cmdVoltar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVoltar.Click
        wwTimer1x = ""
        Timer1x = 0
        Me.Hide()
        Load_Frm200()
        Frm200x.Show()
        Frm200x.Focus()
    End Sub

End Class
