''' <summary>
''' Parâmetros da Empresa: ListPara é preenchida por Preenche_Frmpara_ListPara; Enter ou duplo clique
''' numa linha pede a nova resposta (FrmTexto, PARAMETRO_ALTERA), com o tamanho máximo do fim da linha.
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

    Private Sub ListPara_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListPara.DoubleClick
        If ListPara.SelectedIndex < 0 Then Exit Sub
        ELop = ELop + 1 : Opcao1(ELop) = "PARAMETRO_ALTERA"
        mParaForm(20) = "CAMPO1" : mParaForm(1) = "*" : mParaForm(2) = "400" : mParaForm(3) = "*" : mParaForm(4) = "*"
        mParaForm(11) = "Parâmetro " & Mid(ListPara.Text, 1, 4) & ": Nova Resposta" : mParaForm(101) = mParaForm(11)
        mParaForm(103) = Val(Microsoft.VisualBasic.Right(ListPara.Text, 4))
        Configura_FrmTexto(0)
    End Sub

    Private Sub ListPara_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ListPara.KeyPress
        If e.KeyChar = Chr(13) Then ListPara_DoubleClick(sender, e)
    End Sub

End Class
