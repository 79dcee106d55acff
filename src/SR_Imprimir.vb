' Builds two text reports on EPI items in the shared mLinhas buffer and hands them to FrmPRINTx
' through Preenche_FrmPrint. Each line is added by calling Nova_Linha and then writing
' mLinhas(ELmLinhas). The first routine lists the employees of xTabCAD with their items from
' xTabREG; the first item goes on the employee's line and the rest go below it in the same
' columns. The second routine writes one receipt for each selected registration, using the items
' checked in FrmListx.ListSele. Both take their filters from Frm400x and read helper results from
' module globals right after the call, such as wd after each BarraData, so the call must come
' first.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Math
Partial Module SR_Imprimir
	
	''' <summary>
	''' Lists the xTabCAD employees whose situacao is not "D" (only those in mselREG when ELselREG
	''' &gt; 0), each followed by its EPI items. It does not reset ELmLinhas, so its lines are added
	''' after whatever mLinhas already holds.
	''' </summary>
	Public Sub Imprimir_EPI_Funcionarios()
		
		' Pushes this routine's name on the LocalPro trace; the end of the routine pops it and
		' keeps ELLocal from going below 0.
		ELLocal = ELLocal + 1
		LocalPro(ELLocal) = "SR_Imprimir = Imprimir_EPI_Funcionarios"
		
		Dim mSitF As String = ""
		Dim wAtivoD As Integer
		Dim wAtivo As String
		Dim ii As Short
		Dim wcont As Short
		Dim wcontgeral As Short
		Dim wQUAL As String
		Dim wBuscaDEM As Short
		Dim x1 As Short
		Dim Sit_DEM As Short
		
		Sit_DEM = 0
		' Sit_DEM = 1 makes the item filter below also print items whose data2f is set.
		If Frm400x.chk405.Checked = True Then
			Sit_DEM = 1
		End If
		
		x1 = 0
		
		Cabec0 = 0
		
		Cabec1 = "Listagem dos EPIs por Funcionário"
		' These headers match the item lines built below, which start at column 51 after 50
		' spaces.
		Cabec2 = "Registro   NOME" & Space(34) & "--------------- EPI DATAS ---------------"
		Cabec3 = Space(51) & "ENTREGA    FABRICACAO  VALIDADE   DEVOLUÇÃO    CA----  DESCRICAO-----------------"
		
		wAtivoD = Val(Mid(Frm400x.lbl405b.Text, 1, 1))
		wAtivo = Mid(Frm400x.lbl406b.Text, 1, 1)
		
		db_Flag = 1
		EvitaDUP_Aviso_em_Processamento(1, "Montando a Listagem EPI por Funcionários")
		
		SQLTexto_Frm400_TabCAD()
		
		wQUAL = Mid(Frm400x.lbl401b.Text, 1, 2) 'LISTAR
		
		Pbar1_Prepara(xTabCAD.Rows.Count)
		
		For z1 = 0 To xTabCAD.Rows.Count - 1
			
			Pbar1_Rotina()
			
			xRow_CAD = xTabCAD.Rows(z1)
			
			wBuscaDEM = 1
			If xRow_CAD("situacao") = "D" Then
				wBuscaDEM = 0
			End If
			
			' With ELselREG > 0, only registrations found in mselREG(1..ELselREG) pass; with an
			' empty selection every non-"D" row is kept.
			If wBuscaDEM = 1 And ELselREG > 0 Then
				wBuscaDEM = 0
				For z2 = 1 To ELselREG
					If mselREG(z2) = xRow_CAD("registro") Then
						wBuscaDEM = 1
						Exit For
					End If
				Next z2
			End If
			
			If wBuscaDEM = 1 Then
				' Codes "01" and "02" list without groups; the other codes group by centrocustow
				' (03/04), localtrabalhow (05/06) or filialw (07/08). uCC, uLT or uFilial is set
				' only after EvitaDUP_CC_LT_FILIAL_Mudanca, so that call sees the previous
				' employee's value, and wcont carries on from ww1(0).
				If wQUAL <> "01" And wQUAL <> "02" Then
					OK = 0
					EvitaDUP_CC_LT_FILIAL_Mudanca(wQUAL, wcont)
					wcont = ww1(0)
					If wQUAL = "03" Or wQUAL = "04" Then
						uCC = xRow_CAD("centrocustow")
					End If
					If wQUAL = "05" Or wQUAL = "06" Then
						uLT = xRow_CAD("localtrabalhow")
					End If
					If wQUAL = "07" Or wQUAL = "08" Then
						uFilial = xRow_CAD("filialw")
					End If
				End If
				
				
				EvitaDUP_Linha_Matricula_Situacao_Nome("SIM", "N")
				Nova_Linha()
				mLinhas(ELmLinhas) = wwsNew(1)
				
				' The rows in xTabREG after this call are the items printed for this employee;
				' when there are none, the notice below is written instead.
				Leitura_TabREG(xRow_CAD("registro"), "250", "", "", "", "", "", "", "", "", "", "", "data1i")
				
				wwsNew(2) = ""
				If xTabREG.Rows.Count = 0 Then
					' A line longer than 60 characters is cut to 60 so the notice can start at
					' column 60.
					If Len(Trim(mLinhas(ELmLinhas))) > 60 Then
						mLinhas(ELmLinhas) = Trim(Mid(mLinhas(ELmLinhas), 1, 60))
					End If
					' After the cut the line holds at most 60 characters, so the padding is never
					' negative; for example, a 45-character line gets 15 spaces.
					mLinhas(ELmLinhas) = Trim(mLinhas(ELmLinhas)) & Space(60 - Len(Trim(mLinhas(ELmLinhas)))) & "NENHUM EPI REGISTRADO"
				Else
					
					' x1 counts the items printed for this employee and is reset so that each
					' employee's first item goes on the employee's own line.
					x1 = 0
					For z2 = 0 To xTabREG.Rows.Count - 1
						
						xRow_REG = xTabREG.Rows(z2)
						wBuscaDEM = 0
						
						' An item is printed when data2f is null or its Val is 0, or, with Sit_DEM
						' = 1, whatever data2f holds.
						If xRow_REG.IsNull("data2f") = True Then
							wBuscaDEM = 1
						End If
						
						If wBuscaDEM = 0 Then
							If VB.Val(xRow_REG("data2f")) = 0 Or Sit_DEM = 1 Then
								wBuscaDEM = 1
							End If
						End If
						
						If wBuscaDEM = 1 Then
							TabTab = 0
							Acesso_TABTAB = xRow_REG("ref1")
							Leitura_TABTAB("", "")
							' The item's ref1 must match a TABTAB row, since row 0 is read without
							' checking Rows.Count.
							xRow_TABTAB = xTabTab.Rows(0)
							BarraData(xRow_REG("data1i"), "I")
							wwsNew(11) = wd
							BarraData(xRow_REG("data1f"), "I")
							wwsNew(12) = wd
							BarraData(xRow_REG("data2i"), "I")
							wwsNew(13) = wd
							
							If xRow_REG.IsNull("data2f") = True Then
								wwsNew(14) = Space(10)
							Else
								If VB.Val(xRow_REG("data2f")) = 0 Then
									wwsNew(14) = Space(10)
								Else
									BarraData(xRow_REG("data2f"), "I")
									wwsNew(14) = wd
								End If
							End If
							
							' Four 10-character dates, each followed by 2 spaces, fill 48 columns;
							' then comes the code padded to 10 (Math.Max keeps longer codes whole)
							' and 26 characters of textomemo. For example, the code "12345" gets 5
							' spaces.
							wwsNew(1) = wwsNew(11) & "  " & wwsNew(12) & "  " & wwsNew(13) & "  " & wwsNew(14) & "  " & Trim(xRow_TABTAB("codigo")) & Space(Math.Max(0, 10 - Len(Trim(xRow_TABTAB("codigo"))))) & Mid(Trim(xRow_TABTAB("textomemo")), 1, 26)
							'TXTunico =            data da entrega   da validade fabricação   CA               descricao
							'                     1234567890_123456_1234567890_123456_1234567890_123456789012_1234567890123456789012345678
							'                                                                10                                               26
							
							x1 = x1 + 1
							' The first item goes on the employee's own line, padded to column 50 (a
							' line already past it, a name of 40 characters, takes the item right after).
							' Later items start on a new line with 50 spaces, so all items share
							' the same columns.
							If x1 = 1 Then
								mLinhas(ELmLinhas) = Trim(mLinhas(ELmLinhas)) & Space(Math.Max(0, 50 - Len(Trim(mLinhas(ELmLinhas))))) & wwsNew(1)
							Else
								Nova_Linha()
								mLinhas(ELmLinhas) = Space(50) & wwsNew(1)
							End If
							
						End If
						
					Next z2
					
				End If
				
				' wcontgeral counts every listed employee; wcont counts the employees of the
				' current group.
				wcontgeral = wcontgeral + 1
				wcont = wcont + 1
				
			End If
			
		Next z1
		
		' Writes the count of the group still open when the loop ends.
		If wQUAL <> "01" And wQUAL <> "02" Then
			Nova_Linha()
			mLinhas(ELmLinhas) = "Quantidade = " & Str(wcont)
		End If
		Nova_Linha()
		mLinhas(ELmLinhas) = Linha_Tracos
		
		Nova_Linha()
		mLinhas(ELmLinhas) = "Quantidade Total de Funcionários Listados: " & Str(wcontgeral)
		
		FrmPRINTx.Text = "Lannelor - Listagem Simples dos Funcionários"
		
		db_Flag = 0
		EvitaDUP_Aviso_em_Processamento(2, "")
		
		' The databases are closed before the print form is filled, so the report must already be
		' complete in mLinhas.
		ACCESS_DATABASE_ABRIR_FECHAR("FECHAR")
		
		BANCODADOS_FECHAR_2022("S", "S", "N") 'proc rec calcul mbr
		
		' With chkTodasEmpresas checked, the print form is filled only when wwsNew(100) is "FIM";
		' otherwise mLinhas is left unprinted.
		If Frm400x.chkTodasEmpresas.Checked = False Then
			Preenche_FrmPrint(0, 0, "", "", "", "", "")
		Else
			If wwsNew(100) = "FIM" Then
				Preenche_FrmPrint(0, 0, "", "", "", "", "")
			End If
		End If
		
		ELLocal = ELLocal - 1
		If ELLocal < 0 Then
			ELLocal = 0
		End If
		
	End Sub
	
	''' <summary>
	''' Writes one receipt for each registration in mselREG(1..ELselREG) from the items checked in
	''' FrmListx.ListSele, then fills and shows FrmPRINTx. Unlike the listing, it restarts mLinhas
	''' from 0.
	''' </summary>
	Public Sub Imprimir_EPI_RECIBO()
		
		ELLocal = ELLocal + 1
		LocalPro(ELLocal) = "SR_Imprimir: Imprimir_EPI_RECIBO"
		
		Dim mSitF As String = ""
		Dim wTexto As String = ""
		Dim wTexto1 As String = ""
		Dim wTexto2 As String = ""
		
		SQLTexto_Frm400_TabCAD()
		
		wTexto2 = Mid(Frm400x.lbl401b.Text, 1, 2)
		
		ELmLinhas = 0 'linhas a serem impressas
		ELww = 0
		Cabec1 = Space(20) & "RECIBO DE ENTREGA DE EPI"
		Cabec2 = "*"
		Cabec3 = "*"
		Dim lin As Integer
		Dim xii As Short
		Dim x03 As Short
		
		' The progress bar is prepared only when more than 5 registrations are selected.
		If ELselREG > 5 Then
			Pbar1_Prepara(ELselREG)
		End If
		x03 = ELselREG
		For xii = 1 To x03
			Leitura_TABCAD_1REG(mselREG(xii))
			ELww = 0
			' Setting SelectedIndex makes ListSele.Text return item lin. Its first 6 characters
			' are compared with xRow_CAD("registro"), and the matching texts are copied to
			' mWW(1..ELww).
			For lin = 0 To FrmListx.ListSele.Items.Count - 1
				If FrmListx.ListSele.GetItemCheckState(lin) = System.Windows.Forms.CheckState.Checked Then
					FrmListx.ListSele.SelectedIndex = lin
					If VB.Val(Mid(FrmListx.ListSele.Text, 1, 6)) = xRow_CAD("registro") Then
						ELww = ELww + 1
						mWW(ELww) = FrmListx.ListSele.Text
						
					End If
				End If
			Next lin
			
			' A registration with no checked items gets no receipt.
			If ELww > 0 Then
				' Each receipt starts on a new page: with Cabec0 = 0 Nova_Linha ends the page of the
				' receipt before and writes the header again.
				Cabec0 = 0
				Memo = 0
				
				For z2 = 1 To ELww
					
					If z2 = 1 Then 'criada cabeca do funcionario antes da primeira EPI
						
						Nova_Linha()
						mLinhas(ELmLinhas) = Linha_Tracos
						
						EvitaDUP_Linha_Matricula_Situacao_Nome("N", "N")
						Nova_Linha()
						mLinhas(ELmLinhas) = Space(10) & "Funcionário: " & wwsNew(1)
						Call Pontua_CNPJ_CEI_CPF_PIS(xRow_CAD("cpf"), "CPF")
						mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "      CPF: " & wwsNew(1)
						
						Nova_Linha()
						mLinhas(ELmLinhas) = ""
						
						Call BarraData(xRow_CAD("dataadmissao"), "I")
						Leitura_TabFuncao(xRow_CAD("funcao"))
						xRow_Funcao = xtabFuncao.Rows(0)
						
						Nova_Linha()
						mLinhas(ELmLinhas) = Space(10) + "Data da Admissão:" + wd + Space(40) + "Função: " + xRow_Funcao("nome")
						Nova_Linha()
						mLinhas(ELmLinhas) = Linha_Tracos
						
						Nova_Linha()
						mLinhas(ELmLinhas) = ""
						
						Nova_Linha()
						mLinhas(ELmLinhas) = Space(10) & "Relação dos EPIs Entregues"
						
						Nova_Linha()
						mLinhas(ELmLinhas) = ""
						
						Nova_Linha()
						mLinhas(ELmLinhas) = Space(10) & "Data da Entrega    Válido até     Fabricado em     CA        Descrição"
						
						Nova_Linha()
						mLinhas(ELmLinhas) = ""
						
					End If
					
					TabTab = 0
					' Each item text has fixed columns: 8 characters from column 201 give the
					' TABTAB key, and 10 characters at columns 78, 57, 101 and 116 fill the four
					' printed fields in that order.
					Acesso_TABTAB = VB.Val(VB.Mid(mWW(z2), 201, 8))
					Leitura_TABTAB("", "")
					If xTabTab.Rows.Count = 0 Then
						' With no TABTAB row, the box is shown and that item gets no line; the
						' loop goes on.
						MsgBox("ERRO 878383", MsgBoxStyle.Critical, "Lannelor vai ser Fechado")
					Else
						xRow_TABTAB = xTabTab.Rows(0)
						
						wwsNew(1) = Mid(mWW(z2), 78, 10)
						wwsNew(2) = Mid(mWW(z2), 57, 10)
						wwsNew(3) = Mid(mWW(z2), 101, 10)
						wwsNew(4) = Mid(mWW(z2), 116, 10)
						
						' The CA field is cut to 8 characters and padded to 10, so "1234567890"
						' becomes "12345678" plus 2 spaces.
						If Len(Trim(wwsNew(4))) > 8 Then
							wwsNew(4) = Mid(wwsNew(4), 1, 8)
						End If
						wwsNew(4) = Trim(wwsNew(4)) & Space(10 - Len(Trim(wwsNew(4))))
						
						Nova_Linha()
						mLinhas(ELmLinhas) = Space(12) + wwsNew(1) + Space(7) + wwsNew(2) + Space(6) + wwsNew(3) + Space(6) + wwsNew(4) + xRow_TABTAB("textomemo")
					End If
					
				Next z2
				
				Nova_Linha()
				mLinhas(ELmLinhas) = ""
				Nova_Linha()
				mLinhas(ELmLinhas) = ""
				wwsNew(1) = Space(10) & "Recebi, gratuitamente, os  Equipamentos de Proteção Individual  -  EPIs,  abaixo relacionados,"
				wwsNew(2) = Space(10) & "bem como orientações de uso e conservação, me comprometendo a usá-los unicamente para os fins"
				wwsNew(3) = Space(10) & "que se destinam e solicitar a troca quando desgastados ou ao atingir o prazo de validade."
				wwsNew(4) = Space(10) & ""
				wwsNew(5) = Space(10) & "Estou ciente da obrigatoriedade do seu uso bem como da devolução dos mesmos no término do con-"
				wwsNew(6) = Space(10) & "trato de trabalho ou indenização no caso de dano ou extravio."
				For lin = 1 To 6
					Nova_Linha()
					mLinhas(ELmLinhas) = wwsNew(lin)
				Next lin
				Nova_Linha()
				mLinhas(ELmLinhas) = ""
				Nova_Linha()
				mLinhas(ELmLinhas) = ""
				
				' The signature block prints the city named by xRow_EMP("cidade") through TABTAB,
				' then, at column 51, a dash line as long as the trimmed name, with the name below
				' it.
				Dim wlinha As String
				TabTab = 0
				Acesso_TABTAB = xRow_EMP("cidade")
				Leitura_TABTAB("", "")
				xRow_TABTAB = xTabTab.Rows(0)
				
				Nova_Linha()
				mLinhas(ELmLinhas) = Space(10) + xRow_TABTAB("nome") + "  em      /       /"
				wlinha = New String("-", Len(vb.Trim(xRow_CAD("nome"))))
				Nova_Linha()
				mLinhas(ELmLinhas) = Space(50) & wlinha
				Nova_Linha()
				mLinhas(ELmLinhas) = Space(50) + xRow_CAD("nome")
				
			End If
		Next xii
		
		FrmPRINTx.Text = "Lannelor - Recibos de Entrega de EPIs"
		
		' All receipts are in mLinhas at this point, so the form is filled once and brought to the
		' front.
		Preenche_FrmPrint(1, 0, "", "", "", "", "")
		
		FrmPRINTx.Show()
		FrmPRINTx.Activate()
		FrmPRINTx.Focus()
		
		ELLocal = ELLocal - 1
		If ELLocal < 0 Then
			ELLocal = 0
		End If
		
	End Sub
	
End Module
