' Handles the form's buttons and checkbox: the back button clears the form, hides cmdGravar and
' switches to Frm200x; the two date buttons and cmdSele turn white on focus and Gainsboro off it;
' checking chkSalarioInicial warns the user, then sets up entry of the initial salary.
Partial Public Class FrmFun5
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Load_Frm200 runs before Frm200x is shown and focused, and this form is already hidden by
    ''' then.
    ''' </summary>
    Private Sub cmdVoltar_Click(sender As Object, e As EventArgs) Handles cmdVoltar.Click

        Limpa_FrmFun5()

        cmdGravar.Visible = False
        FrmFun5x.Hide()
        Load_Frm200()
        Frm200x.Show()
        Frm200x.Focus()

    End Sub

    Private Sub cmdGravar_GotFocus(sender As Object, e As EventArgs) Handles cmdGravar.GotFocus
    End Sub

    Private Sub cmdGravar_LostFocus(sender As Object, e As EventArgs) Handles cmdGravar.LostFocus
    End Sub

    Private Sub cmdVoltar_GotFocus(sender As Object, e As EventArgs) Handles cmdVoltar.GotFocus
    End Sub

    Private Sub cmdVoltar_LostFocus(sender As Object, e As EventArgs) Handles cmdVoltar.LostFocus
    End Sub

    ''' <summary>
    ''' Each GotFocus white has a matching LostFocus that restores Gainsboro, so only the focused
    ''' button looks white.
    ''' </summary>
    Private Sub cmdOutra_Data2_GotFocus(sender As Object, e As EventArgs) Handles cmdOutra_Data2.GotFocus
        cmdOutra_Data2.BackColor = Color.White
    End Sub

    Private Sub cmdOutra_Data2_LostFocus(sender As Object, e As EventArgs) Handles cmdOutra_Data2.LostFocus
        cmdOutra_Data2.BackColor = Color.Gainsboro
    End Sub

    Private Sub cmdOutra_Data_GotFocus(sender As Object, e As EventArgs) Handles cmdOutra_Data.GotFocus
        cmdOutra_Data.BackColor = Color.White
    End Sub

    Private Sub cmdOutra_Data_LostFocus(sender As Object, e As EventArgs) Handles cmdOutra_Data.LostFocus
        cmdOutra_Data.BackColor = Color.Gainsboro
    End Sub

    Private Sub cmdSele_GotFocus(sender As Object, e As EventArgs) Handles cmdSele.GotFocus
        cmdSele.BackColor = System.Drawing.Color.White
    End Sub

    Private Sub cmdSele_LostFocus(sender As Object, e As EventArgs) Handles cmdSele.LostFocus
        cmdSele.BackColor = System.Drawing.Color.Gainsboro
    End Sub

    Private Sub chkSalarioInicial_CheckedChanged(sender As Object, e As EventArgs) Handles chkSalarioInicial.CheckedChanged
        ' Only checking acts; unchecking leaves the labels, the hidden buttons and txtNovo
        ' unchanged.
        If chkSalarioInicial.Checked = True Then
            MsgBox("1 - A Troca é Apenas na Ficha de Registro" + vbNewLine + "2 - Salário Atual  NÃO  vai ser Alterado" + vbNewLine + vbNewLine + "Já enviou para o eSocial?   Precisa mandar novo 2200", vbInformation, "Mensagem 14602:   INFORMAÇÃO IMPORTANTE")

            lblNova2.Text = "00000 - Salário Inicial"
            cmdOutra.Visible = False
            cmdOutra_Data.Visible = False

            ' The row's dataadmissao goes through CStr into BarraData with "I", and lblData2 takes
            ' wd as it is after that call.
            BarraData(CStr(xRow_CAD("dataadmissao")), "I")
            lblData2.Text = wd


            ' txtNovo is emptied and focused so the new value is typed from scratch.
            txtNovo.Text = ""
            txtNovo.Focus()

        End If
    End Sub

End Class
