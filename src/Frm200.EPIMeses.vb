' Handles clicks on Frm200's menu items, its twelve month buttons and its year label. Most menu
' handlers run the same sequence: set Opcao, call Ordem_Servico, put a code in wwTimer3x with
' Timer3x = 1, then call GrupoUsuario_Menu_Liberado and stop if ERRO then holds "E". Only after
' that check do they fill the help text and show another form: Frm400x, FrmRegSelx, FrmFun1x,
' FrmEPICadx, FrmCursosx or FrmListx. Several handlers also push a name onto LocalPro through
' ELLocal and pop it before leaving. The month buttons set Mes and rebuild FolhaUSU from the year
' label instead of opening a form.
Partial Public Class Frm200
    Inherits Form

#Region "Itens do menu e botões dos meses"
    Private Sub Menu_Diversos_Limpeza_Eventos_LT_Click(sender As Object, e As EventArgs) Handles Menu_Diversos_Limpeza_Eventos_LT.Click

        Opcao = "DIVERSOS_LIMPEZA_EVENTOS_LT" 'ordem de serviço
        Call Ordem_Servico()

        Timer3x = 1
        wwTimer3x = "9-2-4-L"
        Call GrupoUsuario_Menu_Liberado()
        ' ERRO is read right after GrupoUsuario_Menu_Liberado. When it holds "E", nothing below
        ' runs, so no message box, help text or selection form appears.
        If ERRO = "E" Then Exit Sub

        ' MsgBox is modal, so the selection form below is prepared and shown only after the user
        ' closes this notice.
        Call MsgBox("Aviso Importante:" & vbLf & vbLf & "LIMPA apenas os Registros de Alterações de LT" & vbLf & vbLf & "O LOCAL DE TRABALHO Atual NÃO será Alterado", vbInformation, "Mensagem 10416:  Limpeza dos Registros de LT")

        Call Preenche_Help_MENU()

        ' FrmRegSel_Original runs before the operation label and FrmRegSel_Altera are set, so
        ' those two assignments come after it.
        Call FrmRegSel_Original()
        FrmRegSelx.lblRegSel_Operacao.Text = "Seleção de Funcionários:  para LIMPAR REGISTROS DE LOCAL DE TRABALHO"
        FrmRegSel_Altera = 1

        ' Among the selection-form handlers, only this one also sets slot 80 to "1". The 9-29
        ' handler sets the same slot for FrmListx.
        mParaForm(80) = "1"
        '    Pegando já filtrados "CODIGO  (0)
        '    Pegando já filtrados "NOME  (1)
        '    Pegando já filtrados "DE admissão  (2)
        '    Pegando já filtrados "ATé admissão  (3)
        '    Pegando já filtrados "DE demissão  (4)
        '    Pegando já filtrados "ATé Demissão  (5)
        '    Pegando já filtrados "DE dissídio  (6)
        '    Pegando já filtrados "ATé Dissídio  (7)
        '    Pegando já filtrados "DE Aniversário  (8)
        '    Pegando já filtrados "ATé Aniversário  (9)
        '    Pegando já filtrados "Visualizar?  (12)
        mParaForm(201) = ""
        ' Together with slot 201 on the line above, this blanks slots 201–205, 211–213 and 215–219
        ' of the shared mParaForm array. Whatever an earlier handler left there is then gone
        ' before Preenche_FrmRegSel runs. Slots 206–210 and 214 are not touched.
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

        ' Preenche_FrmRegSel runs only after the label, FrmRegSel_Altera and the mParaForm slots
        ' are set. Configura_FrmRegSel runs after the form is shown and ListRegs has focus.
        Call Preenche_FrmRegSel()

        FrmRegSelx.Show()
        FrmRegSelx.ListRegs.Focus()
        Call Configura_FrmRegSel()

    End Sub
    Private Sub Menu_Eventuais_Afasta_Trocar_P3_P1_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Afasta_Trocar_P3_P1.Click

        Opcao = "AFASTA_TROCAR_P3_P1" 'Principal
        Call Ordem_Servico()

        Timer3x = 1
        wwTimer3x = "2-2-7"
        Call GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then Exit Sub

        Call Preenche_Help_MENU()

        ' The prompt text is set before Activate and Show, so the form opens already showing it.
        FrmFun1x.lblMotivo.Text = "Escolher FUNCIONÁRIO para ALTERAR P3-P1"
        FrmFun1x.Activate()
        FrmFun1x.Show()
        FrmFun1x.TxtRegistro.Focus()

    End Sub
    ''' <summary>
    ''' Delegates all the work, including any permission check, to the routine it calls.
    ''' </summary>
    Private Sub Menu_Cadastro_Funcionarios_Mudancas_eSocial_Tabela01_Matricula_Especial_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Funcionarios_Mudancas_eSocial_Tabela01_Matricula_Especial.Click

        Call Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_eSocial_Matricula_para_eSocial()

    End Sub
    Private Sub Menu_Relatorios_Eventuais_Movimentacao_Filial_CC_LT_Click(sender As Object, e As EventArgs) Handles Menu_Relatorios_Eventuais_Movimentacao_Filial_CC_LT.Click

        ' Pushes this handler's name onto LocalPro at the next ELLocal depth. The permission
        ' result is tested with an If block instead of Exit Sub, so the matching pop at the end
        ' runs on both paths.
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_MENU: Menu_Relatorios_Eventuais_Movimentacao_Filial_CC_LT"

        Opcao = "LISTAGEM_EVENTUAIS_MOVIMENTACAO_FILIAL_CC_LT"
        Timer2x = 1
        wwTimer2x = "LISTA MOVIMENTAÇÃO"
        Timer3x = 1
        wwTimer3x = "6-E-9" 'após um ENTERPRISE
        Call GrupoUsuario_Menu_Liberado()
        If ERRO <> "E" Then

            Call Preenche_Help_MENU()

            ' Preenche_Frm400 fills Frm400x before Show, so the form is populated when it first
            ' appears.
            Call Preenche_Frm400()
            Frm400x.Show()
            Frm400x.Focus()

        End If

        ' Pops the LocalPro depth. The clamp keeps the counter from going negative: a normal pass
        ' goes 0 → 1 → 0, while a counter already at -1 goes to 0 and then ends at 0 instead of
        ' -1.
        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0

    End Sub

#Region "EPI"
    Private Sub Menu_Eventuais_EPI_Cadastro_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_EPI_Cadastro.Click

        Opcao = "EPI_CAD" 'ordem de serviço
        Call Ordem_Servico()

        Timer3x = 1
        wwTimer3x = "2-Q-1-1"
        Call GrupoUsuario_Menu_Liberado()
        ' ListEPIs is cleared before ERRO is tested. The list is therefore emptied even when the
        ' handler then stops.
        FrmEPICadx.ListEPIs.Items.Clear()

        If ERRO = "E" Then Exit Sub

        Call Preenche_Help_MENU()
        ' Unload_Menu_Principal runs after the help text is filled and before FrmEPICadx is made
        ' visible and focused.
        Call Unload_Menu_Principal()

        FrmEPICadx.Visible = True
        FrmEPICadx.Focus()


    End Sub
    Private Sub Menu_Eventuais_EPI_Registro_Registro_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_EPI_Registro_Registro.Click

        Opcao = "EPI_ENTREGA_ENTREGA"
        Call Ordem_Servico()

        Timer3x = 1
        wwTimer3x = "2-Q-2-1"
        Call GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then Exit Sub

        Call FrmRegSel_Original()
        FrmRegSelx.lblRegSel_Operacao.Text = "Seleção de Funcionários:  para ENTREGAR EPIs"
        FrmRegSel_Altera = 1

        ' This handler clears the same mParaForm slots as the other selection-form handlers before
        ' Preenche_FrmRegSel, for the same reason.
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
    Private Sub Menu_Mov_ImportarEspecial_HBR_Click(sender As Object, e As EventArgs) Handles Menu_Mov_ImportarEspecial_HBR.Click

        Opcao = "PONTO_HBR" 'Principal
        Call Ordem_Servico()

        Timer3x = 1
        wwTimer3x = "3-E-7"
        Call GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then Exit Sub

        Call Preenche_Help_MENU()

        ' Follows the Frm400x pattern: fill first with Preenche_Frm400, then show and focus.
        Call Preenche_Frm400()
        Frm400x.Show()
        Frm400x.Focus()

    End Sub
    Private Sub Menu_Eventuais_EPI_Registro_Cancelamento_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_EPI_Registro_Cancelamento.Click

        Opcao = "EPI_CANCELAR_ENTREGA"
        Call Ordem_Servico()

        Timer3x = 1
        wwTimer3x = "2-Q-2-2"
        Call GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then Exit Sub

        Call Preenche_Help_MENU()

        ' The cancellation goes through Frm400x instead of the employee selection form used for
        ' delivery and return.
        Call Preenche_Frm400()
        Frm400x.Show()
        Frm400x.Focus()

    End Sub
    Private Sub Menu_Eventuais_EPI_Registro_Retorno_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_EPI_Registro_Retorno.Click

        Opcao = "EPI_DEVOLUCAO"
        Call Ordem_Servico()

        Timer3x = 1
        wwTimer3x = "2-Q-2-3"
        Call GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then Exit Sub

        Call FrmRegSel_Original()
        FrmRegSelx.lblRegSel_Operacao.Text = "Seleção de Funcionários:  para ENTREGAR EPIs"
        FrmRegSel_Altera = 1

        ' These are the same slot clears as in the delivery handler, done before FrmRegSelx is
        ' filled.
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
    Private Sub Menu_Eventuais_EPI_Registro_Recibo_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_EPI_Registro_Recibo.Click

        Opcao = "EPI_RECIBO" 'ordem de serviço
        Call Ordem_Servico()

        Timer3x = 1
        wwTimer3x = "2-Q-2-5"
        Call GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then Exit Sub

        Call FrmRegSel_Original()
        FrmRegSelx.lblRegSel_Operacao.Text = "Seleção de Funcionários:  para RECIBO EPIs"
        FrmRegSel_Altera = 1

        ' These are the same slot clears, done before the receipt selection is filled.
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
    Private Sub Menu_Eventuais_EPI_Relatorios_EPI_por_Funcionário_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_EPI_Relatorios_EPI_por_Funcionário.Click 'imprimir lista geral A4 retrato

        Opcao = "EPI_RELATORIO_FUNCIONARIO"
        Call Ordem_Servico()

        Timer3x = 1
        wwTimer3x = "2-Q-3-1"
        Call GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then Exit Sub

        Call Preenche_Help_MENU()

        ' The report opens through Frm400x after the permission check and the help text.
        Call Preenche_Frm400()
        Frm400x.Show()
        Frm400x.Focus()

    End Sub
#End Region

#Region "TREINAMENTOS"
    Private Sub Menu_Eventuais_Treina_Cursos_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Treina_Cursos.Click

        Opcao = "TREINA_CURSO"
        Call Ordem_Servico()

        Timer3x = 1
        wwTimer3x = "2-R-1"
        Call GrupoUsuario_Menu_Liberado()
        ' ListCursos is emptied before the ERRO test, so it is cleared even when access is then
        ' refused.
        FrmCursosx.ListCursos.Items.Clear()

        If ERRO = "E" Then Exit Sub

        Call Preenche_Help_MENU()
        Call Unload_Menu_Principal()

        FrmCursosx.Visible = True
        FrmCursosx.Focus()

    End Sub
#End Region

#Region "e-Social"

    Private Sub Menu_Eventuais_Esocial_Processos_Trabalhistas_Incluir_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Esocial_Processos_Trabalhistas_Incluir.Click

        ' Pushes a marker onto LocalPro. The If block around the body keeps the pop at the end
        ' reachable whether access is granted or not.
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_MENU: 2-G-1"

        Opcao = "PROC-TRAB-2500-INCLUIR" 'ordem de serviço
        Call Ordem_Servico()

        Timer3x = 1
        wwTimer3x = "2-E-1"

        Timer2x = 1
        wwTimer2x = "e-Social: Processos Trabalhistas (s2500) INCLUIR"
        Call GrupoUsuario_Menu_Liberado()
        If ERRO <> "E" Then

            Call Preenche_Help_MENU()

            FrmFun1x.Show()
            FrmFun1x.Visible = True
            FrmFun1x.Focus()
            ' After FrmFun1x is shown, Frm200x is disabled and gbMenu hidden, so only FrmFun1x
            ' takes input. Nothing in this handler turns them back on.
            Frm200x.Enabled = False
            gbMenu.Visible = False

        End If

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0

    End Sub
#End Region

    Private Sub Menu_Mov_Diversos_Troca_9_29_Click(sender As Object, e As EventArgs) Handles Menu_Mov_Diversos_Troca_9_29.Click '9-29' Lannelor - Escolher quais serão trocadas de 0009 para 0029

        Opcao = "VERBA_9"
        ' Records Opcao in Opcao1 at the next ELop depth. The same value is also passed on through
        ' mParaForm(20).
        ELop = ELop + 1 : Opcao1(ELop) = Opcao

        ' Every input for LOAD_FrmLIST travels through the shared mParaForm array, so these slots
        ' must be filled before the call. Slots 11 and 12 carry the heading texts about switching
        ' entries from 0009 to 0029.
        mParaForm(20) = Opcao
        mParaForm(01) = "*"
        mParaForm(02) = "*"
        mParaForm(03) = "*"
        mParaForm(04) = "*"
        mParaForm(11) = "Lannelor - Escolher quais vão ser trocadas de 0009 para 0029"
        mParaForm(12) = "Verbas 0009 nesta Folha"
        mParaForm(41) = "LISTSELE"
        mParaForm(80) = "1"
        mParaForm(82) = "0"
        mParaForm(83) = "0"
        mParaForm(301) = "NAO"
        mParaForm(302) = ""
        mParaForm(303) = ""

        Call LOAD_FrmLIST()

        ' This handler tests ERRO after LOAD_FrmLIST instead of after a permission call. On "E",
        ' the menu is left loaded and FrmListx is not shown.
        If ERRO = "E" Then Exit Sub

        Call Unload_Menu_Principal()

        FrmListx.Show()
        FrmListx.Focus()

    End Sub

#Region "Botão da Pasta de 12 meses"
    Private Sub cmdJANEIRO_Click(sender As Object, e As EventArgs) Handles cmdJANEIRO.Click

        ' The twelve month buttons differ only in the number given to Mes (1 to 12). Each then
        ' runs Frm200_Botao_Folha_Mes, rebuilds FolhaUSU and refreshes the label.
        Mes = 1
        Call Frm200_Botao_Folha_Mes()

        Call ZeroAntes(Mes, 2)
        ' FolhaUSU is the year label text with CampoZero appended, read by Val. If CampoZero holds
        ' "03", a four-digit year Y gives Y*100 + 3. Val reads leading digits, so an empty year
        ' label gives just 3.
        FolhaUSU = Val(Frm200x.lblANO.Text & CampoZero)

        ' Preenche_LBLFOLHA runs only after FolhaUSU has been rebuilt for the chosen month.
        Call Preenche_LBLFOLHA()

    End Sub
    Private Sub cmdFEVEREIRO_Click(sender As Object, e As EventArgs) Handles cmdFEVEREIRO.Click

        Mes = 2
        Call Frm200_Botao_Folha_Mes()

        Call ZeroAntes(Mes, 2)
        FolhaUSU = Val(Frm200x.lblANO.Text & CampoZero)

        Call Preenche_LBLFOLHA()

    End Sub
    Private Sub cmdMARCO_Click(sender As Object, e As EventArgs) Handles cmdMARCO.Click

        Mes = 3
        Call Frm200_Botao_Folha_Mes()

        Call ZeroAntes(Mes, 2)
        FolhaUSU = Val(Frm200x.lblANO.Text & CampoZero)

        Call Preenche_LBLFOLHA()

    End Sub
    Private Sub cmdABRIL_Click(sender As Object, e As EventArgs) Handles cmdABRIL.Click

        Mes = 4
        Call Frm200_Botao_Folha_Mes()

        Call ZeroAntes(Mes, 2)
        FolhaUSU = Val(Frm200x.lblANO.Text & CampoZero)

        Call Preenche_LBLFOLHA()

    End Sub
    Private Sub cmdMAIO_Click(sender As Object, e As EventArgs) Handles cmdMAIO.Click

        Mes = 5
        Call Frm200_Botao_Folha_Mes()

        Call ZeroAntes(Mes, 2)
        FolhaUSU = Val(Frm200x.lblANO.Text & CampoZero)

        Call Preenche_LBLFOLHA()

    End Sub
    Private Sub cmdJUNHO_Click(sender As Object, e As EventArgs) Handles cmdJUNHO.Click

        Mes = 6
        Call Frm200_Botao_Folha_Mes()

        Call ZeroAntes(Mes, 2)
        FolhaUSU = Val(Frm200x.lblANO.Text & CampoZero)

        Call Preenche_LBLFOLHA()

    End Sub
    Private Sub cmdJULHO_Click(sender As Object, e As EventArgs) Handles cmdJULHO.Click

        Mes = 7
        Call Frm200_Botao_Folha_Mes()

        Call ZeroAntes(Mes, 2)
        FolhaUSU = Val(Frm200x.lblANO.Text & CampoZero)

        Call Preenche_LBLFOLHA()

    End Sub
    Private Sub cmdAGOSTO_Click(sender As Object, e As EventArgs) Handles cmdAGOSTO.Click

        Mes = 8
        Call Frm200_Botao_Folha_Mes()

        Call ZeroAntes(Mes, 2)
        FolhaUSU = Val(Frm200x.lblANO.Text & CampoZero)

        Call Preenche_LBLFOLHA()

    End Sub
    Private Sub cmdSETEMBRO_Click(sender As Object, e As EventArgs) Handles cmdSETEMBRO.Click

        Mes = 9
        Call Frm200_Botao_Folha_Mes()

        Call ZeroAntes(Mes, 2)
        FolhaUSU = Val(Frm200x.lblANO.Text & CampoZero)

        Call Preenche_LBLFOLHA()

    End Sub
    Private Sub cmdOUTUBRO_Click(sender As Object, e As EventArgs) Handles cmdOUTUBRO.Click

        Mes = 10
        Call Frm200_Botao_Folha_Mes()

        Call ZeroAntes(Mes, 2)
        FolhaUSU = Val(Frm200x.lblANO.Text & CampoZero)

        Call Preenche_LBLFOLHA()

    End Sub
    Private Sub cmdNOVEMBRO_Click(sender As Object, e As EventArgs) Handles cmdNOVEMBRO.Click

        Mes = 11
        Call Frm200_Botao_Folha_Mes()

        Call ZeroAntes(Mes, 2)
        FolhaUSU = Val(Frm200x.lblANO.Text & CampoZero)

        Call Preenche_LBLFOLHA()

    End Sub
    Private Sub cmdDEZEMBRO_Click(sender As Object, e As EventArgs) Handles cmdDEZEMBRO.Click

        Mes = 12
        Call Frm200_Botao_Folha_Mes()

        Call ZeroAntes(Mes, 2)
        FolhaUSU = Val(Frm200x.lblANO.Text & CampoZero)

        Call Preenche_LBLFOLHA()

    End Sub
    Private Sub lblANO_Click(sender As Object, e As EventArgs) Handles lblANO.Click
        ' Clicking the year label runs its routine directly, with no permission check here.
        Call Rotina_Menu_Frm200_Menu_Cadastro_Folha_Ativa_114()

    End Sub
#End Region
    Private Sub Menu_Cadastro_Funcionarios_Multiplas_Mudancas_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Funcionarios_Multiplas_Mudancas.Click

        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_MENU: Menu_Cadastro_Funcionarios_Multiplas_Mudancas"

        ' Here the permission check comes before Opcao and Ordem_Servico. On refusal, Opcao keeps
        ' its previous value and Ordem_Servico does not run.
        Timer3x = 1
        wwTimer3x = "1-2-4-S"
        Call GrupoUsuario_Menu_Liberado()
        If ERRO <> "E" Then

            Opcao = "CAD_FUN_ALT_MULTIPLAS" 'Principal

            Call Ordem_Servico() 'ordem de serviço
            Timer2x = 1
            wwTimer2x = "MUDANÇA-MULTIPLAS"

            Call Preenche_Help_MENU()

            Call FrmRegSel_Original()
            ' The selection form is configured exactly as in the EPI handlers, so the same slot
            ' clears follow below.
            FrmRegSelx.lblRegSel_Operacao.Text = "Seleção de Funcionários:  para MUDANÇAS MÚLTIPLAS"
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

        End If

        ' Pops the LocalPro depth pushed at entry, clamping at 0 as the other handlers do.
        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0

    End Sub

#End Region

#Region "objetos"
#End Region

End Class
