' Menu handlers of the main form for CIPA mandates, registration-number swaps, notice of
' dismissal, termination (rescisão) and advance-pay changes, plus a key handler on txtProv that
' prunes the company table. Most handlers store the operation name in the shared Opcao and a menu
' code in wwTimer3x, reset Timer3x to 1, run GrupoUsuario_Menu_Liberado and return when ERRO is
' "E", then fill help text and open the next form. Employee-selection screens follow a fixed
' order: FrmRegSel_Original, then the operation label, FrmRegSel_Altera and the mParaForm filter
' slots, then Preenche_FrmRegSel, Show and Configura_FrmRegSel. Report-style options go through
' Preenche_Frm400 and Frm400x, and CIPA cancellation goes through FrmListx.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class Frm200
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Opens the employee selection with every filter slot blank, unlike the termination handlers,
	''' which preset situation "1" and the grouping slots to "9".
	''' </summary>
	Private Sub Menu_Eventuais_Cipa_Informar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_Eventuais_Cipa_Informar.Click
		' Assigned before Ordem_Servico and every later call, so each of them runs with this
		' operation name already in the shared field.
		Opcao = "EVENTOS_CIPA_INFORMAR"
		Ordem_Servico
		
		Timer3x = 1
		wwTimer3x = "2-5-1"
		
		GrupoUsuario_Menu_Liberado
		' Returns before any form is touched; by this point Opcao, Timer3x and wwTimer3x have
		' already been written.
		If ERRO = "E" Then Exit Sub
		
		Preenche_Help_MENU
		
		' Must stay ahead of the label, FrmRegSel_Altera and the mParaForm writes, which are
		' applied after it and before the list is filled.
		FrmRegSel_Original
		
		FrmRegSelx.lblRegSel_Operacao.Text = "Seleção de Funcionários:  para INFORMAR MANDATO CIPA"
		FrmRegSel_Altera = 1
		mParaForm(201) = ""  'emp
		mParaForm(202) = ""  'Situacao
		mParaForm(203) = ""  'Demissao
		mParaForm(204) = ""  'Dt Demissao
		mParaForm(205) = ""  'Lay-Off
		mParaForm(211) = ""  'Setor
		mParaForm(212) = ""  'Função
		mParaForm(213) = ""  'Lotação
		mParaForm(215) = ""  'Aux 3
		mParaForm(216) = ""  'Aux 4
		mParaForm(217) = ""  'Aux 5
		mParaForm(218) = ""  'Aux 6
		mParaForm(219) = ""  'Aux 7
		' Runs only after all filter slots 201 to 219 used here have been written.
		Preenche_FrmRegSel
		
		FrmRegSelx.Show()
		FrmRegSelx.ListRegs.Focus()
		
		' Called after Show, so it works on the form once it is visible.
		Configura_FrmRegSel
		
	End Sub
	
	''' <summary>
	''' Uses FrmListx instead of the employee selection, so no mParaForm filter slots 201 and up are
	''' set.
	''' </summary>
	Private Sub Menu_Eventuais_Cipa_Cancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_Eventuais_Cipa_Cancelar.Click
		Opcao = "EVENTOS_CIPA_CANCELAR"
		Ordem_Servico
		
		Timer3x = 1
		wwTimer3x = "2-5-2"
		
		GrupoUsuario_Menu_Liberado
		If ERRO = "E" Then Exit Sub
		
		Preenche_Help_MENU
		
		' These four parameter slots are filled before FrmListx is activated and loaded. Slots 20
		' and 41 take code strings, and slots 11 and 12 take the display texts for mandate
		' cancellation.
		mParaForm(20) = "CIPA"
		mParaForm(41) = "LISTSELE"
		mParaForm(11) = "Lannelor - Escolher Mandato(s) da CIPA para CANCELAR"
		mParaForm(12) = "MANDATOS DA CIPA"
		
		FrmListx.Activate()
		LOAD_FrmLIST
		
		LOAD_FrmLIST
		
		FrmListx.Show()
		FrmListx.Visible = True
		FrmListx.Focus()
	End Sub
	
	''' <summary>
	''' Unlike the inform and cancel handlers, does not call Ordem_Servico and goes straight to the
	''' Frm400 report form.
	''' </summary>
	Private Sub Menu_Eventuais_Cipa_Listagem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_Eventuais_Cipa_Listagem.Click
		Opcao = "EVENTOS_CIPA_LISTAGEM"
		
		Timer3x = 1
		wwTimer3x = "2-5-3"
		
		GrupoUsuario_Menu_Liberado
		If ERRO = "E" Then Exit Sub
		
		Preenche_Help_MENU
		
		Preenche_Frm400
		
		Frm400x.Show()
		Frm400x.Focus()
	End Sub
	
	''' <summary>
	''' Opens FrmFun1x with its prompt label set and the cursor placed in TxtRegistro for typing the
	''' employee.
	''' </summary>
	Private Sub Menu_Eventuais_Diversos_TrocarMatricula_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_Eventuais_Diversos_TrocarMatricula.Click
		Opcao = "EVENTOS_DIVERSOS_TROCAR_MATRICULA"
		Ordem_Servico
		
		Timer3x = 1
		wwTimer3x = "2-D-T"
		
		GrupoUsuario_Menu_Liberado
		If ERRO = "E" Then Exit Sub
		
		Preenche_Help_MENU
		
		FrmFun1x.lblMotivo.Text = "Escolher FUNCIONÁRIO para TROCAR MATRICULA"
		FrmFun1x.Activate()
		FrmFun1x.Show()
		
		FrmFun1x.TxtRegistro.Focus()
	End Sub
	
	''' <summary>
	''' Pressing Enter in txtProv deletes every company row except the one whose code is typed in
	''' the box.
	''' </summary>
	Private Sub txtProv_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtProv.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		Dim k As Short
		
		' Val ignores trailing text, so "3" and "3abc" both give 3. Empty or non-numeric text
		' gives 0, which becomes company 1.
		k = Val(Frm200x.txtProv.Text)
		If k = 0 Then
			k = 1
		End If
		
		' Only Enter (ASCII 13) acts; every other key passes through untouched.
		If KeyAscii = 13 Then
			
			' Called with 0 before the loop so that xTabEmpresas holds the rows to be compared.
			Leitura_TabEmpresas(0, "")
			
			For z1 = 0 To xTabEmpresas.Rows.Count - 1
				xRow_EMP = xTabEmpresas.Rows(z1)
				' With codes 1, 2 and 3 and k = 2, rows 1 and 3 are deleted. Str(3) yields " 3"
				' with a leading space, which still forms valid SQL after "codigo =".
				If xRow_EMP.Item("codigo") <> k Then
					SQLTEXTO = "DELETE FROM tabempresas WHERE codigo =" & Str(xRow_EMP.Item("codigo"))
					Gravacao_BANCODADOS(SQLTEXTO, "taempresas", "FolhaFIX")
				End If
			Next 
			' Reloads the current company, or the kept one when the current was deleted, so that
			' xRow_EMP points at a surviving record.
			Leitura_TabEmpresas(CShort(Val(Empresa_Atual)), "")
			If xTabEmpresas.Rows.Count = 0 Then Leitura_TabEmpresas(k, "")
			xRow_EMP = xTabEmpresas.Rows(0)
			
		End If
		
	End Sub
	
	''' <summary>
	''' Notice emission is a report option, so it only prepares and shows Frm400x.
	''' </summary>
	Private Sub Menu_Eventuais_Rescisao_AvisoPrevio_Emissao_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_Eventuais_Rescisao_AvisoPrevio_Emissao.Click
		Opcao = "RESCISAO_AVISOPREVIO_EMISSAO"
		Timer3x = 1
		wwTimer3x = "2-3-1-3"
		
		GrupoUsuario_Menu_Liberado
		If ERRO = "E" Then Exit Sub
		
		Preenche_Help_MENU
		
		Preenche_Frm400
		
		Frm400x.Show()
		Frm400x.Focus()
	End Sub
	
	''' <summary>
	''' Unlike the other Frm400 handlers, it also calls FrmRegSel_Original and Unload_Menu_Principal
	''' before showing the form.
	''' </summary>
	Private Sub Menu_Eventuais_Rescisao_AvisoPrevio_Registro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_Eventuais_Rescisao_AvisoPrevio_Registro.Click
		Opcao = "RESCISAO_AVISOPREVIO_REGISTRO"
		Timer3x = 1
		wwTimer3x = "2-3-1-1"
		
		GrupoUsuario_Menu_Liberado
		If ERRO = "E" Then Exit Sub
		
		FrmRegSel_Original
		
		Preenche_Help_MENU
		
		Preenche_Frm400
		
		Unload_Menu_Principal
		
		' The PDF option is hidden only for this operation; the other Frm400 handlers leave chkPDF
		' as Preenche_Frm400 sets it.
		Frm400x.chkPDF.Visible = False
		
		Frm400x.Show()
		Frm400x.Focus()
	End Sub
	
	''' <summary>
	''' Lists active employees with a notice on record. Situation is fixed at "1" and the grouping
	''' slots at "9".
	''' </summary>
	Private Sub Menu_Eventuais_Rescisao_AvisoPrevio_Cancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_Eventuais_Rescisao_AvisoPrevio_Cancelar.Click
		Opcao = "RESCISAO_AVISOPREVIO_CANCELAR"
		Timer3x = 1
		wwTimer3x = "2-3-1-2"
		
		GrupoUsuario_Menu_Liberado
		If ERRO = "E" Then Exit Sub
		
		Preenche_Help_MENU
		
		FrmRegSel_Original
		
		FrmRegSelx.lblRegSel_Operacao.Text = "Seleção de Funcionários:  CANCELANDO DO AVISO PREVIO"
		FrmRegSel_Altera = 1
		mParaForm(201) = ""  'emp
		mParaForm(202) = "1"  'Situacao
		mParaForm(203) = ""  'Demissao
		mParaForm(204) = ""  'Dt Demissao
		mParaForm(205) = ""  'Lay-Off
		mParaForm(211) = "9"  'Setor
		mParaForm(212) = "9"  'Função
		mParaForm(213) = "9"  'Lotação
		mParaForm(215) = "9"  'Aux 3
		mParaForm(216) = "9"  'Aux 4
		mParaForm(217) = "9"  'Aux 5
		mParaForm(218) = "9"  'Aux 6
		mParaForm(219) = "9"  'Aux 7
		
		' Disabling the group box keeps the user from changing the three situation ticks set on
		' the next lines.
		FrmRegSelx.GB_Situacao.Enabled = False
		FrmRegSelx.chkSit_Ativo.Checked = True
		FrmRegSelx.chkSit_Demitidos.Checked = False
		FrmRegSelx.chkSit_AvisoP.Checked = True
		
		Preenche_FrmRegSel
		
		' The main menu is unloaded before the selection form is shown.
		Unload_Menu_Principal
		FrmRegSelx.Show()
		FrmRegSelx.ListRegs.Focus()
		
		Configura_FrmRegSel
	End Sub
	
	''' <summary>
	''' All work, including Opcao and the permission check, happens inside
	''' EvitaDUP_Menu_Eventuais_Rescisao_Calcular.
	''' </summary>
	Private Sub Menu_Eventuais_Rescisao_Calcular_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_Eventuais_Rescisao_Calcular.Click
		EvitaDUP_Menu_Eventuais_Rescisao_Calcular()
	End Sub
	
	''' <summary>
	''' Prepares Frm400x for printing terminations; only Opcao and the menu code set it apart from
	''' the other report handlers.
	''' </summary>
	Private Sub Menu_Eventuais_Rescisao_Imprimir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_Eventuais_Rescisao_Imprimir.Click
		
		Opcao = "RESCISAO_IMPRIMIR"
		Timer3x = 1
		wwTimer3x = "2-3-5"
		
		GrupoUsuario_Menu_Liberado
		If ERRO = "E" Then Exit Sub
		If ERRO = "E" Then Exit Sub
		
		Preenche_Help_MENU
		
		Preenche_Frm400
		
		Frm400x.Show()
		Frm400x.Focus()
	End Sub
	
	Private Sub Menu_Eventuais_Rescisao_Informar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_Eventuais_Rescisao_Informar.Click
		Opcao = "RESCISAO_INFORMAR"
		Timer3x = 1
		wwTimer3x = "2-3-2"
		
		GrupoUsuario_Menu_Liberado
		If ERRO = "E" Then Exit Sub
		
		' FrmFun5 is cleared and its notice label hidden before the selection is built, so nothing
		' from an earlier operation shows.
		Limpa_FrmFun5()
		FrmFun5x.lblAviso.Visible = False
		
		Preenche_Help_MENU
		
		FrmRegSel_Original
		
		FrmRegSelx.lblRegSel_Operacao.Text = "Seleção de Funcionários:  INFORMAR RESCISAO"
		FrmRegSel_Altera = 1
		mParaForm(201) = ""  'emp
		mParaForm(202) = "1"  'Situacao
		mParaForm(203) = ""  'Demissao
		mParaForm(204) = ""  'Dt Demissao
		mParaForm(205) = ""  'Lay-Off
		mParaForm(211) = "9"  'Setor
		mParaForm(212) = "9"  'Função
		mParaForm(213) = "9"  'Lotação
		mParaForm(215) = "9"  'Aux 3
		mParaForm(216) = "9"  'Aux 4
		mParaForm(217) = "9"  'Aux 5
		mParaForm(218) = "9"  'Aux 6
		mParaForm(219) = "9"  'Aux 7
		
		FrmRegSelx.GB_Situacao.Enabled = False
		FrmRegSelx.chkSit_Ativo.Checked = False
		FrmRegSelx.chkSit_Demitidos.Checked = False
		FrmRegSelx.chkSit_AvisoP.Checked = True
		
		' The progress message is raised with 1 before the slow list fill, and Frm200_Mensagem2
		' runs once the list is filled.
		EvitaDUP_Aviso_em_Processamento(1, "Localizando Funcionários com Aviso Prévio Registrados")
		
		Preenche_FrmRegSel
		
		Frm200_Mensagem2
		
		Unload_Menu_Principal
		FrmRegSelx.Show()
		FrmRegSelx.ListRegs.Focus()
		
		Configura_FrmRegSel
	End Sub
	
	''' <summary>
	''' The same Frm400 path as printing, with its own Opcao and menu code "2-3-8".
	''' </summary>
	Private Sub Menu_Eventuais_Rescisao_SeguroDesemprego_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_Eventuais_Rescisao_SeguroDesemprego.Click
		Opcao = "RESCISAO_SEGURO_DESEMPREGO"
		Timer3x = 1
		wwTimer3x = "2-3-8"
		
		GrupoUsuario_Menu_Liberado
		If ERRO = "E" Then Exit Sub
		
		Preenche_Help_MENU
		
		Preenche_Frm400
		
		Frm400x.Show()
		Frm400x.Focus()
	End Sub
	
	''' <summary>
	''' The web variant of unemployment insurance differs from the previous handler only in Opcao
	''' and the code "2-3-W".
	''' </summary>
	Private Sub Menu_Eventuais_Rescisao_SeguroDesemprego_WEB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_Eventuais_Rescisao_SeguroDesemprego_WEB.Click
		Opcao = "RESCISAO_SEGURO_DESEMPREGO_WEB"
		Timer3x = 1
		wwTimer3x = "2-3-W"
		
		GrupoUsuario_Menu_Liberado
		If ERRO = "E" Then Exit Sub
		
		Preenche_Help_MENU
		
		Preenche_Frm400
		
		Frm400x.Show()
		Frm400x.Focus()
	End Sub
	
	''' <summary>
	''' Simulation reuses the Frm400 path under Opcao "RESCISAO_SIMULACAO".
	''' </summary>
	Private Sub Menu_Eventuais_Rescisao_Simulacao_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_Eventuais_Rescisao_Simulacao.Click
		Opcao = "RESCISAO_SIMULACAO"
		Timer3x = 1
		wwTimer3x = "2-3-S"
		
		GrupoUsuario_Menu_Liberado
		If ERRO = "E" Then Exit Sub
		
		Preenche_Help_MENU
		
		Preenche_Frm400
		
		Frm400x.Show()
		Frm400x.Focus()
	End Sub
	
	''' <summary>
	''' Lists dismissed employees for cancellation. Slot 204 is set to "1" after the group box is
	''' locked, and the extra filters in GB_Filtros1 are disabled.
	''' </summary>
	Private Sub Menu_Eventuais_Rescisao_Cancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_Eventuais_Rescisao_Cancelar.Click
		Opcao = "RESCISAO_CANCELAR"
		Timer3x = 1
		wwTimer3x = "2-3-4"
		
		GrupoUsuario_Menu_Liberado
		If ERRO = "E" Then Exit Sub
		
		Preenche_Help_MENU
		
		FrmRegSel_Original
		
		FrmRegSelx.lblRegSel_Operacao.Text = "Seleção de Funcionários:  CANCELAR RESCISAO"
		FrmRegSel_Altera = 1
		mParaForm(201) = ""  'emp
		mParaForm(202) = "1"  'Situacao
		mParaForm(203) = ""  'Demissao
		mParaForm(205) = ""  'Lay-Off
		mParaForm(211) = "9"  'Setor
		mParaForm(212) = "9"  'Função
		mParaForm(213) = "9"  'Lotação
		mParaForm(215) = "9"  'Aux 3
		mParaForm(216) = "9"  'Aux 4
		mParaForm(217) = "9"  'Aux 5
		mParaForm(218) = "9"  'Aux 6
		mParaForm(219) = "9"  'Aux 7
		
		FrmRegSelx.GB_Situacao.Enabled = False
		mParaForm(204) = "1"  'Dt Demissao
		FrmRegSelx.chkSit_Demitidos.Checked = True
		FrmRegSelx.chkSit_AvisoP.Checked = False
		FrmRegSelx.GB_Filtros1.Enabled = False
		
		' # # # # # # # #
		With FrmRegSelx
			' The demission range shown to the user comes from the current payroll period's start
			' and end date strings.
			.lblSele_Demissao1.Text = FolhaUSU_DataI_Barras
			.lblSele_Demissao2.Text = FolhaUSU_DataF_Barras
		End With
		' # # # # # # # #
		
		Preenche_FrmRegSel
		
		FrmRegSelx.Show()
		FrmRegSelx.ListRegs.Focus()
		
		Configura_FrmRegSel
	End Sub
	
	''' <summary>
	''' The parent menu item does nothing; the Informar subitem below carries the work.
	''' </summary>
	Private Sub Menu_Eventuais_Rescisao_Complementar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_Eventuais_Rescisao_Complementar.Click
		Exit Sub
	End Sub
	
	''' <summary>
	''' Selects dismissed employees, with Demitidos ticked and Ativo and AvisoP cleared, for a
	''' complementary termination.
	''' </summary>
	Private Sub Menu_Eventuais_Rescisao_Complementar_Informar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_Eventuais_Rescisao_Complementar_Informar.Click
		Opcao = "RESCISAO_COMPLEMENTAR"
		Timer3x = 1
		wwTimer3x = "2-3-6-1"
		
		GrupoUsuario_Menu_Liberado
		If ERRO = "E" Then Exit Sub
		
		Preenche_Help_MENU
		
		FrmRegSel_Original
		
		FrmRegSelx.lblRegSel_Operacao.Text = "Seleção de Funcionários:  RESCISÃO COMPLEMENTAR"
		FrmRegSel_Altera = 1
		mParaForm(201) = ""  'emp
		mParaForm(202) = "1"  'Situacao
		mParaForm(203) = ""  'Demissao
		mParaForm(204) = ""  'Dt Demissao
		mParaForm(205) = ""  'Lay-Off
		
		mParaForm(211) = "9"  'Setor
		mParaForm(212) = "9"  'Função
		mParaForm(213) = "9"  'Lotação
		mParaForm(215) = "9"  'Aux 3
		mParaForm(216) = "9"  'Aux 4
		mParaForm(217) = "9"  'Aux 5
		mParaForm(218) = "9"  'Aux 6
		mParaForm(219) = "9"  'Aux 7
		
		FrmRegSelx.GB_Situacao.Enabled = False
		FrmRegSelx.chkSit_Ativo.Checked = False
		FrmRegSelx.chkSit_Demitidos.Checked = True
		
		FrmRegSelx.chkSit_AvisoP.Checked = False
		
		EvitaDUP_Aviso_em_Processamento(1, "Localizando Funcionários para RESCISÃO COMPLEMENTAR")
		
		Preenche_FrmRegSel
		
		' Called with 0 after Preenche_FrmRegSel, so the progress message pairs with the call made
		' before the list fill.
		EvitaDUP_Aviso_em_Processamento(0, "")
		
		' The earning-code matrix is loaded only while its first entry is blank after trimming, so
		' repeat visits reuse it.
		If RTrim(mVerbas(1)) = "" Then
			Preenche_Matriz_TabVERBA
		End If
		
		FrmRegSelx.Show()
		FrmRegSelx.ListRegs.Focus()
		
		Configura_FrmRegSel
		
	End Sub
	
	''' <summary>
	''' When slot 41 of mPara1 is blank, zero or non-numeric, message 6102 is shown and nothing else
	''' runs, not even the Opcao assignment.
	''' </summary>
	Private Sub Menu_Cadastro_Funcionarios_Mudancas_Adiantamento_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_Cadastro_Funcionarios_Mudancas_Adiantamento.Click
		If Val(mPara1(41)) = 0 Then
			MSGBOX_ROTINA("6102", "")
			Exit Sub
		End If
		
		Opcao = "CAD_FUN_ALT_ADIANTA"
		Ordem_Servico
		
		Timer3x = 1
		wwTimer3x = "1-2-4-9"
		
		GrupoUsuario_Menu_Liberado
		If ERRO = "E" Then Exit Sub
		
		Preenche_Help_MENU
		
		' FrmFun5x is reconfigured for advance changes: captions, the new-percentage label and
		' "other" button at fixed positions, and the fixed-value option on chkFun5a.
		FrmFun5x.Text = "Lannelor:  Mudança de ADIANTAMENTO de Funcionários"
		FrmFun5x.lblListREG.Text = "Funcionários para Mudança do % do Adiantamento"
		FrmFun5x.lblData1.Visible = True
		FrmFun5x.lblData2.Visible = True
		
		FrmFun5x.cmdOutra_Data.Visible = True
		FrmFun5x.lblNova1.Visible = True
		FrmFun5x.lblNova1.Top = 170
		FrmFun5x.lblNova1.Text = "Novo % do Adiantamento"
		FrmFun5x.lblNova2.Visible = True
		FrmFun5x.lblListDados.Visible = False
		FrmFun5x.ListDados.Visible = False
		
		FrmFun5x.cmdOutra.Visible = True
		FrmFun5x.cmdOutra.Top = 183
		FrmFun5x.cmdOutra.Left = 374
		FrmFun5x.cmdOutra.Text = "&Escolher Outro % do Adiantamento"
		
		FrmFun5x.chkFun5a.Visible = True
		FrmFun5x.chkFun5a.Text = "Informar o ADIANTAMENTO com um VALOR FIXO"
		FrmFun5x.chkFun5b.Visible = False
		
		' FrmFun5x is shown before the selection list, so both forms are open together.
		FrmFun5x.Show()
		
		FrmRegSel_Original
		
		FrmRegSelx.lblRegSel_Operacao.Text = "Seleção de Funcionários:  para ALTERAR ADIANTAMENTO"
		FrmRegSel_Altera = 1
		mParaForm(201) = ""  'emp
		mParaForm(202) = ""  'Situacao
		mParaForm(203) = ""  'Demissao
		mParaForm(204) = ""  'Data de Demissao
		mParaForm(205) = ""  'Lay-Off
		mParaForm(211) = ""  'Setor
		mParaForm(212) = ""  'Função
		mParaForm(213) = ""  'Lotação
		mParaForm(215) = ""  'Aux 3
		mParaForm(216) = ""  'Aux 4
		mParaForm(217) = ""  'Aux 5
		mParaForm(218) = ""  'Aux 6
		mParaForm(219) = ""  'Aux 7
		' Every filter slot is blank here, matching the CIPA inform handler.
		Preenche_FrmRegSel
		
		FrmRegSelx.Show()
		FrmRegSelx.ListRegs.Focus()
		
		' Here the main menu is unloaded after the selection form is shown, whereas the
		' termination handlers unload before Show.
		Unload_Menu_Principal
		
		Configura_FrmRegSel
	End Sub
	
	''' <summary>
	''' Clearing the advance calculation is handed entirely to EvitaDUP_Calculo_Adiantamento.
	''' </summary>
	Private Sub Menu_Calculo_Adiantamento_Apagar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_Calculo_Adiantamento_Apagar.Click
		EvitaDUP_Calculo_Adiantamento()
	End Sub
End Class
