' Shows one employee's calculation at a time by stepping through the registration keys in mselREG,
' where a zero entry marks the end of the list. The navigation buttons move ELposREG, load that
' record with Leitura_TABCAD_1REG and refill the form with Preenche_FrmCalcV. The two filter
' checkboxes are kept mutually exclusive and also refill the form. The remaining buttons switch to
' Frm400x or back to Frm200x.
Imports VB = Microsoft.VisualBasic

Public Class FrmCalcV

    ' The position in mselREG of the employee shown, which EvitaDUP_Calculo_Visualiza starts at 1.
    Friend ELposREG As Short

    Private Sub cmdProximo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProximo.Click

        ' Steps forward first and undoes the step if the new entry is zero, so the position stays
        ' on the last employee. With entries 5, 8, 0, a move from position 2 tries 3, finds 0 and
        ' returns to 2.
        ELposREG += 1S
        If mselREG(ELposREG) = 0 Then
            ELposREG -= 1S
        Else

            'posiciona o cadastro 
            Acesso_TabCAD = mselREG(ELposREG)

            'PEGA O PRIMEIRO REGISTRO DO BANCO DE DADOS.
            Leitura_TABCAD_1REG(Acesso_TabCAD)

            ' Runs after the record for the new position has been read, so the form shows that
            ' employee.
            Preenche_FrmCalcV()

        End If
    End Sub
    Private Sub cmdAnterior_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAnterior.Click

        ' Position 1 is the lowest, so a step down to 0 is undone and the first employee stays
        ' shown.
        ELposREG -= 1S
        If ELposREG = 0 Then
            ELposREG += 1S
        Else

            'posiciona o cadastro 
            Acesso_TabCAD = mselREG(ELposREG)

            'PEGA O PRIMEIRO REGISTRO DO BANCO DE DADOS.
            Leitura_TABCAD_1REG(Acesso_TabCAD)

            Preenche_FrmCalcV()

        End If
    End Sub
    Private Sub chkApenasFolha_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkApenasFolha.CheckedChanged

        If chkApenasFolha.Checked = True Then
            ' Unchecking the other box raises its own CheckedChanged, which also calls
            ' Preenche_FrmCalcV, so the form can be filled twice.
            chkApenasFerias.Checked = False
        End If

        Preenche_FrmCalcV()

    End Sub

    Private Sub chkApenasFerias_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkApenasFerias.CheckedChanged

        If chkApenasFerias.Checked = True Then
            chkApenasFolha.Checked = False
        End If

        Preenche_FrmCalcV()

    End Sub
    Private Sub cmdNova_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNova.Click

        ' Frm400x is shown without being cleared, so the previous query stays in place.
        FrmCalcVx.Hide()
        Frm400x.Visible = True
        Frm400x.Show()
        Frm400x.Focus()

    End Sub

    Private Sub cmdVolta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVolta.Click

        'LIMPA O FRM400 PARA UMA NOVA CONSULTA.
        Limpa_Frm400()

        ' Frm400 is cleared first, so a later visit to it starts empty.
        Frm400x.Hide()
        FrmCalcVx.Hide()
        Load_Frm200()
        Frm200x.Visible = True
        Frm200x.Focus()

    End Sub

    Private Sub cmdVolta_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVolta.GotFocus
        ' White marks the focused button, and each LostFocus handler restores Gainsboro.
        cmdVolta.BackColor = Color.White
    End Sub

    Private Sub cmdNova_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNova.GotFocus
        cmdNova.BackColor = Color.White
    End Sub

    Private Sub cmdNova_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNova.LostFocus
        cmdNova.BackColor = Color.Gainsboro
    End Sub

    Private Sub cmdVolta_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVolta.LostFocus
        cmdVolta.BackColor = Color.Gainsboro
    End Sub

    Private Sub cmdAnterior_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAnterior.GotFocus
        cmdAnterior.BackColor = Color.White
    End Sub

    Private Sub cmdAnterior_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAnterior.LostFocus
        cmdAnterior.BackColor = Color.Gainsboro
    End Sub

    Private Sub cmdProximo_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProximo.GotFocus
        cmdProximo.BackColor = Color.White
    End Sub

    Private Sub cmdProximo_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProximo.LostFocus
        cmdProximo.BackColor = Color.Gainsboro
    End Sub

End Class
