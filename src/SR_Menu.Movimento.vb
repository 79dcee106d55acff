' Entry routines that menu choices call to open payroll screens for transport vouchers, reports,
' imports, service-taker invoices and employee registration. Nearly every routine follows the same
' sequence: record its name on the LocalPro trace stack, set Opcao and the wwTimer2x/wwTimer3x
' menu texts, call GrupoUsuario_Menu_Liberado, and continue only when ERRO is not "E". Past that
' gate, each routine loads shared module-level values such as mParaForm, mParaTAB, TabTab or
' ELselREG, calls a Preenche_ or LOAD_ routine, and then shows and focuses a form. The routines
' pass nothing as parameters; every hand-off to the forms goes through these globals, so each must
' be set before the form is shown. The two FrmFun2 routines instead require a nonzero registration
' number on FrmFun2x and push their option onto Opcao1.
Imports Lannelor.Frm201_Funcionarios_Pesquisa
Imports Lannelor.SR_LOAD
Imports Lannelor.SR_Menu
Imports Lannelor.SubRot
Imports Lannelor.SubRotXLS


Partial Module SR_Menu

    Public Sub Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_ValeTrasporte_124V()
        ' Push this routine's name onto the trace stack: ELLocal rises by one and the name goes
        ' into that slot, so nested calls stack up (0 becomes 1, a nested call makes it 2) until
        ' each exit pops it again.
        ELLocal += 1 : LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_ValeTrasporte_124V"

        ' A pervalet value of zero on the current company row blocks the whole routine with
        ' message 6202; the vale-transporte routine below tests the same field the other way round
        ' (greater than zero proceeds).
        If xRow_EMP("pervalet") = 0 Then
            MSGBOX_ROTINA("6202", "")
        Else

            Opcao = "CAD_FUN_ALT_VALET"
            ' ELop is reset to zero here, whereas the FrmFun2 routines increment it and push onto
            ' Opcao1, so entering this path discards any stacked options.
            ELop = 0
            Call Ordem_Servico()
            Timer3x = 1 : wwTimer3x = "1-2-4-V"
            Call GrupoUsuario_Menu_Liberado()
            ' GrupoUsuario_Menu_Liberado runs right after wwTimer3x is set; only when it leaves
            ' ERRO different from "E" does the routine go on to the help text and the forms.
            If ERRO <> "E" Then
                Timer2x = 1 : wwTimer2x = "Mudança Vale Transporte"
                Call Preenche_Help_MENU()
                ' Acesso_TabCAD is cleared before Verifica_ValeT, and ELvt is read only after that
                ' call, so the count tested below is the one Verifica_ValeT leaves behind.
                Acesso_TabCAD = 0
                Call Verifica_ValeT()
                ' With no active vouchers the user is sent to menu 1-7-V and no employee selection
                ' is prepared.
                If ELvt = 0 Then
                    MsgBox("Não exite Vales Transportes Ativos.  Para Cadastrar vá no menu 1-7-V", MsgBoxStyle.Information, "Mensagem 10132 - Não tem sentido ALTERAR VALES DE FUNCIONÁRIO")
                Else
                    ' The caption is written before EvitaDUP_FrmFunVT_Prepara runs, so the
                    ' selection screen already carries this purpose when it is prepared.
                    FrmFun1x.lblMotivo.Text = "Escolher FUNCIONÁRIO(S) para Mudança de Vale Transporte"
                    Call EvitaDUP_FrmFunVT_Prepara()
                End If
            End If
        End If

        ' Pop the trace stack; the clamp keeps ELLocal from going below zero even when pushes and
        ' pops are unbalanced, so an index of -1 is never reached.
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Rotina_Menu_Frm200_Eventuais_ValeT_Valor_2V()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_Eventuais_ValeT_Valor_2V"

        ' Only a pervalet above zero opens the values screen; zero (or a negative value) falls
        ' through to message 6202.
        If xRow_EMP("pervalet") > 0 Then
            Opcao = "VALET_VALOR"
            Call Ordem_Servico()
            Timer3x = 1 : wwTimer3x = "2-V"
            Call GrupoUsuario_Menu_Liberado()
            If ERRO <> "E" Then
                Timer2x = 1 : wwTimer2x = "ValeT - Valores"
                Call Preenche_Help_MENU()
                Acesso_TabCAD = 0
                Call Verifica_ValeT()
                Call Preenche_FrmValeT_ListValeT()
                ' The main menu is unloaded after the voucher list has been filled and before
                ' FrmVTx is shown.
                Call Unload_Menu_Principal()
                ' The all-companies checkbox appears only when more than one company is active;
                ' with exactly one, or none, it stays hidden.
                If QtdEmpresas_Ativas > 1 Then
                    FrmVTx.chkTodasEmpresas.Visible = True
                Else
                    FrmVTx.chkTodasEmpresas.Visible = False
                End If

                FrmVTx.Show()
                FrmVTx.Visible = True
                FrmVTx.Focus()
            End If
        Else
            MSGBOX_ROTINA("6202", "")
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Rotina_Menu_Frm200_Cadastro_Verbas_Complemento()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_Cadastro_Verbas_Complemento"

        Timer3x = 1 : wwTimer3x = "1-6-5"
        Call GrupoUsuario_Menu_Liberado()
        If ERRO <> "E" Then
            Call Preenche_Help_MENU()
            Opcao = "CAD_VERBA_COMPLEMENTO"
            ' mParaTAB(1), mParaTAB(2) and TabTab are assigned before FrmTABTABx is activated, so
            ' the generic table form runs with these settings for the complement register.
            mParaTAB(1) = "0"
            mParaTAB(2) = "20"
            TabTab = 8
            ' The extra button and its label are hidden and every caption is rewritten each time,
            ' because FrmTABTABx is a shared form whose texts may have been changed by another
            ' menu option.
            FrmTABTABx.lblExtra.Visible = False
            FrmTABTABx.cmdExtra.Visible = False
            FrmTABTABx.Text = "Lannelor:  Cadastro Complemento no Nome da Verba"
            FrmTABTABx.cmdMostrar.Text = "&Mostrar COMPLEMENTOS já cadastrados"
            FrmTABTABx.cmdMostrar.Visible = True
            FrmTABTABx.LBLTabela.Text = "Complementos já Cadastrados"
            FrmTABTABx.LBLTAB2.Text = "Descrição do Complemento"
            FrmTABTABx.cmdVoltar.Text = "&Tela Principal"
            Call Unload_Menu_Principal()
            FrmTABTABx.Activate()
            FrmTABTABx.Show()
            FrmTABTABx.Focus()
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Rotina_Menu_Frm200_Relatorio_FichaRegistro()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_Relatorio_FichaRegistro"

        Opcao = "RELATO_FICHAREGISTRO"
        Timer2x = 1 : wwTimer2x = "Ficha de Registro"
        Timer3x = 1 : wwTimer3x = "6-R"
        Call GrupoUsuario_Menu_Liberado()

        ' ELmLinhas is zeroed and Cabec0 set to 999 before the report form opens, so it starts
        ' from these values rather than whatever a previous report left.
        ELmLinhas = 0
        Cabec0 = 999

        If ERRO <> "E" Then
            Call Preenche_Help_MENU()
            Call Preenche_Frm400()
            Call Unload_Menu_Principal()
            ' mParaForm(80) gets "*" only after Preenche_Frm400 has run and just before Frm400x is
            ' shown.
            mParaForm(80) = "*"

            Frm400x.Show()
            Frm400x.Focus()
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Rotina_Menu_Frm200_Movimento_OutrasFontes()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_Movimento_OutrasFontes"

        Opcao = "MOV_OUTRASFONTES"
        Call Preenche_Help_MENU()

        Timer3x = 1 : wwTimer3x = "3-4"
        Call GrupoUsuario_Menu_Liberado()
        If ERRO <> "E" Then
            ' Unlike most routines here, the form is activated before the main menu is unloaded,
            ' and its save button is hidden before it is shown.
            FrmOutrasFontesx.Activate()
            Call Unload_Menu_Principal()
            FrmOutrasFontesx.cmdGravar.Visible = False
            FrmOutrasFontesx.Show()
            FrmOutrasFontesx.Focus()
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Rotina_Menu_Frm200_Eventuais_Rescisao_GRRF()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_Eventuais_Rescisao_GRRF"

        Opcao = "RESCISAO_GRRF"
        Timer2x = 1 : wwTimer2x = "GRRF - Gravação"
        Timer3x = 1 : wwTimer3x = "2-3-9"
        Call GrupoUsuario_Menu_Liberado()
        If ERRO <> "E" Then
            ' ELselREG is cleared before Frm400 is filled, so the GRRF screen opens with it at
            ' zero; the two listing routines below repeat the same step.
            ELselREG = 0
            Call Preenche_Help_MENU()
            Call Preenche_Frm400()
            Frm400x.Show()
            Frm400x.Focus()
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Rotina_Menu_Frm200_Relatorios_Cadastros_Enderecos_6CE()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_Relatorios_Cadastros_Enderecos_6CE"

        Opcao = "LISTAGEM_FUNCIONARIOS_ENDERECOS"
        Timer2x = 1 : wwTimer2x = "Listagem dos Endereços"
        Timer3x = 1 : wwTimer3x = "6-C-E"
        Call GrupoUsuario_Menu_Liberado()
        If ERRO <> "E" Then
            ELselREG = 0
            Call Preenche_Help_MENU()
            Call Preenche_Frm400()
            Frm400x.Show()
            Frm400x.Focus()
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Rotina_Menu_Frm200_Relatorios_Cadastros_VT_6CV()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_Relatorios_Cadastros_VT_6CV"

        Opcao = "LISTAGEM_FUNCIONARIOS_VT"
        Timer2x = 1 : wwTimer2x = "Listagem dos VT por Funcionário"
        Timer3x = 1 : wwTimer3x = "6-C-V"
        Call GrupoUsuario_Menu_Liberado()
        If ERRO <> "E" Then
            ELselREG = 0
            Call Preenche_Help_MENU()
            Call Preenche_Frm400()
            Frm400x.Show()
            Frm400x.Focus()
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub


    Public Sub Rotina_Menu_Frm200_NF_Tomador_ValorCompensar()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_NF_Tomador_ValorCompensar"

        ' Timer1x is set to zero here and in each routine below that also sets Timer1x.
        Timer1x = 0
        Timer2x = 1 : wwTimer2x = "Valor a Compensar"
        Timer3x = 1 : wwTimer3x = "3-6-2"
        Call GrupoUsuario_Menu_Liberado()
        If ERRO <> "E" Then
            Call Preenche_Help_MENU()
            Call Ordem_Servico()
            Opcao = "VALOR_COMPENSAR"
            ' The mParaForm slots configure the shared text-entry form; slot 101 copies the title
            ' from slot 11, and all are set before Configura_FrmTexto(0) reads the configuration.
            mParaForm(1) = "*"
            mParaForm(3) = "*"
            mParaForm(4) = "*"
            mParaForm(2) = 380
            mParaForm(103) = 12
            mParaForm(11) = "Valor a Compensar no INSS"
            mParaForm(101) = mParaForm(11)
            mParaForm(20) = "CAMPO1"
            ' "0,00" is the default shown when no stored value matches the current payroll below.
            FrmTextox.txtTexto.Text = "0,00"
            Call Configura_FrmTexto(0)

            ' Acesso_TabREG starts at zero, so it stays zero when no row of register 164 belongs
            ' to FolhaUSU.
            Acesso_TabREG = 0
            Call Leitura_TabREG(0, "164", "", "", "", "", "", "", "", "", "", "", "folha")
            If xTabREG.Rows.Count > 0 Then
                ' Every row is scanned and no loop exit is taken, so if several rows carry the
                ' same folha the last match wins for both the text and Acesso_TabREG.
                For z = 0 To xTabREG.Rows.Count - 1
                    xRow_REG = xTabREG.Rows(z)
                    If xRow_REG("folha") = FolhaUSU Then
                        ' PONTUA formats ref1 with 2 decimals and leaves the result in wwsNew(1),
                        ' which is then copied into the text box.
                        Call PONTUA(xRow_REG("ref1"), 2)
                        FrmTextox.txtTexto.Text = wwsNew(1)
                        Acesso_TabREG = xRow_REG("acesso")
                    End If
                Next
            End If
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Rotina_Menu_Frm200_NF_Tomador_Movimento()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_NF_Tomador_Movimento"

        Timer1x = 0
        Timer2x = 1 : wwTimer2x = "NF_TOMADOR"
        Timer3x = 1 : wwTimer3x = "3-6-1"
        Call GrupoUsuario_Menu_Liberado()
        If ERRO <> "E" Then
            Call Preenche_Help_MENU()
            Call Ordem_Servico()
            Call Leitura_TABTOMA(0, "")
            ' The tomador list opens only if Leitura_TABTOMA returned at least one row; an empty
            ' table shows message 0500 pointing to menu 1-7-P instead.
            If xTabTOMA.Rows.Count > 0 Then
                Opcao = "NF_TOMADOR"
                ' These mParaForm slots set up FrmListx as a selection list titled for active
                ' service takers; they must be in place before LOAD_FrmLIST fills the list.
                mParaForm(1) = "*"
                mParaForm(2) = "*"
                mParaForm(3) = "*"
                mParaForm(4) = "*"
                mParaForm(20) = "TOMADOR"
                mParaForm(80) = "1"
                mParaForm(82) = "0"
                mParaForm(83) = "0"
                mParaForm(11) = "Lannelor: Listagem dos TOMADORES Ativos"
                mParaForm(12) = "TOMADOR para Informar o Valor da NOTA FISCAL"
                mParaForm(41) = "LISTSELE"
                FrmListx.Visible = True
                FrmListx.Activate()
                Call LOAD_FrmLIST()
                Call LOAD_FrmLIST()
                FrmListx.Focus()
            Else
                MSGBOX_ROTINA("0500", "NENHUM TOMADOR CADASTRADO - Menu: 1-7-P")
            End If

        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Rotina_Menu_Frm200_Movimento_Importar_Importar()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_Movimento_Importar_Importar()"

        Timer1x = 0
        Timer2x = 1 : wwTimer2x = "MOV_IMPORTAR_IMPORTAR"
        Timer3x = 1 : wwTimer3x = "3-I-1"
        Call GrupoUsuario_Menu_Liberado()
        ' Opcao is assigned before the ERRO test here, so it changes even when access is refused.
        Opcao = "MOV_IMP_IMP"
        If ERRO <> "E" Then
            Call Preenche_Help_MENU()
            Call Leitura_TabREG("0", "031", "", "", "", "", "", "", "", "", "", "", "")
            ' With no rows for register 031, Opcao is switched to the layout option before Frm400
            ' is filled, so the form opens on the default layout for editing instead of on the
            ' import itself.
            If xTabREG.Rows.Count = 0 Then
                Opcao = "MOV_IMP_LAYOUT"
                MsgBox("LAYOUT DO ARQUIVO a ser IMPORTADO NÃO FOI DEFINIDO" & vbLf & vbLf &
                    "Vamos Mostrar o nosso Padrão e você poderá fazer Alterações" & vbLf & vbLf &
                    "Este LAYOUT deve ser acertado com o Sistema de Ponto",
                    vbOKOnly + vbInformation + vbDefaultButton1, "Mensagem 10313: IMPORTAÇÃO do PONTO para a FOLHA")
            Else

            End If


            Call Preenche_Frm400()
            Frm400x.Show()
            Frm400x.Focus()
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Rotina_Menu_Frm200_Movimento_Importar_PIS()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_Movimento_Importar_PIS"

        Timer1x = 0
        Timer2x = 1 : wwTimer2x = "MOV_IMPORTAR_PIS"
        Timer3x = 1 : wwTimer3x = "3-I-1"
        Call GrupoUsuario_Menu_Liberado()
        Opcao = "MOV_IMP_PIS"
        If ERRO <> "E" Then
            Call Preenche_Help_MENU()

            ' LOAD_FrmFILE receives the root of drive C: before the file form is shown.
            Call LOAD_FrmFILE("C:\")
            FrmFilex.Show()
            FrmFilex.Visible = True
            FrmFilex.Focus()
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Rotina_Menu_Frm200_Movimento_ImportarEspecial_Comissao()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_Movimento_ImportarEspecial_Comissao"

        Timer1x = 0
        Timer2x = 1 : wwTimer2x = "MOV_IMP_COMISSAO"
        Timer3x = 1 : wwTimer3x = "3-E-3"
        Call GrupoUsuario_Menu_Liberado()
        Opcao = "MOV_IMPESP_COMISSAO"
        If ERRO <> "E" Then
            Call Preenche_Help_MENU()
            Call Preenche_Frm400()
            Frm400x.Show()
            Frm400x.Focus()
        End If


        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Rotina_Menu_Frm200_Movimento_ImportarEspecial_EscalaMP()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_Movimento_ImportarEspecial_EscalaMP"

        Timer1x = 0
        Timer2x = 1 : wwTimer2x = "MOV_IMPORTAR_ESCALA_MP"
        Timer3x = 1 : wwTimer3x = "3-E-2"
        Call GrupoUsuario_Menu_Liberado()
        Opcao = "MOV_IMPESP_ESCALA_MP"
        If ERRO <> "E" Then
            Call Preenche_Help_MENU()
            Call Preenche_Frm400()
            Frm400x.Show()
            Frm400x.Focus()
        End If


        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Rotina_Menu_Frm200_Movimento_ImportarEspecial_MadisRefeitorio()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_Movimento_ImportarEspecial_MadisRefeitorio"

        Timer1x = 0
        Timer2x = 1 : wwTimer2x = "MOV_IMPORTAR_MADIS_REFEITORIO"
        Timer3x = 1 : wwTimer3x = "3-E-1"
        Call GrupoUsuario_Menu_Liberado()
        Opcao = "MOV_IMPESP_MADISREFEITORIO"
        If ERRO <> "E" Then
            Call Preenche_Help_MENU()
            Call Preenche_Frm400()
            Frm400x.Show()
            Frm400x.Focus()
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub


    Public Sub Rotina_Menu_FrmFun2_Menu_Cadastro_DadosIniciais()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_FrmFun2_Menu_Cadastro_DadosIniciais"

        ' Val on the trimmed text yields 0 for an empty box, for non-numeric text and for a
        ' literal zero ("" and "abc" give 0, "0125" gives 125), and each of these cases stops the
        ' user with message 2003.
        If Val(RTrim(FrmFun2x.txtREG.Text)) = 0 Then
            Call MSGBOX_ROTINA("2003", "Lannelor: 1a. Operação no Cadastramento do Funcionário é definir a sua MATRÍCULA")
            FrmFun2x.txtREG.Focus()

        Else
            If Val(RTrim(FrmFun2x.txtREG.Text)) = 0 Then
                Call MSGBOX_ROTINA("2003", "Lannelor: 1a. Operação no Cadastramento do Funcionário é definir a sua MATRÍCULA")
                FrmFun2x.txtREG.Focus()
            Else

                Timer3x = 1 : wwTimer3x = "1-2-1-2"
                ' ERRO is cleared right before it is tested, so the block below runs whenever a
                ' registration number is present.
                ERRO = ""
                If ERRO <> "E" Then
                    Timer2x = 1 : wwTimer2x = "INCLUSÃO-DADOS"
                    ' The option is pushed onto Opcao1 at a new ELop level instead of overwriting
                    ' Opcao, which keeps the outer Opcao (such as CAD_FUNCIONARIO_INC) available
                    ' to the test below.
                    ELop = ELop + 1 : Opcao1(ELop) = "CAD_FUNCIONARIO_DADOSFIXOS"

                    If FrmFun2x.ListEsocial.Items.Count > 0 Then
                        ' The first eSocial list entry is selected, and its text is then read: a
                        ' code starting with "103" shows the minor-apprentice group and unchecks
                        ' and disables the intern checkbox.
                        FrmFun2x.ListEsocial.SelectedIndex = 0
                        If Mid(FrmFun2x.ListEsocial.Text, 1, 3) = "103" Then
                            FrmFunDadosFixosx.gb_MenorAprendiz.Visible = True
                            FrmFunDadosFixosx.chk_Estagiario.Checked = False
                            FrmFunDadosFixosx.chk_Estagiario.Enabled = False
                        Else
                            FrmFunDadosFixosx.chk_Estagiario.Enabled = True
                            FrmFunDadosFixosx.gb_MenorAprendiz.Visible = False
                        End If
                    End If

                    ' This test runs after the eSocial one and sets the intern checkbox's enabled
                    ' state again: a new employee always gets it enabled, while an existing one
                    ' gets it enabled only for category 901, whatever the "103" branch decided.
                    If Opcao = "CAD_FUNCIONARIO_INC" Then
                        FrmFunDadosFixosx.lblNome1.Text = "Funcionário NOVO"
                        FrmFunDadosFixosx.chk_Estagiario.Enabled = True
                    Else
                        ' xRow_CAD is read only for an existing employee, since a new one has no
                        ' loaded register row.
                        If xRow_CAD("esocial_tab01_categoria") = 901 Then
                            FrmFunDadosFixosx.chk_Estagiario.Enabled = True
                        Else
                            FrmFunDadosFixosx.chk_Estagiario.Enabled = False
                        End If
                    End If
                    FrmFunDadosFixosx.Show()
                    FrmFunDadosFixosx.txtNome.Focus()
                End If
            End If
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub Rotina_Menu_FrmFun2_Menu_Cadastro_Documentos()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_FrmFun2_Menu_Cadastro_Documentos"

        If Val(RTrim(FrmFun2x.txtREG.Text)) = 0 Then
            Call MSGBOX_ROTINA("2003", "Lannelor: 1a. Operação no Cadastramento do Funcionário é definir a sua MATRÍCULA")
            FrmFun2x.txtREG.Focus()
        Else

            Timer3x = 1 : wwTimer3x = "1-2-1-3"
            Timer2x = 1 : wwTimer2x = "INCLUINDO-DOCUMENTOS"

            ERRO = ""
            If ERRO <> "E" Then

                ' Same option-stack push as for the fixed data, so CAD_FUNCIONARIO_DOC sits above
                ' the outer Opcao.
                ELop = ELop + 1 : Opcao1(ELop) = "CAD_FUNCIONARIO_DOC"

                ' Only a new employee gets the label rewritten with the typed registration; for an
                ' existing one the label keeps whatever it already held.
                If Opcao = "CAD_FUNCIONARIO_INC" Then
                    FrmFunDOCx.lblNome1.Text = "Funcionário NOVO - Registro: " & FrmFun2x.txtREG.Text
                End If

                FrmFunDOCx.Show()
                FrmFunDOCx.txtdoc_PIS.Focus()
            End If
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub
End Module
