' Prepares the registration screens reached from the menus: the company or employee bank account
' form, neighborhoods, cities, work schedules, job functions and three eSocial management screens,
' plus one helper that formats a fixed-width line for the mselOutrasFontes list. Each procedure
' pushes its name onto LocalPro at index ELLocal on entry and pops it on exit, clamping the index
' at zero. Most menu procedures first call GrupoUsuario_Menu_Liberado and jump to their exit label
' when ERRO is "E", so no form is touched. They communicate with the forms only through shared
' globals such as Opcao, Opcao1(ELop), mParaForm, mParaTAB, TabTab and xRow_REG/xTabREG.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Module SR_EvitaDUP
	
    ''' <summary>
    ''' Builds one display line from the current xRow_REG and appends it to mselOutrasFontes. The
    ''' formatting helpers leave their output in wwsNew(1), which each later helper overwrites, so
    ''' results are copied to wwsNew(31) and wwsNew(32) before being combined.
    ''' </summary>
    Sub EvitaDUP_Preenche_Linha_OutrasFontes()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_EvitaDUP = EvitaDUP_Preenche_Linha_OutrasFontes"
        ' The formatted CNPJ is read back from wwsNew(1) on the next line; copying it out first
        ' keeps it from being lost when PONTUA writes to the same slot.
        Pontua_CNPJ_CEI_CPF_PIS(xRow_REG.Item("campotxt16"), "CNPJ")
        wwsNew(31) = wwsNew(1)
        PONTUA(Val(xRow_REG.Item("campotxt24")), 2) : wwsNew(32) = wwsNew(1)
        ' data1i is cut as year in characters 1-4 and month in 5-6, so "202403" is shown as
        ' "03/2024".
        wwsNew(1) = "CNPJ: " & wwsNew(31) & "  Periodo: de " & Mid(xRow_REG.Item("data1i"), 5, 2) & "/" & Mid(xRow_REG.Item("data1i"), 1, 4)
        ' An end of "999999" is shown as an open period instead of a month/year.
        If xRow_REG.Item("data1f") = "999999" Then
            wwsNew(1) = wwsNew(1) & " até (em aberto)  "
        Else
            ' " até MM/YYYY  " is 14 characters and the 4 spaces below bring it to 18, the length
            ' of " até (em aberto)  ", so the Valor Total column lines up in both branches.
            wwsNew(1) = wwsNew(1) & " até " & Mid(xRow_REG.Item("data1f"), 5, 2) & "/" & Mid(xRow_REG.Item("data1f"), 1, 4) & "  "
            wwsNew(1) = wwsNew(1) & Space(4)
        End If
        ' Right-justifies the amount in a 12-character field, e.g. "1.234,56" (8 chars) gets 4
        ' leading spaces; a formatted amount longer than 12 characters gives Space a negative
        ' count, which raises an error.
        wwsNew(1) = wwsNew(1) & "  Valor Total:" & Space(12 - VB.Len(wwsNew(32))) & wwsNew(32)
        ' ZeroAntes leaves the 8-digit zero-padded access key in CampoZero, which is read on the
        ' next line.
        ZeroAntes(xRow_REG.Item("acesso"), 8)
        ' Pads the visible text to exactly 100 characters so the key always occupies characters
        ' 101-108; this requires the text built so far to be at most 100 characters.
        wwsNew(1) = wwsNew(1) & Space(100 - VB.Len(wwsNew(1))) + CampoZero
        ' The counter is incremented before storing, so entries start at index 1.
        ElselOutrasFontes = ElselOutrasFontes + 1
        mselOutrasFontes(ElselOutrasFontes) = wwsNew(1)
        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub
	
	''' <summary>
	''' Configures FrmBancox for either the company paying account or an employee account, according
	''' to Opcao1(ELop) and Opcao. It takes the bank from the checked item of FrmListx.ListSele,
	''' rebuilds the account-type list, and prefills the fields from the most recent stored record
	''' when one exists.
	''' </summary>
	Public Sub EvitaDUP_Prepara_FrmBanco()
		
		ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_EvitaDUP = EvitaDUP_Prepara_FrmBanco"
		ww1s = ""
        If Opcao1(ELop) = "BANCO_PAGADOR" Then
            FrmBancox.Text = "Lannelor: Cadastramento da Conta da EMPRESA."
            If ELBanco > 1 Then
                FrmBancox.lblBanco1.Text = "Banco da EMPRESA"
                FrmBancox.lblBanco2.Text = "Banco da EMPRESA"
            End If
            FrmBancox.cmdGravar.Visible = True
        ElseIf Opcao1(ELop) = "FRMFUN2_CONTABANCO" Or Opcao = "CAD_FUN_ALT_CONTABANCO" Then
            FrmBancox.Text = "Lannelor: Cadastramento da Conta do FUNCIONÁRIO"
            If ELBanco > 1 Then
                FrmBancox.lblBanco1.Text = "Banco Funcionário"
                FrmBancox.lblBanco2.Text = "Banco do FUNCIONÁRIO"
            End If
            ' The save button is hidden only for FRMFUN2_CONTABANCO; for CAD_FUN_ALT_CONTABANCO
            ' its visibility is left as it already was.
            If Opcao1(ELop) = "FRMFUN2_CONTABANCO" Then FrmBancox.cmdGravar.Visible = False
        End If
        ' With a paying account and ELBanco = 1 the list scan is skipped, so Limpa_FrmBanco is not
        ' called and lblBanco2 keeps its earlier text.
        If Opcao1(ELop) = "BANCO_PAGADOR" And ELBanco = 1 Then
            GoTo EDPPB_Saida
        End If
		With FrmListx.ListSele
			' Only the first checked item is used; selecting it makes ListSele.Text return that
			' item, and the three-character bank code tests below depend on this.
			For z1 = 0 To .Items.Count - 1
				If .GetItemCheckState(z1) = System.Windows.Forms.CheckState.Checked Then
					.SelectedIndex = z1
                    Limpa_FrmBanco()
                    FrmBancox.lblBanco2.Text = FrmListx.ListSele.Text
                    Exit For
                End If
            Next z1
		End With
EDPPB_Saida: 
        FrmBancox.lblNome.Visible = True
		FrmBancox.cmdPgCaixa.Visible = True
		FrmBancox.Show()
        FrmBancox.gb_Agencia.Visible = True
        FrmBancox.gb_Conta.Visible = True
        ' The list is cleared and rebuilt on every call so repeated openings do not add duplicate
        ' types.
        FrmBancox.ListTipoConta.Items.Clear()
        FrmBancox.lblTipoConta.Visible = True
		FrmBancox.ListTipoConta.Visible = True
		FrmBancox.ListTipoConta.Items.Add("1 - Corrente")
		FrmBancox.ListTipoConta.Items.Add("2 - Salário")
		FrmBancox.ListTipoConta.Items.Add("3 - Poupança")
        ' The fourth type is added only when the selected text starts with "104", so the list
        ' holds three or four items; the range check when prefilling depends on this count.
        If Mid(FrmListx.ListSele.Text, 1, 3) = "104" Then
            FrmBancox.ListTipoConta.Items.Add("4 - Conta Caixa Fácil")
        End If
        FrmBancox.gb_Caixa.Visible = False
        If Opcao1(ELop) = "BANCO_PAGADOR" Then
			FrmBancox.ListTipoConta.SelectedIndex = 0
			FrmBancox.ListTipoConta.SetSelected(0, True)
			FrmBancox.ListTipoConta.SelectedIndex = 1
			FrmBancox.ListTipoConta.SetSelected(1, False)
			FrmBancox.ListTipoConta.SelectedIndex = 2
            FrmBancox.ListTipoConta.SetSelected(2, False)
            If Mid(FrmListx.ListSele.Text, 1, 3) = "104" Then
                FrmBancox.ListTipoConta.SelectedIndex = 3
                FrmBancox.ListTipoConta.SetSelected(3, False)
            End If
            FrmBancox.ListTipoConta.Visible = True
            FrmBancox.lblTipoConta.Visible = True
            If Mid(FrmListx.ListSele.Text, 1, 3) = "237" Then
                FrmBancox.gb_Convenio.Text = "Código Cliente Bradesco"
                FrmBancox.lblConvenio.Text = "Código Cliente"
            ElseIf Mid(FrmListx.ListSele.Text, 1, 3) = "104" Then
                FrmBancox.gb_Convenio.Visible = False
            Else
                FrmBancox.gb_Convenio.Text = "Número Convenio"
                FrmBancox.lblConvenio.Text = "Número"
            End If
            ' The agreement field accepts 6 characters for the "104" prefix and 20 otherwise; 20
            ' matches the characters copied from comentario when prefilling.
            If Mid(FrmListx.ListSele.Text, 1, 3) = "104" Then
                FrmBancox.txtConvenio.MaxLength = 6
            Else
                FrmBancox.txtConvenio.MaxLength = 20
            End If
            FrmBancox.gb_Convenio.Visible = True
        Else
            ' Employee accounts never show the agreement group.
            FrmBancox.gb_Convenio.Visible = False
        End If
        ' A new employee inclusion skips the lookup, leaving the fields as Limpa_FrmBanco or the
        ' form left them.
        If Opcao <> "CAD_FUNCIONARIO_INC" Then
            If Opcao = "CAD_FUN_ALT_CONTABANCO" Then
                With FrmBancox.ListTipoConta
                    .SelectedIndex = 0 : .SetSelected(0, False)
                    .SelectedIndex = 1 : .SetSelected(1, False)
                    .SelectedIndex = 2 : .SetSelected(2, False)
                    .Enabled = True
                End With
                ' Ordered by recording date and time descending, so row 0 is the employee's most
                ' recent record.
                Leitura_TabREG(Acesso_TabCAD, "1", "123", "", "", "", "", "", "", "", "", "", "datagravacao DESC, horagravacao DESC")
            Else
                ' Looks up by the numeric bank code from the first three characters of the
                ' selected text, ordered by acesso descending so row 0 has the highest key.
                Leitura_TabREG("0", "25", VB.Val(Mid(FrmListx.ListSele.Text, 1, 3)), "", "", "", "", "", "", "", "", "", "acesso DESC")
            End If
            If xTabREG.Rows.Count > 0 Then
                If Opcao1(ELop) = "BANCO_PAGADOR" Then
                    FrmBancox.lblMensag.Text = "Já existe uma conta pagadora para este banco. Você está no módulo de ALTERAÇÃO"
                End If
                xRow_REG = xTabREG.Rows(0)
                ' Prefills only when the stored record or the label begins with a nonzero number.
                If Val(Mid(xRow_REG("campotxt16"), 1, 3)) > 0 Or Val(Mid(FrmBancox.lblBanco2.Text, 1, 3)) > 0 Then
                    ' campotxt16 holds the agency in characters 5-9 and its check digit at 11;
                    ' campotxt24 holds the account type at 1, the account in 3-14 and check digits
                    ' at 16 and 18.
                    FrmBancox.txtAgencia.Text = Mid(xRow_REG("campotxt16"), 5, 5)
                    FrmBancox.txtAgenciaDV.Text = Mid(xRow_REG("campotxt16"), 11, 1)
                    z1 = Val(Mid(xRow_REG("campotxt24"), 1, 1))
                    ' A stored type of 2 checks index 1 ("2 - Salário"); 0, non-numeric, or 4 when
                    ' the list has only three items is skipped by the range check.
                    If z1 > 0 AndAlso z1 <= FrmBancox.ListTipoConta.Items.Count Then FrmBancox.ListTipoConta.SetItemChecked(z1 - 1, True)
                    FrmBancox.txtConta.Text = Mid(xRow_REG("campotxt24"), 3, 12)
                    FrmBancox.txtContaDAC.Text = Mid(xRow_REG("campotxt24"), 16, 1)
                    FrmBancox.txtContaC2.Text = Mid(xRow_REG("campotxt24"), 18, 1)
                    FrmBancox.txtConvenio.Text = Mid(xRow_REG("comentario"), 1, 20)
                End If
            Else
                If Opcao1(ELop) = "BANCO_PAGADOR" Then
                    FrmBancox.lblMensag.Text = "Nenhuma Conta Pagadora desta empresa cadastrada para este banco"
                Else
                    FrmBancox.lblMensag.Text = "Nenhuma Conta cadastrada para este Funcionário neste Banco"
                End If
            End If
        End If
        ' Leaves the cursor on the agency field, the first field the user fills.
        FrmBancox.Visible = True : FrmBancox.txtAgencia.Focus()
        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Opens neighborhood registration along one of two paths. Coming from the address form
    ''' (FRMENDERECO_BAIRRO) it goes straight to inclusion with TabTab = 2. Otherwise it shows a
    ''' message, resets the option stack to the single entry CIDADE_PARA_BAIRRO and opens FrmListx
    ''' so a city is chosen first with TabTab = 1.
    ''' </summary>
    Public Sub EvitaDUP_Menu_Cad_Bairro()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_EvitaDUP: Evita_Cad_Bairro"
        Timer3x = 1 : wwTimer3x = "1-7-B"
        GrupoUsuario_Menu_Liberado()
        ' A refused permission jumps to the exit, which still pops LocalPro.
        If ERRO = "E" Then GoTo EDMCB_Saida
        Preenche_Help_MENU()
        Opcao = "CAD_BAIRRO"
        Limpa_FrmTABTAB()
        mParaTAB(1) = "0" : mParaTAB(2) = "30"
        FrmTABTABx.Text = "Lannelor:  Cadastro de Bairros"
        FrmTABTABx.cmdMostrar.Text = "&Mostrar os  BAIRROS  já cadastrados"
        FrmTABTABx.cmdMostrar.Visible = True
        FrmTABTABx.LBLTabela.Text = "Bairros já Cadastrados"
        FrmTABTABx.LBLTAB2.Text = "Nome do Bairro"
		If Opcao1(ELop) = "FRMENDERECO_BAIRRO" Then
			TabTab = 2
            mParaForm(20) = "TABTAB" : mParaForm(1) = "*" : mParaForm(2) = "*" : mParaForm(3) = "*" : mParaForm(4) = "*"
            FrmTABTABx.Text = "Lannelor:  Cadastro dos BAIRROS"
            ' mParaForm(11) and mParaForm(12) carry the list window's caption and prompt text.
            mParaForm(11) = "Lannelor: Listagem dos BAIRROS"
            mParaForm(12) = "Escolha o BAIRRO"
            mParaForm(41) = "LISTSELE" : mParaForm(80) = "1" : mParaForm(82) = "0" : mParaForm(83) = "0"
            EvitaDUP_Menu_FrmTab_Incluir()
            GoTo EDMCB_Saida
        End If
		MSGBOX_ROTINA("4101", "")
		' Setting ELop to 1 discards any options stacked above the first entry.
		ELop = 1 : Opcao1(ELop) = "CIDADE_PARA_BAIRRO"
		TabTab = 1 : mParaForm(20) = "TABTAB" : mParaForm(1) = "*" : mParaForm(2) = "*" : mParaForm(3) = "*" : mParaForm(4) = "*"
        FrmTABTABx.Text = "Lannelor:  Cadastro de CIDADES"
        mParaForm(11) = "Lannelor: Menu = " & wwTimer3x & "   Escolha a CIDADE do BAIRRO que esta Cadastrando"
        mParaForm(12) = "Escolha a CIDADE para REGISTRAR O BAIRRO"
        mParaForm(41) = "LISTSELE" : mParaForm(80) = "1" : mParaForm(82) = "0" : mParaForm(83) = "0"
        If Implantando > 0 Then FrmTABTABx.cmdVoltar.Visible = True
        FrmListx.Visible = True : FrmListx.Activate()
        LOAD_FrmLIST() : FrmListx.Focus()
EDMCB_Saida: ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Prepares FrmTABTABx for city registration with TabTab = 1 and shows it directly, without the
    ''' list step used for neighborhoods; the extra label and button are hidden for this table.
    ''' </summary>
    Sub EvitaDUP_Menu_Cad_Cidade()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_EvitaDUP: Evita_Menu_Cad_Cidade"
        Timer3x = 1 : wwTimer3x = "1-7-C"
        GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then GoTo EDMCC_Saida
        Preenche_Help_MENU()
        Limpa_FrmTABTAB() : Opcao = "CAD_CIDADE"
        mParaTAB(1) = "8" : mParaTAB(2) = "30"
        TabTab = 1
        FrmTABTABx.lblExtra.Visible = False : FrmTABTABx.cmdExtra.Visible = False
        FrmTABTABx.Text = "Lannelor:  Cadastro de Cidades"
        FrmTABTABx.cmdMostrar.Text = "&Mostrar as  CIDADES  já cadastradas"
        FrmTABTABx.cmdMostrar.Visible = True
        If Implantando > 0 Then FrmTABTABx.cmdVoltar.Visible = True
        FrmTABTABx.LBLTabela.Text = "Cidades ja Cadastradas"
        FrmTABTABx.LBLTAB1.Text = "Código da RAIS"
        FrmTABTABx.LBLTAB2.Text = "Nome da Cidade"
        FrmTABTABx.Activate()
        FrmTABTABx.Show()
        FrmTABTABx.Focus()
EDMCC_Saida: ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Opens the eSocial conference screen: Opcao and the timer captions are set before
    ''' Preenche_Frm400 runs, then the main menu is unloaded and Frm400x is shown.
    ''' </summary>
    Sub EvitaDUP_Menu_eSocial_Gerenciamento_Conferencia()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_EvitaDUP: EvitaDUP_Menu_eSocial_Gerenciamento_Conferencia"
        Opcao = "ESOCIAL_CONFERENCIA" : Timer2x = 1 : wwTimer2x = "eSocial: Conferencia"
        Timer3x = 1 : wwTimer3x = "E-G-C"
        GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then GoTo EDMC_Saida

        ' Resets the Frm400 selection count so no earlier selection carries over.
        ELselREG = 0
        Preenche_Help_MENU() : Preenche_Frm400() : Unload_Menu_Principal() : Frm400x.Show() : Frm400x.Focus()

EDMC_Saida: ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    Sub EvitaDUP_Menu_eSocial_Gerenciamento_Pendencias_Remessa()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_EvitaDUP: EvitaDUP_Menu_eSocial_Gerenciamento_Pendencias_Remessa"
        Opcao = "ESOCIAL_LISTAGEM_REMESSAS" : Timer2x = 1 : wwTimer2x = "eSocial Listagem Gerencial"
        Timer3x = 1 : wwTimer3x = "E-3-1"
        GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then GoTo EDMGP_Saida

        ELselREG = 0 : TabEsocial = 100
        ' Loads table 100 only while its counter ELeSocial(100) is zero, so later calls reuse the
        ' loaded matrix.
        If ELeSocial(TabEsocial) = 0 Then Preenche_Matriz_eSocial(TabEsocial)

        Preenche_Help_MENU() : Preenche_Frm400() : Unload_Menu_Principal() : Frm400x.Show() : Frm400x.Focus()

EDMGP_Saida: ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    Sub EvitaDUP_Menu_eSocial_Gerenciamento_Remessa_Manual_Exclusao()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_EvitaDUP: EvitaDUP_Menu_eSocial_Gerenciamento_Remessa_Manual_Exclusao"
        ' Resposta 6 is the message box Yes result; any other answer leaves before Opcao or the
        ' permission check change anything.
        MSGBOX_ROTINA("1370", "") : If Resposta <> 6 Then GoTo EDMGRME_Saida

        ' mParaForm(20) receives the same option text as Opcao.
        Opcao = "ESOCIAL_EXCLUSAO_MANUAL_REMESSA" : mParaForm(20) = Opcao
        Timer2x = 1 : wwTimer2x = "eSocial - Exclusão Manual de Remessas"
        Timer3x = 1 : wwTimer3x = "E-3-2-2"
        GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then GoTo EDMGRME_Saida

        ELselREG = 0
        Preenche_Help_MENU() : Preenche_Frm400() : Unload_Menu_Principal() : Frm400x.Show() : Frm400x.Focus()

EDMGRME_Saida: ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    Sub EvitaDUP_Menu_Cad_Horario()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_EvitaDUP: EvitaDUP_Menu_Cad_Horario"
        Opcao = "HORARIO"
        Timer3x = 1 : wwTimer3x = "1-7-5"
        GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then GoTo EDMCHo_Saida
        Preenche_Help_MENU()
500:    ww1s = "ESC%" : SQLTEXTO = "SELECT * FROM tabhorario WHERE nome NOT LIKE '" & ww1s & "'"
        ' The pattern 'ESC%' drops every schedule whose name starts with "ESC"; the rest are
        ' listed by name.
        SQLTEXTO = SQLTEXTO & " ORDER BY nome"
        ACCESS_DATASET(SQLTEXTO, "tabhorario", "folhafix")
        ' The scale-days menu is shown only when at least one schedule row was returned.
        If xTabHora.Rows.Count > 0 Then FrmHorax.Menu_FrmHora_EscalaDias.Visible = True Else FrmHorax.Menu_FrmHora_EscalaDias.Visible = False
        FrmHorax.Menu_FrmHora_Incluir.Visible = True : FrmHorax.Menu_FrmHora_Alterar.Visible = True
        FrmHorax.Menu_FrmHora_Desativar.Visible = True : FrmHorax.Menu_FrmHora_Reativar.Visible = True
        ' The two line feeds split the back button caption over three lines.
        FrmHorax.Menu_FrmHora_Listagem.Visible = True : FrmHorax.cmdVoltar.Text = "Voltar para" + vbLf + vbLf + "Menu Principal" : FrmHorax.cmdSaida.Visible = False
        Unload_Menu_Principal() : SHOW_FrmHora() : FrmHorax.Focus()
EDMCHo_Saida: ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    Sub EvitaDUP_Menu_Cad_Funcao()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_EvitaDUP: EvitaDUP_Menu_Cad_Funcao"
        Timer3x = 1 : wwTimer3x = "1-7-4"
        GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then GoTo EDMCFUN_Saida
        Preenche_Help_MENU()
        ' The list is cleared before refilling so reopening does not duplicate functions; only
        ' active functions are loaded.
        FrmFuncaox.ListFuncao.Items.Clear() : Preenche_Matriz_Funcoes("ATIVOS")
        ' Items come from mFUNCAO(1) through mFUNCAO(ELFuncao); when ELFuncao is 0 the loop does
        ' not run and the list stays empty.
        For z1 = 1 To ELFuncao : FrmFuncaox.ListFuncao.Items.Add(mFUNCAO(z1)) : Next z1
        FrmFuncaox.Menu_Funcao_INC.Visible = True : FrmFuncaox.Menu_Funcao_ALT.Visible = True
        FrmFuncaox.Menu_Funcao_DES.Visible = True : FrmFuncaox.Menu_Funcao_REA.Visible = True
        ' The save button stays hidden in this menu view, while the include, alter, deactivate,
        ' reactivate and list items are all shown.
        FrmFuncaox.Menu_Funcao_Lista.Visible = True : FrmFuncaox.cmdGravar.Visible = False
        FrmFuncaox.cmdVoltar.Visible = True : FrmFuncaox.cmdVoltar.Text = "Tela Principal"
        Unload_Menu_Principal() : FrmFuncaox.Show() : FrmFuncaox.Focus()
EDMCFUN_Saida: ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
