' Builds printable text for a payroll report: the quantity column of one movement row, a block of
' employee head counts, and the setup of a line-entry form. The quantity routine reads the current
' row from xRow_MOV and the per-code flag string from mVerbas, leaving its result in wwsNew(1).
' The head-count routine reads totals from mQtdRegs and appends right-aligned lines to mLinhas.
' Each routine pushes its name onto LocalPro at ELLocal on entry and pops it on exit, clamping at
' zero. Option Strict Off lets the untyped row fields be compared and concatenated directly.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Drawing.Printing
Imports System.Security.Cryptography

Partial Module SR_EvitaDUP
    Sub EvitaDUP_Imprimir_QTD_do_TABMOV()
        ' Record this routine on the LocalPro trace stack; the matching decrement at the end must
        ' run on every path, so avoid early exits between them.
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_EvitaDUP: EvitaDUP_Imprimir_QTD_do_TABMOV"

        wwsNew(1) = ""
        wwsNew(1) = ""
        '-------------------------------------------- EVITA MULTIPLAS LINHAS DO MESMO TOTALIZADOR
        If xRow_MOV("qtd") <> 0 Then
            ' Character 65 of the code's flag string selects hour display. The text PONTUA leaves
            ' in wwsNew(1) has its third-from-last character swapped for "h", so "7,50" would
            ' become "7h50".
            If Mid$(mVerbas(xRow_MOV("verba")), 65, 1) = "H" Then
                Call PONTUA(xRow_MOV("qtd"), 2)
                wwsNew(1) = Mid$(wwsNew(1), 1, Len(wwsNew(1)) - 3) & "h" & Mid$(wwsNew(1), Len(wwsNew(1)) - 1, 2)
                ' Code 1 overrides the hour format with the raw number, which Str prefixes with a
                ' space for positive values.
                If xRow_MOV("verba") = 1 Then wwsNew(1) = Str(xRow_MOV("qtd"))
            ElseIf Mid$(mVerbas(xRow_MOV("verba")), 65, 1) = "D" Then
                wwsNew(1) = Str(xRow_MOV("qtd"))
            ElseIf xRow_MOV("verba") = 4 Then
                wwsNew(1) = Str(xRow_MOV("qtd"))
            ElseIf FolhaUSU <= 202002 And (Mid$(mVerbas(xRow_MOV("verba")), 101, 1) = "S" Or Mid$(mVerbas(xRow_MOV("verba")), 102, 1) = "S") Then '---- Momentaneamente apenas para Adicionar %
                Call PONTUA(xRow_MOV("qtd"), 2) : If Len(wwsNew(1)) > 3 Then wwsNew(1) = Mid$(wwsNew(1), 1, Len(wwsNew(1)) - 3) & "%" Else wwsNew(1) = wwsNew(1) & "%"
			ElseIf FolhaUSU >= 202003 And (Mid$(mVerbas(xRow_MOV("verba")), 101, 1) = "S" Or Mid$(mVerbas(xRow_MOV("verba")), 102, 1) = "S") Then '---- Momentaneamente apenas para Adicionar %
				' From 202003 on, only values above 111 keep the percentage form; smaller ones
				' print as "F=" plus the zero-padded text from ZeroAntes.
				If xRow_MOV("qtd") > 111 Then
                    Call PONTUA(xRow_MOV("qtd"), 2) : If Len(wwsNew(1)) > 3 Then wwsNew(1) = Mid$(wwsNew(1), 1, Len(wwsNew(1)) - 3) & "%" Else wwsNew(1) = wwsNew(1) & "%"
                Else
                Call PONTUA(xRow_MOV("qtd"), 1) : ZeroAntes(xRow_MOV("qtd"), 1) : wwsNew(1) = "F=" & CampoZero
                End If
            ElseIf xRow_MOV("verba") = 1 Or xRow_MOV("verba") = 11 Or xRow_MOV("verba") = 12 Or (xRow_MOV("verba") = 17 And (FolhaUSU_Tipo = "A" Or FolhaUSU_Tipo = "1")) Then
                If xRow_MOV("qtd") > 0 Then
                    ' For these two client numbers, a quantity of 30 in a 31-day month (taken from
                    ' characters 5–6 of FolhaUSU_DataF) prints as "31".
                    wwsNew(1) = Str(xRow_MOV("qtd")) : If F10Cliente = 806 Or F10Cliente = 2426 Then
                        Mes = Val(Mid(FolhaUSU_DataF, 5, 2))
                        If Mes = 1 Or Mes = 3 Or Mes = 5 Or Mes = 7 Or Mes = 8 Or Mes = 10 Or Mes = 12 Then If xRow_MOV("qtd") = 30 Then wwsNew(1) = "31"
                    End If
                    If F10CliN = 716 And FolhaUSU = 202210 Then wwsNew(1) = ""
                Else
                    wwsNew(1) = ""
                End If
            ElseIf xRow_MOV("verba") = 24 Or xRow_MOV("verba") = 25 Then
                wwsNew(1) = Str(xRow_MOV("qtd")) : If F10CliN = 803 Or F10CliN = 1339 Then wwsNew(1) = Str(xRow_MOV("qtd"))
            ElseIf xRow_MOV("verba") = 519 Or xRow_MOV("verba") >= 525 And xRow_MOV("verba") <= 527 Then
                wwsNew(1) = Str(xRow_MOV("qtd"))
            ElseIf xRow_MOV("verba") >= 281 And xRow_MOV("verba") <= 287 Then '---- Apresenta a Linha Cabecalho de Contracheque - FÉRIAS
                ' 999999 is a sentinel; it is left blank here, while the final else branch turns
                ' it into "     ...".
                If xRow_MOV("qtd") > 0 And xRow_MOV("qtd") <> 999999 Then '------------ A QTD é de Parcelas e Vem MULTIPLICADO POR 100
                    Call PONTUA(xRow_MOV("qtd"), 2) : wwsNew(1) = wwsNew(1) & "%"
                End If
            ElseIf xRow_MOV("verba") >= 161 And xRow_MOV("verba") <= 166 Then
                If xRow_MOV("qtd") > 0 Then wwsNew(1) = Str(xRow_MOV("qtd")) & "%"
            ElseIf xRow_MOV("verba") = 111 And xRow_MOV("qtd") > 0 Then
                ' Divides by 100 before printing, so 250 shows as " 2.5%".
                If xRow_MOV("qtd") > 0 And xRow_MOV("qtd") < 999 Then wwsNew(1) = Str(xRow_MOV("qtd") / 100) & "%"
            ElseIf xRow_MOV("verba") = 91 And xRow_MOV("qtd") > 0 Then
                If xRow_MOV("qtd") > 0 And xRow_MOV("qtd") < 999 Then wwsNew(1) = Str(xRow_MOV("qtd"))
            ElseIf xRow_MOV("verba") = 303 And xRow_MOV("qtd") > 0 Then
                If xRow_MOV("qtd") > 0 And xRow_MOV("qtd") < 999 Then wwsNew(1) = Str(xRow_MOV("qtd")) '---- 7, 130/60 Etc. Horas, Dias...
            ElseIf xRow_MOV("origem") = "F" And xRow_MOV("qtd") > 201000 And xRow_MOV("qtd") <> 999999 And xRow_MOV("usuario") = 0 Then
                wwsNew(1) = "até" & Mid(Str(xRow_MOV("qtd")), 6, 2) & "/" & Mid(Str(xRow_MOV("qtd")), 4, 2)
            ElseIf xRow_MOV("lote") = xRow_MOV("usuario") And xRow_MOV("lote") < 9999 And xRow_MOV("lote") > 0 Then '--------------- O Lote com a QTD do Mês de Competencia, Apresentar o próprio Mês
                Call ZeroAntes(xRow_MOV("lote"), 4) : wwsNew(1) = Mid(CampoZero, 1, 2) & "/" & Mid(CampoZero, 3, 2)
            Else
                ' The following checks run in sequence, so later matches overwrite earlier ones;
                ' the 999999 check is last and wins over all.
                If Mid$(mVerbas(xRow_MOV("verba")), 206, 1) = "S" Or Mid$(mVerbas(xRow_MOV("verba")), 207, 1) = "S" Then '--------- QTD DE DIAS
                    Call PONTUA(xRow_MOV("qtd") / 10, 1) : wwsNew(1) = wwsNew(1) & "%"
                End If
                If xRow_MOV("verba") = 2 Or xRow_MOV("verba") = 9 Then wwsNew(1) = Str(xRow_MOV("qtd"))
                ' In a single-line If, the statement after the colon is also conditional, so the
                ' "%" is appended only for code 32.
                If xRow_MOV("verba") = 32 Then Call PONTUA(xRow_MOV("qtd") / 10, 1) : wwsNew(1) = wwsNew(1) & "%"
                ' With the leading space from Str, a four-digit 2023 yields "23/24" from the value
                ' and the value plus one.
                If xRow_MOV("verba") = 43 And xRow_MOV("folhatipo") = "R" Then wwsNew(1) = Mid$(Str(xRow_MOV("qtd")), 4, 2) & "/" & Mid$(Str(xRow_MOV("qtd") + 1), 4, 2)
                If xRow_MOV("qtd") = 999999 Then wwsNew(1) = "     ..."
            End If
        End If

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub
    Sub EvitaDUP_Imprimir_Qtd_Funcionarios()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_EvitaDUP: EvitaDUP_Imprimir_Qtd_Funcionarios"
        If FolhaUSU_Tipo <> "A" And FolhaUSU_Tipo <> "1" Then
            ' The starting count excludes groups 11, 12 and 15. The final count excludes 11, 15
            ' and 16, so final = start + admitted (12) − dismissed (16). For example, totals 50,
            ' 2, 3, 1 and 4 give 44, then 44 + 3 − 4 = 43.
            w1% = mQtdRegs(0, 0) - mQtdRegs(11, 0) - mQtdRegs(12, 0) - mQtdRegs(15, 0)
            ' Nova_Linha runs before each assignment so the text lands in the slot at ELmLinhas.
            ' Space(8 − Len(Str(w1))) right-aligns the number in eight characters.
            Call Nova_Linha() : mLinhas(ELmLinhas) = Space(15) & "Quantidade de Funcionarios ANTES desta Folha ...................= " &
                                                    Space(8 - Len(Str(w1))) & Str(w1)
            w1% = mQtdRegs(12, 0)
            Call Nova_Linha() : mLinhas(ELmLinhas) = Space(15) & "Quantidade de Funcionarios ADMITIDOS nesta Folha ...............= " &
                                           Space(8 - Len(Str(w1))) & Str(w1)
            w1% = mQtdRegs(16, 0)
            Call Nova_Linha() : mLinhas(ELmLinhas) = Space(15) & "Quantidade de Funcionarios DEMITIDOS nesta Folha ...............= " &
                                           Space(8 - Len(Str(w1))) & Str(w1)
        End If
        ' The final count is printed for every payroll type; the movement details around it are
        ' only printed for types other than "A" and "1".
        w1% = mQtdRegs(0, 0) - mQtdRegs(11, 0) - mQtdRegs(15, 0) - mQtdRegs(16, 0)
        Call Nova_Linha() : mLinhas(ELmLinhas) = Space(15) & "Quantidade de Funcionarios no FINAL desta Folha ................= " &
           Space(8 - Len(Str(w1))) & Str(w1)

        If FolhaUSU_Tipo <> "A" And FolhaUSU_Tipo <> "1" Then
            Call Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos
            w1% = mQtdRegs(7, 0) : Call Nova_Linha() : mLinhas(ELmLinhas) = Space(15) & "Qtd de Funcionarios Afastados ANTES desta Folha e sem Retorno...= " &
                                              Space(8 - Len(Str(w1))) & Str(w1)
            w1% = mQtdRegs(10, 0) : Call Nova_Linha() : mLinhas(ELmLinhas) = Space(15) & "Qtd de Funcionarios Afastados NESTA Folha e sem Retorno.........= " &
                                              Space(8 - Len(Str(w1))) & Str(w1)
            ' Total away is the sum of those already away before this payroll and those who became
            ' away in it, both without a return.
            w1% = mQtdRegs(7, 0) + mQtdRegs(10, 0) : Call Nova_Linha() : mLinhas(ELmLinhas) = Space(15) & "Total de Funcionarios Afastados ................................= " &
                                              Space(8 - Len(Str(w1))) & Str(w1)

            Call Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos
            w1% = mQtdRegs(8, 0) : Call Nova_Linha() : mLinhas(ELmLinhas) = Space(15) & "Qtd de Afastamentos nesta Folha com Retorno tambem nesta Folha..= " &
                                              Space(8 - Len(Str(w1))) & Str(w1)
            Call Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos
        End If
        '------------------------------------------------------------------------------------------------------------------------ QTD DE MULHERES E HOMENS
        Call Nova_Linha() : mLinhas(ELmLinhas) = Space(15) & "Qtd por Sexo em " & Hoje_com_Barras & "  Masculino/Feminino................. = " &
                        Space(8 - Len(Str(mQtdRegs(18, 1)))) & Str(mQtdRegs(18, 1)) & " /" & Str(mQtdRegs(18, 2))
        ww1s = ""
        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

	Sub EvitaDUP_FrmTexto1_Entrada()
		ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_EvitaDUP: EvitaDUP_FrmTexto1_Entrada"
		FrmTexto1x.cmdIncluir.Visible = True
		FrmTexto1x.cmdAlterar.Visible = True
		FrmTexto1x.cmdExcluir.Visible = True
		FrmTexto1x.cmdSaida_Modo.Visible = False
		FrmTexto1x.cmdLinhaBranco.Visible = False
		FrmTexto1x.chkCentraliza.Visible = True
		FrmTexto1x.lblLinha1.Visible = True
		FrmTexto1x.lblLinha2.Visible = True
		' ELop set to 0 puts the form in include mode, which the message below announces.
		ELop = 0 '-------- Inclusão de (Nova_ou_Alterando_Linha_de_Recibo()) quando é Alteração
		FrmTexto1x.lblMensagem.Text = "Modo: INCLUINDO UMA NOVA LINHA NO FINAL"
		FrmTexto1x.cmdSaida_Modo.Visible = False
		' The input line is cleared before Show so the form opens empty for a new line appended at
		' the end.
		FrmTexto1x.txtLinha.Text = "" : FrmTexto1x.txtLinha.Visible = True : FrmTexto1x.Show()
		ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
	End Sub

End Module
