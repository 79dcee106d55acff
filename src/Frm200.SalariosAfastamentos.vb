' Menu click handlers for the payroll main form: vacation calculation and entry, switching or
' opening the payroll period, salary changes (single, by value, by record, by group, listing) and
' employee leave entry, return, cancellation and listing. Most handlers run the same sequence: put
' an operation code in the global Opcao, set Timer3x to 1 and a menu path in wwTimer3x, call
' GrupoUsuario_Menu_Liberado and stop if ERRO is left as "E", call Preenche_Help_MENU, read a
' lookup table, then prepare and show a selection form. Data reaches the next form only through
' shared globals (Opcao, mParaForm, wwsNew, mselREG with its count ELselREG, Resposta,
' BotaoVOLTAR) and through labels and controls set directly on the persistent form instances
' FrmRegSelx, FrmFun1x, FrmFun6x, Frm400x, FrmAfastax and FrmListx. Each handler sets these before
' calling Show. A few entries do nothing here and only call a Rotina_ routine or show a message.
Partial Public Class Frm200
    Inherits System.Windows.Forms.Form

    Private Sub Menu_Eventuais_Ferias_CALCULO_Click(sender As System.Object, e As System.EventArgs) Handles Menu_Eventuais_FERIAS_CALCULO.Click

        ' Opcao is the shared operation code that the selection form and later routines receive;
        ' each handler in this class sets its own value first.
        Opcao = "FERIAS_CALCULO"

        Timer3x = 1
        wwTimer3x = "2-1-4"
        ' The handler does not check permission itself; it only looks at ERRO after this call and
        ' leaves when it is "E", before any form is touched.
        GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then
            Exit Sub
        End If

        Preenche_Help_MENU()

        ' The verbas matrix is loaded only when its first slot is blank after trimming, so a
        ' session fills it once and later clicks reuse it.
        If RTrim(mVerbas(1)) = "" Then        'verifica se já carregou as verbas
            Preenche_Matriz_TabVERBA()             'preenche matriz de verbas e HELP C
        End If

        ' Memo is set to 1 only in this handler, before the selection form opens.
        Memo = 1
        FrmRegSelx.Show()
        FrmRegSel_Original()                                        'Carrega HELPS
        FrmRegSelx.lblRegSel_Operacao.Text = "Seleção de Funcionários:  para CALCULO DAS FÉRIAS"
        FrmRegSel_Altera = 1

        ' Filter slots 201-205 of mParaForm go to the selection form; only slot 202 is given a
        ' value ("1"), and the others are left blank.
        mParaForm(201) = ""  'LOCALIDADE
        mParaForm(202) = "1"  'CENTRO CUSTO
        mParaForm(203) = ""  'CARGO
        mParaForm(204) = ""  'SITUACAO
        mParaForm(205) = ""  'REGIME SALARIAL

        ' Option slots 211-219 are all set to "9"; slot 214 is not assigned here.
        mParaForm(211) = "9"   'Faz Ficha
        mParaForm(212) = "9"   'Gera Arquivo
        mParaForm(213) = "9"   'Folha Exercicio
        mParaForm(215) = "9"   'Mostra no docto
        mParaForm(216) = "9"   'Acerto de Afastamento
        mParaForm(217) = "9"   'Só Com Afastamento
        mParaForm(218) = "9"   'Só Com Aviso Prévio
        mParaForm(219) = "9"   'Só Com Função Gratificada

        mParaForm(211) = "9"   'Faz Ficha
        mParaForm(212) = "9"   'Gera Arquivo
        mParaForm(213) = "9"   'Folha Exercicio
        mParaForm(215) = "9"   'Mostra no docto
        mParaForm(216) = "9"   'Acerto de Afastamento
        mParaForm(217) = "9"   'Só Com Afastamento
        mParaForm(218) = "9"   'Só Com Aviso Prévio
        mParaForm(219) = "9"   'Só Com Função Gratificada

        ' Here Ordem_Servico runs after the permission check and the mParaForm setup, while the
        ' salary and leave handlers call it before the check.
        Ordem_Servico()

        FrmRegSelx.chkSit_Ativo.Checked = True
        FrmRegSelx.chkSit_Demitidos.Checked = False
        FrmRegSelx.chkSit_AvisoP.Checked = False

        ' The vacation filter is checked, and its two labels take the start and end dates of the
        ' user's current payroll period; wwsNew(39) tags the filter as vacations that start in
        ' that month.
        FrmRegSelx.chkSele_Ferias.Checked = True
        FrmRegSelx.lblSele_Ferias1.Text = FolhaUSU_DataI_Barras
        FrmRegSelx.lblSele_Ferias2.Text = FolhaUSU_DataF_Barras
        wwsNew(39) = "FERIAS_INICIO_NO_MES"
        FrmRegSel_Altera = 1
        Preenche_FrmRegSel()
        FrmRegSelx.ListRegs.Focus()

        ' Configura_FrmRegSel runs last, after the list has been filled and given focus.
        Configura_FrmRegSel()

    End Sub

    Private Sub Menu_Eventuais_FERIAS_INFORMANDO_Click(sender As System.Object, e As System.EventArgs) Handles Menu_Eventuais_FERIAS_INFORMANDO.Click

        Opcao = "FERIAS_INFO"

        Timer3x = 1
        wwTimer3x = "2-1-1"
        GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then
            Exit Sub
        End If

        ' Client 689 is the only one that gets the check for vacations that are calculated but not
        ' authorized. A found seal number in nLacre is padded to six digits (for example, 123
        ' becomes "000123") and shown only as information, so the handler goes on.
        If F10CliN = 689 Then
            Verifica_Ferias_ou_Rescisao_do_Mes_esta_Autenticada("F", "NAO")
            If nLacre > 0 Then
                ZeroAntes(nLacre, 6)
                MsgBox("Encontramos Férias CALCULADAS mas NÃO AUTORIZADAS" & vbLf & vbLf & "Lacre " & CampoZero, MsgBoxStyle.Information, "AVISO 10494: Resolva a Autorização antes de Novas Férias")
            End If
        End If
        ' For clients other than 689, ERRO still holds the value from the permission check that
        ' already passed, so this exit only matters after the verification call above.
        If ERRO = "E" Then
            Exit Sub
        End If
        ' NumSeq is reset before the selection form opens for a new vacation entry.
        NumSeq = 0
        Preenche_Help_MENU()

        FrmRegSelx.Show()
        FrmRegSel_Original()                                        'Carrega HELPS
        FrmRegSelx.lblRegSel_Operacao.Text = "Seleção de Funcionários:  para INFORMAR PERIODO DAS FÉRIAS"
        FrmRegSel_Altera = 1

        mParaForm(201) = ""  'LOCALIDADE
        mParaForm(202) = "1"  'CENTRO CUSTO
        mParaForm(203) = ""  'CARGO
        mParaForm(204) = ""  'SITUACAO
        mParaForm(205) = ""  'REGIME SALARIAL

        mParaForm(211) = "9"   'Faz Ficha
        mParaForm(212) = "9"   'Gera Arquivo
        mParaForm(213) = "9"   'Folha Exercicio
        mParaForm(215) = "9"   'Mostra no docto
        mParaForm(216) = "9"   'Acerto de Afastamento
        mParaForm(217) = "9"   'Só Com Afastamento
        mParaForm(218) = "9"   'Só Com Aviso Prévio
        mParaForm(219) = "9"   'Só Com Função Gratificada

        FrmRegSelx.chkSit_Ativo.Checked = True
        FrmRegSelx.chkSit_Demitidos.Checked = False
        FrmRegSelx.chkSit_AvisoP.Checked = False

        Preenche_FrmRegSel()
        FrmRegSelx.ListRegs.Focus()
        Configura_FrmRegSel()

    End Sub

    Private Sub Menu_Cadastro_Folha_Temporario_Click(sender As System.Object, e As System.EventArgs) Handles Menu_Cadastro_Folha_Temporario.Click

        Opcao = "FOLHA_TEMPO"

        Timer3x = 1
        wwTimer3x = "1-1-3"
        GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then
            Exit Sub
        End If

        Preenche_Help_MENU()

        Acesso_TabFolha = 0
        ' Acesso_TabFolha = 0 with these empty arguments fills xTabFolhas with the recorded
        ' payroll periods used in the check below.
        Leitura_TabFolhas(0, "", 0, "", "")
        ' A single recorded period means there is nothing to switch to, so the current period
        ' label is shown and the handler stops.
        If xTabFolhas.Rows.Count = 1 Then
            MsgBox(Frm200x.LBLFolhaAtual.Text,
                   MsgBoxStyle.Information,
                   "AVISO 10087 - Apenas este Período Gravado.  Não tem para onde Alterar")
            Exit Sub
        End If

        ' These mParaForm slots configure the generic list form FrmListx: slot 20 names the origin
        ' "FOLHAS", "*" in slots 1-4 leaves the filters open, slots 11-12 give titles, and slots
        ' 302-303 start blank to receive the chosen code and description.
        mParaForm(20) = "FOLHAS"          'programa que origina a consulta
        mParaForm(1) = "*"                'localidade
        mParaForm(2) = "*"                'centro custo
        mParaForm(3) = "*"                'cargo
        mParaForm(4) = "*"                'situaçao

        ' associar informações para mover pro List

        mParaForm(11) = "Lannelor - Escolher FOLHA para deixa-la como TEMPORARIAMENTE ATIVA NESTE COMPUTADOR"
        mParaForm(12) = "Folhas Registradas"
        mParaForm(41) = "LISTSELE"             'tipo SELECIONADO para grid
        mParaForm(80) = "1"                    'tipo LIST = mostra ID
        mParaForm(82) = "0"                    'volta flag do Selected do List
        mParaForm(83) = "0"                    'NÂO REPORTA ENCONTROS
        mParaForm(301) = "NAO"                 'NÂO CHAMA AUTO
        mParaForm(302) = ""                    'RETORNA CÓDIGO ESCOLHIDO
        mParaForm(303) = ""                    'RETORNA A DESCRIÇÃO DO CÓDIGO ESCOLHIDO

        FrmPensaoDEPx.lblREG2.Text = "*"
        ' The list is loaded before the main menu is unloaded, and the list form is shown only
        ' after both steps.
        LOAD_FrmLIST()
        Unload_Menu_Principal()
        FrmListx.Show()
        FrmListx.Focus()

    End Sub

    ''' <summary>
    ''' All of this menu's logic is in the Rotina_ routine; the handler itself makes no permission
    ''' check and sets no Opcao.
    ''' </summary>
    Private Sub Menu_Cadastro_Folha_Ativa_Click(sender As System.Object, e As System.EventArgs) Handles Menu_Cadastro_Folha_Ativa.Click

        Rotina_Menu_Frm200_Menu_Cadastro_Folha_Ativa_114()

    End Sub

    Private Sub Menu_Cadastro_Folha_NovoMes_Empresa_Click(sender As System.Object, e As System.EventArgs) Handles Menu_Cadastro_Folha_NovaFolha.Click

        Rotina_Menu_Frm200_Menu_Cadastro_Folha_NovoMes_Empresa_111()

    End Sub

    Private Sub Menu_Cadastro_Funcionarios_Mudancas_eSocial_Tabela01_Categoria_Click(sender As System.Object, e As System.EventArgs) Handles Menu_Cadastro_Funcionarios_Mudancas_eSocial_Tabela01_Categoria.Click

        Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_eSocial_Categoria()

    End Sub

    Private Sub Menu_Cadastro_Folha_NovaFolha_Complementar_Click(sender As System.Object, e As System.EventArgs) Handles Menu_Cadastro_Folha_NovaFolha_Complementar.Click

        ' Complementary payroll only shows this notice; no state is changed.
        MsgBox("FOLHA COMPLEMENTAR - Solicite SUPORTE", MsgBoxStyle.Information, "Aviso 12333: Folha Complementar apenas com Suporte")

    End Sub

    Private Sub Menu_Eventuais_Salarios_Individual_Click(sender As System.Object, e As System.EventArgs) Handles Menu_Eventuais_Salarios_Individual.Click

        Opcao = "EVENTOS_SALARIO_IND"
        ' Ordem_Servico runs before the permission check in this handler, so it runs even when
        ' access is refused.
        Ordem_Servico()

        Timer3x = 1
        wwTimer3x = "2-4-1"
        GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then
            Exit Sub
        End If

        Preenche_Help_MENU()

        Acesso_TABTAB = 0
        ' TabTab = 3 selects the salary-increase reason table, read in "acesso" order. If it is
        ' empty, message "0500" points to the menu where reasons are registered and the handler
        ' stops.
        TabTab = 3
        Leitura_TABTAB("", "acesso")
        If xTabTab.Rows.Count = 0 Then
            MSGBOX_ROTINA("0500",
                          "Motivos Aumentos de Salários - Menu 1-7-M")
            Exit Sub
        End If
        ' The first reason in "acesso" order becomes the default: its code is padded to six digits
        ' and joined to its name, for example code 7 named "X" gives "000007 - X" in wwsNew(10).
        xRow_TABTAB = xTabTab.Rows(0)
        w1 = xRow_TABTAB.Item("acesso")
        ZeroAntes(w1, 6)
        wwsNew(10) = CampoZero + " - " + xRow_TABTAB.Item("nome")

        ' FrmFun1x is shared by the salary and leave handlers; only lblMotivo and the globals set
        ' above tell it which operation it serves.
        FrmFun1x.lblMotivo.Text = "Escolher FUNCIONÁRIO para ALTERAR SALÁRIO"
        FrmFun1x.Activate()
        FrmFun1x.Show()
        FrmFun1x.TxtRegistro.Focus()

    End Sub

    Private Sub Menu_Eventuais_Salarios_Valor_Valor_Click(sender As System.Object, e As System.EventArgs) Handles Menu_Eventuais_Salarios_Valor_Valor.Click

        Opcao = "EVENTOS_SALARIO_VALOR_VALOR"
        Ordem_Servico()

        Timer3x = 1
        wwTimer3x = "2-4-3"
        GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then
            Exit Sub
        End If

        Dim Flag As Int16 = 0

        ' Each selected employee in mselREG(1..ELselREG) is checked for a salary change already
        ' made this month. Flag keeps an "E" from any iteration, while the ERRO test after the
        ' loop sees only what the last call left. With ELselREG = 0 the loop does not run.
        For z1 = 1 To ELselREG
            Acesso_TabCAD = mselREG(z1)
            Verifica_Alterou_Salario_Este_Mes("A")
            If ERRO = "E" Then
                Flag = 1
            End If
        Next

        If ERRO = "E" Then
            Exit Sub
        End If
        If Flag = 1 Then
            Exit Sub
        End If

        Preenche_Help_MENU()

        Acesso_TABTAB = 0
        TabTab = 3
        Leitura_TABTAB("", "acesso")
        If xTabTab.Rows.Count = 0 Then
            MSGBOX_ROTINA("0500", "Motivos Aumentos de Salários - Menu 1-7-M")
            Exit Sub
        End If
        xRow_TABTAB = xTabTab.Rows(0)
        w1 = xRow_TABTAB.Item("acesso")
        ZeroAntes(w1, 6)
        wwsNew(10) = CampoZero + " - " + xRow_TABTAB.Item("nome")

        FrmFun6x.cmdGravar.Visible = True
        FrmFun6x.lblListREG.Text = "Lista de Funcionários para Restrição de Alteração de Salários DE-PARA"
        FrmFun6x.lblAltera.Text = "Lista de Alterações: Sálarios ATUAIS - Salários NOVOS"
        FrmFun6x.lblNova1.Text = "Motivo da Alteração do Salário"
        FrmFun6x.lblNova2.Text = wwsNew(10)
        FrmFun6x.lblData2.Text = FolhaUSU_DataI_Barras
        ' The selection count is cleared only after every selected employee has been checked. The
        ' list starts with the "00000000" entry, which means no employee restriction.
        ELselREG = 0

        FrmFun6x.ListREG.Items.Clear()
        FrmFun6x.ListREG.Items.Add("00000000 = Nenhuma Restrição de Funcionário da Alteração DE-PARA")
        wwsNew(10) = CampoZero + " - " + xRow_TABTAB.Item("nome")

        FrmFun6x.Show()
        FrmFun6x.Focus()

    End Sub

    Private Sub cmdMenu_Click(sender As System.Object, e As System.EventArgs) Handles cmdMenu.Click

        Load_Frm200()

    End Sub

    Private Sub Menu_Eventuais_Salarios_FichaReg_Click(sender As System.Object, e As System.EventArgs) Handles Menu_Eventuais_Salarios_FichaReg.Click

        ' Same flow as the single-employee salary change; only Opcao, the menu path and the
        ' FrmFun1x prompt differ.
        Opcao = "EVENTOS_SALARIO_FICHAREG"
        Ordem_Servico()

        Timer3x = 1
        wwTimer3x = "2-4-5"
        GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then
            Exit Sub
        End If

        Preenche_Help_MENU()

        Acesso_TABTAB = 0                                       'Inicializadores globais de tabelas
        TabTab = 3
        Leitura_TABTAB("", "acesso")                           'Le TabTab - Motivo Aumento de Sálario
        If xTabTab.Rows.Count = 0 Then
            MSGBOX_ROTINA("0500", "Motivos Aumentos de Salários - Menu 1-7-M")
            Exit Sub
        End If
        xRow_TABTAB = xTabTab.Rows(0)
        w1 = xRow_TABTAB.Item("acesso")                               'Coloca tabela no Modo de acesso
        ZeroAntes(w1, 6)                                        'Coloca Registro da tabela antes no formato com 6 ZEROS a esquerda
        wwsNew(10) = CampoZero + " - " + xRow_TABTAB.Item("nome")              'Monta Nome do Registro do MOTIVO DO AUMENTO

        FrmFun1x.lblMotivo.Text = "Escolher FUNCIONÁRIO para REGISTRAR UMA ALTERAÇÃO DE SALÁRIO"
        FrmFun1x.Activate()
        FrmFun1x.Show()
        FrmFun1x.TxtRegistro.Focus()

    End Sub

    Private Sub Menu_Eventuais_Salarios_Grupo_Click(sender As System.Object, e As System.EventArgs) Handles Menu_Eventuais_Salarios_Grupo.Click

        Opcao = "EVENTOS_SALARIOS_GRUPO"
        Ordem_Servico()

        Timer3x = 1
        wwTimer3x = "2-4-4"
        GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then
            Exit Sub
        End If

        ' With no employees selected, the matrix is filled with all employees first, so the
        ' monthly salary-change check below covers everyone.
        If ELselREG = 0 Then
            EvitaDUP_Preenche_Matriz_MselReg_com_Todos("A")
        End If

        Dim Flag As Int16 = 0

        For z1 = 1 To ELselREG
            Acesso_TabCAD = mselREG(z1)
            Verifica_Alterou_Salario_Este_Mes("A")
            If ERRO = "E" Then
                Flag = 1
            End If
        Next

        If ERRO = "E" Then
            Exit Sub
        End If
        If Flag = 1 Then
            Exit Sub
        End If

        Preenche_Help_MENU()

        Acesso_TABTAB = 0                                       'Inicializadores globais de tabelas
        TabTab = 3
        Leitura_TABTAB("", "acesso")                           'Le TabTab - Motivo Aumento de Sálarios
        ' ELselREG is cleared before the empty-table test, so the selection is already gone if the
        ' handler leaves on message "0500".
        ELselREG = 0

        If xTabTab.Rows.Count = 0 Then
            MSGBOX_ROTINA("0500",
                          "Motivos Aumentos de Salários - Menu 1-7-M")
            Exit Sub
        End If

        xRow_TABTAB = xTabTab.Rows(0)
        w1 = xRow_TABTAB.Item("acesso")                               'Coloca tabela no Modo de acesso - pois OBRIGATORIO
        ' Unlike the other salary handlers, this one does not build wwsNew(10) from the reason
        ' before Preenche_Frm400.
        ZeroAntes(w1, 6)

        Preenche_Frm400()

        Frm400x.Activate()
        Frm400x.Show()
        Frm400x.Focus()

    End Sub

    Private Sub Menu_Eventuais_Salarios_Listagem_Click(sender As System.Object, e As System.EventArgs) Handles Menu_Eventuais_Salarios_Listagem.Click

        ' The listing reads no reason table and does not call Ordem_Servico; after the permission
        ' check it only fills and shows Frm400x.
        Opcao = "EVENTOS_SALARIOS_LISTAGEM"
        Timer3x = 1
        wwTimer3x = "2-4-6"
        GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then
            Exit Sub
        End If

        Preenche_Help_MENU()

        Preenche_Frm400()
        Frm400x.Show()
        Frm400x.Focus()

    End Sub

    Private Sub Menu_Eventuais_Afasta_Afasta_Retorno_Click(sender As System.Object, e As System.EventArgs) Handles Menu_Eventuais_Afasta_Afasta_Retorno.Click

        Opcao = "EVENTOS_AFASTA_AFASTA_RET"

        Ordem_Servico()

        Timer3x = 1
        wwTimer3x = "2-2-1"
        GrupoUsuario_Menu_Liberado()
        ' As in 2-2-2: the accident screen is prepared (empty) again for this employee.
        ww1(100) = 0
        If ERRO = "E" Then
            Exit Sub
        End If

        Preenche_Help_MENU()

        Acesso_TABTAB = 0
        ' TabTab = 503 is the leave-reason table read through Leitura_TabTABx. Here all of the
        ' form preparation happens only when it has rows; an empty table ends the click with no
        ' message.
        TabTab = 503
        Leitura_TabTABx("", "", "acesso")
        If xTabTabx.Rows.Count > 0 Then
            xRow_TABTABx = xTabTabx.Rows(0)
            w1 = xRow_TABTABx.Item("acesso")
            ZeroAntes(w1, 6)
            ' Resposta = 10000 and BotaoVOLTAR = "FRM200" are set by every leave handler before
            ' FrmFun1x opens.
            Resposta = 10000
            BotaoVOLTAR = "FRM200"
            FrmAfastax.lblMotivo2.Text = ""
            FrmAfastax.lblMotivo3.Text = ""
            ' The combined leave-and-return entry shows the return date together with the
            ' new-reasons and eSocial buttons.
            FrmAfastax.lblDataRetorno.Visible = True
            FrmAfastax.txtDataRetorno.Visible = True
            FrmAfastax.cmdNovosMotivos.Visible = True
            FrmAfastax.cmdEsocial.Visible = True
            FrmFun5x.lblData1.Text = "Data Afastamento"
            Unload_Menu_Principal()
            FrmFun1x.lblMotivo.Text = "Escolher FUNCIONÁRIO para INFORMAR AFASTAMENTO"
            FrmFun1x.Activate()
            FrmFun1x.Show()
            FrmFun1x.Focus()
            FrmFun1x.TxtRegistro.Focus()
        End If

    End Sub

    Private Sub Menu_Eventuais_Afasta_Cancelando_Click(sender As System.Object, e As System.EventArgs) Handles Menu_Eventuais_Afasta_Cancelando.Click

        Opcao = "EVENTOS_AFASTA_CANCELAR"

        Ordem_Servico()

        Timer3x = 1
        wwTimer3x = "2-2-5"
        GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then
            Exit Sub
        End If

        Preenche_Help_MENU()

        Acesso_TABTAB = 0
        TabTab = 503
        ' Cancellation reads the same table ordered by "codigo" instead of "acesso". It does not
        ' unload the main menu, and it leaves the FrmAfastax buttons and motive labels as an
        ' earlier handler set them.
        Leitura_TabTABx("", "", "codigo")
        If xTabTabx.Rows.Count = 0 Then
            Exit Sub
        End If
        xRow_TABTABx = xTabTabx.Rows(0)
        w1 = xRow_TABTABx.Item("acesso")
        ZeroAntes(w1, 6)
        FrmAfastax.lblDataRetorno.Visible = True
        FrmAfastax.txtDataRetorno.Visible = True
        FrmFun5x.lblData1.Text = "Data Afastamento"
        Resposta = 10000
        BotaoVOLTAR = "FRM200"


        FrmFun1x.lblMotivo.Text = "Escolher FUNCIONÁRIO para CANCELAR AFASTAMENTO/RETORNO"
        FrmFun1x.Activate()
        FrmFun1x.Show()
        FrmFun1x.TxtRegistro.Focus()

    End Sub

    Private Sub Menu_Eventuais_Afasta_Afasta_Click(sender As System.Object, e As System.EventArgs) Handles Menu_Eventuais_Afasta_Afasta.Click

        Opcao = "EVENTOS_AFASTA_AFASTA"

        Ordem_Servico()

        Timer3x = 1
        wwTimer3x = "2-2-2"
        GrupoUsuario_Menu_Liberado()
        ww1(100) = 0
        If ERRO = "E" Then
            Exit Sub
        End If

        Preenche_Help_MENU()

        Acesso_TABTAB = 0
        TabTab = 503
        Leitura_TabTABx("", "", "acesso")
        If xTabTabx.Rows.Count = 0 Then
            Exit Sub
        End If
        xRow_TABTABx = xTabTabx.Rows(0)
        w1 = xRow_TABTABx.Item("acesso")
        ZeroAntes(w1, 6)
        ' The motive labels are cleared for a new leave. cmdNovosMotivos is shown, and cmdEsocial
        ' keeps whatever visibility an earlier handler gave it.
        FrmAfastax.lblMotivo2.Text = ""
        FrmAfastax.lblMotivo3.Text = ""
        FrmAfastax.lblDataRetorno.Visible = False
        FrmAfastax.txtDataRetorno.Visible = False
        FrmAfastax.txtDataRetorno.Visible = True
        FrmAfastax.cmdNovosMotivos.Visible = True
        FrmFun5x.lblData1.Text = "Data Afastamento"
        FrmFun1x.lblMotivo.Text = "Escolher FUNCIONÁRIO para INFORMAR AFASTAMENTO"
        Resposta = 10000
        BotaoVOLTAR = "FRM200"
        Unload_Menu_Principal()
        FrmFun1x.Activate()
        FrmFun1x.Show()
        FrmFun1x.TxtRegistro.Focus()

    End Sub

    Private Sub Menu_Eventuais_Afasta_Retorno_Click(sender As System.Object, e As System.EventArgs) Handles Menu_Eventuais_Afasta_Retorno.Click

        Opcao = "EVENTOS_AFASTA_RET"
        Ordem_Servico()

        Timer3x = 1
        wwTimer3x = "2-2-3"
        GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then
            Exit Sub
        End If

        Preenche_Help_MENU()

        Acesso_TABTAB = 0
        TabTab = 503
        Leitura_TabTABx("", "", "acesso")
        If xTabTabx.Rows.Count = 0 Then
            Exit Sub
        End If
        xRow_TABTABx = xTabTabx.Rows(0)
        w1 = xRow_TABTABx.Item("acesso")
        ZeroAntes(w1, 6)
        ' Return-only entry shows the return date and hides both the new-reasons and eSocial
        ' buttons, so these stay hidden on FrmAfastax until another handler shows them.
        FrmAfastax.lblDataRetorno.Visible = True
        FrmAfastax.txtDataRetorno.Visible = True
        FrmAfastax.cmdNovosMotivos.Visible = False
        FrmAfastax.cmdEsocial.Visible = False
        FrmFun5x.lblData1.Text = "Data Afastamento"
        Resposta = 10000
        BotaoVOLTAR = "FRM200"
        Unload_Menu_Principal()
        FrmFun1x.lblMotivo.Text = "Escolher FUNCIONÁRIO para INFORMAR APENAS RETORNO"
        FrmFun1x.Activate()
        FrmFun1x.Show()
        FrmFun1x.TxtRegistro.Focus()

    End Sub

    Private Sub Menu_Eventuais_Afasta_Listagem_Click(sender As System.Object, e As System.EventArgs) Handles Menu_Eventuais_Afasta_Listagem.Click

        Opcao = "EVENTOS_AFASTA_LISTAGEM"
        Timer3x = 1
        wwTimer3x = "2-2-4"
        GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then
            Exit Sub
        End If

        ' ELww is cleared before Preenche_Frm400 builds the leave listing.
        ELww = 0

        Preenche_Help_MENU()

        Preenche_Frm400()

        Frm400x.Show()
        Frm400x.Focus()

    End Sub

    Private Sub Menu_Mov_Alteracao_Click(sender As System.Object, e As System.EventArgs) Handles Menu_Mov_Alteracao.Click

        ' All of this menu's logic is in the Rotina_ routine, with no permission check in the
        ' handler.
        Rotina_Menu_Menu_Mov_Alteracao()

    End Sub

End Class
