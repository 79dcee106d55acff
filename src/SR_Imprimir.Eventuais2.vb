' Prints a chosen contract text for each employee and a RAIS listing of the 40% fine on the FGTS
' balance from the dismissed employees' GRRF records. Both routines take their parameter from
' Frm400x.lbl405b and walk an employee table, using the shared xRow_CAD as the loop variable. An
' employee is accepted when there is no selection or when his registro is among mselREG(1) to
' mselREG(ELselREG). Lines go into mLinhas, and FrmPRINTx is shown after Preenche_FrmPrint.
Partial Module SR_Imprimir

    ''' <summary>
    ''' 2-C-9: the text or contract of line 5 (TABTAB 200, its lines in order) for each employee
    ''' chosen (lines 2 and 3, or all the active ones): the company, the employee's data, the
    ''' text, the place and date and the signatures.
    ''' </summary>
    Public Sub Imprimir_Texto_Contrato()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Texto_Contrato"

        Dim wTexto As DataTable
        Dim wFuncionarios As DataTable
        Dim wQtd As Integer = 0

        ' lbl405b starts with the text's six-digit code and holds its title from character 10,
        ' which becomes the heading and Cabec1; a zero code shows message 1001 and prints nothing.
        If Val(Mid(Frm400x.lbl405b.Text, 1, 6)) = 0 Then
            MSGBOX_ROTINA("1001", "Texto/Contrato (Linha 5)")
            GoTo Sai_Imprimir_Texto_Contrato
        End If
        Call ZeroAntes(Val(Mid(Frm400x.lbl405b.Text, 1, 6)), 6)
        nTABTAB = 0
        ' The text's lines are the tabtab 200 rows of that code in nome order, leaving out the row
        ' whose nome is '000000'.
        Call ACCESS_DATASET("SELECT * FROM tabtab WHERE tabela = '200' AND codigo = ? AND nome <> '000000' ORDER BY nome", "tabtab", "folhafix", CampoZero)
        wTexto = xTabTab
        ' Only active employees are read, ordered by name, so dismissed employees in the selection
        ' are still left out.
        Call ACCESS_DATASET("SELECT * FROM tabcad WHERE situacao <> 'D' ORDER BY nome", "tabcad", "FOLHAnnn")
        wFuncionarios = xTabCAD

        Cabec0 = 999
        ELmLinhas = 0
        ' The loop variable is the shared xRow_CAD, so the routines called inside read the current
        ' employee.
        For Each xRow_CAD In wFuncionarios.Rows
            Dim wOK As Boolean = (ELselREG = 0)
            For z2 = 1 To ELselREG
                If mselREG(z2) = Val(xRow_CAD("registro")) Then wOK = True : Exit For
            Next
            If Not wOK Then Continue For
            wQtd += 1
            If wQtd > 1 Then
                ELmLinhas += 1 : mLinhas(ELmLinhas) = Space(120) & ". ."
            End If
            ELmLinhas += 1 : mLinhas(ELmLinhas) = RTrim(xRow_EMP("razaosocial")) & "   CNPJ: " & RTrim(xRow_EMP("cnpj"))
            ELmLinhas += 1 : mLinhas(ELmLinhas) = ""
            ELmLinhas += 1 : mLinhas(ELmLinhas) = Space(40) & RTrim(Mid(Frm400x.lbl405b.Text, 10))
            ELmLinhas += 1 : mLinhas(ELmLinhas) = ""
            Call ZeroAntes(xRow_CAD("registro"), 6)
            ELmLinhas += 1 : mLinhas(ELmLinhas) = "Funcionário: " & CampoZero & " - " & RTrim(xRow_CAD("nome"))
            ' Pontua_CNPJ_CEI_CPF_PIS leaves the formatted CPF in wwsNew(1).
            Call Pontua_CNPJ_CEI_CPF_PIS(xRow_CAD("cpf"), "CPF")
            ELmLinhas += 1 : mLinhas(ELmLinhas) = "CPF: " & wwsNew(1)
            Call BarraData(xRow_CAD("dataadmissao"), "I")
            wwsNew(2) = wd
            Call Leitura_TabFuncao(xRow_CAD("funcaow"))
            wwsNew(3) = ""
            ' With no function row, the function stays blank.
            If xtabFuncao.Rows.Count > 0 Then wwsNew(3) = RTrim(xtabFuncao.Rows(0)("nome"))
            ELmLinhas += 1 : mLinhas(ELmLinhas) = "Admissão: " & wwsNew(2) & "   Função: " & wwsNew(3)
            ELmLinhas += 1 : mLinhas(ELmLinhas) = ""
            For Each wLinha As DataRow In wTexto.Rows
                ELmLinhas += 1 : mLinhas(ELmLinhas) = RTrim(wLinha("textomemo") & "")
            Next
            ELmLinhas += 1 : mLinhas(ELmLinhas) = ""
            ELmLinhas += 1 : mLinhas(ELmLinhas) = Imprimir_Cidade_Empresa() & ", " & Hoje_com_Barras
            ELmLinhas += 1 : mLinhas(ELmLinhas) = ""
            ELmLinhas += 1 : mLinhas(ELmLinhas) = ""
            ELmLinhas += 1 : mLinhas(ELmLinhas) = "_____________________________________" & Space(15) & "_____________________________________"
            ' The employee's own name goes under his signature line, in place of the letters'
            ' "CIENTE DO EMPREGADO".
            ELmLinhas += 1 : mLinhas(ELmLinhas) = "             EMPREGADOR" & Space(38) & RTrim(xRow_CAD("nome"))
        Next

        ' Message 0500 when the selection matched no active employee.
        If wQtd = 0 Then
            MSGBOX_ROTINA("0500", "FUNCIONÁRIOS")
        Else
            Cabec1 = RTrim(Mid(Frm400x.lbl405b.Text, 10))
            Cabec2 = "*"
            Cabec3 = "*"
            Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
            FrmPRINTx.Text = "Lannelor - Texto/Contrato"
            FrmPRINTx.Show()
            FrmPRINTx.Focus()
        End If

Sai_Imprimir_Texto_Contrato:
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' 2-Z-2-2: the employees dismissed in the year of line 5 (those chosen, or all) with the FGTS
    ''' balance of their GRRF (TABREG 1/156, 2-3-9) and the rescission fine the RAIS declares (40%
    ''' of it), and the totals.
    ''' </summary>
    Public Sub Imprimir_RAIS_Multa_Rescisoria()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_RAIS_Multa_Rescisoria"

        Dim wAno As String = Mid(Trim(Frm400x.lbl405b.Text), 1, 4)
        ' The year comes from the first four characters of lbl405b; a blank or a value below 2000
        ' falls back to the year of the open payroll.
        If Val(wAno) < 2000 Then wAno = Mid(FolhaUSU_DataI, 1, 4)
        Dim wSaldo As Long, wTotalSaldo As Long = 0, wTotalMulta As Long = 0
        Dim wQtd As Integer = 0

        Cabec0 = 0
        ELmLinhas = 0
        Pagina = 0
        Cabec1 = "RAIS " & wAno & " - Multa Rescisória (40% do Saldo do FGTS da GRRF) - " & RTrim(Frm200x.LBLEmpresa.Text)
        Cabec2 = "REGISTRO  NOME                                      DEMISSÃO       SALDO FGTS           MULTA"
        Cabec3 = "*"
        ' Dismissals within the year, compared as strings from year + "0101" to year + "1231".
        Call ACCESS_DATASET("SELECT * FROM tabcad WHERE situacao = 'D' AND datademissao >= ? AND datademissao <= ? ORDER BY registro", "tabcad", "FOLHAnnn", wAno & "0101", wAno & "1231")
        Dim wDemitidos As DataTable = xTabCAD
        For Each xRow_CAD In wDemitidos.Rows
            Dim wOK As Boolean = (ELselREG = 0)
            For z2 = 1 To ELselREG
                If mselREG(z2) = Val(xRow_CAD("registro")) Then wOK = True : Exit For
            Next
            If Not wOK Then Continue For
            wQtd += 1
            ' The GRRF balance is ref1 of the employee's tabreg 1/156 record; without one, the
            ' balance and fine are 0, the employee is still counted, and his line says so.
            Call Leitura_TabREG(xRow_CAD("registro"), 1, 156, "", "", "", "", "", "", "", "", "", "")
            wSaldo = 0
            If xTabREG.Rows.Count > 0 Then wSaldo = Val(xTabREG.Rows(0)("ref1") & "")
            wTotalSaldo += wSaldo
            ' The fine is rounded per employee and the same rounded value is printed, so the total
            ' equals the sum of the column; a balance of 12346 gives 4938.4, rounded to 4938.
            wTotalMulta += Math.Round(wSaldo * 0.4)
            Call ZeroAntes(xRow_CAD("registro"), 8)
            w1s = CampoZero & "  " & Mid(RTrim(xRow_CAD("nome")) & Space(40), 1, 40) & "  "
            Call BarraData(xRow_CAD("datademissao"), "I")
            w1s = w1s & wd
            Call PONTUA(wSaldo, 2) : w1s = w1s & Space(17 - Len(wwsNew(1))) & wwsNew(1)
            Call PONTUA(Math.Round(wSaldo * 0.4), 2) : w1s = w1s & Space(16 - Len(wwsNew(1))) & wwsNew(1)
            If xTabREG.Rows.Count = 0 Then w1s = w1s & "   (sem GRRF: menu 2-3-9)"
            Call Nova_Linha()
            mLinhas(ELmLinhas) = w1s
        Next
        Call Nova_Linha()
        mLinhas(ELmLinhas) = ""
        ' The label is padded by 41 minus the length of Str(wQtd), so the balance total lines up
        ' under its column.
        Call PONTUA(wTotalSaldo, 2) : w1s = Space(10) & "Total de" & Str(wQtd) & " Funcionário(s)" & Space(41 - Len(Str(wQtd))) & Space(17 - Len(wwsNew(1))) & wwsNew(1)
        Call PONTUA(wTotalMulta, 2) : w1s = w1s & Space(16 - Len(wwsNew(1))) & wwsNew(1)
        Call Nova_Linha()
        mLinhas(ELmLinhas) = w1s

        FrmPRINTx.Text = "Lannelor - RAIS: Multa Rescisória"
        Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
        FrmPRINTx.Show()
        FrmPRINTx.Focus()

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
