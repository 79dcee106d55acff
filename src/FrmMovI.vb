' Handles the entry form for one movement line, with quantity, value and days fields. Pressing
' Enter in any of those fields, or clicking Gravar, runs Teste_Erro_FrmMovI(999), reads the global
' ERRO, and calls EvitaDUP_FrmMovI_GravaMov unless ERRO is "E". Two check boxes work as a pair and
' decide whether the next employee is picked from a multi-select list or a single-employee form.
' All data passes through shared globals: mParaForm slots, the ELop counter with Opcao1 tags,
' Timer1x/wwTimer1x hints, and the Texto_NumeroTotal result in CampoNumero.
Imports VB = Microsoft.VisualBasic

Public Class FrmMovI

    ''' <summary>
    ''' Keeps exactly one of the pair checked. Checking this box unchecks RegSel, and RegSel's
    ''' handler then sets this box to True. It is already True, so no further event fires and the
    ''' handlers do not loop.
    ''' </summary>
    Private Sub chkMov_Chamar1a1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMov_Chamar1a1.CheckedChanged

        If chkMov_Chamar1a1.CheckState = CheckState.Checked Then
            ChkMov_Chamar_RegSel.Checked = False
        Else
            ChkMov_Chamar_RegSel.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Mirror of chkMov_Chamar1a1_CheckedChanged, so the two boxes always hold opposite states.
    ''' </summary>
    Private Sub ChkMov_Chamar_RegSel_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkMov_Chamar_RegSel.CheckedChanged

        If ChkMov_Chamar_RegSel.CheckState = CheckState.Checked Then
            chkMov_Chamar1a1.Checked = False
        Else
            chkMov_Chamar1a1.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Checking fills the list-form slots and sets w1S before opening the list. The first
    ''' LOAD_FrmLIST call sees whatever mParaForm(20) already held, and only the second call sees
    ''' "MOV_COMPLEMENTO". Unchecking only clears the label.
    ''' </summary>
    Private Sub chkComplemento_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkComplemento.CheckedChanged

        If chkComplemento.CheckState = CheckState.Checked Then
            TabTab = 8
            mParaForm(1) = "*"
            mParaForm(2) = "*"
            mParaForm(3) = "120"
            mParaForm(4) = "300"
            mParaForm(11) = "Lannelor - Selecionar Complemento de Verba"
            mParaForm(12) = "Complemento de Verba"
            mParaForm(41) = "LISTSELE"
            mParaForm(80) = ""
            mParaForm(82) = "1" 'DBCLick
            mParaForm(83) = "1"
            w1S = "999999"
            LOAD_FrmLIST()
            'Aqui - como quando escolher uma verba ...
            mParaForm(20) = "MOV_COMPLEMENTO"
            LOAD_FrmLIST()
        Else
            lblMOV_Complemento.Text = ""
        End If

    End Sub


    Private Sub chkMov_VerbaFixa_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMov_VerbaFixa.CheckedChanged

        ' Expects xRow_Verba to hold a row with a UNIDADE column. "V" sends focus to the value
        ' box, and any other unit sends it to quantity.
        If xRow_Verba.Item("UNIDADE") = "V" Then
            txtMOV_VALOR.Focus()
        Else
            txtMOV_QTD.Focus()
        End If

    End Sub

    Private Sub cmdOutro_Lote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOutro_Lote.Click

        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "120"
        mParaForm(4) = "300"
        mParaForm(11) = "Numero do Lote do Movimento"
        ' Slot 101 gets a copy of the title in slot 11 before the text form is configured.
        mParaForm(101) = mParaForm(11)
        mParaForm(20) = "CAMPO1"
        ' ELop is incremented before the tag is stored, so the tag lands in the next Opcao1 slot.
        ELop += 1S : Opcao1(ELop) = "FRMMOVI_LOTE"
        Configura_FrmTexto(0)

    End Sub

    Private Sub cmdOutro_REG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOutro_REG.Click

        lblMov_Mensagem.Text = ""
        lblMov_Mensagem.Visible = False
        ELop += 1S : Opcao1(ELop) = "FRMMOVI_OUTRO_REG"
        ' The list path resets the filter slots 201–219, unchecks and locks the dismissal filter,
        ' and fills the list before showing it. Configura_FrmRegSel runs last, after focus is on
        ' ListRegs.
        If ChkMov_Chamar_RegSel.CheckState = CheckState.Checked Then
            FrmRegSel_Original()
            FrmRegSelx.lblRegSel_Operacao.Text = "Seleção de Funcionários:  para INFORMAR MOVIMENTO para esta FOLHA"
            FrmRegSel_Altera = 1S
            mParaForm(201) = ""
            mParaForm(202) = ""
            mParaForm(203) = ""
            mParaForm(204) = ""
            mParaForm(205) = ""
            mParaForm(211) = ""
            mParaForm(212) = ""
            mParaForm(213) = ""
            mParaForm(215) = ""
            mParaForm(216) = ""
            mParaForm(217) = ""
            mParaForm(218) = ""
            mParaForm(219) = ""
            FrmRegSelx.chkSit_Demitidos.Checked = False
            FrmRegSelx.GB_Situacao.Enabled = False
            Preenche_FrmRegSel()
            FrmRegSelx.Show()
            FrmRegSelx.ListRegs.Focus()
            Configura_FrmRegSel()
        Else
            ' Slot 151 is set to "S" before the single-employee form is loaded.
            mParaForm(151) = "S"
            LOAD_FrmFun1()
            FrmFun1x.lblMotivo.Text = "Escolher FUNCIONÁRIO para INFORMAR MOVIMENTO para está FOLHA"
            FrmFun1x.Show()
            FrmFun1x.TxtRegistro.Focus()
        End If

    End Sub

    Private Sub cmdOutra_Verba_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOutra_Verba.Click

        lblMov_Mensagem.Text = ""
        lblMov_Mensagem.Visible = False

        FrmVerba0x.Show()
        FrmVerba0x.TxtVerba.Focus()

    End Sub

    Private Sub txtMOV_QTD_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMOV_QTD.GotFocus

        txtMOV_QTD.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Informar a Quantidade"
        LocalHelp = "3-1-001"
        ' CampoNumero holds the reformatted number. The box text is replaced only when its Val is
        ' above zero, so empty or zero input keeps its original text.
        Texto_NumeroTotal(txtMOV_QTD.Text)
        w1 = Val(CampoNumero)
        If w1 > 0 Then
            txtMOV_QTD.Text = CampoNumero
        End If

    End Sub

    Private Sub txtMOV_QTD_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMOV_QTD.KeyPress

        ' Escape is deliberately a no-op, and other keys type normally. Only Enter (Chr 13)
        ' validates and saves.
        If e.KeyChar = Chr(Keys.Escape) Then
        ElseIf e.KeyChar = Chr(13) Then
            Texto_NumeroTotal(txtMOV_QTD.Text)
            ' Setting w1 from the reformatted quantity before validation makes Teste_Erro_FrmMovI
            ' see the current entry.
            w1 = Val(CampoNumero)
            Teste_Erro_FrmMovI(999)
            If ERRO <> "E" Then
                EvitaDUP_FrmMovI_GravaMov()
            End If
        End If

    End Sub

    Private Sub txtMOV_QTD_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMOV_QTD.LostFocus
        ' The gray background marks the box as no longer active, pairing with the white set on
        ' focus.
        txtMOV_QTD.BackColor = Color.Gainsboro
    End Sub


    Private Sub txtMOV_VALOR_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMOV_VALOR.GotFocus

        txtMOV_VALOR.BackColor = Color.White
        ' Same reformatting rule as the quantity box, but it runs before the hint timer is set.
        Texto_NumeroTotal(txtMOV_VALOR.Text)
        w1 = Val(CampoNumero)
        If w1 > 0 Then
            txtMOV_VALOR.Text = CampoNumero
        End If
        Timer1x = 1
        wwTimer1x = "Informar o Valor (Apenas Números - NÂO precisa usar ponto nem vírgula"
        LocalHelp = "3-1-002"

    End Sub

    Private Sub txtMOV_VALOR_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMOV_VALOR.KeyPress

        If e.KeyChar = Chr(Keys.Escape) Then
        ElseIf e.KeyChar = Chr(13) Then
            ' Same validate-then-save path as the quantity box, using the value field's number in
            ' w1.
            Texto_NumeroTotal(txtMOV_VALOR.Text)
            w1 = Val(CampoNumero)
            Teste_Erro_FrmMovI(999)
            If ERRO <> "E" Then
                EvitaDUP_FrmMovI_GravaMov()
            End If
        End If

    End Sub

    Private Sub txtMOV_VALOR_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMOV_VALOR.LostFocus
        txtMOV_VALOR.BackColor = Color.Gainsboro
    End Sub

    Private Sub cmdLimpar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Limpa_FrmMovI()
        SendKeys.Send("{ENTER}")
    End Sub

    Private Sub cmdGravar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGravar.Click

        ' Applies the same ERRO gate as the Enter keys, so a click cannot save what Enter would
        ' reject.
        Teste_Erro_FrmMovI(999)
        If ERRO <> "E" Then
            EvitaDUP_FrmMovI_GravaMov()
        End If

    End Sub

    Private Sub cmdVoltar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVoltar.Click

        ' The form is cleared before hiding, so it reopens empty.
        Limpa_FrmMovI()
        FrmMovIx.Hide()
        Load_Frm200()
        Frm200x.Show()
        Frm200x.Focus()

    End Sub

    Private Sub txtMov_Dias_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMov_Dias.GotFocus

        txtMov_Dias.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Informar a Quantidade de DIAS"

    End Sub

    Private Sub txtMov_Dias_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMov_Dias.KeyPress

        If e.KeyChar = Chr(Keys.Escape) Then
        ElseIf e.KeyChar = Chr(13) Then
            ' Uses Texto_Numero rather than Texto_NumeroTotal and does not assign w1 before
            ' validating.
            Texto_Numero(txtMov_Dias.Text)
            Teste_Erro_FrmMovI(999)
            If ERRO <> "E" Then
                EvitaDUP_FrmMovI_GravaMov()
            End If
        End If

    End Sub

    Private Sub txtMov_Dias_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMov_Dias.LostFocus

        txtMov_Dias.BackColor = Color.Gainsboro

    End Sub

    Private Sub chkAdiantamento_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAdiantamento.CheckedChanged

        ' Toggling in either direction moves focus to the value box.
        txtMOV_VALOR.Focus()

    End Sub
End Class
