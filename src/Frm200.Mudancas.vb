' Runs the menu clicks for employee dependents, changes to employee data (harmful agent, bank
' account, cost center, life risk %, function, work location, hazard %) and two auxiliary tables
' (schedules, absence justifications). Most change handlers follow one pattern: set the shared
' Opcao code, set Timer3x/wwTimer3x, and call GrupoUsuario_Menu_Liberado, returning when that
' leaves ERRO = "E". Most then set up FrmFun5x labels and buttons and show it. They reset
' FrmRegSelx through FrmRegSel_Original, set FrmRegSel_Altera = 1, blank a fixed set of mParaForm
' slots, and call Preenche_FrmRegSel, Show and Configura_FrmRegSel in that order. All hand-off
' between these forms goes through shared variables rather than parameters.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Public Class Frm200
    Inherits System.Windows.Forms.Form
#Region "Dependentes, mudanças do funcionário e tabelas auxiliares"
    ''' <summary>
    ''' Opens employee selection in FrmFun1x so a dependent can be handled; unlike the change
    ''' handlers it calls no Ordem_Servico and calls Preenche_Help_MENU before the
    ''' GrupoUsuario_Menu_Liberado check.
    ''' </summary>
    Private Sub Menu_Cadastro_Dependentes_INCLUIR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_Cadastro_Dependentes_INCLUIR.Click
        Opcao = "CAD_DEP"
        Call Preenche_Help_MENU()
        ' Timer3x = 1 with a handler-specific wwTimer3x string is set immediately before every
        ' GrupoUsuario_Menu_Liberado call in this file, so the check always runs with the values
        ' of the current menu.
        Timer3x = 1
        wwTimer3x = "1-3-1"
        Call GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then Exit Sub

        ' The prompt text is written before the form is activated and shown, so it is already in
        ' place when the user first sees FrmFun1x; focus then goes to TxtRegistro.
        FrmFun1x.lblMotivo.Text = "Escolher FUNCIONÁRIO para Incluir/Alterar/Excluir um DEPENDENTE"
        FrmFun1x.Activate()
        FrmFun1x.Show()
        FrmFun1x.TxtRegistro.Focus()
    End Sub

    Private Sub Menu_Cadastro_Dependentes_Vacinacao_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_Cadastro_Dependentes_Vacinacao.Click
        ' This menu entry does no work of its own and only raises message "0999" through
        ' MSGBOX_ROTINA.
        Call MSGBOX_ROTINA("0999", "")
    End Sub

    ''' <summary>
    ''' Unlike the other change handlers, this one does not set up or show FrmFun5x and goes
    ''' straight to the FrmRegSelx selection flow.
    ''' </summary>
    Private Sub Menu_Cadastro_Funcionarios_Mudancas_AgenteNocivo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_Cadastro_Funcionarios_Mudancas_AgenteNocivo.Click
        Opcao = "CAD_FUN_ALT_AGENTENOCIVO"    '<=======
        Call Ordem_Servico()
        Timer3x = 1
        wwTimer3x = "1-2-4-8"
        Call GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then Exit Sub
        Call Preenche_Help_MENU()
        ' FrmRegSel_Original runs before the operation label is written, so the label set next is
        ' not overwritten by that reset.
        Call FrmRegSel_Original()
        FrmRegSelx.lblRegSel_Operacao.Text = "Seleção de Funcionários:  para ALTERAR AGENTE NOCIVO"
        FrmRegSel_Altera = 1
        ' Slots 201–205, 211–213 and 215–219 are blanked right before Preenche_FrmRegSel in every
        ' change handler here; slots 206–210 and 214 are not touched and keep whatever they held
        ' before.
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
        ' Configura_FrmRegSel is called only after the form has been shown and ListRegs focused,
        ' the same order every change handler uses.
        Call Configura_FrmRegSel()
    End Sub


    Private Sub Menu_Cadastro_Funcionarios_Mudancas_Banco_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Menu_Cadastro_Funcionarios_Mudancas_Banco.Click
        ' Bank account changes are handed entirely to
        ' Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_ContaBanco_124B_Click, with no Opcao
        ' or permission steps of its own here.
        Call Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_ContaBanco_124B_Click()
    End Sub


    Private Sub Menu_Cadastro_Funcionarios_Mudancas_CentroCusto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_Cadastro_Funcionarios_Mudancas_CentroCusto.Click
        Opcao = "CAD_FUN_ALT_CC"
        Call Ordem_Servico()
        Timer3x = 1
        wwTimer3x = "1-2-4-2"
        Call GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then Exit Sub

        ' FrmFun5x is set up and shown before the selection form, so both windows are open
        ' together; lblNova1.Text is set twice in this block and the later "Novo CENTRO DE CUSTO"
        ' is what remains.
        FrmFun5x.Text = "Lannelor:  Mudança de Centro de Custo de Funcionários"
        FrmFun5x.lblListREG.Text = "Funcionários para Mudança de Centro de Custo"
        FrmFun5x.lblNova1.Text = "Novo CENTRO DE CUSTO a ser gravado"
        FrmFun5x.lblData1.Visible = True
        FrmFun5x.lblData2.Visible = True
        FrmFun5x.cmdOutra_Data.Visible = True
        FrmFun5x.lblNova1.Visible = True
        FrmFun5x.lblNova1.Top = 170
        FrmFun5x.lblNova1.Text = "Novo CENTRO DE CUSTO"
        FrmFun5x.lblNova2.Visible = True
        ' The data list and its label are hidden, leaving only the "new value" labels and the
        ' cmdOutra button visible for choosing the value to record.
        FrmFun5x.lblListDados.Visible = False
        FrmFun5x.ListDados.Visible = False
        FrmFun5x.cmdOutra.Visible = True
        FrmFun5x.cmdOutra.Top = 183
        FrmFun5x.cmdOutra.Left = 420
        FrmFun5x.cmdOutra.Text = "&Escolher Outro Centro Custo"
        ' chkFun5a is hidden but still positioned at 185,215, so a later step that makes it
        ' visible finds it in that spot.
        FrmFun5x.chkFun5a.Visible = False
        FrmFun5x.chkFun5a.Top = 215
        FrmFun5x.chkFun5a.Left = 185
        FrmFun5x.chkFun5b.Visible = False
        FrmFun5x.Show()
        Call FrmRegSel_Original()
        FrmRegSelx.lblRegSel_Operacao.Text = "Seleção de Funcionários:  para ALTERAR CENTRO DE CUSTO"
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
        Call Preenche_FrmRegSel()
        FrmRegSelx.Show()
        FrmRegSelx.ListRegs.Focus()
        Call Configura_FrmRegSel()
    End Sub

    ''' <summary>
    ''' Here FrmRegSel_Original runs both before the FrmFun5x setup and again after it, before the
    ''' operation label is set.
    ''' </summary>
    Private Sub Menu_Cadastro_Funcionarios_Mudancas_RiscoVida_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_Cadastro_Funcionarios_Mudancas_RiscoVida.Click
        Opcao = "CAD_FUN_ALT_RISCOVIDA"    '<=======
        Call Ordem_Servico()
        Timer3x = 1
        wwTimer3x = "1-2-4-6"
        Call GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then Exit Sub
        Call Preenche_Help_MENU()
        Call FrmRegSel_Original()
        FrmFun5x.Text = "Lannelor:  Mudança do RISCO DE VIDA de Funcionários"
        FrmFun5x.lblNova1.Top = 170
        ' lblNova1.Text is assigned again a few lines below, so "Novo % do Risco de Vida" is the
        ' text that remains.
        FrmFun5x.lblNova1.Text = "Novo RISCO DE VIDA a ser gravado"
        FrmFun5x.lblListREG.Text = "Funcionários para Mudança do RISCO DE VIDA"
        FrmFun5x.lblData1.Visible = True
        FrmFun5x.lblData2.Visible = True
        FrmFun5x.cmdOutra_Data.Visible = True
        FrmFun5x.lblNova1.Visible = True
        FrmFun5x.lblNova1.Top = 170
        FrmFun5x.lblNova1.Text = "Novo % do Risco de Vida"
        FrmFun5x.lblNova2.Visible = True
        FrmFun5x.lblListDados.Visible = False
        FrmFun5x.ListDados.Visible = False
        FrmFun5x.cmdOutra.Visible = True
        FrmFun5x.cmdOutra.Top = 183
        ' cmdOutra sits further left (374) than in the cost-center and work-location handlers
        ' (420), matching the hazard-percentage handler, which uses the same position.
        FrmFun5x.cmdOutra.Left = 374
        FrmFun5x.cmdOutra.Text = "&Escolher Outro % de Risco de Vida"
        FrmFun5x.chkFun5a.Visible = False
        FrmFun5x.chkFun5a.Top = 215
        FrmFun5x.chkFun5a.Left = 185
        FrmFun5x.chkFun5b.Visible = False
        FrmFun5x.Show()
        Call FrmRegSel_Original()
        FrmRegSelx.lblRegSel_Operacao.Text = "Seleção de Funcionários:  para ALTERAR RISCO DE VIDA"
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
        Call Preenche_FrmRegSel()
        FrmRegSelx.Show()
        FrmRegSelx.ListRegs.Focus()
        Call Configura_FrmRegSel()
    End Sub


    Private Sub Menu_Cadastro_Funcionarios_Mudancas_Funcoes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_Cadastro_Funcionarios_Mudancas_Funcoes.Click
        Opcao = "CAD_FUN_ALT_FUNCAO"
        Call Ordem_Servico()
        Timer3x = 1
        wwTimer3x = "1-2-4-1"
        Call GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then Exit Sub
        ' Timer2x/wwTimer2x are set only in this handler; the other change handlers leave whatever
        ' values these variables already hold.
        Timer2x = 1
        wwTimer2x = "Mudança de Função"      '<=== Não Tirar - Vai Gravar rel. Errados
        Call Preenche_Help_MENU()
        ' FrmFun1x only gets its prompt text here and is not shown by this handler.
        FrmFun1x.lblMotivo.Text = "Escolher FUNCIONÁRIO(S) para Mudança de FUNÇÕES"
        FrmFun5x.Text = "Lannelor:  Mudança de Função de Funcionários"
        FrmFun5x.lblListREG.Text = "Funcionários para Mudança de Função"
        FrmFun5x.lblData1.Visible = True
        FrmFun5x.lblData2.Visible = True
        FrmFun5x.cmdOutra_Data.Visible = True
        FrmFun5x.lblNova1.Visible = True
        FrmFun5x.lblNova1.Top = 170
        FrmFun5x.lblNova1.Text = "Nova Função"
        FrmFun5x.lblNova2.Visible = True
        FrmFun5x.lblListDados.Visible = False
        FrmFun5x.ListDados.Visible = False
        FrmFun5x.cmdOutra.Visible = True
        ' cmdOutra is aligned to lblNova2's current Top instead of a fixed number as in the other
        ' handlers, so it follows lblNova2 wherever that label is placed.
        FrmFun5x.cmdOutra.Top = FrmFun5x.lblNova2.Top
        FrmFun5x.cmdOutra.Left = 520
        FrmFun5x.cmdOutra.Text = "&Escolher Outra Função"
        FrmFun5x.chkFun5a.Visible = False
        FrmFun5x.chkFun5a.Top = 215
        FrmFun5x.chkFun5a.Left = 185
        FrmFun5x.chkFun5b.Visible = False
        FrmFun5x.Show()
        Call FrmRegSel_Original()
        FrmRegSelx.lblRegSel_Operacao.Text = "Seleção de Funcionários:  para ALTERAR FUNÇÃO"
        FrmRegSel_Altera = 1 '<=========
        mParaForm(201) = ""
        mParaForm(202) = ""
        mParaForm(203) = ""
        mParaForm(204) = ""
        mParaForm(205) = ""
        mParaForm(211) = ""
        mParaForm(212) = ""
        mParaForm(213) = ""
        mParaForm(215) = ""         '  NOVO
        mParaForm(216) = ""
        mParaForm(217) = ""
        mParaForm(218) = ""
        mParaForm(219) = ""
        ' FrmRegSel_Altera already holds 1 from the assignment above; this one sets the same value
        ' again before Preenche_FrmRegSel.
        FrmRegSel_Altera = 1
        Call Preenche_FrmRegSel()
        FrmRegSelx.Show()
        FrmRegSelx.ListRegs.Focus()
        Call Configura_FrmRegSel()
    End Sub
    Private Sub Menu_Cadastro_Funcionarios_Mudancas_LocalTrabalho_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_Cadastro_Funcionarios_Mudancas_LocalTrabalho.Click
        ' Work-location changes depend on entry 3 of the parameter table: Leitura_TabParaT(3)
        ' fills mPara1(3), and anything other than "S" shows message "1221" and leaves.
        Call Leitura_TabParaT(3)
        If mPara1(3) <> "S" Then
            Call MSGBOX_ROTINA("1221", "")
            ' This early exit happens before Opcao is assigned, so Opcao keeps the value from the
            ' previous menu action.
            Exit Sub
        End If
        Opcao = "CAD_FUN_ALT_LT"    '<=======
        Call Ordem_Servico()
        Timer3x = 1
        wwTimer3x = "1-2-4-3"
        Call GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then Exit Sub
        Call Preenche_Help_MENU()
        FrmFun1x.lblMotivo.Text = "Escolher FUNCIONÁRIO(S) para Mudança de LOCAL DE TRABALHO"
        FrmFun5x.Text = "Lannelor:  Mudança de LOCAL DE TRABALHO de Funcionários"
        FrmFun5x.lblListREG.Text = "Funcionários para Mudança de Local de Trabalho"
        FrmFun5x.lblData1.Visible = True
        FrmFun5x.lblData2.Visible = True
        FrmFun5x.cmdOutra_Data.Visible = True
        FrmFun5x.lblNova1.Visible = True
        FrmFun5x.lblNova1.Top = 170
        FrmFun5x.lblNova1.Text = "Novo Local de Trabalho"
        FrmFun5x.lblNova2.Visible = True
        FrmFun5x.lblListDados.Visible = False
        FrmFun5x.ListDados.Visible = False
        FrmFun5x.cmdOutra.Visible = True
        ' cmdOutra Top is 186 here, against 183 in the cost-center, life-risk and hazard handlers.
        FrmFun5x.cmdOutra.Top = 186
        FrmFun5x.cmdOutra.Left = 420
        FrmFun5x.cmdOutra.Text = "&Escolher Outro Local de Trabalho"
        FrmFun5x.chkFun5a.Visible = False
        FrmFun5x.chkFun5a.Top = 215
        FrmFun5x.chkFun5a.Left = 185
        FrmFun5x.chkFun5b.Visible = False
        FrmFun5x.Show()
        Call FrmRegSel_Original()
        FrmRegSelx.lblRegSel_Operacao.Text = "Seleção de Funcionários:  para ALTERAR LOCAL DE TRABALHO"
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

        Call Preenche_FrmRegSel()
        FrmRegSelx.Show()
        FrmRegSelx.ListRegs.Focus()
        Call Configura_FrmRegSel()
    End Sub

    Private Sub Menu_Cadastro_TabAuxiliares_Horarios_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_Cadastro_TabAuxiliares_Horarios.Click
        ' Schedule registration is delegated whole to EvitaDUP_Menu_Cad_Horario, with no Opcao or
        ' permission steps in this handler.
        Call EvitaDUP_Menu_Cad_Horario()
    End Sub
    ''' <summary>
    ''' Opens the generic table form FrmTABTABx for absence justifications; Ordem_Servico is not
    ''' called on this path.
    ''' </summary>
    Private Sub Menu_Cadastro_TabAuxiliares_Justificativas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_Cadastro_TabAuxiliares_Justificativas.Click
        Opcao = "CAD_JUSTIFICA"
        Timer3x = 1
        wwTimer3x = "1-7-J"
        Call GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then Exit Sub
        Call Preenche_Help_MENU()
        ' mParaTAB(1) and TabTab are set before FrmTABTABx is shown, so the form is configured for
        ' table 10 with mParaTAB(1) = 0 by the time it appears.
        mParaTAB(1) = 0
        TabTab = 10
        ' The extra label and button are hidden for this table; any other code that shows
        ' FrmTABTABx is left to set them as it needs.
        FrmTABTABx.lblExtra.Visible = False
        FrmTABTABx.cmdExtra.Visible = False

        FrmTABTABx.Text = "Lannelor:  Justificativas de Faltas"
        FrmTABTABx.cmdMostrar.Text = "&Mostrar as  JUSTIFICATIVAS  já cadastradas"
        FrmTABTABx.cmdMostrar.Visible = True
        FrmTABTABx.LBLTabela.Text = "JUSTICATIVAS já Cadastradas"
        ' The first column caption is left blank, so only the description column is labelled.
        FrmTABTABx.LBLTAB1.Text = ""
        FrmTABTABx.LBLTAB2.Text = "Descricão da Justificativa"
        ' The form is activated and shown, then given focus, the same sequence as for FrmFun1x in
        ' the dependents handler.
        FrmTABTABx.Activate()
        FrmTABTABx.Show()
        FrmTABTABx.Focus()
    End Sub

    Private Sub Menu_Cadastro_Funcionarios_Mudancas_Periculosidade_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_Cadastro_Funcionarios_Mudancas_Periculosidade.Click
        Opcao = "CAD_FUN_ALT_PER"          '<=======
        Timer3x = 1
        wwTimer3x = "1-2-4-4"
        Call GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then Exit Sub
        ' Unlike the other change handlers, Ordem_Servico runs after the permission check here, so
        ' a call that ends with ERRO = "E" never reaches it.
        Call Ordem_Servico()
        Call Preenche_Help_MENU()
        FrmFun5x.Text = "Lannelor:  Mudança de PERICULOSIDADE de Funcionários"
        FrmFun5x.lblListREG.Text = "Funcionários para Mudança de Periculosidade"
        FrmFun5x.lblData1.Visible = True
        FrmFun5x.lblData2.Visible = True
        FrmFun5x.cmdOutra_Data.Visible = True
        FrmFun5x.lblNova1.Visible = True
        FrmFun5x.lblNova1.Top = 170
        FrmFun5x.lblNova1.Text = "Novo % de Periculosidade"
        FrmFun5x.lblNova2.Visible = True
        FrmFun5x.lblListDados.Visible = False
        FrmFun5x.ListDados.Visible = False
        FrmFun5x.cmdOutra.Visible = True
        FrmFun5x.cmdOutra.Top = 183
        ' Shares the cmdOutra position 374,183 with the life-risk handler, since both buttons
        ' carry the longer "% de ..." captions.
        FrmFun5x.cmdOutra.Left = 374
        FrmFun5x.cmdOutra.Text = "&Escolher Outro % de Periculosidade"
        FrmFun5x.chkFun5a.Visible = False
        FrmFun5x.chkFun5a.Top = 215
        FrmFun5x.chkFun5a.Left = 185
        FrmFun5x.chkFun5b.Visible = False
        FrmFun5x.Show()
        Call FrmRegSel_Original()
        FrmRegSelx.lblRegSel_Operacao.Text = "Seleção de Funcionários:  para ALTERAR PERICULOSIDADE"
        ' The steps from here to the end repeat the shared selection setup: a FrmRegSelx reset,
        ' the edit flag set to 1, the mParaForm slots blanked, then fill, show and configure in
        ' that order.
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
        Call Preenche_FrmRegSel()
        FrmRegSelx.Show()
        FrmRegSelx.ListRegs.Focus()
        Call Configura_FrmRegSel()
    End Sub

#End Region
End Class
