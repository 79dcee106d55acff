' Handles the clicks on this form's buttons and menu items, mostly by preparing shared state and
' then opening another form. The common path sets Opcao, sets Timer2x/wwTimer2x and
' Timer3x/wwTimer3x to this option's caption and code, and calls GrupoUsuario_Menu_Liberado,
' leaving when it sets ERRO = "E". It then fills the help and target-form data, usually calls
' Unload_Menu_Principal, and calls Show and Focus on the target form. Several handlers first
' refuse with message 1998 when Flag(2) is 0, and others only delegate to a Rotina_* or EvitaDUP_*
' routine. Handlers that push a label onto LocalPro at ELLocal pop it again at SAI_Rotina.
Partial Public Class Frm200
    Inherits System.Windows.Forms.Form

    Private Sub Menu_Eventuais_Estabilidade_Excluir_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Estabilidade_Excluir.Click

        ' ELLocal is raised on entry and lowered at SAI_Rotina, where it is clamped at zero. Every
        ' early GoTo lands on that label, so the depth is restored on all exits.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_MENU: Menu_Eventuais_Esocial_Processos_Incluir"

        Opcao = "EVENTUAIS_ESTABILIDADE_EXCLUIR"
        ' Both Timer pairs are set before the permission check, so GrupoUsuario_Menu_Liberado runs
        ' with this option's Opcao and code "2-E-3" already in place.
        Timer2x = 1
        wwTimer2x = "e-Social: ESTABILIDADE EXCLUIR"
        Timer3x = 1
        wwTimer3x = "2-E-3"

        ' Refusal comes back only through the shared ERRO flag. Jumping to SAI_Rotina, rather than
        ' using Exit Sub, keeps the ELLocal decrement.
        Call GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then GoTo SAI_Rotina

        Call EvitaDUP_Aviso_em_Processamento(1, "Localizando as Estabilidades Gravadas")

        ' The second argument "103" and the last argument "registro, data1i" are the only
        ' non-empty ones. The rows land in the shared xTabREG, which the next line tests.
        Call Leitura_TabREG("", "103", "", "", "", "", "", "", "", "", "", "", "registro, data1i")
        ' With no rows, message 0500 is shown and the list form is never loaded or shown.
        If xTabREG.Rows.Count = 0 Then
            MSGBOX_ROTINA("0500", "ESTABILIDADES PARA EXCLUIR")
            GoTo SAI_Rotina
        End If

        ' The mParaForm slots must be filled before LOAD_FrmLIST. Slot 20 is cleared here so that
        ' a value left by another handler, such as "VIDEOS" from cmdVideo_Click, does not carry
        ' over into this list.
        mParaForm(1) = "CENTRO"
        mParaForm(2) = "800"
        mParaForm(3) = "050"
        mParaForm(4) = "440"
        mParaForm(20) = ""
        mParaForm(11) = "Lannelor - Escolher ESTABILIDADE para ser EXCLUIDA"
        mParaForm(12) = "TODAS AS ESTABILIDADES REGISTRADAS"
        mParaForm(41) = "LISTSELE"
        mParaForm(80) = "*"
        mParaForm(82) = "2"
        mParaForm(83) = "2"

        ' The list is loaded before Unload_Menu_Principal runs and is shown only after it.
        Call LOAD_FrmLIST()
        Call Unload_Menu_Principal()

        FrmListx.Show()
        FrmListx.Focus()

SAI_Rotina:
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    Private Sub cmdVideo_Click(sender As Object, e As EventArgs) Handles cmdVideo.Click

        ' Unlike most handlers here, this one sets no Timer pair and makes no
        ' GrupoUsuario_Menu_Liberado check before opening the list.
        Opcao = "VIDEOS"

        mParaForm(20) = "VIDEOS"

        ' Slots 1 to 4 get "*" here, where the stability list gives explicit values. Slot 20
        ' carries "VIDEOS" instead of being cleared.
        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(41) = "LISTSELE"
        mParaForm(80) = "1"
        mParaForm(82) = "0"
        mParaForm(83) = "0"
        mParaForm(301) = "NAO"
        mParaForm(302) = ""
        mParaForm(303) = ""
        ' This label on another form is written before LOAD_FrmLIST runs, so it is already "*" by
        ' the time the list loads.
        FrmPensaoDEPx.lblREG2.Text = "*"
        Call LOAD_FrmLIST()
        Call Unload_Menu_Principal()
        FrmListx.Show()
        FrmListx.Focus()
    End Sub

    Private Sub cmdMenu_6_R_Click(sender As Object, e As EventArgs) Handles cmdMenu_6_R.Click
        ' Flag(2) = 0 blocks the option with message 1998 before any shared state is touched. The
        ' same gate guards the calculation, movement and report buttons below.
        If Flag(2) = 0 Then
            Call MSGBOX_ROTINA("1998", "")
            GoTo SAI_Rotina
        End If

        Opcao = "RELATO_FICHAREGISTRO"
        Timer2x = 1
        wwTimer2x = "Ficha de Registro"
        Timer3x = 1
        wwTimer3x = "6-R"

        Call GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then GoTo SAI_Rotina

        Call Preenche_Help_MENU()
        Call Preenche_Frm400()
        Call Unload_Menu_Principal()

        ' ELop is raised and Opcao1 at the new top gets the fast-report code. Nothing in this
        ' handler lowers ELop again.
        ELop = ELop + 1
        Opcao1(ELop) = "FAST_RELATO_FICHAREGISTRO"
        ' BotaoVOLTAR holds "FRM200" while FrmFun1x is open, and focus then goes straight to its
        ' TxtRegistro box.
        BotaoVOLTAR = "FRM200"
        FrmFun1x.Show()
        FrmFun1x.TxtRegistro.Focus()

SAI_Rotina:
    End Sub

    Private Sub cmdMenu_1_2_1_Click(sender As Object, e As EventArgs) Handles cmdMenu_1_2_1.Click
        ' The inclusion routine runs first. The three checks that follow can each stop the flow
        ' before the _121 routine is called.
        Call Rotina_Menu_Cadastro_Funcionarios_Inclusao()
        ' A client whose datafinal is below HojeInvertido gets the date-limit notice, and the flow
        ' ends here.
        If xRow_CLI("datafinal") < HojeInvertido Then
            Call EvitaDUP_Aviso_de_DataLimite_Atingida_ClienteAtivo()
            GoTo SAI_Rotina
        End If

        ' This branch is taken only when both F10CliN and the client's acessos_qtd equal 999999.
        ' One match alone does not stop the flow.
        If F10CliN = 999999 And xRow_CLI("acessos_qtd") = 999999 Then
            Call EvitaDUP_Aviso_de_DataLimite_Atingida_Cliente999999()
            GoTo SAI_Rotina
        End If

        ' The company's fax field is compared after trailing spaces are removed, so padded values
        ' still match this literal.
        If RTrim(xRow_EMP("fax")) = "550000000000" Then
            Call MSGBOX_ROTINA("9991", "")
            GoTo SAI_Rotina
        End If

        Call Rotina_MENU_Frm200_Cadastro_Funcionarios_Inclusao_121()
SAI_Rotina:
    End Sub

    ''' <summary>
    ''' Each of these three handlers serves two controls, so the paired Button performs the same
    ''' action as the menu button.
    ''' </summary>
    Private Sub cmdMenu_1_1_4_Click(sender As Object, e As EventArgs) Handles cmdMenu_1_1_4.Click, Button3.Click
        Call Rotina_Menu_Frm200_Menu_Cadastro_Folha_Ativa_114()
    End Sub

    Private Sub cmdMenu_1_1_1_Click(sender As Object, e As EventArgs) Handles cmdMenu_1_1_1.Click, Button6.Click
        Call Rotina_Menu_Frm200_Menu_Cadastro_Folha_NovoMes_Empresa_111()
    End Sub

    Private Sub cmdMenu_1_1_7_Click(sender As Object, e As EventArgs) Handles cmdMenu_1_1_7.Click, Button1.Click
        Call Rotina_Menu_Frm200_Cadastro_FolhaCalculada_Reabrir()
    End Sub

    Private Sub chkMenuBotoes_CheckedChanged(sender As Object, e As EventArgs) Handles chkMenuBotoes.CheckedChanged
        If chkMenuBotoes.Checked = True Then
            ' gb_Extra is shown only when Computador_Gartenor is nonzero. Unchecking the box
            ' always hides both group boxes.
            If Computador_Gartenor <> 0 Then gb_Extra.Visible = True
            gbMenu.Visible = True
        Else
            gbMenu.Visible = False
            gb_Extra.Visible = False
        End If
    End Sub

    Private Sub cmdMenu_5_2_Click(sender As Object, e As EventArgs) Handles cmdMenu_5_2.Click
        If Flag(2) = 0 Then
            Call MSGBOX_ROTINA("1998", "")
            GoTo SAI_Rotina
        End If
        Call Rotina_Menu_Frm200_Calculo_Calculo_52()
SAI_Rotina:
    End Sub

    Private Sub cmdMenu_5_3_Click(sender As Object, e As EventArgs) Handles cmdMenu_5_3.Click
        If Flag(2) = 0 Then
            Call MSGBOX_ROTINA("1998", "")
            GoTo SAI_Rotina
        End If
        Call Rotina_Menu_Frm200_Calculo_Visualiza_53()
SAI_Rotina:
    End Sub

    Private Sub cmdMenu_6_1_1_Click(sender As Object, e As EventArgs) Handles cmdMenu_6_1_1.Click
        Call EvitaDUP_Menu_Relatorios_FolhaMes_Folha_611()
    End Sub

    Private Sub cmdMenu_6_1_2_Click(sender As Object, e As EventArgs) Handles cmdMenu_6_1_2.Click
        Call EvitaDUP_Menu_Relatorios_FolhaMes_Resumo_612()
    End Sub

    Private Sub cmdMenu_6_1_3_Click(sender As Object, e As EventArgs) Handles cmdMenu_6_1_3.Click
        Call EvitaDUP_Menu_Relatorios_FolhaMes_ContraCheque_613()
    End Sub

    ''' <summary>
    ''' Only the Timer3x pair is set before the permission check. No Timer2x caption is given for
    ''' this option.
    ''' </summary>
    Private Sub cmdMenu_9_3_Click(sender As Object, e As EventArgs) Handles cmdMenu_9_3.Click
        Timer3x = 1
        wwTimer3x = "9-3"
        Call GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then GoTo SAI_Rotina
        Call Rotina_Menu_Menu_Diversos_Copia()
SAI_Rotina:
    End Sub

    Private Sub cmdMenu_3_1_Click(sender As Object, e As EventArgs) Handles cmdMenu_3_1.Click
        If Flag(2) = 0 Then
            Call MSGBOX_ROTINA("1998", "")
            GoTo SAI_Rotina
        End If

        Call Rotina_Menu_Menu_Mov_Inclusao()
SAI_Rotina:
    End Sub

    Private Sub cmdMenu_3_2_Click(sender As Object, e As EventArgs) Handles cmdMenu_3_2.Click
        If Flag(2) = 0 Then
            Call MSGBOX_ROTINA("1998", "")
            GoTo SAI_Rotina
        End If

        Call Rotina_Menu_Menu_Mov_Alteracao()
SAI_Rotina:
    End Sub

    Private Sub cmdMenu_6_2_1_Click(sender As Object, e As EventArgs) Handles cmdMenu_6_2_1.Click
        If Flag(2) = 0 Then
            Call MSGBOX_ROTINA("1998", "")
            GoTo SAI_Rotina
        End If

        ' Frm001x is sent behind other windows before the report routine starts.
        Frm001x.SendToBack()
        Call Rotina_Menu_Frm200_Menu_Relatorios_GeraR_Relatorio()

SAI_Rotina:
    End Sub

    Private Sub Menu_Cadastro_TabAuxiliares_IntegracaoContabil_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_TabAuxiliares_IntegracaoContabil.Click

        ' A parameter 7 of "*" or "N", after trailing spaces are removed, stops the option before
        ' any table read or permission check.
        If RTrim(mPara1(7)) = "*" Or RTrim(mPara1(7)) = "N" Then
            MsgBox("Parâmetro 007 não informa o seu fornecedor do Sistema Contábil" & vbLf & vbLf & "Temos, por enquanto, apenas SISTEMA GESTOR", vbInformation, "Mensagem 10250:  Menu 9-1 - Linha 007")
            GoTo SAI_Rotina
        End If

        ' The branch count is taken before the permission check and decides below whether the
        ' branch controls are made visible.
        Call Leitura_TabFilial("")
        QtdReg1_Filial = xTabFilial.Rows.Count
        Opcao = "CAD_CONTAS_CONTABIL"
        Timer3x = 1
        wwTimer3x = "1-7-I"

        Call GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then GoTo SAI_Rotina

        ' Here Unload_Menu_Principal runs before Preenche_Help_MENU, the reverse of the order used
        ' elsewhere in this file.
        Call Unload_Menu_Principal()
        Call Preenche_Help_MENU()

        ' The branch checkbox and label are set visible only when there is more than one branch.
        ' With zero or one, they keep their current visibility.
        If QtdReg1_Filial > 1 Then
            FrmContabilx.chkFilial.Visible = True
            FrmContabilx.lblFilial.Visible = True
        End If

        ' FrmContabilx is displayed by setting Visible rather than by calling Show.
        FrmContabilx.Visible = True
        FrmContabilx.Focus()

SAI_Rotina:
    End Sub

    Private Sub Menu_Diversos_Limpeza_Folha_Afastamentos_Click(sender As Object, e As EventArgs) Handles Menu_Diversos_Limpeza_Folha_Afastamentos.Click
        Opcao = "DIVERSOS_LIMPEZA_EVENTOS_AFASTAMENTOS"
        ' Ordem_Servico runs right after Opcao is set and before the permission check, as in the
        ' other cleanup and dissídio handlers.
        Call Ordem_Servico()
        Timer3x = 1
        wwTimer3x = "9-2-4-1"

        Call GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then GoTo SAI_Rotina

        Call Preenche_Help_MENU()
        ' FrmRegSel_Original runs before the label and slots are set. Preenche_FrmRegSel then runs
        ' on the cleared slots, and Configura_FrmRegSel runs only after the form is shown.
        Call FrmRegSel_Original()
        FrmRegSelx.lblRegSel_Operacao.Text = "Seleção de Funcionários:  para LIMPAR AFASTAMENTOS"
        FrmRegSel_Altera = 1
        ' Slots 201 to 205, 211 to 213 and 215 to 219 are cleared, and slot 214 is left as it was.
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
        Call Preenche_FrmRegSel()
        FrmRegSelx.Show()
        FrmRegSelx.ListRegs.Focus()
        Call Configura_FrmRegSel()
SAI_Rotina:
    End Sub

    Private Sub Menu_Diversos_Limpeza_Folha_Salarios_Click(sender As Object, e As EventArgs) Handles Menu_Diversos_Limpeza_Folha_Salarios.Click
        Opcao = "DIVERSOS_LIMPEZA_EVENTOS_SALARIOS"
        Call Ordem_Servico()
        Timer3x = 1
        wwTimer3x = "9-2-4-S"

        Call GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then GoTo SAI_Rotina

        ' The notice is shown only after permission is granted, and no answer is read from it, so
        ' the flow always continues to the selection.
        MsgBox("Aviso Importante:" & vbLf & vbLf & "LIMPA apenas os Registros de Alterações de Salários" & vbLf & vbLf & "O Salário Atual NÃO será Alterado", vbInformation, "Mensagem 10415:  Limpeza dos Registros de Salários")

        Call Preenche_Help_MENU()
        Call FrmRegSel_Original()
        FrmRegSelx.lblRegSel_Operacao.Text = "Seleção de Funcionários:  para LIMPAR REGISTROS DE SALÁRIOS"
        FrmRegSel_Altera = 1
        ' This handler also sets slot 80 to "1", which the absence cleanup does not.
        mParaForm(80) = "1"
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
        Call Preenche_FrmRegSel()
        FrmRegSelx.Show()
        FrmRegSelx.ListRegs.Focus()
        Call Configura_FrmRegSel()
SAI_Rotina:
    End Sub

    Private Sub Menu_Mov_Importar_Cancelar_Ultima_Click(sender As Object, e As EventArgs) Handles Menu_Mov_Importar_Cancelar_Ultima.Click
        ' Message 1022 asks for confirmation, and only a vbYes answer in the shared Resposta
        ' continues to the delete.
        Call MSGBOX_ROTINA("1022", "MOVIMENTO IMPORTADO")
        If Resposta <> vbYes Then GoTo SAI_Rotina

        w1s = "33001"
        ' The delete is limited to the open payroll (folha, folhatipo, folhaseq) and to the lots of
        ' the imports: 33001 and the PIS credit's 201009 (3-I-P, which sends the user here to erase
        ' it). Single quotes in FolhaUSU_Tipo are doubled. Str puts a leading space before
        ' non-negative numbers: with folha 202, type M and seq 1 the text reads "folha = 202 AND
        ' folhatipo = 'M' AND folhaseq = 1 AND (lote = 33001 OR lote = 201009)".
        SQLTEXTO = "DELETE FROM tabmov WHERE folha =" & Str(FolhaUSU) & " AND folhatipo = '" & Replace(FolhaUSU_Tipo, "'", "''") & "' AND folhaseq =" & Str(FolhaUSU_SEQ)
        SQLTEXTO = SQLTEXTO & " AND (lote = " & w1s & " OR lote = 201009)"

        ' Message 4005 follows the write call with no check of its outcome in this handler.
        Call Gravacao_BANCODADOS(SQLTEXTO, "tabmov", "FOLHAnnn")
        Call MSGBOX_ROTINA("4005", "Movimentos de Importação")
SAI_Rotina:
    End Sub

    Private Sub Menu_Mov_Importar_PIS_Click(sender As Object, e As EventArgs) Handles Menu_Mov_Importar_PIS.Click
        Call Rotina_Menu_Frm200_Movimento_Importar_PIS()
    End Sub

    Private Sub cmdSMV_Senha_Click(sender As Object, e As EventArgs) Handles cmdSMV_Senha.Click

        Call EvitaDUP_Menu_Diversos_Especiais_Exclusivo_SenhaLiberacao()

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub Menu_Mov_ImportarEspecial_EscalaMP_Click(sender As Object, e As EventArgs) Handles Menu_Mov_ImportarEspecial_EscalaMP.Click
        Call Rotina_Menu_Frm200_Movimento_ImportarEspecial_EscalaMP()
    End Sub

    Private Sub Menu_Mov_ImportarEspecial_MadisRefeitorio_Click(sender As Object, e As EventArgs) Handles Menu_Mov_ImportarEspecial_MadisRefeitorio.Click
        Call Rotina_Menu_Frm200_Movimento_ImportarEspecial_MadisRefeitorio()
    End Sub

    Private Sub Menu_Mov_DissidioDiferenca_Click(sender As Object, e As EventArgs) Handles Menu_Mov_DissidioDiferenca.Click
        Opcao = "MOV_DISSIDIO_DIF"
        Call Ordem_Servico()
        Timer3x = 1
        wwTimer3x = "3-D"

        Call GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then GoTo SAI_Rotina

        ' Both steps of the instruction must be accepted with Yes. Any other answer leaves the
        ' option without filling Frm400.
        Resposta = MsgBox("1-Abra antes uma Verba para Receber a Diferença de Dissídio." & vbLf & "   Uma verba para cada mês de diferença." & vbLf & vbLf & "2 - Cada cálculo funciona para um mês." & vbLf & "     Repita, se for necessário, para cada mês", vbQuestion + vbYesNo, "Mensagem 10376:  CÁLCULO DA DIFERENÇA DE DISSÍDIO")
        If Resposta <> vbYes Then GoTo SAI_Rotina

        Call Preenche_Help_MENU()
        Call Preenche_Frm400()

        ' Activate is called before Show here. Unlike the report options, this handler does not
        ' call Unload_Menu_Principal.
        Frm400x.Activate()
        Frm400x.Show()
        Frm400x.Focus()

SAI_Rotina:
    End Sub

    Private Sub Menu_Cadastro_TabAuxiliares_PlanoSaude_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_TabAuxiliares_PlanoSaude.Click
        Call EvitaDUP_Menu_Cadastro_PlanoSaude_Operadora()
    End Sub

    Private Sub Menu_Relatorios_FolhaMes_DARF_PIS_Click(sender As Object, e As EventArgs) Handles Menu_Relatorios_FolhaMes_DARF_PIS.Click
        Opcao = "RELATO_DARF_PIS"
        Timer2x = 1
        wwTimer2x = "Emissão DARF PIS"
        Timer3x = 1
        wwTimer3x = "6-1-D-P"

        Call GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then GoTo SAI_Rotina

        ' The standard path is followed: help, then Frm400 data, then unloading, then show.
        Call Preenche_Help_MENU()
        Call Preenche_Frm400()
        Call Unload_Menu_Principal()
        Frm400x.Show()
        Frm400x.Focus()

SAI_Rotina:
    End Sub

    Private Sub Menu_Conexoes_NIS_Click(sender As Object, e As EventArgs) Handles Menu_Conexoes_NIS.Click

        ' This entry is pushed on LocalPro the same way as in the stability handler and popped at
        ' SAI_Rotina, including when permission is refused.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_Relatorios_ListaFuncionarios_64"

        Opcao = "NIS_CAIXA"
        Timer2x = 1
        wwTimer2x = "NIS - Grava para Caixa"
        Timer3x = 1
        wwTimer3x = "7-N"

        Call GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then GoTo SAI_Rotina

        ' EL restarts at 0 and is raised before each assignment, so the notice fills wwsNew(1)
        ' through wwsNew(20), and EL is 20 when Preenche_ListHelp(99) runs.
        EL = 0
        EL = EL + 1
        wwsNew(EL) = "Prezado Cliente,"
        EL = EL + 1
        wwsNew(EL) = ""
        EL = EL + 1
        wwsNew(EL) = "A Caixa Economica lançou o sistema de Cadastramento do PIS via recebimento de arquivo gerado pela Folha de Pagamento."
        EL = EL + 1
        wwsNew(EL) = "Infelizmente tivemos e estamos tendo os seguintes problemas:"
        EL = EL + 1
        wwsNew(EL) = ""
        EL = EL + 1
        wwsNew(EL) = "1 - O tipo de layout proposto é totalmente diferente dos padrões usados até então.  OK, fizemos a nova rotina."
        EL = EL + 1
        wwsNew(EL) = "2 - O padrão de informações (abreviaturas, etc) difere do proposto para o e-social, o qual, já fizemos as adaptações."
        EL = EL + 1
        wwsNew(EL) = "    OK, fizemos tabelas de-para"
        EL = EL + 1
        wwsNew(EL) = "3 - O arquivo de retorno NÃO indica com precisão os motivos dos erros.  As informações de retorno são vagas e pouco"
        EL = EL + 1
        wwsNew(EL) = "    ajuda na orientação."
        EL = EL + 1
        wwsNew(EL) = "4 - Algumas mensagens de retorno (Exemplo: 1235) que no manual informa ser <Campo Obrigatórios não Informado>"
        EL = EL + 1
        wwsNew(EL) = "    pode ser tambem:"
        EL = EL + 1
        wwsNew(EL) = "    a) O CEP do cadastro do Funcionário NÃO existe ou não esta compativel com a cidade do endereço"
        EL = EL + 1
        wwsNew(EL) = "    b) Funcionário já tem um PIS cadastrado"
        EL = EL + 1
        wwsNew(EL) = "    c) Funcionário já tem um NIS cadastrado (necessário para Bolsa Família entre outros programas)"
        EL = EL + 1
        wwsNew(EL) = "    d) Dados do Funcionário com divergencia com relação ao cadastro da Caixa (que cadastro?)"
        EL = EL + 1
        wwsNew(EL) = ""
        EL = EL + 1
        wwsNew(EL) = "Pedimos desculpas.  Estamos trabalhando muito para tentar decifrar e resolver tudo."
        EL = EL + 1
        wwsNew(EL) = ""
        EL = EL + 1
        wwsNew(EL) = "Por favor, informe ao nosso suporte sobre qualquer erro no retorno."
        Call Preenche_ListHelp(99)

        ' The cost-centre, branch and LT selection counters are reset to 0 before Frm400 is
        ' filled, so no earlier selection leaks into this option.
        ELselCC = 0
        ELselFilial = 0
        ELselLT = 0
        Call Preenche_Help_MENU()
        Call Preenche_Frm400()
        Frm400x.Show()
        Frm400x.Focus()

SAI_Rotina:
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    Private Sub Menu_Diversos_Desfazer_Click(sender As Object, e As EventArgs) Handles Menu_Diversos_Desfazer.Click
        ' This handler follows the same gate, fill, unload and show path as the DARF PIS option.
        Opcao = "DESFAZER"
        Timer2x = 1
        wwTimer2x = "DESFAZER Ocorrencias Eventuais"
        Timer3x = 1
        wwTimer3x = "9-4"

        Call GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then GoTo SAI_Rotina

        Call Preenche_Help_MENU()
        Call Preenche_Frm400()
        Call Unload_Menu_Principal()
        Frm400x.Show()
        Frm400x.Focus()

SAI_Rotina:
    End Sub

    Private Sub Menu_Eventuais_Transferencia_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Transferencia.Click

        ' The Timer3x pair is assigned twice with the same values, so the result equals a single
        ' assignment. Frm400x is shown without calling Unload_Menu_Principal.
        Opcao = "EVENTOS_TRANSFERENCIA"
        Timer3x = 1
        wwTimer3x = "2-X"
        Timer2x = 1
        wwTimer2x = "Transferencia Funcionário entre Empresas"
        Timer3x = 1
        wwTimer3x = "2-X"

        Call GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then GoTo SAI_Rotina

        Call Preenche_Help_MENU()
        Call Preenche_Frm400()
        Frm400x.Show()
        Frm400x.Focus()

SAI_Rotina:

    End Sub

End Class
