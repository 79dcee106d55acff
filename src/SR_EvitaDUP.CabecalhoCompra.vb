' Builds a print header line and validates purchase options, working through shared module state
' rather than return values. The header routine rebuilds Cabec1 character by character, prefixes
' the company name and leaves the final text, with a timestamp, in wwsNew(1). The purchase routine
' keeps a tabtabx row with acesso 999000 in step with the copy checkbox and sets the Frm200x
' warning label. It then checks the chosen company count, employee count and total value, and
' reports each failure in w1s, w2s and w3s as "E".
Option Strict Off
Option Explicit On

Partial Module SR_EvitaDUP
	
	Public Sub EvitaDUP_LinhaCABEC_para_Gravacao()
		Dim wCabec1 As String
		Dim wk As Short
		Dim k As Short
        ' For the two Opcao values below, this starting text is replaced by a fixed label carrying
        ' the six-digit registration that ZeroAntes leaves in CampoZero.
        wCabec1 = Cabec1
		k = 0
		
		' Cabec1 is cleared because the loop rebuilds it from the wCabec1 copy.
		Cabec1 = ""
		
		If Opcao = "RESCISAO_IMPRIMIR" Then 
			ZeroAntes(xRow_CAD.Item("registro"), 6)
			wCabec1 = "RESCISAO - Matricula " & CampoZero & "  " 
		End If 
		
		If Opcao = "RELATO_CONTRACHEQUE_FERIAS" Then 
			ZeroAntes(xRow_CAD.Item("registro"), 6)
			wCabec1 = "RECIBO FERIAS - Matricula " & CampoZero & "  " 
		End If 
		
		' The loop stops at the trimmed length but reads the untrimmed string from position 1, so
		' trailing spaces are dropped; "RESCISAO - Matricula 000123  " (29 chars) yields its first
		' 27.
		wk = Len(Trim(wCabec1))
		
		k = 1
		Do While k <= wk
			
			' Slashes and colons become dashes, so "01/02" turns into "01-02"; an asterisk becomes
			' a space.
			If Mid(wCabec1, k, 1) = "/" Or Mid(wCabec1, k, 1) = ":" Then
				Cabec1 = Cabec1 & "-"
			ElseIf Mid(wCabec1, k, 1) = "/" Or Mid(wCabec1, k, 1) = "*" Then 
				Cabec1 = Cabec1 & " "                   
            Else
                Cabec1 = Cabec1 & Mid(wCabec1, k, 1)
            End If
            k = k + 1
        Loop 
		
		Dim Texto As String = Cabec1
		' The empty check keeps Mid from getting a start position of 0, which it rejects.
		If Trim(Texto) <> "" Then
			If Mid(Texto, Len(Texto), 1) = "." Then Texto = Mid(Texto, 1, Len(Texto) - 1)
		End If
		Texto = "Empresa - " & Trim(Frm200x.LBLEmpresa.Text) & " - " & Texto
		
		' TimeOfDay is cut at positions 1, 4 and 7, relying on an hh:mm:ss text form, so 09:05:30
		' gives "09h05m30s".
		wwsNew(1) = Texto & " emitido em " & Hoje_com_Tracos & " as " & Mid(TimeOfDay, 1, 2) & "h" & Mid(TimeOfDay, 4, 2) & "m" & Mid(TimeOfDay, 7, 2) & "s"
    End Sub
	
	
	Public  Sub EvitaDUP_Comprar()
		Dim wee As String
		Dim wef As String
		Dim weg As String
		
		wee = "" ' valor nulo = estou usando mais empresas ou funcionarios que estou querendo comprar
        wef = "" ' valor nulo = estou usando mais empresas ou funcionarios que estou querendo comprar
        weg = ""
		
		ZeroAntes(F10CliN, 6)
		wwsNew(21) = CampoZero
		
		' When checked, every row with acesso 999000 is deleted and one marker row for table "990"
		' is inserted.
		If FrmComprarx.chkCopia.Checked = True Then
			Acesso_TABTABx = 999000
			Leitura_TabTABx("", "", "")
			If xTabTabx.Rows.Count > 0 Then
				wwsNew(1) = "ABRIR_TABTABx"
                SQLTEXTO = "DELETE FROM tabtabx WHERE acesso = " & Str(Acesso_TABTABx)
                Gravacao_BANCODADOS(SQLTEXTO, "tabtabx", "lannelorx")
			End If 
			
			wwsNew(1) = ""
			Acesso_TABTABx = 999000
			Leitura_TabTABx("", "990", "")
			If xTabTabx.Rows.Count = 0 Then
				wwsNew(1) = "A"
				wwsNew(2) = "990"
				wwsNew(3) = "999000"
				wwsNew(4) = HojeInvertido
				wwsNew(5) = "*"
				wwsNew(6) = "*"
                SQLTEXTO = "INSERT INTO tabtabx (situacao, tabela, acesso, codigo, nome, textomemo) VALUES ('" & wwsNew(1) & "','" & wwsNew(2) & "','" & wwsNew(3) & "','" & wwsNew(4) & "','" & wwsNew(5) & "','" & wwsNew(6) & "')"
                ' wwsNew(1) holds "ABRIR_TABTABx" only around each write and is cleared
                ' afterwards.
                wwsNew(1) = "ABRIR_TABTABx"
                Gravacao_BANCODADOS(SQLTEXTO, "tabtabx", "lannelorx")
			End If 
			
			Zoolz_Comprado = 1
			
			If Zoolz_Instalado = 0 Then
				Frm200x.lblCopia10.Visible = True
				Frm200x.lblCopia10.Text = "Atenção: Cópia do Lannelor para Nuvem  NÃO  INSTALADA"
				Frm200x.lblCopia10.Refresh()
			Else
				Frm200x.lblCopia10.Visible = False
			End If 
			
		ElseIf FrmComprarx.chkCopia.Checked = False Then 
			' When unchecked, the flag is cleared, the "not contracted" notice is shown and any
			' marker row is deleted.
			Zoolz_Comprado = 0
			Frm200x.lblCopia10.Visible = True
			Frm200x.lblCopia10.Text = "Cópia do Lannelor para Nuvem  NÃO  CONTRATADA"
			Frm200x.lblCopia10.Refresh()
			Acesso_TABTABx = 999000
			Leitura_TabTABx("", "990", "")
			If xTabTabx.Rows.Count > 0 Then
                SQLTEXTO = "DELETE FROM tabtabx WHERE acesso = " & Str(Acesso_TABTABx)
                Gravacao_BANCODADOS(SQLTEXTO, "tabtabx", "lannelorx")
			End If 
		End If 
		
		wwsNew(1) = ""
		ERRO = ""
		
		' Val gives 0 for empty or non-numeric text, so any company or employee count in use above
		' 0 fails against a blank field.
		If ww1(151) > Val(FrmComprarx.txtEmpresas.Text) Then
			wee = "E"
			ERRO = "E"
		End If
		
		If ww1(152) > Val(FrmComprarx.txtFuncionarios.Text) Then
			wef = "E"
			ERRO = "E"
		End If
		
		' The minimum-value check runs only if both counts passed, and it fails whenever the total
		' is below 2000, whatever wwsNew(11) holds.
		If ERRO <> "E" Then
            Texto_NumeroTotal(FrmComprarx.lblValorFinal2.Text)
            If Val(CampoNumero) < 2000 And wwsNew(11) <> "PIX" Or Val(CampoNumero) < 2000 And wwsNew(11) = "PIX" Then
                ERRO = "E"
                weg = "E"
            End If
		End If
		
		' The company and employee messages can both appear in one call; the minimum-value message
		' appears only when both counts passed.
		If wee = "E" Then
			wwsNew(1) = "Você escolheu Menos Empresa do que esta Usando"
			ZeroAntes(ww1(151), 4)
			wwsNew(2) = "Quantidade de Empresas em Uso...: " & CampoZero & Space(10)
			ZeroAntes(CLng(Val(FrmComprarx.txtEmpresas.Text)), 4)
			wwsNew(3) = "Quantidade de Empresas Escolhida: " & CampoZero
			Call MsgBox(wwsNew(1) & vbLf & vbLf & wwsNew(2) & vbLf & wwsNew(3), MsgBoxStyle.Information, "Mensagem 10252: Verifique a Quantidade de Empresas")
			FrmComprarx.txtEmpresas.Focus()
		End If 
		
		If wef = "E" Then
			wwsNew(1) = "Você escolheu Menos Funcionários do que esta Usando"
			ZeroAntes(ww1(152), 4)
			wwsNew(2) = "Quantidade de Funcionários em Uso...: " & CampoZero & Space(10)
			ZeroAntes(CLng(Val(FrmComprarx.txtFuncionarios.Text)), 4)
			wwsNew(3) = "Quantidade de Funcionários Escolhido: " & CampoZero
			Call MsgBox(wwsNew(1) & vbLf & vbLf & wwsNew(2) & vbLf & wwsNew(3), MsgBoxStyle.Information, "Mensagem 10252: Verifique a Quantidade de Funcionários")
			FrmComprarx.txtFuncionarios.Focus()
		End If 
		
		If weg = "E" Then
			wwsNew(1) = "Valor da Compra Minima = R$ 80,00"
			ZeroAntes(ww1(152), 4)
			wwsNew(2) = "Aumente Qtd Funcionários ou de Empresas" & Space(10)
			ZeroAntes(CLng(Val(FrmComprarx.txtFuncionarios.Text)), 4)
			wwsNew(3) = "ou Compre por um prazo Maior"
			Call MsgBox(wwsNew(1) & vbLf & vbLf & wwsNew(2) & vbLf & wwsNew(3), MsgBoxStyle.Information, "Mensagem 10252: Valor da Menor Compra: R$ 80,00")
			FrmComprarx.txtFuncionarios.Focus()
		End If 
		
		' Callers read these flags: "E" means that check failed, and an empty string means it
		' passed.
		w1s = wee ' estou usando mais empresas 
		w2s = wef ' mais funcionarios
		w3s = weg ' compra minima
	End Sub
End Module
