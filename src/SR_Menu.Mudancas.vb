' Each routine here answers one menu entry, and most follow the same sequence. It pushes its own
' name onto LocalPro at index ELLocal, sets Timer3x and the wwTimer3x code, and calls
' GrupoUsuario_Menu_Liberado. If ERRO is "E" after that call, it jumps to its end label, where
' only the stack pop runs. Otherwise it sets Opcao and usually calls Ordem_Servico and
' Preenche_Help_MENU, then opens a screen. Several entries open the FrmRegSelx employee selection
' after clearing a fixed set of mParaForm slots, while the bank, SEFIP responsible, SEFIP export
' and FrmFun1x entries open their own forms.
Imports Microsoft.Win32

Partial Module SR_Menu

    ''' <summary>
    ''' wwsNew(1) picks one of three variants, for example "PARAR", which gives wwTimer3x
    ''' "1-2-4-P-8", Opcao "CAD_FUN_ALT_PLANOSAUDE_PARAR" and the heading text "PARAR DESCONTO de
    ''' PLANO de SAUDE". Any other value leaves Opcao, wwTimer3x and wwsNew(2) as they were, and
    ''' that old wwsNew(2) text then appears in the heading.
    ''' </summary>
    Sub Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_PlanoSaude_124P()

        ' Pushes this routine's name onto the LocalPro stack. The end label pops it, so every path
        ' through the routine must reach that label.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_PlanoSaude_124P"

        Timer3x = 1

        If wwsNew(1) = "NOVOS-MANTENDO" Then
            wwTimer3x = "1-2-4-P-1"
            Opcao = "CAD_FUN_ALT_PLANOSAUDE_NOVOS_MANTENDO"
            wwsNew(2) = "Novos Planos de Saúde Mantendo os Atuais"
        End If

        If wwsNew(1) = "NOVOS-PARANDO" Then
            wwTimer3x = "1-2-4-P-2"
            Opcao = "CAD_FUN_ALT_PLANOSAUDE_NOVOS_PARANDO"
            wwsNew(2) = "Novos Planos de Saúde PARANDO os Atuais"
        End If

        If wwsNew(1) = "PARAR" Then
            wwTimer3x = "1-2-4-P-8"
            Opcao = "CAD_FUN_ALT_PLANOSAUDE_PARAR"
            wwsNew(2) = "PARAR DESCONTO de PLANO de SAUDE"
        End If

        ' This label on FrmFun5x is set before the permission check, so it changes even when the
        ' routine is abandoned.
        FrmFun5x.lblNova2.Text = "*** Clique no Botão ao Lado para Escolher o Plano de Saúde"

        GrupoUsuario_Menu_Liberado()
        ' Opcao and wwsNew(2) were already assigned above, so they stay changed even when this
        ' jump is taken.
        If ERRO = "E" Then GoTo Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_PlanoSaude_124P_FIM

        Ordem_Servico()

        Timer2x = 1
        wwTimer2x = "MUDANÇA-PLANO SAUDE"
        Preenche_Help_MENU()

        FrmRegSel_Original()
        ' The heading is assigned after FrmRegSel_Original runs and joins the fixed prefix with
        ' the wwsNew(2) text chosen above.
        FrmRegSelx.lblRegSel_Operacao.Text = "Seleção de Funcionários:  " & wwsNew(2)

        FrmRegSel_Altera = 1


        ' Blanks slots 201–205, 211–213 and 215–219 before Preenche_FrmRegSel fills the screen.
        ' Slots 206–210 and 214 keep whatever they held.
        mParaForm(201) = ""
        mParaForm(202) = ""
        mParaForm(203) = ""
        mParaForm(204) = ""
        mParaForm(205) = ""

        mParaForm(211) = ""
        mParaForm(212) = ""
        mParaForm(213) = ""

        mParaForm(215) = ""
        mParaForm(216) = ""
        mParaForm(217) = ""
        mParaForm(218) = ""
        mParaForm(219) = ""

        Preenche_FrmRegSel()

        ' Configura_FrmRegSel is called only after the form is shown and its list has focus.
        FrmRegSelx.Show()
        FrmRegSelx.ListRegs.Focus()

        Configura_FrmRegSel()

Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_PlanoSaude_124P_FIM:

        ' Pops the LocalPro stack. The clamp keeps ELLocal at zero or above if pops ever outnumber
        ' pushes.
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Same selection-screen flow as the health plan entry, but with a fixed Opcao that is assigned
    ''' only after the permission check passes.
    ''' </summary>
    Sub Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_Sindicato_124S()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_Sindicato_124S"

        Timer3x = 1
        wwTimer3x = "1-2-4-S"

        GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then GoTo Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_Sindicato_124S_FIM

        Opcao = "CAD_FUN_ALT_SINDICATO"

        Ordem_Servico()

        Timer2x = 1
        wwTimer2x = "MUDANÇA-SINDICATO"
        Preenche_Help_MENU()

        FrmRegSel_Original()
        FrmRegSelx.lblRegSel_Operacao.Text = "Seleção de Funcionários:  para ALTERAR SINDICATO"

        FrmRegSel_Altera = 1

        mParaForm(201) = ""
        mParaForm(202) = ""
        mParaForm(203) = ""
        mParaForm(204) = ""
        mParaForm(205) = ""

        mParaForm(211) = ""
        mParaForm(212) = ""
        mParaForm(213) = ""

        mParaForm(215) = ""
        mParaForm(216) = ""
        mParaForm(217) = ""
        mParaForm(218) = ""
        mParaForm(219) = ""

        Preenche_FrmRegSel()

        FrmRegSelx.Show()
        FrmRegSelx.ListRegs.Focus()

        Configura_FrmRegSel()

Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_Sindicato_124S_FIM:

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Does not use the selection screen or clear mParaForm. It makes FrmFun1x visible and gives it
    ''' focus.
    ''' </summary>
    Sub Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_eSocial_Matricula_para_eSocial()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_eSocial_Matricula_para_eSocial"

        Timer3x = 1
        wwTimer3x = "1-2-4-X-2"

        GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then GoTo Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_eSocial_Matricula_para_eSocial_FIM

        Opcao = "CAD_FUN_MATRICULA_ESOCIAL"

        Ordem_Servico()

        Timer2x = 1
        wwTimer2x = "Matricula especial eSocial"
        Preenche_Help_MENU()

        FrmFun1x.Visible = True
        FrmFun1x.Focus()

Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_eSocial_Matricula_para_eSocial_FIM:

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Same selection-screen flow, with the category Opcao and heading.
    ''' </summary>
    Sub Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_eSocial_Categoria()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_eSocial_Categoria"

        Timer3x = 1
        wwTimer3x = "1-2-4-X-1"

        GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then GoTo Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_eSocial_Categoria_FIM

        Opcao = "CAD_FUN_ALT_CATEGORIA"

        Ordem_Servico()

        Timer2x = 1
        wwTimer2x = "MUDANÇA-CATEGORIA"
        Preenche_Help_MENU()

        FrmRegSel_Original()
        FrmRegSelx.lblRegSel_Operacao.Text = "Seleção de Funcionários:  para ALTERAR CATEGORIA"

        FrmRegSel_Altera = 1

        mParaForm(201) = ""
        mParaForm(202) = ""
        mParaForm(203) = ""
        mParaForm(204) = ""
        mParaForm(205) = ""

        mParaForm(211) = ""
        mParaForm(212) = ""
        mParaForm(213) = ""

        mParaForm(215) = ""
        mParaForm(216) = ""
        mParaForm(217) = ""
        mParaForm(218) = ""
        mParaForm(219) = ""

        FrmRegSel_Altera = 1

        Preenche_FrmRegSel()

        FrmRegSelx.Show()
        FrmRegSelx.ListRegs.Focus()

        Configura_FrmRegSel()

Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_eSocial_Categoria_FIM:

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Same selection-screen flow for salary type, unless parameter 301 applies.
    ''' </summary>
    Sub Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_TipoSalario()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_Sindicato_124S"

        Timer3x = 1
        wwTimer3x = "1-2-4-T"

        GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then GoTo Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_TipoSalario_FIM

        ' When mPara1(301) is exactly one character after trailing spaces are trimmed (for example
        ' "X  "), EvitaDUP_Tipo_de_Salario_Parametro runs instead and the routine ends without
        ' setting Opcao or opening the selection screen. An empty or longer value continues below.
        If Len(RTrim(mPara1(301))) = 1 Then
            EvitaDUP_Tipo_de_Salario_Parametro()
            GoTo Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_TipoSalario_FIM
        End If

        Opcao = "CAD_FUN_ALT_TIPOSALARIO"

        Ordem_Servico()

        Timer3x = 1
        wwTimer3x = "1-2-4-T"
        Timer2x = 1
        wwTimer2x = "MUDANÇA-TIPO SALÁRIO"
        Preenche_Help_MENU()

        FrmRegSel_Original()

        FrmRegSelx.lblRegSel_Operacao.Text = "Seleção de Funcionários:  para ALTERAR TIPO DE SALÁRIO"
        FrmRegSel_Altera = 1

        mParaForm(201) = ""
        mParaForm(202) = ""
        mParaForm(203) = ""
        mParaForm(204) = ""
        mParaForm(205) = ""

        mParaForm(211) = ""
        mParaForm(212) = ""
        mParaForm(213) = ""

        mParaForm(215) = ""
        mParaForm(216) = ""
        mParaForm(217) = ""
        mParaForm(218) = ""
        mParaForm(219) = ""

        Preenche_FrmRegSel()

        FrmRegSelx.Show()
        FrmRegSelx.ListRegs.Focus()

        Configura_FrmRegSel()

Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_TipoSalario_FIM:

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Same selection-screen flow, with the experience-contract Opcao and heading.
    ''' </summary>
    Sub Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_ContratoExperiencia_124C()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_ContratoExperiencia_124C"

        Timer3x = 1
        wwTimer3x = "1-2-4-C"

        GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then GoTo Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_ContratoExperiencia_124C_FIM

        Opcao = "CAD_FUN_ALT_CONTRATOEXPERIENCIA"

        Ordem_Servico()

        Timer2x = 1
        wwTimer2x = "MUDANÇA-CONTRATO EXPERIENCIA"
        Preenche_Help_MENU()

        FrmRegSel_Original()

        FrmRegSelx.lblRegSel_Operacao.Text = "Seleção de Funcionários:  para ALTERAR CONTRATO DE EXPERIENCIA"

        FrmRegSel_Altera = 1

        mParaForm(201) = ""
        mParaForm(202) = ""
        mParaForm(203) = ""
        mParaForm(204) = ""
        mParaForm(205) = ""

        mParaForm(211) = ""
        mParaForm(212) = ""
        mParaForm(213) = ""

        mParaForm(215) = ""
        mParaForm(216) = ""
        mParaForm(217) = ""
        mParaForm(218) = ""
        mParaForm(219) = ""

        Preenche_FrmRegSel()

        FrmRegSelx.Show()
        FrmRegSelx.ListRegs.Focus()

        Configura_FrmRegSel()

Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_ContratoExperiencia_124C_FIM:

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Zeroes Timer1x and Timer2x and skips Ordem_Servico. It pushes "BANCO_PAGADOR" onto the
    ''' Opcao1 stack at index ELop, which this routine does not pop.
    ''' </summary>
    Sub Rotina_Menu_Frm200_Cadastro_TabAuxiliares_Banco_Pagador_17P()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_Cadastro_TabAuxiliares_Banco_Pagador_17P"

        Timer1x = 0
        Timer2x = 0
        Timer3x = 1

        wwTimer3x = "1-7-P"

        GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then GoTo Rotina_Menu_Frm200_Cadastro_TabAuxiliares_Banco_Pagador_17P_FIM

        Opcao = "BANCO_PAGADOR"

        ' Clears lblBanco2 and hides cmdGravar before the form is shown.
        FrmBancox.lblBanco2.Text = ""
        FrmBancox.cmdGravar.Visible = False

        Preenche_Help_MENU()

        ELop = ELop + 1
        Opcao1(ELop) = "BANCO_PAGADOR"

        ' The bank screen is shown before its bank list, which comes in front of it.
        FrmBancox.Show()
        FrmBancox.Focus()
        EvitaDUP_FrmBanco_1Banco()

        ' The main menu is unloaded behind the bank screen.
        Unload_Menu_Principal()

        ' These adjustments run after the form is shown and the main menu is unloaded: Voltar
        ' becomes Cancelar, cmdPgCaixa is hidden and the name and message labels are blanked.
        FrmBancox.cmdVoltar.Text = "&Cancelar"
        FrmBancox.cmdPgCaixa.Visible = False
        FrmBancox.lblNome.Text = ""
        FrmBancox.lblMensag.Text = ""
        FrmBancox.lblNome.Visible = False

Rotina_Menu_Frm200_Cadastro_TabAuxiliares_Banco_Pagador_17P_FIM:

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    Sub Rotina_Menu_Frm200_Cadastro_TabAuxiliares_Responsavel_Sefip_17R()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_Cadastro_TabAuxiliares_Responsavel_Sefip_17R"

        Timer1x = 0
        Timer2x = 0

        ' The confirmation is asked before the permission check, so a user without permission
        ' still sees it before the routine jumps to its end.
        Resposta = MsgBox("Responsável normalmente é o Escitório de Contabilidade." & Space(20) & vbLf & vbLf & "Sem Responsável a Própria Empresa fica Responsável", vbInformation + vbYesNo, "Mensagem 10196:  Confirme a INCLUSÃO do RESPONSÁVEL  SEFIP/FGTS")

        Timer3x = 1
        wwTimer3x = "1-7-R"

        GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then GoTo Rotina_Menu_Frm200_Cadastro_TabAuxiliares_Responsavel_Sefip_17R_FIM

        ' Only a Yes answer opens the responsible form.
        If Resposta = vbYes Then

            Timer3x = 1
            wwTimer3x = "1-7-R"

            Opcao = "CAD_RESP_SEFIP"

            Preenche_Help_MENU()

            ' Leitura_TabRESP sets QtdReg1_RESP. With at least one record, the form and the address
            ' screen (shared with the employee screens, rewritten by Gravar) are filled and Excluir is
            ' offered. With none, an empty form and address screen open without Excluir.
            Leitura_TabRESP()
            Limpa_FrmEndereco()

            If QtdReg1_RESP > 0 Then
                FrmRespx.cmdExcluir.Visible = True
                Preenche_FrmRESP()
            Else
                FrmRespx.cmdExcluir.Visible = False
            End If

            ' Unloads the main menu after the form is filled and before it is shown.
            Unload_Menu_Principal()

            FrmRespx.Text = "Lannelor: CADASTRAMENTO DE RESPONSAVEL NO SEFIP"
            ' Activates and shows the form, then places the cursor in the CNPJ field.
            FrmRespx.Activate()
            FrmRespx.Show()
            FrmRespx.txtCNPJ.Focus()

        Else
            ' A No answer calls Load_Frm200 instead of opening the form.
            Load_Frm200()
        End If

Rotina_Menu_Frm200_Cadastro_TabAuxiliares_Responsavel_Sefip_17R_FIM:

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub
    'Gera SEFIP_FGTS sem Telas de Seleção
    Sub Rotina_Menu_Frm200_Conexoes_FGTSINSS_SEFIP_721()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_Conexoes_FGTSINSS_SEFIP_721"

        Timer3x = 1
        wwTimer3x = "7-2-1"

        GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then GoTo Rotina_Menu_Frm200_Conexoes_FGTSINSS_SEFIP_721_FIM

        'VERIFICA SE EXISTE FILIAIS CADASTRADAS
        If mPara1(1) = "S" Then
            Leitura_TabFilial("")
            If xTabFilial.Rows.Count = 0 Then
                MsgBox("Parâmetro 1 indica Filial mas nenhuma Filial Cadastrada", vbCritical, "Mensagem 10331:  Gravação do SEFIP CANCELADA")
                ERRO = "E"
            End If
        End If
        If ERRO = "E" Then GoTo Rotina_Menu_Frm200_Conexoes_FGTSINSS_SEFIP_721_FIM

        ' The collection code matrix is filled only while ELfgts_CodRec is 0, so later calls reuse
        ' what is already loaded.
        If ELfgts_CodRec = 0 Then Preenche_Matriz_CodigoRecolhimento()

        ' ELselCC and ELCAD are reset before Preenche_Frm400 fills the screen.
        ELselCC = 0
        ELCAD = 0

        Opcao = "FGTS_SEFIP"
        Timer2x = 1
        wwTimer2x = "SEFIP"

        Preenche_Help_MENU()

        ' Frm400x is filled before the main menu is unloaded and the form is shown.
        Preenche_Frm400()
        Unload_Menu_Principal()
        Frm400x.Show()
        Frm400x.Focus()

Rotina_Menu_Frm200_Conexoes_FGTSINSS_SEFIP_721_FIM:

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub
    'Chamada de MENU no FRM200
    Sub Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_Endereco_124E()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_Endereco_124E"

        Timer3x = 1
        wwTimer3x = "1-2-4-E"

        GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then GoTo Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_Endereco_124E_FIM
        Timer2x = 1
        wwTimer2x = "MUDANÇA-ENDEREÇO"

        ELop = 0

        Opcao = "CAD_FUN_ALT_ENDERECO"

        ' FrmFun1x is reused for several operations, so its lblMotivo text says which one this is.
        FrmFun1x.lblMotivo.Text = "Escolher FUNCIONÁRIO para ALTERAÇÃO DE ENDEREÇO"
        FrmFun1x.Activate()
        FrmFun1x.Show()
        FrmFun1x.TxtRegistro.Focus()

Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_Endereco_124E_FIM:

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub
    'Chamada de MENU no FRM200 - (não existe a entrada no Menu)
    Sub Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_DataAdmissaoEspecial()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_Endereco_124E"

        Timer3x = 1
        wwTimer3x = "1-2-4-D"

        GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then GoTo Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_DataAdmissaoEspecial_FIM

        Opcao = "CAD_FUN_ALT_DATAADMISSAOESPECIAL"

        Ordem_Servico()

        Preenche_Help_MENU()

        'NÃO PODE DAR EXIT NO FrmFUN1
        SHOW_FrmFUN1()

        FrmFun1x.lblMotivo.Text = "Escolher FUNCIONÁRIO para DATA ADMISSÃO ESPECIAL"
        ' Resposta and BotaoVOLTAR are shared globals, and they are set before FrmFun1x is
        ' activated.
        Resposta = 10000
        BotaoVOLTAR = "FRM200"
        FrmFun1x.Activate()
        FrmFun1x.Show()
        FrmFun1x.TxtRegistro.Focus()

        ' The main menu is unloaded only after FrmFun1x is shown and focused.
        Unload_Menu_Principal()

        Configura_FrmRegSel()

Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_DataAdmissaoEspecial_FIM:

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub


End Module
