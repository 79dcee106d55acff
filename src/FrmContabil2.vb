Public Class FrmContabil2

    Private Sub gbTipoFolha_Enter(sender As System.Object, e As System.EventArgs) Handles gbTipoFolha.Enter

    End Sub

    Private Sub Menu_Conta2_Inclusao_Click(sender As Object, e As EventArgs) Handles Menu_Conta2_Inclusao.Click
        ' cmdVerbas starts hidden; the Inclusão menu reveals it, with the list of the verbas chosen.
        cmdVerbas.Visible = True
        lblVerba1.Visible = True
        ListVerbas.Visible = True
        gbContas.Visible = True
    End Sub

    ''' <summary>
    ''' Each verba of the list gets the accounts typed, in tabtab 300 as the accounting export (7-I)
    ''' reads them: codigo the verba and D (the debit account) or C (the credit account), nome the account.
    ''' </summary>
    Private Sub cmdGravar_Click(sender As Object, e As EventArgs) Handles cmdGravar.Click
        If Trim(txtConta.Text) = "" Or Trim(txtContaC.Text) = "" Or ListVerbas.Items.Count = 0 Then
            MSGBOX_ROTINA("2200", "Contas Débito e Crédito e Verba(s)")
            Exit Sub
        End If
        For Each wItem As ListViewItem In ListVerbas.Items
            For Each wConta In {"D" & Trim(txtConta.Text), "C" & Trim(txtContaC.Text)}
                w1s = Mid(wItem.Text, 1, 4) & Mid(wConta, 1, 1)
                Gravacao_BANCODADOS("DELETE FROM tabtab WHERE tabela = 300 AND codigo = ?", "tabtab", "folhafix", w1s)
                Gravacao_BANCODADOS("INSERT INTO tabtab (situacao, tabela, codigo, nome) VALUES ('A', 300, ?, ?)", "tabtab", "folhafix", w1s, Mid(wConta, 2))
                Gravacao_LOG(wwTimer3x, 0, "Conta Contábil da Verba " & w1s & ": " & Mid(wConta, 2))
            Next
        Next
        ListVerbas.Items.Clear()
        txtConta.Text = ""
        txtContaC.Text = ""
    End Sub

    Private Sub cmdVoltar_Click(sender As Object, e As EventArgs) Handles cmdVoltar.Click
        Me.Close()
        FrmContabilx.Show()
        FrmContabilx.Focus()
    End Sub

    Private Sub cmdVerbas_Click(sender As Object, e As EventArgs) Handles cmdVerbas.Click
        Opcao = "CAD_INC_CONTABIL2"
        ' Show is modeless, so this returns before any pay item is picked.
        FrmVerba0x.Show()
        FrmVerba0x.TxtVerba.Focus()
    End Sub
End Class
