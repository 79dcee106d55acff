' Writes payroll movement rows to the tabmov table: one rescission insert, in-place changes to the
' quantity or value of one row, deletions, and a bulk transfer from a source folha and verba into
' the current folha. Each routine builds its SQL from shared globals (wws, CampoNumero,
' Acesso_TabMOV, nOS, FolhaUSU and its companions) and passes it to Gravacao_BANCODADOS, so
' callers must load those globals first. Each routine pushes its name onto LocalPro on entry and
' decrements ELLocal on exit.
Option Strict Off
Option Explicit On

Partial Module SR_Gravacao

	''' <summary>
	''' Inserts one row with folha tipo "R" for the employee in xRow_CAD. Quantity and value come
	''' from column 0 of MMOVq and MMOVV at the index in y, which is also written as the verba, so
	''' the caller must set y.
	''' </summary>
	Public Sub Gravacao_TabMOV_Inclusao_RESCISAO() ' CRIADA ESTE MODELO EM 3/4/2020
		' ELLocal indexes the LocalPro trail of routine names; the decrement on exit is clamped at
		' zero.
		ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_TabMOV_Inclusao_RESCISAO"
		wws(1) = Str(Empresa_Codigo)
		wws(2) = Str(xRow_CAD.Item("registro"))
		wws(3) = Str(FolhaUSU) : wws(4) = y
		wws(5) = "R"
		wws(6) = "0"
		wws(7) = Str(MMOVq(y, 0))
		wws(8) = Str(MMOVV(y, 0))
		wws(9) = "0"
		wws(10) = "C"
		' When column 12 of the row at ww1(91) is positive and its origin is "F", the row takes
		' origin "F" and its lote from column 13. Column 12 is then cleared so a later call for
		' the same verba does not take this branch again.
		If MMOVV(ww1(91), 12) > 0 And RTrim(MMOVo(ww1(91), ww1(92))) = "F" Then
			wws(10) = "F"
			wws(9) = Str(MMOVV(ww1(91), 13))
			ZeroAntes(MMOVV(ww1(91), 12), 4) : wws(11) = CampoZero
			MMOVV(ww1(91), 12) = 0
		Else
			wws(11) = Str(0)
		End If
		' An "M" or "F" marker in MMOVo(y, 0) overrides the origin chosen above, whichever branch
		' ran.
		If MMOVo(y, 0) = "M" Then wws(10) = "M"
		If MMOVo(y, 0) = "F" Then wws(10) = "F"
		wws(11) = Str(AcessoFixo_TabUSU)
		wws(12) = Str(FolhaUSU_SEQ)
		SQLTEXTO = "INSERT INTO tabmov (empresa, situacao, registro, folha, verba, folhatipo, complemento, qtd, valor, lote, origem, usuario, os, folhaseq) VALUES (" _
				 & "'" & wws(1) & "'" _
				 & ",'A'" _
				 & ",'" & wws(2) & "'" _
				 & ",'" & wws(3) & "'" _
				 & ",'" & wws(4) & "'" _
				 & ",'" & wws(5) & "'" _
				 & ",'" & wws(6) & "'" _
				 & ",'" & wws(7) & "'" _
				 & ",'" & wws(8) & "'" _
				 & ",'" & wws(9) & "'" _
				 & ",'" & wws(10) & "'" _
				 & ",'" & wws(11) & "'" _
				 & ",'" & Str(nOS) & "'" _
				 & ",'" & wws(12) & "')"
		Gravacao_BANCODADOS(SQLTEXTO, "tabmov", "FOLHAnnn")
		ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
	End Sub


	''' <summary>
	''' Changes the row keyed by Acesso_TabMOV. It sets valor when the verba in xRow_Verba has unit
	''' "V" and qtd otherwise. The new number comes from CampoNumero, which the caller must already
	''' hold as text usable as an SQL number.
	''' </summary>
	Public Sub Gravacao_TabMOV_Alteracao() ' RETIRADO PARA NOVA ROTINA GERAL
		ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_TabMOV_Alteracao"
		wws(11) = Str(Acesso_TabMOV)
		If xRow_Verba.Item("unidade") = "V" Then
			SQLTEXTO = "UPDATE tabmov SET valor = " & CampoNumero & " , os = " & Str(nOS) & " WHERE acesso = " & wws(11)
		Else
			SQLTEXTO = "UPDATE tabmov SET qtd = " & CampoNumero & " , os = " & Str(nOS) & " WHERE acesso = " & wws(11)
		End If
		Gravacao_BANCODADOS(SQLTEXTO, "tabmov", "FOLHAnnn")
		ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
	End Sub


	''' <summary>
	''' Replaces the valor of the row keyed by Acesso_TabMOV with wNovoValor. The value goes into
	''' the SQL unquoted, so it must already be a numeric literal with a dot as decimal separator.
	''' </summary>
	Public Sub Gravacao_TabMOV_Alteracao_Calculo(wNovoValor As String) ' MODELO NOVO CRIADO EM 3/4/2020
		ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_TabMOV_Alteracao_Calculo"
		SQLTEXTO = "UPDATE tabmov SET VALOR = " & wNovoValor & " , os = " & Str(nOS) & " WHERE acesso = " & Str(Acesso_TabMOV)
		Gravacao_BANCODADOS(SQLTEXTO, "tabmov", "FOLHAnnn")
		ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
	End Sub


	''' <summary>
	''' A positive wAcesso selects one row and the verba and lote arguments are ignored. Otherwise
	''' each positive verba or lote adds a condition, and the two are joined by AND. For example,
	''' (0, 5, 12) builds "DELETE FROM tabmov WHERE VERBA =  5 AND LOTE =  12", with Str leaving a
	''' leading space.
	''' </summary>
	Public Sub Gravacao_TabMOV_Exclusao(wAcesso As Long, wVerba As Integer, wLote As Integer)
		ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_TabMOV_Exclusao"
		wws(11) = Str(wAcesso)
		' p1 records whether a VERBA condition is already present, which decides whether LOTE
		' needs the AND prefix.
		p1 = 0
		SQLTEXTO = "DELETE FROM tabmov WHERE "
		If wAcesso > 0 Then
			SQLTEXTO = SQLTEXTO & "ACESSO = " & wws(11)
		Else
			If wVerba > 0 Then
				SQLTEXTO = SQLTEXTO & "VERBA = " & Str(wVerba) : p1 = 1
			End If
			If wLote > 0 Then
				If p1 = 0 Then
					SQLTEXTO = SQLTEXTO & "LOTE = " & Str(wLote)
				Else
					SQLTEXTO = SQLTEXTO & " AND LOTE = " & Str(wLote)
				End If
			End If
		End If
		Gravacao_BANCODADOS(SQLTEXTO, "tabmov", "FOLHAnnn")
		ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
	End Sub


	''' <summary>
	''' ww1(98) sets how existing destination rows are handled. Mode 3 keeps them and skips the
	''' employee, mode 4 marks them situacao "D" and inserts anyway, and any other value inserts
	''' without checking.
	''' </summary>
	Public Sub Gravacao_TabMOV_Transferencia()
		ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_TABMOV_Transferencia"
		Dim k, e, o, p As Integer ' k = CONTADOR DE DELETADAS, e = CONTADOR DE RESTANTES, o = CONTADOR DE NAO TRANSFERIDAS
		Dim q As Double
		Dim i As Long

		Dim wTrans As Short
		wTrans = 0
		' vbYes returns 6. Any other answer, including the default No, makes the per-row branch
		' skip employees whose cadastro situacao is "D".
		wTrans = MsgBox("Transferir TAMBEM se Funcionário esta DEMITIDO", vbQuestion + vbYesNo + vbDefaultButton2, "Mensagem 13220: Demitido devo Transferir?")

		SubRot.Ordem_Servico()

		Leitura_TABVERBA_1VERBA(Val(Mid(FrmMovTx.lblVerbaDestino.Text, 1, 4)))
		xRow_Verba = xTabVerba.Rows(0)
		CampoTexto = FrmMovTx.lblFator.Text : CampoNumero = ""

		' Keeps only digits, minus, dot and comma from the factor label, then turns commas into
		' dots so Val reads a decimal. For example, "x 1,5" gives "1,5", then "1.5", so q = 1.5.
		For i = 1 To Len(CampoTexto)
			If Asc(Mid(CampoTexto, i, 1)) >= 48 And Asc(Mid(CampoTexto, i, 1)) <= 57 Or Mid(CampoTexto, i, 1) = "-" Or Mid(CampoTexto, i, 1) = "." Or Mid(CampoTexto, i, 1) = "," Then
				CampoNumero = CampoNumero & Mid(CampoTexto, i, 1)
			End If
		Next i

		q = Val(Replace(CampoNumero, ",", "."))
		' Where the month name sits depends on the folha kind named from position 8 of the label.
		' It starts at position 25 for "13.SAL.ADIANTA", 21 for "13.SALÁRIO" and 8 otherwise.
		If UCase(Mid(FrmMovTx.lblFolhaOrigem.Text, 8, 14)) = "13.SAL.ADIANTA" Then
			Mes_Numero(Mid(FrmMovTx.lblFolhaOrigem.Text, 25, 11)) ' PEGA O MES PARA LER O MOVIMENTO
		ElseIf UCase(Mid(FrmMovTx.lblFolhaOrigem.Text, 8, 10)) = "13.SALÁRIO" Then
			Mes_Numero(Mid(FrmMovTx.lblFolhaOrigem.Text, 21, 11)) ' PEGA O MES PARA LER O MOVIMENTO
		Else
			Mes_Numero(Mid(FrmMovTx.lblFolhaOrigem.Text, 8, 11)) ' PEGA O MES PARA LER O MOVIMENTO
		End If
		' Prefixes the label's first four characters to wwsNew(1) as Mes_Numero left it, giving
		' the folha number used in the reads below.
		wwsNew(1) = Mid(FrmMovTx.lblFolhaOrigem.Text, 1, 4) & wwsNew(1)
		If FrmMovTx.chkTotal.Checked = False Then
			Leitura_TABMOV(0, Empresa_Codigo, 0, Val(wwsNew(1)), Val(wwsNew(1)), Val(Mid(FrmMovTx.lblVerbaOrigem.Text, 1, 4)), FolhaUSU_Tipo, 0, 0, -1, "acesso")
		Else
			If Mid(FrmMovTx.lblFolhaOrigem.Text, 8, 9) = "13.Sal.Ad" Then
				Leitura_TabTotal(0, wwsNew(1), 0, "A", "acesso")
			ElseIf UCase(Mid(FrmMovTx.lblFolhaOrigem.Text, 8, 10)) = "13.SALÁRIO" Then
				Leitura_TabTotal(0, wwsNew(1), 0, "1", "acesso")
			Else
				Leitura_TabTotal(0, wwsNew(1), FolhaUSU_SEQ, "N", "acesso")
			End If
		End If
		e = 0
		If FrmMovTx.chkTotal.Checked = False Then
			If xTabMOV.Rows.Count > 0 Then
				SubRot.Frm200_Mensagem1("Aguarde:  Transferindo Movimento")
				SubRot.Pbar1_Prepara(xTabMOV.Rows.Count)
				For z1 = 0 To xTabMOV.Rows.Count - 1
					SubRot.Pbar1_Rotina()
					xRow_MOV = xTabMOV.Rows(z1)
					p = 1
					' In modes 3 and 4, p starts at 0. It becomes 1 only when no destination row
					' exists or when mode 4 has just marked the existing one.
					If ww1(98) = 3 Or ww1(98) = 4 Then
						p = 0
						' While nTabMOV is 2, the lookup's rows are read from xTabMOV2 rather than
						' xTabMOV, which this loop walks. It is reset to 0 afterwards.
						nTabMOV = 2
						Leitura_TABMOV(0, Empresa_Codigo, xRow_MOV.Item("registro"), FolhaUSU, FolhaUSU, Val(Mid(FrmMovTx.lblVerbaDestino.Text, 1, 4)), FolhaUSU_Tipo, 0, xRow_MOV.Item("complemento"), -1, "ACESSO")
						If xTabMOV2.Rows.Count > 0 Then
							xRow_MOV2 = xTabMOV2.Rows(0)
							If ww1(98) = 3 Then
								o += 1
							ElseIf ww1(98) = 4 Then
								SQLTEXTO = "UPDATE tabmov SET situacao = 'D' , os = " & Str(nOS) & " WHERE acesso = " & Str(xRow_MOV2.Item("acesso"))
								Gravacao_BANCODADOS(SQLTEXTO, "tabmov", "FOLHAnnn")
								k += 1 : p = 1
							End If
						Else
							p = 1
						End If
						nTabMOV = 0
					End If
					If p = 1 Then
						' The total branch below has no equivalent check on the cadastro situacao.
						If wTrans <> 6 Then
							Leitura_TABCAD_1REG(xRow_MOV.Item("registro"))
							If xRow_CAD.Item("situacao") = "D" Then p = 0
						End If
						If p = 1 Then
							e += 1
							wws(1) = Str(Empresa_Codigo) : wws(2) = Str(xRow_MOV.Item("registro")) : wws(3) = Str(FolhaUSU)
							wws(4) = Mid(FrmMovTx.lblVerbaDestino.Text, 1, 4)
							wws(5) = FolhaUSU_Tipo : wws(51) = Str(FolhaUSU_SEQ) : wws(6) = Str(xRow_MOV.Item("complemento"))
							' Hour or day units copy qtd and write a zero value. Unit V rounds
							' half up: valor 333 with q = 0.5 gives Int(166.5 + 0.5) = 167.
							If xRow_Verba.Item("unidade") = "H" Or xRow_Verba.Item("unidade") = "D" Then
								wws(7) = Str(xRow_MOV.Item("qtd")) : wws(8) = "0"
							ElseIf xRow_Verba.Item("unidade") = "V" Then
								wws(7) = "0" : wws(8) = Str(Int((xRow_MOV.Item("valor") * q) + 0.5))
							End If
							wws(9) = FrmMovTx.lblLote.Text : wws(10) = "M" : wws(11) = Str(nOS) : wws(12) = Str(AcessoFixo_TabUSU)
							SQLTEXTO = "INSERT INTO tabmov (empresa, situacao, registro, folha, verba, folhatipo, folhaseq, complemento, qtd, valor, lote, origem, os, usuario) VALUES ('"
							SQLTEXTO = SQLTEXTO & wws(1) & "','A','" & wws(2) & "','" & wws(3) & "','" & wws(4) & "','" & wws(5) & "','" & wws(51) & "','" & wws(6) & "','" & wws(7) & "','" & wws(8) & "','" & wws(9) & "','" & wws(10) & "','" & wws(11) & "','" & wws(12) & "')"
							Gravacao_BANCODADOS(SQLTEXTO, "tabmov", "FOLHAnnn")
						End If
					End If
				Next z1
			End If
		Else
			If xTabTOTAL.Rows.Count > 0 Then ' MUDANDO, DE TABCOM PARA TABTOTAL, EM 18/08/2015 *** CUIDADO RUBRICA
				SubRot.Frm200_Mensagem1("Aguarde:  Transferindo Movimento")
				SubRot.Pbar1_Prepara(xTabTOTAL.Rows.Count)
				' Totals are transferred only when the origin verba code starts with "01";
				' otherwise nothing is inserted and e stays 0.
				If Mid(FrmMovTx.lblVerbaOrigem.Text, 1, 2) = "01" Then
					For z1 = 0 To xTabTOTAL.Rows.Count - 1
						SubRot.Pbar1_Rotina()
						xRow_TOTAL = xTabTOTAL.Rows(z1) ' MUDANDO, DE TABCOM PARA TABTOTAL, EM 18/08/2015 *** CUIDADO RUBRICA
						p = 1
						If ww1(98) = 3 Or ww1(98) = 4 Then
							p = 0
							nTabMOV = 2
							Leitura_TABMOV(0, Empresa_Codigo, xRow_TOTAL.Item("registro"), FolhaUSU, FolhaUSU, Val(Mid(FrmMovTx.lblVerbaDestino.Text, 1, 4)), FolhaUSU_Tipo, 0, "0", -1, "ACESSO")
							If xTabMOV2.Rows.Count > 0 Then
								xRow_MOV2 = xTabMOV2.Rows(0)
								If ww1(98) = 3 Then
									o += 1
								ElseIf ww1(98) = 4 Then
									SQLTEXTO = "UPDATE tabmov SET situacao = 'D' , os = " & Str(nOS) & " WHERE acesso = " & Str(xRow_MOV2.Item("acesso"))
									Gravacao_BANCODADOS(SQLTEXTO, "tabmov", "FOLHAnnn")
									k += 1 : p = 1
								End If
							Else
								p = 1
							End If
							nTabMOV = 0
						End If
						If p = 1 Then
							e += 1
							wws(1) = Str(Empresa_Codigo) : wws(2) = Str(xRow_TOTAL.Item("registro")) : wws(3) = Str(FolhaUSU)
							wws(4) = Mid(FrmMovTx.lblVerbaDestino.Text, 1, 4)
							wws(5) = FolhaUSU_Tipo : wws(51) = Str(FolhaUSU_SEQ) : wws(6) = "0" : wws(7) = "0"
							wws(8) = Str(Int((xRow_TOTAL.Item("valor_liquido") * q) + 0.5)) : wws(9) = FrmMovTx.lblLote.Text : wws(10) = "M" : wws(11) = Str(nOS) : wws(12) = Str(AcessoFixo_TabUSU)
							SQLTEXTO = "INSERT INTO tabmov (empresa, situacao, registro, folha, verba, folhatipo, folhaseq, complemento, qtd, valor, lote, origem, os, usuario) VALUES ('"
							SQLTEXTO = SQLTEXTO & wws(1) & "','A','" & wws(2) & "','" & wws(3) & "','" & wws(4) & "','" & wws(5) & "','" & wws(51) & "','" & wws(6) & "','" & wws(7) & "','" & wws(8) & "','" & wws(9) & "','" & wws(10) & "','" & wws(11) & "','" & wws(12) & "')"
							Gravacao_BANCODADOS(SQLTEXTO, "tabmov", "FOLHAnnn")
						End If
					Next z1
				End If
			End If
		End If
			FrmMovTx.ListMovT.SelectedIndex = ww1(98) - 1
			ww1s = "Transferencia de MOV:  Registros Incluidos: " & Str(e) & "  Verba Origem: " & RTrim(FrmMovTx.lblVerbaOrigem.Text) & " Folha Origem: " & RTrim(FrmMovTx.lblFolhaOrigem.Text) & " Verba Destino: " & RTrim(FrmMovTx.lblVerbaDestino.Text) & "    " & RTrim(FrmMovTx.lblMovT.Text) & " - " & RTrim(FrmMovTx.ListMovT.Text)
			If ww1(99) > 0 Then ww1s = ww1s & ": Assim antes foram excluídos " & Str(ww1(99)) & " movimentos."
			If ww1(98) = 3 And o > 0 Then ww1s = ww1s & ": Assim " & Str(o) & " movimentos ja existiam e NAO foram substituidos"
			Gravacao_LOG(wwTimer3x, 0, ww1s)
			' The final message reports e, the rows inserted, and o, the rows skipped in mode 3.
			' The form is then cleared and hidden, and the wait message is closed.
			If e > 0 Then
				MsgBox("FINAL DAS TRANSFERENCIAS DE MOVIMENTO", vbCritical + vbOKOnly, "Mensagem 10046:  Registros Transferidos: " & Str(e) & "  Movimentos JÀ existentes - " & Str(o))
			Else
				MsgBox("NENHUMA TRANSFERENCIA DE MOVIMENTO", vbCritical + vbOKOnly, "Mensagem 10046:  ZERO Registros Transferidos")
			End If
			Limpa_FrmMovT()
			FrmMovTx.Hide()
		SubRot.Frm200_Mensagem2()
		ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
	End Sub

End Module
