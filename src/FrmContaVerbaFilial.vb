''' <summary>
''' Form tied to FrmVerbax: it hands control back there, or fills the shared mParaForm and Opcao1
''' state before opening FrmListx, and can check every entry in ListFilialConta.
''' </summary>
Public Class FrmContaVerbaFilial

    Private Sub cmdVoltar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVoltar.Click
        FrmContaVerbaFilialx.Visible = False
        FrmVerbax.Enabled = True
        FrmVerbax.Visible = True
        FrmVerbax.Focus()
        Frm001x.Visible = False
    End Sub

    ''' <summary>
    ''' The title embeds the first four characters of lblVerba2.Text. ELop is raised before the
    ''' write, so each click places a new Opcao1 entry above the previous one.
    ''' </summary>
    Private Sub cmdSelecao_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelecao.Click
        mParaForm(11) = "Lannelor - Escolha CONTA CONTÁBIL para VERBA " & Mid(lblVerba2.Text, 1, 4)
        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(20) = "CONTACONTABIL"
        mParaForm(41) = "LISTSELE"
        mParaForm(80) = "*"
        mParaForm(82) = "2"
        mParaForm(83) = "2"
        ELop += 1
        Opcao1(ELop) = "CONTACONTABIL_VERBA_FILIAL"
        LOAD_FrmLIST()
        FrmListx.Show()
        FrmListx.Focus()
    End Sub

    ''' <summary>
    ''' The index runs from 0 to Count - 1, so an empty list skips the loop entirely.
    ''' </summary>
    Private Sub cmdTodos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTodos.Click
        For z1 = 0 To ListFilialConta.Items.Count - 1
            ListFilialConta.SetItemChecked(z1, True)
        Next
    End Sub

End Class
