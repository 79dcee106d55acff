' Records employee leave in the tabreg table, plus detail records for eSocial accident and illness
' leave. Each routine fills the shared module-level wTabReg_ variables with OP1 6 and a distinct
' OP2: 1 for the plain leave, 101 and 102 for an accident, and 203 for an illness. Each routine
' reorders the leave dates from day-month-year to year-month-day and packs form fields into
' fixed-width text columns. The plain leave routine builds its own INSERT, logs a summary and
' returns to employee selection, while the eSocial routines hand the variables to Gravacao_TabREG.
' All three read the employee's registro from xRow_CAD and the dates from FrmAfastax, so both must
' be loaded before a call.
Option Strict Off
Option Explicit On

Partial Module SR_Gravacao
	
	
	''' <summary>
	''' Saves a plain leave (OP2 1) with its own INSERT. It then logs a readable summary and sends
	''' the user back to FrmFun1x to pick the next employee.
	''' </summary>
	Sub Gravacao_Afastamento()
		
		' Pushes this routine's name onto the LocalPro trace stack, and the matching pop at the
		' end clamps ELLocal at zero. An early Exit Sub would leave the entry on the stack.
		ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_Afastamento"
		
		'Operação            frmAfasta
		
		'Informar            MOTIVO
		'Afastamento         Data
		'Retorno             Data
		'Motivo              Código, descrição
		'Comentario
		
		If Opcao = "EVENTOS_AFASTA_AFASTA_RET" Then
			' The wwTimer3x chosen here becomes the code passed to Gravacao_LOG. If Opcao matches
			' neither value, the previous wwTimer3x is kept.
			Timer3x = 1 : wwTimer3x = "2-2-1"
		End If
		
		If Opcao = "EVENTOS_AFASTA_AFASTA" Then
			Timer3x = 1 : wwTimer3x = "2-2-2"
		End If
		
		Dim wRegistro As Integer = xRow_CAD.Item("registro")
		
		wTabReg_OP1 = 6
		wTabReg_OP2 = 1
		wTabReg_Ref1 = 0
		wTabReg_Ref2 = 0
		wTabReg_Ref3 = 0
		' Takes characters 12-13 and 15-16 of Date.Now converted to text. This yields HHMM when
		' the conversion gives a dd/MM/yyyy HH:mm:ss layout, so a time part of 09:41:07 gives
		' 0941.
		wTabReg_Hora = RTrim(Mid(Date.Now, 12, 2) & Mid(Date.Now, 15, 2))
		wTabReg_Registro = xRow_CAD.Item("registro")
		
		Texto_Numero(FrmAfastax.txtDataAfasta.Text)
		' Reads the digits Texto_Numero leaves in CampoNumero and puts characters 5-8 first, then
		' 3-4, then 1-2, so DDMMYYYY becomes YYYYMMDD.
		wTabReg_data1i = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
		Texto_Numero(FrmAfastax.txtDataRetorno.Text)
		
		' A blank or all-zero return date is stored as "0" instead of a reordered string, and the
		' log below reports it as not yet defined.
		If Val(CampoNumero) = 0 Then
			wTabReg_data1f = "0"
		Else
			wTabReg_data1f = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
		End If
		wTabReg_data2i = "0"
		wTabReg_data2f = "0"
		
		' Only the first two characters of each motive label go to the short columns, while
		' comentario keeps the whole lblMotivo2 text.
		wTabReg_campotxt16 = Mid(FrmAfastax.lblMotivo2.Text, 1, 2)
		wTabReg_Comentario = FrmAfastax.lblMotivo2.Text
		wTabReg_campotxt24 = Mid(FrmAfastax.lblMotivo3.Text, 1, 2)
		wTabReg_Motivo = "0"
		wTabReg_OS = nOS
		wTabReg_esocial_lote = "0"
		wTabReg_esocial_recibo = "0"
		
		' The statement is built by concatenation. The three free-text fields have single quotes
		' doubled so that a quote in a label does not end the SQL literal. Numbers pass through
		' Str, which prefixes non-negative values with a space.
		SQLTEXTO = "INSERT INTO tabreg (datagravacao, horagravacao, usuario, registro, folha, op1, op2, data1i, data1f, data2i, data2f, ref1, ref2, ref3, campotxt16, campotxt24, motivo, os, comentario, empresa, esocial_lote, esocial_recibo) VALUES "
		SQLTEXTO = SQLTEXTO & "('" & HojeInvertido & "','" & wTabReg_Hora & "','" & Str(AcessoFixo_TabUSU) & "','" & Str(wTabReg_Registro) & "','" & Mid(FolhaUSU_DataI, 1, 6) & "','" & Str(wTabReg_OP1) & "','" & Str(wTabReg_OP2) & "','" & wTabReg_data1i & "','" & wTabReg_data1f & "','" & wTabReg_data2i & "','" & wTabReg_data2f & "','" & Str(wTabReg_Ref1) & "','" & Str(wTabReg_Ref2) & "','" & Str(wTabReg_Ref3) & "','" & Replace(wTabReg_campotxt16, "'", "''") & "','" & Replace(wTabReg_campotxt24, "'", "''") & "','" & Str(wTabReg_Motivo) & "','" & Str(wTabReg_OS) & "','" & Replace(wTabReg_Comentario, "'", "''") & "','" & Empresa_Codigo & "','" & wTabReg_esocial_lote & "','" & wTabReg_esocial_recibo & "')"
		ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")
		
		' The dates are read from the form again for the log text, and wd is read right after each
		' BarraData call.
		SubRot.Texto_Numero(FrmAfastax.txtDataAfasta.Text)
		SubRot.BarraData(CampoNumero, "N")
		ww1s = "Afastamento em " & wd
		
		SubRot.Texto_Numero(FrmAfastax.txtDataRetorno.Text)
		If Val(RTrim(CampoNumero)) = 0 Then
			ww1s = ww1s & " - Retorno ainda NAO definido "
		Else
			SubRot.BarraData(CampoNumero, "N")
			ww1s = ww1s & " com Retorno em " & wd
		End If
		
		ww1s = ww1s & " por motivo: " & RTrim(FrmAfastax.lblMotivo2.Text)
		' When wwsNew(74) holds "E", the log line also states that the eSocial accident
		' information was not saved.
		If wwsNew(74) = "E" Then ww1s = ww1s & " - Informações do Acidente para o e-social não foram gravadas"
		
		Gravacao_LOG(wwTimer3x, wRegistro, ww1s)
		' After logging, wwTimer3x is reset to the code used for EVENTOS_AFASTA_AFASTA_RET.
		Timer3x = 1 : wwTimer3x = "2-2-1"
		
		' Hides the leave form, shows FrmFun1x with a prompt to choose the next employee, and
		' focuses its registration box.
		FrmAfastax.Hide()
		FrmFun1x.lblMotivo.Text = "Escolher FUNCIONÁRIO para INFORMAR AFASTAMENTO"
		FrmFun1x.Activate()
		FrmFun1x.Show()
		FrmFun1x.TxtRegistro.Focus()
		
		
		ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
		
	End Sub
	
	
	''' <summary>
	''' Writes two accident records through Gravacao_TabREG. OP2 101 carries the CAT flags,
	''' certificate data and physician. OP2 102 carries treatment days, the CID, the origin CAT and
	''' the accident place.
	''' </summary>
	Sub Gravacao_Afastamento_Acidente_eSocial()
		
		ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_Afastamento_Acidente_eSocial"
		
		' Escolha ainda com o aviso ("Clique ...") = não informada, como nos testes 14409-14415.
		For Each wRotulo As Label In {FrmAfastaAcidentex.lblEnderecoAcidente2, FrmAfastaAcidentex.lblEspecificaLocalAcidente, FrmAfastaAcidentex.lblParteCorpo2, FrmAfastaAcidentex.lblAgenteCausador2, FrmAfastaAcidentex.lblAtestado_Natureza_Lesao2, FrmAfastaAcidentex.lblAtestado_Diagnostico2, FrmAfastaAcidentex.lblSituacaoGeradora, FrmAfastaAcidentex.lblTipoLocalAcidente, FrmAfastaAcidentex.lblLateralidade, FrmAfastaAcidentex.lblCodAcidTrab2}
			If Mid(wRotulo.Text, 1, 6) = "Clique" Then wRotulo.Text = ""
		Next
		
		'wTabReg_data1i       data card A/FORMAR AFASTAMENTO
		'wTabReg_data1f       data card A/FORMAR RETORNO
		
		wTabReg_OP1 = 6
		wTabReg_OP2 = 101
		wTabReg_Ref1 = 0
		wTabReg_Ref2 = 0
		wTabReg_Ref3 = 0
		wTabReg_Hora = RTrim(Mid(Date.Now, 12, 2) & Mid(Date.Now, 15, 2))
		wTabReg_Registro = xRow_CAD.Item("registro")
		
		Texto_Numero(FrmAfastax.txtDataAfasta.Text)
		wTabReg_data1i = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
		Texto_Numero(FrmAfastax.txtDataRetorno.Text)
		
		If Val(CampoNumero) = 0 Then
			wTabReg_data1f = "0"
		Else
			wTabReg_data1f = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
		End If
		wTabReg_data2i = "0"
		wTabReg_data2f = "0"
		
		' Each list adds positional characters to campotxt16, so the layout holds only with
		' exactly one item checked per list. A list with none checked adds nothing and shifts
		' every later character. Accident type is assigned rather than appended, so with none
		' checked the field keeps its previous value. For example, items 1, 3, N, S, N, S and 0
		' give 13NSNS0 before the code.
		If FrmAfastaAcidentex.ListTipoAcidente.GetItemChecked(0) Then wTabReg_campotxt16 = "1" 'tipo de acidente
		If FrmAfastaAcidentex.ListTipoAcidente.GetItemChecked(1) Then wTabReg_campotxt16 = "2" 'tipo de acidente
		If FrmAfastaAcidentex.ListTipoAcidente.GetItemChecked(2) Then wTabReg_campotxt16 = "3" 'tipo de acidente
		
		If FrmAfastaAcidentex.ListTipoCAT.GetItemChecked(0) Then wTabReg_campotxt16 = wTabReg_campotxt16 & "1" 'tipo de registro
		If FrmAfastaAcidentex.ListTipoCAT.GetItemChecked(1) Then wTabReg_campotxt16 = wTabReg_campotxt16 & "2" 'tipo de registro
		If FrmAfastaAcidentex.ListTipoCAT.GetItemChecked(2) Then wTabReg_campotxt16 = wTabReg_campotxt16 & "3" 'tipo de registro
		
		If FrmAfastaAcidentex.ListCatParcial.GetItemChecked(0) Then wTabReg_campotxt16 = wTabReg_campotxt16 & "S" 'parcial
		If FrmAfastaAcidentex.ListCatParcial.GetItemChecked(1) Then wTabReg_campotxt16 = wTabReg_campotxt16 & "N" 'parcial
		
		If FrmAfastaAcidentex.ListComunicou.GetItemChecked(0) Then wTabReg_campotxt16 = wTabReg_campotxt16 & "S" 'Comunicou
		If FrmAfastaAcidentex.ListComunicou.GetItemChecked(1) Then wTabReg_campotxt16 = wTabReg_campotxt16 & "N" 'Comunicou
		
		If FrmAfastaAcidentex.ListInternado.GetItemChecked(0) Then wTabReg_campotxt16 = wTabReg_campotxt16 & "S" 'Internado
		If FrmAfastaAcidentex.ListInternado.GetItemChecked(1) Then wTabReg_campotxt16 = wTabReg_campotxt16 & "N" 'Internado
		
		If FrmAfastaAcidentex.ListAfastado.GetItemChecked(0) Then wTabReg_campotxt16 = wTabReg_campotxt16 & "S" 'Afastado
		If FrmAfastaAcidentex.ListAfastado.GetItemChecked(1) Then wTabReg_campotxt16 = wTabReg_campotxt16 & "N" 'Afastado
		
		If FrmAfastaAcidentex.ListTransito.GetItemChecked(0) Then wTabReg_campotxt16 = wTabReg_campotxt16 & "0" 'Transito
		If FrmAfastaAcidentex.ListTransito.GetItemChecked(1) Then wTabReg_campotxt16 = wTabReg_campotxt16 & "1" 'Transito
		If FrmAfastaAcidentex.ListTransito.GetItemChecked(2) Then wTabReg_campotxt16 = wTabReg_campotxt16 & "2" 'Transito
		If FrmAfastaAcidentex.ListTransito.GetItemChecked(3) Then wTabReg_campotxt16 = wTabReg_campotxt16 & "3" 'Transito
		
		' Blank if the label still showed the Clique prompt, since the loop above cleared it.
		wTabReg_campotxt16 = wTabReg_campotxt16 & Mid(FrmAfastaAcidentex.lblCodAcidTrab2.Text, 1, 6) 'Cod Acid Trab
		
		' Seven zeros (on a death CAT the date of death, DDMMAAAA) padded to 10 columns, followed by
		' the certificate date digits, the certificate hour digits and one laterality character.
		wTabReg_campotxt24 = "0000000"
		If FrmAfastaAcidentex.ListTipoCAT.GetItemChecked(2) Then Texto_Numero(FrmAfastaAcidentex.txtDataObito.Text) : wTabReg_campotxt24 = CampoNumero
		' Pads to 10 columns: the seven-zero default gains three spaces and an 8-digit date two,
		' so the certificate date starts at column 11.
		wTabReg_campotxt24 = RTrim(wTabReg_campotxt24) & Space(10 - Len(RTrim(wTabReg_campotxt24)))
		Texto_Numero(FrmAfastaAcidentex.txtAtestado_Data.Text)
		wTabReg_campotxt24 = wTabReg_campotxt24 & CampoNumero
		Texto_Numero(FrmAfastaAcidentex.txtAtestado_Hora.Text)
		wTabReg_campotxt24 = wTabReg_campotxt24 & CampoNumero
		wTabReg_campotxt24 = wTabReg_campotxt24 & Mid(FrmAfastaAcidentex.lblLateralidade.Text, 1, 1)
		
		' Layout for OP2 101: the name takes columns 1-39, OC type 40, CRM 41-48 and UF 49-50,
		' with the accident hour from 51. With a 4-digit hour, hours worked take 55-58, blanks
		' 59-100, nature of injury 101-110 and the diagnosis starts at 111.
		wTabReg_Comentario = RTrim(FrmAfastaAcidentex.txtAtestado_Medico_Nome.Text) & Space(39 - Len(RTrim(FrmAfastaAcidentex.txtAtestado_Medico_Nome.Text)))
		wTabReg_Comentario = wTabReg_Comentario & RTrim(Mid(FrmAfastaAcidentex.lblAtestado_Medico_OC_Tipo2.Text, 1, 1)) & Space(1 - Len(RTrim(Mid(FrmAfastaAcidentex.lblAtestado_Medico_OC_Tipo2.Text, 1, 1))))
		wTabReg_Comentario = wTabReg_Comentario & RTrim(FrmAfastaAcidentex.txtAtestado_Medico_CRM_Numero.Text) & Space(8 - Len(RTrim(FrmAfastaAcidentex.txtAtestado_Medico_CRM_Numero.Text)))
		wTabReg_Comentario = wTabReg_Comentario & RTrim(FrmAfastaAcidentex.txtAtestado_Medico_CRM_UF.Text) & Space(2 - Len(RTrim(FrmAfastaAcidentex.txtAtestado_Medico_CRM_UF.Text)))
		Texto_NumeroTotal(FrmAfastaAcidentex.txtHoraAcidente.Text)
		wTabReg_Comentario = wTabReg_Comentario & CampoNumero
		Texto_NumeroTotal(FrmAfastaAcidentex.txtHorasTrabAntes.Text)
		' Hours worked pass through Val and ZeroAntes with width 4, and the result is read back
		' from CampoZero.
		ZeroAntes(Val(CampoNumero), 4)
		wTabReg_Comentario = wTabReg_Comentario & CampoZero
		wTabReg_Comentario = wTabReg_Comentario & Space(42)
		' Nature of injury keeps 9 characters padded to 10, leaving one blank column before the
		' diagnosis.
		wTabReg_Comentario = wTabReg_Comentario & Mid(FrmAfastaAcidentex.lblAtestado_Natureza_Lesao2.Text, 1, 9) & Space(10 - Len(Mid(FrmAfastaAcidentex.lblAtestado_Natureza_Lesao2.Text, 1, 9)))
		wTabReg_Comentario = wTabReg_Comentario & RTrim(FrmAfastaAcidentex.lblAtestado_Diagnostico2.Text)
		
		wTabReg_Motivo = 0
		wTabReg_OS = nOS
		' Gravacao_TabREG takes no arguments, so the record depends on the wTabReg_ variables set
		' above. The second record reassigns every one of them.
		Gravacao_TabREG()
		
		wTabReg_OP1 = 6
		wTabReg_OP2 = 102
		wTabReg_Ref1 = Acesso_Cidade1
		wTabReg_Ref2 = Acesso_Bairro1
		wTabReg_Ref3 = 0
		wTabReg_Hora = RTrim(Mid(Date.Now, 12, 2) & Mid(Date.Now, 15, 2))
		wTabReg_Registro = xRow_CAD.Item("registro")
		
		Texto_Numero(FrmAfastax.txtDataAfasta.Text)
		wTabReg_data1i = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
	
		Texto_Numero(FrmAfastax.txtDataRetorno.Text)
		If Val(CampoNumero) = 0 Then
			wTabReg_data1f = "0"
		Else
			wTabReg_data1f = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
		End If
		
		Texto_Numero(FrmAfastaAcidentex.txtAtestado_Data.Text)
		' Unlike data1i, the certificate date goes into data2i as read, without reordering.
		wTabReg_data2i = CampoNumero
		wTabReg_data2f = "0"
		
		' campotxt16 for OP2 102 holds treatment days at width 3 (columns 1-3), the CID padded to
		' 8 (columns 4-11) and one place-type character (column 12).
		ZeroAntes(Val(FrmAfastaAcidentex.txtAtestado_DiasTratamento.Text), 3)
		wTabReg_campotxt16 = CampoZero
		wTabReg_campotxt16 = wTabReg_campotxt16 & RTrim(FrmAfastaAcidentex.txtAtestado_Codigo_CID.Text) & Space(8 - Len(RTrim(FrmAfastaAcidentex.txtAtestado_Codigo_CID.Text)))
		wTabReg_campotxt16 = wTabReg_campotxt16 & RTrim(Mid(FrmAfastaAcidentex.lblTipoLocalAcidente.Text, 1, 1))
		
		wTabReg_campotxt24 = RTrim(FrmAfastaAcidentex.txtAtestado_CAT_Origem_Numero.Text) & Space(15 - Len(RTrim(FrmAfastaAcidentex.txtAtestado_CAT_Origem_Numero.Text)))
		
		' Layout for OP2 102: situation 1-9, body part 10-18, agent 19-27, blanks 28-70, address
		' 71-230 and place detail 231-310. Each label is cut to its width before padding, which
		' keeps the later offsets fixed.
		wTabReg_Comentario = RTrim(Mid(FrmAfastaAcidentex.lblSituacaoGeradora.Text, 1, 9)) & Space(9 - Len(RTrim(Mid(FrmAfastaAcidentex.lblSituacaoGeradora.Text, 1, 9))))
		wTabReg_Comentario = wTabReg_Comentario & RTrim(Mid(FrmAfastaAcidentex.lblParteCorpo2.Text, 1, 9)) & Space(9 - Len(RTrim(Mid(FrmAfastaAcidentex.lblParteCorpo2.Text, 1, 9))))
		wTabReg_Comentario = wTabReg_Comentario & RTrim(Mid(FrmAfastaAcidentex.lblAgenteCausador2.Text, 1, 9)) & Space(9 - Len(RTrim(Mid(FrmAfastaAcidentex.lblAgenteCausador2.Text, 1, 9))))
		
		wTabReg_Comentario = wTabReg_Comentario & Space(3)
		
		wTabReg_Comentario = wTabReg_Comentario & Space(40)
		wTabReg_Comentario = wTabReg_Comentario & RTrim(Mid(FrmAfastaAcidentex.lblEnderecoAcidente2.Text, 1, 160)) & Space(160 - Len(RTrim(Mid(FrmAfastaAcidentex.lblEnderecoAcidente2.Text, 1, 160))))
		wTabReg_Comentario = wTabReg_Comentario & RTrim(Mid(FrmAfastaAcidentex.lblEspecificaLocalAcidente.Text, 1, 80)) & Space(80 - Len(RTrim(Mid(FrmAfastaAcidentex.lblEspecificaLocalAcidente.Text, 1, 80))))
		
		' Ref3 is 1 with chkLocalEmpresa checked and 4 otherwise, and it is set before the
		' Gravacao_TabREG call.
		If FrmAfastaAcidentex.chkLocalEmpresa.Checked Then
			wTabReg_Ref3 = 1
		Else
			wTabReg_Ref3 = 4
		End If
		
		wTabReg_Motivo = 0
		wTabReg_OS = nOS
		Gravacao_TabREG()
		
		
		ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
		
	End Sub
	
	''' <summary>
	''' The leave and return dates are read from FrmAfastax, the leave being typed.
	''' </summary>
	Sub Gravacao_Afastamento_Doenca_eSocial()
		
		ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_Afastamento_Doenca_eSocial"
		
		' Writes one illness record (OP2 203) from FrmAfastaDoencax through Gravacao_TabREG.
		' Unlike Gravacao_Afastamento, it neither logs nor changes forms.
		wTabReg_OP1 = 6
		wTabReg_OP2 = 203
		wTabReg_Ref1 = 0
		wTabReg_Ref2 = 0
		wTabReg_Ref3 = 0
		wTabReg_Hora = RTrim(Mid(Date.Now, 12, 2) & Mid(Date.Now, 15, 2))
		wTabReg_Registro = xRow_CAD.Item("registro")
		
		Texto_Numero(FrmAfastax.txtDataAfasta.Text)
		wTabReg_data1i = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
		Texto_Numero(FrmAfastax.txtDataRetorno.Text)
		
		If Val(CampoNumero) = 0 Then
			wTabReg_data1f = "0"
		Else
			wTabReg_data1f = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
		End If
		wTabReg_data2i = "0"
		wTabReg_data2f = "0"
		
		w1 = Val(FrmAfastaDoencax.txtDiasAfastado.Text)
		ZeroAntes(w1, 3)
		' campotxt16 holds the day count at width 3, then the CID, then the traffic digit, which
		' is missing when nothing is checked. For example, CID A09 with traffic item 1 appends
		' A091.
		wTabReg_campotxt16 = CampoZero
		' wwsNew(1) serves as scratch and is overwritten. An empty CID becomes 0000, and trailing
		' spaces are removed only when the trimmed text is under 7 characters.
		wwsNew(1) = FrmAfastaDoencax.txtCodigo_CID.Text
		If FrmAfastaDoencax.txtCodigo_CID.Text = "" Then wwsNew(1) = "0000"
		If Len(RTrim(wwsNew(1))) < 7 Then wwsNew(1) = RTrim(wwsNew(1))
		wTabReg_campotxt16 = wTabReg_campotxt16 & wwsNew(1)
		If FrmAfastaDoencax.ListTransito.GetItemChecked(0) Then wTabReg_campotxt16 = wTabReg_campotxt16 & "0" 'Transito
		If FrmAfastaDoencax.ListTransito.GetItemChecked(1) Then wTabReg_campotxt16 = wTabReg_campotxt16 & "1" 'Transito
		If FrmAfastaDoencax.ListTransito.GetItemChecked(2) Then wTabReg_campotxt16 = wTabReg_campotxt16 & "2" 'Transito
		If FrmAfastaDoencax.ListTransito.GetItemChecked(3) Then wTabReg_campotxt16 = wTabReg_campotxt16 & "3" 'Transito
		
		' Layout for OP2 203: physician 1-40 (one column more than in the accident record), CRM
		' 41-48, UF 49-50, blanks 51-100, observation 101-300, union CNPJ 301-314 with flag 315,
		' and tomador CNPJ 316-329 with flag 330.
		wTabReg_Comentario = RTrim(FrmAfastaDoencax.txtMedico_Nome.Text) & Space(40 - Len(RTrim(FrmAfastaDoencax.txtMedico_Nome.Text)))
		wTabReg_Comentario = wTabReg_Comentario & RTrim(FrmAfastaDoencax.txtMedico_CRM_Numero.Text) & Space(8 - Len(RTrim(FrmAfastaDoencax.txtMedico_CRM_Numero.Text)))
		wTabReg_Comentario = wTabReg_Comentario & RTrim(FrmAfastaDoencax.txtMedico_CRM_UF.Text) & Space(2 - Len(RTrim(FrmAfastaDoencax.txtMedico_CRM_UF.Text)))
		wTabReg_Comentario = wTabReg_Comentario & Space(50)
		wTabReg_Comentario = wTabReg_Comentario & RTrim(FrmAfastaDoencax.txtObservacao.Text) & Space(200 - Len(RTrim(FrmAfastaDoencax.txtObservacao.Text)))
		wTabReg_Comentario = wTabReg_Comentario & RTrim(FrmAfastaDoencax.txtSindicato_CNPJ.Text) & Space(14 - Len(RTrim(FrmAfastaDoencax.txtSindicato_CNPJ.Text)))
		' Checked is either True or False, so exactly one S or N is appended, which keeps the
		' following CNPJ at a fixed column.
		If FrmAfastaDoencax.chkSindicatoOnus.Checked = True Then wTabReg_Comentario = wTabReg_Comentario & "S"
		If FrmAfastaDoencax.chkSindicatoOnus.Checked = False Then wTabReg_Comentario = wTabReg_Comentario & "N"
		wTabReg_Comentario = wTabReg_Comentario & RTrim(FrmAfastaDoencax.txtTomador_CNPJ.Text) & Space(14 - Len(RTrim(FrmAfastaDoencax.txtTomador_CNPJ.Text)))
		If FrmAfastaDoencax.chkTomadorOnus.Checked = True Then wTabReg_Comentario = wTabReg_Comentario & "S"
		If FrmAfastaDoencax.chkTomadorOnus.Checked = False Then wTabReg_Comentario = wTabReg_Comentario & "N"
		
		wTabReg_Motivo = 0
		wTabReg_OS = nOS
		Gravacao_TabREG()
		
		ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
		
	End Sub
	
	
End Module
