''' <summary>
''' Drives the entry screen for individual contributors: menu handlers set the shared Opcao mode
''' (include, alter, deactivate, reactivate, list) and the status texts, then clear and position the
''' form or open FrmListx or Frm400x to pick records. cmdGravar_Click_1 validates the fields and
''' then picks its save routine by Opcao, so a menu handler must have set Opcao before a save. Each
''' field turns white on focus, goes back to Gainsboro when left, and puts its hint in wwTimer1x.
''' Enter and Esc in the KeyPress handlers move focus forward and back through a fixed order of
''' fields. The cost centre and branch pickers fill the shared mParaForm slots and push a tag onto
''' Opcao1 before loading FrmListx.
''' </summary>
Public Class FrmCI
    ''' <summary>
    ''' Checking or unchecking both move the cursor to txtPIS, so the number can be typed right
    ''' after the box changes.
    ''' </summary>
    Private Sub chkPIS_CheckedChanged(sender As Object, e As EventArgs) Handles chkPIS.CheckedChanged
        Me.txtPIS.Focus()
    End Sub

    Private Sub cmdCC_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub cmdGravar_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Every field's GotFocus follows this pattern: white background while editing, Timer1x raised
    ''' to 1 and the field's hint placed in wwTimer1x. LostFocus puts back Gainsboro.
    ''' </summary>
    Private Sub txtCBO_GotFocus(sender As Object, e As EventArgs) Handles txtCBO.GotFocus
        Me.txtCBO.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Numero do CBO do Contribuinte Individual - Se não souber digite <0>"
    End Sub

    ''' <summary>
    ''' Esc steps back to txtCIM and leaves at once, so Enter is never tested for it. Enter moves on
    ''' to txtDepIR, and other keys reach the TextBox as typing.
    ''' </summary>
    Private Sub txtCBO_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCBO.KeyPress
        If e.KeyChar = Chr(27) Then
            Me.txtCIM.Focus()
            Exit Sub
        End If
        If e.KeyChar = Chr(13) Then
            Me.txtDepIR.Focus()
        End If
    End Sub

    Private Sub txtCBO_LostFocus(sender As Object, e As EventArgs) Handles txtCBO.LostFocus
        Me.txtCBO.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtCIM_GotFocus(sender As Object, e As EventArgs) Handles txtCIM.GotFocus
        Me.txtCIM.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Numero do CIM do Contribuinte Individual - Se não souber digite <0>"
    End Sub

    ''' <summary>
    ''' On Enter, focus runs through Nome, CPF, PIS, CIM, CBO and DepIR in turn. Esc walks the same
    ''' chain backwards, here to txtPIS.
    ''' </summary>
    Private Sub txtCIM_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCIM.KeyPress
        If e.KeyChar = Chr(27) Then
            Me.txtPIS.Focus()
            Exit Sub
        End If
        If e.KeyChar = Chr(13) Then
            Me.txtCBO.Focus()
        End If
    End Sub

    Private Sub txtCIM_LostFocus(sender As Object, e As EventArgs) Handles txtCIM.LostFocus
        Me.txtCIM.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtCPF_GotFocus(sender As Object, e As EventArgs) Handles txtCPF.GotFocus
        Me.txtCPF.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Numero do CPF do Contribuinte Individual - Se não souber digite <0>"
    End Sub

    ''' <summary>
    ''' Enter goes on to txtPIS. Esc goes back to txtNome, the first field of the numbered chain.
    ''' </summary>
    Private Sub txtCPF_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCPF.KeyPress
        If e.KeyChar = Chr(27) Then
            Me.txtNome.Focus()
            Exit Sub
        End If
        If e.KeyChar = Chr(13) Then
            Me.txtPIS.Focus()
        End If
    End Sub

    Private Sub txtCPF_LostFocus(sender As Object, e As EventArgs) Handles txtCPF.LostFocus
        Me.txtCPF.BackColor = Color.Gainsboro
    End Sub

    ''' <summary>
    ''' Outside an alteration this replaces the text with FolhaUSU_DataI_Barras every time the
    ''' field gets focus, so anything typed earlier is overwritten on re-entry.
    ''' </summary>
    Private Sub txtDataCad_GotFocus(sender As Object, e As EventArgs) Handles txtDataCad.GotFocus
        Me.txtDataCad.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Data do Cadastramento deste Contribuinte"
        If Opcao <> "CAD_CI_ALT" Then
            Me.txtDataCad.Text = FolhaUSU_DataI_Barras
        End If
    End Sub

    ''' <summary>
    ''' Esc here goes to txtNome and Enter to txtDataNasc, whose own Enter then reaches txtNome.
    ''' </summary>
    Private Sub txtDataCad_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDataCad.KeyPress
        If e.KeyChar = Chr(27) Then
            Me.txtNome.Focus()
            Exit Sub
        End If
        If e.KeyChar = Chr(13) Then
            Me.txtDataNasc.Focus()
        End If
    End Sub

    Private Sub txtDataCad_LostFocus(sender As Object, e As EventArgs) Handles txtDataCad.LostFocus
        Me.txtDataCad.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtDepIR_GotFocus(sender As Object, e As EventArgs) Handles txtDepIR.GotFocus
        Me.txtDepIR.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Quantidade de Dependentes para Imposto de Renda do Contribuinte Individual - Se não souber digite <0>"
    End Sub

    ''' <summary>
    ''' This is the last field of the Enter chain. Esc goes back to txtCBO, and Enter is caught but
    ''' moves focus nowhere.
    ''' </summary>
    Private Sub txtDepIR_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDepIR.KeyPress
        If e.KeyChar = Chr(27) Then
            Me.txtCBO.Focus()
            Exit Sub
        End If
        If e.KeyChar = Chr(13) Then
        End If
    End Sub

    Private Sub txtDEPIR_LostFocus(sender As Object, e As EventArgs) Handles txtDepIR.LostFocus
        Me.txtDepIR.BackColor = Color.Gainsboro

    End Sub

    Private Sub txtNome_GotFocus(sender As Object, e As EventArgs) Handles txtNome.GotFocus
        Me.txtNome.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Nome do Contribuinte Individual"
    End Sub

    ''' <summary>
    ''' Esc goes to txtDataNasc rather than leaving the form, so repeated Esc from txtNome,
    ''' txtDataNasc and txtDataCad cycles among those three fields.
    ''' </summary>
    Private Sub txtNome_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNome.KeyPress
        If e.KeyChar = Chr(27) Then
            Me.txtDataNasc.Focus()
            Exit Sub
        End If
        If e.KeyChar = Chr(13) Then
            Me.txtCPF.Focus()
        End If
    End Sub

    Private Sub txtNome_LostFocus(sender As Object, e As EventArgs) Handles txtNome.LostFocus
        Me.txtNome.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtPIS_GotFocus(sender As Object, e As EventArgs) Handles txtPIS.GotFocus
        Me.txtPIS.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Numero do PIS do Contribuinte Individual - Se não souber digite <0>"
    End Sub

    Private Sub txtPIS_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPIS.KeyPress
        If e.KeyChar = Chr(27) Then
            Me.txtCPF.Focus()
            Exit Sub
        End If
        If e.KeyChar = Chr(13) Then
            Me.txtCIM.Focus()
        End If
    End Sub

    Private Sub txtPIS_LostFocus(sender As Object, e As EventArgs) Handles txtPIS.LostFocus
        Me.txtPIS.BackColor = Color.Gainsboro
    End Sub

    ''' <summary>
    ''' Opcao CAD_CI_CAD_INC makes cmdGravar_Click_1 call Gravacao_tabci_INCLUSAO. cmdVoltar is
    ''' relabelled Cancel because leaving now clears the unsaved input through Limpa_FrmCI.
    ''' </summary>
    Private Sub Menu_FrmCI_Inclusao_Click(sender As Object, e As EventArgs) Handles Menu_FrmCI_Inclusao.Click

        '< MENU CADASTRO DE CONTRIBUINTES INDIVIDUAIS >
        Opcao = "CAD_CI_CAD_INC"
        ' Timer2x and wwTimer2x carry the mode text, and Timer3x and wwTimer3x carry the menu
        ' path. Every menu handler sets them the same way.
        Timer2x = 1
        wwTimer2x = "INCLUINDO"
        Timer3x = 1
        wwTimer3x = "1-5-1-1"
        cmdVoltar.Text = "&Cancelar"
        ' Two notices come before every inclusion, each blocking until it is dismissed. They send
        ' directors to the employee menu and keep monthly earners out of this register.
        MsgBox("DIRETOR COM OU SEM FGTS deve ser Cadastrado" + vbCrLf +
                "no Menu 1-2-1 (Funcionários)" + vbCrLf + vbCrLf +
                "Lá NÃO esqueça de definir o VÍNCULO/CATEGORIA",
                MsgBoxStyle.Information, "Aviso 16105:  ATENÇÃO AVISO IMPORTANTE")

        MsgBox("Neste Local NÃO deve ser Cadastrado Contribuintes" + vbCrLf +
                "com Salários/Prolabores Mensais" + vbCrLf + vbCrLf +
                "Aqui Cadastre Contribuintes com Valores EVENTUAIS",
                MsgBoxStyle.Information, "Aviso 16105:  ATENÇÃO AVISO IMPORTANTE")
        ' The list is cleared before it is refilled, so repeated inclusions don't stack duplicate
        ' grades. Items come from mWW(1) through mWW(ELww), which Preenche_Matriz_GrauInstrucao
        ' fills, so mWW(0) is never added and ELww = 0 leaves the list empty.
        FrmCIx.ListGrauI.Items.Clear()
        Preenche_Matriz_GrauInstrucao()
        EL = 0
        'Carrega ListBox
        For z1 = 1 To ELww
            FrmCIx.ListGrauI.Items.Add(mWW(z1))
        Next
        ' The form is cleared first, then positioned with Posicao_FrmCI(1), and only then is
        ' cmdGravar shown, so the save button appears over empty fields. Typing starts at txtNome.
        Limpa_FrmCI()
        Posicao_FrmCI(1)
        FrmCIx.cmdGravar.Visible = True
        txtNome.Focus()
    End Sub

    ''' <summary>
    ''' Alteration begins by choosing a record. mParaForm slots 1 to 4 are set to "*" and slot 20 to
    ''' "CI" before LOAD_FrmLIST is called. ELCI is zeroed just before Preenche_Matriz_CI, so this
    ''' menu always reloads the active list.
    ''' </summary>
    Private Sub Menu_FormCI_Alteracao_Click(sender As Object, e As EventArgs) Handles Menu_FormCI_Alteracao.Click

        '< MENU CADASTRO DE CONTRIBUINTES INDIVIDUAIS >
        Opcao = "CAD_CI_ALT"
        Timer2x = 1
        wwTimer2x = "ALTERANDO"
        Timer3x = 1
        wwTimer3x = "1-5-1-2"
        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(20) = "CI"
        Limpa_FrmCI()
        Posicao_FrmCI(0)
        ELCI = 0
        Preenche_Matriz_CI("ATIVO")
        LOAD_FrmLIST()
        FrmListx.Show()
        FrmListx.Focus()
    End Sub

    Private Sub Menu_FrmCI_Desativar_Click(sender As Object, e As EventArgs) Handles Menu_FrmCI_Desativar.Click
        '< MENU CADASTRO DE CONTRIBUINTES INDIVIDUAIS >
        Opcao = "CAD_CI_DES"
        Timer2x = 1
        wwTimer2x = "GRAVAR DESATIVAÇÃO"
        Timer3x = 1
        wwTimer3x = "1-5-1-3"
        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(20) = "CI"

        Posicao_FrmCI(0)

        ' A loaded active list is reused when ELCI is non-zero, for example after an alteration.
        ' It is read again only when ELCI is 0, which the deactivate/reactivate save and the
        ' reactivate menu leave behind.
        If ELCI = 0 Then
            Preenche_Matriz_CI("ATIVO")
        End If

        LOAD_FrmLIST()
        FrmListx.Show()
        FrmListx.Focus()
    End Sub

    Private Sub Menu_FrmCI_Reativar_Click(sender As Object, e As EventArgs) Handles Menu_FrmCI_Reativar.Click

        '< MENU CADASTRO DE CONTRIBUINTES INDIVIDUAIS >
        Opcao = "CAD_CI_REA"
        Timer2x = 1
        wwTimer2x = "GRAVAR REATIVAÇÃO"
        Timer3x = 1
        wwTimer3x = "1-5-1-4"
        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(20) = "CI"

        Posicao_FrmCI(0)

        ' LOAD_FrmLIST reads the deactivated for CAD_CI_REA; ELCI goes back to 0 after the list is
        ' loaded, so the active list the other screens reuse is read again.
        LOAD_FrmLIST()
        ELCI = 0
        FrmListx.Show()
        FrmListx.Focus()


    End Sub

    Private Sub Menu_FrmCI_Listagem_Click(sender As Object, e As EventArgs) Handles Menu_FrmCI_Listagem.Click
        '< MENU CADASTRO DE CONTRIBUINTES INDIVIDUAIS >
        Opcao = "CAD_CI_LISTA"
        Timer3x = 1
        wwTimer3x = "1-5-1-5"
        Timer2x = 1
        wwTimer2x = "LISTAGEM"
        Posicao_FrmCI(0)
        ' Frm400x is shown before Preenche_Frm400 fills it, and is then given focus.
        Frm400x.Show()
        Preenche_Frm400()
        Frm400x.Focus()
    End Sub

    Private Sub cmdGravar_Click_1(sender As Object, e As EventArgs) Handles cmdGravar.Click
        ' Teste_Erro_FrmCI(999) leaves ERRO as "E" when the input is rejected, and then nothing is
        ' saved and no later step runs.
        Teste_Erro_FrmCI(999)
        If ERRO = "E" Then
            Exit Sub
        End If
        If Opcao = "CAD_CI_ALT" Then
            Call Gravacao_tabci_ALTERACAO()
            If ERRO <> "E" Then
                Call Limpa_FrmCI()
                mParaForm(20) = "CI"
                ' After an alteration the list is reopened, reusing the loaded active rows unless
                ' ELCI is 0, so the next record can be picked straight away.
                If ELCI = 0 Then
                    Call Preenche_Matriz_CI("ATIVO")
                End If
                LOAD_FrmLIST()
                Call Posicao_FrmCI(0)
                FrmListx.Show()
                FrmListx.Focus()
            End If
        ElseIf Opcao = "CAD_CI_CAD_INC" Then
            ' After an inclusion the form stays open and is cleared, ready for the next
            ' contributor starting at txtNome.
            Call Gravacao_tabci_INCLUSAO()
            If ERRO <> "E" Then
                Call Limpa_FrmCI()
                txtNome.Focus()
            End If
        ElseIf Opcao = "CAD_CI_DES" Or Opcao = "CAD_CI_REA" Then
            ' These steps run whatever ERRO the save leaves: the list is hidden and the form is
            ' reset to position 0 either way.
            Call Gravacao_tabci_DESATIVAR_REATIVAR()
            ' The active list changed: it is read again when next shown.
            ELCI = 0
            FrmListx.Hide()
            Call Limpa_FrmCI()
            Call Posicao_FrmCI("0")
            FrmCIx.Focus()
        End If

        ' Runs after whichever branch ran, once validation and the save have passed.
        If ERRO <> "E" Then
            Call Limpa_FrmEndereco()
        End If
    End Sub

    ''' <summary>
    ''' Each category box sends focus back to txtNome after it changes, so typing resumes at the
    ''' name.
    ''' </summary>
    Private Sub chkCat11_CheckedChanged(sender As Object, e As EventArgs) Handles chkCat11.CheckedChanged
        txtNome.Focus()
    End Sub

    Private Sub chkCat13_Click(sender As Object, e As EventArgs) Handles chkCat13.Click
        txtNome.Focus()
    End Sub

    Private Sub chkCat15_Click(sender As Object, e As EventArgs) Handles chkCat15.Click
        txtNome.Focus()
    End Sub

    Private Sub cmdVoltar_Click(sender As Object, e As EventArgs) Handles cmdVoltar.Click

        ' The fields are cleared first, then the group box and save button are hidden. Control
        ' then passes to Frm200x once Load_Frm200 has run.
        Limpa_FrmCI()
        ' esconde
        gbForm.Visible = False
        cmdGravar.Visible = False
        FrmCIx.Hide()
        Load_Frm200()
        Frm200x.Show()
        Frm200x.Focus()
    End Sub

    Private Sub chkCC_Click(sender As Object, e As EventArgs) Handles chkCC.Click
        ' Checking opens FrmListx as a selection list of cost centres. mParaForm holds the list
        ' settings and titles, and ELop is advanced so "CI-CC" is pushed onto Opcao1 as the tag of
        ' this request. Unchecking only changes the text of lblCC2.
        If chkCC.Checked = True Then
            mParaForm(1) = "*"
            mParaForm(2) = "*"
            mParaForm(3) = "*"
            mParaForm(4) = "*"
            mParaForm(20) = "CC"
            mParaForm(80) = "1"
            mParaForm(82) = "0"
            mParaForm(83) = "0"
            mParaForm(11) = "Lannelor: Centro de Custo Vinculado ao Contribuinte"
            mParaForm(12) = "Escolha o Centro de Custo"
            mParaForm(41) = "LISTSELE"
            FrmListx.Visible = True
            FrmListx.Activate()
            ELop = ELop + 1
            Opcao1(ELop) = "CI-CC"

            LOAD_FrmLIST()
            FrmListx.Focus()
        Else
            lblCC2.Text = "Sem Vínculo com Centro de Custo"
        End If
    End Sub

    Private Sub chkFilial_Click(sender As Object, e As EventArgs) Handles chkFilial.Click
        ' The set-up matches chkCC_Click, but slot 20 is set to FILIAL and CI-FILIAL is pushed
        ' onto Opcao1. Unchecking only changes the text of lblFilial2.
        If chkFilial.Checked = True Then
            mParaForm(1) = "*"
            mParaForm(2) = "*"
            mParaForm(3) = "*"
            mParaForm(4) = "*"
            mParaForm(20) = "FILIAL"
            mParaForm(80) = "1"
            mParaForm(82) = "0"
            mParaForm(83) = "0"
            mParaForm(11) = "Lannelor: Filial de Custo Vinculado ao Contribuinte"
            mParaForm(12) = "Escolha o Centro de Custo"
            mParaForm(41) = "LISTSELE"
            FrmListx.Visible = True
            FrmListx.Activate()
            ELop = ELop + 1
            Opcao1(ELop) = "CI-FILIAL"

            LOAD_FrmLIST()
            FrmListx.Focus()
        Else
            lblFilial2.Text = "Sem Vínculo com Filial"
        End If
    End Sub

    Private Sub ListGrauI_DoubleClick(sender As Object, e As EventArgs) Handles ListGrauI.DoubleClick
        ' A double click sends an Enter keystroke. It reaches ListGrauI_KeyPress as Chr(13), which
        ' collapses the list and moves on to txtCIM.
        SendKeys.Send("{ENTER}")
    End Sub

    Private Sub ListGrauI_GotFocus(sender As Object, e As EventArgs) Handles ListGrauI.GotFocus
        ListGrauI.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Grau de Instrução"
        ' The list opens to 164 pixels so several grades show while choosing. The other handlers
        ' shrink it back to 17, a single row.
        ListGrauI.Height = 164
    End Sub

    Private Sub ListGrauI_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ListGrauI.KeyPress
        If e.KeyChar = Chr(27) Then
            ListGrauI.Height = 17
            ' At one row tall only the top item is visible, so TopIndex moves to the selection to
            ' keep the chosen grade in view.
            ListGrauI.TopIndex = ListGrauI.SelectedIndex
            Exit Sub
        End If

        If e.KeyChar = Chr(13) Then
            ListGrauI.Height = 17
            ListGrauI.TopIndex = ListGrauI.SelectedIndex
            txtCIM.Focus()
        End If
    End Sub

    Private Sub ListGrauI_LostFocus(sender As Object, e As EventArgs) Handles ListGrauI.LostFocus
        ListGrauI.Height = 17
        ListGrauI.TopIndex = ListGrauI.SelectedIndex
    End Sub

    Private Sub txtDataNasc_GotFocus(sender As Object, e As EventArgs) Handles txtDataNasc.GotFocus
        Me.txtDataNasc.BackColor = Color.White
        ' On entry the text is replaced by CampoNumero, which Texto_NumeroTotal sets from the
        ' current value. On exit BarraData rebuilds the text into wd. The two handlers work as a
        ' pair, so the field holds one form while edited and another once left.
        Call Texto_NumeroTotal(Me.txtDataNasc.Text)
        Me.txtDataNasc.Text = CampoNumero
        Timer1x = 1
        wwTimer1x = "Data do Nascimento deste Contribuinte"
    End Sub

    Private Sub txtDataNasc_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDataNasc.KeyPress
        If e.KeyChar = Chr(27) Then
            Me.txtDataCad.Focus()
            Exit Sub
        End If
        If e.KeyChar = Chr(13) Then
            Me.txtNome.Focus()
        End If
    End Sub

    Private Sub txtDataNasc_LostFocus(sender As Object, e As EventArgs) Handles txtDataNasc.LostFocus
        Me.txtDataNasc.BackColor = Color.Gainsboro
        Call BarraData(txtDataNasc.Text, "N")
        Me.txtDataNasc.Text = wd
    End Sub

    Private Sub cmdEndereco_Click(sender As Object, e As EventArgs) Handles cmdEndereco.Click
        FrmEnderecox.Text = "Lannelor - CONTRIBUINTE INDIVIDUAL"

        FrmEnderecox.lblNome1.Text = "Endereço CI: " + Me.txtNome.Text

        ' Placeholders are written only into empty labels, so a bairro or city chosen earlier
        ' stays when the address form is reopened.
        If FrmEnderecox.lblBairro1.Text = "" Then
            FrmEnderecox.lblBairro1.Text = "Clique AQUI para Escolher o Bairro"
        End If
        If FrmEnderecox.lblCidade1.Text = "" Then
            FrmEnderecox.lblCidade1.Text = "Clique AQUI para Escolher a Cidade"
        End If

        Posicao_FrmEndereco(1)
        ' gb2 and gb3 are hidden after Posicao_FrmEndereco(1) runs, so they are hidden when the
        ' form shows, whatever that call set for them.
        FrmEnderecox.gb2.Visible = False
        FrmEnderecox.gb3.Visible = False
        FrmEnderecox.Show()

        FrmEnderecox.txtEndereco.Focus()
    End Sub

    ''' <summary>
    ''' Like the other category boxes, this sends focus back to txtNome.
    ''' </summary>
    Private Sub chkCat741_CheckedChanged(sender As Object, e As EventArgs) Handles chkCat741.CheckedChanged
        txtNome.Focus()
    End Sub
End Class
