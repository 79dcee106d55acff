''' <summary>
''' Alteração de Salários DE-PARA: a data (Opcao1 FRMFUN6_DATA) e cada par de salários
''' (FRMFUN6_SALARIO_VALOR_VALOR1/2) são pedidos no FrmTexto, que devolve em lblData2 e ListAltera.
''' </summary>
Public Class FrmFun6

    Private Sub lblData2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblData2.Click
        ELop = ELop + 1 : Opcao1(ELop) = "FRMFUN6_DATA"
        mParaForm(1) = "*" : mParaForm(2) = "*" : mParaForm(3) = "*" : mParaForm(4) = "*"
        mParaForm(20) = "DATA1"
        mParaForm(11) = "Data da Alteração dos Salários"
        mParaForm(101) = "Data da Alteração"
        Configura_FrmTexto(0)
    End Sub

    Private Sub cmdSalario_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSalario.Click
        ELop = ELop + 1 : Opcao1(ELop) = "FRMFUN6_SALARIO_VALOR_VALOR1"
        mParaForm(1) = "*" : mParaForm(2) = "*" : mParaForm(3) = "*" : mParaForm(4) = "*"
        mParaForm(20) = "VALOR"
        mParaForm(11) = "Valor do Salário ATUAL (DE)"
        mParaForm(101) = "Valor ATUAL"
        mParaForm(103) = 12
        Configura_FrmTexto(0)
    End Sub

    Private Sub ListAltera_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListAltera.KeyDown
        If e.KeyCode = Keys.Delete And ListAltera.SelectedIndex >= 0 Then
            ListAltera.Items.RemoveAt(ListAltera.SelectedIndex)
        End If
    End Sub

    Private Sub cmdVoltar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVoltar.Click
        ListAltera.Items.Clear()
        ListREG.Items.Clear()
        wwTimer1x = ""
        Timer1x = 0
        Me.Hide()
        Load_Frm200()
        Frm200x.Show()
        Frm200x.Focus()
    End Sub

End Class
