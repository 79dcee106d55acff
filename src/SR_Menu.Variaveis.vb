' Handles the menu choices on the employee registration screen FrmFun2x for the employment link,
' branch, workplace, schedule, function, starting salary, trial-contract days, union and transport
' voucher. Each routine pushes a trace name onto LocalPro through ELLocal. Most routines then
' check that a registration number is typed and read the inclusion or change mode held in Opcao.
' Those that go on set the Timer2x/Timer3x markers, and most ask GrupoUsuario_Menu_Liberado for
' permission. They fill the shared mParaForm slots and push a caller tag on Opcao1 through ELop
' before handing over to FrmListx, Configura_FrmTexto or FrmFunVTx, which read those globals.
Partial Module SR_Menu
    Public Sub Rotina_Menu_FrmFun2_Menu_Cadastro_Outros_Vinculo()
        ' Records this routine on the LocalPro trace stack; ELLocal is the shared depth counter
        ' used by every routine in this module.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_FrmFun2_Menu_Cadastro_Outros_Vinculos"

        ' Starts as vbYes so the inclusion path, which never shows the question below, goes
        ' straight on to the list.
        Resposta = vbYes

        If Opcao = "CAD_FUNCIONARIO_INC" Or Opcao = "CAD_FUNCIONARIO_ALT" Then
            If Opcao = "CAD_FUNCIONARIO_ALT" Then
                ' In change mode, the first six characters of the stored admission date are read
                ' as a number and compared with FolhaUSU; any mismatch asks for confirmation
                ' before the link can be changed.
                If Val(Mid(xRow_CAD!dataadmissao, 1, 6)) <> FolhaUSU Then
                    wwsNew(1) = "Alteração de Vínculo esta sendo feita fora do mes da Admissão" & Space(20) & vbLf & vbLf
                    wwsNew(1) = wwsNew(1) & "Verifique com cuidado pois este funcionário já deve ter tido" & vbLf
                    wwsNew(1) = wwsNew(1) & "folha anterior calculada com este Vínculo." & vbLf & vbLf
                    wwsNew(1) = wwsNew(1) & "CONFIRMA?"

                    ' vbDefaultButton2 makes No the default button, so pressing Enter leaves
                    ' Resposta as vbNo and nothing else happens.
                    Resposta = MsgBox(wwsNew(1) _
            , vbInformation + vbYesNo + vbDefaultButton2,
                            "Mensagem 10175 - ATENÇÃO:  ALTERAÇÃO DE VINCULO EMPREGATÍCIO")
                End If
            End If

            If Resposta = vbYes Then
                Timer3x = 1
                wwTimer3x = "1-2-1-1"
                ' Permission check; an ERRO of "E" afterwards stops the routine silently, and any
                ' other value lets it go on.
                Call GrupoUsuario_Menu_Liberado()
                If ERRO = "E" Then
                Else
                    If Opcao = "CAD_FUNCIONARIO_ALT" Then Timer2x = 1 : wwTimer2x = "ALTERAÇÃO-VÍNCULO"
                    If Opcao = "CAD_FUNCIONARIO_INC" Then Timer2x = 1 : wwTimer2x = "INCLUSÃO-VÍNCULO"

                    ' The mParaForm slots are the parameters that LOAD_FrmLIST and FrmListx read,
                    ' so they must all be set before that call; slot 20 names the list to load and
                    ' slot 41 is set to "LISTSELE".
                    mParaForm(1) = "*"
                    mParaForm(2) = "*"
                    mParaForm(3) = "*"
                    mParaForm(4) = "*"
                    mParaForm(80) = "1"
                    mParaForm(20) = "VINCULOS"
                    mParaForm(11) = "Lannelor: Cadastro de Funcionário: VÍNCULO"
                    mParaForm(12) = "Escolha o VÍNCULO do Funcionário"
                    mParaForm(41) = "LISTSELE"
                    ' Pushes a tag naming this caller on the Opcao1 stack, one level above the
                    ' current ELop.
                    ELop = ELop + 1
                    Opcao1(ELop) = "FRMFUN2_VINCULO"

                    ' The list is loaded first and only then shown and focused.
                    Call LOAD_FrmLIST()
                    FrmListx.Show()
                    FrmListx.Focus()
                End If
            End If
        End If
    End Sub
    Public Sub Rotina_Menu_FrmFun2_Menu_Cadastro_Variaveis_FILIAL()
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_FrmFun2_Menu_Cadastro_Variaveis_FILIAL"

        ' A blank or non-numeric registration number gives Val zero, so the user is sent back to
        ' the txtREG box first.
        If Val(RTrim(FrmFun2x.txtREG.Text)) = 0 Then
            Call MSGBOX_ROTINA("2003", "Lannelor: 1a. Operação no Cadastramento do Funcionário é definir a sua MATRÍCULA")
            FrmFun2x.txtREG.Focus()
        Else
            ' In change mode only a message is shown; the branch list is never opened.
            If Opcao = "CAD_FUNCIONARIO_ALT" Then
                wwsNew(1) = "Menu: ??? Pendencia"
                Call MSGBOX_ROTINA("0040", "A Alteração será Registada como Evento")

            Else
                ' The branch list opens only when mPara1(1) is "S"; any other value gives message
                ' 1201, the same one shown when no branch is recorded.
                If mPara1(1) = "S" Then

                    ' QtdReg1_Filial picks the case: with 1 the single recorded branch is
                    ' reported, with 0 message 1201 appears, and any other count opens the list.
                    If QtdReg1_Filial = 1 Then
                        Call MSGBOX_ROTINA("1008", " UMA FILIAL GRAVADA.")
                    ElseIf QtdReg1_Filial = 0 Then
                        Call MSGBOX_ROTINA("1201", "")
                    Else
                        Timer3x = 1
                        wwTimer3x = "1-2-1-4-1"

                        Timer2x = 1
                        wwTimer2x = "INCLUSÃO-FILIAL"

                        Call GrupoUsuario_Menu_Liberado()
                        If ERRO = "E" Then
                        Else

                            mParaForm(1) = "*"
                            mParaForm(2) = "*"
                            mParaForm(3) = "*"
                            mParaForm(4) = "*"
                            mParaForm(20) = "FILIAIS"
                            mParaForm(80) = "1"

                            ' Slots 12 and 41 are written after Configura_FrmList, so their values
                            ' are the ones in place when LOAD_FrmLIST runs.
                            Call Configura_FrmList()
                            mParaForm(12) = "FILIAL do FUNCIONÁRIO"
                            mParaForm(41) = "LISTSELE"

                            ELop = ELop + 1
                            Opcao1(ELop) = "FRMFUN2_FILIAL"
                            ' w1s is set before the list load, which runs right after.
                            w1s = "999999"

                            Call LOAD_FrmLIST()

                            FrmListx.Show()
                            FrmListx.Focus()
                        End If
                    End If
                Else
                    Call MSGBOX_ROTINA("1201", "")
                End If
            End If
        End If
        ' Pops this routine off the trace stack on every path; the clamp keeps ELLocal from going
        ' below zero.
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub
    Public Sub Rotina_Menu_FrmFun2_Menu_Cadastro_Variaveis_LT()
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_FrmFun2_Menu_Cadastro_Variaveis_LT"

        If Val(RTrim(FrmFun2x.txtREG.Text)) = 0 Then
            Call MSGBOX_ROTINA("2003", "Lannelor: 1a. Operação no Cadastramento do Funcionário é definir a sua MATRÍCULA")
            FrmFun2x.txtREG.Focus()
        Else
            If Opcao = "CAD_FUNCIONARIO_ALT" Then

                wwsNew(1) = "1-2-4-3"
                Call MSGBOX_ROTINA("0040", "LOCAL DE TRABALHO  NÃO  pode mas ser feita no Cadastro Inicial")

            Else

                ' An "N" in mPara1(3) blocks the workplace list with message 1221; any other value
                ' continues.
                If mPara1(3) = "N" Then
                    Call MSGBOX_ROTINA("1221", "")
                Else
                    ' With exactly one workplace recorded only a message appears; any other count,
                    ' zero included, opens the list.
                    If QtdReg1_LT = 1 Then
                        Call MSGBOX_ROTINA("1008", " UM  LOCAL DE TRABALHO GRAVADO.")
                    Else

                        Timer3x = 1
                        wwTimer3x = "1-2-1-4-3"

                        Timer2x = 1
                        wwTimer2x = "INCLUINDO-LOCAL TRABALHO"

                        Call GrupoUsuario_Menu_Liberado()
                        If ERRO = "E" Then
                        Else

                            ' Acesso_TABTAB_Cidade is given 999999 before the list is built,
                            ' alongside w1s below.
                            Acesso_TABTAB_Cidade = 999999

                            mParaForm(1) = "*"
                            mParaForm(2) = "*"
                            mParaForm(3) = "*"
                            mParaForm(4) = "*"
                            mParaForm(20) = "LT"
                            mParaForm(80) = "1"
                            mParaForm(12) = "LOCAL DE TRABALHO para Funcionário"
                            mParaForm(41) = "LISTSELE"

                            ELop = ELop + 1
                            Opcao1(ELop) = "FRMFUN2_LT"
                            w1s = "999999"

                            ' LOAD_FrmLIST is called twice in a row here before the form is shown.
                            Call LOAD_FrmLIST()
                            Call LOAD_FrmLIST()
                            FrmListx.Show()
                            FrmListx.Focus()
                        End If
                    End If
                End If
            End If
        End If
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub
    Public Sub Rotina_Menu_FrmFun2_Menu_Cadastro_Variaveis_Horario()
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_FrmFun2_Menu_Cadastro_Variaveis_Horario"

        If Val(RTrim(FrmFun2x.txtREG.Text)) = 0 Then
            Call MSGBOX_ROTINA("2003", "Lannelor: 1a. Operação no Cadastramento do Funcionário é definir a sua MATRÍCULA")
            FrmFun2x.txtREG.Focus()
        Else
            ' Only the count of recorded schedules is tested; this routine has no inclusion or
            ' change branch.
            If QtdReg1_Horario = 1 Then
                Call MSGBOX_ROTINA("1008", " 1  HORÁRIO DE TRABALHO GRAVADO.")
            Else

                Timer3x = 1
                wwTimer3x = "1-2-1-4-H"

                Timer2x = 1
                wwTimer2x = "INCLUSÃO-HORÁRIO"

                ' ERRO is cleared instead of calling GrupoUsuario_Menu_Liberado, so the test below
                ' always takes the Else path.
                ERRO = ""
                If ERRO = "E" Then
                Else

                    ELop = ELop + 1
                    Opcao1(ELop) = "FRMFUN2_HORARIO"
                    mParaForm(20) = "HORARIO"

                    mParaForm(1) = "*"
                    ' Slots 2 to 4 hold numeric strings here, where the branch, workplace and link
                    ' lists leave them as "*"; slots 82 and 83 are set to "0".
                    mParaForm(2) = "464"
                    mParaForm(3) = "50"
                    mParaForm(4) = "300"
                    mParaForm(80) = "1"
                    mParaForm(82) = "0"
                    mParaForm(83) = "0"
                    mParaForm(11) = "Lannelor: Cadastro de Funcionário: HORÁRIO"
                    mParaForm(12) = "Escolha o HORÁRIO do Funcionário"
                    mParaForm(41) = "LISTSELE"
                    ' Unlike the branch and workplace routines, FrmListx is made visible and
                    ' activated before LOAD_FrmLIST fills it.
                    FrmListx.Visible = True
                    FrmListx.Activate()

                    Call LOAD_FrmLIST()
                    FrmListx.Focus()
                End If
            End If
        End If
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub
    Public Sub Rotina_Menu_FrmFun2_Menu_Cadastro_Variaveis_Funcao()
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_FrmFun2_Menu_Cadastro_Variaveis_Funcao"

        If Val(RTrim(FrmFun2x.txtREG.Text)) = 0 Then
            Call MSGBOX_ROTINA("2003", "Lannelor: 1a. Operação no Cadastramento do Funcionário é definir a sua MATRÍCULA")
            FrmFun2x.txtREG.Focus()
        Else
            If Opcao = "CAD_FUNCIONARIO_ALT" Then
                wwsNew(1) = "1-2-4-1"
                Call MSGBOX_ROTINA("0040", "Esta Alteração NÃO pode mas ser feita no Cadastro Inicial")
            Else
                Timer3x = 1
                wwTimer3x = "1-2-1-4-5"

                Timer2x = 1
                wwTimer2x = "INCLUSÃO-FUNÇÃO"

                ' As in the schedule routine, ERRO is cleared rather than set by a permission
                ' check, so the list always opens in inclusion mode.
                ERRO = ""
                If ERRO = "E" Then
                Else

                    ELop = ELop + 1
                    Opcao1(ELop) = "FRMFUN2_FUNCAO"
                    mParaForm(20) = "FUNCOES"

                    mParaForm(1) = "*"
                    mParaForm(2) = "464"
                    mParaForm(3) = "50"
                    mParaForm(4) = "300"
                    mParaForm(80) = "1"
                    mParaForm(82) = "0"
                    mParaForm(83) = "0"
                    mParaForm(11) = "Lannelor: Cadastro de Funcionário: FUNÇÃO"
                    mParaForm(12) = "Escolha a FUNÇÃO do Funcionário"
                    mParaForm(41) = "LISTSELE"
                    FrmListx.Visible = True
                    FrmListx.Activate()

                    Call LOAD_FrmLIST()
                    FrmListx.Focus()
                End If
            End If
        End If
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub
    Public Sub Rotina_Menu_FrmFun2_Menu_Cadastro_Variaveis_Salario()
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_FrmFun2_Menu_Cadastro_Variaveis_Salario"

        ' The markers and the permission check come before anything else; this routine does not
        ' check that a registration number is typed.
        Timer2x = 1
        wwTimer2x = "INCLUSÃO=SALÁRIO"

        Timer3x = 1
        wwTimer3x = "1-2-1-4-6"
        Call GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then
        Else
            If Opcao = "CAD_FUNCIONARIO_ALT" Then
                wwsNew(1) = "2-4-1"
                Call MSGBOX_ROTINA("0040", "SALÁRIO  NÃO  pode mas ser ALTERADO nesta Tela")
            Else
                ' Configures a single-field text entry, not a list: slot 20 is "CAMPO1", slot 101
                ' holds the field caption and slot 103 is given the number 8.
                mParaForm(1) = "CENTRO"
                mParaForm(2) = "280"
                mParaForm(3) = "*"
                mParaForm(4) = "240"
                mParaForm(11) = Space(30) & "Salário Inicial"
                mParaForm(101) = "SALÁRIO INICIAL"
                mParaForm(103) = 8
                mParaForm(20) = "CAMPO1"
                ELop = ELop + 1
                Opcao1(ELop) = "FRMFUN2_SALARIO"
                ' Configura_FrmTexto(0) reads the mParaForm slots set just above, so they must be
                ' filled first.
                Call Configura_FrmTexto(0)
            End If
        End If
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub
    Public Sub Rotina_Menu_FrmFun2_Menu_Cadastro_Variaveis_ContratoExperiencia()
        ELLocal = ELLocal + 1
        ' The trace entry here holds the salary routine's name, so LocalPro shows the same text
        ' for both routines.
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_FrmFun2_Menu_Cadastro_Variaveis_Salario"

        Timer2x = 1
        wwTimer2x = "INCLUSÃO=CONTRATO EXPERIENCIA"

        Timer3x = 1
        wwTimer3x = "1-2-1-4-C"
        Call GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then
        Else
            If Opcao = "CAD_FUNCIONARIO_ALT" Then
                wwsNew(1) = "2-4-1"
                Call MSGBOX_ROTINA("0040", "CONTRATO DE EXPERIENCIA  NÃO  pode mas ser ALTERADO nesta Tela")
            Else
                mParaForm(1) = "CENTRO"
                mParaForm(2) = "280"
                mParaForm(3) = "*"
                mParaForm(4) = "240"
                mParaForm(11) = Space(30) & "Qtd Dias Contrato"
                mParaForm(101) = "QTD DE DIAS"
                ' Same text-entry setup as the salary routine, with caption "QTD DE DIAS" and 3 in
                ' slot 103 instead of 8.
                mParaForm(103) = 3
                mParaForm(20) = "CAMPO1"
                ELop = ELop + 1
                Opcao1(ELop) = "FRMFUN2_CONTRATOEXPERIENCIA"
                Call Configura_FrmTexto(0)
            End If
        End If
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub
    Public Sub Rotina_Menu_FrmFun2_Menu_Cadastro_Variaveis_Sindicato()
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_FrmFun2_Menu_Cadastro_Variaveis_Sindicato"

        If Val(RTrim(FrmFun2x.txtREG.Text)) = 0 Then
            Call MSGBOX_ROTINA("2003", "Lannelor: 1a. Operação no Cadastramento do Funcionário é definir a sua MATRÍCULA")
            FrmFun2x.txtREG.Focus()
        Else
            ' A count of exactly one recorded union is checked before the mode, so a change also
            ' reaches this message first.
            If QtdReg1_SIND = 1 Then
                Call MSGBOX_ROTINA("1008", " um SINDICATO GRAVADO.")
            Else

                If Opcao = "CAD_FUNCIONARIO_ALT" Then
                    wwsNew(1) = "1-2-4-S"
                    Call MSGBOX_ROTINA("0040", "SINDICATO   NÃO   pode mas ser ALTERADO nesta Tela")
                Else
                    ' Timer3x is set before the permission check, while Timer2x is set only after
                    ' it passes.
                    Timer3x = 1
                    wwTimer3x = "1-2-1-4-4"
                    Call GrupoUsuario_Menu_Liberado()
                    If ERRO = "E" Then

                    Else

                        Timer2x = 1
                        wwTimer2x = "INCLUSÃO-SIND"

                        ELop = ELop + 1
                        Opcao1(ELop) = "FRMFUN2_SINDICATO"
                        mParaForm(20) = "SINDICATOS"

                        mParaForm(1) = "*"
                        mParaForm(2) = "464"
                        mParaForm(3) = "50"
                        mParaForm(4) = "300"
                        mParaForm(80) = "1"
                        mParaForm(82) = "0"
                        mParaForm(83) = "0"
                        mParaForm(11) = "Lannelor: Cadastro de Funcionário: SINDICATOS"
                        mParaForm(12) = "Escolha o SINDICATO do Funcionário"
                        mParaForm(41) = "LISTSELE"
                        FrmListx.Visible = True
                        FrmListx.Activate()

                        Call LOAD_FrmLIST()
                        FrmListx.Focus()
                    End If
                End If
            End If
        End If
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Rotina_Menu_FrmFun2_Menu_Cadastro_Variaveis_ValeT()
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_FrmFun2_Menu_Cadastro_Variaveis_ValeT"

        ' This form opens with no registration-number or permission check. CADFUN_VT on top tells
        ' FrmFunVT it serves FrmFun2: its option loads no list of its own, and Voltar brings the
        ' voucher line back.
        ELop = ELop + 1
        Opcao1(ELop) = "CADFUN_VT"
        FrmFunVTx.Show()
        ' Saving is hidden and the operation group is fixed to its first option and disabled, so
        ' the user cannot switch to the second one from this screen.
        FrmFunVTx.cmdGravar.Visible = False
        FrmFunVTx.chkOperacao1.Checked = True
        FrmFunVTx.chkOperacao2.Checked = False
        FrmFunVTx.gbOperacao.Enabled = False
        FrmFunVTx.lblValeT2.Text = ""

        ' The return button caption points back to the registration screen, matching the CADFUN_VT
        ' tag pushed above.
        FrmFunVTx.cmdVoltar.Text = "Voltar para" & vbLf & vbLf & "Tela de Cadastro"

        FrmFunVTx.gb_Vales.Visible = True
        FrmFunVTx.Visible = True
        FrmFunVTx.Focus()

        ' The voucher list is loaded only after the form is visible and focused.
        Call EvitaDUP_Load_FrmList_ValeT()

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub
End Module
