' Menu handlers here prepare and show the FrmTABTABx, FrmFilialx, FrmSindX, FrmCCx and Frm400x
' screens, and two routines rewrite one tabreg row each from FrmEstrangx and FrmEstagiox. Each
' menu handler sets shared globals (Opcao, Timer3x, wwTimer3x, and for FrmTABTABx also TabTab,
' TabTabG and mParaTAB) and then calls SR_Folha.GrupoUsuario_Menu_Liberado. It goes on only if
' ERRO is not "E" after that call. The FrmTABTABx opening routines work in pairs with
' EvitaDUP_Menu_FrmTab_Incluir, which reads the TabTab and mParaTAB values they leave behind to
' choose captions, panels and visible fields. Several routines push their name onto LocalPro
' through the ELLocal depth counter on entry and pop it on exit.
Option Strict Off
Option Explicit On
Partial Module SR_EvitaDUP
    Public Sub EvitaDUP_Menu_Cadastro_PlanoSaude_Operadora()

        ' ELLocal is a depth counter into LocalPro: it is raised on entry to record this routine
        ' and lowered on exit.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_EvitaDUP: EvitaDUP_Menu_Cadastro_PlanoSaude_Operadora"
        Timer3x = 1
        wwTimer3x = "1-7-S"
        SR_Folha.GrupoUsuario_Menu_Liberado()

        If ERRO <> "E" Then
            SR_Preenche.Preenche_Help_MENU()
            sr_Diversos.Limpa_FrmTABTAB()
            Opcao = "CAD_PLANOSAUDE"
            ' The inclusion routine reads these: a nonzero mParaTAB(1) shows the txtTAB1 field and
            ' a nonzero mParaTAB(3) shows the third field, which holds the CNPJ here.
            mParaTAB(1) = "6"
            mParaTAB(2) = "30"
            mParaTAB(3) = "14"
            ' Setting TabTabG as well as TabTab matters because EvitaDUP_Menu_FrmTab_Incluir
            ' copies TabTabG into TabTab whenever it is positive. The value 22 then makes it show
            ' the gbPlanoSaude panel.
            TabTab = 22
            TabTabG = 22
            FrmTABTABx.lblExtra.Visible = False
            FrmTABTABx.cmdExtra.Visible = False
            FrmTABTABx.gb1.Visible = False
            FrmTABTABx.Text = "Lannelor:  Cadastro de Operadora de Plano de Saude"
            FrmTABTABx.cmdMostrar.Text = "&Mostrar as  OPERADORAS  já cadastradas"
            FrmTABTABx.cmdMostrar.Visible = True
            FrmTABTABx.LBLTabela.Text = "Operadoras já Cadastradas"
            FrmTABTABx.LBLTAB1.Text = "Código ANS"
            FrmTABTABx.LBLTAB2.Text = "Nome da Operadora"
            FrmTABTABx.LBLTAB3.Text = "CNPJ da Operadora"
            FrmTABTABx.Menu_FrmTab_Verbas.Visible = True
            FrmTABTABx.Menu_FrmTab_Valores.Visible = True
            FrmTABTABx.Menu_FrmTab_ListaDescontos.Visible = True
            FrmTABTABx.Enabled = True
            FrmTABTABx.Activate()
            FrmTABTABx.Show()
            FrmTABTABx.Focus()

        End If

        ' The counter is clamped at zero so that an unbalanced exit can never leave a negative
        ' index into LocalPro.
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then
            ELLocal = 0
        End If
    End Sub
    Public Sub EvitaDUP_Menu_Cadastro_TabAuxiliares_Filial()
        Timer1x = 0
        Timer2x = 0
        Timer3x = 1
        wwTimer3x = "1-7-2"
        SR_Folha.GrupoUsuario_Menu_Liberado()

        If ERRO <> "E" Then
            ' When wwsNew(77) is "EMPRESA", Opcao keeps whatever value the caller set, so the
            ' branch form can be opened from that flow without replacing its option.
            If wwsNew(77) <> "EMPRESA" Then
                Opcao = "CAD_FILIAL"
            End If
            SR_Preenche.Preenche_Help_MENU()

            FrmFilialx.Text = "Lannelor: CADASTRAMENTO DE FILIAIS - " & RTrim(Frm200x.LBLEmpresa.Text)
            FrmFilialx.ListFilial.Items.Clear()
            ' Preenche_Matriz_Filial("ATIVO") fills mFilial as a 1-based array and sets ELFilial
            ' to its count. The loop below shows only the first 39 characters of each entry.
            SR_Preenche.Preenche_Matriz_Filial("ATIVO")
            If ELFilial > 0 Then
                FrmFilialx.ListFilial.BeginUpdate()
                For z = 1 To ELFilial
                    FrmFilialx.ListFilial.Items.Add(Mid(mFilial(z), 1, 39))
                Next z
                FrmFilialx.ListFilial.EndUpdate()
                ' The first item is selected only inside the ELFilial > 0 guard, because setting
                ' SelectedIndex to 0 on an empty ListBox throws.
                FrmFilialx.ListFilial.SelectedIndex = 0
            End If
            FrmFilialx.gbForm.Visible = True
            FrmFilialx.cmdGravar.Visible = False
            FrmFilialx.cmdVoltar.Visible = True
            sr_Diversos.Limpa_FrmEndereco()
            SR_LOAD.Unload_Menu_Principal()
            FrmFilialx.Activate()
            FrmFilialx.Show()
            FrmFilialx.Focus()
        End If

    End Sub
    Public Sub EvitaDUP_Menu_Cadastro_TabAuxiliares_LocalTrab()

        ' When the first parameter flag mPara1(3) is "N", the routine shows message 1221 and
        ' leaves before it touches any global or form.
        If mPara1(3) = "N" Then
            MSGBOX_ROTINA("1221", "")
            Exit Sub
        End If

        Timer3x = 1
        wwTimer3x = "1-7-6"
        SR_Folha.GrupoUsuario_Menu_Liberado()

        If ERRO <> "E" Then
            SR_Preenche.Preenche_Help_MENU()

            sr_Diversos.Limpa_FrmTABTAB()
            Opcao = "CAD_LT"
            ' A mParaTAB(1) of "0" makes the inclusion routine hide txtTAB1 and put the focus in
            ' txtTAB2, so only a name is typed for this table.
            mParaTAB(1) = "0"
            mParaTAB(2) = "30"
            SR_LOAD.Unload_Menu_Principal()
            ' TabTab 9 is the case that the inclusion routine uses for gb2, the branch button, and
            ' the "link to a city" extra button.
            TabTab = 9

            FrmTABTABx.Menu_FrmTab_Inclusao.Visible() = True
            FrmTABTABx.Menu_FrmTab_Alterar.Visible() = True
            FrmTABTABx.Menu_FrmTab_Desativar.Visible() = True
            FrmTABTABx.Menu_FrmTab_Reativar.Visible() = True
            FrmTABTABx.Menu_FrmTab_Listagem.Visible() = True

            FrmTABTABx.lblExtra.Visible = False
            FrmTABTABx.cmdExtra.Visible = False
            FrmTABTABx.Text = "Lannelor:  Cadastro de Local de Trabalho"
            FrmTABTABx.cmdMostrar.Text = "&Mostrar os LOCAIS DE TRABALHO já cadastrados"
            FrmTABTABx.cmdMostrar.Visible = True
            FrmTABTABx.LBLTabela.Text = "Locais de Trabalho já Cadastrados"
            FrmTABTABx.LBLTAB2.Text = "Nome do Local"
            FrmTABTABx.lblMensag.Text = ""
            FrmTABTABx.cmdVoltar.Text = "Tela Principal"
            FrmTABTABx.Visible() = True
            FrmTABTABx.Show()
            FrmTABTABx.Focus()
        End If
    End Sub
    Public Sub EvitaDUP_TabREG_Grava_Estrangeiro()

        ' Any existing row for this Acesso_TabCAD with OP1 1 and OP2 223 is found first and
        ' deleted by its acesso key. Gravacao_TabREG then writes a fresh row, so the save replaces
        ' the stored row instead of adding one beside it.
        Call Leitura_TabREG(Acesso_TabCAD, "1", "223", "", "", "", "", "", "", "", "", "", "registro")
        If xTabREG.Rows.Count > 0 Then
            xRow_REG = xTabREG.Rows(0)
            SQLTEXTO = "DELETE FROM tabreg" &
            " WHERE acesso = " & Str(xRow_REG("acesso"))
            Call ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")
        End If

        wTabReg_Registro = Acesso_TabCAD
        wTabReg_OP1 = 1
        wTabReg_OP2 = 223
        ' Val reads the leading digits and stops at the first non-digit. A label such as "105 -
        ' text" gives 105, and only the first three characters (two for the entry condition) are
        ' considered.
        wTabReg_Ref1 = Val(Mid(FrmEstrangx.lblNacion2.Text, 1, 3))
        wTabReg_Ref2 = Val(Mid(FrmEstrangx.lblCondEntrada2.Text, 1, 2))
        wTabReg_Ref3 = 0
        ' The hour is taken from characters 12-13 and the minute from characters 15-16 of the
        ' current date-time's string form. For a day/month/year hour:minute:second layout, 14:37
        ' gives "1437"; other culture layouts shift these positions.
        wTabReg_Hora = RTrim(Mid(System.DateTime.Now, 12, 2) & Mid(System.DateTime.Now, 15, 2))

        Texto_NumeroTotal(FrmEstrangx.txtDataChegada.Text)
        wTabReg_data1i = HojeInvertido
        ' Texto_NumeroTotal leaves the digits of the typed date in CampoNumero, which are
        ' reordered from ddMMyyyy into yyyyMMdd. The digits "01022020" become "20200201".
        wTabReg_data1f = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
        wTabReg_data2i = "0"
        wTabReg_data2f = "0"
        wTabReg_campotxt16 = ""

        w1s = "N"
        w2s = "N"
        If FrmEstrangx.chkFilhos.Checked = True Then
            w1s = "S"
        End If
        If FrmEstrangx.chkCasado.Checked = True Then
            w2s = "S"
        End If
        ' The result is a fixed 23-character field: 20 spaces, a space, the children flag at
        ' position 22 and the married flag at position 23. With only chkFilhos checked, it ends in
        ' "SN".
        wTabReg_campotxt24 = Space(20) & " " & w1s & w2s
        wTabReg_Comentario = ""
        Call Gravacao_TabREG()

    End Sub
    Public Sub EvitaDUP_TabREG_Grava_Estagiario()

        ' The same delete-then-write pattern as the foreigner register is used, here keyed on OP1
        ' 1 and OP2 212.
        Call Leitura_TabREG(Acesso_TabCAD, "1", "212", "", "", "", "", "", "", "", "", "", "registro")
        If xTabREG.Rows.Count > 0 Then
            xRow_REG = xTabREG.Rows(0)
            SQLTEXTO = "DELETE FROM tabreg" &
            " WHERE acesso = " & Str(xRow_REG("acesso"))
            Call ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")
        End If

        wTabReg_Registro = Acesso_TabCAD
        wTabReg_OP1 = 1
        wTabReg_OP2 = 212
        wTabReg_Ref1 = 0
        wTabReg_Hora = RTrim(Mid(System.DateTime.Now, 12, 2) & Mid(System.DateTime.Now, 15, 2))
        ' The start date is a fixed literal. Only the end date comes from the form.
        wTabReg_data1i = "11110101"                                             'data1_inicio
        wTabReg_data2i = "0"
        wTabReg_data2f = "0"

        Texto_NumeroTotal(FrmEstagiox.txtDataTermino.Text)
        wTabReg_data1f = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)

        Texto_NumeroTotal(FrmEstagiox.txtEnsino_CNPJ.Text)
        ' The school's CNPJ is stored as the digit string that Texto_NumeroTotal leaves in
        ' CampoNumero.
        wTabReg_campotxt16 = CampoNumero
        ' The eight checkboxes build an eight-character S/N string in this fixed order: two nature
        ' flags, then six level flags. With only chkNat_Obriga and chkNivel_Superior checked, the
        ' string is "SNNNNSNN". Readers of campotxt24 depend on this position order.
        w1s = ""
        If FrmEstagiox.chkNat_Obriga.Checked = True Then
            w1s = "S"
        Else
            w1s = "N"
        End If
        If FrmEstagiox.chkNat_NAO.Checked = True Then
            w1s = w1s & "S"
        Else
            w1s = w1s & "N"
        End If
        If FrmEstagiox.chkNivel_Funda.Checked = True Then
            w1s = w1s & "S"
        Else
            w1s = w1s & "N"
        End If
        If FrmEstagiox.chkNivel_Medio.Checked = True Then
            w1s = w1s & "S"
        Else
            w1s = w1s & "N"
        End If
        If FrmEstagiox.chkNivel_Forma.Checked = True Then
            w1s = w1s & "S"
        Else
            w1s = w1s & "N"
        End If
        If FrmEstagiox.chkNivel_Superior.Checked = True Then
            w1s = w1s & "S"
        Else
            w1s = w1s & "N"
        End If
        If FrmEstagiox.chkNivel_Especial.Checked = True Then
            w1s = w1s & "S"
        Else
            w1s = w1s & "N"
        End If
        If FrmEstagiox.chkNivel_MaeSocial.Checked = True Then
            w1s = w1s & "S"
        Else
            w1s = w1s & "N"
        End If
        wTabReg_campotxt24 = w1s
        ' Only the first 60 characters of the school name are kept, with trailing spaces trimmed.
        wTabReg_Comentario = RTrim(Mid(FrmEstagiox.txtEnsino_RazaoSocial.Text, 1, 60))
        Call Gravacao_TabREG()

    End Sub
    Public Sub EvitaDUP_Menu_Cad_Sindicato()
        ' Unlike the other menu handlers, this one sets Opcao before the
        ' GrupoUsuario_Menu_Liberado call, so it changes even if ERRO comes back as "E".
        Opcao = "CAD_SIND"
        Timer3x = 1
        wwTimer3x = "1-7-7"
        SR_Folha.GrupoUsuario_Menu_Liberado()

        If ERRO <> "E" Then
            SR_Preenche.Preenche_Help_MENU()
            SR_LOAD.Unload_Menu_Principal()

            FrmSindX.gbBarra.Visible = True
            FrmSindX.cmdVoltar.Text = "&Cancelar"
            FrmSindX.Menu_FrmSind_Incluir.Visible() = True
            FrmSindX.Menu_FrmSind_Alterar.Visible() = True
            FrmSindX.Menu_FrmSind_Desativar.Visible() = True
            FrmSindX.Menu_FrmSind_Reativar.Visible() = True
            FrmSindX.Menu_FrmSind_Listagem.Visible() = True
            FrmSindX.cmdGravar.Visible = False
            FrmSindX.Activate()
            FrmSindX.Show()
            FrmSindX.Focus()
        End If

    End Sub
    Public Sub EvitaDUP_Menu_FrmTab_Incluir()
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_EvitaDUP: EvitaDUP_Menu_FrmTab_Incluir"

        ' The complement table is not opened for inclusion, because its ten entries already exist.
        ' The routine jumps straight to the shared exit so that the return caption and the ELLocal
        ' pop still run.
        If Opcao = "CAD_VERBA_COMPLEMENTO" Or TabTab = 8 Then
            MsgBox("10 Complementos das Verbas estão pré-gravados com o nome RESERVADO" & vbLf & vbLf &
                   "Use a opção de 2-ALTERAR para definir seus Complementos",
                  vbInformation + vbOKOnly, "Mensagem 10229 - Cadastramento de COMPLEMENTO DE VERBAS")
            GoTo Saida_Do_Msgbox
        End If

        Opcao = "TABTAB_INC"
        Timer1x = 0
        Timer2x = 1
        wwTimer2x = "INCLUINDO"
        ' A positive TabTabG, left by an opening routine such as the health-plan one, takes
        ' precedence over the current TabTab.
        If TabTabG > 0 Then
            TabTab = TabTabG
        End If

        If TabTab = 9 Then
            FrmTABTABx.gb2.Visible = True
        Else
            FrmTABTABx.gb2.Visible = False
        End If

        ' Each TabTab value chooses the wwTimer3x code and window title before the
        ' GrupoUsuario_Menu_Liberado call below. A TabTab without a case here keeps the previous
        ' code and title.
        If TabTab = 1 Then
            wwTimer3x = "1-7-C-1"
            FrmTABTABx.Text = "Lannelor:  Cadastro de Cidades"
        End If
        If TabTab = 2 Then
            wwTimer3x = "1-7-B-1"
            FrmTABTABx.Text = "Lannelor:  Cadastro de Bairros"
        End If
        If TabTab = 3 Then
            wwTimer3x = "1-7-M-1"
            FrmTABTABx.Text = "Lannelor:  Cadastro de Motivos de Aumentos Salariais"
        End If
        If TabTab = 8 Then                                                     'COMPLEMENTOS DE VERBAS
            wwTimer3x = "1-6-5"
            FrmTABTABx.Text = "Lannelor:  Cadastro de Complemento de Nome da Verba"
        End If
        If TabTab = 9 Then
            wwTimer3x = "1-7-6-1"
            FrmTABTABx.Text = "Lannelor:  Cadastro de Local de Trabalho"
        End If
        If TabTab = 10 Then
            wwTimer3x = "1-7-J-1"
            FrmTABTABx.Text = "Lannelor:  Cadastro de Justificativa de Faltas"
        End If
        If TabTab = 21 Then
            wwTimer3x = "1-7-V-1"
            FrmTABTABx.Text = "Lannelor:  Cadastro de Tipos de Vale Transporte"
        End If

        ' The health-plan panel is shown only for TabTab 22, with both plan checkboxes cleared,
        ' and it is hidden for every other table.
        If TabTab = 22 Then
            wwTimer3x = "1-7-S"                                                    'CADASTRO DE OPERADORAS DE PLANO DE SAUDE
            FrmTABTABx.Text = "Lannelor:  Cadastro de Operadoras de Plano de Saude"
            FrmTABTABx.gbPlanoSaude.Visible = True
            FrmTABTABx.gbPlanoSaude.Top = 200
            FrmTABTABx.chkPlanoFun.Checked = False
            FrmTABTABx.chkPlanoDep.Checked = False
        Else
            FrmTABTABx.gbPlanoSaude.Visible = False
        End If

        SR_Folha.GrupoUsuario_Menu_Liberado()
        ' If ERRO is "E" after the call, the form setup is skipped, but the exit label still
        ' resets cmdVoltar and pops ELLocal.
        If ERRO = "E" Then
            GoTo Saida_Do_Msgbox
        End If

        ' Only tables 1, 9 and 21 get the extra button and label. For table 9, the branch controls
        ' also depend on mPara1(1) being "S".
        If TabTab = 1 Or TabTab = 21 Or TabTab = 9 Then
            FrmTABTABx.lblExtra.Visible = True
            FrmTABTABx.cmdExtra.Visible = True
            If TabTab = 9 Then
                If mPara1(1) = "S" Then
                    FrmTABTABx.cmdFilial.Visible = True
                    FrmTABTABx.lblFilial.Visible = True
                Else
                    FrmTABTABx.cmdFilial.Visible = False
                    FrmTABTABx.lblFilial.Visible = False
                End If
                FrmTABTABx.cmdExtra.Text() = "&Vincular Local de Trabalho a uma Cidade"
            End If

            If TabTab = 21 Then
                FrmTABTABx.cmdExtra.Text() = "&Vincular Vale a uma Cidade"
            End If

            If TabTab = 9 Then
                FrmTABTABx.lblExtra.Text() = "Local Trab NÃO vinculado a nenhuma cidade"
            End If
            If TabTab = 21 Then
                FrmTABTABx.lblExtra.Text() = "Vale Transp NÃO vinculado a nenhuma cidade"
            End If
        Else
            FrmTABTABx.lblExtra.Visible = False
            FrmTABTABx.cmdExtra.Visible = False
        End If
        SR_Preenche.Preenche_Help_MENU()
        SR_Posicao.Posicao_FrmTabTab(1)
        FrmTABTABx.cmdGravar.Visible = True
        FrmTABTABx.gbForm.Visible = True
        FrmTABTABx.txtTAB1.Text() = ""
        FrmTABTABx.txtTAB2.Text() = ""
        Call SR_Preenche.Preenche_FrmTabTab_ListTAB()
        ' ELop is clamped before it is used to index Opcao1, so a negative depth reads entry 0
        ' instead of going out of range.
        If ELop < 0 Then
            ELop = 0
        End If
        ' When Implantando is positive, or the caller chain came from FRMENDERECO, the menu items
        ' are hidden and cmdSaida is shown. cmdVoltar stays visible only in the FRMENDERECO case.
        If Implantando > 0 Or Mid(Opcao1(ELop), 1, 11) = "FRMENDERECO" Then
            If Mid(Opcao1(ELop), 1, 11) = "FRMENDERECO" Then
                FrmTABTABx.cmdVoltar.Visible = True
            Else
                FrmTABTABx.cmdVoltar.Visible = False
            End If

            FrmTABTABx.cmdSaida.Visible = True

            FrmTABTABx.Menu_FrmTab_Inclusao.Visible() = False
            FrmTABTABx.Menu_FrmTab_Alterar.Visible() = False
            FrmTABTABx.Menu_FrmTab_Desativar.Visible() = False
            FrmTABTABx.Menu_FrmTab_Reativar.Visible() = False
            FrmTABTABx.Menu_FrmTab_Listagem.Visible() = False
        Else
            FrmTABTABx.Menu_FrmTab_Inclusao.Visible() = True
            FrmTABTABx.Menu_FrmTab_Alterar.Visible() = True
            FrmTABTABx.Menu_FrmTab_Desativar.Visible() = True
            FrmTABTABx.Menu_FrmTab_Reativar.Visible() = True
            FrmTABTABx.Menu_FrmTab_Listagem.Visible() = True
        End If

        ' The visibility of the first field follows mParaTAB(1). The focus goes to txtTAB1 when
        ' that field is shown and otherwise to txtTAB2.
        If Val(mParaTAB(1)) = 0 Then
            FrmTABTABx.LBLTAB1.Visible = False
            FrmTABTABx.txtTAB1.Visible = False
            FrmTABTABx.Visible() = True
            FrmTABTABx.Enabled = True
            FrmTABTABx.txtTAB2.Focus()
        Else
            FrmTABTABx.LBLTAB1.Visible = True
            FrmTABTABx.txtTAB1.Visible = True
            FrmTABTABx.Visible() = True
            FrmTABTABx.Enabled = True
            FrmTABTABx.txtTAB1.Focus()
        End If

        If Val(mParaTAB(3)) = 0 Then
            FrmTABTABx.LBLTAB3.Visible = False
            FrmTABTABx.txtTAB3.Visible = False
        Else
            FrmTABTABx.LBLTAB3.Visible = True
            FrmTABTABx.txtTAB3.Visible = True
        End If

saida_do_msgbox:
        ' The caption of the return button comes from wRS(1) after
        ' EvitaDUP_CMDVOLTAR_TEXTO_MENU_PRINCIPAL(0) runs. This block is reached on every path,
        ' including both early jumps.
        Call EvitaDUP_CMDVOLTAR_TEXTO_MENU_PRINCIPAL(0)
        FrmTABTABx.cmdVoltar.Text = wRS(1)

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then
            ELLocal = 0
        End If

    End Sub
    Public Sub EvitaDUP_Menu_CC_INC()
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_EvitaDUP: EvitaDUP_Menu_CC_INC"
        Timer1x = 0
        Timer2x = 1
        wwTimer2x = "INCLUINDO"

        Timer3x = 1
        wwTimer3x = "1-7-3-1"
        SR_Folha.GrupoUsuario_Menu_Liberado()

        If ERRO <> "E" Then
            SR_Preenche.Preenche_Help_MENU()

            FrmCCx.cmdVoltar.Text = "&Cancelar"
            FrmCCx.cmdGravar.Visible = True
            Opcao = "CAD_CC_INC"
            ' Any current list selection is cleared so the inclusion starts from an empty form
            ' rather than from a selected cost center.
            If FrmCCx.ListCC.Items.Count > 0 Then
                FrmCCx.ListCC.SelectedIndex = -1
            End If

            SR_Posicao.Posicao_FrmCC(1)
            FrmCCx.gbForm.Visible = True
            FrmCCx.lblTomador.Text = ""
            FrmCCx.gb1.Text = "Centro de Custo:  INCLUSÃO"
            FrmCCx.lblCodigo.Text = "Código"
            FrmCCx.lblEsocial_Tab10_TipoLotacao2.Text = "Clique aqui para Informar o Tipo de Lotação (e-Social Tabela 10)"

            ' txtCodigo is enabled and given the focus, because a new entry needs a code typed in
            ' first.
            FrmCCx.txtCodigo.Enabled = True
            FrmCCx.txtCodigo.Focus()
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then
            ELLocal = 0
        End If
    End Sub
    Public Sub EvitaDUP_Menu_Menu_Relatorios_Eventuais_ContratoExperiencia()
        'PASSOS: 1-RELATO_CONTRATO_EXPERIENCIA 
        'Listagem de funcionários vigindo ou Finalizados Contratos de Experiencia
        '------------------------------------------------------------------------
        ELLocal = ELLocal + 1
        ' The routine name stored here is the string as written, and it is what LocalPro shows for
        ' this level.
        LocalPro(ELLocal) = "SR_MENU: Rotina_Menu_Frm200_Relatorios_Eventuais_Demitidos_na_Folha"

        Opcao = "RELATO_CONTRATO_EXPERIENCIA"
        Timer2x = 1                                                     'true
        wwTimer2x = "LISTA CONTRATOS EXPERIENCIA"

        Timer3x = 1                                                     'true
        wwTimer3x = "6-E-6"

        SR_Folha.GrupoUsuario_Menu_Liberado()
        If ERRO <> "E" Then
            SR_Preenche.Preenche_Help_MENU()
            ' Preenche_Frm400 prepares Frm400x before it is shown. The report option is already in
            ' Opcao, which is set above.
            SR_Preenche.Preenche_Frm400()
            Frm400x.Show()
            Frm400x.Focus()
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then
            ELLocal = 0
        End If

    End Sub
End Module
