' Drives keyboard navigation and entry for the contract and process data on this form: Enter
' formats or checks the current field and moves focus forward, and Escape usually moves focus back
' one field. Numeric fields go through shared state in a fixed order: Texto_NumeroTotal fills
' CampoNumero, and for amounts PONTUA is then given Val(CampoNumero) and the formatted text is
' read back from wwsNew(1). Check boxes enable or disable their group boxes, show or hide
' dependent fields and clear them. Label and button clicks fill mParaForm, record a caller tag in
' Opcao1 at a raised ELop, and open FrmListx or FrmTextox for a choice.
Partial Public Class FrmES2500
    Inherits System.Windows.Forms.Form

    Private Sub txtSalarioBase_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtSalarioBase.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Escape) Then
            txtDtRemuneracao.Focus()
        ElseIf e.KeyChar = Microsoft.VisualBasic.ChrW(13) Then
            ' The date is turned into wd by BarraData before CampoNumero is overwritten by the
            ' salary on the next line, so these two statements must stay in this order.
            Call Texto_NumeroTotal(txtDtRemuneracao.Text) : Call BarraData(CampoNumero, "N")
            Call Texto_NumeroTotal(txtSalarioBase.Text) : Call PONTUA(Val(CampoNumero), 2)
            ' Builds one list row of date, amount and payment form. Space(15 - Len(...))
            ' right-aligns the amount in 15 characters, so "1.234,50" gets 7 leading spaces. An
            ' amount longer than 15 characters gives Space a negative count, which raises an
            ' ArgumentException.
            w1s = wd & "  " & Space(15 - Len(wwsNew(1))) & wwsNew(1) & "  " & lblFormaPagto2.Text
            ' After the row is added, both inputs are cleared and focus returns to the date so the
            ' next pair can be typed.
            Me.ListValores.Items.Add(w1s) : txtDtRemuneracao.Text = "" : txtSalarioBase.Text = "" : txtDtRemuneracao.Focus()
        End If
    End Sub
    Private Sub txtMesAnoI_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtMesAnoI.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Escape) Then
            Me.txtVaraID.Focus()
        ElseIf e.KeyChar = Microsoft.VisualBasic.ChrW(13) Then
            Call Texto_NumeroTotal(txtMesAnoI.Text)
            ' Only exactly six characters are accepted, read as MMYYYY. Anything else replaces the
            ' text with "ERRO", and focus stays on the field.
            If Len(CampoNumero) <> 6 Then
                txtMesAnoI.Text = "ERRO" : Exit Sub
            End If
            ' For "122023" this gives "12/2023". The two digits are not checked to be a valid
            ' month.
            txtMesAnoI.Text = Mid$(CampoNumero, 1, 2) & "/" & Mid$(CampoNumero, 3, 4) : txtMesAnoF.Focus()
        End If

    End Sub
    Private Sub txtMesAnoF_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtMesAnoF.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Escape) Then
            Me.txtMesAnoI.Focus()
        ElseIf e.KeyChar = Microsoft.VisualBasic.ChrW(13) Then
            Call Texto_NumeroTotal(txtMesAnoF.Text)
            If Len(CampoNumero) <> 6 Then
                txtMesAnoF.Text = "ERRO" : Exit Sub
            End If
            ' The check against the dismissal date runs only when the loaded record's situacao is
            ' "D".
            If xRow_CAD("situacao") = "D" Then
                ' CampoNumero is taken again here from FrmES2500X's txtMesAnoF, not from this
                ' form's box.
                Call Texto_NumeroTotal(FrmES2500X.txtMesAnoF.Text)
                ' Both sides are compared as strings in YYYYMM order. For "032024" the left side
                ' is "202403", and against a dismissal date starting "202312" it is greater, so
                ' the message is shown. This holds only because both sides have the same length
                ' and are all digits.
                If Mid$(CampoNumero, 3, 4) & Mid$(CampoNumero, 1, 2) > Mid$(xRow_CAD("datademissao"), 1, 6) Then
                    ' ERRO is set and a message is shown, but the handler still goes on to format
                    ' the field and move focus.
                    ERRO = "E" : MsgBox("Data Final Processo POSTERIOR a Data Demissão", vbInformation, "Mensagem 15124: Erro na Mes/Ano Final Processo")
                End If
            End If
            txtMesAnoF.Text = Mid$(CampoNumero, 1, 2) & "/" & Mid$(CampoNumero, 3, 4) : txtTotal_vrRemuneratoria.Focus()
        End If
    End Sub
    Private Sub txtTotal_vrRemunera_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtTotal_vrRemuneratoria.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Escape) Then
            Me.txtMesAnoF.Focus()
        ElseIf e.KeyChar = Microsoft.VisualBasic.ChrW(13) Then
            ' The typed amount is replaced with PONTUA's formatted result, rounded to 2 decimals,
            ' so pressing Enter again formats the value once more.
            Call Texto_NumeroTotal(txtTotal_vrRemuneratoria.Text) : Call PONTUA(Val(CampoNumero), 2) : txtTotal_vrRemuneratoria.Text = wwsNew(1)
            txtTotal_AvisoPrevio.Focus()
        End If
    End Sub
    Private Sub txtTotal_AvisoPrevio_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtTotal_AvisoPrevio.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Escape) Then
            Me.txtTotal_vrRemuneratoria.Focus()
        ElseIf e.KeyChar = Microsoft.VisualBasic.ChrW(13) Then
            Call Texto_NumeroTotal(txtTotal_AvisoPrevio.Text) : Call PONTUA(Val(CampoNumero), 2) : txtTotal_AvisoPrevio.Text = wwsNew(1)
            txtTotal_AvisoPrevio13.Focus()
        End If

    End Sub
    Private Sub txtTotal_AvisoPrevio13_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtTotal_AvisoPrevio13.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Escape) Then
            Me.txtTotal_AvisoPrevio.Focus()
        ElseIf e.KeyChar = Microsoft.VisualBasic.ChrW(13) Then
            Call Texto_NumeroTotal(txtTotal_AvisoPrevio13.Text) : Call PONTUA(Val(CampoNumero), 2) : txtTotal_AvisoPrevio13.Text = wwsNew(1)
            txtTotal_vrIndenizatoria.Focus()
        End If
    End Sub
    Private Sub txtTotal_VRindenizatoria_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtTotal_vrIndenizatoria.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Escape) Then
            Me.txtTotal_AvisoPrevio13.Focus()
        ElseIf e.KeyChar = Microsoft.VisualBasic.ChrW(13) Then
            ' This is the last field in the amount chain. Enter formats the value but sets no new
            ' focus.
            Call Texto_NumeroTotal(txtTotal_vrIndenizatoria.Text) : Call PONTUA(Val(CampoNumero), 2) : txtTotal_vrIndenizatoria.Text = wwsNew(1)
        End If
    End Sub
    Private Sub txtMatAnterior_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtMatAnterior.KeyPress
        ' Escape does nothing here. Only Enter moves on to the initial date.
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Escape) Then
        ElseIf e.KeyChar = Microsoft.VisualBasic.ChrW(13) Then
            Me.txtUnicidade_DataInicial.Focus()
        End If
    End Sub
    Private Sub txtUnicidade_DataInicial_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtUnicidade_DataInicial.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Escape) Then
            Me.txtMatAnterior.Focus()
        ElseIf e.KeyChar = Microsoft.VisualBasic.ChrW(13) Then
        End If
    End Sub
    Private Sub txtEmpresaAnterior_CNPJ_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtEmpresaAnterior_CNPJ.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Escape) Then
        ElseIf e.KeyChar = Microsoft.VisualBasic.ChrW(13) Then
            Me.txtEmpresaAnterior_Matricula.Focus()
        End If
    End Sub
    Private Sub txtEmpresaAnterior_Matricula_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtEmpresaAnterior_Matricula.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Escape) Then
            Me.txtEmpresaAnterior_CNPJ.Focus()
        ElseIf e.KeyChar = Microsoft.VisualBasic.ChrW(13) Then
            Me.txtEmpresaAnterior_DataTransf.Focus()
        End If
    End Sub
    Private Sub txtEmpresaAnterior_DataTransf_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtEmpresaAnterior_DataTransf.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Escape) Then
            Me.txtEmpresaAnterior_Matricula.Focus()
        ElseIf e.KeyChar = Microsoft.VisualBasic.ChrW(13) Then
        End If
    End Sub
    Private Sub txtVaraUF_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtVaraUF.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Escape) Then
            Me.txtDtSentenca.Focus()
        ElseIf e.KeyChar = Microsoft.VisualBasic.ChrW(13) Then
            Me.txtCodMunic.Focus()
        End If
    End Sub
    Private Sub chkIND_UnicidadeContratual_CheckedChanged(sender As Object, e As EventArgs) Handles chkIND_UnicidadeContratual.CheckedChanged
        ' Checking enables the group and moves into it. Unchecking clears both fields and resets
        ' the category label's prompt text.
        If chkIND_UnicidadeContratual.Checked = True Then
            gb11_UnicidadeContrato.Enabled = True
            txtMatAnterior.Focus()
        Else
            txtMatAnterior.Text = "" : txtUnicidade_DataInicial.Text = ""
            lblCatMatAnterior.Text = "Clique: para Informar Categoria" : gb11_UnicidadeContrato.Enabled = False
        End If
    End Sub
    Private Sub lblCatMatAnterior_Click(sender As Object, e As EventArgs) Handles lblCatMatAnterior.Click
        mParaForm(20) = "ESOCIAL=01"
        ' The list options are set before LOAD_FrmLIST is called.
        mParaForm(01) = "CENTRO" : mParaForm(02) = "*" : mParaForm(03) = "120" : mParaForm(04) = "280" : mParaForm(41) = "LISTSELE" : mParaForm(80) = "" : mParaForm(82) = "1" : mParaForm(83) = "1"
        ' ELop is raised and Opcao1 at that slot records which control asked, as a tag for the
        ' opened list.
        ELop = ELop + 1 : Opcao1(ELop) = "lblCatMatAnterior"
        w1s = "999999"
        Call LOAD_FrmLIST() : FrmListx.Show() : FrmListx.Focus()
        ' These entries are written after the list form has been shown, so only code that reads
        ' mParaForm later sees them.
        mParaForm(11) = "Data da Mudança da Categoria" : mParaForm(105) = "120" : mParaForm(106) = "120"

    End Sub
    Private Sub chkIND_Categoria_CheckedChanged(sender As Object, e As EventArgs) Handles chkIND_Categoria.CheckedChanged
        If chkIND_Categoria.Checked = True Then
            gb10_Categoria.Enabled = True : txtCategoriaNova_Data.Focus()
        Else
            txtCategoriaNova_Data.Text = "" : lblCategoriaNova.Text = "Clique Para Informar a Nova Categoria" : gb10_Categoria.Enabled = False
        End If
    End Sub
    Private Sub lblCategoriaNova_Click(sender As Object, e As EventArgs) Handles lblCategoriaNova.Click
        mParaForm(20) = "ESOCIAL=01"
        ' These are the same list settings used for the previous-category label. Only the caller
        ' tag on the next line differs.
        mParaForm(01) = "CENTRO" : mParaForm(02) = "*" : mParaForm(03) = "120" : mParaForm(04) = "280" : mParaForm(41) = "LISTSELE" : mParaForm(80) = "" : mParaForm(82) = "1" : mParaForm(83) = "1"
        ELop = ELop + 1 : Opcao1(ELop) = "lblCategoriaNova"
        w1s = "999999"
        Call LOAD_FrmLIST() : FrmListx.Show() : FrmListx.Focus()
        mParaForm(11) = "Data da Mudança da Categoria" : mParaForm(105) = "120" : mParaForm(106) = "120"

    End Sub
    Private Sub chkTipoContrato2_CheckedChanged(sender As Object, e As EventArgs) Handles chkTipoContrato2.CheckedChanged
        ' The end date is cleared whether the box is being checked or unchecked.
        txtDataFinalContrato.Text = ""
        If chkTipoContrato2.Checked = True Then
            ' Unchecking the other two boxes fires their own CheckedChanged handlers, which keeps
            ' the three contract types mutually exclusive. Unchecking box 3 hides its reason
            ' label.
            chkTipoContrato1.Checked = False : chkTipoContrato3.Checked = False
            ' The clause box and end date are shown only for this contract type, and focus goes to
            ' the date.
            chkClausulaAssecuratoria.Visible = True : txtDataFinalContrato.Visible = True : txtDataFinalContrato.Focus()
        Else
            chkClausulaAssecuratoria.Visible = False : txtDataFinalContrato.Visible = False
        End If
    End Sub
    Private Sub chkTipoContrato3_CheckedChanged(sender As Object, e As EventArgs) Handles chkTipoContrato3.CheckedChanged
        If chkTipoContrato3.Checked = True Then
            lblMotivoDeterminado_Fato.Visible = True
            chkTipoContrato1.Checked = False : chkTipoContrato2.Checked = False
            ' The text form's alignment is set directly on its controls before Configura_FrmTexto
            ' is called.
            FrmTextox.txtTexto.TextAlign = HorizontalAlignment.Left
            FrmTextox.lblTexto.TextAlign = ContentAlignment.MiddleLeft
            mParaForm(01) = "CENTRO"
            mParaForm(02) = "500"
            mParaForm(03) = "120"
            mParaForm(04) = "250"
            mParaForm(11) = "Motivo da Contratação por Fato"
            mParaForm(103) = 60
            mParaForm(20) = "CAMPO1"
            ' The input box starts with the prompt copied from mParaForm(11).
            FrmTextox.txtTexto.Text = mParaForm(11)
            ELop += 1
            ' The "FrmES2500-FATO" tag records the request for the reason text so it can be told
            ' apart from the list requests.
            Opcao1(ELop) = "FrmES2500-FATO"
            Call Configura_FrmTexto(0)
        Else
            lblMotivoDeterminado_Fato.Visible = False
            ' Unchecking resets the label to its prompt, so any reason shown there is dropped.
            lblMotivoDeterminado_Fato.Text = "Clique para Motivo Contratação por Fato"
        End If
    End Sub
    Private Sub cmdTipoContrato_Alterar_Click(sender As Object, e As EventArgs) Handles cmdTipoContrato_Alterar.Click
        ' mParaForm(20) is set to "ES2500_TIPOCONTRATO", and the same string is used as the Opcao1
        ' tag below. mParaForm(12) copies the title from mParaForm(11).
        mParaForm(20) = "ES2500_TIPOCONTRATO"
        mParaForm(01) = "CENTRO" : mParaForm(02) = "*" : mParaForm(03) = "120" : mParaForm(04) = "240" : mParaForm(11) = "eSocial - s2500 = Tipo da Alteração do Processo"
        mParaForm(12) = mParaForm(11) : mParaForm(41) = "LISTSELE" : mParaForm(80) = "" : mParaForm(82) = "1" : mParaForm(83) = "1"
        ELop += 1 : Opcao1(ELop) = "ES2500_TIPOCONTRATO"
        w1s = "999999" : Call LOAD_FrmLIST() : FrmListx.Show() : FrmListx.Focus()
    End Sub
    Private Sub lblFormaPagto2_Click(sender As Object, e As EventArgs) Handles lblFormaPagto2.Click
        ' This uses the same list setup, keyed "FrmES2500_FormaPagto". The label's text is later
        ' appended to each row built in txtSalarioBase_KeyPress.
        mParaForm(20) = "FrmES2500_FormaPagto"
        mParaForm(01) = "CENTRO" : mParaForm(02) = "*" : mParaForm(03) = "120" : mParaForm(04) = "280" : mParaForm(11) = "eSocial - s2500 = Forma de Pagamento"
        mParaForm(12) = mParaForm(11) : mParaForm(41) = "LISTSELE" : mParaForm(80) = "" : mParaForm(82) = "1" : mParaForm(83) = "1"
        ELop = ELop + 1 : Opcao1(ELop) = "FrmES2500_FormaPagto"
        w1s = "999999"
        Call LOAD_FrmLIST() : FrmListx.Show() : FrmListx.Focus()
        ' As with the category labels, these values are set only after FrmListx has been shown.
        mParaForm(11) = "Data da Mudança da Categoria" : mParaForm(105) = "120" : mParaForm(106) = "120"

    End Sub
    Private Sub txtDataFinalContrato_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDataFinalContrato.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Escape) Then
            ' Escape clears the end date instead of moving focus. Enter skips ahead to the
            ' municipality code.
            txtDataFinalContrato.Text = ""
        ElseIf e.KeyChar = Microsoft.VisualBasic.ChrW(13) Then
            txtCodMunic.Focus()
        End If
    End Sub
End Class
