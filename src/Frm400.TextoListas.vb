' Partial form class that lets check boxes open a list form and lets an inline text box, txt400,
' write its text into one of a row of labels. Each check-box handler fills slots of the shared
' mParaForm array and then calls LOAD_FrmLIST, so those slots must be set before the call. The 437
' and 438 handlers also show FrmListx. In the "CAD_FUN_ALT_MULTIPLAS" mode they push a "LINHA="
' entry onto Opcao1, indexed by ELop. The text box handlers pick the target label from ww1(54),
' which other code must set before txt400 is used.
Partial Public Class Frm400
    Inherits System.Windows.Forms.Form

    Private Sub chk442_Click(sender As Object, e As EventArgs) Handles chk442.Click
        If Frm400x.chk442.Checked = True Then
            mParaForm(1) = "*" : mParaForm(2) = "*" : mParaForm(3) = "*" : mParaForm(4) = "*" : mParaForm(80) = "0"
            mParaForm(20) = "LINHA=442" : LOAD_FrmLIST()
            LOAD_FrmLIST()
        Else
            Frm400x.lbl442b.Text = "TODOS"
        End If
    End Sub
    Private Sub txt400_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt400.KeyPress

        ' Escape leaves txt400 visible and every label unchanged. Keys other than Escape and Enter
        ' fall through and are typed normally.
        If e.KeyChar = Chr(Keys.Escape) Then
            Exit Sub
        ElseIf e.KeyChar = Chr(Keys.Enter) Then
            ' The box is hidden before its text is copied, so Enter both closes the editor and
            ' commits the value.
            txt400.Visible = False
            ' ww1(54) = n selects label lbl4NNb, where NN is n padded to two digits. For example,
            ' 15 goes to lbl415b and 42 goes to lbl442b. Only 6–22, 31–39, 41 and 42 are matched,
            ' so values such as 23–30 or 40 copy nothing.
            If ww1(54) = 6 Then
                lbl406b.Text = txt400.Text
            ElseIf ww1(54) = 7 Then
                lbl407b.Text = txt400.Text
            ElseIf ww1(54) = 8 Then
                lbl408b.Text = txt400.Text
            ElseIf ww1(54) = 9 Then
                lbl409b.Text = txt400.Text
            ElseIf ww1(54) = 10 Then
                lbl410b.Text = txt400.Text
            ElseIf ww1(54) = 11 Then
                lbl411b.Text = txt400.Text
            ElseIf ww1(54) = 12 Then
                lbl412b.Text = txt400.Text
            ElseIf ww1(54) = 13 Then
                lbl413b.Text = txt400.Text
            ElseIf ww1(54) = 14 Then
                lbl414b.Text = txt400.Text
            ElseIf ww1(54) = 15 Then
                lbl415b.Text = txt400.Text
            ElseIf ww1(54) = 16 Then
                lbl416b.Text = txt400.Text
            ElseIf ww1(54) = 17 Then
                lbl417b.Text = txt400.Text
            ElseIf ww1(54) = 18 Then
                lbl418b.Text = txt400.Text
            ElseIf ww1(54) = 19 Then
                lbl419b.Text = txt400.Text
            ElseIf ww1(54) = 20 Then
                lbl420b.Text = txt400.Text
            ElseIf ww1(54) = 21 Then
                lbl421b.Text = txt400.Text
            ElseIf ww1(54) = 22 Then
                lbl422b.Text = txt400.Text
            ElseIf ww1(54) = 31 Then
                lbl431b.Text = txt400.Text
            ElseIf ww1(54) = 32 Then
                lbl432b.Text = txt400.Text
            ElseIf ww1(54) = 33 Then
                lbl433b.Text = txt400.Text
            ElseIf ww1(54) = 34 Then
                lbl434b.Text = txt400.Text
            ElseIf ww1(54) = 35 Then
                lbl435b.Text = txt400.Text
            ElseIf ww1(54) = 36 Then
                lbl436b.Text = txt400.Text
            ElseIf ww1(54) = 37 Then
                lbl437b.Text = txt400.Text
            ElseIf ww1(54) = 38 Then
                lbl438b.Text = txt400.Text
            ElseIf ww1(54) = 39 Then
                lbl439b.Text = txt400.Text
            ElseIf ww1(54) = 41 Then
                lbl441b.Text = txt400.Text
            ElseIf ww1(54) = 42 Then
                lbl442b.Text = txt400.Text
            Else
            End If
        End If
    End Sub
    ''' <summary>
    ''' Uses the same ww1(54) mapping as Enter but does not hide the box. Text left by moving focus
    ''' elsewhere is still written to the label.
    ''' </summary>
    Private Sub txt400_LostFocus(sender As Object, e As EventArgs) Handles txt400.LostFocus

        If ww1(54) = 6 Then
            lbl406b.Text = txt400.Text
        ElseIf ww1(54) = 7 Then
            lbl407b.Text = txt400.Text
        ElseIf ww1(54) = 8 Then
            lbl408b.Text = txt400.Text
        ElseIf ww1(54) = 9 Then
            lbl409b.Text = txt400.Text
        ElseIf ww1(54) = 10 Then
            lbl410b.Text = txt400.Text
        ElseIf ww1(54) = 11 Then
            lbl411b.Text = txt400.Text
        ElseIf ww1(54) = 12 Then
            lbl412b.Text = txt400.Text
        ElseIf ww1(54) = 13 Then
            lbl413b.Text = txt400.Text
        ElseIf ww1(54) = 14 Then
            lbl414b.Text = txt400.Text
        ElseIf ww1(54) = 15 Then
            lbl415b.Text = txt400.Text
        ElseIf ww1(54) = 16 Then
            lbl416b.Text = txt400.Text
        ElseIf ww1(54) = 17 Then
            lbl417b.Text = txt400.Text
        ElseIf ww1(54) = 18 Then
            lbl418b.Text = txt400.Text
        ElseIf ww1(54) = 19 Then
            lbl419b.Text = txt400.Text
        ElseIf ww1(54) = 20 Then
            lbl420b.Text = txt400.Text
        ElseIf ww1(54) = 21 Then
            lbl421b.Text = txt400.Text
        ElseIf ww1(54) = 22 Then
            lbl422b.Text = txt400.Text
        ElseIf ww1(54) = 31 Then
            lbl431b.Text = txt400.Text
        ElseIf ww1(54) = 32 Then
            lbl432b.Text = txt400.Text
        ElseIf ww1(54) = 33 Then
            lbl433b.Text = txt400.Text
        ElseIf ww1(54) = 34 Then
            lbl434b.Text = txt400.Text
        ElseIf ww1(54) = 35 Then
            lbl435b.Text = txt400.Text
        ElseIf ww1(54) = 36 Then
            lbl436b.Text = txt400.Text
        ElseIf ww1(54) = 37 Then
            lbl437b.Text = txt400.Text
        ElseIf ww1(54) = 38 Then
            lbl438b.Text = txt400.Text
        ElseIf ww1(54) = 39 Then
            lbl439b.Text = txt400.Text
        ElseIf ww1(54) = 41 Then
            lbl441b.Text = txt400.Text
        ElseIf ww1(54) = 42 Then
            lbl442b.Text = txt400.Text
        End If
    End Sub
    Private Sub chk438_Click(sender As Object, e As EventArgs) Handles chk438.Click
        ' ELselLT is cleared on every click, both checking and unchecking, before any list is
        ' loaded.
        ELselLT = 0
        If Frm400x.chk438.Checked = True Then
            ' Sets the same four leading slots as the 437 handler. Slot 41 is "LISTSELE" here, and
            ' slot 11 holds the caption text.
            mParaForm(1) = "CENTRO" : mParaForm(2) = "280" : mParaForm(3) = "120" : mParaForm(4) = "180"
            mParaForm(11) = "Horários" : mParaForm(20) = "HORARIO" : mParaForm(41) = "LISTSELE" : mParaForm(80) = "*"
            ' Only in this mode does slot 80 become 1 instead of "*". ELop is not reset in this
            ' handler, so the "LINHA=38" entry goes after any entries already in Opcao1.
            If Opcao = "CAD_FUN_ALT_MULTIPLAS" Then
                mParaForm(80) = 1
                ' The schedule chosen comes back to line 38 (FrmList's LINHA= step).
                ELop += 1 : Opcao1(ELop) = "LINHA=38"
            End If
            ' The list is loaded from mParaForm before FrmListx is shown and focused, so every
            ' slot above has to be filled first.
            LOAD_FrmLIST()
            FrmListx.Show() : FrmListx.Focus()

        Else : lbl438b.Text = ""
        End If
    End Sub
    Private Sub chk437_Click(sender As Object, e As EventArgs) Handles chk437.Click
        ' Resetting ELop to 0 here means that in multiple-change mode the "LINHA=37" entry always
        ' lands in Opcao1(1), replacing the earlier contents of the list.
        ELFuncao = 0 : ELop = 0
        If Frm400x.chk437.Checked = True Then
            mParaForm(1) = "CENTRO" : mParaForm(2) = "280" : mParaForm(3) = "120" : mParaForm(4) = "180"
            ' Slot 20 differs from the 438 handler. Here it carries the "LINHA=37" step directly,
            ' whereas 438 passes "HORARIO".
            mParaForm(11) = "FUNÇÕES" : mParaForm(20) = "LINHA=37" : mParaForm(41) = "LISTSELE" : mParaForm(80) = "*"
            If Opcao = "CAD_FUN_ALT_MULTIPLAS" Then
                mParaForm(80) = 1
                ELop += 1 : Opcao1(ELop) = "LINHA=37"
            End If
            ' When unchecked, no list is loaded and only lbl437b is emptied.
            LOAD_FrmLIST()
            FrmListx.Show() : FrmListx.Focus()
        Else : lbl437b.Text = ""
        End If
    End Sub
End Class
