''' <summary>
''' Records a responsible person's details: the menu item reveals the gbForm panel, whose four text
''' boxes turn white while focused and gainsboro when left. Enter moves forward through date,
''' NIT/PIS, council and name, and Escape moves back one field. Saving runs the error test and
''' Ordem_Servico, and stops if ERRO is "E". It then reads the fields through FrmPPPRespx into the
''' shared wTabReg_ variables and calls Gravacao_TabREG once for each checked option. Finally it
''' clears the inputs, hides the form and calls Load_Frm200.
''' </summary>
Public Class FrmPPPResp
    '
    Private Sub InclusãoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InclusãoToolStripMenuItem.Click
        '
        gbForm.Visible = True
        ' Focus starts on the date so the Enter chain runs from its first field.
        txtDataI.Focus()
        '
    End Sub
    '
    Private Sub txtDataI_GotFocus(sender As Object, e As EventArgs) Handles txtDataI.GotFocus
        txtDataI.BackColor = Color.White
    End Sub
    Private Sub txtDataI_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataI.KeyPress
        ' Chr(27) is Escape; on the first field it hides the whole panel instead of moving back.
        If e.KeyChar = Chr(27) Then
            gbForm.Visible = False
        ElseIf e.KeyChar = vbCr Then
            txtNitPIS.Focus()
        End If
    End Sub
    Private Sub txtDataI_LostFocus(sender As Object, e As EventArgs) Handles txtDataI.LostFocus
        txtDataI.BackColor = Color.Gainsboro
    End Sub
    '
    Private Sub txtNitPIS_GotFocus(sender As Object, e As EventArgs) Handles txtNitPIS.GotFocus
        txtNitPIS.BackColor = Color.White
    End Sub
    Private Sub txtNitPIS_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNitPIS.KeyPress
        If e.KeyChar = Chr(27) Then
            txtDataI.Focus()
        ElseIf e.KeyChar = vbCr Then
            txtConselhoClasse.Focus()
        End If
    End Sub
    Private Sub txtNitPIS_LostFocus(sender As Object, e As EventArgs) Handles txtNitPIS.LostFocus
        txtNitPIS.BackColor = Color.Gainsboro
    End Sub
    '
    Private Sub txtNomeResponsavel_GotFocus(sender As Object, e As EventArgs) Handles txtNomeResponsavel.GotFocus
        txtNomeResponsavel.BackColor = Color.White
    End Sub
    Private Sub txtNomeResponsavel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNomeResponsavel.KeyPress
        ' Enter on the name field does nothing, so the record is written only through cmdGravar.
        If e.KeyChar = Chr(27) Then
            txtConselhoClasse.Focus()
        ElseIf e.KeyChar = vbCr Then
        End If
    End Sub
    Private Sub txtNomeResponsavel_LostFocus(sender As Object, e As EventArgs) Handles txtNomeResponsavel.LostFocus
        txtNomeResponsavel.BackColor = Color.Gainsboro
    End Sub
    '
    Private Sub txtConselhoClasse_GotFocus(sender As Object, e As EventArgs) Handles txtConselhoClasse.GotFocus
        txtConselhoClasse.BackColor = Color.White
    End Sub
    Private Sub txtConselhoClasse_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtConselhoClasse.KeyPress
        If e.KeyChar = Chr(27) Then
            txtNitPIS.Focus()
        ElseIf e.KeyChar = vbCr Then
            txtNomeResponsavel.Focus()
        End If
    End Sub
    Private Sub txtConselhoClasse_LostFocus(sender As Object, e As EventArgs) Handles txtConselhoClasse.LostFocus
        txtConselhoClasse.BackColor = Color.Gainsboro
    End Sub
    '
    Private Sub cmdVoltar_Click(sender As Object, e As EventArgs) Handles cmdVoltar.Click
        '
        FrmPPPRespx.Hide()
        '
        Load_Frm200()
        '
        Frm200x.Visible = True
        Frm200x.Show()
        Frm200x.Focus()
        '
    End Sub
    Private Sub cmdGravar_Click(sender As Object, e As EventArgs) Handles cmdGravar.Click
        '
        Teste_Erro_FrmPPPResp(999)
        '
        Ordem_Servico()
        '
        If ERRO = "E" Then
            ' On error nothing is written and the typed values stay in place for correction.
            Exit Sub
        End If
        '
        wTabReg_OP1 = 152
        wTabReg_Ref1 = 0
        wTabReg_Ref2 = 0
        wTabReg_Ref3 = 0%
        ' Takes characters 12-13 and 15-16 of the current date-time's text, which hold hour and
        ' minutes in a "dd/MM/yyyy HH:mm:ss" form, so 14:07 gives "1407"; another format shifts
        ' these positions.
        wTabReg_Hora = RTrim(Mid(Date.Now, 12, 2) & Mid(Date.Now, 15, 2))
        wTabReg_Registro = 0
        '
        Texto_Numero(FrmPPPRespx.txtDataI.Text)

        ' Expects CampoNumero to hold eight digits as day, month, year and reorders them to year,
        ' month, day, so "12345678" becomes "56783412".
        wTabReg_data1i = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
        wTabReg_data1f = "0"
        wTabReg_data2i = "0"
        wTabReg_data2f = "0"
        wTabReg_campotxt16 = FrmPPPRespx.txtNitPIS.Text
        wTabReg_campotxt24 = FrmPPPRespx.txtConselhoClasse.Text
        wTabReg_Comentario = FrmPPPRespx.txtNomeResponsavel.Text

        wTabReg_Motivo = 0
        wTabReg_OS = nOS
        '
        If FrmPPPRespx.chkResp_Registros.Checked = True Then
            ' Each checked box writes its own record from the same values, differing only in
            ' wTabReg_OP2; with both checked two records are written, with neither none.
            wTabReg_OP2 = 1
            Gravacao_TabREG()
        End If
        '
        If FrmPPPRespx.chkResp_Monitoracao.Checked = True Then
            wTabReg_OP2 = 2
            Gravacao_TabREG()
        End If
        '
        txtConselhoClasse.Text = ""
        txtDataI.Text = ""
        txtNitPIS.Text = ""
        txtNomeResponsavel.Text = ""
        chkResp_Monitoracao.Checked = False
        chkResp_Registros.Checked = False
        '
        FrmPPPRespx.Hide()
        '
        Load_Frm200()
        '
    End Sub
End Class
