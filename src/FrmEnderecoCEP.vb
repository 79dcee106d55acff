''' <summary>
''' Collects an address for whichever registration screen opened it, which is chosen by the shared
''' Opcao string and by the Opcao1/ELop step stack. Pressing Enter on a CEP runs a lookup that fills
''' the street, complement, state, DDD, city and neighbourhood fields. When the city and
''' neighbourhood are found in tabtab, their registered "code - name" entries replace the plain
''' names. Enter moves focus forward field by field and Esc moves it back, and each field is white
''' while focused and Gainsboro after. The two return buttons format the fields into the caller's
''' labels or list and hide this form. The city and neighbourhood labels and buttons push steps onto
''' Opcao1 before handing control to a list screen or a table-inclusion screen, and the
''' neighbourhood paths need the city label to start with a nonzero six-character code.
''' </summary>
Public Class FrmEnderecoCEP
    Private Sub txtCEP_GotFocus(sender As Object, e As EventArgs) Handles txtCEP.GotFocus
        ' Timer1x = 1 together with the field's prompt in wwTimer1x is how this form hands the
        ' prompt to shared code; the GotFocus handlers below set these values or a LocalHelp code.
        Timer1x = 1
        wwTimer1x = "CEP - APENAS OS NÚMEROS"
        txtCEP.BackColor = Color.White
    End Sub
    Private Sub txtCEP_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtCEP.KeyPress
        ' Esc does nothing here, and any key other than Enter just types into the field, so the
        ' lookup runs only when Enter is pressed.
        If e.KeyChar = Chr(27) Then
            Exit Sub
        End If

        If e.KeyChar <> Chr(13) Then
            Exit Sub
        End If

        ' CEP_Consulta's results are read from wRS slots 12 to 18. The city and the neighbourhood
        ' labels hold "code - name" as their lists give them: the city registered with the IBGE
        ' code wRS(17) (tabtab 1) and its neighbourhood named wRS(14) (tabtab 2); one not registered
        ' shows only its name, to be chosen or included.
        CEP_Consulta(txtCEP.Text)
        txtEndereco.Text = wRS(12)
        txtComplemento.Text = wRS(13)
        lblBairro1.Text = wRS(14)
        lblCidade1.Text = wRS(15)
        ' The query always runs, but its rows are used only when wRS(17) is non-empty; otherwise
        ' the city label keeps the plain wRS(15) name set above.
        ACCESS_DATASET("SELECT * FROM tabtab WHERE tabela = 1 AND situacao = 'A' AND codigo = ?", "tabtab", "folhafix", wRS(17))
        If wRS(17) <> "" And xTabTab.Rows.Count > 0 Then
            ' ZeroAntes with width 6 prepares CampoZero from the row's acesso value, so the label
            ' begins with six characters and " - ". Later code reads the code back with
            ' Val(Mid(text, 1, 6)) and the name from position 9.
            ZeroAntes(xTabTab.Rows(0)("acesso"), 6)
            lblCidade1.Text = CampoZero & " - " & RTrim(xTabTab.Rows(0)("nome"))
            ' The neighbourhood must be under this city: its codigo is matched with the city's
            ' CampoZero as a LIKE prefix, and its nome must equal wRS(14) exactly. A neighbourhood
            ' of the same name under another city therefore does not match.
            ACCESS_DATASET("SELECT * FROM tabtab WHERE tabela = 2 AND situacao = 'A' AND codigo LIKE ? AND nome = ?", "tabtab", "folhafix", CampoZero & "%", wRS(14))
            ' If there is no neighbourhood name or no matching row, the label keeps the bare
            ' wRS(14) name assigned above.
            If wRS(14) <> "" And xTabTab.Rows.Count > 0 Then ZeroAntes(xTabTab.Rows(0)("acesso"), 6) : lblBairro1.Text = CampoZero & " - " & RTrim(xTabTab.Rows(0)("nome"))
        End If
        ' UF and DDD come straight from the lookup, with no table check.
        txtUF.Text = wRS(16)
        txtDDD.Text = wRS(18)

        ' txtEndereco is focused last, so that is where focus ends after a lookup.
        txtNumero.Focus()

        txtEndereco.Focus()

        Exit Sub
    End Sub


    ''' <summary>
    ''' Each Opcao prefix is tested by its own If rather than an ElseIf chain, so every matching
    ''' block runs. An Opcao that matches none of the tests leaves this form visible.
    ''' </summary>
    Private Sub cmdVoltar_Click(sender As Object, e As EventArgs) Handles cmdVoltar.Click
        '--------------------------------------------------------------------------------------------------------------------------
        If Mid(Opcao, 1, 11) = "CAD_EMPRESA" Then
            FrmEmpx.GB_Endereco.Visible = True
            FrmEmpx.ListEndereco.Items.Clear()
            ' Mid(label, 9, 30) skips the first eight characters ("code -") of a "code - name"
            ' label and takes at most 30 characters after them. For example, "000042 - CENTRO"
            ' yields " CENTRO".
            FrmEmpx.ListEndereco.Items.Add(RTrim(txtEndereco.Text) & "  " & RTrim(txtNumero.Text))
            FrmEmpx.ListEndereco.Items.Add(RTrim(txtComplemento.Text) & "  " & RTrim(Mid(lblBairro1.Text, 9, 30)))
            FrmEmpx.ListEndereco.Items.Add("CEP:" & RTrim(txtCEP.Text) & "  " & RTrim(Mid(lblCidade1.Text, 9, 30)) & "  " & RTrim(txtUF.Text))
            ' Company callers get a four-line list; the cell phone and email are not passed back.
            FrmEmpx.ListEndereco.Items.Add("Telefone Fixo: " & RTrim(txtFoneFixo.Text))

            FrmEmpx.Show()
            FrmEnderecox.Hide()
            FrmEmpx.Focus()
        End If

        '------------------------------------------------------ CAD_FILIAL          ----------------------------------------  CAD_FILIAL  
        If Mid(Opcao, 1, 10) = "CAD_FILIAL" Then
            ' Filial, SEFIP responsible and tomador callers all receive the same two-label layout:
            ' street line, then CEP, city and UF.
            FrmFilialx.lblEndereco1.Text = RTrim(txtEndereco.Text) & "  " & RTrim(txtNumero.Text) & "  " & RTrim(txtComplemento.Text) & "  " & RTrim(Mid(lblBairro1.Text, 9, 30))
            FrmFilialx.lblEndereco2.Text = "CEP:" & RTrim(txtCEP.Text) & "  " & RTrim(Mid(lblCidade1.Text, 9, 30)) & "  " & RTrim(txtUF.Text)
            FrmFilialx.Show()
            FrmEnderecox.Hide()
            FrmFilialx.Focus()
        End If

        '------------------------------------------------------ CAD_FUNCIONARIO     ----------------------------------------  CAD_FUNCIONARIO
        If Mid(Opcao, 1, 15) = "CAD_FUNCIONARIO" Then

            FrmFun2x.ListEndereco.Items.Clear()
            FrmFun2x.ListEndereco.Items.Add(RTrim(txtEndereco.Text) & "  " & RTrim(txtNumero.Text) & "  " & RTrim(txtComplemento.Text) & "  " & RTrim(Mid(lblBairro1.Text, 9, 30)))
            ' Employee callers get three list lines: the address, then CEP with both phones, then
            ' the email.
            FrmFun2x.ListEndereco.Items.Add("CEP:" & RTrim(txtCEP.Text) & "  " & RTrim(Mid(lblCidade1.Text, 9, 30)) & "  " & RTrim(txtUF.Text) & "     Telefone Fixo: " & RTrim(txtFoneFixo.Text) & "    Telefone Celular: " & RTrim(txtFoneCEL.Text))
            FrmFun2x.ListEndereco.Items.Add("email:" & RTrim(txteMail.Text))
            FrmFun2x.Show()
            FrmEnderecox.Hide()
            FrmFun2x.Focus()
        End If
        '------------------------------------------------------ CAD_RESP_SEFIP
        If Opcao = "CAD_RESP_SEFIP" Then
            FrmRespx.lblEndereco1.Text = RTrim(txtEndereco.Text) & "  " & RTrim(txtNumero.Text) & "  " & RTrim(txtComplemento.Text) & "  " & RTrim(Mid(lblBairro1.Text, 9, 30))
            FrmRespx.lblEndereco2.Text = "CEP:" & RTrim(txtCEP.Text) & "  " & RTrim(Mid(lblCidade1.Text, 9, 30)) & "  " & RTrim(txtUF.Text)
            FrmRespx.Show()
            FrmEnderecox.Hide()
            FrmRespx.Focus()
        End If

        ' The sindicato path copies nothing back; it only hides this form and focuses FrmSindX.
        If Mid(Opcao, 1, 8) = "CAD_SIND" Then
            FrmEnderecox.Hide()
            FrmSindX.Focus()
        End If

        If Mid(Opcao, 1, 8) = "CAD_TOMA" Then
            FrmTomax.lblEndereco1.Text = RTrim(txtEndereco.Text) & "  " & RTrim(txtNumero.Text) & "  " & RTrim(txtComplemento.Text) & "  " & RTrim(Mid(lblBairro1.Text, 9, 30))
            FrmTomax.lblEndereco2.Text = "CEP:" & RTrim(txtCEP.Text) & "  " & RTrim(Mid(lblCidade1.Text, 9, 30)) & "  " & RTrim(txtUF.Text)
            FrmTomax.Show()
            FrmEnderecox.Hide()
            FrmTomax.Focus()
        End If
        '------------------------------------------------------ eSOCIAL
        If Opcao1(ELop) = "AFASTA_ACIDENTE_ENDERECO" Then
            ELop = ELop - 1
            EvitaDup_FrmEndereco_Endereco_em_uma_Linha()
            ' The label takes wwsNew(1) after EvitaDup_FrmEndereco_Endereco_em_uma_Linha has run,
            ' so that call must come first.
            FrmAfastaAcidentex.lblEnderecoAcidente2.Text = wwsNew(1)
            FrmEnderecox.Hide()
            FrmAfastaAcidentex.Focus()
        End If

        '------------------------------------------------------------------------------------------------------------- FUN_ENDER_ALT
        If Opcao = "CAD_FUN_ALT_ENDERECO" Then
            FrmEnderecox.Hide()
            ' For address changes the form is hidden and control passes to Load_Frm200 without
            ' copying any fields here.
            Load_Frm200()
        End If

        If Opcao = "CAD_CI_CAD_INC" Or Opcao = "CAD_CI_ALT" Then
            FrmEnderecox.Hide()
        End If
    End Sub


    '---------------------
    Private Sub cmdVoltarcomTeste_Click(sender As Object, e As EventArgs) Handles cmdVoltarcomTeste.Click

        ' Teste_Erro_FrmEndereco reports failure through the shared ERRO. "E" stops the return,
        ' and the form stays open so the user can correct the fields.
        Teste_Erro_FrmEndereco(999)
        If ERRO = "E" Then
            Exit Sub
        End If

        ' Flag(1) = 1 overrides Opcao with "CAD_EMPRESA_INCLUIR", which selects the company branch
        ' below; the change persists for any later code that reads Opcao.
        If Flag(1) = 1 Then
            Opcao = "CAD_EMPRESA_INCLUIR"
        End If

        ' Unlike cmdVoltar, this is an ElseIf chain, so only the first matching branch runs. Here
        ' the company list has three lines, with number, complement and neighbourhood joined on
        ' the first.
        If Mid(Opcao, 1, 11) = "CAD_EMPRESA" Then
            FrmEmpx.GB_Endereco.Visible = True
            FrmEmpx.ListEndereco.Items.Clear()
            FrmEmpx.ListEndereco.Items.Add(RTrim(txtEndereco.Text) & "  " & RTrim(txtNumero.Text) & "  " & RTrim(txtComplemento.Text) & "  " & RTrim(Mid(lblBairro1.Text, 9, 30)))
            FrmEmpx.ListEndereco.Items.Add("CEP:" & RTrim(txtCEP.Text) & "  " & RTrim(Mid(lblCidade1.Text, 9, 30)) & "  " & RTrim(txtUF.Text))
            FrmEmpx.ListEndereco.Items.Add("Telefone Fixo: " & RTrim(txtFoneFixo.Text))
            FrmEmpx.Show()
            FrmEnderecox.Hide()
            FrmEmpx.Focus()

            '------------------------------------------------------ CAD_FILIAL          ----------------------------------------  CAD_FILIAL  
        ElseIf Mid(Opcao, 1, 10) = "CAD_FILIAL" Then
            FrmFilialx.lblEndereco1.Text = RTrim(txtEndereco.Text) & "  " & RTrim(txtNumero.Text) & "  " & RTrim(txtComplemento.Text) & "  " & RTrim(Mid(lblBairro1.Text, 9, 30))
            FrmFilialx.lblEndereco2.Text = "CEP:" & RTrim(txtCEP.Text) & "  " & RTrim(Mid(lblCidade1.Text, 9, 30)) & "  " & RTrim(txtUF.Text)
            FrmFilialx.Show()
            FrmEnderecox.Hide()
            FrmFilialx.Focus()

            '------------------------------------------------------ CAD_RESP_SEFIP
        ElseIf Opcao = "CAD_RESP_SEFIP" Then
            FrmRespx.lblEndereco1.Text = RTrim(txtEndereco.Text) & "  " & RTrim(txtNumero.Text) & "  " & RTrim(txtComplemento.Text) & "  " & RTrim(Mid(lblBairro1.Text, 9, 30))
            FrmRespx.lblEndereco2.Text = "CEP:" & RTrim(txtCEP.Text) & "  " & RTrim(Mid(lblCidade1.Text, 9, 30)) & "  " & RTrim(txtUF.Text)
            FrmRespx.Show()
            FrmEnderecox.Hide()
            FrmRespx.Focus()

        ElseIf Mid(Opcao, 1, 8) = "CAD_TOMA" Then
            FrmTomax.lblEndereco1.Text = RTrim(txtEndereco.Text) & "  " & RTrim(txtNumero.Text) & "  " & RTrim(txtComplemento.Text) & "  " & RTrim(Mid(lblBairro1.Text, 9, 30))
            FrmTomax.lblEndereco2.Text = "CEP:" & RTrim(txtCEP.Text) & "  " & RTrim(Mid(lblCidade1.Text, 9, 30)) & "  " & RTrim(txtUF.Text)
            FrmTomax.Show()
            FrmEnderecox.Hide()
            FrmTomax.Focus()

        ElseIf Mid(Opcao, 1, 15) = "CAD_FUNCIONARIO" Then

            FrmFun2x.ListEndereco.Items.Clear()
            FrmFun2x.ListEndereco.Items.Add(RTrim(txtEndereco.Text) & "  " & RTrim(txtNumero.Text) & "  " & RTrim(txtComplemento.Text) & "  " & RTrim(Mid(lblBairro1.Text, 9, 30)))
            FrmFun2x.ListEndereco.Items.Add("CEP:" & RTrim(txtCEP.Text) & "  " & RTrim(Mid(lblCidade1.Text, 9, 30)) & "  " & RTrim(txtUF.Text) & "     Telefone Fixo: " & RTrim(txtFoneFixo.Text) & "    Telefone Celular: " & RTrim(txtFoneCEL.Text))
            FrmFun2x.ListEndereco.Items.Add("email:" & RTrim(txteMail.Text))
            FrmFun2x.Show()
            FrmEnderecox.Hide()
            FrmFun2x.Focus()

            '------------------------------------------------------------------------------------------------------------- CAD SINDICATO

        ElseIf Mid(Opcao, 1, 8) = "CAD_SIND" Then
            FrmEnderecox.Hide()
            FrmSindX.Focus()

        ElseIf Opcao1(ELop) = "AFASTA_ACIDENTE_ENDERECO" Then
            ELop = ELop - 1
            Linha_endereco_Padrao_eSocial_FrmEndereco()
            Acesso_Cidade1 = ww1(171)
            Acesso_Bairro1 = ww1(172)
            FrmAfastaAcidentex.lblEnderecoAcidente2.Text = wwsNew(200)
            FrmEnderecox.Hide()

        ElseIf Mid(Opcao, 1, 6) = "CAD_CI" Then
            FrmEnderecox.Hide()
        Else
            ' For any Opcao no branch recognises, a critical message shows the value and then End
            ' terminates the whole application, not just this form.
            MsgBox("Opção = " & Opcao, MsgBoxStyle.Critical, "Lannelor - Erro 12004 - Chame nosso Suporte")
            End
        End If


    End Sub

    '---------------------
    Private Sub cmdGravar_Click(sender As Object, e As EventArgs) Handles cmdGravar.Click
        '------------------------------------------------------------------------------------------------------------- 

        Teste_Erro_FrmEndereco(999)
        ' Validation must pass before anything is saved.
        If ERRO = "E" Then
            Exit Sub
        End If

        ' This ERRO test repeats the one above, so Gravacao_Funcionario_Endereco runs only after a
        ' passing Teste_Erro_FrmEndereco.
        If ERRO <> "E" Then Gravacao_Funcionario_Endereco()

    End Sub

    Private Sub txtEndereco_GotFocus(sender As Object, e As EventArgs) Handles txtEndereco.GotFocus

        LocalHelp = "99-01=001"
        txtEndereco.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Avenida ou Rua ou Praça ....."
    End Sub


    ''' <summary>
    ''' Enter moves through the fields in a chain: street, number, complement, UF, DDD (only if
    ''' visible), fixed phone, then cell phone or email, then email. Esc on each field steps back to
    ''' the previous one.
    ''' </summary>
    Private Sub txtEndereco_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtEndereco.KeyPress
        '----------------------------------------------------------------------------- ESC
        If e.KeyChar = Chr(27) Then
            Exit Sub
        End If
        '----------------------------------------------------------------------------- enter
        If e.KeyChar <> Chr(13) Then
            Exit Sub
        End If

        txtNumero.Focus()
    End Sub

    Private Sub txtEndereco_LostFocus(sender As Object, e As EventArgs) Handles txtEndereco.LostFocus
        ' Gainsboro on leaving and White on entering mark which field is being edited; each edit
        ' field follows this pattern.
        txtEndereco.BackColor = Color.Gainsboro
    End Sub


    Private Sub txtNumero_GotFocus(sender As Object, e As EventArgs) Handles txtNumero.GotFocus
        LocalHelp = "99-01=002"
        Timer1x = 1
        wwTimer1x = "Número"
        txtNumero.BackColor = Color.White
    End Sub
    Private Sub txtNumero_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtNumero.KeyPress
        '----------------------------------------------------------------------------- ESC
        If e.KeyChar = Chr(27) Then
            txtEndereco.Focus()
            Exit Sub
        End If
        '----------------------------------------------------------------------------- enter
        If e.KeyChar <> Chr(13) Then
            Exit Sub
        End If
        txtComplemento.Focus()
        Exit Sub
    End Sub
    Private Sub txtNumero_LostFocus(sender As Object, e As EventArgs) Handles txtNumero.LostFocus
        txtNumero.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtComplemento_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtComplemento.KeyPress
        '----------------------------------------------------------------------------- ESC
        If e.KeyChar = Chr(27) Then
            txtNumero.Focus()
            Exit Sub
        End If
        '----------------------------------------------------------------------------- enter
        If e.KeyChar <> Chr(13) Then
            Exit Sub
        End If
        txtUF.Focus()
        Exit Sub
    End Sub
    Private Sub txtComplemento_GotFocus(sender As Object, e As EventArgs) Handles txtComplemento.GotFocus
        LocalHelp = "99-01=003"
        Timer1x = 1
        wwTimer1x = "Complemento do Endereço:  Apto,  Sala,  etc"
        txtComplemento.BackColor = Color.White
    End Sub
    Private Sub txtComplemento_LostFocus(sender As Object, e As EventArgs) Handles txtComplemento.LostFocus
        txtComplemento.BackColor = Color.Gainsboro
    End Sub


    Private Sub txtCEP_LostFocus(sender As Object, e As EventArgs) Handles txtCEP.LostFocus
        txtCEP.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtFoneFixo_GotFocus(sender As Object, e As EventArgs) Handles txtFoneFixo.GotFocus
        LocalHelp = "99-01=005"
        txtFoneFixo.BackColor = Color.White
    End Sub

    Private Sub txtFoneFixo_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtFoneFixo.KeyPress
        '----------------------------------------------------------------------------- ESC
        If e.KeyChar = Chr(27) Then
            txtDDD.Focus()
            Exit Sub
        End If
        '----------------------------------------------------------------------------- enter
        If e.KeyChar <> Chr(13) Then
            Exit Sub
        End If

        ' Company callers skip the cell phone, whose value their returned list does not show.
        If Mid(Opcao, 1, 11) = "CAD_EMPRESA" Then
            txteMail.Focus()
            Exit Sub
        End If

        txtFoneCEL.Focus()
        Exit Sub
    End Sub

    Private Sub txtFoneFixo_LostFocus(sender As Object, e As EventArgs) Handles txtFoneFixo.LostFocus
        txtFoneFixo.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtFoneCEL_GotFocus(sender As Object, e As EventArgs) Handles txtFoneCEL.GotFocus
        LocalHelp = "99-01=006"
        txtFoneCEL.BackColor = Color.White
    End Sub

    Private Sub txtFoneCEL_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtFoneCEL.KeyPress
        '----------------------------------------------------------------------------- ESC
        If e.KeyChar = Chr(27) Then
            txtFoneFixo.Focus()
            Exit Sub
        End If
        '----------------------------------------------------------------------------- enter
        If e.KeyChar <> Chr(13) Then
            Exit Sub
        End If
        ' Both branches focus txteMail, so Enter from the cell phone always goes to email
        ' regardless of Opcao.
        If Mid(Opcao, 1, 11) = "CAD_EMPRESA" Then
            txteMail.Focus()
            Exit Sub
        End If
        txteMail.Focus()
        Exit Sub
    End Sub

    Private Sub txtFoneCEL_LostFocus(sender As Object, e As EventArgs) Handles txtFoneCEL.LostFocus
        txtFoneCEL.BackColor = Color.Gainsboro
    End Sub

    Private Sub txteMail_GotFocus(sender As Object, e As EventArgs) Handles txteMail.GotFocus
        LocalHelp = "99-01=007"
        txteMail.BackColor = Color.White
    End Sub


    Private Sub txteMail_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txteMail.KeyPress
        '----------------------------------------------------------------------------- ESC
        If e.KeyChar = Chr(27) Then
            txtFoneCEL.Focus()
            Exit Sub
        End If
        '----------------------------------------------------------------------------- enter
        If e.KeyChar <> Chr(13) Then
            Exit Sub
        End If

    End Sub
    Private Sub txteMail_LostFocus(sender As Object, e As EventArgs) Handles txteMail.LostFocus
        txteMail.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtUF_GotFocus(sender As Object, e As EventArgs) Handles txtUF.GotFocus
        ' UF uses the same LocalHelp code as txtFoneFixo.
        LocalHelp = "99-01=005"
        txtUF.BackColor = Color.White
    End Sub

    Private Sub txtUF_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtUF.KeyPress
        '----------------------------------------------------------------------------- ESC
        If e.KeyChar = Chr(27) Then
            txtComplemento.Focus()
            Exit Sub
        End If
        '----------------------------------------------------------------------------- enter
        If e.KeyChar <> Chr(13) Then
            Exit Sub
        End If
        ' When txtDDD is hidden, Enter in UF leaves focus on UF.
        If txtDDD.Visible Then txtDDD.Focus()

    End Sub

    Private Sub txtUF_LostFocus(sender As Object, e As EventArgs) Handles txtUF.LostFocus
        txtUF.BackColor = Color.Gainsboro
    End Sub

    Private Sub lblCidade1_GotFocus(sender As Object, e As EventArgs) Handles lblCidade1.GotFocus
        LocalHelp = "99-02-006"
    End Sub

    Private Sub lblCidade1_Click(sender As Object, e As EventArgs) Handles lblCidade1.Click

        ' A second city is refused when QtdReg1_Cidade is 1 and the label does not start with
        ' "CLIQUE" (compared case-insensitively): message 1008 is shown and the list is not
        ' opened.
        If QtdReg1_Cidade = 1 And UCase(Mid(lblCidade1.Text, 1, 6)) <> "CLIQUE" Then
            MSGBOX_ROTINA("1008", " 1  CIDADE GRAVADA.")
            Exit Sub
        End If
        Call Posicao_FrmTabTab(0)

        ' Pushing "ENDERECO_CIDADE" onto Opcao1 marks the list screen's selection as belonging to
        ' this form's city. TabTab 1 selects the city table, and the mParaForm slots must all be
        ' set before Load_FrmLIST reads them.
        ELop = ELop + 1
        Opcao1(ELop) = "ENDERECO_CIDADE"
        TabTab = 1
        mParaForm(20) = "tabtab"
        mParaForm(1) = "CENTRO"
        mParaForm(2) = "*"
        mParaForm(3) = "50"
        mParaForm(4) = "*"
        mParaForm(11) = "Lannelor: Listagem das CIDADES"
        mParaForm(12) = "Escolha as CIDADES para Tela de Endereços"
        mParaForm(41) = "LISTSELE"
        mParaForm(80) = "1"
        mParaForm(82) = "1"
        mParaForm(83) = "1"
        FrmListx.Visible = True
        FrmListx.Activate()
        Call Load_FrmLIST()
        FrmListx.Focus()

    End Sub
    Private Sub lblBairro1_GotFocus(sender As Object, e As EventArgs) Handles lblBairro1.GotFocus
        LocalHelp = "99-02-007"
    End Sub

    Private Sub lblBairro1_Click(sender As Object, e As EventArgs) Handles lblBairro1.Click


        ' The city code is the first six characters of the city label: "000042 - CENTRO" gives 42.
        ' A label holding only a name gives Val = 0 and ends in message 4101.
        Acesso_TABTAB_Cidade = Val(Mid(FrmEnderecox.lblCidade1.Text, 1, 6))

        If Acesso_TABTAB_Cidade > 0 Then
            Call Posicao_FrmTabTab(0)

            ELop = ELop + 1
            ' TabTab 2 selects the neighbourhood table; the list relies on Acesso_TABTAB_Cidade
            ' set above to narrow it to this city.
            Opcao1(ELop) = "ENDERECO_BAIRRO"
            TabTab = 2
            mParaForm(20) = "tabtab"
            mParaForm(1) = "CENTRO"
            mParaForm(2) = "*"
            mParaForm(3) = "50"
            mParaForm(4) = "*"
            mParaForm(11) = "Lannelor: Listagem dos BAIRROS"
            mParaForm(12) = "Escolha a BAIRRO para Tela de Endereço"
            mParaForm(41) = "LISTSELE"
            mParaForm(80) = "1"
            mParaForm(82) = "1"
            mParaForm(83) = "1"
            FrmListx.Visible = True
            FrmListx.Activate()
            Call Load_FrmLIST()
            FrmListx.Focus()
        Else

            MSGBOX_ROTINA("4101", "")
        End If

    End Sub

    Private Sub txtDDD_GotFocus(sender As Object, e As EventArgs) Handles txtDDD.GotFocus
        LocalHelp = "99-99=999"
        txtDDD.BackColor = Color.White
    End Sub
    Private Sub txtDDD_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtDDD.KeyPress
        '----------------------------------------------------------------------------- ESC
        If e.KeyChar = Chr(27) Then
            txtUF.Focus()
            Exit Sub
        End If
        '----------------------------------------------------------------------------- enter
        If e.KeyChar <> Chr(13) Then
            Exit Sub
        End If

        ' Enter from DDD always goes to the fixed phone.
        txtFoneFixo.Focus()
        Exit Sub
    End Sub
    Private Sub txtDDD_LostFocus(sender As Object, e As EventArgs) Handles txtDDD.LostFocus
        txtDDD.BackColor = Color.Gainsboro
    End Sub

    ''' <summary>
    ''' Nova Cidade / Novo Bairro: the table screen includes it and its Gravar brings the new city or
    ''' neighbourhood (of the city shown here) back to this screen: the steps FRMENDERECO_CIDADE /
    ''' FRMENDERECO_BAIRRO, with the caller's Opcao one step below.
    ''' </summary>
    Private Sub cmdCidade_Click(sender As Object, e As EventArgs) Handles cmdCidade.Click
        ' Hiding the form before opening the inclusion screens hands focus to them.
        ' EvitaDUP_Menu_Cad_Cidade runs before EvitaDUP_Menu_FrmTab_Incluir.
        ELop += 1 : Opcao1(ELop) = Opcao
        ELop += 1 : Opcao1(ELop) = "FRMENDERECO_CIDADE"
        Me.Hide()
        EvitaDUP_Menu_Cad_Cidade()
        EvitaDUP_Menu_FrmTab_Incluir()
    End Sub

    Private Sub cmdBairro_Click(sender As Object, e As EventArgs) Handles cmdBairro.Click
        ' The same six-character city code check as the label click, but with message 2200.
        ' Nothing is pushed onto Opcao1 when it fails, so the step stack is unchanged.
        Acesso_TABTAB_Cidade = Val(Mid(lblCidade1.Text, 1, 6))
        If Acesso_TABTAB_Cidade = 0 Then
            MSGBOX_ROTINA("2200", "Cidade do Bairro")
            Exit Sub
        End If
        ELop += 1 : Opcao1(ELop) = Opcao
        ELop += 1 : Opcao1(ELop) = "FRMENDERECO_BAIRRO"
        Me.Hide()
        ' Unlike the city button, only EvitaDUP_Menu_Cad_Bairro is called here.
        EvitaDUP_Menu_Cad_Bairro()
    End Sub

End Class
