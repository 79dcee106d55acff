''' <summary>
''' Collects a month/year plus base values for INSS and IRRF (regular and 13th) and adds each entry
''' as one fixed-width text line to ListValores. Pressing Enter in a field normalises its text and
''' moves focus to the next field, in the order month/year, INSS, INSS 13th, IRRF, IRRF 13th, and
''' Escape steps back one field. Each conversion is read from the shared CampoNumero after
''' Texto_NumeroTotal runs, and the formatted value from wwsNew(1) after PONTUA runs, so each read
''' must directly follow its call. The two table buttons write parameters into the shared mParaForm
''' array and then open FrmListx to pick a revenue code.
''' </summary>
Public Class FrmES2500v

    ''' <summary>
    ''' Re-enables FrmES2500X before focusing it, because a disabled form cannot take focus.
    ''' </summary>
    Private Sub cmdVoltar_Click(sender As Object, e As EventArgs) Handles cmdVoltar.Click
        FrmES2500vX.Visible = False
        FrmES2500X.Enabled = True
        FrmES2500X.Focus()
    End Sub

    ''' <summary>
    ''' Each field turns White while it has focus and Gainsboro when it loses it, so the active
    ''' field stands out.
    ''' </summary>
    Private Sub txtMesAno_GotFocus(sender As Object, e As EventArgs) Handles txtMesAno.GotFocus
        txtMesAno.BackColor = Color.White
    End Sub
    Private Sub txtMesAno_LostFocus(sender As Object, e As EventArgs) Handles txtMesAno.LostFocus
        txtMesAno.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtValorBaseINSS_GotFocus(sender As Object, e As EventArgs) Handles txtValorBaseINSS.GotFocus
        txtValorBaseINSS.BackColor = Color.White
    End Sub
    Private Sub txtValorBaseINSS_LostFocus(sender As Object, e As EventArgs) Handles txtValorBaseINSS.LostFocus
        txtValorBaseINSS.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtValorBaseINSS13_GotFocus(sender As Object, e As EventArgs) Handles txtValorBaseINSS13.GotFocus
        txtValorBaseINSS13.BackColor = Color.White
    End Sub
    Private Sub txtValorBaseINSS13_LostFocus(sender As Object, e As EventArgs) Handles txtValorBaseINSS13.LostFocus
        txtValorBaseINSS13.BackColor = Color.Gainsboro

    End Sub

    ''' <summary>
    ''' These handlers are named FGTS but are wired to the IRRF fields, and they colour those
    ''' fields.
    ''' </summary>
    Private Sub txtValorBaseFGTS_GotFocus(sender As Object, e As EventArgs) Handles txtValorBaseIRRF.GotFocus
        txtValorBaseIRRF.BackColor = Color.White
    End Sub
    Private Sub txtValorBaseFGTS_LostFocus(sender As Object, e As EventArgs) Handles txtValorBaseIRRF.LostFocus
        txtValorBaseIRRF.BackColor = Color.Gainsboro

    End Sub

    Private Sub txtValorBaseFGTS13_GotFocus(sender As Object, e As EventArgs) Handles txtValorBaseIRRF13.GotFocus
        txtValorBaseIRRF13.BackColor = Color.White
    End Sub
    Private Sub txtValorBaseIRRF13_LostFocus(sender As Object, e As EventArgs) Handles txtValorBaseIRRF13.LostFocus
        txtValorBaseIRRF13.BackColor = Color.Gainsboro

    End Sub


    Private Sub txtValorBaseFGTS_DIF_GotFocus(sender As Object, e As EventArgs) Handles txtValorBaseFGTS_DIF.GotFocus
        txtValorBaseFGTS_DIF.BackColor = Color.White
    End Sub
    Private Sub txtValorBaseFGTS_DIF_LostFocus(sender As Object, e As EventArgs) Handles txtValorBaseFGTS_DIF.LostFocus
        txtValorBaseFGTS_DIF.BackColor = Color.Gainsboro

    End Sub

    Private Sub txtValorBaseFGTS13_DIF_GotFocus(sender As Object, e As EventArgs) Handles txtValorBaseFGTS13_DIF.GotFocus
        txtValorBaseFGTS13_DIF.BackColor = Color.White
    End Sub
    Private Sub txtValorBaseFGTS13_DIF_LostFocus(sender As Object, e As EventArgs) Handles txtValorBaseFGTS13_DIF.LostFocus
        txtValorBaseFGTS13_DIF.BackColor = Color.Gainsboro

    End Sub


    Private Sub cmdIncluir_Click(sender As Object, e As EventArgs) Handles cmdIncluir.Click
        ' OK becomes 1 when either IRRF value is positive. An entry is then refused while the IRRF
        ' code label still starts with "Código", which is read as no code chosen yet.
        OK = 0

        Texto_NumeroTotal(txtValorBaseIRRF.Text)
        If Val(CampoNumero) > 0 Then
            OK = 1
        End If
        Texto_NumeroTotal(txtValorBaseIRRF13.Text)
        If Val(CampoNumero) > 0 Then
            OK = 1
        End If
        If Mid(lblCodigoRecIRRF.Text, 1, 6) = "Código" And OK = 1 Then
            MsgBox("Falta informar o Código IRRF", vbInformation, "Mensagem 13445: Informe Código IRRF")
            Exit Sub
        End If

        PreencherTextBoxes(Me)

        Dim Texto As String
        ' The line starts with month/year, four spaces and the first 7 characters of the INSS code
        ' label.
        Texto = txtMesAno.Text + Space(4) + "Cod Receita INSS = " + Mid(lblCodigoRecINSS.Text, 1, 7)

        ' Each value is right-aligned in a 15-character column by padding 15 minus its trimmed
        ' length. For example, "1.234,56" (8 characters) gets 7 spaces. A value longer than 15
        ' characters makes Space raise an ArgumentException.
        Texto = Texto + Space(15 - Len(Trim(txtValorBaseINSS.Text))) + txtValorBaseINSS.Text + Space(15 - Len(Trim(txtValorBaseINSS13.Text))) + txtValorBaseINSS13.Text


        ' The IRRF code and IRRF columns are appended only when one of the two IRRF values is
        ' positive. Otherwise the line ends after the INSS columns.
        Texto_NumeroTotal(txtValorBaseIRRF.Text)
        ww1(1) = CampoNumero
        Texto_NumeroTotal(txtValorBaseIRRF13.Text)
        ww1(2) = CampoNumero
        If ww1(1) > 0 Or ww1(2) > 0 Then
            Texto = Texto + Space(10) + "Cod Receita IRRF = " + Mid(lblCodigoRecIRRF.Text, 1, 7)
            Texto = Texto + Space(15 - Len(Trim(txtValorBaseIRRF.Text))) + txtValorBaseIRRF.Text + Space(15 - Len(Trim(txtValorBaseIRRF13.Text))) + txtValorBaseIRRF13.Text
        End If

        ListValores.Items.Add(Texto)

        ' vbDefaultButton2 makes No the default, so pressing Enter keeps the typed values for the
        ' next entry.
        Resposta = MsgBox("Limpar Valores Informados?", vbQuestion + vbYesNo + vbDefaultButton2, "Mensagem 13455: Limpar Valores?")

        If Resposta = vbYes Then
            sr_Diversos.LimparTextBoxes(Me)
        End If

        txtMesAno.Focus()
    End Sub
    Private Sub txtMesAno_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMesAno.KeyPress
        ' On Enter, the converted text must be exactly 6 characters long. For example, CampoNumero
        ' "032024" becomes "03/2024". Any other length puts the "mmAAAA" prompt back and leaves
        ' focus here.
        If e.KeyChar = Chr(13) Then
            Call Texto_NumeroTotal(txtMesAno.Text)
            If Not Len(CampoNumero) = 6 Then
                txtMesAno.Text = "mmAAAA"
                Exit Sub
            End If
            txtMesAno.Text = Mid(CampoNumero, 1, 2) & "/" & Mid(CampoNumero, 3, 4)
            txtValorBaseINSS.Focus()
        End If

    End Sub

    Private Sub txtValorBaseINSS_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValorBaseINSS.KeyPress
        ' Escape returns to the month field. Enter rewrites this field with the PONTUA result and
        ' moves on to the INSS 13th field.
        If e.KeyChar = Chr(27) Then
            txtMesAno.Focus()
        ElseIf e.KeyChar = Chr(13) Then
            Call Texto_NumeroTotal(txtValorBaseINSS.Text)
            PONTUA(Val(CampoNumero), 2)
            txtValorBaseINSS.Text = wwsNew(1)
            txtValorBaseINSS13.Focus()
        End If

    End Sub
    Private Sub txtValorBaseINSS13_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValorBaseINSS13.KeyPress
        If e.KeyChar = Chr(27) Then
            txtValorBaseINSS.Focus()
        ElseIf e.KeyChar = Chr(13) Then
            ' The value goes through the same round trip, first into CampoNumero and then to
            ' PONTUA, and its result is read back from wwsNew(1).
            Call Texto_NumeroTotal(txtValorBaseINSS13.Text)
            PONTUA(Val(CampoNumero), 2)
            txtValorBaseINSS13.Text = wwsNew(1)
            txtValorBaseIRRF.Focus()
        End If

    End Sub
    ''' <summary>
    ''' Escape goes back to INSS 13th, and Enter formats the value and moves to IRRF 13th.
    ''' </summary>
    Private Sub txtValorBaseFGTS_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValorBaseIRRF.KeyPress
        If e.KeyChar = Chr(27) Then
            txtValorBaseINSS13.Focus()
        ElseIf e.KeyChar = Chr(13) Then
            Call Texto_NumeroTotal(txtValorBaseIRRF.Text)
            PONTUA(Val(CampoNumero), 2)
            txtValorBaseIRRF.Text = wwsNew(1)
            txtValorBaseIRRF13.Focus()
        End If
    End Sub
    ''' <summary>
    ''' As the last field in the chain, Enter formats the value but moves focus nowhere.
    ''' </summary>
    Private Sub txtValorBaseirrf13_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValorBaseIRRF13.KeyPress
        If e.KeyChar = Chr(27) Then
            txtValorBaseIRRF.Focus()
        ElseIf e.KeyChar = Chr(13) Then
            Call Texto_NumeroTotal(txtValorBaseIRRF13.Text)
            PONTUA(Val(CampoNumero), 2)
            txtValorBaseIRRF13.Text = wwsNew(1)
        End If
    End Sub


    Private Sub txtValorBaseFGTS_DIF_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValorBaseFGTS_DIF.KeyPress
    End Sub
    Private Sub txtValorBaseFGTS13_DIF_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValorBaseFGTS13_DIF.KeyPress
    End Sub

    ''' <summary>
    ''' Clears only the accumulated lines. The text boxes keep their contents.
    ''' </summary>
    Private Sub cmdLimpaTudo_Click(sender As Object, e As EventArgs) Handles cmdLimpaTudo.Click
        ListValores.Items.Clear()
    End Sub

    ''' <summary>
    ''' All mParaForm slots are written before LOAD_FrmLIST runs. Slot 20 carries the table key
    ''' "TABELA29_INSS", and slots 11 and 12 both carry the same title.
    ''' </summary>
    Private Sub cmdTabela29_Click(sender As Object, e As EventArgs) Handles cmdTabela29.Click
        mParaForm(20) = "TABELA29_INSS"
        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(11) = "Lannelor - Tabela 29 - Codigo Receita para esse INSS"
        mParaForm(12) = mParaForm(11)
        mParaForm(41) = "LISTSELE"

        mParaForm(80) = "1"
        mParaForm(82) = "0"
        mParaForm(83) = "0"
        mParaForm(301) = "NAO"
        mParaForm(302) = ""
        mParaForm(303) = ""

        LOAD_FrmLIST()
        Unload_Menu_Principal()
        FrmListx.Show()
        FrmListx.Focus()
    End Sub

    ''' <summary>
    ''' Same parameter setup as the INSS button, except that the key is "TABELA29_IRRF" and the
    ''' title names Tabela 30.
    ''' </summary>
    Private Sub cmdTabela29_IRRF_Click(sender As Object, e As EventArgs) Handles cmdTabela29_IRRF.Click
        mParaForm(20) = "TABELA29_IRRF"
        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(11) = "Lannelor - Tabela 30 - Codigo Receita para esse IRRF"
        mParaForm(12) = mParaForm(11)
        mParaForm(41) = "LISTSELE"

        mParaForm(80) = "1"
        mParaForm(82) = "0"
        mParaForm(83) = "0"
        mParaForm(301) = "NAO"
        mParaForm(302) = ""
        mParaForm(303) = ""

        LOAD_FrmLIST()
        Unload_Menu_Principal()
        FrmListx.Show()
        FrmListx.Focus()
    End Sub
End Class
