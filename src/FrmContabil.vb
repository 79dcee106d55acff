''' <summary>
''' Maintains the accounts used by the accounting integration, stored as tabreg rows with OP1 104,
''' through three modes: include, alter and list. Each menu handler sets the help/timer globals and
''' the Opcao mode. Include shows the entry group box at once, while alter first opens FrmListx to
''' pick a record. cmdGravar validates the entry, deletes the old row when altering, fills the
''' wTabReg_ globals and calls Gravacao_TabREG. The alter path reads xRow_REG and Acesso_TabREG, so
''' both must hold the chosen record before saving. Enter moves forward and Esc moves back between
''' the text fields, and each field is painted white while focused.
''' </summary>
Public Class FrmContabil

    ''' <summary>
    ''' Leaves the form ready for its next opening, with the button captioned "&amp;Cancelar",
    ''' Gravar hidden and the account controls hidden. It hides the shared FrmContabilx instance
    ''' rather than Me, then reloads and shows Frm200x.
    ''' </summary>
    Private Sub cmdVoltar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVoltar.Click

        cmdVoltar.Visible = True
        cmdVoltar.Text = "&Cancelar"
        cmdGravar.Visible = False

        Limpa_FrmContabil()

        gbContas.Visible = False
        lblListaContas.Visible = False
        ListContas.Visible = False

        FrmContabilx.Hide()

        Load_Frm200()
        Frm200x.Show()
        Frm200x.Focus()

    End Sub
    ''' <summary>
    ''' In alter mode the entry controls stay hidden here. The user chooses the account in FrmListx
    ''' first, and a later Gravar takes the CAD_CONTAS_CONTABIL_ALT branch, which deletes and
    ''' reinserts that record.
    ''' </summary>
    Private Sub Menu_ContaContabil_ALT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_ContaContabil_ALT.Click

        Timer1x = 0
        Timer2x = 1
        wwTimer2x = "ALTERANDO"
        Timer3x = 1
        wwTimer3x = "1-7-I-2"
        Preenche_Help_MENU()

        Opcao = "CAD_CONTAS_CONTABIL_ALT"
        Preenche_FrmContabil_ListContas()

        'prepara campos para preenchimento por frmLIST
        mParaForm(11) = "Lannelor - Escolha CONTA CONTÁBIL para ALTERAR"
        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(20) = "CONTACONTABIL"     'nome da tabela
        mParaForm(80) = "1"                 'número de campos em mParaForm
        mParaForm(82) = "0"                 '0= responde apenas códigos / 1= responde todo o registro
        mParaForm(83) = "0"                 '0 = não pede senha / 1= Senha em andamento nesse processo
        mParaForm(41) = "LISTSELE"
        LOAD_FrmLIST()
        FrmListx.Show()
        FrmListx.Focus()

    End Sub
    ''' <summary>
    ''' Include mode needs no prior selection, so the existing accounts list and the empty entry
    ''' fields are shown together.
    ''' </summary>
    Private Sub Menu_ContaContabil_INC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_ContaContabil_INC.Click

        Timer1x = 0
        Timer2x = 1
        wwTimer2x = "INCLUINDO"
        Timer3x = 1
        wwTimer3x = "1-7-I-1"
        Preenche_Help_MENU()

        Opcao = "CAD_CONTAS_CONTABIL_INC"

        Preenche_FrmContabil_ListContas()

        lblListaContas.Visible = True
        ListContas.Visible = True
        gbContas.Visible = True
        cmdGravar.Visible = True
        txtCodigoConta.Focus()

    End Sub
    Private Sub txtCodigoConta_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCodigoConta.GotFocus
        ' This GotFocus/LostFocus pair is repeated for every field: white while editing, Gainsboro
        ' otherwise. Timer1x = 1 with wwTimer1x supplies the field's help text.
        txtCodigoConta.BackColor = System.Drawing.Color.White

        Timer1x = 1
        wwTimer1x = "Código da Conta: Digite com pontos, etc. Exemplo: 1.1.1.01.001"
    End Sub
    Private Sub txtCodigoConta_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigoConta.KeyPress
        ' Esc does nothing on the first field, since there is no previous field to return to.
        If e.KeyChar = Chr(27) Then
        ElseIf e.KeyChar = Chr(13) Then
            txtNomeConta.Focus()
        End If
    End Sub
    Private Sub txtCodigoConta_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCodigoConta.LostFocus
        txtCodigoConta.BackColor = System.Drawing.Color.Gainsboro
    End Sub
    Private Sub txtNomeConta_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNomeConta.GotFocus
        txtNomeConta.BackColor = System.Drawing.Color.White

        Timer1x = 1
        wwTimer1x = "Nome da Conta "
    End Sub
    Private Sub txtNomeConta_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNomeConta.KeyPress
        ' Esc goes back to the previous field and Enter goes forward. The chain runs from
        ' txtCodigoConta through txtNomeConta and txtHistPadrao to txtHistorico.
        If e.KeyChar = Chr(27) Then
            txtCodigoConta.Focus()
        ElseIf e.KeyChar = Chr(13) Then
            txtHistPadrao.Focus()
        End If
    End Sub
    Private Sub txtNomeConta_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNomeConta.LostFocus
        txtNomeConta.BackColor = System.Drawing.Color.Gainsboro
    End Sub
    Private Sub txtHistPadrao_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHistPadrao.GotFocus
        txtHistPadrao.BackColor = System.Drawing.Color.White

        Timer1x = 1
        wwTimer1x = "Histórico Padrão"
    End Sub
    Private Sub txtHistPadrao_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtHistPadrao.KeyPress
        If e.KeyChar = Chr(27) Then
            txtNomeConta.Focus()
        ElseIf e.KeyChar = Chr(13) Then
            txtHistorico.Focus()
        End If
    End Sub
    Private Sub txtHistPadrao_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHistPadrao.LostFocus
        txtHistPadrao.BackColor = System.Drawing.Color.Gainsboro
    End Sub
    Private Sub txtHistorico_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHistorico.GotFocus
        txtHistorico.BackColor = System.Drawing.Color.White

        Timer1x = 1
        wwTimer1x = "Histórico"
    End Sub
    Private Sub txtHistorico_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtHistorico.KeyPress
        ' txtHistorico ends the Enter chain, so Enter does nothing here and the user must press
        ' Gravar.
        If e.KeyChar = Chr(27) Then
            txtHistPadrao.Focus()
        ElseIf e.KeyChar = Chr(13) Then
        End If
    End Sub
    Private Sub txtHistorico_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHistorico.LostFocus
        txtHistorico.BackColor = System.Drawing.Color.Gainsboro
    End Sub
    Private Sub txtRateio_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRateio.GotFocus
        txtRateio.BackColor = System.Drawing.Color.White

        Timer1x = 1
        wwTimer1x = "Rateio:  Digite o Percentual"
    End Sub
    Private Sub txtRateio_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRateio.KeyPress
        ' Esc returns to txtHistorico, but no field's Enter leads into txtRateio.
        If e.KeyChar = Chr(27) Then
            txtHistorico.Focus()
        ElseIf e.KeyChar = Chr(13) Then
        End If
    End Sub
    Private Sub txtRateio_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRateio.LostFocus
        txtRateio.BackColor = System.Drawing.Color.Gainsboro
    End Sub
    Private Sub cmdMostrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMostrar.Click
        ' Reloads the accounts list on demand, the same refresh that Gravar runs after saving.
        Preenche_FrmContabil_ListContas()
    End Sub
    Private Sub cmdGravar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGravar.Click

        '0. Inicializações úteis
        '-----------------------
        wwsNew(11) = ""
        ' w1 counts the checked special-account boxes. chkFGTS_RESCISAO is left out because it
        ' only modifies the FGTS codes.
        w1 = 0

        If chkLiquido.Checked Then w1 += 1
        If chkLiquido_Ferias.Checked Then w1 += 1
        If chkLiquido_Rescisao.Checked Then w1 += 1
        If chkINSS_DEB.Checked Then w1 += 1
        If chkFGTS_DEB.Checked Then w1 += 1
        If chkINSS_CRE.Checked Then w1 += 1
        If chkFGTS_CRE.Checked Then w1 += 1
        ' For example, Liquido plus INSS_DEB gives w1 = 2, so the message appears and nothing is
        ' written. Zero or one box passes.
        If w1 > 1 Then
            MsgBox("Conta Especifica para Liquido/INSS/FGTS - Marque apenas 1", vbInformation, "Mensagem 10451 - Integração Contábil")
            Exit Sub
        End If
        ' The validation result comes back through the global ERRO, and "E" aborts before any
        ' database change.
        Teste_Erro_FrmContabil(999)
        If ERRO = "E" Then Exit Sub

        '1. EXCLUIR PARA ALTERAR
        '-----------------------
        If Opcao = "CAD_CONTAS_CONTABIL_ALT" Then
            'SALVA C.CONTÁBIL atual para deletar
            wwsNew(11) = xRow_REG("campotxt24")

            '1. DELETA REGISTRO EM tabREG para depois inserir com alterações
            SQLTEXTO = "DELETE FROM tabreg WHERE acesso = " & Str(Acesso_TabREG)
            ' An edit is a delete followed by the insert below. wwsNew(11) keeps the old account
            ' code so the log can show the old and new codes.
            Gravacao_BANCODADOS(SQLTEXTO, "tabreg", "FOLHAnnn")
        End If

        '2. Inclusão de Dados
        '--------------------
        'inicializações comuns:
        wTabReg_OP1 = 104 'cadastro de Contas para integração com Contabilidade
        ' OP2 1 marks an ordinary account with no special type. The listing prints only OP2 1 or
        ' 9999.
        wTabReg_OP2 = 1
        wTabReg_Ref1 = 0
        wTabReg_Ref2 = 0
        wTabReg_Ref3 = 0
        ' Builds HHmm from Date.Now converted to text. Assuming a "dd/MM/yyyy HH:mm:ss" layout,
        ' characters 12-13 are the hour and 15-16 the minutes, giving "1437" at 14:37.
        wTabReg_Hora = RTrim(Mid(Date.Now, 12, 2) & Mid(Date.Now, 15, 2))

        ' A value of "0" in data2i/data2f means no branch or cost-centre restriction, unless
        ' lblFilial or lblCC override it further down.
        wTabReg_Registro = "0"
        wTabReg_data2i = "0"
        wTabReg_data2f = "0"
        wTabReg_data1i = FolhaUSU_DataI
        wTabReg_data1f = "0"
        wTabReg_data2i = "0"
        wTabReg_data2f = "0"

        wTabReg_campotxt16 = FrmContabilx.txtHistPadrao.Text
        wTabReg_campotxt24 = FrmContabilx.txtCodigoConta.Text

        'define OP2
        If FrmContabilx.chkLiquido.Checked = True Then wTabReg_OP2 = 10
        If FrmContabilx.chkLiquido_Ferias.Checked = True Then wTabReg_OP2 = 70
        If FrmContabilx.chkLiquido_Rescisao.Checked = True Then wTabReg_OP2 = 80
        If FrmContabilx.chkINSS_DEB.Checked = True Then wTabReg_OP2 = 11
        If FrmContabilx.chkINSS_CRE.Checked = True Then wTabReg_OP2 = 12
        If FrmContabilx.chkFGTS_DEB.Checked = True Then wTabReg_OP2 = 21
        If FrmContabilx.chkFGTS_CRE.Checked = True Then wTabReg_OP2 = 22

        ' When F10CliN is 690, OP2 is fixed at 9999 and the special-type code moves to Ref1. Ref2
        ' gets the branch number that Texto_NumeroTotal leaves in CampoNumero, read from the first
        ' 7 characters of lblFilial.
        If F10CliN = 690 Then
            wTabReg_OP2 = "9999"
            Texto_NumeroTotal(Mid(FrmContabilx.lblFilial.Text, 1, 7))
            wTabReg_Ref2 = Val(CampoNumero)

            If FrmContabilx.chkLiquido.Checked = True Then wTabReg_Ref1 = 10
            If FrmContabilx.chkLiquido_Ferias.Checked = True Then wTabReg_Ref1 = 70
            If FrmContabilx.chkLiquido_Rescisao.Checked = True Then wTabReg_Ref1 = 80
            If FrmContabilx.chkINSS_DEB.Checked = True Then wTabReg_Ref1 = 11
            If FrmContabilx.chkINSS_CRE.Checked = True Then wTabReg_Ref1 = 12
            If FrmContabilx.chkFGTS_DEB.Checked = True Then wTabReg_Ref1 = 21
            If FrmContabilx.chkFGTS_CRE.Checked = True Then wTabReg_Ref1 = 22

            ' Only in this branch, the rescisão flag turns FGTS debit 21 into 26 and credit 22
            ' into 27.
            If FrmContabilx.chkFGTS_RESCISAO.Checked = True Then
                If FrmContabilx.chkFGTS_DEB.Checked = True Then wTabReg_Ref1 = 26
                If FrmContabilx.chkFGTS_CRE.Checked = True Then wTabReg_Ref1 = 27
            End If

        End If

        wTabReg_Motivo = 0
        wTabReg_OS = nOS

        ' lblFilial starts with "0000-00" and lblCC with "000" when their boxes are unchecked. In
        ' that case the "0" defaults stay, and otherwise the branch (7 characters) or cost centre
        ' (8 characters) is stored.
        If Mid(lblFilial.Text, 1, 7) <> "0000-00" Then wTabReg_data2i = Mid(lblFilial.Text, 1, 7)
        If Mid(lblCC.Text, 1, 3) <> "000" Then wTabReg_data2f = Mid(lblCC.Text, 1, 8)

        ' Packs two fields into comentario: the name padded to 40 columns, then the historico. A
        ' 5-character name gets 35 spaces, so the historico starts at column 41, which is where
        ' the listing reads it.
        wTabReg_Comentario = RTrim(FrmContabilx.txtNomeConta.Text) & Space(40 - Len(RTrim(FrmContabilx.txtNomeConta.Text))) & RTrim(FrmContabilx.txtHistorico.Text)

        Gravacao_TabREG()

        ' After an include the form stays in entry mode with cleared fields. After an alter,
        ' FrmListx reopens so the next account can be picked.
        If Opcao = "CAD_CONTAS_CONTABIL_INC" Then
            Gravacao_LOG(wwTimer3x, 0, "Inclusão de Conta: " & txtCodigoConta.Text)
            Limpa_FrmContabil()
            Preenche_FrmContabil_ListContas()
            txtCodigoConta.Focus()
        ElseIf Opcao = "CAD_CONTAS_CONTABIL_ALT" Then
            Gravacao_LOG(wwTimer3x, 0, "Alteração de Conta: " & wwsNew(11) & " para " & txtCodigoConta.Text)
            Limpa_FrmContabil()
            Preenche_FrmContabil_ListContas()
            mParaForm(20) = "CONTACONTABIL"     'nome da tabela
            LOAD_FrmLIST()
            FrmListx.Show()
            FrmListx.Focus()
        End If

    End Sub
    ''' <summary>
    ''' Prints tabreg rows with OP1 104 ordered by campotxt24, one fixed-width line per account,
    ''' through FrmPRINTx.
    ''' </summary>
    Private Sub Menu_ContaContabil_LISTA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_ContaContabil_LISTA.Click

        Timer1x = 0
        Timer2x = 1
        wwTimer2x = "LISTAGEM"
        Timer3x = 1
        wwTimer3x = "1-7-I-5"
        Preenche_Help_MENU()

        Cabec0 = 0
        Cabec1 = "Listagem das Contas Contábeis para Integração"
        Cabec2 = "---CODIGO---------------  NOME------------------------------------  HISTP PADRÃO  HISTÓRICO"

        Leitura_TabREG("0", "104", "", "", "", "", "", "", "", "", "", "", "campotxt24")

        ' An empty table shows message 0500, but the print form still opens with whatever lines
        ' exist.
        If xTabREG.Rows.Count = 0 Then
            MSGBOX_ROTINA("0500", "Códigos Contábeis para a Integração")
        Else

            Pbar1_Prepara(xTabREG.Rows.Count)
            For z1 = 0 To xTabREG.Rows.Count - 1
                Pbar1_Rotina()

                xRow_REG = xTabREG.Rows(z1)

                ' Rows with OP2 10, 11, 12, 21, 22, 70 or 80, the special types saved outside the
                ' 690 case, are skipped.
                If xRow_REG("op2") = 1 Or xRow_REG("op2") = 9999 Then

                    Nova_Linha()
                    ' The column widths follow Cabec2: the code padded to 26, the name (comentario
                    ' 1-40) padded to 42, two spaces, the standard history padded to 12, then the
                    ' historico from column 41.
                    mLinhas(ELmLinhas) = RTrim(xRow_REG("campotxt24")) & Space(26 - Len(RTrim(xRow_REG("campotxt24"))))
                    mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & RTrim(Mid(xRow_REG("comentario"), 1, 40)) & Space(42 - Len(RTrim(Mid(xRow_REG("comentario"), 1, 40))))
                    mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "  " & RTrim(Mid(xRow_REG("campotxt16"), 1, 10)) & Space(12 - Len(RTrim(Mid(xRow_REG("campotxt16"), 1, 10))))
                    mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & RTrim(Mid(xRow_REG("comentario"), 41, 50))

                End If

            Next
        End If

        Preenche_FrmPrint(0, 0, "", "", "", "", "")
        mParaForm(400) = "N"
        FrmPRINTx.Show()
        FrmPRINTx.Focus()

    End Sub
    ''' <summary>
    ''' 1-7-I-6: the accounts of the verbas (tabtab 300) that the accounting export reads, in
    ''' FrmContabil2 (its verbas chosen in FrmVerba0).
    ''' </summary>
    Private Sub Menu_ContaContabil_VERBAS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_ContaContabil_VERBAS.Click
        Timer3x = 1
        wwTimer3x = "1-7-I-6"
        ' Each click opens a new FrmContabil2 instance rather than reusing one.
        Dim wContabil2 As New FrmContabil2
        wContabil2.Show()
        wContabil2.Focus()
    End Sub
    Private Sub chkFilial_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFilial.CheckedChanged
        ' Unchecking restores the all-branches text whose "0000-00" prefix Gravar checks.
        If chkFilial.Checked = False Then
            lblFilial.Text = "0000-00 = TODAS AS FILIAIS"
        Else
            ' Pushes FILIAL_CONTA_CONTABIL onto the Opcao1 stack before opening FrmListx on the
            ' FILIAL table.
            ELop += 1
            Opcao1(ELop) = "FILIAL_CONTA_CONTABIL"

            mParaForm(20) = "FILIAL"
            mParaForm(80) = "1"
            mParaForm(82) = "0"
            mParaForm(83) = "0"
            LOAD_FrmLIST()
            FrmListx.Show()
            FrmListx.Focus()
        End If
    End Sub
    Private Sub chkCC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCC.CheckedChanged
        ' Unchecking restores the "000" prefix that makes Gravar store no cost centre. Checking
        ' pushes CC_CONTA_CONTABIL and lists the CC table.
        If chkCC.Checked = False Then
            lblCC.Text = "000 = Para TODOS os Centros de Custo"
        Else
            ELop += 1
            Opcao1(ELop) = "CC_CONTA_CONTABIL"

            mParaForm(20) = "CC"
            mParaForm(80) = "1"
            mParaForm(82) = "0"
            mParaForm(83) = "0"
            LOAD_FrmLIST()
            FrmListx.Show()
            FrmListx.Focus()
        End If
    End Sub
End Class
