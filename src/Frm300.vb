' Handles the menu items and buttons of the eSocial remittance form, where each handler sets
' shared globals and then hands the work to other modules. Most layout handlers follow the same
' steps. They store the event layout in eSocial_Layout1 and a mode string in Opcao, arm Timer2x
' and Timer3x with a title and a menu code, and call SR_Folha.GrupoUsuario_Menu_Liberado. They
' stop when ERRO is "E"; otherwise they fill and show Frm400 after unloading the main menu. A few
' layouts skip the form and write their XML straight away through SR_eS_Gravacao, and other
' buttons delegate to SR_EvitaDUP. The globals must be set before the calls that follow them, so
' the order of statements inside each handler matters.
Partial Public Class Frm300
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns to Frm200: Frm200 is loaded first, then the three shared timer counters are reset,
    ''' and this form is hidden last.
    ''' </summary>
    Private Sub cmdSaida_Click(sender As Object, e As EventArgs) Handles cmdSaida.Click

        SR_LOAD.Load_Frm200()

        Timer1x = 0 'zera Timer 5 segundos
        Timer2x = 0 'zera Timer 10 segundos
        Timer3x = 0 'zera Timer Cursor
        Frm300x.Hide()

    End Sub

    Private Sub Menu_F300_Remessa_s1010_Click(sender As Object, e As EventArgs) Handles Menu_F300_Remessa_s1010.Click

        ' Layout 1010 goes straight to Frm400 without calling GrupoUsuario_Menu_Liberado, so no
        ' ERRO check applies here; eSocial_Layout1 and Opcao are set first so they are already in
        ' place when the Preenche calls run.
        eSocial_Layout1 = 1010
        Opcao = "EVENTOS_ESOCIAL_NAO_PERIODICOS"

        Call SR_Preenche.Preenche_Help_MENU()
        Call SR_Preenche.Preenche_Frm400()

        Call SR_LOAD.Unload_Menu_Principal()

        Frm400x.Show()
        Frm400x.Focus()

    End Sub

    Private Sub Menu_F300_Remessa_s1020_Click(sender As Object, e As EventArgs) Handles Menu_F300_Remessa_s1020.Click

        Opcao = "EVENTOS_ESOCIAL_NAO_PERIODICOS"
        eSocial_Layout1 = 1020

        ' Moves this form to a fixed top position of 1000 pixels before the date check and the XML
        ' write.
        Frm300x.Top = 1000

        ' Resposta is primed with 6 before the check, so the write below depends only on the value
        ' Verifica_eSocial_DataINI leaves in it; any other value skips the XML generation.
        Resposta = 6 'situação normal

        ' Mid takes the first six characters of FolhaUSU_DataI; for a value such as 12345678, the
        ' check receives 123456.
        Call SR_Verifica.Verifica_eSocial_DataINI(Mid(FolhaUSU_DataI, 1, 6))
        If Resposta = 6 Then
            Call SR_eS_Gravacao.Gravacao_eSocial_XML_NAO_Periodicos()
        End If

    End Sub

    Private Sub Menu_F300_Remessa_s1060_Click(sender As Object, e As EventArgs) Handles Menu_F300_Remessa_s1060.Click

        Opcao = "EVENTOS_ESOCIAL_NAO_PERIODICOS"
        eSocial_Layout1 = 1060
        ' Layouts 1060 and 1070 skip both Frm400 and the start-date check, and generate their XML
        ' at once from the shared state set just above.
        Call SR_eS_Gravacao.Gravacao_eSocial_XML_NAO_Periodicos()

    End Sub

    Private Sub Menu_F300_Remessa_s1070_Click(sender As Object, e As EventArgs) Handles Menu_F300_Remessa_s1070.Click

        Opcao = "EVENTOS_ESOCIAL_NAO_PERIODICOS"
        eSocial_Layout1 = 1070
        Call SR_eS_Gravacao.Gravacao_eSocial_XML_NAO_Periodicos()

    End Sub

    Private Sub Menu_F300_Remessa_s2200_Click(sender As Object, e As EventArgs) Handles Menu_F300_Remessa_s2200.Click

        ' Opcao and the two timer labels are set before the permission call so they are in place
        ' while it runs; E-1-T is the menu code placed in wwTimer3x.
        Opcao = "EVENTOS_ESOCIAL_NAO_PERIODICOS"

        Timer2x = 1
        wwTimer2x = "eSocial - Remessa NÃO Periodícos"
        Timer3x = 1
        wwTimer3x = "E-1-T"
        Call SR_Folha.GrupoUsuario_Menu_Liberado()

        eSocial_Layout1 = 2200
        ' Opcao is assigned again after the permission call, so it holds this value for Frm400
        ' even if the shared variable changed during the check.
        Opcao = "EVENTOS_ESOCIAL_NAO_PERIODICOS"

        ' ERRO equal to E stops the handler before Frm400 is filled or the main menu is unloaded.
        If ERRO = "E" Then Exit Sub

        Call SR_Preenche.Preenche_Help_MENU()
        Call SR_Preenche.Preenche_Frm400()

        ' The main menu is unloaded only after Frm400 has been filled, and Frm400 is shown and
        ' focused last.
        Call SR_LOAD.Unload_Menu_Principal()

        Frm400x.Show()
        Frm400x.Focus()


    End Sub

    Private Sub cmdeSocial_NAO_Periodico_Lista_Espera_Click(sender As Object, e As EventArgs) Handles cmdeSocial_Lista_Espera.Click
        ' Delegates the waiting-list check to SR_EvitaDUP without setting any shared state first.
        Call SR_EvitaDUP.Evita_DUP_Menu_E21_eSocial_Verifica_Lista_Espera()
    End Sub

    Private Sub cmdeSocial_1000_Click(sender As Object, e As EventArgs) Handles cmdeSocial_1000.Click

        ' Company event, using layout 0 with the EMPRESA mode. The XML is written without a
        ' permission check or Frm400, and then control returns to Frm200. Unlike cmdSaida_Click,
        ' this form is hidden before Frm200 is loaded, and the timer counters are left as they
        ' are.
        Opcao = "EVENTOS_ESOCIAL_EMPRESA"
        eSocial_Layout1 = 0

        ELmLinhas = 0

        Call SR_eS_Gravacao.Gravacao_eSocial_XML_NAO_Periodicos()

        Frm300x.Hide()
        Call SR_LOAD.Load_Frm200()


    End Sub

    Private Sub Menu_F300_Remessa_s1005_Click(sender As Object, e As EventArgs) Handles Menu_F300_Remessa_s1005.Click

        ' Layout 1005 uses its own Opcao value with a _1005 suffix; otherwise it follows the same
        ' permission, fill and show sequence as the other layouts, with Opcao set again after the
        ' check.
        Opcao = "EVENTOS_ESOCIAL_NAO_PERIODICOS_1005"

        Timer2x = 1
        wwTimer2x = "eSocial - Remessa NÃO Periodícos"
        Timer3x = 1
        wwTimer3x = "E-1-T"
        Call SR_Folha.GrupoUsuario_Menu_Liberado()

        eSocial_Layout1 = 1005
        Opcao = "EVENTOS_ESOCIAL_NAO_PERIODICOS_1005"
        If ERRO = "E" Then Exit Sub

        Call SR_Preenche.Preenche_Help_MENU()
        Call SR_Preenche.Preenche_Frm400()

        Call SR_LOAD.Unload_Menu_Principal()

        Frm400x.Show()
        Frm400x.Focus()

    End Sub

    Private Sub Menu_F300_Remessa_s1040_Click(sender As Object, e As EventArgs)
        ' Only shows a notice that layout 1040 is deactivated; no shared state is changed.
        MsgBox("LAYOUT 1040  DESATIVADO", vbInformation, "Mensagem 16700: NÃO PRECISA MAIS ENVIAR")
    End Sub

    Private Sub cmdeSocial_NAO_Periodico_Remessa_Click(sender As Object, e As EventArgs) Handles cmdeSocial_NAO_Periodico_Remessa.Click

        ' "Remessa: Verifica Todos Layouts NÃO Periódicos": every layout (0) from Frm400.
        Call Menus300_NaoPeriodico(0, "E-1")

    End Sub

    Private Sub Menu_F300_Remessa_s2206_Click(sender As Object, e As EventArgs) Handles Menu_F300_Remessa_s2206.Click

        Opcao = "EVENTOS_ESOCIAL_NAO_PERIODICOS"

        Timer2x = 1
        wwTimer2x = "eSocial - Remessa NÃO Periodícos"
        Timer3x = 1
        ' Layouts 2206 and 2205 place menu codes E-1-C and E-1-B in wwTimer3x, while the other
        ' layout handlers use E-1-T.
        wwTimer3x = "E-1-C"
        Call SR_Folha.GrupoUsuario_Menu_Liberado()

        eSocial_Layout1 = 2206
        Opcao = "EVENTOS_ESOCIAL_NAO_PERIODICOS"

        If ERRO = "E" Then Exit Sub

        Call SR_Preenche.Preenche_Help_MENU()
        Call SR_Preenche.Preenche_Frm400()

        Call SR_LOAD.Unload_Menu_Principal()

        Frm400x.Show()
        Frm400x.Focus()
    End Sub

    Private Sub Menu_F300_Remessa_s2205_Click(sender As Object, e As EventArgs) Handles Menu_F300_Remessa_s2205.Click

        Opcao = "EVENTOS_ESOCIAL_NAO_PERIODICOS"

        Timer2x = 1
        wwTimer2x = "eSocial - Remessa NÃO Periodícos"
        Timer3x = 1
        wwTimer3x = "E-1-B"
        Call SR_Folha.GrupoUsuario_Menu_Liberado()

        eSocial_Layout1 = 2205
        Opcao = "EVENTOS_ESOCIAL_NAO_PERIODICOS"

        If ERRO = "E" Then Exit Sub

        Call SR_Preenche.Preenche_Help_MENU()
        Call SR_Preenche.Preenche_Frm400()

        Call SR_LOAD.Unload_Menu_Principal()

        Frm400x.Show()
        Frm400x.Focus()


    End Sub

    ''' <summary>
    ''' Button twin of the layout 2200 menu item; both run the same steps with the same values.
    ''' </summary>
    Private Sub cmdeSocial_2200_Click(sender As Object, e As EventArgs) Handles cmdeSocial_2200.Click

        Opcao = "EVENTOS_ESOCIAL_NAO_PERIODICOS"

        Timer2x = 1
        wwTimer2x = "eSocial - Remessa NÃO Periodícos"
        Timer3x = 1
        wwTimer3x = "E-1-T"
        Call SR_Folha.GrupoUsuario_Menu_Liberado()

        eSocial_Layout1 = 2200
        Opcao = "EVENTOS_ESOCIAL_NAO_PERIODICOS"

        If ERRO = "E" Then Exit Sub

        Call SR_Preenche.Preenche_Help_MENU()
        Call SR_Preenche.Preenche_Frm400()

        Call SR_LOAD.Unload_Menu_Principal()

        Frm400x.Show()
        Frm400x.Focus()

    End Sub

    Private Sub Menu_F300_Remessa_NAO_Periodico_Click(sender As Object, e As EventArgs) Handles Menu_F300_Remessa_NAO_Periodico.Click

    End Sub

    Private Sub cmdeSocial_Gerencia_Listagem_Click(sender As Object, e As EventArgs) Handles cmdeSocial_Gerencia_Listagem.Click

        Call SR_EvitaDUP.EvitaDUP_Menu_eSocial_Gerenciamento_Pendencias_Remessa()

    End Sub

    Private Sub cmdeSocial_Gerencia_Ativar_Reativar_Click(sender As Object, e As EventArgs) Handles cmdeSocial_Gerencia_Ativar_Reativar.Click

        ' Sets the menu item and its button to the opposite of the menu item's current Enabled
        ' state, so after a click the two match.
        If Not Menu_F300_Remessa_NAO_Periodico.Enabled Then
            Menu_F300_Remessa_NAO_Periodico.Enabled = True
            cmdeSocial_NAO_Periodico_Remessa.Enabled = True
        Else
            Menu_F300_Remessa_NAO_Periodico.Enabled = False
            cmdeSocial_NAO_Periodico_Remessa.Enabled = False
        End If

    End Sub

    Private Sub cmdeSocial_PERIODICO_Remessa_Click(sender As Object, e As EventArgs) Handles cmdeSocial_PERIODICO_Remessa.Click

        '09/08/2020
        Call SR_EvitaDUP.EvitaDUP_Menu_eSocial_Remessas_PERIODICOS_s1200()

    End Sub

    Private Sub cmdeSocial_PERIODICO_Remessa_CI_Click(sender As Object, e As EventArgs) Handles cmdeSocial_PERIODICO_Remessa_CI.Click

        '11/08/2020
        Call SR_EvitaDUP.EvitaDUP_Menu_eSocial_Remessas_PERIODICOS_s1200_CI()

    End Sub

    Private Sub cmdeSocial_PERIODICO_Remessa_1210_Click(sender As Object, e As EventArgs) Handles cmdeSocial_PERIODICO_Remessa_1210.Click

        '09/08/2020
        Call SR_EvitaDUP.EvitaDUP_Menu_eSocial_Remessas_PERIODICOS_s1210()

    End Sub

    Private Sub Menu_F300_Remessa_s2299_Click(sender As Object, e As EventArgs) Handles Menu_F300_Remessa_s2299.Click

        ' The form is hidden before the permission check, so if ERRO stops the handler this form
        ' stays hidden.
        Frm300x.Visible = False

        Opcao = "EVENTOS_ESOCIAL_NAO_PERIODICOS"

        Timer2x = 1
        wwTimer2x = "eSocial - Remessa NÃO Periodícos"
        Timer3x = 1
        wwTimer3x = "E-1-T"
        Call SR_Folha.GrupoUsuario_Menu_Liberado()

        eSocial_Layout1 = 2299
        Opcao = "EVENTOS_ESOCIAL_NAO_PERIODICOS"
        If ERRO = "E" Then Exit Sub


        Call SR_Preenche.Preenche_Help_MENU()
        Call SR_Preenche.Preenche_Frm400()
        Call SR_LOAD.Unload_Menu_Principal()
        Frm400x.Show()
        Frm400x.Focus()

    End Sub

    Private Sub Menu_F300_Remessa_s2300_Click(sender As Object, e As EventArgs) Handles Menu_F300_Remessa_s2300.Click


        Frm300x.Visible = False

        Opcao = "EVENTOS_ESOCIAL_NAO_PERIODICOS"

        Timer2x = 1
        wwTimer2x = "eSocial - Remessa NÃO Periodícos"
        Timer3x = 1
        wwTimer3x = "E-1-T"
        Call SR_Folha.GrupoUsuario_Menu_Liberado()

        eSocial_Layout1 = 2300
        Opcao = "EVENTOS_ESOCIAL_NAO_PERIODICOS"

        If ERRO = "E" Then Exit Sub

        Call SR_Preenche.Preenche_Help_MENU()
        Call SR_Preenche.Preenche_Frm400()
        Call SR_LOAD.Unload_Menu_Principal()

        Frm400x.Show()
        Frm400x.Focus()
    End Sub

    Private Sub Menu_F300_Remessa_s2230_Click(sender As Object, e As EventArgs) Handles Menu_F300_Remessa_s2230.Click


        Frm300x.Visible = False

        Opcao = "EVENTOS_ESOCIAL_NAO_PERIODICOS"

        Timer2x = 1
        wwTimer2x = "eSocial - Remessa NÃO Periodícos"
        Timer3x = 1
        wwTimer3x = "E-1-T"
        Call SR_Folha.GrupoUsuario_Menu_Liberado()

        eSocial_Layout1 = 2230

        If ERRO = "E" Then Exit Sub
        Call SR_Preenche.Preenche_Help_MENU()
        Call SR_Preenche.Preenche_Frm400()
        Call SR_LOAD.Unload_Menu_Principal()
        Frm400x.Show()
        Frm400x.Focus()


    End Sub

    Private Sub Menu_F300_Remessa_s2399_Click(sender As Object, e As EventArgs) Handles Menu_F300_Remessa_s2399.Click


        Frm300x.Visible = False

        Opcao = "EVENTOS_ESOCIAL_NAO_PERIODICOS"

        Timer2x = 1
        wwTimer2x = "eSocial - Remessa NÃO Periodícos"
        Timer3x = 1
        wwTimer3x = "E-1-T"
        Call SR_Folha.GrupoUsuario_Menu_Liberado()

        eSocial_Layout1 = 2399
        Opcao = "EVENTOS_ESOCIAL_NAO_PERIODICOS"
        If ERRO = "E" Then Exit Sub

        Call SR_Preenche.Preenche_Help_MENU()
        Call SR_Preenche.Preenche_Frm400()

        Call SR_LOAD.Unload_Menu_Principal()

        Frm400x.Show()
        Frm400x.Focus()


    End Sub

    Private Sub Menu_F300_Gerenciamento_Diversos_GerarRemessas_Click(sender As Object, e As EventArgs) Handles Menu_F300_Gerenciamento_Diversos_GerarRemessas.Click

        ' ELLocal acts as a depth counter over LocalPro: an entry with this routine's name is
        ' pushed here and popped at the end, with a clamp so the counter never drops below 0.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_EvitaDUP: EvitaDUP_Menu_eSocial_Gerenciamento_Pendencias_Remessa"

        Opcao = "ESOCIAL_LISTAGEM_REMESSAS"

        Timer2x = 1
        wwTimer2x = "eSocial Listagem Gerencial"
        Timer3x = 1
        wwTimer3x = "E-3-1"
        Call SR_Folha.GrupoUsuario_Menu_Liberado()

        If ERRO <> "E" Then

            ' Runs only when the permission check passed. TabEsocial selects table 100, and
            ' Preenche_Matriz_eSocial runs only when ELeSocial(100) is 0, so a table that is
            ' already filled is not filled again.
            ELselREG = 0
            TabEsocial = 100
            If ELeSocial(TabEsocial) = 0 Then Call SR_Preenche.Preenche_Matriz_eSocial(TabEsocial)
            Call SR_Preenche.Preenche_Help_MENU()
            Call SR_Preenche.Preenche_Frm400()
            Call SR_LOAD.Unload_Menu_Principal()

            Frm400x.Show()
            Frm400x.Focus()

        End If

        ' The pop runs on both paths, because a failed permission check does not exit early in
        ' this handler.
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    Private Sub Menu_F300_Remessa_s1000_Altera_Click(sender As Object, e As EventArgs) Handles Menu_F300_Remessa_s1000_Altera.Click

        ' The company alteration for layout 1000 opens Frm400 without a permission check; the
        ' warning about the remittance date appears before the form is filled.
        Opcao = "EVENTOS_ESOCIAL_EMPRESA_ALTERAR"
        eSocial_Layout1 = 1000
        wwsNew(26) = "MARINA"
        wwsNew(126) = "MARINA"
        MsgBox("Atenção:  ALTERAÇÃO da EMPRESA no eSocial" & vbCrLf & vbCrLf & "CUIDADO especial com a Data da Remessa", vbInformation, "Mensagem 12388:  ATENÇÃO COM A DATA DA REMESSA")
        Call SR_Preenche.Preenche_Help_MENU()
        Call SR_Preenche.Preenche_Frm400()
        Call SR_LOAD.Unload_Menu_Principal()

        Frm400x.Show()
        Frm400x.Focus()

    End Sub

    Private Sub Menu_F300_Gerenciamento_Controle_Manual_Inclusao_Click_1(sender As Object, e As EventArgs) Handles Menu_F300_Gerenciamento_Controle_Manual_Inclusao.Click


        Opcao = "ESOCIAL_INCLUSAO_MANUAL_REMESSA"
        ' mParaForm(20) gets the LINHA07 manual remittance type before Preenche_Frm400 runs.
        mParaForm(20) = "LINHA07=ESOCIAL_TIPO_REMESSA_MANUAL"

        Timer2x = 1
        wwTimer2x = "eSocial - Remessa Manual"
        Timer3x = 1
        wwTimer3x = "E-3-2-1"
        Call SR_Folha.GrupoUsuario_Menu_Liberado()

        If ERRO = "E" Then Exit Sub


        ' The selection counters are reset to 0 before the form is filled; this handler also
        ' resets ELselFilial, which the exclusion handler leaves untouched.
        ELselREG = 0        'Inclusão de Empresa e antigo cadastramento
        ELselVerbas = 0
        ELselCI = 0
        ELselCC = 0
        ELselFuncao = 0
        ELselFuncao = 0
        ELselFilial = 0

        Call SR_Preenche.Preenche_Help_MENU()
        Call SR_Preenche.Preenche_Frm400()
        ' Val reads the leading number of the label, so a pre-selection such as 2200 is copied to
        ' Frm400's lbl405b, while text with no leading digits gives 0 and is skipped; this runs
        ' after Preenche_Frm400, so the pre-selection is the last value written here.
        If Val(lblLayout_Pre_Selecionado.Text) > 0 Then Frm400x.lbl405b.Text = lblLayout_Pre_Selecionado.Text
        Call SR_LOAD.Unload_Menu_Principal()

        Frm400x.Show()
        Frm400x.Focus()

    End Sub

    Private Sub Menu_F300_Gerenciamento_Controle_Manual_Exclusao_Click1(sender As Object, e As EventArgs) Handles Menu_F300_Gerenciamento_Controle_Manual_Exclusao.Click


        ' Resposta is set to 6, which equals vbYes, so the block below runs on every click.
        Resposta = 6

        If Resposta = vbYes Then

            Opcao = "ESOCIAL_EXCLUSAO_MANUAL_REMESSA"
            mParaForm(20) = "LINHA07=ESOCIAL_TIPO_REMESSA_MANUAL"


            Timer2x = 1
            wwTimer2x = "eSocial - Remessa Manual"
            Timer3x = 1
            wwTimer3x = "E-3-2-3"
            Call SR_Folha.GrupoUsuario_Menu_Liberado()

            If ERRO = "E" Then Exit Sub


            ELselREG = 0        'Exclusão de Empresa e Layout de FUNCAO
            ELselVerbas = 0
            ELselCI = 0
            ELselCC = 0
            ELselFuncao = 0
            ELselFuncao = 0

            Call SR_Preenche.Preenche_Help_MENU()
            Call SR_Preenche.Preenche_Frm400()
            If Val(lblLayout_Pre_Selecionado.Text) > 0 Then Frm400x.lbl405b.Text = lblLayout_Pre_Selecionado.Text
            Call SR_LOAD.Unload_Menu_Principal()

            Frm400x.Show()
            Frm400x.Focus()

        End If

    End Sub

    Private Sub cmdeSocial_Gerencia_Layout_PreSelecionado_Click(sender As Object, e As EventArgs) Handles cmdeSocial_Gerencia_Layout_PreSelecionado.Click


        ' Acts as a toggle. With no numeric pre-selection, Val gives 0 and a selection list opens
        ' in LISTSELE mode; with one, such as 2200, the label is cleared instead.
        If Val(lblLayout_Pre_Selecionado.Text) = 0 Then

            Opcao = "LAYOUT_PRE_SELECIONADO"
            mParaForm(20) = "ESOCIAL_100_LAYOUT"

            ' Configura_FrmList runs before mParaForm(41) and w1s are set, and LOAD_FrmLIST runs
            ' after them, so the list is loaded with these values in place.
            Call SR_ConfigForm.Configura_FrmList()
            mParaForm(41) = "LISTSELE"
            w1s = "999999"
            Call SR_LOAD.LOAD_FrmLIST()
            FrmListx.Show()

        Else
            lblLayout_Pre_Selecionado.Text = ""
        End If

    End Sub
    Private Sub Menu_F300_Remessa_s2250_Click(sender As Object, e As EventArgs) Handles Menu_F300_Remessa_s2250.Click

        ' Layout 2250 only shows a notice that it is no longer needed; no shared state is changed.
        MsgBox("Este Layout (s2250) - Aviso Prévio" & vbCrLf & vbCrLf & "NÃO É MAIS NECESSÁRIO", vbCritical, "Mensagem 13201: ROTINA DESTIVADA")

    End Sub

    Private Sub Menu_F300_Remessa_s2190_Click(sender As Object, e As EventArgs) Handles Menu_F300_Remessa_s2190.Click

        ' Layout 2190 follows the same hide, permission, fill and show sequence as layout 2299.
        Frm300x.Visible = False

        Opcao = "EVENTOS_ESOCIAL_NAO_PERIODICOS"

        Timer2x = 1
        wwTimer2x = "eSocial - Remessa NÃO Periodícos"
        Timer3x = 1
        wwTimer3x = "E-1-T"
        Call SR_Folha.GrupoUsuario_Menu_Liberado()

        eSocial_Layout1 = 2190
        Opcao = "EVENTOS_ESOCIAL_NAO_PERIODICOS"

        If ERRO = "E" Then Exit Sub

        Call SR_Preenche.Preenche_Help_MENU()
        Call SR_Preenche.Preenche_Frm400()
        Call SR_LOAD.Unload_Menu_Principal()
        Frm400x.Show()
        Frm400x.Focus()

    End Sub

End Class
