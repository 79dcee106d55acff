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

    ''' <summary>
    ''' Gravar: the salary changes of the list go to the register (Gravacao_Salarios_Valor_Valor);
    ''' the screen closes and the menu comes back.
    ''' </summary>
    Private Sub cmdGravar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGravar.Click
        If ListAltera.Items.Count = 0 Then
            Call MSGBOX_ROTINA("1001", "Salários DE-PARA (use o botão do Salário)")
            Exit Sub
        End If
        Call Gravacao_Salarios_Valor_Valor()
        Call cmdVoltar_Click(sender, e)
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
