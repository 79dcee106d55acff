' Records the date from which the family allowance is paid to a pensioner when a dependent is
' transferred to her. Saving first validates the form and then hands control to the employee form
' for the next transfer. Going back hands control to Frm200x without saving.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Public Class FrmPensaoDEP

    ''' <summary>
    ''' Help opens only while HelpFlag is 0 and then sets it to 1, so later requests do nothing
    ''' until other code resets the flag.
    ''' </summary>
    Private Sub FrmPensaoDEP_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        If HelpFlag = 0 Then
            SR_HELP()
            HelpFlag = 1
        End If
    End Sub

    ''' <summary>
    ''' Focus passes straight to txtData, so the label never keeps it.
    ''' </summary>
    Private Sub lblListDEP_GotFocus(sender As Object, e As EventArgs) Handles lblListDEP.GotFocus
        txtData.Focus()
    End Sub

    Private Sub txtData_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtData.GotFocus
        LocalHelp = "101"
        Timer1x = 1
        wwTimer1x = "Informe a DATA em que o Salário Família passa a ser pago para Pensionista"

        ' ELLocal is raised before writing, so each focus adds a new LocalPro entry at the next
        ' index.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "FrmPensaoDEP: txtDATA"

        txtData.BackColor = System.Drawing.Color.White

    End Sub

    Private Sub txtData_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtData.KeyPress
        If e.KeyChar = Chr(Keys.Escape) Then
            MsgBox("PENDENCIA - PROV = AQUI SAIR DO FORM???")
        ElseIf e.KeyChar = Chr(13) Then

        End If
    End Sub

    Private Sub cmdGravar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGravar.Click
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "FrmPensaoDEP: cmdGravar"

        ' Only when validation leaves ERRO other than "E" is the record saved.
        Teste_Erro_FrmPensaoDEP(999)
        If ERRO <> "E" Then

            Grava_TabPensaoDEP()

            ' Clearing before hiding means the next opening starts empty.
            Limpa_FrmPensaoDEP()
            FrmPensaoDEPx.Hide()

            SHOW_FrmFUN1()

            ' The employee form opens with its registration box blank and focused, ready for the
            ' next employee choice.
            FrmFun1x.lblMotivo.Text = "Escolher FUNCIONÁRIO(S) para TRANSFERIR DEPENDENTE para a PENSIONISTA"
            FrmFun1x.TxtRegistro.Text = ""
            FrmFun1x.TxtRegistro.Focus()

        Else
            ' On failure nothing is saved and the cursor returns to the date.
            MSGBOX_ROTINA("0900", "Transferencia de Dependente para PENSIONISTA")
            FrmPensaoDEPx.txtData.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Leaves without saving or clearing the fields.
    ''' </summary>
    Private Sub cmdVoltar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVoltar.Click
        Load_Frm200()

        FrmPensaoDEPx.Hide()
        Frm200x.Visible = True
        Frm200x.Focus()

    End Sub

    Private Sub FrmPensaoDEP_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
