Public Class FrmContabil2

    Private Sub gbTipoFolha_Enter(sender As System.Object, e As System.EventArgs) Handles gbTipoFolha.Enter

    End Sub

    Private Sub Menu_Conta2_Inclusao_Click(sender As Object, e As EventArgs) Handles Menu_Conta2_Inclusao.Click
        ' cmdVerbas starts hidden; the Inclusão menu reveals it.
        cmdVerbas.Visible = True
    End Sub

    Private Sub cmdVerbas_Click(sender As Object, e As EventArgs) Handles cmdVerbas.Click
        Opcao = "CAD_INC_CONTABIL2"
        ' Show is modeless, so this returns before any pay item is picked.
        FrmVerba0x.Show()
        FrmVerba0x.TxtVerba.Focus()
    End Sub
End Class
