''' <summary>
''' Maintains user groups: it shows the existing groups and lets the operator include, alter,
''' deactivate, reactivate or print them, and assign menus to a group. Each menu action first fills
''' the shared status fields (Timer1x to Timer3x and their texts), calls Preenche_Help_MENU and sets
''' the global Opcao code. The alter, deactivate, reactivate and menu actions then push an operation
''' code onto Opcao1 at ELop and fill numbered mParaForm slots before opening the shared list form
''' FrmListx. Saving packs the ListMenu entries into wwsNew(1) for Gravacao_TabGrupoUSU and then
''' returns to Frm200.
''' </summary>
Public Class FrmGrupoUSU
    '
    Private Sub cmdMostrar_Click(sender As Object, e As EventArgs) Handles cmdMostrar.Click
        '
        Declara.FrmGrupoUSUx.ListGrupoUSU.Items.Clear()
        '
        If ListGrupoUSU.Visible = False Then
            '
            Declara.FrmGrupoUSUx.ListGrupoUSU.Items.Clear()
            '
            Declara.Acesso_TabGrupoUSU = 0
            '
            Call SR_Leitura.Leitura_TABGRUPOUSU("", "nome")
            '
            If Declara.xTabGusu.Rows.Count > 0 Then
                '
                For i As Integer = 0 To Declara.xTabGusu.Rows.Count - 1
                    '
                    Declara.xRow_gUSU = Declara.xTabGusu.Rows(i)
                    '
                    Call SubRot.ZeroAntes(Declara.xRow_gUSU.Item("acesso"), 6)
                    '
                    Declara.FrmGrupoUSUx.ListGrupoUSU.Items.Add(Declara.CampoZero + " - " + Declara.xRow_gUSU.Item("nome"))
                    '
                Next i
                '
            End If
            '
            lblGrupoUSU.Visible = True
            ' The button works as a toggle. While the list is hidden, Acesso_TabGrupoUSU is set to
            ' 0 and the groups are read ordered by "nome" with an empty first argument. Each row
            ' is added as the value ZeroAntes leaves in CampoZero (acesso with size 6), then " -
            ' ", then the name.
            ListGrupoUSU.Visible = True
            '
        Else
            ' A second press only hides the label and list. The list was already cleared at the
            ' top, so the next press always reloads it from the table.
            lblGrupoUSU.Visible = False
            ListGrupoUSU.Visible = False
        End If
        '
    End Sub

    Private Sub Menu_GrupoUSU_INC_Click(sender As Object, e As EventArgs) Handles Menu_GrupoUSU_INC.Click
        '
        Timer1x = 0
        ' Status-bar text and help code for the inclusion mode. The alter, deactivate, reactivate
        ' and listing actions each use their own pair.
        Timer2x = 1
        wwTimer2x = "INCLUINDO"
        Timer3x = 1
        wwTimer3x = "1-9-2-1"
        Call SR_Preenche.Preenche_Help_MENU()
        '
        Opcao = "CAD_GRUPOUSU_INC"
        '
        If ListGrupoUSU.Items.Count > 0 Then
            ' Clearing the selection means no previously chosen group stays highlighted while a
            ' new one is typed. Posicao_FrmGrupoUSU(1) is the only call here that uses 1; the
            ' other actions pass 0.
            ListGrupoUSU.SelectedIndex = -1
        End If
        '
        '---------------------------------------------
        ' C H A M A   F R M    P O S I Ç Ã O
        '---------------------------------------------
        Call SR_Posicao.Posicao_FrmGrupoUSU(1)
        '
        FrmGrupoUSUx.cmdLimpar.Visible = True
        '
        txtNome.Focus()
        '
    End Sub
    '
    Private Sub Menu_GrupoUSU_ALT_Click(sender As Object, e As EventArgs) Handles Menu_GrupoUSU_ALT.Click
        '
        Timer1x = 0
        Timer2x = 1
        wwTimer2x = "ALTERANDO"
        Timer3x = 1
        wwTimer3x = "1-9-2-2"
        Call SR_Preenche.Preenche_Help_MENU()
        '
        Opcao = "CAD_GRUPOUSU_ALT"
        '
        Call SubRot.Ordem_Servico()
        '
        Call SR_Posicao.Posicao_FrmGrupoUSU(0)
        '
        ELop = ELop + 1
        ' ELop is incremented before the store, so the pushed code sits on top of the Opcao1 stack
        ' for the list form that opens next.
        Opcao1(ELop) = "CAD_GRUPOUSU_ALT"
        '
        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        '
        mParaForm(20) = "GRUPO_USUARIOS"
        ' Alter sends "1" in slot 80, deactivate and reactivate send "*", and the menu picker
        ' sends "X". Slots 1 to 4 are "*" here but carry "CENTRO", 880 and 50 in cmdMenu_Click.
        mParaForm(80) = "1"
        mParaForm(82) = "0"
        mParaForm(83) = "0"
        mParaForm(11) = "Lannelor: Listagem dos Grupos de Usuários"
        mParaForm(12) = "Escolha o GRUPO DE USUARIO para ALTERAR"
        mParaForm(41) = "LISTSELE"
        '
        FrmListx.Visible = True
        FrmListx.Activate()
        ' The list form is made visible and activated before Load_FrmLIST fills it from the
        ' mParaForm slots just set, and it is focused last.
        Load_FrmLIST()
        FrmListx.Focus()
        '
    End Sub
    '
    Private Sub cmdMenu_Click(sender As Object, e As EventArgs) Handles cmdMenu.Click
        '
        mParaForm(1) = "CENTRO"
        ' Unlike the group actions, this passes an explicit placement ("CENTRO", 880, 50) and asks
        ' for the "MENU" list instead of "GRUPO_USUARIOS".
        mParaForm(2) = "880"
        mParaForm(3) = "50"
        mParaForm(4) = "*"
        mParaForm(20) = "MENU"
        mParaForm(80) = "X"
        mParaForm(82) = "2"
        mParaForm(83) = "2"
        mParaForm(11) = "Lannelor: Listagem dos Menus do Lannelor"
        mParaForm(12) = "Escolha o MENU para Liberar"
        mParaForm(41) = "LISTSELE"
        ELop += 1
        ' "MENU_GRUPOUSU" on the Opcao1 stack marks this list as a menu choice for the current
        ' group, not a group selection.
        Opcao1(ELop) = "MENU_GRUPOUSU"
        '
        FrmListx.Visible = True
        FrmListx.Activate()
        Load_FrmLIST()
        FrmListx.Focus()
        '
    End Sub
    '
    Private Sub txtNome_GotFocus(sender As Object, e As EventArgs) Handles txtNome.GotFocus
        '
        txtNome.BackColor = Color.White
        '
        LocalHelp = "9-9-9=999"
        Timer1x = 1
        ' Field hint shown through the first status timer while the name box has focus.
        wwTimer1x = "Nome do Grupo de Usuários"
        '
    End Sub
    '
    Private Sub txtNome_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNome.KeyPress
        '
        ELLocal += 1
        ' Each keypress appends an entry to the LocalPro trace at the next ELLocal index.
        LocalPro(ELLocal) = "FrmGrupoUSU.txtNome = KeyPress"
        ' Character code 27 is Escape, which puts the form back in position 0.
        If Asc(e.KeyChar) = 27 Then
            Call SR_Posicao.Posicao_FrmGrupoUSU(0)
        End If
        '
    End Sub
    '
    Private Sub txtNome_LostFocus(sender As Object, e As EventArgs) Handles txtNome.LostFocus
        '
        txtNome.BackColor = Color.Gainsboro
        '
    End Sub
    '
    Private Sub cmdGravar_Click(sender As Object, e As EventArgs) Handles cmdGravar.Click
        '
        '-------------------
        ' T E S T E S
        '-------------------
        Call TestErro.Teste_Erro_FrmGrupoUSU(999)
        '
        If ERRO = "E" Then
        Else
            '
            '----------------------------------------------------------
            '
            wwsNew(1) = ""
            ' Runs only when ERRO is not "E" after Teste_Erro_FrmGrupoUSU. Each entry is read by
            ' selecting it and taking its first 12 characters of Text. The selection is left on
            ' the last entry, and an empty list leaves wwsNew(1) as "".
            For z = 0 To ListMenu.Items.Count - 1
                ListMenu.SelectedIndex = z
                '
                wwsNew(11) = Mid(ListMenu.Text, 1, 12)
                '
                If Len(RTrim(wwsNew(11))) = 12 Then
                Else
                    ' Entries shorter than 12 are right-trimmed and padded back to 12, so every
                    ' menu takes a fixed 12-character slot. For example "CAD01" becomes "CAD01"
                    ' plus 7 spaces.
                    wwsNew(11) = RTrim(wwsNew(11)) + Space(12 - Len(RTrim(wwsNew(11))))
                End If
                ' Two entries therefore give a 24-character wwsNew(1), in list order.
                wwsNew(1) = wwsNew(1) + wwsNew(11)
                '
            Next z
            '
            '----------------------------------------------------------
            '---------------------------
            ' GRAVAÇÃO DO TABGRUPOUSU
            '---------------------------
            Call SR_Gravacao.Gravacao_TabGrupoUSU()
            '
            Declara.Acesso_TabGrupoUSU = 0
            '
            FrmGrupoUSUx.txtNome.Text = ""
            ' Acesso_TabGrupoUSU is reset and the fields are cleared so the next inclusion starts
            ' blank.
            FrmGrupoUSUx.ListMenu.Items.Clear()

            'Retorna para tela 200 do FOLHA
            FrmGrupoUSUx.Hide()
            ' The form is hidden before Frm200 is reloaded.
            Load_Frm200()
            '
        End If
        '
    End Sub
    '
    Private Sub cmdLimpar_Click(sender As Object, e As EventArgs) Handles cmdLimpar.Click
        '
        ListMenu.Items.Clear()
        '
        txtNome.Focus()
        '
    End Sub
    '
    Private Sub ListMenu_KeyDown(sender As Object, e As KeyEventArgs) Handles ListMenu.KeyDown
        '
        If e.KeyCode = Keys.Delete Then
            ' The -1 check keeps RemoveAt from being called with no selection, which would raise
            ' ArgumentOutOfRangeException.
            If ListMenu.SelectedIndex = -1 Then
            Else
                ListMenu.Items.RemoveAt(ListMenu.SelectedIndex)
            End If
        End If
        '
    End Sub
    '
    Private Sub Menu_GrupoUSU_DES_Click(sender As Object, e As EventArgs) Handles Menu_GrupoUSU_DES.Click
        '
        Timer1x = 0
        Timer2x = 1
        wwTimer2x = "DESATIVANDO"
        Timer3x = 1
        wwTimer3x = "1-9-2-3"
        Call SR_Preenche.Preenche_Help_MENU()
        '
        Opcao = "CAD_GRUPOUSU_DES"
        '
        Call SubRot.Ordem_Servico()
        '
        Call SR_Posicao.Posicao_FrmGrupoUSU(0)
        '
        ELop = ELop + 1
        ' The deactivate and reactivate actions hide cmdGravar, so the form is not saved through
        ' the normal path in these modes.
        Opcao1(ELop) = "CAD_GRUPOUSU_DES"
        '
        cmdGravar.Visible = False
        '
        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(20) = "GRUPO_USUARIOS"
        mParaForm(80) = "*"
        mParaForm(82) = "0"
        mParaForm(83) = "0"
        mParaForm(11) = "Lannelor: Listagem dos Grupos de Usuários"
        mParaForm(12) = "Escolha o GRUPO DE USUARIO para DESATIVAR"
        mParaForm(41) = "LISTSELE"
        '
        FrmListx.Visible = True
        FrmListx.Activate()
        Load_FrmLIST()
        FrmListx.Focus()
        '
    End Sub
    '
    Private Sub Menu_GrupoUSU_REA_Click(sender As Object, e As EventArgs) Handles Menu_GrupoUSU_REA.Click
        '
        Timer1x = 0
        Timer2x = 1
        wwTimer2x = "REATIVANDO"
        Timer3x = 1
        wwTimer3x = "1-9-2-4"
        Call SR_Preenche.Preenche_Help_MENU()
        '
        Opcao = "CAD_GRUPOUSU_REA"
        '
        Call SubRot.Ordem_Servico()
        '
        Call SR_Posicao.Posicao_FrmGrupoUSU(0)
        '
        cmdGravar.Visible = False
        '
        ELop = ELop + 1
        Opcao1(ELop) = "CAD_GRUPOUSU_REA"
        '
        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(20) = "GRUPO_USUARIOS"
        mParaForm(80) = "*"
        mParaForm(82) = "0"
        mParaForm(83) = "0"
        mParaForm(11) = "Lannelor: Listagem dos Grupos de Usuários"
        mParaForm(12) = "Escolha o GRUPO DE USUARIO para REATIVAR"
        mParaForm(41) = "LISTSELE"
        '
        FrmListx.Visible = True
        FrmListx.Activate()
        Load_FrmLIST()
        FrmListx.Focus()
        '
    End Sub
    '
    Private Sub cmdVoltar_Click(sender As Object, e As EventArgs) Handles cmdVoltar.Click
        '
        Load_Frm200()
        ' Frm200 is reloaded and brought forward, but this form is not hidden here, unlike after a
        ' save.
        Frm200x.Show()
        Frm200x.Focus()
        '
    End Sub
    '
    Private Sub Menu_GrupoUSU_LISTA_Click(sender As Object, e As EventArgs) Handles Menu_GrupoUSU_LISTA.Click
        '
        Timer1x = 0
        Timer2x = 1
        wwTimer2x = "LISTAGEM"
        Timer3x = 1
        wwTimer3x = "1-9-1-5"
        Call SR_Preenche.Preenche_Help_MENU()
        '
        Call SR_Posicao.Posicao_FrmTabTab(0)
        '
        Cabec0 = 0
        Cabec1 = "Listagem dos Grupos de Usuários"
        Cabec2 = "ACESSO  NOME DO GRUPO DE USUÁRIO"
        ' Resets the print-line counter that Nova_Linha advances before each mLinhas entry is
        ' written.
        ELmLinhas = 0
        Cabec3 = "*"
        '
        ww1(90) = Acesso_TabGrupoUSU
        '
        Acesso_TabGrupoUSU = 0
        '
        '------------------------
        ' L E I T U R A
        '-----------------------
        Call SR_Leitura.Leitura_TABGRUPOUSU("A", "nome")
        '
        If xTabGusu.Rows.Count = 0 Then
            '
            Call MSGBOX_ROTINA("0500", "GRUPO DE USUÁRIOS")
            '
        Else
            '
            For z = 0 To xTabGusu.Rows.Count - 1
                '
                xRow_gUSU = xTabGusu.Rows(z)
                '
                Call SR_Print.Nova_Linha()
                '
                Call SubRot.ZeroAntes(xRow_gUSU.Item("acesso"), 6)
                ' Each report line is CampoZero, two spaces, then the trimmed name padded to 32
                ' characters. A 5-character name such as "ADMIN" gets 27 spaces. The read uses the
                ' "A" filter, while cmdMostrar_Click passes "".
                mLinhas(ELmLinhas) = CampoZero + "  " + RTrim(xRow_gUSU.Item("nome")) + Space(32 - Len(RTrim(xRow_gUSU.Item("nome"))))
                '
            Next z
            '
        End If
        '
        Call SR_Preenche.Preenche_FrmPrint(0, 0, "", "", "", "", "")
        ' Unlike cmdMostrar, an empty result shows message "0500" instead of an empty list.
        mParaForm(400) = "VOLTAR_PARA_CA"
        ' The Acesso_TabGrupoUSU value saved in ww1(90) before the full read is restored here. The
        ' table is then reread with the same filter so xTabGusu matches the state before the
        ' report.
        Acesso_TabGrupoUSU = ww1(90)
        '
        Call SR_Leitura.Leitura_TABGRUPOUSU("A", "nome")
        '
        'Chama tela de listagem
        '
        FrmPRINTx.Show()
        ' The report form is shown and focused after the print data is prepared, and this form
        ' stays loaded behind it.
        FrmPRINTx.Focus()
        '
    End Sub

End Class
