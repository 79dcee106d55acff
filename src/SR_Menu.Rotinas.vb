Partial Module SR_Menu

    ''' <summary>
    ''' Menu 5-2: calculation of the open payroll for the chosen companies (or the current one),
    ''' with the calculation memory, shown in FrmCalc while it runs.
    ''' </summary>
    Public Sub Rotina_Menu_Frm200_Calculo_Calculo_52()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_Calculo_Calculo_52"

        Opcao = "CALCULO_FOLHA"
        Timer3x = 1 : wwTimer3x = "5-2"
        Call GrupoUsuario_Menu_Liberado()

        If ERRO <> "E" Then
            Call Preenche_Help_MENU()
            Memo = 1
            ' 0 = every employee of the payroll.
            Acesso_TabCAD_Calculo1 = 0
            Call Unload_Menu_Principal()
            FrmCalcx.lblEmpresa.Text = ""
            FrmCalcx.Show()
            FrmCalcx.Refresh()

            Call EvitaDUP_Todas_Empresas()

            FrmCalcx.Hide()
            Call Preenche_LBLFOLHA()
            Call Load_Frm200()
            Frm200x.Show()
            Frm200x.Focus()
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Menu 5-3: viewing of the calculated payroll, chosen in Frm400.
    ''' </summary>
    Public Sub Rotina_Menu_Frm200_Calculo_Visualiza_53()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_Calculo_Visualiza_53"

        Opcao = "CALCULO_VISUALIZA"
        Timer2x = 1 : wwTimer2x = "Visualizar o Cálculo"
        Timer3x = 1 : wwTimer3x = "5-3"
        Call GrupoUsuario_Menu_Liberado()

        If ERRO <> "E" Then
            Call Preenche_Help_MENU()
            Call Preenche_Frm400()
            Call Unload_Menu_Principal()
            Frm400x.Show()
            Frm400x.Focus()
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Menu 1-2-1: inclusion of an employee in FrmFun2, starting with the registration number.
    ''' </summary>
    Public Sub Rotina_MENU_Frm200_Cadastro_Funcionarios_Inclusao_121()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_MENU: Rotina_MENU_Frm200_Cadastro_Funcionarios_Inclusao_121"

        Opcao = "CAD_FUNCIONARIO_INC"
        Timer2x = 1 : wwTimer2x = "INCLUINDO"
        Timer3x = 1 : wwTimer3x = "1-2-1"
        Call GrupoUsuario_Menu_Liberado()

        If ERRO <> "E" Then
            Call Preenche_Help_MENU()
            Call Ordem_Servico()
            Call Verifica_Qtd_Filial_CC_LT_Sindicato_Horario()
            Call Limpa_FrmFun2()
            ' The dados iniciais, documents and address screens, which Gravar reads, start empty too
            ' (an alteration before this one left its employee there), with the only city and district chosen
            ' and nothing picked in the dados iniciais' lists; the intern box unticked (an alteration or
            ' consultation of an intern ticks it) and the internship screen empty; the foreigner's screen made anew.
            Call LimparTextBoxes(FrmFunDadosFixosx)
            For Each wLista As ListBox In FrmFunDadosFixosx.Controls.OfType(Of ListBox)()
                wLista.SelectedIndex = -1
            Next
            FrmFunDadosFixosx.chk_Estagiario.Checked = False
            Call LimparTextBoxes(FrmEstagiox)
            For Each wMarca As CheckBox In FrmEstagiox.gb_Natureza.Controls.OfType(Of CheckBox)().Concat(FrmEstagiox.gb_Nivel.Controls.OfType(Of CheckBox)())
                wMarca.Checked = False
            Next
            FrmEstrangx.Close()
            Call LimparTextBoxes(FrmFunDOCx)
            Call Limpa_FrmEndereco()
            Call Preenche_1Cidade_1Bairro()
            FrmFun2x.cmdGravar.Visible = True
            FrmFun2x.cmdProxima.Visible = True
            FrmFun2x.cmdOutraMat.Visible = False
            ' An alteration or consultation before this one left the groups hidden, the
            ' registration locked and (consultation) the menus off.
            For Each wGrupo As Control In FrmFun2x.Controls
                If TypeOf wGrupo Is GroupBox Then wGrupo.Visible = True
            Next
            For Each wItem As MenuItem In FrmFun2x.Menu.MenuItems
                wItem.Enabled = True
            Next
            FrmFun2x.txtREG.Enabled = True
            FrmFun2x.cmdHELP.Visible = True
            Call Unload_Menu_Principal()
            FrmFun2x.Show()
            FrmFun2x.Focus()
            FrmFun2x.txtREG.Focus()
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Menu 1-7-V: register of the transit-voucher types (tabtab 21, code of up to 2 characters).
    ''' </summary>
    Public Sub Rotina_Menu_Frm200_Cadastro_TabelasAuxiliares_ValeT()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_Cadastro_TabelasAuxiliares_ValeT"

        Timer3x = 1 : wwTimer3x = "1-7-V"
        Call GrupoUsuario_Menu_Liberado()

        If ERRO <> "E" Then
            Call Preenche_Help_MENU()
            Call Limpa_FrmTABTAB()
            Opcao = "CAD_VALET"
            ' A non-zero mParaTAB(1) makes the include routine ask the code (2 characters).
            mParaTAB(1) = "2"
            mParaTAB(2) = "30"
            TabTab = 21
            TabTabG = 21
            Call Unload_Menu_Principal()

            FrmTABTABx.Menu_FrmTab_Inclusao.Visible = True
            FrmTABTABx.Menu_FrmTab_Alterar.Visible = True
            FrmTABTABx.Menu_FrmTab_Desativar.Visible = True
            FrmTABTABx.Menu_FrmTab_Reativar.Visible = True
            FrmTABTABx.Menu_FrmTab_Listagem.Visible = True
            FrmTABTABx.gb1.Visible = False
            FrmTABTABx.lblExtra.Visible = False
            FrmTABTABx.cmdExtra.Visible = False
            FrmTABTABx.Text = "Lannelor:  Cadastro de Tipos de Vale Transporte"
            FrmTABTABx.cmdMostrar.Text = "&Mostrar os VALES TRANSPORTE já cadastrados"
            FrmTABTABx.cmdMostrar.Visible = True
            FrmTABTABx.LBLTabela.Text = "Vales Transporte já Cadastrados"
            FrmTABTABx.LBLTAB1.Text = "Código do Vale"
            FrmTABTABx.LBLTAB2.Text = "Descrição do Vale"
            FrmTABTABx.lblMensag.Text = ""
            FrmTABTABx.cmdVoltar.Text = "Tela Principal"
            FrmTABTABx.Visible = True
            FrmTABTABx.Show()
            FrmTABTABx.Focus()
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Menu 1-1-4: choice, in FrmList, of the stored payroll that becomes the active one.
    ''' </summary>
    Public Sub Rotina_Menu_Frm200_Menu_Cadastro_Folha_Ativa_114()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_Menu_Cadastro_Folha_Ativa_114"

        Opcao = "FOLHA_ATIVA"
        Timer3x = 1 : wwTimer3x = "1-1-4"
        Call GrupoUsuario_Menu_Liberado()

        If ERRO <> "E" Then
            Call Preenche_Help_MENU()

            Acesso_TabFolha = 0
            Call Leitura_TabFolhas(0, "", 0, "", "")
            If xTabFolhas.Rows.Count = 1 Then
                MsgBox(Frm200x.LBLFolhaAtual.Text, MsgBoxStyle.Information, "AVISO 10087 - Apenas este Período Gravado.  Não tem para onde Alterar")
            Else
                mParaForm(20) = "FOLHAS"
                mParaForm(1) = "*"
                mParaForm(2) = "*"
                mParaForm(3) = "*"
                mParaForm(4) = "*"
                mParaForm(11) = "Lannelor - Escolher a FOLHA que ficará ATIVA"
                mParaForm(12) = "Folhas Registradas"
                mParaForm(41) = "LISTSELE"
                mParaForm(80) = "1"
                mParaForm(82) = "0"
                mParaForm(83) = "0"
                mParaForm(301) = "NAO"
                mParaForm(302) = ""
                mParaForm(303) = ""
                Call LOAD_FrmLIST()
                Call Unload_Menu_Principal()
                FrmListx.Show()
                FrmListx.Focus()
            End If
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Menu 1-1-1: a new payroll. FrmFolha shows the month after the last one of the chosen type
    ''' (monthly by default) with its tables; the month is confirmed in FrmList.
    ''' </summary>
    Public Sub Rotina_Menu_Frm200_Menu_Cadastro_Folha_NovoMes_Empresa_111()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_Menu_Cadastro_Folha_NovoMes_Empresa_111"

        Opcao = "CAD_FOLHA_NOVOMES"
        Timer3x = 1 : wwTimer3x = "1-1-1"
        Call GrupoUsuario_Menu_Liberado()

        If ERRO <> "E" Then
            Call Preenche_Help_MENU()
            Call Unload_Menu_Principal()

            mParaForm(11) = "Lannelor - Escolha MES/ANO para Nova Folha"
            mParaForm(1) = "*"
            mParaForm(2) = "*"
            mParaForm(3) = "*"
            mParaForm(4) = "*"
            mParaForm(20) = "MESES"
            mParaForm(41) = "LISTSELE"
            mParaForm(80) = "1"
            mParaForm(82) = "0"
            mParaForm(83) = "0"

            FrmFolhax.cmdVoltar.Text = "&Voltar"
            FrmFolhax.chkFolhaComplementar.Visible = True
            FrmFolhax.chkTipoN.Checked = True
            Call Preenche_FrmFolha("ULTIMO")
            FrmFolhax.Show()

            Call LOAD_FrmLIST()
            FrmListx.Show()
            FrmListx.Focus()
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
