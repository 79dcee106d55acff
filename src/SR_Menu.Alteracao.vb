' Menu actions that open the employee-registration sub-dialogs (bank account, monthly or weekly
' worked hours, cost centre, insalubrity and life-risk percentages), start the employee-alteration
' flow, and open the service-time additional events. Every routine pushes its name onto LocalPro
' at ELLocal on entry and pops it on exit. Most routines store menu codes in wwTimer3x and
' wwTimer2x, and several then call GrupoUsuario_Menu_Liberado and continue only while ERRO is not
' "E". The alteration routines set Opcao to "CAD_FUNCIONARIO_ALT". The FrmFun2 sub-dialog routines
' test Opcao and refuse to open in that mode, so the order in which the menus are used decides
' which dialogs appear. Each opened sub-dialog is recorded in Opcao1 at the next ELop slot.
Partial Module SR_Menu

    ''' <summary>
    ''' Opens FrmBanco for the employee being registered on FrmFun2. It first needs a numeric
    ''' registration number, and it is refused in alteration mode.
    ''' </summary>
    Public Sub Rotina_Menu_FrmFun2_Menu_Cadastro_Funcionarios_ContaBanco()

        ' The call-trace stack grows by one here and shrinks at the end, so LocalPro(ELLocal)
        ' names the innermost running routine.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_FrmFun2_Menu_Cadastro_Funcionarios_ContaBanco"

        ' Val of the right-trimmed text gives 0 for an empty or non-numeric field (for example ""
        ' or "abc"), so the registration number must start with a nonzero number.
        If Val(RTrim(FrmFun2x.txtREG.Text)) = 0 Then
            MSGBOX_ROTINA("2003", "Lannelor: 1a. Operação no Cadastramento do Funcionário é definir a sua MATRÍCULA")
            FrmFun2x.txtREG.Focus()
        Else

            ' In alteration mode the menu code is put in wwsNew(1) before the message, and no
            ' dialog is opened.
            If Opcao = "CAD_FUNCIONARIO_ALT" Then
                wwsNew(1) = "1-2-4-B"
                MSGBOX_ROTINA("0040", "Alteração de CONTA BANCO  NÃO  pode mas ser feita nesta tela.")
            Else

                Timer3x = 1
                wwTimer3x = "1-2-1-4-2"


                ERRO = ""
                If ERRO <> "E" Then

                    Timer2x = 1
                    wwTimer2x = "Conta Banco"

                    ELop = ELop + 1
                    ' Records which sub-dialog is open. ELop is incremented, not reset, so entries
                    ' opened from inside other dialogs stack up.
                    Opcao1(ELop) = "FRMFUN2_CONTABANCO"

                    FrmBancox.lblMensag.Text = ""
                    FrmBancox.Text = "Lannelor: Cadastramento da Conta do Funcionário para receber Créditos."

                    ' Save is hidden and Back is labelled as leaving without checks. The 124B
                    ' routine below sets these same buttons the other way round, so whichever
                    ' routine ran last decides how FrmBanco looks.
                    FrmBancox.cmdGravar.Visible = False
                    FrmBancox.cmdVoltar.Visible = True
                    FrmBancox.cmdVoltar.Text = "&Voltar" & vbLf & vbLf & "Sem Teste"
                    FrmBancox.gb_Convenio.Visible = False

                    ' During inclusion (Opcao "CAD_FUNCIONARIO_INC") the duplicate-avoidance call
                    ' is skipped. Every other mode that reaches here runs it.
                    If Opcao <> "CAD_FUNCIONARIO_INC" Then
                        EvitaDUP_FrmBanco_1Banco()
                    End If

                    FrmBancox.lblNome.Text = ""
                    FrmBancox.lblNome.Visible = False
                    FrmBancox.Show()
                    FrmBancox.Focus()
                End If
            End If
        End If

        ' Pop of the trace stack. Clamping at 0 keeps the index valid even if pushes and pops were
        ' unbalanced.
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0


    End Sub

    ''' <summary>
    ''' Starts employee alteration. It sets alteration mode, prepares an empty FrmFun2 with all data
    ''' groups hidden, and opens FrmFun1 so the user can type the registration number first.
    ''' </summary>
    Public Sub Rotina_MENU_Frm200_Cadastro_Funcionarios_Sagres()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_MENU_Frm200_Cadastro_Funcionarios_Sagres"

        Timer3x = 1
        wwTimer3x = "1-2-6"
        GrupoUsuario_Menu_Liberado()
        If ERRO <> "E" Then

            Timer2x = 1
            wwTimer2x = "ALTERANDO"


            Frm200x.Text = "Lannelor - Cadastros - Funcionários - Alteração"
            Preenche_Help_MENU()

            ' A new alteration session starts with an empty sub-dialog stack.
            ELop = 0

            ' This mode value is what the FrmFun2 sub-dialog routines test to refuse changes here.
            Opcao = "CAD_FUNCIONARIO_ALT"

            ' The bank array is filled only when ELBanco is zero, so later entries into this menu
            ' reuse what was already loaded.
            If ELBanco = 0 Then
                Preenche_Matriz_Bancos()
            End If

            Limpa_FrmFun2()

            Verifica_Qtd_Filial_CC_LT_Sindicato_Horario()

            ' Variable lists are emptied so that entries left from a previously shown employee do
            ' not remain.
            FrmFun2x.ListVariavel1.Items.Clear()
            FrmFun2x.ListVariavel2.Items.Clear()
            FrmFun2x.ListVariavel3.Items.Clear()

            FrmFun2x.cmdOutraMat.Visible = True

            ' Every data group and the Save and Next buttons are hidden until an employee is
            ' chosen on FrmFun1.
            FrmFun2x.GB_DadosIniciais.Visible = False
            FrmFun2x.GB_Documentos.Visible = False
            FrmFun2x.GB_Endereco.Visible = False
            FrmFun2x.GB_Variavel1.Visible = False
            FrmFun2x.GB_Variavel2.Visible = False
            FrmFun2x.GB_Variavel3.Visible = False
            FrmFun2x.GB_MOVFIXO.Visible = False
            FrmFun2x.GB_Outros.Visible = False
            FrmFun2x.GB_Esocial.Visible = False

            FrmFun2x.cmdGravar.Visible = False
            FrmFun2x.cmdProxima.Visible = False

            FrmFun1x.Activate()
            FrmFun1x.Show()

            FrmFun1x.TxtRegistro.Focus()
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Same steps as the routine above; only the menu code placed in wwTimer3x differs.
    ''' </summary>
    Public Sub Rotina_MENU_Frm200_Cadastro_Funcionarios_Alteracao_122_Click()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_MENU_Frm200_Cadastro_Funcionarios_Alteracao_122_Click"

        Timer3x = 1
        wwTimer3x = "1-2-2"
        GrupoUsuario_Menu_Liberado()
        If ERRO <> "E" Then

            Timer2x = 1
            wwTimer2x = "ALTERANDO"

            Frm200x.Text = "Lannelor - Cadastros - Funcionários - Alteração"
            Preenche_Help_MENU()

            ELop = 0

            Opcao = "CAD_FUNCIONARIO_ALT"
            If ELBanco = 0 Then
                Preenche_Matriz_Bancos()
            End If

            Limpa_FrmFun2()

            Verifica_Qtd_Filial_CC_LT_Sindicato_Horario()

            FrmFun2x.ListVariavel1.Items.Clear()
            FrmFun2x.ListVariavel2.Items.Clear()
            FrmFun2x.ListVariavel3.Items.Clear()

            FrmFun2x.cmdOutraMat.Visible = True
            FrmFun2x.GB_DadosIniciais.Visible = False
            FrmFun2x.GB_Documentos.Visible = False
            FrmFun2x.GB_Endereco.Visible = False
            FrmFun2x.GB_Variavel1.Visible = False
            FrmFun2x.GB_Variavel2.Visible = False
            FrmFun2x.GB_Variavel3.Visible = False
            FrmFun2x.GB_MOVFIXO.Visible = False
            FrmFun2x.GB_Outros.Visible = False
            FrmFun2x.GB_Esocial.Visible = False

            FrmFun2x.cmdGravar.Visible = False
            FrmFun2x.cmdProxima.Visible = False

            FrmFun1x.Activate()
            FrmFun1x.Show()

            FrmFun1x.TxtRegistro.Focus()
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub
    ''' <summary>
    ''' Opens the service-time additional events screen (Frm400). It runs only if table 7 read with
    ''' "ATIVO" returns rows, meaning at least one calculation base is registered.
    ''' </summary>
    Public Sub Rotina_Menu_Frm200_Eventuais_AdicionalTempoServico_2A_Click()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Rotina_Menu_Frm200_Eventuais_AdicionalTempoServico_2A_Click"

        ' Acesso_TABTAB is reset and TabTab is set to 7 before Leitura_TABTAB is called; the
        ' result is checked through xTabTab.Rows.Count.
        Acesso_TABTAB = 0
        TabTab = 7
        Leitura_TABTAB("ATIVO", "")
        If xTabTab.Rows.Count = 0 Then
            MsgBox("Nenhuma Fórmula de Cálculo para Base do Adicional de Tempo Cadastrada.  Siga pelo Menu 1-F", MsgBoxStyle.Information, "Mensagem 10117 - Antes voce precisa informar como será a Base de Cálculo do A.T.S.")
        Else

            ' Opcao is changed before the permission check, so it stays "EVENTOS_ATS" even when
            ' access is then refused.
            Opcao = "EVENTOS_ATS"

            Timer3x = 1
            wwTimer3x = "2-A"
            GrupoUsuario_Menu_Liberado()
            If ERRO <> "E" Then

                Preenche_Help_MENU()
                Preenche_Frm400()

                Frm400x.Show()
                Frm400x.Focus()
            End If
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Opens the list that picks monthly worked hours. The guards are checked in order: no
    ''' registration number, alteration mode, then an amount already recorded (QtdReg1_HorasMes
    ''' equal to 1). The first guard that matches shows its message.
    ''' </summary>
    Public Sub Rotina_Menu_FrmFun2_Menu_Cadastro_Variaveis_HorasTrab()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_FrmFun2_Menu_Cadastro_Variaveis_HorasTrab"

        If Val(RTrim(FrmFun2x.txtREG.Text)) = 0 Then
            MSGBOX_ROTINA("2003", "Lannelor: 1a. Operação no Cadastramento do Funcionário é definir a sua MATRÍCULA")
            FrmFun2x.txtREG.Focus()
        ElseIf Opcao = "CAD_FUNCIONARIO_ALT" Then
            wwsNew(1) = "1-2-4-M"
            MSGBOX_ROTINA("0040", "HORAS TRABALHADAS MES   NÃO  pode mas ser ALTERADA nesta Tela")
        ElseIf QtdReg1_HorasMes = 1 Then
            MSGBOX_ROTINA("1008", " UMA QTD HORAS MENSAIS TRABALHADAS GRAVADA.")
        Else

            Timer3x = 1
            wwTimer3x = "1-2-1-4-T"
            Timer2x = 1
            wwTimer2x = "HORAS TRABALHADAS"

            GrupoUsuario_Menu_Liberado()
            If ERRO <> "E" Then

                ELop = ELop + 1
                Opcao1(ELop) = "FRMFUN2_HORASTRAB"
                ' The list parameters are placed in mParaForm before LOAD_FrmLIST. Slot 20 names
                ' the list, slot 41 is "LISTSELE", and slots 1 to 4 hold "*".
                mParaForm(1) = "*"
                mParaForm(2) = "*"
                mParaForm(3) = "*"
                mParaForm(4) = "*"
                mParaForm(20) = "HORASTRAB"
                mParaForm(41) = "LISTSELE"

                ' Here the list form is made visible and activated before it is loaded. The
                ' cost-centre routine loads it first and shows it afterwards.
                FrmListx.Visible = True
                FrmListx.Activate()
                LOAD_FrmLIST()
                FrmListx.Focus()
            End If
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Prepares FrmBanco for changing an existing employee's bank account, with Save, cash-payment
    ''' and Cancel buttons. It then opens FrmFun1 so the employee is chosen first; FrmBanco itself
    ''' is not shown here.
    ''' </summary>
    Public Sub Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_ContaBanco_124B_Click()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_Endereco_124E_Click"

        Timer3x = 1
        wwTimer3x = "1-2-4-B"

        Timer2x = 1
        wwTimer2x = "MUDANÇA-CONTABANCO"

        GrupoUsuario_Menu_Liberado()
        If ERRO <> "E" Then

            ' This mode value is different from "CAD_FUNCIONARIO_ALT", so the FrmFun2 routines in
            ' this module do not block while it is set.
            Opcao = "CAD_FUN_ALT_CONTABANCO"

            FrmBancox.cmdGravar.Visible = True

            FrmBancox.cmdVoltar.Visible = True
            FrmBancox.cmdPgCaixa.Visible = True
            FrmBancox.cmdVoltar.Text = "&Cancelar"

            FrmFun1x.lblMotivo.Text = "Escolher FUNCIONÁRIO para ALTERAÇÃO CONTA BANCO"
            FrmFun1x.Activate()
            FrmFun1x.Show()

            FrmFun1x.TxtRegistro.Focus()
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Weekly counterpart of the monthly hours routine. It uses the same guard order, with
    ''' QtdReg1_HorasSem and list name "HORASTRAB_SEMANAL".
    ''' </summary>
    Public Sub Rotina_Menu_FrmFun2_Menu_Cadastro_Variaveis_HorasTrab_Semanal()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_FrmFun2_Menu_Cadastro_Variaveis_HorasTrab_Semanal"

        If Val(RTrim(FrmFun2x.txtREG.Text)) = 0 Then
            MSGBOX_ROTINA("2003", "Lannelor: 1a. Operação no Cadastramento do Funcionário é definir a sua MATRÍCULA")
            FrmFun2x.txtREG.Focus()
        ElseIf Opcao = "CAD_FUNCIONARIO_ALT" Then
            wwsNew(1) = "1-2-4-R"
            MSGBOX_ROTINA("0040", "HORAS TRABALHADAS POR SEMANA   NÃO  pode mas ser ALTERADA nesta Tela")
        ElseIf QtdReg1_HorasSem = 1 Then
            MSGBOX_ROTINA("1008", " UMA QTD HORAS SEMANAIS TRABALHADAS GRAVADA.")
        Else

            Timer3x = 1
            wwTimer3x = "1-2-1-4-S"
            Timer2x = 1
            wwTimer2x = "HORAS TRABALHADAS"

            Timer3x = 1
            wwTimer3x = "1-2-1-4-S"

            GrupoUsuario_Menu_Liberado()
            If ERRO <> "E" Then

                ELop = ELop + 1
                Opcao1(ELop) = "FRMFUN2_HORASTRAB_SEMANAL"
                mParaForm(1) = "*"
                mParaForm(2) = "*"
                mParaForm(3) = "*"
                mParaForm(4) = "*"
                mParaForm(20) = "HORASTRAB_SEMANAL"
                mParaForm(41) = "LISTSELE"

                FrmListx.Visible = True
                FrmListx.Activate()
                LOAD_FrmLIST()
                FrmListx.Focus()
            End If
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Opens the text-entry form for an insalubrity percentage. Unlike the hours and cost-centre
    ''' routines, it does not require a registration number first.
    ''' </summary>
    Public Sub Rotina_Menu_FrmFun2_Menu_Cadastro_Variaveis_Insalubridade()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_FrnFun2_Menu_Cadastro_Variaveis_Insalubridade"

        If Opcao = "CAD_FUNCIONARIO_ALT" Then
            wwsNew(1) = "1-2-4-5"
            MSGBOX_ROTINA("0040", "INSALUBRIDADE  NÃO  pode mas ser feita no Cadastro Inicial")
        Else

            Timer3x = 1
            wwTimer3x = "1-2-1-4-8"
            Timer2x = 1
            wwTimer2x = "INCLUINDO - INSALUBRIDADE"

            GrupoUsuario_Menu_Liberado()
            If ERRO <> "E" Then

                mParaForm(2) = 240
                mParaForm(3) = "*"
                mParaForm(4) = "*"

                Timer2x = 1
                wwTimer2x = "INCLUINDO INSALUBRIDADE"

                mParaForm(3) = "*"
                mParaForm(2) = "240"
                mParaForm(3) = "*"
                mParaForm(4) = "*"
                ' The caption in slot 11 is copied into slot 101. Slot 103 is set to 4 and slot 20
                ' to "CAMPO1" before Configura_FrmTexto(0) builds the form.
                mParaForm(11) = "% Insalubridade (2 Dec)"
                mParaForm(101) = mParaForm(11)
                mParaForm(103) = 4
                mParaForm(20) = "CAMPO1"

                ELop = ELop + 1
                Opcao1(ELop) = "FRMFUN2_INSALUBRIDADE"

                Configura_FrmTexto(0)
            End If
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Same flow as the insalubrity routine, with a life-risk percentage caption and its own Opcao1
    ''' entry.
    ''' </summary>
    Public Sub Rotina_Menu_FrmFun2_Menu_Cadastro_Variaveis_RiscoVida()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_FrmFun2_Menu_Cadastro_Variaveis_RiscoVida"

        If Opcao = "CAD_FUNCIONARIO_ALT" Then
            wwsNew(1) = "1-2-4-6"
            MSGBOX_ROTINA("0040", "RISCO DE VIDA  NÃO  pode mas ser feita no Cadastro Inicial")
        Else

            Timer3x = 1
            wwTimer3x = "1-2-1-4-9"
            Timer2x = 1
            wwTimer2x = "INCLUSÃO-RISCO"

            GrupoUsuario_Menu_Liberado()
            If ERRO <> "E" Then

                mParaForm(2) = 240
                mParaForm(3) = "*"
                mParaForm(4) = "*"
                mParaForm(11) = "% Risco de Vida(2 Dec)"
                mParaForm(101) = mParaForm(11)
                mParaForm(103) = 4
                mParaForm(20) = "CAMPO1"

                ELop = ELop + 1
                Opcao1(ELop) = "FRMFUN2_RISCOVIDA"

                Configura_FrmTexto(0)
            End If
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Opens the cost-centre list for the employee on FrmFun2. It is refused without a registration
    ''' number, in alteration mode, when mPara1(2) is "N", or when one cost centre is already
    ''' recorded.
    ''' </summary>
    Public Sub Rotina_Menu_FrmFun2_Menu_Cadastro_Variaveis_CC()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_FrmFun2_Menu_Cadastro_Variaveis_CC"

        If Val(RTrim(FrmFun2x.txtREG.Text)) = 0 Then
            MSGBOX_ROTINA("2003", "Lannelor: 1a. Operação no Cadastramento do Funcionário é definir a sua MATRÍCULA")
            FrmFun2x.txtREG.Focus()
        ElseIf Opcao = "CAD_FUNCIONARIO_ALT" Then
            wwsNew(1) = "1-2-4-2"
            MSGBOX_ROTINA("0040", "CENTRO DE CUSTO  NÃO  pode mas ser feita no Cadastro Inicial")
        ElseIf mPara1(2) = "N" Then
            MSGBOX_ROTINA("1211", "")
        ElseIf QtdReg1_CC = 1 Then
            MSGBOX_ROTINA("1008", " UM  CENTRO DE CUSTO GRAVADO.")
        Else


            Timer3x = 1
            wwTimer3x = "1-2-1-4-2"
            Timer2x = 1
            wwTimer2x = "INCLUINDO - CC"

            ERRO = ""
            If ERRO <> "E" Then

                mParaForm(1) = "*"
                mParaForm(2) = "*"
                mParaForm(3) = "*"
                mParaForm(4) = "*"
                mParaForm(20) = "CC"

                ' Slot 80 and the entries above are set before Configura_FrmList. Slots 12 and 41
                ' are set after it, so this order must be kept if the call is moved.
                mParaForm(80) = "1"

                Configura_FrmList()
                mParaForm(12) = "CENTRO DE CUSTO do FUNCIONÁRIO"
                mParaForm(41) = "LISTSELE"

                ELop = ELop + 1
                Opcao1(ELop) = "FRMFUN2_CC"

                ' w1s is set before LOAD_FrmLIST, and the list is loaded before the form is shown.
                w1s = "999999"

                LOAD_FrmLIST()

                FrmListx.Show()
                FrmListx.Focus()
            End If
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

End Module
