''' <summary>
''' Edits the responsible party: a CNPJ/CEI choice, a document number, a name and a contact. Enter
''' and Escape move focus between the three text boxes. Each text box turns white on focus and
''' writes a help key and caption into the shared LocalHelp, Timer1x and wwTimer1x variables. Saving
''' runs the address form's check and then this form's check, both through the shared ERRO flag,
''' before writing and reading back the record.
''' </summary>
Public Class FrmResp

    Private Sub chkCNPJ_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkCNPJ.CheckedChanged
        ' Both statements after Then run only when the box becomes checked, so at most one of the
        ' two boxes is checked, though both can be clear. Clearing the other box fires its
        ' handler, but that handler's If is false, so the two handlers do not loop.
        If chkCNPJ.Checked Then chkCEI.Checked = False : txtCNPJ.Focus()
    End Sub

    Private Sub chkCEI_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkCEI.CheckedChanged
        If chkCEI.Checked Then chkCNPJ.Checked = False : txtCNPJ.Focus()
    End Sub

    Private Sub cmdEndereco_Click(sender As System.Object, e As System.EventArgs) Handles cmdEndereco.Click
        FrmEnderecox.Text = "Lannelor:  ENDEREÇO DO RESPONSÁVEL NO SEFIP/FGTS"
        Posicao_FrmEndereco(1)
        FrmEnderecox.Show()
        ' The placeholder is written only into an empty label, so a neighbourhood or city already
        ' chosen is kept.
        If FrmEnderecox.lblBairro1.Text = "" Then FrmEnderecox.lblBairro1.Text = "Clique AQUI para Escolher o Bairro"
        If FrmEnderecox.lblCidade1.Text = "" Then FrmEnderecox.lblCidade1.Text = "Clique AQUI para Escolher a Cidade"
        FrmEnderecox.txtEndereco.Focus()
        FrmRespx.Hide()
    End Sub

    Private Sub txtCNPJ_GotFocus(sender As System.Object, e As System.EventArgs) Handles txtCNPJ.GotFocus
        txtCNPJ.BackColor = Color.White
        ' Every field's GotFocus overwrites these shared variables, so the field that last got
        ' focus decides their values.
        LocalHelp = "1-7-R=001"
        Timer1x = 1
        wwTimer1x = "CNPJ/CEI = RESPONSÁVEL"
    End Sub

    Private Sub txtCNPJ_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtCNPJ.KeyPress
        If e.KeyChar = Chr(27) Then
            ' Escape in the first field calls Limpa_FrmToma and then Posicao_FrmToma(0) instead of
            ' moving to another field.
            Call Limpa_FrmToma()
            Call Posicao_FrmToma(0)
        ElseIf e.KeyChar = Chr(13) Then
            txtNome.Focus()
        End If
    End Sub

    Private Sub txtCNPJ_LostFocus(sender As Object, e As System.EventArgs) Handles txtCNPJ.LostFocus
        txtCNPJ.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtContato_GotFocus(sender As System.Object, e As System.EventArgs) Handles txtContato.GotFocus
        txtContato.BackColor = Color.White
        LocalHelp = "1-7-R=003"
        Timer1x = 1
        wwTimer1x = "Nome do Contato"
    End Sub

    Private Sub txtContato_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtContato.KeyPress
        ' Only Escape is handled here, so Enter in the last field does nothing.
        If e.KeyChar = Chr(27) Then
            txtNome.Focus()
        End If
    End Sub

    Private Sub txtContato_LostFocus(sender As Object, e As System.EventArgs) Handles txtContato.LostFocus
        txtContato.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtNome_GotFocus(sender As System.Object, e As System.EventArgs) Handles txtNome.GotFocus
        txtNome.BackColor = Color.White
        LocalHelp = "1-7-R=002"
        Timer1x = 1
        wwTimer1x = "RAZAO SOCIAL/NOME do RESPONSÁVEL"
    End Sub

    Private Sub txtNome_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtNome.KeyPress
        If e.KeyChar = Chr(27) Then
            txtCNPJ.Focus()
        ElseIf e.KeyChar = Chr(13) Then
            txtContato.Focus()
        End If
    End Sub

    Private Sub txtNome_LostFocus(sender As Object, e As System.EventArgs) Handles txtNome.LostFocus
        txtNome.BackColor = Color.Gainsboro
    End Sub

    Private Sub cmdExcluir_Click(sender As System.Object, e As System.EventArgs) Handles cmdExcluir.Click
        Resposta = MsgBox("Responsável normalmente é o Escitório de Contabilidade.  Sem Responsável a Própria Empresa fica Responsável", vbYesNo + vbInformation, "Mensagem 10113:  Confirme a Exclusão do RESPONSÁVEL  SEFIP/FGTS")
        ' The record is deleted only on Yes.
        If Resposta = vbYes Then
            Gravacao_TabRESP_Exclusao()
        End If
    End Sub

    Private Sub cmdGravar_Click(sender As System.Object, e As System.EventArgs) Handles cmdGravar.Click
        Dim Sql As String = ""
        ' ERRO is cleared first because both checks only set it to "E". A value left over from an
        ' earlier save would block this one.
        ERRO = ""

        Teste_Erro_FrmEndereco(999)

        If ERRO = "E" Then
        Else
            ' This form is checked only when the address form passed.
            Teste_Erro_FrmResp(999)
            If ERRO = "E" Then
            Else
                Gravacao_TabRESP()
                Leitura_TabRESP()
            End If
        End If
    End Sub

    Private Sub cmdVoltar_Click(sender As Object, e As System.EventArgs) Handles cmdVoltar.Click
        FrmRespx.Hide()
        ' Frm200x is loaded before it is shown.
        Call Load_Frm200()
        Frm200x.Show()
        Frm200x.Focus()
    End Sub
End Class
