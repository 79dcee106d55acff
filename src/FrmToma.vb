''' <summary>
''' Cadastro de Tomadores de Serviço (tabtoma, base folhafix). ListToma traz mTOMA: CNPJ/CEI em 14
''' posições, " - ", nome. O endereço vem do FrmEndereco (FrmEnderecox), que ao voltar preenche
''' lblEndereco1/lblEndereco2.
''' </summary>
Public Class FrmToma

    ''' <summary>
    ''' This is True after a tomador is picked from ListToma and False after Incluir.
    ''' cmdGravar_Click chooses UPDATE or INSERT by it and names the operation in the log with it.
    ''' </summary>
    Private wTomaAlterando As Boolean = False

    Private Sub ListToma_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListToma.DoubleClick
        Call Tomador_Escolhido()
    End Sub

    Private Sub ListToma_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ListToma.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            Call Tomador_Escolhido()
        End If
    End Sub

    Private Sub Tomador_Escolhido()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "FrmToma.Tomador_Escolhido"

        If ListToma.SelectedIndex < 0 Then GoTo Final_Tomador_Escolhido
        ' The code is the start of the row. When it is not padded to 14 positions, a 12-digit CEI
        ' is followed at once by " -", which the next line cuts off, while a padded one loses its
        ' spaces to RTrim.
        Dim CNPJ As String = RTrim(Mid(ListToma.Text, 1, 14))
        If Mid(CNPJ, 13, 2) = " -" Then CNPJ = Mid(CNPJ, 1, 12)

        SQLTEXTO = "SELECT * FROM tabtoma WHERE cnpj = ?"
        ACCESS_DATASET(SQLTEXTO, "tabtoma", "folhafix", CNPJ)
        ' An unknown code leaves the screen unchanged.
        If xTabTOMA.Rows.Count = 0 Then GoTo Final_Tomador_Escolhido
        xRow_TOMA = xTabTOMA.Rows(0)

        Posicao_FrmToma(1)
        wTomaAlterando = True
        ' The code is locked during an alteration because it is the key of the UPDATE in
        ' cmdGravar_Click.
        txtCNPJ.Text = RTrim(xRow_TOMA("cnpj"))
        txtCNPJ.Enabled = False
        txtNome.Text = RTrim(xRow_TOMA("nome"))
        lblEndereco1.Text = ""
        lblEndereco2.Text = ""
        If xRow_TOMA.IsNull("endereco") = False Then
            ' Concatenating with an empty string turns a null number, complement, CEP or state
            ' into empty text. Without an endereco both labels stay empty.
            lblEndereco1.Text = RTrim(xRow_TOMA("endereco")) & "  " & RTrim(xRow_TOMA("numero") & "") & "  " & RTrim(xRow_TOMA("complemento") & "")
            lblEndereco2.Text = "CEP:" & RTrim(xRow_TOMA("cep") & "") & "  " & RTrim(xRow_TOMA("estado") & "")
        End If
        ' O FrmEndereco, que o Gravar regrava, com o endereço do próprio tomador
        Call Preenche_FrmEndereco_Registro(xRow_TOMA)
        ' CEP and UF are set from the same row after Preenche_FrmEndereco_Registro, so
        ' FrmEnderecox holds this tomador's values whatever that call leaves there.
        FrmEnderecox.txtCEP.Text = RTrim(Preenche_Campo(xRow_TOMA, "cep"))
        FrmEnderecox.txtUF.Text = RTrim(Preenche_Campo(xRow_TOMA, "estado"))
        txtNome.Focus()

Final_Tomador_Escolhido:
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    Private Sub cmdIncluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdIncluir.Click
        Call Limpa_FrmToma()
        Call Limpa_FrmEndereco()
        Posicao_FrmToma(1)
        ' False makes Gravar insert, and the code field is enabled again after an alteration had
        ' locked it.
        wTomaAlterando = False
        txtCNPJ.Text = "" : txtNome.Text = ""
        lblEndereco1.Text = "" : lblEndereco2.Text = ""
        txtCNPJ.Enabled = True
        txtCNPJ.Focus()
    End Sub

    Private Sub txtCNPJ_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCNPJ.GotFocus
        txtCNPJ.BackColor = Color.White
        Timer1x = 1 : wwTimer1x = "CNPJ (14 dígitos) ou CEI (12 dígitos) do Tomador"
    End Sub
    Private Sub txtCNPJ_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCNPJ.LostFocus
        txtCNPJ.BackColor = Color.Gainsboro
    End Sub
    Private Sub txtNome_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNome.GotFocus
        txtNome.BackColor = Color.White
        Timer1x = 1 : wwTimer1x = "Nome do Tomador de Serviço"
    End Sub
    Private Sub txtNome_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNome.LostFocus
        txtNome.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtCNPJ_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCNPJ.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            ' Texto_NumeroTotal leaves its result in CampoNumero, whose length must be 12 for a
            ' CEI or 14 for a CNPJ. The result is written back to the field and looked up, so a
            ' code already recorded is refused.
            Texto_NumeroTotal(txtCNPJ.Text)
            If Len(CampoNumero) <> 12 And Len(CampoNumero) <> 14 Then
                MSGBOX_ROTINA("2200", "CNPJ / CEI do Tomador")
                txtCNPJ.Focus()
                Exit Sub
            End If
            txtCNPJ.Text = CampoNumero
            SQLTEXTO = "SELECT * FROM tabtoma WHERE cnpj = ?"
            ACCESS_DATASET(SQLTEXTO, "tabtoma", "folhafix", CampoNumero)
            If xTabTOMA.Rows.Count > 0 Then
                MsgBox("Tomador " & CampoNumero & " já Cadastrado", MsgBoxStyle.Information, "Lannelor:  Cadastro de Tomadores")
                txtCNPJ.Focus()
                Exit Sub
            End If
            txtNome.Focus()
        End If
    End Sub

    Private Sub txtNome_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNome.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            cmdEndereco.Focus()
        End If
    End Sub

    Private Sub cmdEndereco_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEndereco.Click
        FrmEnderecox.Text = "Lannelor - TOMADOR DE SERVIÇO"
        FrmEnderecox.lblNome1.Text = "Endereço Tomador: " + Me.txtNome.Text
        ' Empty bairro and cidade labels get a Clique placeholder, and cmdGravar_Click reads the
        ' Clique prefix of lblCidade1 as no city chosen.
        If FrmEnderecox.lblBairro1.Text = "" Then
            FrmEnderecox.lblBairro1.Text = "Clique AQUI para Escolher o Bairro"
        End If
        If FrmEnderecox.lblCidade1.Text = "" Then
            FrmEnderecox.lblCidade1.Text = "Clique AQUI para Escolher a Cidade"
        End If
        Posicao_FrmEndereco(1)
        FrmEnderecox.gb2.Visible = False
        FrmEnderecox.gb3.Visible = False
        FrmEnderecox.Show()
        FrmEnderecox.txtEndereco.Focus()
    End Sub

    Private Sub cmdGravar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGravar.Click
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "FrmToma.cmdGravar_Click"

        Dim wCNPJ As String
        Dim wEndereco As Boolean

        ' The code is read again from the field, which during an alteration holds the stored one.
        ' It is copied to wCNPJ because CampoNumero is reused for the CEP below.
        Texto_NumeroTotal(txtCNPJ.Text)
        wCNPJ = CampoNumero
        If Len(wCNPJ) <> 12 And Len(wCNPJ) <> 14 Then
            MSGBOX_ROTINA("2200", "CNPJ / CEI do Tomador")
            txtCNPJ.Focus()
            GoTo Final_cmdGravar
        End If
        If Len(RTrim(txtNome.Text)) < 3 Then
            MSGBOX_ROTINA("2200", "Nome do Tomador")
            txtNome.Focus()
            GoTo Final_cmdGravar
        End If
        ' O endereço do FrmEndereco (o do tomador escolhido ou o digitado nesta tela) só é regravado
        ' quando há um, com a cidade escolhida
        wEndereco = (RTrim(lblEndereco1.Text) <> "" And Mid(FrmEnderecox.lblCidade1.Text, 1, 6) <> "Clique")
        ' 1 = CNPJ, 2 = CEI
        wwsNew(1) = IIf(Len(wCNPJ) = 14, "1", "2")

        ' An inclusion writes the code, its type and the name, with the empresa taken from
        ' Val(Empresa_Codigo). An alteration changes only the name, and the address follows in its
        ' own UPDATE.
        If wTomaAlterando = False Then
            SQLTEXTO = "INSERT INTO tabtoma (situacao, empresa, cnpj, cnpj_tipo, nome) VALUES ('A', ?, ?, ?, ?)"
            Gravacao_BANCODADOS(SQLTEXTO, "tabtoma", "folhafix", Val(Empresa_Codigo), wCNPJ, wwsNew(1), RTrim(txtNome.Text))
        Else
            SQLTEXTO = "UPDATE tabtoma SET nome = ? WHERE cnpj = ?"
            Gravacao_BANCODADOS(SQLTEXTO, "tabtoma", "folhafix", RTrim(txtNome.Text), wCNPJ)
        End If
        If wEndereco = True Then
            ' Texto_Numero overwrites CampoNumero with the CEP digits, which are passed as the cep
            ' parameter below.
            Texto_Numero(FrmEnderecox.txtCEP.Text)
            SQLTEXTO = "UPDATE tabtoma SET endereco = ?, numero = ?, complemento = ?, bairro = ?, cidade = ?, cep = ?, estado = ? WHERE cnpj = ?"
            ' The bairro is stored as Val of the first 6 characters of lblBairro1 and the cidade
            ' as those 6 characters of lblCidade1 as text, so both labels must start with their
            ' code.
            Gravacao_BANCODADOS(SQLTEXTO, "tabtoma", "folhafix", RTrim(FrmEnderecox.txtEndereco.Text), RTrim(FrmEnderecox.txtNumero.Text),
                RTrim(FrmEnderecox.txtComplemento.Text), Val(Mid(FrmEnderecox.lblBairro1.Text, 1, 6)), RTrim(Mid(FrmEnderecox.lblCidade1.Text, 1, 6)), CampoNumero,
                RTrim(FrmEnderecox.txtUF.Text), wCNPJ)
        End If
        ' The log names the operation from wTomaAlterando and takes wwTimer3x as its first
        ' argument, as the other screens do.
        Gravacao_LOG(wwTimer3x, 0, IIf(wTomaAlterando, "Alteração", "Inclusão") & " de Tomador  " & wCNPJ & " - " & RTrim(txtNome.Text))

        ' Lista refeita com os tomadores ativos
        Preenche_Matriz_Tomador("ATIVOS")
        ' The list is refilled from mTOMA, items 1 to ELToma, so a new tomador or a changed name
        ' shows at once.
        ListToma.Items.Clear()
        For z = 1 To ELToma
            ListToma.Items.Add(mTOMA(z))
        Next z
        Posicao_FrmToma(0)
        ListToma.Visible = True
        LBLTOMADOR.Visible = True
        ListToma.Focus()

Final_cmdGravar:
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    Private Sub cmdVoltar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVoltar.Click
        wwTimer1x = ""
        Timer1x = 0
        If gb1.Visible = True Then
            ' Primeiro fecha o quadro do tomador; um segundo clique volta à tela principal
            Posicao_FrmToma(0)
            ListToma.Visible = True
            LBLTOMADOR.Visible = True
            ListToma.Focus()
            Exit Sub
        End If
        Me.Hide()
        Load_Frm200()
        Frm200x.Show()
        Frm200x.Focus()
    End Sub

End Class
