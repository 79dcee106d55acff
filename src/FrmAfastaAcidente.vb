''' <summary>
''' Collects the accident details of an absence record: accident time and hours worked, checklists
''' for accident type, traffic, CAT type, partial CAT, communication, hospitalisation and leave, the
''' medical certificate fields, the physician and several e-Social coded lookups. Enter and Escape
''' in each text box move focus forward or back along a fixed chain, and checking an item in a
''' checklist moves focus to the next checklist. Each control turns white while focused and
''' Gainsboro when it loses focus. Label clicks fill the shared mParaForm slots, push a code onto
''' Opcao1 at a raised ELop level and open FrmListx, FrmEnderecox or a text form. The two return
''' buttons show FrmAfastax again and hide the FrmAfastaAcidentex instance.
''' </summary>
Public Class FrmAfastaAcidente
    ''' <summary>
    ''' Besides the white highlight, this handler sets the shared Timer1x to 1 and puts a hint text
    ''' in wwTimer1x. Every text box here does the same on focus except txtDataObito, while the
    ''' checklists only change colour.
    ''' </summary>
    Private Sub txtHoraAcidente_GotFocus(sender As Object, e As EventArgs) Handles txtHoraAcidente.GotFocus
        txtHoraAcidente.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Hora (HHMM) em que ocorreu o acidente"
    End Sub

    Private Sub txtHoraAcidente_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtHoraAcidente.KeyPress
        ' The Escape branch is empty because this is the first field of the chain, so there is
        ' nothing to go back to. Enter moves on to txtHorasTrabAntes.
        If e.KeyChar = ChrW(Keys.Escape) Then
        ElseIf e.KeyChar = ChrW(Keys.Enter) Then
            txtHorasTrabAntes.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Gainsboro is the resting colour that each GotFocus handler replaces with white, so only the
    ''' focused control stands out.
    ''' </summary>
    Private Sub txtHoraAcidente_LostFocus(sender As Object, e As EventArgs) Handles txtHoraAcidente.LostFocus
        txtHoraAcidente.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtHorasTrabAntes_GotFocus(sender As Object, e As EventArgs) Handles txtHorasTrabAntes.GotFocus
        txtHorasTrabAntes.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Horas (HHMM) trabalhadas, no dia, antes do acidente"
    End Sub

    Private Sub txtHorasTrabAntes_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtHorasTrabAntes.KeyPress
        ' Escape steps back to the accident time, and Enter hands over to the checklist chain,
        ' which then advances through ItemCheck rather than Enter.
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtHoraAcidente.Focus()
        ElseIf e.KeyChar = ChrW(Keys.Enter) Then
            ListTipoAcidente.Focus()
        End If
    End Sub

    Private Sub txtHorasTrabAntes_LostFocus(sender As Object, e As EventArgs) Handles txtHorasTrabAntes.LostFocus
        txtHorasTrabAntes.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtAtestado_Data_GotFocus(sender As Object, e As EventArgs) Handles txtAtestado_Data.GotFocus
        txtAtestado_Data.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Data do Atendimento"
    End Sub

    Private Sub txtAtestado_Data_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtAtestado_Data.KeyPress
        ' The Escape branch is empty because this is the first field of the certificate group.
        ' Enter moves to the certificate time.
        If e.KeyChar = ChrW(Keys.Escape) Then
        ElseIf e.KeyChar = ChrW(Keys.Enter) Then
            txtAtestado_Hora.Focus()
        End If
    End Sub

    Private Sub txtAtestado_Data_LostFocus(sender As Object, e As EventArgs) Handles txtAtestado_Data.LostFocus
        txtAtestado_Data.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtAtestado_Hora_GotFocus(sender As Object, e As EventArgs) Handles txtAtestado_Hora.GotFocus
        txtAtestado_Hora.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Hora do Atendimento"
    End Sub

    Private Sub txtAtestado_Hora_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtAtestado_Hora.KeyPress
        ' Enter leads to ListInternado, whose ItemCheck moves on to ListAfastado and then to
        ' txtAtestado_DiasTratamento, so the chain runs through both checklists.
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtAtestado_Data.Focus()
        ElseIf e.KeyChar = ChrW(Keys.Enter) Then
            ListInternado.Focus()
        End If
    End Sub

    Private Sub txtAtestado_Hora_LostFocus(sender As Object, e As EventArgs) Handles txtAtestado_Hora.LostFocus
        txtAtestado_Hora.BackColor = Color.Gainsboro
    End Sub


    Private Sub txtAtestado_DiasTratamento_GotFocus(sender As Object, e As EventArgs) Handles txtAtestado_DiasTratamento.GotFocus
        txtAtestado_DiasTratamento.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Duração estimada do tratamento, em dias"
    End Sub

    Private Sub txtAtestado_DiasTratamento_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtAtestado_DiasTratamento.KeyPress
        ' Escape goes back to ListAfastado, the reverse of the ItemCheck step that brought focus
        ' here.
        If e.KeyChar = ChrW(Keys.Escape) Then
            ListAfastado.Focus()
        ElseIf e.KeyChar = ChrW(Keys.Enter) Then
            txtAtestado_Codigo_CID.Focus()
        End If
    End Sub

    Private Sub txtAtestado_DiasTratamento_LostFocus(sender As Object, e As EventArgs) Handles txtAtestado_DiasTratamento.LostFocus
        txtAtestado_DiasTratamento.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtAtestado_Codigo_CID_GotFocus(sender As Object, e As EventArgs) Handles txtAtestado_Codigo_CID.GotFocus
        txtAtestado_Codigo_CID.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Informar o código na tabela de classificação internacional de doenças"
    End Sub

    Private Sub txtAtestado_Codigo_CID_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtAtestado_Codigo_CID.KeyPress
        ' Enter from the CID code jumps straight to the physician name and skips both CAT origin
        ' fields. Those fields are reached only by clicking them or through their own Escape and
        ' Enter links.
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtAtestado_DiasTratamento.Focus()
        ElseIf e.KeyChar = ChrW(Keys.Enter) Then
            txtAtestado_Medico_Nome.Focus()
        End If
    End Sub

    Private Sub txtAtestado_Codigo_CID_LostFocus(sender As Object, e As EventArgs) Handles txtAtestado_Codigo_CID.LostFocus
        txtAtestado_Codigo_CID.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtAtestado_CAT_Origem_Data_GotFocus(sender As Object, e As EventArgs) Handles txtAtestado_CAT_Origem_Data.GotFocus
        txtAtestado_CAT_Origem_Data.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Informar a data da CAT de origem"
    End Sub

    Private Sub txtAtestado_CAT_Origem_Data_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtAtestado_CAT_Origem_Data.KeyPress
        ' Escape returns to the CID code and Enter goes to the CAT origin number, forming a side
        ' path next to the main chain.
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtAtestado_Codigo_CID.Focus()
        ElseIf e.KeyChar = ChrW(Keys.Enter) Then
            txtAtestado_CAT_Origem_Numero.Focus()
        End If
    End Sub

    Private Sub txtAtestado_CAT_Origem_Data_LostFocus(sender As Object, e As EventArgs) Handles txtAtestado_CAT_Origem_Data.LostFocus
        txtAtestado_CAT_Origem_Data.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtAtestado_CAT_Origem_Numero_GotFocus(sender As Object, e As EventArgs) Handles txtAtestado_CAT_Origem_Numero.GotFocus
        txtAtestado_CAT_Origem_Numero.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Informar o número da CAT de origem, quando tratar-se de CAT de reabertura ou CAT complementar."
    End Sub

    Private Sub txtAtestado_CAT_Origem_Numero_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtAtestado_CAT_Origem_Numero.KeyPress
        ' Enter rejoins the main chain at the physician name, the same place Enter from the CID
        ' code reaches.
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtAtestado_CAT_Origem_Data.Focus()
        ElseIf e.KeyChar = ChrW(Keys.Enter) Then
            txtAtestado_Medico_Nome.Focus()
        End If
    End Sub

    Private Sub txtAtestado_CAT_Origem_Numero_LostFocus(sender As Object, e As EventArgs) Handles txtAtestado_CAT_Origem_Numero.LostFocus
        txtAtestado_CAT_Origem_Numero.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtAtestado_Medico_Nome_GotFocus(sender As Object, e As EventArgs) Handles txtAtestado_Medico_Nome.GotFocus
        txtAtestado_Medico_Nome.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Preencher com o nome do médico encarregado do exame médico, não necessariamente o médico coordenador do PCMSO"
    End Sub

    Private Sub txtAtestado_Medico_Nome_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtAtestado_Medico_Nome.KeyPress
        ' Escape goes back to the CID code, not to the CAT origin number, so moving backward also
        ' skips the CAT origin fields.
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtAtestado_Codigo_CID.Focus()
        ElseIf e.KeyChar = ChrW(Keys.Enter) Then
            txtAtestado_Medico_CRM_Numero.Focus()
        End If
    End Sub

    Private Sub txtAtestado_Medico_Nome_LostFocus(sender As Object, e As EventArgs) Handles txtAtestado_Medico_Nome.LostFocus
        txtAtestado_Medico_Nome.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtAtestado_Medico_CRM_Numero_GotFocus(sender As Object, e As EventArgs) Handles txtAtestado_Medico_CRM_Numero.GotFocus
        txtAtestado_Medico_CRM_Numero.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Número de inscrição do médico encarregado do exame no Conselho Regional de Medicina."
    End Sub

    Private Sub txtAtestado_Medico_CRM_Numero_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtAtestado_Medico_CRM_Numero.KeyPress
        ' Part of the physician chain: name, CRM number, CRM state.
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtAtestado_Medico_Nome.Focus()
        ElseIf e.KeyChar = ChrW(Keys.Enter) Then
            txtAtestado_Medico_CRM_UF.Focus()
        End If
    End Sub

    Private Sub txtAtestado_Medico_CRM_Numero_LostFocus(sender As Object, e As EventArgs) Handles txtAtestado_Medico_CRM_Numero.LostFocus
        txtAtestado_Medico_CRM_Numero.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtAtestado_Medico_CRM_UF_GotFocus(sender As Object, e As EventArgs) Handles txtAtestado_Medico_CRM_UF.GotFocus
        txtAtestado_Medico_CRM_UF.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Preencher com a sigla da UF de expedição do CRM."
    End Sub

    Private Sub txtAtestado_Medico_CRM_UF_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtAtestado_Medico_CRM_UF.KeyPress
        ' The Enter branch is empty because the CRM state is the last field of the chain, so Enter
        ' leaves focus where it is.
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtAtestado_Medico_CRM_Numero.Focus()
        ElseIf e.KeyChar = ChrW(Keys.Enter) Then

        End If
    End Sub

    Private Sub txtAtestado_Medico_CRM_UF_LostFocus(sender As Object, e As EventArgs) Handles txtAtestado_Medico_CRM_UF.LostFocus
        txtAtestado_Medico_CRM_UF.BackColor = Color.Gainsboro
    End Sub

    ''' <summary>
    ''' Returns without any check. FrmAfastax is made visible before Focus is called, because a
    ''' control on a hidden form cannot take focus.
    ''' </summary>
    Private Sub cmdVoltar_Click(sender As Object, e As EventArgs) Handles cmdVoltar.Click
        FrmAfastax.Visible = True
        FrmAfastaAcidentex.Hide()
        FrmAfastax.txtDataAfasta.Focus()
    End Sub
    Private Sub cmdVoltarcomTeste_Click(sender As Object, e As EventArgs) Handles cmdVoltarcomTeste.Click
        ' Teste_Erro_FrmAfastaAcidente is called with 999 and is expected to leave the shared ERRO
        ' flag. When ERRO is "E" the user stays on this form; otherwise the steps match cmdVoltar.
        Call Teste_Erro_FrmAfastaAcidente(999)
        If ERRO <> "E" Then
            FrmAfastax.Visible = True
            FrmAfastaAcidentex.Hide()
            FrmAfastax.txtDataAfasta.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The checklists only change colour on focus and set no hint text in wwTimer1x.
    ''' </summary>
    Private Sub ListTipoAcidente_GotFocus(sender As Object, e As EventArgs) Handles ListTipoAcidente.GotFocus
        ListTipoAcidente.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Checking or unchecking any item moves focus to ListTransito, which is the next checklist.
    ''' </summary>
    Private Sub ListTipoAcidente_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles ListTipoAcidente.ItemCheck
        ListTransito.Focus()
    End Sub

    Private Sub ListTipoAcidente_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ListTipoAcidente.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtHorasTrabAntes.Focus()
        End If
    End Sub


    Private Sub ListTipoAcidente_LostFocus(sender As Object, e As EventArgs) Handles ListTipoAcidente.LostFocus
        ListTipoAcidente.BackColor = Color.Gainsboro
    End Sub

    Private Sub ListTipoCAT_GotFocus(sender As Object, e As EventArgs) Handles ListTipoCAT.GotFocus
        ListTipoCAT.BackColor = Color.White
    End Sub

    Private Sub ListTipoCAT_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles ListTipoCAT.ItemCheck
        ' ItemCheck fires before the check state changes, so the clicked item's new state must be
        ' read from e.NewValue, while item 2's current state is read with GetItemChecked. For
        ' example, checking item 2 makes the first clause true and the death-date controls appear.
        ' Checking item 0 while item 2 is already checked makes the second clause true, so they
        ' stay visible. Unchecking item 2 makes both clauses false and hides them.
        If (e.Index = 2 AndAlso e.NewValue = CheckState.Checked) OrElse (e.Index <> 2 AndAlso FrmAfastaAcidentex.ListTipoCAT.GetItemChecked(2) = True) Then
            lblDataObito.Visible = True
            txtDataObito.Visible = True
        Else
            lblDataObito.Visible = False
            txtDataObito.Visible = False
        End If

        ' Focus advances whatever the visibility outcome, and txtDataObito has no place in the key
        ' chain.
        ListCatParcial.Focus()
    End Sub

    Private Sub ListTipoCAT_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ListTipoCAT.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            ListTransito.Focus()
        End If
    End Sub

    Private Sub ListTipoCAT_LostFocus(sender As Object, e As EventArgs) Handles ListTipoCAT.LostFocus
        ListTipoCAT.BackColor = Color.Gainsboro
    End Sub

    Private Sub ListCatParcial_GotFocus(sender As Object, e As EventArgs) Handles ListCatParcial.GotFocus
        ListCatParcial.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Moves on to ListComunicou, the last checklist of this group.
    ''' </summary>
    Private Sub ListCatParcial_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles ListCatParcial.ItemCheck
        ListComunicou.Focus()
    End Sub

    Private Sub ListCatParcial_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ListCatParcial.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            ListTipoCAT.Focus()
        End If
    End Sub

    Private Sub ListCatParcial_LostFocus(sender As Object, e As EventArgs) Handles ListCatParcial.LostFocus
        ListCatParcial.BackColor = Color.Gainsboro
    End Sub

    Private Sub ListComunicou_GotFocus(sender As Object, e As EventArgs) Handles ListComunicou.GotFocus
        ListComunicou.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Left empty: ListComunicou ends this checklist chain, so a check does not move focus.
    ''' </summary>
    Private Sub ListComunicou_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles ListComunicou.ItemCheck

    End Sub


    Private Sub ListComunicou_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ListComunicou.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            ListCatParcial.Focus()
        End If
    End Sub

    Private Sub ListComunicou_LostFocus(sender As Object, e As EventArgs) Handles ListComunicou.LostFocus
        ListComunicou.BackColor = Color.Gainsboro
    End Sub

    Private Sub ListInternado_GotFocus(sender As Object, e As EventArgs) Handles ListInternado.GotFocus
        ListInternado.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Moves on to ListAfastado, which in turn leads back into the text fields through its own
    ''' ItemCheck.
    ''' </summary>
    Private Sub ListInternado_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles ListInternado.ItemCheck
        ListAfastado.Focus()
    End Sub

    Private Sub ListInternado_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ListInternado.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtAtestado_Hora.Focus()
        End If
    End Sub

    Private Sub ListInternado_LostFocus(sender As Object, e As EventArgs) Handles ListInternado.LostFocus
        ListInternado.BackColor = Color.Gainsboro
    End Sub

    Private Sub ListAfastado_GotFocus(sender As Object, e As EventArgs) Handles ListAfastado.GotFocus
        ListAfastado.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Hands the chain back to the text fields at the estimated treatment days.
    ''' </summary>
    Private Sub ListAfastado_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles ListAfastado.ItemCheck
        txtAtestado_DiasTratamento.Focus()
    End Sub


    Private Sub ListAfastado_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ListAfastado.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            ListInternado.Focus()
        End If
    End Sub

    Private Sub ListAfastado_LostFocus(sender As Object, e As EventArgs) Handles ListAfastado.LostFocus
        ListAfastado.BackColor = Color.Gainsboro
    End Sub

    ''' <summary>
    ''' Common pattern for e-Social table lookups. Slots 1 to 4 of mParaForm are set to "*", slot 20
    ''' names the table ("ESOCIAL=16" here), slots 80, 82 and 83 take "1", "0", "0", slot 12 takes
    ''' the title and slot 41 takes "LISTSELE". ELop is then raised and Opcao1 at that level records
    ''' which lookup is open. LOAD_FrmLIST is called twice before FrmListx is shown and focused.
    ''' </summary>
    Private Sub lblSituacaoGeradora_Click(sender As Object, e As EventArgs) Handles lblSituacaoGeradora.Click
        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(20) = "ESOCIAL=16"
        mParaForm(80) = "1"
        mParaForm(82) = "0"
        mParaForm(83) = "0"
        mParaForm(12) = "e-Social:  Situação Geradora do Acidente" 'Titulo
        mParaForm(41) = "LISTSELE"
        ELop = ELop + 1
        Opcao1(ELop) = "ACIDENTE_ESOCIAL_TAB16_SITUACAO_GERADORA"
        w1s = "999999"
        Call LOAD_FrmLIST()
        Call LOAD_FrmLIST()
        FrmListx.Show()
        FrmListx.Focus()
    End Sub

    ''' <summary>
    ''' Same lookup pattern as the situation handler, using table "ESOCIAL=13" and the body-part
    ''' code in Opcao1.
    ''' </summary>
    Private Sub lblParteCorpo2_Click(sender As Object, e As EventArgs) Handles lblParteCorpo2.Click
        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(20) = "ESOCIAL=13"
        mParaForm(80) = "1"
        mParaForm(82) = "0"
        mParaForm(83) = "0"
        mParaForm(12) = "e-Social:  Parte do Corpo Atingida" 'Titulo
        mParaForm(41) = "LISTSELE"
        ELop = ELop + 1
        Opcao1(ELop) = "ACIDENTE_ESOCIAL_TAB13_PARTE_DO_CORPO"
        w1s = "999999"
        Call LOAD_FrmLIST()
        Call LOAD_FrmLIST()
        FrmListx.Show()
        FrmListx.Focus()
    End Sub

    ''' <summary>
    ''' Same lookup pattern, using table "ESOCIAL=14" and the causing-agent code.
    ''' </summary>
    Private Sub lblAgenteCausador2_Click(sender As Object, e As EventArgs) Handles lblAgenteCausador2.Click
        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(20) = "ESOCIAL=14"
        mParaForm(80) = "1"
        mParaForm(82) = "0"
        mParaForm(83) = "0"
        mParaForm(12) = "e-Social:  Agente Causador" 'Titulo
        mParaForm(41) = "LISTSELE"
        ELop = ELop + 1
        Opcao1(ELop) = "ACIDENTE_ESOCIAL_TAB14_AGENTE_CAUSADOR"
        w1s = "999999"
        Call LOAD_FrmLIST()
        Call LOAD_FrmLIST()
        FrmListx.Show()
        FrmListx.Focus()
    End Sub

    ''' <summary>
    ''' Opens the shared address form for the accident location. ELop is raised and the address code
    ''' is stored in Opcao1. The placeholder prompts are written only when the neighbourhood or city
    ''' label is empty, so an earlier choice is kept. Before the form is shown and focused, this
    ''' handler positions it, shows the back button, hides gb2 and gb3 and calls Limpa_FrmEndereco.
    ''' </summary>
    Private Sub lblEnderecoAcidente2_Click(sender As Object, e As EventArgs) Handles lblEnderecoAcidente2.Click
        ELop = ELop + 1
        Opcao1(ELop) = "AFASTA_ACIDENTE_ENDERECO"
        FrmEnderecox.lblNome1.Text = "Endereço onde Ocorreu o Acidente (se Fora da Empresa)"
        If FrmEnderecox.lblBairro1.Text = "" Then FrmEnderecox.lblBairro1.Text = "Clique AQUI para Escolher o Bairro"
        If FrmEnderecox.lblCidade1.Text = "" Then FrmEnderecox.lblCidade1.Text = "Clique AQUI para Escolher a Cidade"
        Posicao_FrmEndereco(1)
        FrmEnderecox.cmdVoltar.Visible = True
        FrmEnderecox.gb2.Visible = False
        FrmEnderecox.gb3.Visible = False
        Call Limpa_FrmEndereco()
        FrmEnderecox.Visible = True
        FrmEnderecox.txtEndereco.Focus()
    End Sub

    ''' <summary>
    ''' Unlike the other e-Social lookups, slots 1 and 2 of mParaForm carry "CENTRO" and "100"
    ''' instead of "*".
    ''' </summary>
    Private Sub lblTipoLocalAcidente_Click(sender As Object, e As EventArgs) Handles lblTipoLocalAcidente.Click
        mParaForm(1) = "CENTRO"
        mParaForm(2) = "100"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(20) = "ESOCIAL=95"
        mParaForm(80) = "1"
        mParaForm(82) = "0"
        mParaForm(83) = "0"
        mParaForm(12) = "e-Social:  Tipo do Local do Acidente" 'Titulo
        mParaForm(41) = "LISTSELE"
        ELop = ELop + 1
        Opcao1(ELop) = "ACIDENTE_ESOCIAL_TAB95_TIPO_LOCAL"
        w1s = "999999"
        Call LOAD_FrmLIST()
        Call LOAD_FrmLIST()
        FrmListx.Show()
        FrmListx.Focus()
    End Sub

    ''' <summary>
    ''' Opens a free-text editor instead of a list. ELop and Opcao1 are set first, slots 2 and 103
    ''' take numbers rather than strings, the title in slot 11 is copied to slot 101, slot 20 takes
    ''' "CAMPO1", and Configura_FrmTexto(0) does the rest.
    ''' </summary>
    Private Sub lblEspecificaLocalAcidente_Click(sender As Object, e As EventArgs) Handles lblEspecificaLocalAcidente.Click
        ELop = ELop + 1
        Opcao1(ELop) = "AFASTA_ACIDENTE_ESPECIFICACAO_LOCAL"
        mParaForm(1) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(2) = 780
        mParaForm(103) = 80
        mParaForm(11) = "Especificação do Local do Acidente (Pátio, Rampa de Acesso, Posto de Trabalho, etc)" 'Titulo
        mParaForm(101) = mParaForm(11)
        mParaForm(20) = "CAMPO1"
        Call Configura_FrmTexto(0)
    End Sub

    ''' <summary>
    ''' This lookup puts its title in mParaForm(11), where the e-Social list handlers above use slot
    ''' 12. The table is "ESOCIAL=17".
    ''' </summary>
    Private Sub lblAtestado_Natureza_Lesao_Click(sender As Object, e As EventArgs) Handles lblAtestado_Natureza_Lesao2.Click
        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(20) = "ESOCIAL=17"
        mParaForm(80) = "1"
        mParaForm(82) = "0"
        mParaForm(83) = "0"
        mParaForm(11) = "Natureza da Lesão definida pelo Medico (Tabela 17)" 'Titulo
        mParaForm(41) = "LISTSELE"
        ELop = ELop + 1
        Opcao1(ELop) = "ACIDENTE_ESOCIAL_TAB17_NATUREZA_LESAO"
        w1s = "999999"
        Call LOAD_FrmLIST()
        Call LOAD_FrmLIST()
        FrmListx.Show()
        FrmListx.Focus()
    End Sub

    ''' <summary>
    ''' Same free-text pattern as the location specification, with 840 and 100 in slots 2 and 103
    ''' and the diagnosis code in Opcao1.
    ''' </summary>
    Private Sub lblAtestado_Diagnostico_Click(sender As Object, e As EventArgs) Handles lblAtestado_Diagnostico2.Click
        ELop = ELop + 1
        Opcao1(ELop) = "AFASTA_ACIDENTE_DIAGNOSTICO"
        mParaForm(1) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(2) = 840
        mParaForm(103) = 100
        mParaForm(11) = "Diagnóstico definido pelo Medico" 'Titulo
        mParaForm(101) = mParaForm(11)
        mParaForm(20) = "CAMPO1"
        Call Configura_FrmTexto(0)
    End Sub
    ''' <summary>
    ''' When checked, p1 is set to 1702 and the two address routines run before xRow_EMP and
    ''' wwsNew(200) are read. The neighbourhood and city codes go through CInt, which throws on
    ''' DBNull or non-numeric text. When unchecked, only the prompt text is restored, and
    ''' Acesso_Bairro1 and Acesso_Cidade1 keep their last values.
    ''' </summary>
    Private Sub chkLocalEmpresa_CheckedChanged(sender As Object, e As EventArgs) Handles chkLocalEmpresa.CheckedChanged
        If chkLocalEmpresa.Checked = True Then
            p1 = 1702
            Call Linha_Endereco_Empresa()
            Call Linha_endereco_Padrao_eSocial_FrmEndereco()
            Acesso_Bairro1 = CInt(xRow_EMP("bairro"))
            Acesso_Cidade1 = CInt(xRow_EMP("cidade"))
            lblEnderecoAcidente2.Text = wwsNew(200)

        Else
            lblEnderecoAcidente2.Text = "Clique aqui para informar o Local (Endereço) do Acidente"
        End If
    End Sub

    ''' <summary>
    ''' Like the other checklists, this one only highlights itself on focus.
    ''' </summary>
    Private Sub ListTransito_GotFocus(sender As Object, e As EventArgs) Handles ListTransito.GotFocus
        ListTransito.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Advances to ListTipoCAT, whose own ItemCheck also sets the visibility of the death-date
    ''' controls.
    ''' </summary>
    Private Sub ListTransito_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles ListTransito.ItemCheck
        ListTipoCAT.Focus()
    End Sub

    ''' <summary>
    ''' Escape steps back to ListTipoAcidente, the previous checklist in the chain.
    ''' </summary>
    Private Sub ListTransito_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ListTransito.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            ListTipoAcidente.Focus()
        End If
    End Sub

    Private Sub ListTransito_LostFocus(sender As Object, e As EventArgs) Handles ListTransito.LostFocus
        ListTransito.BackColor = Color.Gainsboro
    End Sub

    ''' <summary>
    ''' Same lookup pattern, using table "ESOCIAL=131" and Opcao1 code ESOCIAL_TIPO_ORGAO_CLASSE.
    ''' </summary>
    Private Sub lblAtestado_Medico_OC_Tipo2_Click(sender As Object, e As EventArgs) Handles lblAtestado_Medico_OC_Tipo2.Click
        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(20) = "ESOCIAL=131"
        mParaForm(80) = "1"
        mParaForm(82) = "0"
        mParaForm(83) = "0"
        mParaForm(12) = "e-Social:  Tipo Orgão de Classe" 'Titulo
        mParaForm(41) = "LISTSELE"
        ELop = ELop + 1
        Opcao1(ELop) = "ESOCIAL_TIPO_ORGAO_CLASSE"
        w1s = "999999"
        Call LOAD_FrmLIST()
        Call LOAD_FrmLIST()
        FrmListx.Show()
        FrmListx.Focus()
    End Sub

    ''' <summary>
    ''' Same lookup pattern, using table "ESOCIAL=132" and Opcao1 code ESOCIAL_LATERALIDADE.
    ''' </summary>
    Private Sub lblLateralidade_Click(sender As Object, e As EventArgs) Handles lblLateralidade.Click
        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(20) = "ESOCIAL=132"
        mParaForm(80) = "1"
        mParaForm(82) = "0"
        mParaForm(83) = "0"
        mParaForm(12) = "e-Social:  Lateralidade" 'Titulo
        mParaForm(41) = "LISTSELE"
        ELop = ELop + 1
        Opcao1(ELop) = "ESOCIAL_LATERALIDADE"
        w1s = "999999"
        Call LOAD_FrmLIST()
        Call LOAD_FrmLIST()
        FrmListx.Show()
        FrmListx.Focus()
    End Sub

    ''' <summary>
    ''' Like the lesion-nature lookup, this one puts its title in mParaForm(11) rather than slot 12.
    ''' The table is "ESOCIAL=24".
    ''' </summary>
    Private Sub lblCodAcidTrab2_Click(sender As Object, e As EventArgs) Handles lblCodAcidTrab2.Click
        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(20) = "ESOCIAL=24"
        mParaForm(80) = "1"
        mParaForm(82) = "0"
        mParaForm(83) = "0"
        mParaForm(11) = "Codigo do Acidente do Trabalho (Tabela 24)" 'Titulo
        mParaForm(41) = "LISTSELE"
        ELop = ELop + 1
        Opcao1(ELop) = "ACIDENTE_ESOCIAL_TAB24_COD_ACIDENTE"
        w1s = "999999"
        Call LOAD_FrmLIST()
        Call LOAD_FrmLIST()
        FrmListx.Show()
        FrmListx.Focus()
    End Sub

    ''' <summary>
    ''' The death-date box only changes colour: it sets no hint and has no key navigation. It is
    ''' shown only while item 2 of ListTipoCAT is checked.
    ''' </summary>
    Private Sub txtDataObito_GotFocus(sender As Object, e As EventArgs) Handles txtDataObito.GotFocus
        txtDataObito.BackColor = Color.White
    End Sub

    Private Sub txtDataObito_LostFocus(sender As Object, e As EventArgs) Handles txtDataObito.LostFocus
        txtDataObito.BackColor = Color.Gainsboro
    End Sub

End Class
