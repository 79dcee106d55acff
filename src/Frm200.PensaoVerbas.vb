' Menu handlers on the main form lead the user into payroll maintenance screens: salary-band and
' insalubrity changes, alimony entries and their formulas, the verba table, the vacation notice
' and choosing another company. Most handlers first set the shared Opcao string and the
' Timer2x/Timer3x values, then call GrupoUsuario_Menu_Liberado and stop if ERRO is "E". They then
' prepare and show a selection form (FrmRegSelx, FrmFun1x, FrmVerba0x or FrmListx), which acts
' later according to the Opcao left behind. Filters reach FrmRegSelx through the shared mParaForm
' array, which is set before Preenche_FrmRegSel runs. cmdProv instead scans every employee, writes
' tabmov rows for those with repeated data1i dates, and then ends the program.
Imports System.Security.Cryptography
Imports System.Data.OleDb

Partial Public Class Frm200
    Inherits System.Windows.Forms.Form

    '  Alterar Faixas Salariais
    Private Sub Menu_Cadastro_Funcionarios_Mudancas_FaixaSalarial_Click_1(sender As Object, e As EventArgs) Handles Menu_Cadastro_Funcionarios_Mudancas_FaixaSalarial.Click
        ' Opcao is assigned before the permission check, so it keeps this value even when the
        ' handler returns early on ERRO = "E".
        Opcao = "CAD_FUN_ALT_FAIXASAL"
        Timer3x = 1 : wwTimer3x = "1-2-4-7"
        GrupoUsuario_Menu_Liberado() : If ERRO = "E" Then Exit Sub
        Ordem_Servico()
        Preenche_Help_MENU()
        ' The caption is written after FrmRegSel_Original has run, so this handler's text is the
        ' one that is shown.
        FrmRegSel_Original()
        FrmRegSelx.lblRegSel_Operacao.Text = "Seleção de Funcionários:  para ALTERAR FAIXAS SALARIAIS"
        FrmRegSel_Altera = 1
        ' Slots 201-205 and 211-219, except 214, are blanked so that filters left by an earlier
        ' selection do not carry into this one. The vacation-notice handler presets 202 and 211
        ' instead.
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
        ' Preenche_FrmRegSel runs only after the mParaForm slots are set, and Configura_FrmRegSel
        ' runs only after the form has been shown and focused.
        Preenche_FrmRegSel()
        FrmRegSelx.Show()
        FrmRegSelx.ListRegs.Focus()
        Configura_FrmRegSel()
    End Sub

    '  Mudanças de Código de Insalubridade de um Grupo de Funcionários
    Private Sub Menu_Cadastro_Funcionarios_Mudancas_Insalubridade_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Funcionarios_Mudancas_Insalubridade.Click
        Opcao = "CAD_FUN_ALT_INS"
        ' Unlike the salary-band handler, this one calls Ordem_Servico before the permission
        ' check.
        Ordem_Servico()
        ' 020708
        Timer3x = 1 : wwTimer3x = "1-2-4-5"
        GrupoUsuario_Menu_Liberado() : If ERRO = "E" Then Exit Sub
        Preenche_Help_MENU()
        ' FrmFun5x is reshaped in code for this change. The date controls and the other-percentage
        ' button are shown and placed, while the data list and both check boxes are hidden.
        ' FrmRegSelx is then opened on top of it.
        FrmFun5x.Text = "Lannelor:  Mudança de INSALUBRIDADE de Funcionários"
        FrmFun5x.lblListREG.Text = "Funcionários para Mudança de Insalubridade"
        FrmFun5x.lblData1.Visible = True
        FrmFun5x.lblData2.Visible = True
        FrmFun5x.cmdOutra_Data.Visible = True
        FrmFun5x.lblNova1.Visible = True
        FrmFun5x.lblNova1.Top = 170
        FrmFun5x.lblNova1.Text = "Novo % de Insalubridade"
        FrmFun5x.lblNova2.Visible = True
        FrmFun5x.lblListDados.Visible = False
        FrmFun5x.ListDados.Visible = False
        FrmFun5x.cmdOutra.Visible = True
        FrmFun5x.cmdOutra.Top = 183
        FrmFun5x.cmdOutra.Left = 374
        FrmFun5x.cmdOutra.Text = "&Escolher Outro % de Insalubridade"
        FrmFun5x.chkFun5a.Visible = False
        FrmFun5x.chkFun5a.Top = 215
        FrmFun5x.chkFun5a.Left = 185
        FrmFun5x.chkFun5b.Visible = False
        FrmFun5x.Show()
        '
        FrmRegSel_Original()
        FrmRegSelx.lblRegSel_Operacao.Text = "Seleção de Funcionários:  para ALTERAR INSALUBRIDADE"
        '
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
    End Sub

    '  Incluindo Pensão Alimenticia e sua Formula
    Private Sub Menu_Cadastro_Pensao_Incluir_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Pensao_Incluir.Click
        '
        Timer3x = 1 : wwTimer3x = "1-4-1"
        GrupoUsuario_Menu_Liberado() : If ERRO = "E" Then Exit Sub
        '
        FrmPensaox.ListRelacionamento.Items.Clear()
        ' The list is cleared and rebuilt on every call, so repeated clicks never duplicate
        ' entries. Only item 0, "03 - Conjugue", starts checked.
        FrmPensaox.ListRelacionamento.Items.Add("03 - Conjugue")
        FrmPensaox.ListRelacionamento.Items.Add("04 - Filho(a)")
        FrmPensaox.ListRelacionamento.Items.Add("06 - Enteado(a)")
        FrmPensaox.ListRelacionamento.Items.Add("08 - Pai/Mãe")
        FrmPensaox.ListRelacionamento.Items.Add("10 - Agregado")
        FrmPensaox.ListRelacionamento.SetItemChecked(0, True)
        '
        Preenche_FrmPensao_ListFormula(-1, -1)
        ' If filling the formula list sets ERRO, nothing is unloaded or shown.
        If ERRO = "E" Then Exit Sub
        Opcao = "CAD_PEN_INC"
        Timer3x = 1 : wwTimer3x = "1-4-1"
        Timer2x = 1 : wwTimer2x = "INCLUINDO"
        ' The main menu is unloaded before FrmFun1x is shown, and lblMotivo tells the user that
        ' this selection is for inclusion.
        Unload_Menu_Principal()
        Preenche_Help_MENU()
        BotaoVOLTAR = "FRM200"
        FrmPensaox.ListFormula.Enabled = True
        FrmFun1x.Show()
        FrmFun1x.Visible = True
        FrmPensaox.cmdHELP.Visible = True
        FrmFun1x.lblMotivo.Text = "Escolher FUNCIONÁRIO(S) para INCLUSÃO DE PENSIONISTA"
        FrmFun1x.TxtRegistro.Focus()
    End Sub

    '  Alterando Pensão Alimentícia (excluir pensionista e/ou mudar código de Grau de Parentesco)
    Private Sub Menu_Cadastro_Pensao_Alterar_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Pensao_Alterar.Click
        Acesso_TabCAD = 0
        Timer1x = 0
        '  031108
        Timer2x = 1 : wwTimer2x = "ALTERANDO"
        Timer3x = 1 : wwTimer3x = "1-4-2"
        GrupoUsuario_Menu_Liberado() : If ERRO = "E" Then Exit Sub
        Preenche_Help_MENU()
        '
        FrmPensaox.ListRelacionamento.Items.Clear()
        FrmPensaox.ListRelacionamento.Items.Add("03 - Conjugue")
        FrmPensaox.ListRelacionamento.Items.Add("04 - Filho(a)")
        FrmPensaox.ListRelacionamento.Items.Add("06 - Enteado(a)")
        FrmPensaox.ListRelacionamento.Items.Add("08 - Pai/Mãe")
        FrmPensaox.ListRelacionamento.Items.Add("10 - Agregado")
        FrmPensaox.ListRelacionamento.SetItemChecked(0, True)
        '
        Leitura_TabPensao("ATIVA")
        If xTabPensao.Rows.Count = 0 Then
            MSGBOX_ROTINA("6050", "NÃO TEM COMO ALTERAR PENSIONISTA")
        Else
            If ERRO = "E" Then Exit Sub
            If xTabPensao.Rows.Count = 0 Then
                MSGBOX_ROTINA("6051", "")
            End If
            If ERRO = "E" Then Exit Sub
            Opcao = "CAD_PEN_ALT"
            Timer3x = 1 : wwTimer3x = "1-4-2"
            ' From here the flow matches inclusion, except that it runs only when the table has
            ' rows and it does not unload the main menu.
            Preenche_FrmPensao_ListFormula(-1, -1)
            FrmFun1x.Show()
            FrmFun1x.Visible = True
            FrmFun1x.lblMotivo.Text = "Escolher FUNCIONÁRIO para ALTERAÇÃO DE PENSIONISTA"
            FrmFun1x.TxtRegistro.Focus()
        End If
    End Sub

    '  Alterando a Fórmula de Cálculo de uma pensão alimentícia
    Private Sub Menu_Cadastro_Pensao_Alterando_Formula_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Pensao_Alterando_Formula.Click
        Timer3x = 1 : wwTimer3x = "1-4-3"
        GrupoUsuario_Menu_Liberado() : If ERRO = "E" Then Exit Sub
        ' The second argument is 0 here, whereas the other alimony handlers pass -1, -1.
        Preenche_FrmPensao_ListFormula(-1, 0)
        If ERRO = "E" Then Exit Sub
        Timer3x = 1 : wwTimer3x = "1-4-3"
        Opcao = "CAD_PEN_ALT_FORMULA"
        Preenche_Help_MENU()
        Show_FrmFUN1()
        FrmFun1x.lblMotivo.Text = "Escolher FUNCIONÁRIO(S) p/ALTERAR a FÓRMULA de Cálculo da Pensão"
        FrmFun1x.TxtRegistro.Focus()
    End Sub

    '  Cancelando Pensões Alimentícias
    Private Sub Menu_Cadastro_Pensao_Cancelando_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Pensao_Cancelando.Click
        Opcao = "CAD_PEN_CANCELA"
        Timer3x = 1 : wwTimer3x = "1-4-4"
        GrupoUsuario_Menu_Liberado() : If ERRO = "E" Then Exit Sub
        Preenche_Help_MENU()
        Preenche_FrmPensao_ListFormula(-1, -1)
        If ERRO = "E" Then Exit Sub
        FrmPensaox.Text = "Lannelor: Cancelando uma Pensão Alimentícia"
        ' VB names are case-insensitive, so SHOW_FrmFUN1 is the same routine as Show_FrmFUN1 in
        ' the formula handler.
        SHOW_FrmFUN1()
        FrmFun1x.lblMotivo.Text = "Escolher FUNCIONÁRIO(S) para CANCELAR UMA PENSÃO"
        FrmFun1x.TxtRegistro.Focus()
    End Sub

    '  Mostrar Fórmulas Cadastradas
    Private Sub Menu_Cadastro_Pensao_Formulas_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Pensao_Formulas.Click
        ' All the work, including any permission check, happens inside this routine.
        Rotina_Menu_Frm200_Cadastro_Pensao_Formulas_146()
    End Sub

    '   TABELA DE VERBAS CADASTRAMENTO/ALTERACAO
    Private Sub Menu_Cadastro_Verbas_Cadastramento_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Verbas_Cadastramento.Click
        Opcao = "CAD_VERBA"
        ' ELop is reset to 0 here; cmdEmpresas increments it before storing into Opcao1(ELop).
        ELop = 0
        Timer2x = 1 : wwTimer2x = "INCLUIR/ALTERAR"
        Timer3x = 1 : wwTimer3x = "1-6-1"
        GrupoUsuario_Menu_Liberado()
        FrmVerbax.lblPercentual.Text = "Percentual"
        ' ERRO is checked only after the percentage label is set, so that label changes even when
        ' access is denied.
        If ERRO = "E" Then Exit Sub
        ' mVerbas is loaded only while its first slot is blank. The second check around
        ' Preenche_Help_MENU reloads only if the first load left it blank.
        If RTrim(mVerbas(1)) = "" Then
            Preenche_Matriz_TabVERBA()
        End If
        Preenche_Help_MENU()
        If RTrim(mVerbas(1)) = "" Then
            Preenche_Matriz_TabVERBA()
        End If
        Unload_Menu_Principal()
        ' In VB string comparison Nothing equals an empty string, so a blank mPara1(7) hides the
        ' accounts group just as "*" or "N" do.
        If RTrim(mPara1(7)) = "*" Or RTrim(mPara1(7)) = "N" Or RTrim(mPara1(7)) = Nothing Then
            FrmVerbax.gbContas.Visible = False
        Else
            FrmVerbax.gbContas.Visible = True
        End If
        FrmVerbax.Text = "Lannelor:  Cadastro de Verbas - CADASTRAMENTO"
        ' Registration shows Gravar and hides Desativa. The deactivate and reactivate handlers
        ' here do not set these buttons.
        FrmVerbax.cmdGravar.Visible = True
        FrmVerbax.cmdDesativa.Visible = False
        FrmVerba0x.Show()
        FrmVerba0x.TxtVerba.Focus()
        FrmVerba0x.cmdLivre.Visible = True
    End Sub

    '   TABELA DE VERBAS - CADASTRAR INFORMACAO COMPLEMENTAR DE UMA VERBA
    Private Sub Menu_Cadastro_Verbas_Complemento_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Verbas_Complemento.Click
        Rotina_Menu_Frm200_Cadastro_Verbas_Complemento()
    End Sub

    '   TABELA DE VERBAS DESATIVANDO
    Private Sub Menu_Cadastro_Verbas_Desativando_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Verbas_Desativando.Click
        Opcao = "VERBA_DESATIVAR"
        Timer2x = 1 : wwTimer2x = "DESATIVANDO"
        Timer3x = 1 : wwTimer3x = "1-6-2"
        GrupoUsuario_Menu_Liberado() : If ERRO = "E" Then Exit Sub
        Preenche_Help_MENU()
        Unload_Menu_Principal()
        FrmVerbax.Text = "Lannelor:  Cadastro de Verbas - DESATIVANDO"
        FrmVerba0x.Show()
        ' cmdLivre is hidden here and is shown only by the registration handler.
        FrmVerba0x.cmdLivre.Visible = False
        FrmVerba0x.TxtVerba.Focus()
    End Sub

    '   TABELA DE VERBAS REATIVANDO
    Private Sub Menu_Cadastro_Verbas_Reativando_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Verbas_Reativando.Click
        Opcao = "VERBA_REATIVAR"
        Timer2x = 1 : wwTimer2x = "REATIVANDO"
        Timer3x = 1 : wwTimer3x = "1-6-3"
        GrupoUsuario_Menu_Liberado() : If ERRO = "E" Then Exit Sub
        Preenche_Help_MENU()
        Unload_Menu_Principal()
        FrmVerbax.Text = "Lannelor:  Cadastro de Verbas - REATIVANDO"
        FrmVerba0x.Show()
        FrmVerba0x.cmdLivre.Visible = False
        FrmVerba0x.TxtVerba.Focus()
    End Sub

    '   EMISSÃO DO AVISO DE FÉRIAS
    Private Sub Menu_Eventuais_FERIAS_AVISO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_Eventuais_FERIAS_AVISO.Click
        Opcao = "FERIAS_AVISO"
        Timer2x = 1 : wwTimer2x = "Aviso de Férias"
        Timer3x = 1 : wwTimer3x = "2-1-2"
        GrupoUsuario_Menu_Liberado() : If ERRO = "E" Then Exit Sub
        If ERRO = "E" Then Exit Sub
        Preenche_Help_MENU()
        ' Here FrmRegSelx is shown before FrmRegSel_Original and the filters run, whereas the
        ' other selection handlers show it after Preenche_FrmRegSel.
        FrmRegSelx.Show()

        FrmRegSel_Original()
        FrmRegSelx.lblRegSel_Operacao.Text = "Seleção de Funcionários:  para AVISO DE FÉRIAS"
        Frm400x.Text = "Lannelor:  EMISSÃO do AVISO de FÉRIAS"
        FrmRegSel_Altera = 1
        mParaForm(201) = ""
        ' Slots 202 and 211 are preset rather than blanked, and Preenche_FrmRegSel reads them
        ' below.
        mParaForm(202) = "1"
        mParaForm(203) = ""
        mParaForm(204) = ""
        mParaForm(205) = ""
        mParaForm(211) = "9"
        mParaForm(212) = ""
        mParaForm(213) = ""
        mParaForm(215) = ""
        mParaForm(216) = ""
        mParaForm(217) = ""
        mParaForm(218) = ""
        mParaForm(219) = ""
        With FrmRegSelx
            ' The selection starts with active employees only, the vacation filter on, and the
            ' FolhaUSU_DataI/DataF dates shown as its range.
            .chkSit_Ativo.Checked = True
            .chkSit_Demitidos.Checked = False
            .chkSit_AvisoP.Checked = False
            .chkSele_Ferias.Checked = True
            .lblSele_Ferias1.Text = FolhaUSU_DataI_Barras
            .lblSele_Ferias2.Text = FolhaUSU_DataF_Barras
        End With
        Call Preenche_FrmRegSel()
        FrmRegSelx.ListRegs.Focus()
        Call Configura_FrmRegSel()
    End Sub

    Private Sub cmdEmpresas_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEmpresas.Click
        ' "Outra Empresa": the client's companies in FrmList; the one chosen opens (Load_Outra_Empresa),
        ' whatever Opcao the step before left (a month button's FOLHA_ATIVA, 1-1-3's FOLHA_TEMPO).
        Opcao = "OUTRA_EMPRESA"
        ' These mParaForm slots are filled before LOAD_FrmLIST runs, and the chosen company is
        ' handled later under Opcao "OUTRA_EMPRESA".
        mParaForm(1) = "CENTRO"
        mParaForm(2) = "*"
        mParaForm(3) = "120"
        mParaForm(4) = "300"
        mParaForm(11) = "Lannelor - Outra Empresa"
        mParaForm(12) = "Escolha a Empresa"
        mParaForm(20) = "EMPRESAS"
        mParaForm(41) = "LISTSELE"
        mParaForm(80) = "1"
        mParaForm(82) = "0"
        mParaForm(83) = "0"
        ' ELop is increased before the store, so each click writes one slot further into Opcao1
        ' until the registration handler resets ELop.
        ELop = ELop + 1 : Opcao1(ELop) = "OUTRA_EMPRESA"
        Call LOAD_FrmLIST()
        FrmListx.Show()
        FrmListx.Focus()
    End Sub

    Private Sub cmdProv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProv.Click
        ' Every tabcad row is read into xTabCAD in registro order, and the loop below visits each
        ' one.
        SQLTEXTO = "Select * FROM tabcad  ORDER BY registro"
        Leitura_TABCAD()
        ' The bar is prepared with Count - 1 and then advanced once per employee by Pbar1_Rotina.
        Pbar1_Prepara(xTabCAD.Rows.Count - 1)
        Dim j As Short = 0
        For z = 0 To xTabCAD.Rows.Count - 1
            xRow_CAD = xTabCAD.Rows(z)
            Pbar1_Rotina()
            ' For the current registro, xTabREG receives the rows this call returns, and each
            ' row's data1i is compared below.
            Leitura_TabREG(xRow_CAD("registro"), 21, 0, "", "", "", "", "", "", "", "", "", "data1i")
            w1s = ""
            j = 0
            ' j counts rows whose data1i equals that of the row just before. Dates A, A, B, B, B
            ' give j = 3. Only neighbouring rows are compared, and with fewer than two rows j
            ' stays 0.
            If xTabREG.Rows.Count > 1 Then
                For z1 = 0 To xTabREG.Rows.Count - 1
                    xRow_REG = xTabREG.Rows(z1)
                    If w1s = xRow_REG("data1i") Then
                        j = j + 1
                    End If
                    w1s = xRow_REG("data1i")
                Next
            End If
            ' Employees with no repeated date get no new row.
            If j > 0 Then
                ' Only the first row returned for folha 202403 and verba 132 is used.
                Leitura_TABMOV(0, 0, xRow_CAD("registro"), 202403, 202403, 132, "N", 0, "", -1, "")
                ' AndAlso skips reading Rows(0) when the table is empty, and the qtd test keeps
                ' the division below from dividing by zero.
                If xTabMOV.Rows.Count > 0 AndAlso xTabMOV.Rows(0)("qtd") <> 0 Then
                    xRow_MOV = xTabMOV.Rows(0)
                    ' The unit value is scaled by j and truncated by Int. For valor 300, qtd 30
                    ' and j 2, w1 = Int(300 / 30 * 2) = 20.
                    w1 = Int(xRow_MOV("valor") / xRow_MOV("qtd") * j)
                    ' Str puts a leading space before non-negative numbers, so Str(202404) yields
                    ' " 202404", and that is the text inserted.
                    wws(1) = Str(Empresa_Codigo)
                    wws(2) = Str(xRow_CAD("registro"))
                    wws(3) = Str(202404)
                    wws(4) = Str(67)
                    wws(5) = "N"
                    wws(55) = "1"
                    wws(6) = "0"
                    wws(8) = Str(w1)
                    wws(7) = Str(j)
                    wws(9) = "33000"
                    wws(10) = "M"
                    wws(11) = Str(1)
                    ' Every value is quoted, and the order matches the columns: qtd receives j,
                    ' valor receives w1, folhaseq receives wws(55), and situacao is always "A".
                    SQLTEXTO = "INSERT INTO tabmov (empresa, situacao, registro, folha, verba, folhatipo, folhaseq, complemento, qtd, valor, " +
                               "lote, origem, usuario) VALUES ('"
                    SQLTEXTO = SQLTEXTO +
                               wws(1) + "','" + "A" + "','" +
                               wws(2) + "','" +
                               wws(3) + "','" +
                               wws(4) + "','" +
                               wws(5) + "','" +
                               wws(55) + "','" +
                               wws(6) + "','" +
                               wws(7) + "','" +
                               wws(8) + "','" +
                               wws(9) + "','" +
                               wws(10) + "','" +
                               wws(11) + "')"
                    ' Each employee with a repeated date and a usable verba 132 row causes one
                    ' INSERT here. After the loop, End stops the whole program.
                    Gravacao_BANCODADOS(SQLTEXTO, "tabmov", "FOLHAnnn")
                End If
            End If
        Next
        End
    End Sub
End Class
