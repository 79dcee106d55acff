' Collects PPP workplace data for a set of chosen workplaces: a menu item loads selection settings
' into the shared Declara.mParaForm array and opens the list-selection form, and Voltar hides the
' entry area and returns to Frm200x. The text boxes form a keyboard chain where Enter moves
' forward and Escape moves back, from txtDataI through the twelve certificate boxes. Each box
' turns white on GotFocus and Gainsboro on LostFocus, and on focus it writes a help message into
' the shared Timer1x/wwTimer1x pair. Each EPI and EPP pair of sim/nao check boxes allows at most
' one box checked. Gravar saves only after Teste_Erro_FrmPPPCAD has left the global ERRO not equal
' to "E".
Option Strict Off
Option Explicit On

Public Class FrmPPPCAD

    ''' <summary>
    ''' Returns to Frm200x. gbForm and cmdGravar are hidden first, so the entry group and the save
    ''' button stay hidden until other code shows them again.
    ''' </summary>
    Private Sub cmdVoltar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVoltar.Click

        gbForm.Visible = False
        cmdGravar.Visible = False

        ' Hides the shared FrmCIx instance held in Declara, so it does not stay on screen behind
        ' Frm200x.
        Declara.FrmCIx.Hide()

        ' LOAD_Frm200 runs before Show and Focus, so Frm200x is loaded before it becomes visible
        ' and takes focus.
        LOAD_Frm200()
        Declara.Frm200x.Show()
        Declara.Frm200x.Focus()

    End Sub

    ''' <summary>
    ''' Sets up and opens the shared list-selection form for choosing workplaces. The steps run in a
    ''' fixed order: status fields, then the help menu, then every mParaForm slot, then the list
    ''' form. As a result, LOAD_FrmLIST runs only after this menu's values are in place.
    ''' </summary>
    Private Sub Menu_PPP_Inclusao_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_PPP_Inclusao.Click

        ' Sets Timer2x to 1 and puts the text in wwTimer2x. The focus handlers below use the same
        ' flag-plus-message pattern with Timer1x and wwTimer1x.
        Declara.Timer2x = 1
        Declara.wwTimer2x = "PPP-Local de Trabalho"
        ' TabTab is a global table selector, and 9 is the value this menu uses for the table named
        ' in the inline comment.
        Declara.TabTab = 9         '--> Tabela de Movimentos do Servidor
        Declara.wwTimer3x = "2-P-1-1"
        ' LocalHelp is cleared before Preenche_Help_MENU is called, so that routine runs with an
        ' empty LocalHelp, not a value left over from another screen.
        Declara.LocalHelp = ""

        Preenche_Help_MENU()

        ' mParaForm is a shared, index-addressed parameter array. Each slot's meaning is given by
        ' its inline comment, and the slot numbers must match what the list form expects.
        Declara.mParaForm(20) = "TABTAB"                                  ' Tabela SELECT
        ' Slots 1 to 4 all get "*", so none of the filters (year, month, server) is narrowed for
        ' this selection.
        Declara.mParaForm(1) = "*"
        Declara.mParaForm(2) = "*"                                        ' Ano
        Declara.mParaForm(3) = "*"                                        ' Mês
        Declara.mParaForm(4) = "*"                                        ' Servidor
        ' Slots 11 and 12 carry the title and the instruction text for the list form.
        Declara.mParaForm(11) = "Lannelor: Local de Trabalho para Informações do PPP"
        Declara.mParaForm(12) = "Escolha os Locais de Trabalho para o PPP"
        Declara.mParaForm(41) = "LISTSELE"                                       ' Nome LISTSELE
        ' An empty slot 80 names no form to return to.
        Declara.mParaForm(80) = ""                                  ' Frm para retorno
        ' Slots 82 and 83 are both "2". Per their comments, these are the quantity to select and
        ' the quantity to return.
        Declara.mParaForm(82) = "2"                                  ' Qt a ser selecionada
        Declara.mParaForm(83) = "2"                                  ' Qt a ser retornada

        ' FrmListx is made visible and activated before LOAD_FrmLIST is called, and focus is set
        ' only after loading finishes.
        Declara.FrmListx.Visible = True
        Declara.FrmListx.Activate()

        LOAD_FrmLIST()

        Declara.FrmListx.Focus()

    End Sub

    ''' <summary>
    ''' Each GotFocus handler below follows one pattern. It paints its box white to show the active
    ''' field and clears LocalHelp. It then sets Timer1x to 1 and stores a field-specific message in
    ''' wwTimer1x. The matching LostFocus handler restores Gainsboro.
    ''' </summary>
    Private Sub txtDataI_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataI.GotFocus

        txtDataI.BackColor = System.Drawing.Color.White
        Declara.LocalHelp = ""
        Declara.Timer1x = 1
        Declara.wwTimer1x = "Data Inicial das Informações do PPP para os Locais de Trabalho Selecionados"

    End Sub

    ''' <summary>
    ''' The message says an ongoing period leaves the final date blank. No code in this class
    ''' enforces that.
    ''' </summary>
    Private Sub txtDataF_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataF.GotFocus

        txtDataF.BackColor = System.Drawing.Color.White
        Declara.LocalHelp = ""
        Declara.Timer1x = 1
        Declara.wwTimer1x = "Data Final das Informações do PPP - Se ainda estiver em vigor deixe em Branco"

    End Sub

    Private Sub txtFatorRisco_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFatorRisco.GotFocus

        txtFatorRisco.BackColor = System.Drawing.Color.White
        Declara.LocalHelp = ""
        Declara.Timer1x = 1
        Declara.wwTimer1x = "Informe o Fator de Risco destes Locais de Trabalho"

    End Sub

    Private Sub txtIntensidade_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIntensidade.GotFocus

        txtIntensidade.BackColor = System.Drawing.Color.White
        Declara.LocalHelp = ""
        Declara.Timer1x = 1
        Declara.wwTimer1x = "Informe a Intensidade do Risco"


    End Sub

    Private Sub txtTecnica_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTecnica.GotFocus

        txtTecnica.BackColor = System.Drawing.Color.White
        Declara.LocalHelp = ""
        Declara.Timer1x = 1
        Declara.wwTimer1x = "Informe a Tecnica Utilizada"


    End Sub

    ''' <summary>
    ''' All twelve certificate boxes share the same help message, so the active field is shown only
    ''' by which box is white.
    ''' </summary>
    Private Sub txtCertificado01_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCertificado01.GotFocus

        txtCertificado01.BackColor = System.Drawing.Color.White
        Declara.LocalHelp = ""
        Declara.Timer1x = 1
        Declara.wwTimer1x = "Número do Certificado de Aprovação dos EPIs / EPCs"

    End Sub

    Private Sub txtCertificado02_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCertificado02.GotFocus

        txtCertificado02.BackColor = System.Drawing.Color.White
        Declara.LocalHelp = ""
        Declara.Timer1x = 1
        Declara.wwTimer1x = "Número do Certificado de Aprovação dos EPIs / EPCs"

    End Sub

    Private Sub txtCertificado03_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCertificado03.GotFocus

        txtCertificado03.BackColor = System.Drawing.Color.White
        Declara.LocalHelp = ""
        Declara.Timer1x = 1
        Declara.wwTimer1x = "Número do Certificado de Aprovação dos EPIs / EPCs"

    End Sub

    Private Sub txtCertificado04_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCertificado04.GotFocus

        txtCertificado04.BackColor = System.Drawing.Color.White
        Declara.LocalHelp = ""
        Declara.Timer1x = 1
        Declara.wwTimer1x = "Número do Certificado de Aprovação dos EPIs / EPCs"

    End Sub

    Private Sub txtCertificado05_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCertificado05.GotFocus

        txtCertificado05.BackColor = System.Drawing.Color.White
        Declara.LocalHelp = ""
        Declara.Timer1x = 1
        Declara.wwTimer1x = "Número do Certificado de Aprovação dos EPIs / EPCs"

    End Sub

    Private Sub txtCertificado06_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCertificado06.GotFocus

        txtCertificado06.BackColor = System.Drawing.Color.White
        Declara.LocalHelp = ""
        Declara.Timer1x = 1
        Declara.wwTimer1x = "Número do Certificado de Aprovação dos EPIs / EPCs"

    End Sub

    Private Sub txtCertificado07_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCertificado07.GotFocus

        txtCertificado07.BackColor = System.Drawing.Color.White
        Declara.LocalHelp = ""
        Declara.Timer1x = 1
        Declara.wwTimer1x = "Número do Certificado de Aprovação dos EPIs / EPCs"

    End Sub

    Private Sub txtCertificado08_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCertificado08.GotFocus

        txtCertificado08.BackColor = System.Drawing.Color.White
        Declara.LocalHelp = ""
        Declara.Timer1x = 1
        Declara.wwTimer1x = "Número do Certificado de Aprovação dos EPIs / EPCs"

    End Sub

    Private Sub txtCertificado09_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCertificado09.GotFocus

        txtCertificado09.BackColor = System.Drawing.Color.White
        Declara.LocalHelp = ""
        Declara.Timer1x = 1
        Declara.wwTimer1x = "Número do Certificado de Aprovação dos EPIs / EPCs"

    End Sub

    Private Sub txtCertificado10_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCertificado10.GotFocus

        txtCertificado10.BackColor = System.Drawing.Color.White
        Declara.LocalHelp = ""
        Declara.Timer1x = 1
        Declara.wwTimer1x = "Número do Certificado de Aprovação dos EPIs / EPCs"

    End Sub

    Private Sub txtCertificado11_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCertificado11.GotFocus

        txtCertificado11.BackColor = System.Drawing.Color.White
        Declara.LocalHelp = ""
        Declara.Timer1x = 1
        Declara.wwTimer1x = "Número do Certificado de Aprovação dos EPIs / EPCs"

    End Sub

    Private Sub txtCertificado12_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCertificado12.GotFocus

        txtCertificado12.BackColor = System.Drawing.Color.White
        Declara.LocalHelp = ""
        Declara.Timer1x = 1
        Declara.wwTimer1x = "Número do Certificado de Aprovação dos EPIs / EPCs"

    End Sub


    ''' <summary>
    ''' In this and the following KeyPress handlers, Chr(27) is Escape (move back) and Chr(13) is
    ''' Enter (move forward). txtDataI starts the chain, so its Escape branch is empty and moves no
    ''' focus. Keys are not marked handled, so the box still receives the character.
    ''' </summary>
    Private Sub txtDataI_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataI.KeyPress

        If e.KeyChar = Chr(27) Then

        ElseIf e.KeyChar = Chr(13) Then

            ' Enter on the initial date goes to the final date, the next field in the chain.
            txtDataF.Focus()

        End If

    End Sub

    ''' <summary>
    ''' Restores the gray background set for inactive fields, reversing the white applied on
    ''' GotFocus.
    ''' </summary>
    Private Sub txtDataI_LostFocus(sender As Object, e As System.EventArgs) Handles txtDataI.LostFocus
        txtDataI.BackColor = System.Drawing.Color.Gainsboro
    End Sub

    Private Sub txtDataF_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataF.KeyPress

        If e.KeyChar = Chr(27) Then

            ' Escape from the final date returns to the initial date.
            txtDataI.Focus()

        ElseIf e.KeyChar = Chr(13) Then

            txtFatorRisco.Focus()

        End If

    End Sub

    ''' <summary>
    ''' Escape from txtFatorRisco moves focus to txtDataI, and Enter moves it to txtIntensidade.
    ''' </summary>
    Private Sub txtFatorRisco_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFatorRisco.KeyPress

        If e.KeyChar = Chr(27) Then

            txtDataI.Focus()

        ElseIf e.KeyChar = Chr(13) Then

            txtIntensidade.Focus()

        End If

    End Sub

    Private Sub txtIntensidade_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIntensidade.KeyPress

        If e.KeyChar = Chr(27) Then

            ' Escape from the intensity field returns to the risk-factor box.
            txtFatorRisco.Focus()

        ElseIf e.KeyChar = Chr(13) Then

            txtTecnica.Focus()

        End If

    End Sub

    ''' <summary>
    ''' Enter on txtTecnica leaves the text boxes and moves focus to the ListTipoRisco checked list.
    ''' </summary>
    Private Sub txtTecnica_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTecnica.KeyPress

        If e.KeyChar = Chr(27) Then

            txtIntensidade.Focus()

        ElseIf e.KeyChar = Chr(13) Then

            ' The chain resumes at txtCertificado01. Focus reaches it from the EPI/EPP check
            ' boxes, and its own Escape leads back to txtTecnica.
            ListTipoRisco.Focus()

        End If

    End Sub

    ''' <summary>
    ''' From here each certificate box links to its numeric neighbours. For example,
    ''' txtCertificado05 goes back to 04 on Escape and forward to 06 on Enter.
    ''' </summary>
    Private Sub txtCertificado01_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCertificado01.KeyPress

        If e.KeyChar = Chr(27) Then

            ' Escape from the first certificate goes back to txtTecnica, skipping the list and the
            ' check boxes.
            txtTecnica.Focus()

        ElseIf e.KeyChar = Chr(13) Then

            txtCertificado02.Focus()

        End If

    End Sub

    Private Sub txtCertificado02_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCertificado02.KeyPress

        If e.KeyChar = Chr(27) Then

            txtCertificado01.Focus()

        ElseIf e.KeyChar = Chr(13) Then

            txtCertificado03.Focus()

        End If

    End Sub

    Private Sub txtCertificado03_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCertificado03.KeyPress

        If e.KeyChar = Chr(27) Then

            txtCertificado02.Focus()

        ElseIf e.KeyChar = Chr(13) Then

            txtCertificado04.Focus()

        End If

    End Sub

    Private Sub txtCertificado04_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCertificado04.KeyPress

        If e.KeyChar = Chr(27) Then

            txtCertificado03.Focus()

        ElseIf e.KeyChar = Chr(13) Then

            txtCertificado05.Focus()

        End If

    End Sub

    Private Sub txtCertificado05_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCertificado05.KeyPress

        If e.KeyChar = Chr(27) Then

            txtCertificado04.Focus()

        ElseIf e.KeyChar = Chr(13) Then

            txtCertificado06.Focus()

        End If

    End Sub

    Private Sub txtCertificado06_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCertificado06.KeyPress

        If e.KeyChar = Chr(27) Then

            txtCertificado05.Focus()

        ElseIf e.KeyChar = Chr(13) Then

            txtCertificado07.Focus()

        End If

    End Sub

    Private Sub txtCertificado07_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCertificado07.KeyPress

        If e.KeyChar = Chr(27) Then

            txtCertificado06.Focus()

        ElseIf e.KeyChar = Chr(13) Then

            txtCertificado08.Focus()

        End If

    End Sub

    Private Sub txtCertificado08_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCertificado08.KeyPress

        If e.KeyChar = Chr(27) Then

            txtCertificado07.Focus()

        ElseIf e.KeyChar = Chr(13) Then

            txtCertificado09.Focus()

        End If

    End Sub

    Private Sub txtCertificado09_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCertificado09.KeyPress

        If e.KeyChar = Chr(27) Then

            txtCertificado08.Focus()

        ElseIf e.KeyChar = Chr(13) Then

            txtCertificado10.Focus()

        End If

    End Sub

    Private Sub txtCertificado10_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCertificado10.KeyPress

        If e.KeyChar = Chr(27) Then

            txtCertificado09.Focus()

        ElseIf e.KeyChar = Chr(13) Then

            txtCertificado11.Focus()

        End If

    End Sub

    Private Sub txtCertificado11_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCertificado11.KeyPress

        If e.KeyChar = Chr(27) Then

            txtCertificado10.Focus()

        ElseIf e.KeyChar = Chr(13) Then

            txtCertificado12.Focus()

        End If

    End Sub

    ''' <summary>
    ''' txtCertificado12 ends the chain. Escape returns to txtCertificado11, and the Enter branch is
    ''' empty, so focus stays here.
    ''' </summary>
    Private Sub txtCertificado12_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCertificado12.KeyPress

        If e.KeyChar = Chr(27) Then

            txtCertificado11.Focus()

        ElseIf e.KeyChar = Chr(13) Then

        End If

    End Sub


    Private Sub ListTipoRisco_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles ListTipoRisco.ItemCheck

    End Sub

    ''' <summary>
    ''' The LostFocus handlers from here on each restore Gainsboro on their own box, matching the
    ''' white set by the corresponding GotFocus handler.
    ''' </summary>
    Private Sub txtDataF_LostFocus(sender As Object, e As System.EventArgs) Handles txtDataF.LostFocus
        txtDataF.BackColor = System.Drawing.Color.Gainsboro
    End Sub

    Private Sub txtFatorRisco_LostFocus(sender As Object, e As System.EventArgs) Handles txtFatorRisco.LostFocus
        txtFatorRisco.BackColor = System.Drawing.Color.Gainsboro
    End Sub

    Private Sub txtIntensidade_LostFocus(sender As Object, e As System.EventArgs) Handles txtIntensidade.LostFocus
        txtIntensidade.BackColor = System.Drawing.Color.Gainsboro
    End Sub

    Private Sub txtTecnica_LostFocus(sender As Object, e As System.EventArgs) Handles txtTecnica.LostFocus
        txtTecnica.BackColor = System.Drawing.Color.Gainsboro
    End Sub

    ''' <summary>
    ''' The twelve certificate boxes each get the same Gainsboro reset, one handler per box.
    ''' </summary>
    Private Sub txtCertificado01_LostFocus(sender As Object, e As System.EventArgs) Handles txtCertificado01.LostFocus
        txtCertificado01.BackColor = System.Drawing.Color.Gainsboro
    End Sub

    Private Sub txtCertificado02_LostFocus(sender As Object, e As System.EventArgs) Handles txtCertificado02.LostFocus
        txtCertificado02.BackColor = System.Drawing.Color.Gainsboro
    End Sub

    Private Sub txtCertificado03_LostFocus(sender As Object, e As System.EventArgs) Handles txtCertificado03.LostFocus
        txtCertificado03.BackColor = System.Drawing.Color.Gainsboro
    End Sub

    Private Sub txtCertificado04_LostFocus(sender As Object, e As System.EventArgs) Handles txtCertificado04.LostFocus
        txtCertificado04.BackColor = System.Drawing.Color.Gainsboro
    End Sub

    Private Sub txtCertificado05_LostFocus(sender As Object, e As System.EventArgs) Handles txtCertificado05.LostFocus
        txtCertificado05.BackColor = System.Drawing.Color.Gainsboro
    End Sub

    Private Sub txtCertificado06_LostFocus(sender As Object, e As System.EventArgs) Handles txtCertificado06.LostFocus
        txtCertificado06.BackColor = System.Drawing.Color.Gainsboro
    End Sub

    Private Sub txtCertificado07_LostFocus(sender As Object, e As System.EventArgs) Handles txtCertificado07.LostFocus
        txtCertificado07.BackColor = System.Drawing.Color.Gainsboro
    End Sub

    Private Sub txtCertificado08_LostFocus(sender As Object, e As System.EventArgs) Handles txtCertificado08.LostFocus
        txtCertificado08.BackColor = System.Drawing.Color.Gainsboro
    End Sub

    Private Sub txtCertificado09_LostFocus(sender As Object, e As System.EventArgs) Handles txtCertificado09.LostFocus
        txtCertificado09.BackColor = System.Drawing.Color.Gainsboro
    End Sub

    Private Sub txtCertificado10_LostFocus(sender As Object, e As System.EventArgs) Handles txtCertificado10.LostFocus
        txtCertificado10.BackColor = System.Drawing.Color.Gainsboro
    End Sub

    Private Sub txtCertificado11_LostFocus(sender As Object, e As System.EventArgs) Handles txtCertificado11.LostFocus
        txtCertificado11.BackColor = System.Drawing.Color.Gainsboro
    End Sub

    Private Sub txtCertificado12_LostFocus(sender As Object, e As System.EventArgs) Handles txtCertificado12.LostFocus
        txtCertificado12.BackColor = System.Drawing.Color.Gainsboro
    End Sub


    ''' <summary>
    ''' The sim/nao boxes behave as a radio pair. For example, checking chkEPIsim clears chkEPInao,
    ''' which raises chkEPInao_CheckedChanged. Because that box is now unchecked, its If is false
    ''' and the events do not recurse.
    ''' </summary>
    Private Sub chkEPIsim_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkEPIsim.CheckedChanged

        ' Only a check, not an uncheck, clears the partner. Unchecking the checked box therefore
        ' leaves both boxes clear.
        If chkEPIsim.Checked Then
            chkEPInao.Checked = False
            ' Checking either EPI box sends focus to the first certificate field, so the user goes
            ' straight to entering certificate numbers.
            txtCertificado01.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Mirror of chkEPIsim: checking "nao" clears "sim" and also jumps to txtCertificado01.
    ''' </summary>
    Private Sub chkEPInao_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkEPInao.CheckedChanged

        If chkEPInao.Checked Then
            chkEPIsim.Checked = False
            txtCertificado01.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Same pairing as the EPI boxes, applied to chkEPPsim and chkEPPnao.
    ''' </summary>
    Private Sub chkEPPsim_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkEPPsim.CheckedChanged

        If chkEPPsim.Checked Then
            chkEPPnao.Checked = False
            txtCertificado01.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Checking chkEPPnao clears chkEPPsim. Clearing it raises chkEPPsim's handler, which does
    ''' nothing because that box is now unchecked.
    ''' </summary>
    Private Sub chkEPPnao_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkEPPnao.CheckedChanged

        If chkEPPnao.Checked Then
            chkEPPsim.Checked = False
            txtCertificado01.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Saving is gated by validation. Teste_Erro_FrmPPPCAD is called with 999, and the global ERRO
    ''' is then read. Any value other than "E" lets Gravar_PPP run.
    ''' </summary>
    Private Sub cmdGravar_Click(sender As Object, e As System.EventArgs) Handles cmdGravar.Click

        Teste_Erro_FrmPPPCAD(999)
        ' ERRO is shared state, so this check depends on Teste_Erro_FrmPPPCAD leaving it in a
        ' current state. An "E" returns without saving.
        If ERRO = "E" Then Exit Sub

        ' Gravar_PPP is reached only after the error check above has passed.
        Gravar_PPP()

    End Sub

End Class
