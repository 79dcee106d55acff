' Runs a data-entry form for a company's INSS settings: an FPAS code, a chain of percentage boxes,
' a GPS payment code, a risk value and an FAP factor. Each numeric box follows one pattern.
' GotFocus turns it white, sets the shared LocalHelp, Timer1x and wwTimer1x state, and passes any
' existing text through Texto_Numero so it is edited as plain digits. LostFocus turns it gray and
' rebuilds the text through PONTUA and wwsNew(1). Enter moves focus forward and Escape moves it
' back, so the LostFocus of the box being left is what formats its value; chkAlterar gates the
' percentage boxes, and two return buttons hand control back to FrmEmpx.
Imports VB = Microsoft.VisualBasic

Public Class FrmEmpINSS2

    Private Sub txtCodigoFPAS_GotFocus(sender As Object, e As EventArgs) Handles txtCodigoFPAS.GotFocus
        ' Every GotFocus handler in this form sets this same LocalHelp value, so it does not vary
        ' between boxes.
        LocalHelp = "9-9-9-999"
        ' White on entry and Gainsboro on exit mark the active box; every box in the form pairs
        ' the two colors this way.
        txtCodigoFPAS.BackColor = Color.White
        ' Timer1x and wwTimer1x are shared state that each GotFocus here rewrites, so the prompt
        ' always belongs to whichever box last gained focus; no LostFocus clears them.
        Timer1x = 1
        wwTimer1x = "Código FPAS desta Empresa"
        lblINSS2_Mensagem.Visible = True
        lblINSS2_Mensagem.Text = "Código FPAS desta Empresa:  Consulte no Link Abaixo"
    End Sub
    Private Sub txtCodigoFPAS_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCodigoFPAS.KeyPress
        ' Escape is ignored because this is the first box of the chain.
        If e.KeyChar = Chr(27) Then
        ElseIf e.KeyChar = Chr(13) Then
            ' Runs the same routine that LostFocus runs. Because the Focus call below fires
            ' LostFocus, the routine runs a second time on Enter.
            EvitaDUP_FrmEmpINSS2_txtCodigoFPAS_Enter_LostFocus()
            ' When chkSimples on FrmEmpDadosIniciaisx is checked, Enter skips PerFPAS, every
            ' percentage box and CodPag, and goes straight to Risco.
            If FrmEmpDadosIniciaisx.chkSimples.Checked = True Then
                txtRisco.Focus()
            Else
                If chkAlterar.Checked = True Then
                    txtPerFPAS.Focus()
                Else
                    txtCodPag.Focus()
                End If
            End If

        End If
    End Sub
    Private Sub txtCodigoFPAS_LostFocus(sender As Object, e As EventArgs) Handles txtCodigoFPAS.LostFocus
        txtCodigoFPAS.BackColor = Color.Gainsboro
        ' Running the routine here covers exits by mouse or Tab as well, where the Enter branch
        ' never runs.
        EvitaDUP_FrmEmpINSS2_txtCodigoFPAS_Enter_LostFocus()
        lblINSS2_Mensagem.Visible = False
    End Sub

    ''' <summary>
    ''' Round trip shared by every percentage box. The prompt asks for 2000 to mean 20.00%, so
    ''' LostFocus passes CLng(Val("2000")) = 2000 with 2 places to PONTUA and shows wwsNew(1). The
    ''' next GotFocus hands that text to Texto_Numero and shows CampoNumero for editing.
    ''' </summary>
    Private Sub txtPerFPAS_GotFocus(sender As Object, e As EventArgs) Handles txtPerFPAS.GotFocus
        LocalHelp = "9-9-9-999"
        If RTrim(txtPerFPAS.Text) <> "" Then
            Texto_Numero(RTrim(txtPerFPAS.Text))
            txtPerFPAS.Text = CampoNumero
        End If
        txtPerFPAS.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "% do FPAS (Padrão = 20.00%)  Digite: 2000"
    End Sub

    Private Sub txtPerFPAS_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPerFPAS.KeyPress
        If e.KeyChar = Chr(27) Then
            txtCodigoFPAS.Focus()
        ElseIf e.KeyChar = Chr(13) Then
            ' The test is on the exact text, which at this point is the digit form left by
            ' GotFocus. With "868" the FAP, CodPag and Risco boxes are disabled and focus stays
            ' here, since no Focus call runs. Any other value, empty included, re-enables the
            ' three boxes and moves to CodPag, so Enter from here never reaches SALEDU.
            If txtPerFPAS.Text = "868" Then
                ' These lines act through the FrmEmpINSS2x reference, not Me, so they change
                ' whichever instance that variable holds.
                FrmEmpINSS2x.txtFAP.Enabled = False
                FrmEmpINSS2x.txtCodPag.Enabled = False
                FrmEmpINSS2x.txtRisco.Enabled = False
            Else
                txtCodPag.Focus()
                FrmEmpINSS2x.txtFAP.Enabled = True
                FrmEmpINSS2x.txtCodPag.Enabled = True
                FrmEmpINSS2x.txtRisco.Enabled = True
            End If
        End If
    End Sub

    Private Sub txtPerFPAS_LostFocus(sender As Object, e As EventArgs) Handles txtPerFPAS.LostFocus
        If RTrim(txtPerFPAS.Text) <> "" Then
            ' Val reads leading digits and stops at the first character it cannot take as part of
            ' a number, so "20,00" yields 20, not 2000. CLng then rounds any fraction to the
            ' nearest whole number, ties to even. Digits beyond the Long range make CLng throw
            ' OverflowException. A blank box is left blank rather than becoming zero.
            PONTUA(CLng(Val(RTrim(txtPerFPAS.Text))), 2)
            txtPerFPAS.Text = wwsNew(1)
        End If
        txtPerFPAS.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtPerSALEDU_GotFocus(sender As Object, e As EventArgs) Handles txtPerSALEDU.GotFocus
        LocalHelp = "9-9-9-999"
        If RTrim(txtPerSALEDU.Text) <> "" Then
            Texto_Numero(RTrim(txtPerSALEDU.Text))
            txtPerSALEDU.Text = CampoNumero
        End If
        txtPerSALEDU.BackColor = Color.White
        Timer1x = 1
        ' The prompt asks for two implied decimals, so typing 250 stands for 2,50.
        wwTimer1x = "% do Salário Educação - Digite com 2 decimais sem usar vírgulas nem pontos"
    End Sub


    ''' <summary>
    ''' SALEDU starts the Enter chain SALEDU, INCRA, SENAI, SESI, SENAC, SESC, SEBRAE, DPC, FAER,
    ''' SENAR, SEST, SENAT, SESCO, CodPag. Escape walks it back, and from here it returns to
    ''' PerFPAS.
    ''' </summary>
    Private Sub txtPerSALEDU_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPerSALEDU.KeyPress
        If e.KeyChar = Chr(27) Then
            txtPerFPAS.Focus()
        ElseIf e.KeyChar = Chr(13) Then
            txtPerINCRA.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Formatting happens only on exit. Enter just moves focus and leaves the work to this handler.
    ''' </summary>
    Private Sub txtPerSALEDU_LostFocus(sender As Object, e As EventArgs) Handles txtPerSALEDU.LostFocus
        If RTrim(txtPerSALEDU.Text) <> "" Then
            PONTUA(CLng(Val(RTrim(txtPerSALEDU.Text))), 2)
            txtPerSALEDU.Text = wwsNew(1)
        End If
        txtPerSALEDU.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtPerINCRA_GotFocus(sender As Object, e As EventArgs) Handles txtPerINCRA.GotFocus
        LocalHelp = "9-9-9-999"
        ' The blank guard keeps an empty box empty instead of writing whatever Texto_Numero leaves
        ' in CampoNumero for blank input.
        If RTrim(txtPerINCRA.Text) <> "" Then
            Texto_Numero(RTrim(txtPerINCRA.Text))
            txtPerINCRA.Text = CampoNumero
        End If
        txtPerINCRA.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "% do INCRA - Digite com 2 decimais sem usar vírgulas nem pontos"
    End Sub
    ''' <summary>
    ''' Escape steps one box back in the same order that Enter steps forward, so both handlers must
    ''' change together when a box is added or moved.
    ''' </summary>
    Private Sub txtPerINCRA_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPerINCRA.KeyPress
        If e.KeyChar = Chr(27) Then
            txtPerSALEDU.Focus()
        ElseIf e.KeyChar = Chr(13) Then
            txtPerSENAI.Focus()
        End If
    End Sub

    Private Sub txtPerINCRA_LostFocus(sender As Object, e As EventArgs) Handles txtPerINCRA.LostFocus
        If RTrim(txtPerINCRA.Text) <> "" Then
            ' Escape also moves focus, so a value typed and then left with Escape is formatted
            ' here just the same.
            PONTUA(CLng(Val(RTrim(txtPerINCRA.Text))), 2)
            txtPerINCRA.Text = wwsNew(1)
        End If
        txtPerINCRA.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtPerSENAI_GotFocus(sender As Object, e As EventArgs) Handles txtPerSENAI.GotFocus
        LocalHelp = "9-9-9-999"
        If RTrim(txtPerSENAI.Text) <> "" Then
            Texto_Numero(RTrim(txtPerSENAI.Text))
            txtPerSENAI.Text = CampoNumero
        End If
        txtPerSENAI.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "% do SENAI - Digite com 2 decimais sem usar vírgulas nem pontos"
    End Sub
    Private Sub txtPerSENAI_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPerSENAI.KeyPress
        If e.KeyChar = Chr(27) Then
            txtPerINCRA.Focus()
        ElseIf e.KeyChar = Chr(13) Then
            txtPerSESI.Focus()
        End If
    End Sub

    Private Sub txtPerSENAI_LostFocus(sender As Object, e As EventArgs) Handles txtPerSENAI.LostFocus
        If RTrim(txtPerSENAI.Text) <> "" Then
            ' wwsNew(1) is shared output of PONTUA, so it has to be read straight after the call,
            ' before another box formats.
            PONTUA(CLng(Val(RTrim(txtPerSENAI.Text))), 2)
            txtPerSENAI.Text = wwsNew(1)
        End If
        txtPerSENAI.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtPerSESI_GotFocus(sender As Object, e As EventArgs) Handles txtPerSESI.GotFocus
        LocalHelp = "9-9-9-999"
        If RTrim(txtPerSESI.Text) <> "" Then
            Texto_Numero(RTrim(txtPerSESI.Text))
            txtPerSESI.Text = CampoNumero
        End If
        txtPerSESI.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "% do SESI - Digite com 2 decimais sem usar vírgulas nem pontos"
    End Sub

    Private Sub txtPerSESI_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPerSESI.KeyPress
        If e.KeyChar = Chr(27) Then
            txtPerSENAI.Focus()
        ElseIf e.KeyChar = Chr(13) Then
            txtPerSENAC.Focus()
        End If
    End Sub

    Private Sub txtPerSESI_LostFocus(sender As Object, e As EventArgs) Handles txtPerSESI.LostFocus
        If RTrim(txtPerSESI.Text) <> "" Then
            ' CLng(Val(...)) turns non-numeric text such as "abc" into 0, so PONTUA receives zero
            ' rather than an error.
            PONTUA(CLng(Val(RTrim(txtPerSESI.Text))), 2)
            txtPerSESI.Text = wwsNew(1)
        End If
        txtPerSESI.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtPerSENAC_GotFocus(sender As Object, e As EventArgs) Handles txtPerSENAC.GotFocus
        LocalHelp = "9-9-9-999"
        If RTrim(txtPerSENAC.Text) <> "" Then
            Texto_Numero(RTrim(txtPerSENAC.Text))
            txtPerSENAC.Text = CampoNumero
        End If
        txtPerSENAC.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "% do SENAC - Digite com 2 decimais sem usar vírgulas nem pontos"
    End Sub

    Private Sub txtPerSENAC_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPerSENAC.KeyPress
        If e.KeyChar = Chr(27) Then
            txtPerSESI.Focus()
        ElseIf e.KeyChar = Chr(13) Then
            txtPerSESC.Focus()
        End If
    End Sub

    Private Sub txtPerSENAC_LostFocus(sender As Object, e As EventArgs) Handles txtPerSENAC.LostFocus
        If RTrim(txtPerSENAC.Text) <> "" Then
            ' PONTUA gets the whole typed number and the count of decimal places. Here it is 2,
            ' the same as every percentage box; only FAP differs.
            PONTUA(CLng(Val(RTrim(txtPerSENAC.Text))), 2)
            txtPerSENAC.Text = wwsNew(1)
        End If
        txtPerSENAC.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtPerSESC_GotFocus(sender As Object, e As EventArgs) Handles txtPerSESC.GotFocus
        LocalHelp = "9-9-9-999"
        If RTrim(txtPerSESC.Text) <> "" Then
            Texto_Numero(RTrim(txtPerSESC.Text))
            txtPerSESC.Text = CampoNumero
        End If
        txtPerSESC.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "% do SESC - Digite com 2 decimais sem usar vírgulas nem pontos"
    End Sub
    Private Sub txtPerSESC_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPerSESC.KeyPress
        If e.KeyChar = Chr(27) Then
            txtPerSENAC.Focus()
        ElseIf e.KeyChar = Chr(13) Then
            txtPerSEBRAE.Focus()
        End If
    End Sub

    Private Sub txtPerSESC_LostFocus(sender As Object, e As EventArgs) Handles txtPerSESC.LostFocus
        If RTrim(txtPerSESC.Text) <> "" Then
            PONTUA(CLng(Val(RTrim(txtPerSESC.Text))), 2)
            txtPerSESC.Text = wwsNew(1)
        End If
        txtPerSESC.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtPerSEBRAE_GotFocus(sender As Object, e As EventArgs) Handles txtPerSEBRAE.GotFocus
        LocalHelp = "9-9-9-999"
        If RTrim(txtPerSEBRAE.Text) <> "" Then
            Texto_Numero(RTrim(txtPerSEBRAE.Text))
            txtPerSEBRAE.Text = CampoNumero
        End If
        txtPerSEBRAE.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "% do SEBRAE - Digite com 2 decimais sem usar vírgulas nem pontos"
    End Sub

    Private Sub txtPerSEBRAE_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPerSEBRAE.KeyPress
        If e.KeyChar = Chr(27) Then
            txtPerSESC.Focus()
        ElseIf e.KeyChar = Chr(13) Then
            txtPerDPC.Focus()
        End If
    End Sub

    Private Sub txtPerSEBRAE_LostFocus(sender As Object, e As EventArgs) Handles txtPerSEBRAE.LostFocus
        If RTrim(txtPerSEBRAE.Text) <> "" Then
            ' With two implied decimals, typing 150 gives CLng(Val("150")) = 150, passed with 2
            ' places, which the prompt's scale reads as 1,50.
            PONTUA(CLng(Val(RTrim(txtPerSEBRAE.Text))), 2)
            txtPerSEBRAE.Text = wwsNew(1)
        End If
        txtPerSEBRAE.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtPerDPC_GotFocus(sender As Object, e As EventArgs) Handles txtPerDPC.GotFocus
        LocalHelp = "9-9-9-999"
        If RTrim(txtPerDPC.Text) <> "" Then
            Texto_Numero(RTrim(txtPerDPC.Text))
            txtPerDPC.Text = CampoNumero
        End If
        txtPerDPC.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "% do DPC - Digite com 2 decimais sem usar vírgulas nem pontos"
    End Sub
    Private Sub txtPerDPC_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPerDPC.KeyPress
        If e.KeyChar = Chr(27) Then
            txtPerSEBRAE.Focus()
        ElseIf e.KeyChar = Chr(13) Then
            txtPerFAER.Focus()
        End If
    End Sub

    Private Sub txtPerDPC_LostFocus(sender As Object, e As EventArgs) Handles txtPerDPC.LostFocus
        If RTrim(txtPerDPC.Text) <> "" Then
            ' A typed point is read by Val as a decimal point, so "1.5" becomes 1.5, which CLng
            ' rounds to 2. That value is 2 units on the implied scale, not 150.
            PONTUA(CLng(Val(RTrim(txtPerDPC.Text))), 2)
            txtPerDPC.Text = wwsNew(1)
        End If
        txtPerDPC.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtPerFAER_GotFocus(sender As Object, e As EventArgs) Handles txtPerFAER.GotFocus
        LocalHelp = "9-9-9-999"
        If RTrim(txtPerFAER.Text) <> "" Then
            Texto_Numero(RTrim(txtPerFAER.Text))
            txtPerFAER.Text = CampoNumero
        End If
        txtPerFAER.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "% do FAER - Digite com 2 decimais sem usar vírgulas nem pontos"
    End Sub
    Private Sub txtPerFAER_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPerFAER.KeyPress
        If e.KeyChar = Chr(27) Then
            txtPerDPC.Focus()
        ElseIf e.KeyChar = Chr(13) Then
            txtPerSENAR.Focus()
        End If
    End Sub

    Private Sub txtPerFAER_LostFocus(sender As Object, e As EventArgs) Handles txtPerFAER.LostFocus
        If RTrim(txtPerFAER.Text) <> "" Then
            ' Same conversion as every percentage box. The raw text, not CampoNumero, goes to Val
            ' here.
            PONTUA(CLng(Val(RTrim(txtPerFAER.Text))), 2)
            txtPerFAER.Text = wwsNew(1)
        End If
        txtPerFAER.BackColor = Color.Gainsboro
    End Sub

    ''' <summary>
    ''' Like the other percentage boxes, this one sets Timer1x and wwTimer1x with its own prompt.
    ''' </summary>
    Private Sub txtPerSENAR_GotFocus(sender As Object, e As EventArgs) Handles txtPerSENAR.GotFocus
        LocalHelp = "9-9-9-999"
        If RTrim(txtPerSENAR.Text) <> "" Then
            Texto_Numero(RTrim(txtPerSENAR.Text))
            txtPerSENAR.Text = CampoNumero
        End If
        txtPerSENAR.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "% do SENAR - Digite com 2 decimais sem usar vírgulas nem pontos"
    End Sub
    Private Sub txtPerSENAR_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPerSENAR.KeyPress
        If e.KeyChar = Chr(27) Then
            txtPerFAER.Focus()
        ElseIf e.KeyChar = Chr(13) Then
            txtPerSEST.Focus()
        End If
    End Sub

    Private Sub txtPerSENAR_LostFocus(sender As Object, e As EventArgs) Handles txtPerSENAR.LostFocus
        If RTrim(txtPerSENAR.Text) <> "" Then
            PONTUA(CLng(Val(RTrim(txtPerSENAR.Text))), 2)
            txtPerSENAR.Text = wwsNew(1)
        End If
        txtPerSENAR.BackColor = Color.Gainsboro
    End Sub
    Private Sub txtPerSEST_GotFocus(sender As Object, e As EventArgs) Handles txtPerSEST.GotFocus
        LocalHelp = "9-9-9-999"
        If RTrim(txtPerSEST.Text) <> "" Then
            Texto_Numero(RTrim(txtPerSEST.Text))
            txtPerSEST.Text = CampoNumero
        End If
        txtPerSEST.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "% do SEST - Digite com 2 decimais sem usar vírgulas nem pontos"
    End Sub

    Private Sub txtPerSEST_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPerSEST.KeyPress
        If e.KeyChar = Chr(27) Then
            txtPerSENAR.Focus()
        ElseIf e.KeyChar = Chr(13) Then
            txtPerSENAT.Focus()
        End If
    End Sub

    Private Sub txtPerSEST_LostFocus(sender As Object, e As EventArgs) Handles txtPerSEST.LostFocus
        If RTrim(txtPerSEST.Text) <> "" Then
            ' If the exit-time text still holds PONTUA's own decimal form, Val stops at whichever
            ' separator it does not read as numeric, so the number may shrink.
            PONTUA(CLng(Val(RTrim(txtPerSEST.Text))), 2)
            txtPerSEST.Text = wwsNew(1)
        End If
        txtPerSEST.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtPerSENAT_GotFocus(sender As Object, e As EventArgs) Handles txtPerSENAT.GotFocus
        LocalHelp = "9-9-9-999"
        If RTrim(txtPerSENAT.Text) <> "" Then
            Texto_Numero(RTrim(txtPerSENAT.Text))
            txtPerSENAT.Text = CampoNumero
        End If
        Timer1x = 1
        wwTimer1x = "% do SENAT - Digite com 2 decimais sem usar vírgulas nem pontos"
        txtPerSENAT.BackColor = Color.White
    End Sub

    Private Sub txtPerSENAT_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPerSENAT.KeyPress
        If e.KeyChar = Chr(27) Then
            txtPerSEST.Focus()
        ElseIf e.KeyChar = Chr(13) Then
            txtPerSESCO.Focus()
        End If
    End Sub

    Private Sub txtPerSENAT_LostFocus(sender As Object, e As EventArgs) Handles txtPerSENAT.LostFocus
        If RTrim(txtPerSENAT.Text) <> "" Then
            ' Same exit formatting. SENAT is the last box before SESCO in both directions.
            PONTUA(CLng(Val(RTrim(txtPerSENAT.Text))), 2)
            txtPerSENAT.Text = wwsNew(1)
        End If
        txtPerSENAT.BackColor = Color.Gainsboro
    End Sub
    Private Sub txtCodPag_GotFocus(sender As Object, e As EventArgs) Handles txtCodPag.GotFocus
        LocalHelp = "9-9-9-999"
        ' Texto_Numero runs on entry here as well, but LostFocus does no PONTUA pass, so the code
        ' keeps whatever form Texto_Numero gives it.
        If RTrim(txtCodPag.Text) <> "" Then
            Texto_Numero(RTrim(txtCodPag.Text))
            txtCodPag.Text = CampoNumero
        End If
        Timer1x = 1
        wwTimer1x = "Código Pagamento da GPS"
        lblINSS2_Mensagem.Visible = True
        lblINSS2_Mensagem.Text = "Código de Pagamento na GPS"
        txtCodPag.BackColor = Color.White
    End Sub

    Private Sub txtCodPag_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCodPag.KeyPress
        ' Escape from CodPag jumps back to CodigoFPAS, skipping PerFPAS and the percentage boxes.
        ' This mirrors the Enter path from CodigoFPAS when chkAlterar is clear.
        If e.KeyChar = Chr(27) Then
            txtCodigoFPAS.Focus()
        ElseIf e.KeyChar = Chr(13) Then
            txtRisco.Focus()
        End If
    End Sub

    Private Sub txtCodPag_LostFocus(sender As Object, e As EventArgs) Handles txtCodPag.LostFocus
        ' The message label stays visible after this exit. Risco, next in the Enter chain,
        ' rewrites it on entry.
        txtCodPag.BackColor = Color.Gainsboro
    End Sub
    Private Sub txtRisco_GotFocus(sender As Object, e As EventArgs) Handles txtRisco.GotFocus
        LocalHelp = "9-9-9-999"
        If RTrim(txtRisco.Text) <> "" Then
            Texto_Numero(RTrim(txtRisco.Text))
            txtRisco.Text = CampoNumero
        End If
        Timer1x = 1
        wwTimer1x = "RISCO - Valores Válidos:  1  2  3"
        lblINSS2_Mensagem.Visible = True
        ' The prompt is copied into the label, so both show the allowed values 1, 2 and 3.
        lblINSS2_Mensagem.Text = wwTimer1x
        txtRisco.BackColor = Color.White
    End Sub
    Private Sub txtRisco_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtRisco.KeyPress
        If e.KeyChar = Chr(27) Then
            txtCodPag.Focus()
        ElseIf e.KeyChar = Chr(13) Then
            txtFAP.Focus()
        End If
    End Sub

    Private Sub txtRisco_LostFocus(sender As Object, e As EventArgs) Handles txtRisco.LostFocus
        ' Risco is not reformatted on exit; only the label is hidden and the color reset.
        lblINSS2_Mensagem.Visible = False
        txtRisco.BackColor = Color.Gainsboro
    End Sub
    Private Sub txtFAP_GotFocus(sender As Object, e As EventArgs) Handles txtFAP.GotFocus
        LocalHelp = "9-9-9-999"
        If RTrim(txtFAP.Text) <> "" Then
            Texto_Numero(RTrim(txtFAP.Text))
            txtFAP.Text = CampoNumero
        End If
        Timer1x = 1
        ' The range here has four decimals, matching the 4 passed to PONTUA in LostFocus.
        wwTimer1x = "Fator Previdenciário:  Variação de 0,5000 até 2,0000.  CADA EMPRESA TEM SEU FAP"
        lblINSS2_Mensagem.Visible = True
        lblINSS2_Mensagem.Text = wwTimer1x
        txtFAP.BackColor = Color.White
    End Sub

    Private Sub txtFAP_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFAP.KeyPress
        If e.KeyChar = Chr(27) Then
            txtRisco.Focus()
        ElseIf e.KeyChar = Chr(13) Then
        End If
    End Sub

    Private Sub txtFAP_LostFocus(sender As Object, e As EventArgs) Handles txtFAP.LostFocus
        If RTrim(txtFAP.Text) <> "" Then
            ' Unlike the percentage boxes, the text goes through Texto_Numero before Val, and
            ' without RTrim, so Val reads CampoNumero. Typing 10000 passes 10000 with 4 places,
            ' which reads as 1,0000 on the prompt's scale.
            Texto_Numero(txtFAP.Text)
            PONTUA(CLng(Val(CampoNumero)), 4)
            txtFAP.Text = wwsNew(1)
        End If
        lblINSS2_Mensagem.Visible = False
        txtFAP.BackColor = Color.Gainsboro
    End Sub

    ''' <summary>
    ''' Checked enables CodigoFPAS, PerFPAS and the thirteen other percentage boxes. Unchecked
    ''' disables PerFPAS and those thirteen but leaves CodigoFPAS enabled.
    ''' </summary>
    Private Sub chkAlterar_CheckedChanged(sender As Object, e As EventArgs) Handles chkAlterar.CheckedChanged
        If chkAlterar.Checked = True Then
            txtCodigoFPAS.Enabled = True
            txtPerFPAS.Enabled = True
            txtPerSALEDU.Enabled = True
            txtPerINCRA.Enabled = True
            txtPerSENAI.Enabled = True
            txtPerSESI.Enabled = True
            txtPerSENAC.Enabled = True
            txtPerSESC.Enabled = True
            txtPerSEBRAE.Enabled = True
            txtPerDPC.Enabled = True
            txtPerFAER.Enabled = True
            txtPerSENAR.Enabled = True
            txtPerSEST.Enabled = True
            txtPerSENAT.Enabled = True
            txtPerSESCO.Enabled = True
            ' Focus lands on SALEDU, not PerFPAS. PerFPAS is reached from CodigoFPAS by Enter
            ' while this box is checked.
            txtPerSALEDU.Focus()
        ElseIf chkAlterar.Checked = False Then
            ' CodigoFPAS stays enabled in both branches, so moving focus there first puts the user
            ' on an editable box before the others are disabled.
            txtCodigoFPAS.Focus()
            txtPerFPAS.Enabled = False
            txtPerSALEDU.Enabled = False
            txtPerINCRA.Enabled = False
            txtPerSENAI.Enabled = False
            txtPerSESI.Enabled = False
            txtPerSENAC.Enabled = False
            txtPerSESC.Enabled = False
            txtPerSEBRAE.Enabled = False
            txtPerDPC.Enabled = False
            txtPerFAER.Enabled = False
            txtPerSENAR.Enabled = False
            txtPerSEST.Enabled = False
            txtPerSENAT.Enabled = False
            txtPerSESCO.Enabled = False
        End If

    End Sub

    Private Sub cmdVoltar_Click(sender As Object, e As EventArgs) Handles cmdVoltar.Click
        ' Return without any check. Preenche_FrmEmp_ListINSS runs while this form's values are in
        ' place. The form is then hidden, not closed, so its values remain for the next time it is
        ' shown.
        Preenche_FrmEmp_ListINSS()
        FrmEmpINSS2x.Hide()
        FrmEmpx.Enabled = True
        FrmEmpx.cmdGravar.Visible = True
        FrmEmpx.Show()
        FrmEmpx.Focus()
    End Sub

    Private Sub cmdVoltarcomTeste_Click(sender As Object, e As EventArgs) Handles cmdVoltarcomTeste.Click
        ' The shared ERRO flag is read right after this call. When it equals "E" the handler
        ' returns, leaving this form open and FrmEmpx untouched.
        Teste_Erro_FrmEmpINSS2(999)
        If ERRO = "E" Then
            Return
        End If

        Preenche_FrmEmp_ListINSS()
        FrmEmpINSS2x.Hide()

        FrmEmpx.Enabled = True
        FrmEmpx.cmdGravar.Visible = True
        FrmEmpx.Show()
        FrmEmpx.Focus()

    End Sub


    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        LinkLabel1.LinkVisited = True
        ' The label's own text is started through the shell, so that text must be something the
        ' system can open.
        System.Diagnostics.Process.Start(LinkLabel1.Text)
        ' Focus goes back to the FPAS code box so the code can be typed after looking it up.
        txtCodigoFPAS.Focus()

    End Sub


    ''' <summary>
    ''' GotFocus leaves lblINSS2_Mensagem alone, but LostFocus hides it, clearing a label left
    ''' visible by CodPag or CodigoFPAS.
    ''' </summary>
    Private Sub txtPerSESCO_GotFocus(sender As Object, e As EventArgs) Handles txtPerSESCO.GotFocus
        LocalHelp = "9-9-9-999"
        If RTrim(txtPerSESCO.Text) <> "" Then
            Texto_Numero(RTrim(txtPerSESCO.Text))
            txtPerSESCO.Text = CampoNumero
        End If
        Timer1x = 1
        wwTimer1x = "% do SESCO - Digite com 2 decimais sem usar vírgulas nem pontos"
        txtPerSESCO.BackColor = Color.White
    End Sub

    Private Sub txtPerSESCO_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPerSESCO.KeyPress
        If e.KeyChar = Chr(27) Then
            txtPerSENAT.Focus()
        ElseIf e.KeyChar = Chr(13) Then
            ' SESCO is formatted here on Enter as well as in LostFocus, and here with no blank
            ' check. An empty box becomes PONTUA's zero.
            Texto_Numero(RTrim(txtPerSESCO.Text))
            PONTUA(CLng(Val(CampoNumero)), 2)
            txtPerSESCO.Text = wwsNew(1)
            ' This Focus call fires LostFocus, which, for non-blank text, runs Texto_Numero and
            ' PONTUA again on the text just formatted.
            txtCodPag.Focus()
        End If
    End Sub

    Private Sub txtPerSESCO_LostFocus(sender As Object, e As EventArgs) Handles txtPerSESCO.LostFocus
        If RTrim(txtPerSESCO.Text) <> "" Then
            ' As with FAP, Val reads CampoNumero, not the raw text, so the decimal form left by
            ' the Enter path goes through Texto_Numero before PONTUA sees it.
            Texto_Numero(RTrim(txtPerSESCO.Text))
            PONTUA(CLng(Val(CampoNumero)), 2)
            txtPerSESCO.Text = wwsNew(1)
        End If
        lblINSS2_Mensagem.Visible = False
        txtPerSESCO.BackColor = Color.Gainsboro
    End Sub

End Class
