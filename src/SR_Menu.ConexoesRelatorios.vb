' Menu handlers that each set up shared global state for one option and then open the matching
' screen or routine. Each handler pushes a label onto LocalPro at index ELLocal on entry and pops
' it on exit. Most handlers then set Opcao and the Timer2x/wwTimer2x and Timer3x/wwTimer3x pairs,
' and call GrupoUsuario_Menu_Liberado. They continue only while ERRO is not "E". After that gate,
' most call Preenche_Help_MENU and Preenche_Frm400 and show Frm400x, while the employee-form
' handlers fill mParaForm slots and push onto Opcao1 before opening a list or text form. Globals
' written before the gate keep their new values even when access is refused.
Partial Module SR_Menu
    Public Sub Rotina_Menu_Frm200_Conexoes_CAGED_73_Click()
        ' On entry ELLocal grows by one and LocalPro at that index names the routine, so the label
        ' stack follows nested menu calls.
        ELLocal += 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_Conexoes_CAGED_73_Click"

        ' Opcao, the Timer labels and the selection counters are written before the permission
        ' check, so they keep these values even if access is refused.
        Opcao = "CAGED"
        Timer2x = 1 : wwTimer2x = "C A G E D"
        Timer3x = 1 : wwTimer3x = "7-3"
        ' ELselREG, ELselFilial and ww1(99) start from 0 here rather than keeping values left by
        ' an earlier option.
        ELselREG = 0
        ELselFilial = 0
        ww1(99) = 0
        ' ERRO is the only result read from this check: "E" stops the screen from opening and any
        ' other value lets it proceed.
        Call GrupoUsuario_Menu_Liberado()
        If ERRO <> "E" Then
            Call Preenche_Help_MENU()
            Call Preenche_Frm400()
            ' Preenche_Frm400 runs before Show and Focus, so the filling happens before the form
            ' is displayed.
            Frm400x.Show()
            Frm400x.Focus()
        End If
        ' The pop is clamped at 0, so an unbalanced count can never leave ELLocal negative for the
        ' next push.
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub
    ''' <summary>
    ''' Same flow as the CAGED handler with option GRAVACAO_SODEXO, but only ELselREG is reset;
    ''' ELselFilial and ww1(99) keep whatever they held.
    ''' </summary>
    Public Sub Rotina_Menu_Frm200_Conexao_SODEXO()
        ELLocal += 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_Conexao_Especiais_SODEXO"

        Opcao = "GRAVACAO_SODEXO"
        Timer2x = 1 : wwTimer2x = "SODEXO"
        Timer3x = 1 : wwTimer3x = "7-E-4"
        ELselREG = 0
        Call GrupoUsuario_Menu_Liberado()
        If ERRO <> "E" Then
            Call Preenche_Help_MENU()
            Call Preenche_Frm400()
            Frm400x.Show()
            Frm400x.Focus()
        End If
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub
    ''' <summary>
    ''' Like the other GRAVACAO_ handlers below, only Opcao and the two labels differ from the
    ''' SODEXO flow.
    ''' </summary>
    Public Sub Rotina_Menu_Frm200_Conexao_SIOPE()
        ELLocal += 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_Conexao_Especiais_SIOPE"

        Opcao = "GRAVACAO_SIOPE"
        Timer2x = 1 : wwTimer2x = "SIOPE"
        Timer3x = 1 : wwTimer3x = "7-E-3"
        ELselREG = 0
        Call GrupoUsuario_Menu_Liberado()
        If ERRO <> "E" Then
            Call Preenche_Help_MENU()
            Call Preenche_Frm400()
            Frm400x.Show()
            Frm400x.Focus()
        End If
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub
    Public Sub Rotina_Menu_Frm200_Conexao_Especiais_Sagres()
        ELLocal += 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_Conexao_Especiais_Sagres"

        Opcao = "GRAVACAO_SAGRES"
        Timer2x = 1 : wwTimer2x = "SAGRES"
        Timer3x = 1 : wwTimer3x = "7-E-1"
        ELselREG = 0
        Call GrupoUsuario_Menu_Liberado()
        If ERRO <> "E" Then
            Call Preenche_Help_MENU()
            Call Preenche_Frm400()
            Frm400x.Show()
            Frm400x.Focus()
        End If
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub
    Public Sub Rotina_Menu_Frm200_Conexao_Especiais_GestorFin()
        ELLocal += 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_Conexao_Especiais_GestorFin"

        Opcao = "GRAVACAO_GESTORFIN"
        Timer2x = 1 : wwTimer2x = "Gestor Financeiro"
        Timer3x = 1 : wwTimer3x = "7-E-2"
        ELselREG = 0
        Call GrupoUsuario_Menu_Liberado()
        If ERRO <> "E" Then
            Call Preenche_Help_MENU()
            Call Preenche_Frm400()
            Frm400x.Show()
            Frm400x.Focus()
        End If
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub
    ''' <summary>
    ''' Before the usual gate, this handler requires at least one row from Leitura_TabREG, which the
    ''' message describes as a bank account of the company.
    ''' </summary>
    Public Sub Rotina_Menu_Frm200_Conexoes_BANCOS_Credito_711_Click()
        ELLocal += 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_Conexoes_BANCOS_Credito_711_Click"
        ' ERRO is cleared first, so the check just below passes and a value left by an earlier
        ' routine cannot block this one.
        ERRO = ""
        If ERRO <> "E" Then
            Call Leitura_TabREG(0, 25, 0, "", "", "", "", "", "", "", "", "", "op2")
            ' The result is read from xTabREG after the call. An empty table only shows the
            ' message pointing to menu 1-7-P, and Opcao and the labels stay untouched.
            If xTabREG.Rows.Count = 0 Then
                MsgBox("Antes você precisa cadastrar o Banco/Conta que vai pagar este crédito. Menu: 1-7-P", MsgBoxStyle.Information, "Mensagem 10119 - NENHUMA CONTA DESTA EMPRESA CADASTRADA")
            Else
                Opcao = "BANCO_CREDITO"
                Timer2x = 1 : wwTimer2x = "CREDITO BANCO"
                Timer3x = 1 : wwTimer3x = "7-1-1"
                Call GrupoUsuario_Menu_Liberado()
                If ERRO <> "E" Then
                    ' Here ELselREG is reset only after access is granted, so a refused attempt
                    ' leaves the previous selection as it was.
                    ELselREG = 0
                    Call Preenche_Help_MENU()
                    Call Preenche_Frm400()
                    Frm400x.Show()
                    Frm400x.Focus()
                End If
            End If
        End If
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub
    Public Sub Rotina_Menu_FrmFun2_Menu_Cadastro_Variaveis_AgenteNocivo()
        ELLocal += 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_FrmFun2_Menu_Cadastro_Variaveis_AgenteNocivo"
        ' Val returns 0 for blank text, for "0" and for text not starting with a digit. For
        ' example, "" or "ABC" gives the matricula message and sends focus back to txtREG, while
        ' "123" passes.
        If Val(RTrim(FrmFun2x.txtREG.Text)) = 0 Then
            Call MSGBOX_ROTINA("2003", "Lannelor: 1a. Operação no Cadastramento do Funcionário é definir a sua MATRÍCULA")
            FrmFun2x.txtREG.Focus()
        ElseIf Opcao = "CAD_FUNCIONARIO_ALT" Then
            wwsNew(1) = "1-2-4-8"
            Call MSGBOX_ROTINA("0040", "AGENTE NOCIVO  NÃO pode mas ser feita no Cadastro Inicial")
        Else
            ' Timer3x is set before the gate but Timer2x only after it, so a refused attempt
            ' changes only the 1-2-1-4-A label.
            Timer3x = 1 : wwTimer3x = "1-2-1-4-A"
            Call GrupoUsuario_Menu_Liberado()
            If ERRO <> "E" Then
                Timer2x = 1 : wwTimer2x = "INCLUINDO-AGENTE NOCIVO"
                ' All mParaForm slots are filled before LOAD_FrmLIST runs. The slot numbers must
                ' match what the list loader reads.
                mParaForm(1) = "*"
                mParaForm(2) = "*"
                mParaForm(3) = "*"
                mParaForm(4) = "*"
                mParaForm(20) = "AGENTENOCIVO"
                mParaForm(80) = "1"
                mParaForm(82) = "0"
                mParaForm(83) = "0"
                mParaForm(12) = "AGENTE NOCIVO do Funcionário"
                mParaForm(41) = "LISTSELE"
                ' ELop is raised and Opcao1 at the new top gets FRMFUN2_AGENTENOCIVO. This routine
                ' does not lower ELop again.
                ELop += 1
                Opcao1(ELop) = "FRMFUN2_AGENTENOCIVO"
                ' w1s is set to "999999" just before the list is loaded and shown.
                w1s = "999999"
                Call LOAD_FrmLIST()
                Call LOAD_FrmLIST()
                FrmListx.Show()
                FrmListx.Focus()
            End If
        End If
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub
    Public Sub Rotina_Menu_FrmFun2_Menu_Cadastro_Variaveis_eSocial_Categoria()
        'UNICA MANEIRA DE EVITAR DUP QUE OCORRE NO LISTBOX
        'COM VALLER == ""
        ELLocal += 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_FrmFun2_Menu_Cadastro_Variaveis_eSocial_Categoria"
        ' Same matricula and alteration checks as the agente nocivo handler, with a different menu
        ' path and message.
        If Val(RTrim(FrmFun2x.txtREG.Text)) = 0 Then
            Call MSGBOX_ROTINA("2003", "Lannelor: 1a. Operação no Cadastramento do Funcionário é definir a sua MATRÍCULA")
            FrmFun2x.txtREG.Focus()
        ElseIf Opcao = "CAD_FUNCIONARIO_ALT" Then
            ' Chr(34) appends a double-quote character, so the stored path ends in a quote.
            wwsNew(1) = "1-2-4-X" & Chr(34)
            Call MSGBOX_ROTINA("0040", "CATEGORIA DO TRABALHADOR NÃO PODE SER ALTERADO NESTA TELA")
        Else
            Call GrupoUsuario_Menu_Liberado()
            If ERRO <> "E" Then
                ' No Timer labels or mParaForm slots are set in this branch. Everything after the
                ' gate is left to EvitaDUP_FrmList_eSocial_Tabela01_Categoria.
                Call EvitaDUP_FrmList_eSocial_Tabela01_Categoria()
            End If
        End If
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub
    Public Sub Rotina_Menu_FrmFun2_Menu_Cadastro_Variaveis_Periculosidade()
        ELLocal += 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_FrnFun2_Menu_Cadastro_Variaveis_Periculosidade"
        ' There is no matricula check in this handler; only the alteration mode is refused.
        If Opcao = "CAD_FUNCIONARIO_ALT" Then
            wwsNew(1) = "1-2-4-4"
            Call MSGBOX_ROTINA("0040", "PERICULOSIDADE NÃO pode mas ser feita no Cadastro Inicial")
        Else
            Timer3x = 1 : wwTimer3x = "1-2-1-4-7"
            Call GrupoUsuario_Menu_Liberado()
            If ERRO <> "E" Then
                Timer2x = 1 : wwTimer2x = "INCLUINDO PERICULOSIDADE"
                mParaForm(3) = "*"
                mParaForm(2) = "240"
                mParaForm(3) = "*"
                mParaForm(4) = "*"
                mParaForm(11) = "% Periculosidade(2 Dec)"
                ' Slot 101 copies the caption from slot 11, so both hold "% Periculosidade(2
                ' Dec)".
                mParaForm(101) = mParaForm(11)
                mParaForm(103) = 4
                mParaForm(20) = "CAMPO1"
                ' FRMFUN2_PERICULOSIDADE is pushed onto Opcao1 before Configura_FrmTexto(0) is
                ' called, and ELop is not lowered here.
                ELop += 1
                Opcao1(ELop) = "FRMFUN2_PERICULOSIDADE"
                Call Configura_FrmTexto(0)
            End If
        End If
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub
    Public Sub Rotina_Menu_Frm200_Relatorios_Eventuais_Admitidos_na_Folha()
        ELLocal += 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_Relatorios_Eventuais_Admitidos_na_Folha"
        ' The report handlers 6-E-x share the Frm400 flow. This one resets ELselREG before the
        ' gate.
        Opcao = "LISTAGEM_EVENTUAIS_ADMITIDOS"
        Timer2x = 1 : wwTimer2x = "LISTA ADMITIDOS"
        Timer3x = 1 : wwTimer3x = "6-E-1"
        ELselREG = 0
        Call GrupoUsuario_Menu_Liberado()
        If ERRO <> "E" Then
            Call Preenche_Help_MENU()
            Call Preenche_Frm400()
            Frm400x.Show()
            Frm400x.Focus()
        End If
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub
    Public Sub Rotina_Menu_Frm200_Relatorios_Eventuais_Admitidos_Demitidos_Ferias_na_Folha()
        ELLocal += 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_Relatorios_Eventuais_Admitidos_na_Folha"
        ' Unlike the Admitidos handler above, no selection counter is reset, so ELselREG keeps its
        ' earlier value.
        Opcao = "LISTAGEM_EVENTUAIS_ADMITIDOS_DEMITIDOS_FERIAS"
        Timer2x = 1 : wwTimer2x = "LISTA ADMITIDOS/DEMITIDOS/FERIAS"
        Timer3x = 1 : wwTimer3x = "6-E-5"
        Call GrupoUsuario_Menu_Liberado()
        If ERRO <> "E" Then
            Call Preenche_Help_MENU()
            Call Preenche_Frm400()
            Frm400x.Show()
            Frm400x.Focus()
        End If
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub
    Public Sub Rotina_Menu_Frm200_Quality_Folha()
        ELLocal += 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_Quality_Folha"
        ' The three Quality handlers differ only in Opcao and labels, and none of them resets a
        ' selection counter.
        Opcao = "QUALITY-FOLHA"
        Timer2x = 1 : wwTimer2x = "QUALITY-FOLHA"
        Timer3x = 1 : wwTimer3x = "7-Q-1"
        Call GrupoUsuario_Menu_Liberado()
        If ERRO <> "E" Then
            Call Preenche_Help_MENU()
            Call Preenche_Frm400()
            Frm400x.Show()
            Frm400x.Focus()
        End If
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub
    Public Sub Rotina_Menu_Frm200_Quality_Ferias()
        ELLocal += 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_Quality_Ferias"
        Opcao = "QUALITY-FERIAS"
        Timer2x = 1 : wwTimer2x = "QUALITY-FERIAS"
        Timer3x = 1 : wwTimer3x = "7-Q-2"
        Call GrupoUsuario_Menu_Liberado()
        If ERRO <> "E" Then
            Call Preenche_Help_MENU()
            Call Preenche_Frm400()
            Frm400x.Show()
            Frm400x.Focus()
        End If
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub
    Public Sub Rotina_Menu_Frm200_Quality_Rescisao()
        ELLocal += 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_Quality_Rescisao"
        Opcao = "QUALITY-RESCISAO"
        Timer2x = 1 : wwTimer2x = "QUALITY-RESCISAO"
        Timer3x = 1 : wwTimer3x = "7-Q-3"
        Call GrupoUsuario_Menu_Liberado()
        If ERRO <> "E" Then
            Call Preenche_Help_MENU()
            Call Preenche_Frm400()
            Frm400x.Show()
            Frm400x.Focus()
        End If
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub
    Public Sub Rotina_Menu_Frm200_Relatorios_Eventuais_Demitidos_na_Folha()
        ELLocal += 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_Relatorios_Eventuais_Demitidos_na_Folha"
        ' Demitidos resets ELselREG before the gate, as Admitidos does.
        Opcao = "LISTAGEM_EVENTUAIS_DEMITIDOS"
        Timer2x = 1 : wwTimer2x = "LISTA DEMITIDOS"
        Timer3x = 1 : wwTimer3x = "6-E-2"
        ELselREG = 0
        Call GrupoUsuario_Menu_Liberado()
        If ERRO <> "E" Then
            Call Preenche_Help_MENU()
            Call Preenche_Frm400()
            Frm400x.Show()
            Frm400x.Focus()
        End If
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub
    Public Sub Rotina_Menu_Frm200_Relatorios_Eventuais_Transferidos()
        ELLocal += 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_Relatorios_Eventuais_Demitidos_na_Folha"
        ' Transferidos leaves ELselREG unchanged.
        Opcao = "LISTAGEM_EVENTUAIS_TRANSFERIDOS"
        Timer2x = 1 : wwTimer2x = "LISTA TRANSFERIDOS"
        Timer3x = 1 : wwTimer3x = "6-E-4"
        Call GrupoUsuario_Menu_Liberado()
        If ERRO <> "E" Then
            Call Preenche_Help_MENU()
            Call Preenche_Frm400()
            Frm400x.Show()
            Frm400x.Focus()
        End If
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub
    Public Sub Rotina_Menu_Frm200_Relatorios_ListaFuncionarios_64()
        ELLocal += 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_Relatorios_ListaFuncionarios_64"
        Opcao = "LISTAGEM_FUNCIONARIOS"
        Timer2x = 1 : wwTimer2x = "LISTA FUNCIONARIO"
        Timer3x = 1 : wwTimer3x = "6-4"
        Call GrupoUsuario_Menu_Liberado()
        If ERRO <> "E" Then
            ' All five selection counters are cleared only after access is granted, so a refused
            ' attempt keeps the previous filters.
            ELselREG = 0
            ELselCC = 0
            ELselFilial = 0
            ELselLT = 0
            ELselVINC = 0
            Call Preenche_Help_MENU()
            Call Preenche_Frm400()
            Frm400x.Show()
            Frm400x.Focus()
        End If
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub
    Public Sub Rotina_Menu_Frm200_Verificacoes_Compara_Bases_INSS_FGTS()
        ELLocal += 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_Verificacoes_Compara_Bases_INSS_FGTS"
        Opcao = "VERIFICA_BASES_FGTS_INSS"
        Timer2x = 1 : wwTimer2x = "COMPARA BASES FGTS/INSS"
        Timer3x = 1 : wwTimer3x = "8-3"
        Call GrupoUsuario_Menu_Liberado()
        If ERRO <> "E" Then
            ' Instead of opening Frm400x, this option runs the comparison routine directly.
            ' mParaForm(400) is set to "200" just before the call.
            Call Preenche_Help_MENU()
            mParaForm(400) = "200"
            Call Verifica_Compara_Bases_INSS_FGTS()
        End If
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub
    Public Sub Rotina_Menu_Frm200_Verificacoes_Qtd_Estagio_Deficiente_81()
        ELLocal += 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_Verificacoes_Qtd_Estagio_Deficiente_81"
        Opcao = "VERIFICA_QTD_ESTAGIO_DEFICIENTE"
        Timer2x = 1 : wwTimer2x = "VERIFICA QTD"
        Timer3x = 1 : wwTimer3x = "8-1"
        Call GrupoUsuario_Menu_Liberado()
        If ERRO <> "E" Then
            Call Preenche_Help_MENU()
            ' After the gate this option only shows message code 0999 with empty text. No form and
            ' no check routine is called.
            Call MSGBOX_ROTINA("0999", "")
        End If
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub
    Public Sub Rotina_Menu_Frm200_Verificacoes_Totais_Folha_82()
        ELLocal += 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_Verificacoes_Totais_Folha_82()"
        Opcao = "VERIFICA_TOTAIS_FOLHA"
        Timer2x = 1 : wwTimer2x = "VERIFICA TOTAIS DA FOLHA"
        Timer3x = 1 : wwTimer3x = "8-2"
        Call GrupoUsuario_Menu_Liberado()
        If ERRO <> "E" Then
            Call Preenche_Help_MENU()
            ' Verifica_Totais_Folha runs directly after the help text, without any mParaForm slot
            ' being set first.
            Call Verifica_Totais_Folha()
        End If
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub
End Module
