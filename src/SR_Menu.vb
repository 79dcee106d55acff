' Handlers for the main-menu items that open payroll formula maintenance, move a payroll sheet
' between open, calculated ("C") and sealed ("L") states, start authentication, and start bulk
' employee changes. Most routines follow the same shape: push a routine name onto LocalPro, set
' Opcao and the timer captions, call GrupoUsuario_Menu_Liberado, and leave through SaidaUnica when
' ERRO is "E". They share module-level state such as FolhaUSU_Situacao, xRow_Folha, mParaForm and
' Opcao, which later forms read. SaidaUnica always pops the ELLocal depth so the name stack stays
' balanced on every exit path.
Partial Module SR_Menu

    ''' <summary>
    ''' Sets Opcao before the permission call, unlike the employee-change routines. It then replaces
    ''' the main menu with the formula form.
    ''' </summary>
    Public Sub Rotina_Menu_Frm200_Cadastro_Pensao_Formulas_146()
        ' ELLocal is a depth counter into LocalPro. It is raised on entry and lowered at
        ' SaidaUnica, so any early exit must go through that label.
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "Rotina_Menu_Frm200_Cadastro_Pensao_Formulas_146"
        Opcao = "CAD_FORMULAS_PENSAO"
        Timer2x = 1 : wwTimer2x = "Cadastro Formulas"
        Timer3x = 1 : wwTimer3x = "1-F"
        GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then GoTo SaidaUnica
        Preenche_Help_MENU()
        ' The main menu is unloaded before the formula form is shown, so only one of them is
        ' active at a time.
        Unload_Menu_Principal()
        SHOW_FrmFormula1()
        FrmFormula1x.Show()
        FrmFormula1x.Focus()
        FrmFormula1x.gbForm.Visible = True
        ' LOAD_FrmFormula1 runs last, after the form is shown, focused and its group box made
        ' visible.
        Call LOAD_FrmFormula1()

SaidaUnica:
        ' The decrement is clamped at zero, so an unbalanced exit cannot leave a negative index
        ' into LocalPro.
        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Reopening is only attempted when the sheet is sealed ("L"). It can be stopped by an
    ''' authentication block, by an eSocial closing remittance, or by any of three confirmations.
    ''' </summary>
    Public Sub Rotina_Menu_Frm200_Cadastro_FolhaLacrada_Reabrir()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "Rotina_Menu_Frm200_Cadastro_FolhaCalculada_Reabrir"

        Opcao = "FOLHA_LACRADA_REABRIR"
        Timer3x = 1 : wwTimer3x = "1-1-6"

        GrupoUsuario_Menu_Liberado()

        If ERRO = "E" Then GoTo SaidaUnica

        If FolhaUSU_Situacao = "L" Then
            ' The authentication block applies only when F10CliN is 689 and the sheet's
            ' autenticacao column is neither null nor "0".
            If F10CliN = 689 Then
                If xRow_Folha.IsNull("autenticacao") <> True Then
                    If xRow_Folha("autenticacao") <> "0" Then
                        ' If Verifica_Autenticacao raises ERRO, the exit is silent. Otherwise the
                        ' user is told to cancel authentication on menu 1-1-8 first, and ERRO is
                        ' forced so the reopen stops.
                        Verifica_Autenticacao()

                        If ERRO = "E" Then GoTo SaidaUnica
                        MsgBox("Primeiro Cancele a Autenticação pelo Menu 1-1-8." & vbLf & vbLf _
                               & "Depois volte por este Menu 1-1-6 para Reabrir a Folha Fechada." & vbLf & vbLf _
                               & "Se tiver dúvida chame o nosso Suporte.", MsgBoxStyle.Information, "Mensagem 10174 - FOLHA FECHADA E AUTENTICADA")

                        ERRO = "E" : GoTo SaidaUnica
                    End If
                End If
            End If

            If ERRO <> "E" Then
                ' Layout 1299 is passed with FolhaUSU as both range bounds. A True result means a
                ' closing remittance exists, and reopening is refused.
                eSocial_Flag1 = "1299" : eSocial_Layout1 = 1299
                If Funcao_eSocial_Verifica_Se_Remessa_Foi_Apagada_Pelo_3000(eSocial_Layout1, FolhaUSU, FolhaUSU, "") = True Then
                    ERRO = "E"
                    ' The message shows wd and the lote and resultado fields of xRow_eSocial2 as
                    ' they stand after the check above.
                    MsgBox("Já houve a Remessa de FECHAMENTO para eSocial" & vbNewLine _
                           & "em " & wd & "    Lote: " & Str(xRow_eSocial2("lote")) & vbNewLine _
                           & "Recibo = " + xRow_eSocial2("resultado"), MsgBoxStyle.Information, "Mensagem 12654: PROBLEMA NA REABERTURA DE FOLHA FECHADA")
                    GoTo SaidaUnica
                End If
            End If


            If ERRO <> "E" Then
                ' Each of the three prompts defaults to No (DefaultButton2). Reopening happens
                ' only if the user answers Yes to all of them.
                Resposta = MsgBox("Se Reabrir uma Folha FECHADA você vai ter que Recalcular" & vbLf & vbLf _
                               & "Neste novo cálculo os valores podem mudar porque novas condições podem ter sido geradas após o Lacre (inclusive o Salário)" & vbLf & vbLf _
                               & "Se tiver dúvida chame o nosso Suporte", MsgBoxStyle.YesNo + MsgBoxStyle.Information + MsgBoxStyle.DefaultButton2, "Mensagem 10174 - REABRIR ESTA FOLHA JÁ FECHADA - Confirma?")
                If Resposta = vbYes Then
                    Resposta = MsgBox("REABRIR UMA FOLHA JÁ FECHADA?" & vbLf & vbLf _
                                   & "PENSE SE REALMENTE PRECISA DESLACRAR ESTA FOLHA", MsgBoxStyle.YesNo + MsgBoxStyle.Information + MsgBoxStyle.DefaultButton2, "Mensagem 10174 - REABRIR ESTA FOLHA JÁ FECHADA - CONFIRME NOVAMENTE")
                    If Resposta = vbYes Then
                        Resposta = MsgBox("Já que você pecisa Reabrir esta Folha então vamos usar" & vbLf & "o Túnel do Tempo." & vbLf & vbLf _
                                 & "ENTRE EM CONTATO COM NOSSO SUPORTE", MsgBoxStyle.YesNo + MsgBoxStyle.Information + MsgBoxStyle.DefaultButton2, "Mensagem 10174 - REABRIR FOLHA.  Já Falou com nosso Suporte?")
                        If Resposta = vbYes Then
                            ' The reopen is written first, then the sheet label is refreshed, and
                            ' then the log records that refreshed label text.
                            Gravacao_TabFolha_Lacrada_Reabre()
                            Preenche_LBLFOLHA()
                            Gravacao_LOG(wwTimer3x, 0, "Reabrindo Folha Fechada: " & Frm200x.LBLFolhaAtual.Text)
                        End If
                    End If
                End If
            End If
        Else
            ' Any state other than "L" or "C" is reported as already open. A calculated sheet is
            ' pointed to menu 1-1-7 instead.
            If FolhaUSU_Situacao = "C" Then MSGBOX_ROTINA("1103", "ESTA FOLHA ESTA APENAS CALCULADA.  Reabrir pelo Menu: 1-1-7") Else MSGBOX_ROTINA("1101", Space(20) & "ESTA FOLHA JÁ ESTA ABERTA." & Space(20))
            GoTo SaidaUnica
        End If

SaidaUnica:
        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Prepares the shared text-entry form to ask for an authentication code.
    ''' </summary>
    Public Sub Rotina_Menu_Frm200_Cadastro_Folha_Autenticar()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "Rotina_Menu_Frm200_Cadastro_Folha_Autenticar"
        ' When a caller has already set one of the three other authenticate options, Opcao and
        ' Timer3x are left as they are. This lets the same routine serve those callers too.
        If Opcao <> "FERIAS_AUTENTICAR" And Opcao <> "RESCISAO_AUTENTICAR" And Opcao <> "ADIANTA_AUTENTICAR" Then
            Opcao = "FOLHA_AUTENTICAR"
            Timer3x = 1 : wwTimer3x = "1-1-8"
        End If
        GrupoUsuario_Menu_Liberado()
        Preenche_Help_MENU()

        If ERRO = "E" Then GoTo SaidaUnica

        ' These mParaForm slots configure the text form. They must be set before
        ' Configura_FrmTexto reads them.
        mParaForm(1) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(2) = 380
        mParaForm(103) = 12

        ZeroAntes(nLacre, 6)
        ' The prompt uses CampoZero as left by ZeroAntes(nLacre, 6), and slot 101 gets the same
        ' text.
        mParaForm(11) = "Código de Autenticação para " & CampoZero
        mParaForm(101) = mParaForm(11)
        mParaForm(20) = "CAMPO1"
        FrmTextox.txtTexto.Text = ""
        Configura_FrmTexto(0)

SaidaUnica:
        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Reopens a sheet that is only calculated. Sealed and open sheets get a message instead.
    ''' </summary>
    Public Sub Rotina_Menu_Frm200_Cadastro_FolhaCalculada_Reabrir()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "Rotina_Menu_Frm200_Cadastro_FolhaCalculada_Reabrir"

        Opcao = "FOLHA_CALC_REABRIR"
        Timer3x = 1 : wwTimer3x = "1-1-7"

        GrupoUsuario_Menu_Liberado()
        ' ACCESS_DATABASE_ABRIR_FECHAR("FECHAR") runs before ERRO is tested, so it runs even when
        ' permission is refused.
        ACCESS_DATABASE_ABRIR_FECHAR("FECHAR")
        If ERRO = "E" Then GoTo SaidaUnica

        If FolhaUSU_Situacao = "C" Then
            Gravacao_TabFolha_Calculo_Reabre()
            Preenche_LBLFOLHA()
            Gravacao_LOG(wwTimer3x, 0, "Reabrindo Folha Calculada: " & Frm200x.LBLFolhaAtual.Text)
        Else
            ' Sealed sheets are sent to menu 1-1-6. Any other state that is not "C" is reported as
            ' already open.
            If FolhaUSU_Situacao = "L" Then MSGBOX_ROTINA("1103", "ESTA FOLHA JÁ ESTA FECHADA.  Reabrir pelo Menu: 1-1-6") Else MSGBOX_ROTINA("1101", Space(20) & "ESTA FOLHA JÁ ESTA ABERTA." & Space(20))
        End If

SaidaUnica:
        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Seals a calculated sheet by writing situacao 'L' and the seal number, date and time to
    ''' tabfolhas.
    ''' </summary>
    Public Sub Rotina_Menu_Frm200_Cadastro_FolhaCalculada_Lacrar()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "Rotina_Menu_Frm200_Cadastro_FolhaCalculada_Reabrir"

        wwsNew(1) = RTrim(Frm200x.LBLFolhaAtual.Text)
        ' Right-pads the current sheet label to 70 characters. For example, a 50-character label
        ' gets 20 spaces. Longer labels are kept whole.
        If Len(wwsNew(1)) < 70 Then wwsNew(1) = wwsNew(1) & Space(70 - Len(wwsNew(1)))

        Timer3x = 1 : wwTimer3x = "1-1-5"

        GrupoUsuario_Menu_Liberado()

        If ERRO = "E" Then GoTo SaidaUnica

        ' Resposta is set to vbYes, so the If below always runs.
        Resposta = vbYes
        If Resposta = vbYes Then
            Opcao = "FOLHA_CALC_LACRAR"
            ' The row key is taken from xRow_Folha before the update and is used in the WHERE
            ' clause.
            Acesso_TabFolha = xRow_Folha("acesso")
            If FolhaUSU_Situacao = "C" Then
                Call Ordem_Servico()
                ' The seal number is nOS as it stands after Ordem_Servico. lacre_hora joins the
                ' characters at positions 12–13 and 15–16 of Now's text. If Now reads "dd/MM/yyyy
                ' HH:mm:ss", then 14:37 becomes "1437".
                SQLTEXTO = "UPDATE tabfolhas SET situacao = 'L' , lacre_numero = " + Str(nOS) + " , lacre_data = '" & HojeInvertido & "' , lacre_hora = '" & RTrim(Mid(Now, 12, 2) & Mid(Now, 15, 2) & "'") & " WHERE acesso = " & Str(Acesso_TabFolha)
                Gravacao_BANCODADOS(SQLTEXTO, "tabfolhas", "FOLHAnnn")
                Gravacao_LOG(wwTimer3x, 0, "Lacrando Folha: " & Mid(FrmListx.ListSele.Text, 1, 60) & "Lacre Numero:" & Str(nOS))
                If p1 <> 7754 Then Preenche_LBLFOLHA()
                ' The in-memory state is set to "L" after the write, so later checks in this
                ' session treat the sheet as sealed.
                FolhaUSU_Situacao = "L"
            Else
                ' Both messages show the company code as formatted by ZeroAntes(…, 4) into
                ' CampoZero.
                If FolhaUSU_Situacao = "L" Then
                    'Vamos deixar esta mensagem dizendo que já esta lacrada
                    Call ZeroAntes(xRow_EMP("codigo"), 4)
                    MSGBOX_ROTINA("1103", "Empresa: " & CampoZero & " - FOLHA JÁ ESTA FECHADA" & Space(10))
                Else
                    Call ZeroAntes(xRow_EMP("codigo"), 4)
                    MSGBOX_ROTINA("1101", "Empresa: " & CampoZero & Space(4) & "Esta FOLHA esta ABERTA. Para LACRAR precisa ser CALCULADA" & Space(10))
                End If
            End If
        End If

SaidaUnica:
        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Opens employee selection for a branch change. Unlike the next three routines, it first
    ''' refuses when mPara1(1) is "N".
    ''' </summary>
    Public Sub Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_Filial_124F_Click()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_Filial_124F_Click"

        ' This check runs before the permission call, so no timer caption is set when it exits
        ' here.
        If mPara1(1) = "N" Then MSGBOX_ROTINA("1201", "") : GoTo SaidaUnica

        Timer3x = 1 : wwTimer3x = "1-2-4-F"

        GrupoUsuario_Menu_Liberado()

        If ERRO = "E" Then GoTo SaidaUnica

        ' Opcao is set only after permission passes, so a refused call leaves the previous Opcao
        ' in place.
        Opcao = "CAD_FUN_ALT_FILIAL"
        Call Ordem_Servico()
        Timer2x = 1 : wwTimer2x = "MUDANÇA-FILIAL"
        Preenche_Help_MENU()
        ' The selection form is reset with FrmRegSel_Original before the routine labels it and
        ' sets FrmRegSel_Altera to 1.
        FrmRegSel_Original()
        FrmRegSelx.lblRegSel_Operacao.Text = "Seleção de Funcionários:  para ALTERAR FILIAL" : FrmRegSel_Altera = 1
        ' Filter slots 201–205 and 211–219 are blanked so no earlier selection carries over. Slot
        ' 214 is left as it is.
        mParaForm(201) = "" : mParaForm(202) = "" : mParaForm(203) = "" : mParaForm(204) = "" : mParaForm(205) = ""
        mParaForm(211) = "" : mParaForm(212) = "" : mParaForm(213) = "" : mParaForm(215) = "" : mParaForm(216) = "" : mParaForm(217) = "" : mParaForm(218) = "" : mParaForm(219) = ""
        ' The list is filled before the form is shown and focused. Configura_FrmRegSel runs last.
        Preenche_FrmRegSel()
        FrmRegSelx.Show()
        FrmRegSelx.ListRegs.Focus()
        Configura_FrmRegSel()

SaidaUnica:
        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Same flow as the branch change, with the horário caption and Opcao and no mPara1 check.
    ''' </summary>
    Public Sub Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_Horario_124H_Click()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_Sindicato_124S_Click"

        Timer3x = 1 : wwTimer3x = "1-2-4-H"

        GrupoUsuario_Menu_Liberado()

        If ERRO = "E" Then GoTo SaidaUnica

        Opcao = "CAD_FUN_ALT_HORARIO"
        Call Ordem_Servico()
        Timer2x = 1 : wwTimer2x = "MUDANÇA-HORÁRIO"
        Preenche_Help_MENU()
        FrmRegSel_Original()
        FrmRegSelx.lblRegSel_Operacao.Text = "Seleção de Funcionários:  para ALTERAR HORÁRIO" : FrmRegSel_Altera = 1
        mParaForm(201) = "" : mParaForm(202) = "" : mParaForm(203) = "" : mParaForm(204) = "" : mParaForm(205) = ""
        mParaForm(211) = "" : mParaForm(212) = "" : mParaForm(213) = "" : mParaForm(215) = "" : mParaForm(216) = "" : mParaForm(217) = "" : mParaForm(218) = "" : mParaForm(219) = ""
        Preenche_FrmRegSel()
        FrmRegSelx.Show()
        FrmRegSelx.ListRegs.Focus()
        Configura_FrmRegSel()


SaidaUnica:
        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Same selection flow, for changing monthly worked hours.
    ''' </summary>
    Public Sub Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_HorasTrabMes_124M_Click()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_HorasTrabMes_124M_Click"

        Timer3x = 1 : wwTimer3x = "1-2-4-M"

        GrupoUsuario_Menu_Liberado()

        If ERRO = "E" Then GoTo SaidaUnica

        Opcao = "CAD_FUN_ALT_HORASTRABMES"
        Call Ordem_Servico()
        Timer2x = 1 : wwTimer2x = "MUDANÇA-HORAS TRAB MES"
        Preenche_Help_MENU()
        FrmRegSel_Original()
        FrmRegSelx.lblRegSel_Operacao.Text = "Seleção de Funcionários:  para ALTERAR HORAS TRABALHADAS MES" : FrmRegSel_Altera = 1
        mParaForm(201) = "" : mParaForm(202) = "" : mParaForm(203) = "" : mParaForm(204) = "" : mParaForm(205) = ""
        mParaForm(211) = "" : mParaForm(212) = "" : mParaForm(213) = "" : mParaForm(215) = "" : mParaForm(216) = "" : mParaForm(217) = "" : mParaForm(218) = "" : mParaForm(219) = ""
        Preenche_FrmRegSel()
        FrmRegSelx.Show()
        FrmRegSelx.ListRegs.Focus()
        Configura_FrmRegSel()

SaidaUnica:
        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Same selection flow, for changing weekly worked hours. Only Opcao, the captions and the
    ''' label differ.
    ''' </summary>
    Public Sub Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_HorasTrabSemana_124R_Click()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_HorasTrabMes_124M_Click"

        Timer3x = 1 : wwTimer3x = "1-2-4-R"

        GrupoUsuario_Menu_Liberado()

        If ERRO = "E" Then GoTo SaidaUnica

        Opcao = "CAD_FUN_ALT_HORASTRABSEMANA"
        Call Ordem_Servico()
        Timer2x = 1 : wwTimer2x = "MUDANÇA-HORAS TRAB SEMANA"
        Preenche_Help_MENU()
        FrmRegSel_Original()
        FrmRegSelx.lblRegSel_Operacao.Text = "Seleção de Funcionários:  para ALTERAR HORAS TRABALHADAS NA SEMANA" : FrmRegSel_Altera = 1
        mParaForm(201) = "" : mParaForm(202) = "" : mParaForm(203) = "" : mParaForm(204) = "" : mParaForm(205) = ""
        mParaForm(211) = "" : mParaForm(212) = "" : mParaForm(213) = "" : mParaForm(215) = "" : mParaForm(216) = "" : mParaForm(217) = "" : mParaForm(218) = "" : mParaForm(219) = ""
        Preenche_FrmRegSel()
        FrmRegSelx.Show()
        FrmRegSelx.ListRegs.Focus()
        Configura_FrmRegSel()

SaidaUnica:
        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '==============================================================================================================================


End Module
