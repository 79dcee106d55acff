''' <summary>
''' Collects a company's initial registration data (name, inscription, trade name, CNAE, a month
''' list and opening date) and hands it back to FrmEmpx. Each field turns white on focus and shows a
''' hint in LBLMENSAG, then returns to Gainsboro on leave. Enter moves forward and Escape moves
''' back, and the route depends on the shared Opcao. Validation goes through
''' Teste_Erro_FrmEmpDadosIniciais, and callers read the shared ERRO afterwards, where "E" blocks
''' moving on. Checking the CPF option writes defaults into FrmEmpRespx and FrmEmpINSS2x, so those
''' forms' fields depend on this form's choices.
''' </summary>
Public Class FrmEmpDadosIniciais

    ''' <summary>
    ''' Checking PAT sends focus back to the name field so keyboard entry can continue.
    ''' </summary>
    Private Sub chkPAT_CheckedChanged(sender As Object, e As EventArgs) Handles chkPAT.CheckedChanged
        txtNome.Focus()
    End Sub

    Private Sub txtNome_GotFocus(sender As Object, e As EventArgs) Handles txtNome.GotFocus

        txtNome.BackColor = Color.White
        LBLMENSAG.Visible = True
        LBLMENSAG.Text = "Razão Social Completa da Empresa.   Ç e Acentos serão trocados automáticamente por conta do eSocial"

    End Sub

    Private Sub txtNome_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNome.KeyPress

        ' The name is the first field, so Escape has nothing to go back to and does nothing.
        If e.KeyChar = ChrW(Keys.Escape) Then

            Return

        End If

        If e.KeyChar = ChrW(Keys.Enter) Then

            ' When editing an existing company, Enter skips the inscription field and goes
            ' straight to the trade name; a new registration goes through txtInscricao first.
            If Opcao = "CAD_EMPRESA_ALTERAR" Then
                txtNomeFantasia.Focus()
            Else
                txtInscricao.Focus()
            End If

        End If

    End Sub

    Private Sub txtNome_LostFocus(sender As Object, e As EventArgs) Handles txtNome.LostFocus

        ' The trimmed name goes to Troca_Cedilha_Acento, and the result is read back from the
        ' shared wwsNew(1). The call must come before the assignment because txtNome.Text is
        ' overwritten with that result.
        Troca_Cedilha_Acento(Trim(txtNome.Text))
        txtNome.Text = wwsNew(1)

        ' For a domestic employer the cleaned name is copied to the responsible-person name on
        ' FrmEmpRespx, so that copy follows every edit of the name.
        If chkDomestico.Checked = True Then
            FrmEmpRespx.txtRespEmp_Nome.Text = txtNome.Text
        End If

        LBLMENSAG.Text = ""
        LBLMENSAG.Visible = False

        txtNome.BackColor = Color.Gainsboro

    End Sub

    Private Sub txtInscricao_GotFocus(sender As Object, e As EventArgs) Handles txtInscricao.GotFocus

        txtInscricao.BackColor = Color.White
        LBLMENSAG.Visible = True
        LBLMENSAG.Text = "Numero do CNPJ  -  Digite Apenas Números"

    End Sub

    Private Sub txtInscricao_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtInscricao.KeyPress

        If e.KeyChar = ChrW(Keys.Escape) Then

            txtNome.Focus()
            Return

        End If

        If e.KeyChar = ChrW(Keys.Enter) Then

            ' Validates with field code 7. If the shared ERRO comes back "E", focus stays on the
            ' inscription field.
            Teste_Erro_FrmEmpDadosIniciais(7)
            If ERRO ="E" Then
                Return
            End If
            txtNomeFantasia.Focus()

        End If

    End Sub

    Private Sub txtInscricao_LostFocus(sender As Object, e As EventArgs) Handles txtInscricao.LostFocus

        txtInscricao.BackColor = Color.Gainsboro
        LBLMENSAG.Visible = False

    End Sub

    Private Sub txtNomeFantasia_GotFocus(sender As Object, e As EventArgs) Handles txtNomeFantasia.GotFocus

        txtNomeFantasia.BackColor = Color.White
        LBLMENSAG.Visible = True
        LBLMENSAG.Text = "Nome Fantasia ou Resumido da Empresa"

    End Sub

    Private Sub txtNomeFantasia_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNomeFantasia.KeyPress

        If e.KeyChar = ChrW(Keys.Escape) Then
            ' Escape mirrors the Enter route from txtNome: in alter mode it returns to the name,
            ' otherwise to the inscription.
            If Opcao = "CAD_EMPRESA_ALTERAR" Then
                txtNome.Focus()
            Else
                txtInscricao.Focus()
            End If
            Return
        End If


        If e.KeyChar = ChrW(Keys.Enter) Then
            txtCNAE.Focus()
            Return
        End If

    End Sub

    Private Sub txtNomeFantasia_LostFocus(sender As Object, e As EventArgs) Handles txtNomeFantasia.LostFocus

        txtNomeFantasia.BackColor = Color.Gainsboro
        LBLMENSAG.Visible = False

    End Sub

    Private Sub txtCNAE_GotFocus(sender As Object, e As EventArgs) Handles txtCNAE.GotFocus

        txtCNAE.BackColor = Color.White
        LBLMENSAG.Visible = True
        LBLMENSAG.Text = "CNAE = Código Nacional de Atividade Econômica"


    End Sub

    Private Sub txtCNAE_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCNAE.KeyPress

        If e.KeyChar = ChrW(Keys.Escape) Then
            txtNomeFantasia.Focus()
            Return
        End If

        If e.KeyChar = ChrW(Keys.Enter) Then
            ' Enter leads into ListMes. Checking a month there moves focus on to txtDataAbertura.
            ListMes.Focus()
            Return
        End If

    End Sub

    Private Sub txtCNAE_LostFocus(sender As Object, e As EventArgs) Handles txtCNAE.LostFocus

        txtCNAE.BackColor = Color.Gainsboro
        LBLMENSAG.Visible = False

    End Sub

    Private Sub cmdVoltar_Click(sender As Object, e As EventArgs) Handles cmdVoltar.Click

        ' When Flag(1) is 1, End terminates the whole application instead of returning to FrmEmpx.
        If Flag(1) = 1 Then
            End
        End If

        ' Returns to FrmEmpx without validating and without refreshing ListDadosI, so edits made
        ' here are not pushed to that list by this path.
        FrmEmpx.Visible = True
        FrmEmpx.Focus()
        FrmEmpx.Enabled = True
        FrmEmpx.Show()
        FrmEmpx.GB_DadosIniciais.Visible = True
        FrmEmpx.ListDadosI.Focus()

    End Sub

    Private Sub cmdVoltarcomTeste_Click(sender As Object, e As EventArgs) Handles cmdVoltarcomTeste.Click

        ' Validates with code 999 rather than a single field's code. An "E" in ERRO keeps the user
        ' on this form.
        Teste_Erro_FrmEmpDadosIniciais(999)
        If ERRO ="E" Then
            Return
        End If

        ' FrmEmpx's cmdGravar is made visible only on this path, after validation passed and
        ' ListDadosI was refreshed.
        FrmEmpDadosIniciaisx.Hide()

        Preenche_FrmEmp_ListDadosI()

        FrmEmpx.cmdGravar.Visible = True
        FrmEmpx.Enabled = True
        FrmEmpx.Show()
        FrmEmpx.GB_DadosIniciais.Visible = True
        FrmEmpx.ListDadosI.Focus()

    End Sub

    Private Sub chkTipoCNPJ_CheckedChanged(sender As Object, e As EventArgs) Handles chkTipoCNPJ.CheckedChanged

        ' CNPJ, CEI and CPF behave as mutually exclusive. Checking one clears the other two, while
        ' unchecking does nothing, so none may end up checked.
        If chkTipoCNPJ.Checked = True Then
            chkTipoCEI.Checked = False
            ' When CPF was checked, clearing it fires chkTipoCPF_CheckedChanged's Else branch.
            ' That branch resets the domestic, PAT and Simples boxes and blanks txtCNAE.
            chkTipoCPF.Checked = False
            lblIncricao.Text = "C N P J"
        End If

    End Sub

    Private Sub chkTipoCPF_CheckedChanged(sender As Object, e As EventArgs) Handles chkTipoCPF.CheckedChanged

        If chkTipoCPF.Checked = True Then

            ' The warning appears every time CPF is checked, but the CPF setup below still runs.
            MsgBox("SEFIP NÃO ACEITA INSCRIÇÃO COM CPF." & vbLf & vbLf & "CONSIDERE USAR CEI.", MsgBoxStyle.Information, "Mensagem 10386:  ATENÇÃO:  CPF não pode ser usado no SEFIP")

            chkTipoCEI.Checked = False
            chkTipoCNPJ.Checked = False

            ' Marking the company domestic makes txtNome_LostFocus copy the name into FrmEmpRespx
            ' from then on.
            chkDomestico.Checked = True

            lblIncricao.Text = "C P F"

            chkDomestico.Visible = True

            chkPAT.Visible = False
            chkSimples.Visible = False

            chkPAT.Checked = False
            chkSimples.Checked = False

            ' CNAE is hidden for CPF. A blank value is filled with "1111111" so the field is not
            ' empty, and any existing code is kept.
            lblCNAE.Visible = False
            txtCNAE.Visible = False
            If RTrim(txtCNAE.Text) = "" Then txtCNAE.Text = "1111111"

            ' The integer 868 is converted to the string "868" by the Text assignment.
            FrmEmpINSS2x.txtCodigoFPAS.Text = 868
            FrmEmpINSS2x.txtFAP.Text = "1,0000"
            FrmEmpINSS2x.txtRisco.Text = "0"

            ' Each responsible-person field is filled only when blank, so values typed earlier
            ' survive toggling CPF.
            If RTrim(FrmEmpRespx.txtRespEmp_Nome.Text) = "" Then

                FrmEmpRespx.txtRespEmp_Nome.Text = FrmEmpDadosIniciaisx.txtNome.Text

            End If

            If RTrim(FrmEmpRespx.txtRespEmp_CPF.Text) = "" Then

                ' The employer CPF is built from the inscription text via Texto_Numero, and the
                ' result is read from the shared CampoNumero.
                Call Texto_Numero(FrmEmpDadosIniciaisx.txtInscricao.Text)

                FrmEmpRespx.txtRespEmp_CPF.Text = CampoNumero

            End If

            ' Roles that do not apply get the placeholder "NAO SE APLICA" for names and "0" for
            ' their numeric fields.
            If RTrim(FrmEmpRespx.txtRespRH_Nome.Text) = "" Then

                FrmEmpRespx.txtRespRH_Nome.Text = "NAO SE APLICA"

            End If

            If RTrim(FrmEmpRespx.txtRespRH_CPF.Text) = "" Then

                FrmEmpRespx.txtRespRH_CPF.Text = "0"

            End If

            If RTrim(FrmEmpRespx.txtRespMedico_Nome.Text) = "" Then

                FrmEmpRespx.txtRespMedico_Nome.Text = "NAO SE APLICA"

            End If


            If RTrim(FrmEmpRespx.txtRespMedico_CPF.Text) = "" Then

                FrmEmpRespx.txtRespMedico_CPF.Text = "0"

            End If

            If RTrim(FrmEmpRespx.txtRespMedico_CRM.Text) = "" Then

                FrmEmpRespx.txtRespMedico_CRM.Text = "0"

            End If

            If RTrim(FrmEmpRespx.txtRespEngenheiro_Nome.Text) = "" Then

                FrmEmpRespx.txtRespEngenheiro_Nome.Text = "NAO SE APLICA"

            End If

            If RTrim(FrmEmpRespx.txtRespEngenheiro_CPF.Text) = "" Then

                FrmEmpRespx.txtRespEngenheiro_CPF.Text = "0"

            End If

            If RTrim(FrmEmpRespx.txtRespEngenheiro_CREA.Text) = "" Then

                FrmEmpRespx.txtRespEngenheiro_CREA.Text = "0"

            End If


        Else

            ' Runs whenever CPF becomes unchecked, whether by the user or by checking CNPJ or CEI.
            ' txtCNAE is always cleared here, erasing a placeholder or a real code alike.
            chkDomestico.Visible = False

            chkDomestico.Checked = False

            chkPAT.Visible = True
            chkSimples.Visible = True

            chkPAT.Checked = False
            chkSimples.Checked = False

            lblCNAE.Visible = True
            txtCNAE.Visible = True
            txtCNAE.Text = ""

            FrmEmpx.Menu_Empresas_INSS.Enabled = True

        End If

        ' Every path through this handler returns focus to the name field.
        txtNome.Focus()

    End Sub
    Private Sub chkTipoCEI_CheckedChanged(sender As Object, e As EventArgs) Handles chkTipoCEI.CheckedChanged

        If chkTipoCEI.Checked = True Then
            chkTipoCPF.Checked = False
            chkTipoCNPJ.Checked = False
            lblIncricao.Text = "C E I"
        End If

    End Sub

    Private Sub chkMEI_Click(sender As Object, e As EventArgs) Handles chkMEI.Click

        ' MEI and Simples exclude each other. Clearing chkSimples here fires its CheckedChanged,
        ' which only refocuses the name.
        If chkMEI.Checked = True Then
            chkSimples.Checked = False
        End If

        txtNome.Focus()

    End Sub

    Private Sub chkSimples_CheckedChanged(sender As Object, e As EventArgs) Handles chkSimples.CheckedChanged

        If chkSimples.Checked = True Then
            chkMEI.Checked = False
        End If

        txtNome.Focus()

    End Sub

    Private Sub ListMes_GotFocus(sender As Object, e As EventArgs)

        ListMes.BackColor = Color.White

    End Sub

    Private Sub ListMes_KeyPress(sender As Object, e As KeyPressEventArgs)

        ' Escape moves back to the CNAE field.
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtCNAE.Focus()
            Return
        End If


    End Sub

    Private Sub ListMes_LostFocus(sender As Object, e As EventArgs)

        ListMes.BackColor = Color.Gainsboro

    End Sub

    Private Sub chkDomestico_Click(sender As Object, e As EventArgs) Handles chkDomestico.Click
        txtNome.Focus()
    End Sub

    Private Sub lblEsocial_Tab08_ClassTrib2_Click(sender As Object, e As EventArgs)

        ' The list form is configured through the shared mParaForm slots: slot 20 selects the
        ' eSocial table, slot 12 holds the title and slot 41 "LISTSELE".
        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(20) = "ESOCIAL=08"
        mParaForm(80) = "1"
        mParaForm(82) = "0"
        mParaForm(83) = "0"
        mParaForm(12) = "e-Social:  Classe Tributária da Rmpresa"
        mParaForm(41) = "LISTSELE"

        ' ELop is incremented, and the option name is stored in the new Opcao1 slot before
        ' FrmListx is loaded.
        ELop = ELop + 1
        Opcao1(ELop) = "EMPRESA_ESOCIAL_TAB08_CLASSETRIBUTARIA"

        w1s = "999999"

        Call LOAD_FrmLIST()
        Call LOAD_FrmLIST()
        FrmListx.Show()
        FrmListx.Focus()

    End Sub

    Private Sub FrmEmpDadosIniciais_Load(sender As Object, e As EventArgs) Handles Me.Load

        k = 2

    End Sub

    Private Sub txtDataAbertura_GotFocus(sender As Object, e As EventArgs) Handles txtDataAbertura.GotFocus

        txtDataAbertura.BackColor = Color.White
        LBLMENSAG.Visible = True
        LBLMENSAG.Text = "Data da Abertura da Empresa"

    End Sub

    Private Sub txtDataAbertura_LostFocus(sender As Object, e As EventArgs) Handles txtDataAbertura.LostFocus

        ' Unlike the other LostFocus handlers, this one leaves LBLMENSAG visible with the date
        ' hint.
        txtDataAbertura.BackColor = Color.Gainsboro

    End Sub

    Private Sub txtDataAbertura_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDataAbertura.KeyPress

        ' Escape goes back to CNAE, skipping ListMes.
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtCNAE.Focus()
            Return
        End If

    End Sub

    Private Sub ListMes_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles ListMes.ItemCheck
        ' Checking or unchecking any month moves focus to the opening date.
        txtDataAbertura.Focus()
    End Sub
End Class
