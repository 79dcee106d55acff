''' <summary>
''' Collects the company's responsible people (start date, the company head, RH, the occupational
''' doctor, the safety engineer and the accountant, with names, CPF and registration numbers) on a
''' keyboard-driven form opened over FrmEmpx. Enter moves focus forward through a fixed chain of
''' text boxes and Escape moves backward, and Escape on the first field hides the form and hands
''' control back to FrmEmpx. A focused box turns white and a box that loses focus turns Gainsboro,
''' while most GotFocus handlers also write shared module state (Timer1x, wwTimer1x, LocalHelp) for
''' the current field. Leaving through cmdVoltar or cmdVoltarcomTeste refreshes FrmEmpx's
''' responsible list and re-enables it, and the second does so only when Teste_Erro_FrmEmpResp does
''' not leave ERRO as "E".
''' </summary>
Public Class FrmEmpResp
    ''' <summary>
    ''' A non-blank date is passed to Texto_Numero and replaced by the CampoNumero it leaves, so the
    ''' user edits that form instead of the one BarraData produced on LostFocus. A blank box stays
    ''' blank. Timer1x and wwTimer1x publish a prompt for this field to shared state.
    ''' </summary>
    Private Sub txtDataInicio_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataInicio.GotFocus
        txtDataInicio.BackColor = Color.White
        If RTrim(txtDataInicio.Text) <> "" Then
            Texto_Numero(txtDataInicio.Text)
            txtDataInicio.Text = CampoNumero
        End If
        Timer1x = 1
        wwTimer1x = "Data em que este quadro de Responsáveis iniciou"
    End Sub
    ''' <summary>
    ''' Escape on the first field leaves the form. It is hidden, not closed, so typed values stay on
    ''' FrmEmpRespx. FrmEmpx is re-enabled before Show and Focus because a disabled form cannot take
    ''' focus. Unlike cmdVoltar, this path neither refreshes FrmEmpx's list nor shows cmdGravar.
    ''' </summary>
    Private Sub txtDataInicio_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataInicio.KeyPress

        If e.KeyChar = Chr(27) Then
            FrmEmpRespx.Hide()
            FrmEmpx.Enabled = True
            FrmEmpx.Show()
            FrmEmpx.Focus()
        ElseIf e.KeyChar = Chr(13) Then
            txtRespEmp_Nome.Focus()
        End If

    End Sub
    ''' <summary>
    ''' Non-blank text is reformatted by BarraData with "N" and replaced by the wd it leaves.
    ''' GotFocus reverses this through Texto_Numero, so the two handlers must change together if the
    ''' stored format changes.
    ''' </summary>
    Private Sub txtDataInicio_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataInicio.LostFocus
        If RTrim(txtDataInicio.Text) <> "" Then
            BarraData(txtDataInicio.Text, "N")
            txtDataInicio.Text = wd
        End If
        txtDataInicio.BackColor = Color.Gainsboro
    End Sub
    ''' <summary>
    ''' This handler sets LocalHelp to the same fixed value as the other name, CPF and registration
    ''' handlers, sets Timer1x to 1 and puts a prompt in wwTimer1x. None of these three is read
    ''' anywhere in this form.
    ''' </summary>
    Private Sub txtRespEmp_Nome_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRespEmp_Nome.GotFocus
        LocalHelp = "9-9-9-999"
        txtRespEmp_Nome.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Nome do Responsável pela Empresa"
    End Sub
    ''' <summary>
    ''' Each CPF box repeats the date's GotFocus step: a non-blank value is swapped for CampoNumero
    ''' after Texto_Numero. No CPF LostFocus reformats the text, so after one visit the box keeps
    ''' the Texto_Numero form.
    ''' </summary>
    Private Sub txtRespEmp_CPF_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRespEmp_CPF.GotFocus
        LocalHelp = "9-9-9-999"
        txtRespEmp_CPF.BackColor = Color.White
        If RTrim(txtRespEmp_CPF.Text) <> "" Then
            Texto_Numero(txtRespEmp_CPF.Text)
            txtRespEmp_CPF.Text = CampoNumero
        End If
        Timer1x = 1
        wwTimer1x = "CPF do Responsável pela Empresa"
    End Sub
    ''' <summary>
    ''' Keyboard order exists only in these KeyPress pairs: Enter focuses the next box and Escape
    ''' the previous one. Inserting a field means updating the handlers of both of its neighbours,
    ''' or the chain skips it or dead-ends.
    ''' </summary>
    Private Sub txtRespEmp_Nome_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRespEmp_Nome.KeyPress

        If e.KeyChar = Chr(27) Then
            txtDataInicio.Focus()
        ElseIf e.KeyChar = Chr(13) Then
            txtRespEmp_CPF.Focus()
        End If

    End Sub

    ''' <summary>
    ''' The RH name box follows the same highlight-and-prompt pattern as the company head's name.
    ''' </summary>
    Private Sub txtRespRH_Nome_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRespRH_Nome.GotFocus
        txtRespRH_Nome.BackColor = Color.White
        LocalHelp = "9-9-9-999"
        Timer1x = 1
        wwTimer1x = "Nome do Responsável pelo RH/Depto Pessoal"
    End Sub
    Private Sub txtRespRH_CPF_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRespRH_CPF.GotFocus
        LocalHelp = "9-9-9-999"
        txtRespRH_CPF.BackColor = Color.White
        If RTrim(txtRespRH_CPF.Text) <> "" Then
            Texto_Numero(txtRespRH_CPF.Text)
            txtRespRH_CPF.Text = CampoNumero
        End If
        Timer1x = 1
        wwTimer1x = "CPF do Responsável pela RH/Depto Pessoal"
    End Sub

    Private Sub txtRespMedico_Nome_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRespMedico_Nome.GotFocus
        LocalHelp = "9-9-9-999"
        txtRespMedico_Nome.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Nome do Médico do Trabalho (pode ficar em Branco)"
    End Sub
    Private Sub txtRespMedico_CPF_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRespMedico_CPF.GotFocus
        LocalHelp = "9-9-9-999"
        txtRespMedico_CPF.BackColor = Color.White
        If RTrim(txtRespMedico_CPF.Text) <> "" Then
            Texto_Numero(txtRespMedico_CPF.Text)
            txtRespMedico_CPF.Text = CampoNumero
        End If
        Timer1x = 1
        wwTimer1x = "CPF do Médico do Trabalho (pode ficar em Branco)"
    End Sub
    ''' <summary>
    ''' Only the prompt describes the NNNNN-UF shape. No handler in this form checks the CRM text.
    ''' </summary>
    Private Sub txtRespMedico_CRM_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRespMedico_CRM.GotFocus
        LocalHelp = "9-9-9-999"
        txtRespMedico_CRM.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "CRM do Médico do Trabalho (Assim:  NNNNN-UF (pode ficar em Branco)"
    End Sub
    Private Sub txtRespEngenheiro_Nome_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRespEngenheiro_Nome.GotFocus
        txtRespEngenheiro_Nome.BackColor = Color.White
        LocalHelp = "9-9-9-999"
        Timer1x = 1
        wwTimer1x = "Nome do Engenheiro de Segurança (pode ficar em Branco)"
    End Sub
    Private Sub txtRespEngenheiro_CPF_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRespEngenheiro_CPF.GotFocus
        LocalHelp = "9-9-9-999"
        txtRespEngenheiro_CPF.BackColor = Color.White
        If RTrim(txtRespEngenheiro_CPF.Text) <> "" Then
            Texto_Numero(txtRespEngenheiro_CPF.Text)
            txtRespEngenheiro_CPF.Text = CampoNumero
        End If
        Timer1x = 1
        wwTimer1x = "CPF do Engenheiro de Segurança (pode ficar em Branco)"
    End Sub
    ''' <summary>
    ''' The CREA prompt gives the same NNNNN-UF shape, and as with CRM nothing here inspects the
    ''' value.
    ''' </summary>
    Private Sub txtRespEngenheiro_CREA_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRespEngenheiro_CREA.GotFocus
        LocalHelp = "9-9-9-999"
        txtRespEngenheiro_CREA.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "CREA do Engenheiro de Segurança (Assim:  NNNNN-UF)(pode ficar em Branco)"
    End Sub
    Private Sub txtRespContador_Nome_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRespContador_Nome.GotFocus
        LocalHelp = "9-9-9-999"
        txtRespContador_Nome.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Nome do Contador"
    End Sub
    Private Sub txtRespContador_CPF_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRespContador_CPF.GotFocus
        LocalHelp = "9-9-9-999"
        txtRespContador_CPF.BackColor = Color.White
        If RTrim(txtRespContador_CPF.Text) <> "" Then
            Texto_Numero(txtRespContador_CPF.Text)
            txtRespContador_CPF.Text = CampoNumero
        End If
        Timer1x = 1
        wwTimer1x = "CPF do Contador"
    End Sub
    Private Sub txtRespContador_CRC_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRespContador_CRC.GotFocus
        LocalHelp = "9-9-9-999"
        txtRespContador_CRC.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "CRC do Contador"
    End Sub
    ''' <summary>
    ''' Apart from the date, every LostFocus handler only restores Gainsboro and leaves the text
    ''' untouched.
    ''' </summary>
    Private Sub txtRespEmp_Nome_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRespEmp_Nome.LostFocus
        txtRespEmp_Nome.BackColor = Color.Gainsboro
    End Sub
    ''' <summary>
    ''' Enter from the company CPF goes straight to the RH name and passes over txtRespEmp_CAEPF. In
    ''' this form the CAEPF box is reached only by Escape from the RH name.
    ''' </summary>
    Private Sub txtRespEmp_CPF_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRespEmp_CPF.KeyPress

        If e.KeyChar = Chr(27) Then
            txtRespEmp_Nome.Focus()
        ElseIf e.KeyChar = Chr(13) Then
            txtRespRH_Nome.Focus()
        End If

    End Sub
    Private Sub txtRespEmp_CPF_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRespEmp_CPF.LostFocus
        txtRespEmp_CPF.BackColor = Color.Gainsboro
    End Sub

    ''' <summary>
    ''' Escape picks which company-head identifier to return to. When Opcao is "CAD_EMPRESA_ALTERAR"
    ''' the choice comes from cnpj_tipo in the loaded row xRow_EMP; otherwise it comes from
    ''' chkTipoCNPJ on FrmEmpDadosIniciaisx. A value of "1", or a checked box, goes to the CPF, and
    ''' anything else goes to the CAEPF. Example: a new company with chkTipoCNPJ unchecked sends
    ''' Escape to txtRespEmp_CAEPF.
    ''' </summary>
    Private Sub txtRespRH_Nome_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRespRH_Nome.KeyPress

        If e.KeyChar = Chr(27) Then
            If Opcao = "CAD_EMPRESA_ALTERAR" Then
                If xRow_EMP("cnpj_tipo") = "1" Then
                    txtRespEmp_CPF.Focus()
                Else
                    txtRespEmp_CAEPF.Focus()
                End If
            Else
                If FrmEmpDadosIniciaisx.chkTipoCNPJ.Checked = True Then
                    txtRespEmp_CPF.Focus()
                Else
                    txtRespEmp_CAEPF.Focus()
                End If
            End If
        ElseIf e.KeyChar = Chr(13) Then
            txtRespRH_CPF.Focus()
        End If

    End Sub
    Private Sub txtRespRH_Nome_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRespRH_Nome.LostFocus
        txtRespRH_Nome.BackColor = Color.Gainsboro
    End Sub
    Private Sub txtRespRH_CPF_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRespRH_CPF.KeyPress

        If e.KeyChar = Chr(27) Then
            txtRespRH_Nome.Focus()
        ElseIf e.KeyChar = Chr(13) Then
            txtRespMedico_Nome.Focus()
        End If

    End Sub
    Private Sub txtRespRH_CPF_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRespRH_CPF.LostFocus
        txtRespRH_CPF.BackColor = Color.Gainsboro
    End Sub

    ''' <summary>
    ''' The doctor's section starts here, so Escape steps back into the RH CPF and Enter continues
    ''' to the doctor's CPF.
    ''' </summary>
    Private Sub txtRespMedico_Nome_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRespMedico_Nome.KeyPress

        If e.KeyChar = Chr(27) Then
            txtRespRH_CPF.Focus()
        ElseIf e.KeyChar = Chr(13) Then
            txtRespMedico_CPF.Focus()
        End If

    End Sub
    Private Sub txtRespMedico_Nome_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRespMedico_Nome.LostFocus
        txtRespMedico_Nome.BackColor = Color.Gainsboro
    End Sub
    Private Sub txtRespMedico_CPF_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRespMedico_CPF.KeyPress

        If e.KeyChar = Chr(27) Then
            txtRespMedico_Nome.Focus()
        ElseIf e.KeyChar = Chr(13) Then
            txtRespMedico_CRM.Focus()
        End If

    End Sub
    Private Sub txtRespMedico_CPF_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRespMedico_CPF.LostFocus
        txtRespMedico_CPF.BackColor = Color.Gainsboro
    End Sub
    ''' <summary>
    ''' From the CRM, Enter moves on to the engineer section and Escape goes back to the doctor's
    ''' CPF.
    ''' </summary>
    Private Sub txtRespMedico_CRM_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRespMedico_CRM.KeyPress

        If e.KeyChar = Chr(27) Then
            txtRespMedico_CPF.Focus()
        ElseIf e.KeyChar = Chr(13) Then
            txtRespEngenheiro_Nome.Focus()
        End If

    End Sub

    Private Sub txtRespMedico_CRM_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRespMedico_CRM.LostFocus
        txtRespMedico_CRM.BackColor = Color.Gainsboro
    End Sub
    Private Sub txtRespEngenheiro_Nome_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRespEngenheiro_Nome.KeyPress

        If e.KeyChar = Chr(27) Then
            txtRespMedico_CRM.Focus()
        ElseIf e.KeyChar = Chr(13) Then
            txtRespEngenheiro_CPF.Focus()
        End If

    End Sub
    Private Sub txtRespEngenheiro_Nome_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRespEngenheiro_Nome.LostFocus
        txtRespEngenheiro_Nome.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtRespEngenheiro_CPF_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRespEngenheiro_CPF.KeyPress

        If e.KeyChar = Chr(27) Then
            txtRespEngenheiro_Nome.Focus()
        ElseIf e.KeyChar = Chr(13) Then
            txtRespEngenheiro_CREA.Focus()
        End If

    End Sub

    Private Sub txtRespEngenheiro_CPF_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRespEngenheiro_CPF.LostFocus
        txtRespEngenheiro_CPF.BackColor = Color.Gainsboro
    End Sub
    ''' <summary>
    ''' From the CREA, Enter moves on to the accountant section.
    ''' </summary>
    Private Sub txtRespEngenheiro_CREA_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRespEngenheiro_CREA.KeyPress
        If e.KeyChar = Chr(27) Then
            txtRespEngenheiro_CPF.Focus()
        ElseIf e.KeyChar = Chr(13) Then
            txtRespContador_Nome.Focus()
        End If
    End Sub

    Private Sub txtRespEngenheiro_CREA_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRespEngenheiro_CREA.LostFocus
        txtRespEngenheiro_CREA.BackColor = Color.Gainsboro

    End Sub
    ''' <summary>
    ''' Escape from the accountant's name goes back to the engineer's CREA, the last box of the
    ''' previous section.
    ''' </summary>
    Private Sub txtRespContador_Nome_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRespContador_Nome.KeyPress
        If e.KeyChar = Chr(27) Then
            txtRespEngenheiro_CREA.Focus()
        ElseIf e.KeyChar = Chr(13) Then
            txtRespContador_CPF.Focus()
        End If
    End Sub
    Private Sub txtRespContador_Nome_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRespContador_Nome.LostFocus
        txtRespContador_Nome.BackColor = Color.Gainsboro
    End Sub
    Private Sub txtRespContador_CPF_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRespContador_CPF.KeyPress
        If e.KeyChar = Chr(27) Then
            txtRespContador_Nome.Focus()
        ElseIf e.KeyChar = Chr(13) Then
            txtRespContador_CRC.Focus()
        End If

    End Sub
    Private Sub txtRespContador_CPF_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRespContador_CPF.LostFocus
        txtRespContador_CPF.BackColor = Color.Gainsboro
    End Sub
    ''' <summary>
    ''' The CRC box ends the chain. Only Escape moves focus from it, so the user leaves through the
    ''' buttons or the checkbox.
    ''' </summary>
    Private Sub txtRespContador_CRC_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRespContador_CRC.KeyPress
        If e.KeyChar = Chr(27) Then
            txtRespContador_CPF.Focus()
        ElseIf e.KeyChar = Chr(13) Then
        End If
    End Sub
    Private Sub txtRespContador_CRC_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRespContador_CRC.LostFocus
        txtRespContador_CRC.BackColor = Color.Gainsboro
    End Sub
    ''' <summary>
    ''' Return without validation. It shows gb_Responsavel on FrmEmpx, refreshes that form's
    ''' responsible list through Preenche_FrmEmp_ListResp, re-enables it and shows cmdGravar, then
    ''' hides this form. Enabling FrmEmpx must come before its Focus call or focus cannot move to
    ''' it.
    ''' </summary>
    Private Sub cmdVoltar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVoltar.Click
        FrmEmpx.gb_Responsavel.Visible = True
        Preenche_FrmEmp_ListResp()
        FrmEmpx.Enabled = True
        FrmEmpx.cmdGravar.Visible = True
        FrmEmpRespx.Hide()
        FrmEmpx.Focus()
    End Sub
    ''' <summary>
    ''' Runs the same return steps, gated by Teste_Erro_FrmEmpResp(999). If ERRO comes back as "E",
    ''' this form stays open and FrmEmpx stays disabled, with its list and cmdGravar untouched.
    ''' </summary>
    Private Sub cmdVoltarcomTeste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVoltarcomTeste.Click
        Teste_Erro_FrmEmpResp(999)

        If ERRO <> "E" Then
            FrmEmpx.gb_Responsavel.Visible = True
            Preenche_FrmEmp_ListResp()
            FrmEmpx.Enabled = True
            FrmEmpx.cmdGravar.Visible = True
            FrmEmpRespx.Hide()
            FrmEmpx.Focus()
        End If
    End Sub
    ''' <summary>
    ''' The CAEPF box only toggles its colour. It sets neither LocalHelp nor Timer1x/wwTimer1x, so
    ''' those keep whatever the previously focused field wrote.
    ''' </summary>
    Private Sub txtRespEmp_CAEPF_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRespEmp_CAEPF.GotFocus
        txtRespEmp_CAEPF.BackColor = Color.White
    End Sub
    ''' <summary>
    ''' Escape goes back to the company CPF, and Enter joins the main chain at the RH name, the same
    ''' target as from the CPF.
    ''' </summary>
    Private Sub txtRespEmp_CAEPF_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRespEmp_CAEPF.KeyPress

        If e.KeyChar = Chr(27) Then
            txtRespEmp_CPF.Focus()
        ElseIf e.KeyChar = Chr(13) Then
            txtRespRH_Nome.Focus()
        End If

    End Sub
    Private Sub txtRespEmp_CAEPF_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRespEmp_CAEPF.LostFocus
        txtRespEmp_CAEPF.BackColor = Color.Gainsboro
    End Sub
    ''' <summary>
    ''' Stores 59 in the shared ww0(0). Load fires on the instance's first Show only, and since
    ''' leaving hides the form instead of closing it, later returns to the form do not run this
    ''' again.
    ''' </summary>
    Private Sub FrmEmpResp_Load(sender As Object, e As EventArgs) Handles Me.Load
        ww0(0) = 59
    End Sub

    ''' <summary>
    ''' Checking the box presses cmdVoltarcomTeste from the keyboard. Focus moves to the button and
    ''' SendKeys queues an Enter, which the focused button turns into a Click, so the validated
    ''' return runs. The keystroke goes to whatever control is active when it is processed.
    ''' Unchecking does nothing.
    ''' </summary>
    Private Sub chkDeixarBranco_CheckedChanged(sender As Object, e As EventArgs) Handles chkDeixarBranco.CheckedChanged

        If chkDeixarBranco.Checked Then
            cmdVoltarcomTeste.Focus()
            SendKeys.Send("{ENTER}")
        End If
    End Sub
End Class
