' Runs the main menu form: its load handler checks versions, the system date, the version expiry
' and the client's usage limit, and then records the day's access, while the menu handlers gate
' and open the data-entry forms. All of these handlers talk through shared globals instead of
' parameters. Helpers leave their results in CampoZero, wd, ww1(0), Resposta or ERRO. The
' Timer3x/wwTimer3x pair tells Timer1 what to show in the navigation label. Any of several startup
' checks can end the whole process with End before the form finishes loading.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Public Class Frm200
	Inherits System.Windows.Forms.Form
	
	
	
	
	Private Sub Frm200_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		Dim o As New Frm200
		
		' ZeroAntes leaves its padded result in CampoZero, which the next line shows with a width
		' of 6.
		Call ZeroAntes(xRow_CLI("cliente_codigo"), 6)
		lblCodigoLannelor.Text = "Código F10=" & CampoZero
		
		
		LBLEmpresa.Text = Empresa_Atual
		
		' The client code is kept in the shared w1 and the page line count in Qtd_Linhas_Papel,
		' both set before any other routine runs.
		w1 = xRow_CLI("cliente_codigo")
		Qtd_Linhas_Papel = 95
		
		OK = 1
		
		Versao_DB = 32
		Versao_Prog = "24.0224"
		
		lblAguarde.Visible = True
		
		' From here to On Error GoTo 0, any error in the backup label, the copy routine or
		' Ordem_Servico is skipped silently and loading goes on.
		On Error Resume Next
		' A data_ultimo_bk equal to this sentinel shows placeholder text instead of a formatted
		' date; otherwise BarraData writes the formatted date into wd.
		If xRow_CLI("data_ultimo_bk") = "20000101" Then
			lblBackup2.Text = "??/??/????"
		Else 
			Call BarraData(xRow_CLI("data_ultimo_bk"), "I")
			lblBackup2.Text = wd
		End If 
		
		
		If Computador_Gartenor = 0 Then
			' Runs the copy whenever the recorded backup date differs from today, but only on
			' machines where Computador_Gartenor is 0.
			If xRow_CLI("data_ultimo_bk") <> HojeInvertido Then
				Call Rotina_Menu_Menu_Diversos_Copia()
			End If 
		End If 
		
		FrmListx.cmdFinal.Enabled = True
		
		Call Ordem_Servico()
		On Error GoTo 0
		
		
		Call ZeroAntes(Versao_DB, 3)
		
		' Both authentication menu items are shown for this one client code only and hidden for
		' every other code.
		If F10CliN = 689 Then
			Menu_Cadastro_Folha_Autenticacao.Visible = True
			Menu_Calculo_Adiantamento_Autenticar.Visible = True
		Else
			Menu_Cadastro_Folha_Autenticacao.Visible = False
			Menu_Calculo_Adiantamento_Autenticar.Visible = False
		End If 
		
		' Versao_DBsmv starts at 0 and is set to Versao_DB here, so these three version checks run
		' on the first load of the session only.
		If Versao_DBsmv = 0 Then
			Versao_DBsmv = Versao_DB
			' Acesso_TABTAB and TabTab are set before each read and reset to 0 afterwards;
			' Leitura_TabTABx fills xTabTabx, whose first row holds the stored version in codigo.
			Acesso_TABTAB = 999999
			
			Call Leitura_TabTABx("", "", "")
			If xTabTabx.Rows.Count = 0 Then
				Msg_Aviso = "Sistema vai ser Encerrado"
				Call MSGBOX_ROTINA("0050", "Lannelorx")
			Else 
				xRow_TABTABx = xTabTabx.Rows(0)
				' If the stored version is lower than Versao_DB, Versao_DB_Numero is called and
				' the process ends after the message. If it is higher, only message 0052 is shown
				' and loading continues.
				If VB.Val(xRow_TABTABx("codigo")) < Versao_DB Then
					Call Versao_DB_Numero()
					Call MSGBOX_ROTINA("0051", "Lannelorn - Versão " & Str(VB.Val(xRow_TABTABx("codigo")) + 1))
					End 
				End If 
				If VB.Val(xRow_TABTABx("codigo")) > Versao_DB Then
					Call MSGBOX_ROTINA("0052", "")
				End If 
			End If 
			
			TabTab = 999
			Acesso_TABTAB = 0
			
			Call Leitura_TABTAB("", "")
			If xTabTab.Rows.Count = 0 Then
				Msg_Aviso = "Sistema vai ser Encerrado"
				Call MSGBOX_ROTINA("0050", "FolhaFIX")
			Else 
				xRow_TABTAB = xTabTab.Rows(0)
				' Unlike the check above, a lower version here calls Versao_DB_Numero without
				' ending the process.
				If VB.Val(xRow_TABTAB("codigo")) < Versao_DB Then
					Call Versao_DB_Numero()
				End If 
				If VB.Val(xRow_TABTAB("codigo")) > Versao_DB Then
					Call MSGBOX_ROTINA("0052", "")
				End If 
			End If 
			
			
			nTabREG = 0
			
			' The rows are ordered newest first by recording date and time, so row 0 is the latest
			' register entry, and its op2 is compared with Versao_DB.
			Call Leitura_TabREG(0, 999, "0", "", "", "", "", "", "", "", "", "", "datagravacao DESC, horagravacao DESC")
			If xTabREG.Rows.Count = 0 Then
				Call MSGBOX_ROTINA("0050", "Fxxxxxx.yyyy")
			Else 
				xRow_REG = xTabREG.Rows(0)
				If xRow_REG("op2") < Versao_DB Then
					Call Versao_DB_Numero()
				End If 
				If xRow_REG("op2") > Versao_DB Then
					Call MSGBOX_ROTINA("0052", "")
				End If 
			End If 
		End If 
		
		
		' The desktop height and width are captured before Posicionamento_Forms, which runs next
		' and may read them.
		Tela_TipoY = Me.DesktopBounds.Height
		Tela_TipoX = Me.DesktopBounds.Width
		
		Call Posicionamento_Forms()
		
		
		Call Load_Frm200()
		
		
		Frm001x.Visible = False
		
		lblDataBase.Text = Base_Padrao
		LBLVersao.Text = "Versão: " & Versao_Prog
		
		
		
		' HojeInvertido is a yyyymmdd string, so this plain string comparison sorts like a date.
		' Any clock set before the fixed threshold shows the formatted date from wd and ends the
		' process.
		If HojeInvertido < "20240101" Then
			Call BarraData(HojeInvertido, "I")
			MsgBox("Data do seu computador esta Errada (" & wd & "" & vbLf & vbLf & "Corrija e se NÃO funcionar altere o Formato da Data Abreviada" & vbLf & "no Painel de Controle para DD/MM/AAAA", 16, "ERRO 11022 - Sistema Lannelor será Fechado")
			End 
		End If 
		
		' Client codes strictly between 30000 and 32000 get an information message and the process
		' ends.
		If F10CliN > 30000 And F10CliN < 32000 Then
			
			MsgBox("Cliente JALSAVEX:  Entre em contato com Gartenor Miroria" & vbLf & vbLf & "11-9-5555-0100" & vbLf & vbLf & "email: suporte@atualizacao-sistema.example", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Lannelor:  Parceria com Jalsavex até 10/2018")
			End 
		End If 
		
		'*********************************************************************************************************************
		'Liberar ate...
		'*********************************************************************************************************************
		Data_Validade_Versao_Lannelor = "20240525"
		
		' Data_Juliana leaves its day number in ww1(0), which is copied out at once because the
		' next call overwrites it. ww1(1) ends as today and ww1(2) as the version expiry.
		Call Data_Juliana(HojeInvertido, "I")
		ww1(1) = ww1(0)
		Call Data_Juliana(Data_Validade_Versao_Lannelor, "I")
		ww1(2) = ww1(0)
		
		' With today and the expiry as day numbers: a difference of 1 shows the one-day warning, 0
		' shows the expires-today warning, and any negative difference closes the system. A
		' difference of 2 or more shows nothing.
		If ww1(2) - ww1(1) < 2 And ww1(2) - ww1(1) > 0 Then
			MsgBox("Versão do Lannelor ativa por apenas mais " & Str(ww1(2) - ww1(1)) & " dias" & vbLf & vbLf & "Entre em www.atualizacao-sistema.example e atualize seu programa" & vbLf & vbLf & "Importante: SUA LICENÇA ESTA OK.  ATUALIZE APENAS A VERSÃO do Lannelor", 64, "Mensagem 10998:  Mantenha sempre o Lannelor Atualizado")
		Else 
			If ww1(2) - ww1(1) = 0 Then
				MsgBox("Versão do Lannelor ativa por apenas até HOJE" & vbLf & vbLf & "Entre em www.atualizacao-sistema.example e atualize seu programa" & vbLf & vbLf & "Importante: SUA LICENÇA ESTA OK.  ATUALIZE APENAS A VERSÃO do Lannelor", 64, "ERRO 10998:  Mantenha sempre o Lannelor Atualizado")
			Else 
				If ww1(2) - ww1(1) < 0 Then
					wwsNew(1) = "Versão do Lannelor esta DESATUALIZADA.   SISTEMA SERÁ FECHADO"
					wwsNew(2) = "Vá no site www.atualizacao-sistema.example e instale a Versão mais nova"
					wwsNew(3) = "Se Precisar entre com contato com o nosso Suporte."
					wwsNew(4) = "SISTEMA SERÁ FECHADO"
					
					MsgBox(wwsNew(1) & vbLf & vbLf & wwsNew(2) & vbLf & vbLf & wwsNew(3) & vbLf & vbLf & wwsNew(4), 64, "ERRO 10998:  Mantenha sempre o Lannelor Atualizado")
					End 
				End If 
			End If 
		End If 
		
		
		'*********************************************************************************************************************
		'Verificar Data Limite
		'*********************************************************************************************************************
		Call EvitaDUP_lblLimite_Preenche()
		
		' The same day-number method is reused for the client's datafinal, leaving ww1(2) - ww1(1)
		' as the days left before the usage limit.
		Call Data_Juliana(HojeInvertido, "I")
		ww1(1) = ww1(0)
		Call Data_Juliana(xRow_CLI("datafinal"), "I")
		ww1(2) = ww1(0)
		
		
		' This compares the first six characters of datafinal (year and month) as a string against
		' AnoLimite followed by "12". Any datafinal later than December of that year ends the
		' process.
		If Mid(xRow_CLI("datafinal"), 1, 6) > AnoLimite & "12" Then
			MsgBox("Data Limite para Utilização do Lannelor esta ERRADA" & vbLf & vbLf & "Por favor entre em contato com o nosso Suporte", 16, "ERRO 19999: ERRO NA DATA LIMITE")
			End 
		End If 
		
		' The label colour follows the days left. Under 30 is red and white, 30 to 59 is yellow,
		' and 60 or more is gray. For example, 45 days gives yellow, 5 days gives red plus the
		' warning message, and -3 gives red plus the limit-reached routine.
		If ww1(2) - ww1(1) < 30 Then
			lblLimite.BackColor = System.Drawing.Color.Red
			lblLimite.ForeColor = System.Drawing.Color.White
			
			If ww1(2) - ww1(1) < 0 Then
				Call EvitaDUP_Aviso_de_DataLimite_Atingida_ClienteAtivo()
			Else 
				If ww1(2) - ww1(1) < 10 Then
					Call BarraData(xRow_CLI("datafinal"), "I")
					MsgBox("Limite de uso do Lannelor válida por apenas mais " & Str(ww1(2) - ww1(1)) & " dias" & vbLf & vbLf & "Observe o Botão Simular e/ou Contratar ou pelo Menu 9-C", MsgBoxStyle.Exclamation, "AVISO 12000:  Lannelor Liberado apenas até  " & wd)
					' The buy button appears only for client codes above 1000 or equal to 1, and
					' only when 0 to 9 days remain.
					If F10CliN > 1000 Or F10CliN = 1 Then
						cmdComprar.Visible = True
					End If 
				End If 
			End If 
		Else 
			If ww1(2) - ww1(1) < 60 Then
				lblLimite.BackColor = System.Drawing.Color.Yellow
				lblLimite.ForeColor = System.Drawing.Color.Black
			Else 
				lblLimite.BackColor = System.Drawing.Color.Gainsboro
				lblLimite.ForeColor = System.Drawing.Color.Black
			End If 
		End If 
		
		If F10CliN = 999999 Then
			cmdCodigoCliente.Visible = True
		Else 
			cmdCodigoCliente.Visible = False
		End If 
		
		
		' The access date is updated and TimerCopia is set when data_ultimo_acesso is null or
		' differs from today. Only the first load of each day writes to tabclientes.
		Opcao = ""
		If xRow_CLI.IsNull("data_ultimo_acesso") Then
			TimerCopia = 1
			
			w2s = F10CliN
			
			SQLTEXTO = "UPDATE tabclientes SET data_ultimo_acesso = '" & HojeInvertido & "' WHERE cliente_codigo = " & w2s
			Call Gravacao_BANCODADOS(SQLTEXTO, "tabclientes", "lannelorx")
		Else 
			If xRow_CLI("data_ultimo_acesso") <> HojeInvertido Then
				TimerCopia = 1
				
				w2s = F10CliN
				
				SQLTEXTO = "UPDATE tabclientes SET data_ultimo_acesso = '" & HojeInvertido & "' WHERE cliente_codigo = " & w2s
				Call Gravacao_BANCODADOS(SQLTEXTO, "tabclientes", "lannelorx")
			End If 
		End If 
		
		lblAguarde.Visible = False
		
	End Sub
	
	
	Private Sub Menu_Cadastro_TabAuxiliares_LocalTrab_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_Cadastro_TabAuxiliares_LocalTrab.Click
		Call EvitaDUP_Menu_Cadastro_TabAuxiliares_LocalTrab()
	End Sub
	
	
	Private Sub cmdEmpresas_Click_1(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		
	End Sub
	
	
	''' <summary>
	''' MSGBOX_ROTINA asks for confirmation and leaves the answer in Resposta. Only a Yes closes the
	''' database connections and ends the process.
	''' </summary>
	Private Sub cmdSaida_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSaida.Click, Menu_Saida.Click
		
		Call MSGBOX_ROTINA("0020", "")
		
		If Resposta = vbYes Then
			
			Call BANCODADOS_FECHAR_2022("S", "S", "S")
			
			End 
		End If 
	End Sub
	
	
	''' <summary>
	''' Each tick turns the shared flags into label text. Flags set to 0 clear their label, and
	''' flags set to 1 show the text prepared in wwTimer1x, wwTimer2x or wwTimer3x.
	''' </summary>
	Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick
		
		
		If Timer2x = 0 Then
			LBLOperacao.Text = ""
		End If 
		
		If Timer3x = 0 Then
			lblNavega.Text = ""
		End If 
		
		' GotFocus sets this text. The first tick after it runs Load_Frm200 a second time and
		' switches the text to "Tela Principal", so this runs only once per return to the menu.
		If wwTimer3x = "Entrando na Tela Principal" Then
			
			Call Load_Frm200()
			wwTimer3x = "Tela Principal"
		Else 
			
		End If 
		
		If Frm000.TxtLogin.Text = "999999" And Base_Padrao = "ACCESS" Then
			
		End If 
		
		If Timer1x = 1 Then
			LBLMENSAG.Visible = True
			LBLMENSAG.Text = wwTimer1x
			LBLMENSAG.Refresh()
		End If 
		
		If Timer2x = 1 Then
			LBLOperacao.Visible = True
			LBLOperacao.Text = wwTimer2x
			LBLOperacao.Refresh()
		End If 
		
		If Timer3x = 1 Then
			lblNavega.Visible = True
			
			' Text starting with "Tela" is shown as it stands. Anything else, such as "1-2-1", is
			' treated as a menu path and gets the "Menu: " prefix.
			If Mid(wwTimer3x, 1, 4) = "Tela" Then
				lblNavega.Text = wwTimer3x
			Else 
				lblNavega.Text = "Menu: " & wwTimer3x
			End If 
			lblNavega.Refresh()
		End If 
		
		' While the label is visible, xTempo steps its colour through eight states, one per tick.
		' At 8 it is set to 0 and then incremented, so the next tick starts again at state 1.
		If lblTunelTempo2.Visible = True Then
			If xTempo = 1 Then
				lblTunelTempo2.BackColor = System.Drawing.Color.Yellow
				lblTunelTempo2.ForeColor = System.Drawing.Color.Black
			Else 
				If xTempo = 2 Then
					lblTunelTempo2.BackColor = System.Drawing.Color.Green
				Else 
					If xTempo = 3 Then
						lblTunelTempo2.BackColor = System.Drawing.Color.LawnGreen
					Else 
						If xTempo = 4 Then
							lblTunelTempo2.BackColor = System.Drawing.Color.CornflowerBlue
						Else 
							If xTempo = 5 Then
								lblTunelTempo2.BackColor = System.Drawing.Color.LightYellow
							Else 
								If xTempo = 6 Then
									lblTunelTempo2.BackColor = System.Drawing.Color.CadetBlue
								Else 
									If xTempo = 7 Then
										lblTunelTempo2.BackColor = System.Drawing.Color.Blue
										lblTunelTempo2.ForeColor = System.Drawing.Color.White
									Else 
										If xTempo >= 8 Then
											lblTunelTempo2.BackColor = System.Drawing.Color.Red
											lblTunelTempo2.ForeColor = System.Drawing.Color.White
											xTempo = 0
										End If 
									End If 
								End If 
							End If 
						End If 
					End If 
				End If 
			End If 
			xTempo = xTempo + 1
		End If 
		
		
		' Resposta = 9999 is a one-shot signal that is cleared at once. Under menu path "4-1" it
		' reopens FrmMFixox with a start period built from FolhaUSU_DataI. Characters 5-6 and 1-4
		' of a yyyymm... value become "mm/yyyy".
		If Resposta = 9999 Then
			Resposta = 0
			
			If wwTimer3x = "4-1" Then
				FrmMFixox.Visible = True
				FrmMFixox.Enabled = True
				FrmMFixox.txtFolhaInicio.Text = Mid(FolhaUSU_DataI, 5, 2) & "/" & Mid(FolhaUSU_DataI, 1, 4)
				FrmMFixox.Focus()
			End If 
		End If 
		
		' The path shown on this tick is saved in wwTimer3xZ so it can be compared with the next
		' one.
		wwTimer3xZ = wwTimer3x
	End Sub
	
	
	Private Sub Timer2_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer2.Tick
		
	End Sub
	
	
	Private Sub Menu_Cadastro_Dependentes_Lista_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_Cadastro_Dependentes_Lista.Click
		
		' Opcao and ELselREG are set before Preenche_Frm400, which runs next and may read them to
		' fill the dependents list.
		Opcao = "CAD_DEP_LISTA"
		
		ELselREG = 0
		
		Timer3x = 1
		wwTimer3x = "1-3-4"
		
		Call Preenche_Help_MENU()
		Call Preenche_Frm400()
		Frm400x.Show()
		Frm400x.Focus()
	End Sub
	
	
	''' <summary>
	''' Coming back to the menu resets the message flag, asks Timer1 for the reload described there
	''' and restores the exit button. It also hides the sindicato form if that was the last option.
	''' </summary>
	Private Sub Frm200_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.GotFocus
		
		Timer1x = 0
		
		Timer3x = 1
		wwTimer3x = "Entrando na Tela Principal"
		
		Call Load_Frm200()
		
		cmdSaida.Visible = True
		cmdMenu.Visible = False
		
		If Opcao = "CAD_SINDICATO" Then
			FrmSindX.Hide()
		End If 
		
		' The extra group box stays hidden unless one of the two machine flags is nonzero; when
		' shown, the buy menu item is also made visible.
		If Computador_Gartenor = 0 And Computador_Calnedex = 0 Then
			Frm200x.gb_Extra.Visible = False
		Else
			Frm200x.Menu_Diversos_Comprar.Visible = True
			Frm200x.gb_Extra.Visible = True
		End If 
		
		Computador_Calnedex = 0
		
		If Computador_Calnedex = 1 Then
			Frm200x.Menu_Diversos_Comprar.Visible = True
			Frm200x.gb_Extra.Visible = True
		End If 
		
	End Sub
	
	' Until the company has at least one employee, this runs on every return to the menu
	' (Load_Frm200, also run by GotFocus), rebuilding the database name, reconnecting and hiding
	' most menus.
	Public Sub Frm200_Funcionarios_Cadastrados()
		If Flag(2) = 0 Then
			Call ZeroAntes(xRow_EMP("codigo"), 4)
			Empresa_Codigo = CampoZero
			' The payroll database name is "F", then six characters of NomeBaseFIX starting at
			' position 10, then "_" and the four-character company code from CampoZero. It is
			' built before the reconnect, which follows.
			NomeBaseFOLHA = "F" & Mid(NomeBaseFIX, 10, 6) & "_" & Empresa_Codigo
			
			Call BANCODADOS_CONEXAO_NNN_2022()
			
			SQLTEXTO = "SELECT * FROM tabcad"
			
			Call Leitura_TABCAD()
			If xTabCAD.Rows.Count = 0 Then
				Frm200x.LBLMENSAG.Visible = True
				Frm200x.LBLMENSAG.Text = "Próxima Etapa: Cadastrar os Funcionários - Menu 1-2-1"
				gbMenu_Calculo.Visible = False
				gbMenu_Relatorio.Visible = False
				gb_eSocial.Visible = False
				gbMenu_Mov.Visible = False
				gb_Avisos.Visible = False
				cmdMenu_6_R.Visible = False
				
				Menu_Eventuais.Visible = False
				Menu_MovFixo.Visible = False
				Menu_Calculo.Visible = False
				Menu_Relatorios.Visible = False
				Menu_Conexoes.Visible = False
				Menu_Verificacoes.Visible = False
				Menu_Diversos.Visible = False
				Menu_eSocial.Visible = False
				
			Else 
				' Once employees exist, Flag(2) = 1 stops this check on later returns to the menu,
				' Timer3 is disabled, and every menu and group hidden above is shown again.
				Timer3.Enabled = False
				Flag(2) = 1
				gbMenu_Calculo.Visible = True
				gbMenu_Relatorio.Visible = True
				gb_eSocial.Visible = True
				gbMenu_Mov.Visible = True
				gb_Avisos.Visible = True
				cmdMenu_6_R.Visible = True
				
				Menu_Eventuais.Visible = True
				Menu_MovFixo.Visible = True
				Menu_Calculo.Visible = True
				Menu_Relatorios.Visible = True
				Menu_Conexoes.Visible = True
				Menu_Verificacoes.Visible = True
				Menu_Diversos.Visible = True
				Menu_eSocial.Visible = True
			End If 
		End If 
		
	End Sub
	
	
	Private Sub Frm200_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
		
		' Escape clears Timer3x, so the next Timer1 tick blanks the navigation label.
		If e.KeyChar = Chr(27) Then
			Timer3x = 0
		End If 
	End Sub
	
	
	Private Sub Frm200_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.LostFocus
		
	End Sub
	
	
	Private Sub cmdEmpresas_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		
	End Sub
	
	
	Private Sub Menu_Cadastro_TabAuxiliares_Funcao_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_Cadastro_TabAuxiliares_Funcao.Click
		Call EvitaDUP_Menu_Cad_Funcao()
	End Sub
	
	
	Private Sub Menu_Cadastro_CI_Cadastro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_Cadastro_CI_Cadastro.Click
		
		Opcao = "CAD_CI_CAD"
		
		Timer3x = 1
		wwTimer3x = "1-5-1"
		
		' GrupoUsuario_Menu_Liberado reports a denied menu by setting ERRO to "E", and the handler
		' stops before touching FrmCIx.
		Call GrupoUsuario_Menu_Liberado()
		If ERRO = "E" Then Exit Sub
		
		' Parameters 1 (branch) and 2 (cost centre) decide whether those controls are shown. "N"
		' hides them, "S" shows them, and any other value leaves their visibility as it was.
		If mPara1(1) = "N" Then
			
			FrmCIx.chkFilial.Visible = False
			FrmCIx.lblFilial1.Visible = False
			FrmCIx.lblFilial2.Visible = False
		Else 
			If mPara1(1) = "S" Then
				FrmCIx.chkFilial.Visible = True
				FrmCIx.lblFilial1.Visible = True
				FrmCIx.lblFilial2.Visible = True
			End If 
		End If 
		
		
		If mPara1(2) = "N" Then
			
			FrmCIx.chkCC.Visible = False
			FrmCIx.lblCC1.Visible = False
			FrmCIx.lblCC2.Visible = False
		Else 
			If mPara1(2) = "S" Then
				FrmCIx.chkCC.Visible = True
				FrmCIx.lblCC1.Visible = True
				FrmCIx.lblCC2.Visible = True
			End If 
		End If 
		
		Call Unload_Menu_Principal()
		
		FrmCIx.Activate()
		FrmCIx.cmdGravar.Visible = False
		FrmCIx.Show()
		FrmCIx.Focus()
	End Sub
	
	
	Private Sub Menu_Cadastro_Funcionarios_Inclusao_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_Cadastro_Funcionarios_Inclusao.Click
		
		Timer3x = 1
		wwTimer3x = "1-2-1"
		
		' These gates run in order, and the first one that fails exits: menu permission, the
		' preparatory routine, an expired usage limit, this client code together with acessos_qtd,
		' and a company whose fax field matches the fixed value.
		Call GrupoUsuario_Menu_Liberado()
		If ERRO = "E" Then Exit Sub
		
		Call Rotina_Menu_Cadastro_Funcionarios_Inclusao()
		If ERRO = "E" Then Exit Sub
		
		If xRow_CLI("datafinal") < HojeInvertido Then
			Call EvitaDUP_Aviso_de_DataLimite_Atingida_ClienteAtivo()
			Exit Sub
		End If 
		
		If F10CliN = 999999 And xRow_CLI("acessos_qtd") = 999999 Then
			Call EvitaDUP_Aviso_de_DataLimite_Atingida_Cliente999999()
			Exit Sub
		End If 
		
		If RTrim(xRow_EMP("fax")) = "551100000000" Then
			Call MSGBOX_ROTINA("9991", "")
			Exit Sub
		End If 
		
		Call Rotina_MENU_Frm200_Cadastro_Funcionarios_Inclusao_121()
	End Sub
	
	
	Private Sub Menu_Cadastro_TabAuxiliares_Feriados_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_Cadastro_TabAuxiliares_Feriados.Click
		
		Opcao = "FERIADO"
		
		
		Timer3x = 1
		wwTimer3x = "1-7-8"
		
		Call Preenche_Help_MENU()
		
		' mParaTAB and TabTab are shared inputs set before the holiday form opens. The city list
		' is loaded only when ELCidades shows it is still empty.
		mParaTAB(1) = "0"
		mParaTAB(2) = "8"
		
		If ELCidades = 0 Then Call Preenche_Matriz_Cidades()
		
		TabTab = 6
		
		Call Unload_Menu_Principal()
		
		FrmFeriadox.cmdGravar.Visible = False
		FrmFeriadox.cmdVoltar.Visible = True
		FrmFeriadox.Show()
		FrmFeriadox.Activate()
		FrmFeriadox.Focus()
	End Sub
	
	
	Private Sub Menu_Cadastro_TabAuxiliares_Sindicatos_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_Cadastro_TabAuxiliares_Sindicatos.Click
		
		Call EvitaDUP_Menu_Cad_Sindicato()
	End Sub
	
	
	Private Sub Menu_Cadastro_TabAuxiliares_ValeT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_Cadastro_TabAuxiliares_ValeT.Click
		Call Rotina_Menu_Frm200_Cadastro_TabelasAuxiliares_ValeT()
	End Sub
	
	
	Private Sub Menu_Cadastro_TabAuxiliares_Tomador_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_Cadastro_TabAuxiliares_Tomador.Click
		
		Timer1x = 0
		Timer2x = 0
		
		Timer3x = 1
		wwTimer3x = "1-7-T"
		
		' Service takers are handled only when parameter 4 is "S"; otherwise the user is told how
		' to change that parameter.
		If mPara1(4) = "S" Then
			
			Opcao = "CAD_TOMA"
			
			Call Preenche_Help_MENU()
			
			FrmTomax.Text = "Lannelor: CADASTRAMENTO DE TOMADORES DE SERVIÇO - " & RTrim(Frm200x.LBLEmpresa.Text)
			
			FrmTomax.ListToma.Items.Clear()
			
			If mPara1(1) = "S" Then Call Preenche_Matriz_Filial("ATIVO")
			Call Preenche_Matriz_Tomador("ATIVOS")
			
			' The list is filled from mTOMA(1..ELToma) between BeginUpdate and EndUpdate, so it
			' redraws only once. The first item is selected only when at least one entry exists,
			' because setting SelectedIndex 0 on an empty list throws.
			If ELToma > 0 Then
				FrmTomax.ListToma.BeginUpdate()
				
				For z = 1 To ELToma
					FrmTomax.ListToma.Items.Add((mTOMA(z)))
				Next z
				
				FrmTomax.ListToma.EndUpdate()
				FrmTomax.ListToma.SelectedIndex = 0
			End If 
			
			Call Unload_Menu_Principal()
			
			FrmTomax.cmdGravar.Visible = False
			FrmTomax.Activate()
			FrmTomax.Show()
			FrmTomax.Focus()
		Else 
			MsgBox("Esta Empresa NÃO trabalha com Tomador de Serviço(Parâmetro 004)" & vbLf & vbLf & "Para Alterar um Parâmetro vá pelo Menu  1-E-1-6", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "AVISO 10248:  Rotina de Tomador de Serviço Bloqueada")
		End If 
	End Sub
	
	
	Private Sub Menu_Cadastro_TabAuxiliares_Filial_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_Cadastro_TabAuxiliares_Filial.Click
		
		
		FrmFilialx.cmdVoltar.Text = "&Voltar para" & vbLf & vbLf & "Menu Principal"
		
		' wwsNew(77) is cleared before the branch routine runs, so nothing left there by an
		' earlier caller reaches it.
		wwsNew(77) = ""
		
		Call EvitaDUP_Menu_Cadastro_TabAuxiliares_Filial()
	End Sub
	
	
End Class
