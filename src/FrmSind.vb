''' <summary>
''' Unions (tabsind), opened by EvitaDUP_Menu_Cad_Sindicato. The menu sets Opcao for the
''' operation; alteration, deactivation and reactivation pick the union in FrmList.
''' </summary>
Public Class FrmSind

    ''' <summary>
    ''' Acesso_TabSIND = 0 means no union is chosen, which is the state cmdGravar_Click needs for an
    ''' inclusion. The &amp;Cancelar caption makes cmdVoltar_Click only reset the screen instead of
    ''' returning to Frm200.
    ''' </summary>
    Private Sub Menu_FrmSind_Incluir_Click(sender As Object, e As EventArgs) Handles Menu_FrmSind_Incluir.Click
        ' wwTimer3x keeps the menu path of the operation, and the other screens pass it to
        ' Gravacao_LOG as its first argument.
        Timer2x = 1 : wwTimer2x = "INCLUINDO"
        Timer3x = 1 : wwTimer3x = "1-7-7-1"
        Preenche_Help_MENU()
        Opcao = "CAD_SIND_INC"
        Acesso_TabSIND = 0
        Limpa_FrmSind()
        Limpa_FrmEndereco()
        Posicao_FrmSind(1)
        Posicao_FrmSind(11)
        cmdVoltar.Text = "&Cancelar"
        txtSind0.Focus()
    End Sub

    ''' <summary>
    ''' Opcao is set before Escolhe_Sindicato, which does not touch it, because cmdGravar_Click
    ''' later branches on it together with the union chosen in FrmList.
    ''' </summary>
    Private Sub Menu_FrmSind_Alterar_Click(sender As Object, e As EventArgs) Handles Menu_FrmSind_Alterar.Click
        Timer2x = 1 : wwTimer2x = "ALTERANDO"
        Timer3x = 1 : wwTimer3x = "1-7-7-2"
        Preenche_Help_MENU()
        Opcao = "CAD_SIND_ALT"
        Escolhe_Sindicato("Escolha o SINDICATO para ALTERAR")
    End Sub

    Private Sub Menu_FrmSind_Desativar_Click(sender As Object, e As EventArgs) Handles Menu_FrmSind_Desativar.Click
        Timer2x = 1 : wwTimer2x = "DESATIVANDO"
        Timer3x = 1 : wwTimer3x = "1-7-7-3"
        Preenche_Help_MENU()
        Opcao = "CAD_SIND_DES"
        Escolhe_Sindicato("Escolha o SINDICATO para DESATIVAR")
    End Sub

    Private Sub Menu_FrmSind_Reativar_Click(sender As Object, e As EventArgs) Handles Menu_FrmSind_Reativar.Click
        Timer2x = 1 : wwTimer2x = "REATIVANDO"
        Timer3x = 1 : wwTimer3x = "1-7-7-4"
        Preenche_Help_MENU()
        Opcao = "CAD_SIND_REA"
        Escolhe_Sindicato("Escolha o SINDICATO para REATIVAR")
    End Sub

    Private Sub Menu_FrmSind_Listagem_Click(sender As Object, e As EventArgs) Handles Menu_FrmSind_Listagem.Click
        Timer2x = 1 : wwTimer2x = "LISTAGEM"
        Timer3x = 1 : wwTimer3x = "1-7-7-5"
        Preenche_Help_MENU()
        ' Simple listing of the active unions, printed through FrmPRINT as the other cadastres do.
        Cabec0 = 0
        Cabec1 = "Relacao Simplificada dos Sindicatos"
        Cabec2 = "CODIGO   NOME DO SINDICATO"
        Cabec3 = "*"
        ' ELmLinhas starts at 0 and Nova_Linha runs before each store, so each active union lands
        ' at the position that call leaves. With ElSind = 0 the report has only its headers.
        ELmLinhas = 0
        ' Clearing Acesso_TabSIND here also forgets a union chosen for alteration, deactivation or
        ' reactivation, so a later Gravar skips those operations until one is chosen again.
        Acesso_TabSIND = 0
        Preenche_Matriz_TabSind("ATIVOS")
        For D As Short = 1 To ElSind
            Nova_Linha()
            mLinhas(ELmLinhas) = mSindicatos(D)
        Next D
        mParaForm(400) = "VOLTAR_PARA_CA"
        Preenche_FrmPrint(0, 0, "", "", "", "", "")
        FrmPRINTx.Show()
        FrmPRINTx.Focus()
    End Sub

    ''' <summary>
    ''' Opens FrmList with the unions, for the operation already set in Opcao.
    ''' </summary>
    Private Sub Escolhe_Sindicato(Titulo As String)
        Ordem_Servico()
        ' The form stays at rest while FrmList is open, and the Tela Principal caption makes
        ' cmdVoltar_Click return to Frm200.
        Posicao_FrmSind(0)
        cmdVoltar.Text = "&Tela Principal"
        ' These slots are filled before LOAD_FrmLIST runs. FrmUSU.cmdGrupo_Click fills the same
        ' ones and differs only in slot 20, the titles in slots 11 and 12, and slot 80.
        mParaForm(20) = "SINDICATOS"
        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(80) = "*"
        mParaForm(82) = "0"
        mParaForm(83) = "0"
        mParaForm(11) = "Lannelor: Listagem dos SINDICATOS"
        mParaForm(12) = Titulo
        mParaForm(41) = "LISTSELE"
        FrmListx.Visible = True
        FrmListx.Activate()
        LOAD_FrmLIST()
        FrmListx.Focus()
    End Sub

    Private Sub cmdMostrar_Click(sender As Object, e As EventArgs) Handles cmdMostrar.Click
        ' Toggles the list of the active unions, as FrmCC does with its centres.
        ListSIND.Items.Clear()
        ' Items are cleared in both branches, so each showing reloads the unions from the table
        ' and hiding leaves the list empty. As in the listing, Acesso_TabSIND is reset.
        If ListSIND.Visible = False Then
            Acesso_TabSIND = 0
            Preenche_Matriz_TabSind("ATIVOS")
            For z2 As Integer = 1 To ElSind
                ListSIND.Items.Add(mSindicatos(z2))
            Next z2
            ListSIND.Visible = True
        Else
            ListSIND.Visible = False
        End If
    End Sub

    Private Sub cmdEndereco_Click(sender As Object, e As EventArgs) Handles cmdEndereco.Click
        ' The address screen hides itself and comes back here while Opcao starts with "CAD_SIND".
        Posicao_FrmEndereco(1)
        FrmEnderecox.Show()
        FrmEnderecox.txtCEP.Focus()
    End Sub

    Private Sub txtSind0_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtSind0.KeyPress
        ' Enter walks from txtSind0 to TxtSind1, then txtSind2, then the address button, and
        ' Escape in the later fields walks back one step.
        If e.KeyChar = ChrW(Keys.Enter) Then TxtSind1.Focus()
    End Sub

    Private Sub TxtSind1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtSind1.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtSind0.Focus()
        ElseIf e.KeyChar = ChrW(Keys.Enter) Then
            txtSind2.Focus()
        End If
    End Sub

    Private Sub txtSind2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtSind2.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            TxtSind1.Focus()
        ElseIf e.KeyChar = ChrW(Keys.Enter) Then
            cmdEndereco.Focus()
        End If
    End Sub

    Private Sub cmdGravar_Click(sender As Object, e As EventArgs) Handles cmdGravar.Click
        ' Inclusion, or alteration of the union chosen in FrmList, after its checks; the address
        ' is the one of the address screen (Endereço).
        If Opcao = "CAD_SIND_INC" Or (Opcao = "CAD_SIND_ALT" And Acesso_TabSIND > 0) Then
            ' An alteration with Acesso_TabSIND = 0, for example CAD_SIND_ALT before a pick in
            ' FrmList, matches neither block, so Gravar does nothing. Both checks report through
            ' the shared ERRO flag, and on E the fields stay filled for correction.
            Teste_Erro_FrmSind(999)
            If ERRO = "E" Then Exit Sub
            Gravacao_TabSIND()
            If ERRO = "E" Then Exit Sub
            Limpa_FrmSind()
            Limpa_FrmEndereco()
            Posicao_FrmSind(0)
            cmdVoltar.Text = "&Tela Principal"
        End If
        ' Deactivation and reactivation of the union chosen in FrmList (Acesso_TabSIND).
        If (Opcao = "CAD_SIND_DES" Or Opcao = "CAD_SIND_REA") And Acesso_TabSIND > 0 Then
            Gravacao_TabSind_DESATIVAR_REATIVAR()
            If ERRO = "E" Then Exit Sub
            ' ZeroAntes leaves its result in CampoZero, which the log call reads at once. The log
            ' is therefore written only after the record change succeeded.
            Call ZeroAntes(Acesso_TabSIND, 6)
            Gravacao_TabSind_DESATIVAR_REATIVAR_LOG(CampoZero)
            Limpa_FrmSind()
            Posicao_FrmSind(0)
            cmdVoltar.Text = "&Tela Principal"
        End If
    End Sub

    Private Sub cmdVoltar_Click(sender As Object, e As EventArgs) Handles cmdVoltar.Click
        Limpa_FrmSind()
        ' The caption tells the state. &Tela Principal returns to Frm200, while &Cancelar, set by
        ' Incluir, only puts the form back at rest, so a second click then leaves.
        If Mid(cmdVoltar.Text, 1, 4) = "&Tel" Then
            Posicao_FrmSind(0)
            FrmSindX.Hide()
            Load_Frm200()
            Frm200x.Show()
            Frm200x.Focus()
        Else
            Posicao_FrmSind(0)
            cmdVoltar.Text = "&Tela Principal"
        End If
        ' Clears the field help text that GotFocus handlers put in wwTimer1x.
        wwTimer1x = ""
        Timer1x = 0
    End Sub

End Class
