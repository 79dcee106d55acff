''' <summary>
''' Cadastro de Fórmulas de Pensão (menu 1-F); LOAD_FrmFormula1 prepara a tela.
''' </summary>
Public Class FrmFormula1

    Private Sub cmdVoltar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVoltar.Click
        wwTimer1x = ""
        Timer1x = 0
        gbForm.Visible = False
        Me.Hide()
        Load_Frm200()
        Frm200x.Show()
        Frm200x.Focus()
    End Sub

End Class
