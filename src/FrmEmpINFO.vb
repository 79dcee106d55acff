''' <summary>
''' Informações da empresa para o cálculo (arredondamentos e percentuais), lidas pela gravação
''' da empresa (SR_Gravacao.Empresas); aberta do menu 6 da tela da empresa (FrmEmp), Voltar volta a
''' ela. Enter passa ao campo seguinte.
''' </summary>
Public Class FrmEmpINFO

    Private Sub Campo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtArredFolha.GotFocus, txtArredAdianta.GotFocus, txtArredFerias.GotFocus, txtPerAdianta.GotFocus, txtPer13a.GotFocus, txtPerVT.GotFocus, txtPerPIS.GotFocus, txtPerISS.GotFocus
        CType(sender, TextBox).BackColor = Color.White
        Timer1x = 1
        ' The hint is the text of the label named "lbl" plus this field's name from its fourth
        ' character on, with colons removed; for txtPerVT that is lblPerVT.
        wwTimer1x = Replace(Me.Controls("lbl" & Mid(CType(sender, TextBox).Name, 4)).Text, ":", "")
    End Sub

    Private Sub Campo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtArredFolha.LostFocus, txtArredAdianta.LostFocus, txtArredFerias.LostFocus, txtPerAdianta.LostFocus, txtPer13a.LostFocus, txtPerVT.LostFocus, txtPerPIS.LostFocus, txtPerISS.LostFocus
        CType(sender, TextBox).BackColor = Color.Gainsboro
    End Sub

    Private Sub Campo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtArredFolha.KeyPress, txtArredAdianta.KeyPress, txtArredFerias.KeyPress, txtPerAdianta.KeyPress, txtPer13a.KeyPress, txtPerVT.KeyPress, txtPerPIS.KeyPress, txtPerISS.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            ' Enter is swallowed and focus moves forward in tab order over tab-stop controls,
            ' wrapping from the last field back to the first.
            Me.SelectNextControl(CType(sender, Control), True, True, False, True)
        End If
    End Sub

    Private Sub cmdVoltar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVoltar.Click
        ' Clears the hint set on focus, then hands control back to the company screen, enabled
        ' again and with its Gravar button shown.
        wwTimer1x = ""
        Timer1x = 0
        Me.Hide()
        FrmEmpx.Enabled = True
        FrmEmpx.cmdGravar.Visible = True
        FrmEmpx.Show()
        FrmEmpx.Focus()
    End Sub

End Class
