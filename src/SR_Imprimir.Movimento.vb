' Four listings are built into the shared mLinhas buffer and each is shown in the print window.
' Each routine follows the same order: push its name on LocalPro, set the headings Cabec0 to
' Cabec3, reset ELmLinhas, Linha_Atual_Pagina and Pagina, run one ACCESS_DATASET query, and turn
' each kept row into one fixed-width line through Nova_Linha. It then adds a dashed line and a
' total, and calls Imprimir_Frm400_Menu_Preferencias and Preenche_FrmPrint before showing
' FrmPRINTx. ZeroAntes, PONTUA and BarraData hand back their text in the shared CampoZero,
' wwsNew(1) and wd, so each result is used right after its call. Employee choice goes through
' EvitaDUP_Registro_Escolhido.
Partial Module SR_Imprimir

    ''' <summary>
    ''' 4-5: listing of the fixed movements of the employees of Frm400's lines 2 and 3 (those of
    ''' no employee, by filter, always) and of the verba of line 5: verba, value or quantity,
    ''' period, interruption and filters; shown in the print window.
    ''' </summary>
    Public Sub Imprimir_MovFixo_Listagem()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_MovFixo_Listagem"

        ' Only the first 4 characters of the label are read. A blank or non-numeric label gives 0,
        ' and the "? = 0" arm of the query then keeps every verba.
        Dim wVerba As Integer = Val(Mid(Frm400x.lbl405b.Text, 1, 4))
        Dim wQtd As Integer = 0
        ' The array is loaded on demand because the loop reads each entry's description at columns
        ' 45-64 and its type flag at column 65.
        If RTrim(mVerbas(1)) = "" Then Call Preenche_Matriz_TabVERBA()

        Cabec0 = 0
        Cabec1 = "Listagem do Movimento Fixo - " & RTrim(Frm200x.LBLEmpresa.Text)
        Cabec2 = "REGISTRO  NOME                            VERBA                          VALOR/QTD  PARCELAS  INÍCIO   FINAL    PARADA   FILTROS"
        Cabec3 = "*"
        ELmLinhas = 0
        Linha_Atual_Pagina = 999
        Pagina = 0

        ' The query has two placeholders and both are bound to wVerba. The rows are read back from
        ' xTabFIX.
        Call ACCESS_DATASET("SELECT * FROM tabfix WHERE situacao = 'A' AND (verba = ? OR ? = 0) ORDER BY registro, verba, acesso", "tabfix", "FOLHAnnn", wVerba, wVerba)
        For z1 = 0 To xTabFIX.Rows.Count - 1
            xRow_FIX = xTabFIX.Rows(z1)
            ' A registro of 0 skips the choice test, so rows of no employee are printed whichever
            ' employees are chosen.
            If Val(xRow_FIX("registro")) > 0 And Not EvitaDUP_Registro_Escolhido(xRow_FIX("registro")) Then Continue For
            wQtd += 1
            Call ZeroAntes(xRow_FIX("registro"), 8)
            w1s = CampoZero & "  " & Mid(Frm200.Menus_Nome(xRow_FIX("registro")) & Space(30), 1, 30) & "  "
            Call ZeroAntes(xRow_FIX("verba"), 4)
            w1s = w1s & CampoZero & " - " & Mid(Mid(mVerbas(xRow_FIX("verba")), 45, 20) & Space(20), 1, 20) & "  "
            ' With "V" at column 65, valor is printed as the amount and qtd as the parcel count.
            ' Otherwise the two fields swap roles. PONTUA's text in wwsNew(1) is right-aligned in
            ' 12 columns.
            If Mid(mVerbas(xRow_FIX("verba")), 65, 1) = "V" Then
                Call PONTUA(xRow_FIX("valor"), 2)
                w1s = w1s & Space(12 - Len(wwsNew(1))) & wwsNew(1) & "  " & Format(Val(xRow_FIX("qtd")), "00") & "        "
            Else
                Call PONTUA(xRow_FIX("qtd"), 2)
                w1s = w1s & Space(12 - Len(wwsNew(1))) & wwsNew(1) & "  " & Format(Val(xRow_FIX("valor")), "00") & "        "
            End If
            ' folhai is a yyyymm number. Padding it to 6 digits and taking positions 5-6 and then
            ' 1-4 gives mm/yyyy, so 202403 prints as 03/2024.
            w1s = w1s & Mid(Format(Val(xRow_FIX("folhai")), "000000"), 5, 2) & "/" & Mid(Format(Val(xRow_FIX("folhai")), "000000"), 1, 4) & "  "
            ' 999999 marks an open end. "Indeterm." is 9 characters, the same width as a date plus
            ' its 2-space gap, so the next column stays aligned.
            If Val(xRow_FIX("folhaf")) = 999999 Then w1s = w1s & "Indeterm." Else w1s = w1s & Mid(Format(Val(xRow_FIX("folhaf")), "000000"), 5, 2) & "/" & Mid(Format(Val(xRow_FIX("folhaf")), "000000"), 1, 4) & "  "
            ' A folhaparada of 0 prints 9 blanks, keeping the same 9-column width as a date.
            If Val(xRow_FIX("folhaparada")) > 0 Then w1s = w1s & Mid(Format(Val(xRow_FIX("folhaparada")), "000000"), 5, 2) & "/" & Mid(Format(Val(xRow_FIX("folhaparada")), "000000"), 1, 4) & "  " Else w1s = w1s & Space(9)
            ' Appending "" turns a null field into empty text before the test. Both "0" and empty
            ' mean no cost-centre filter.
            If RTrim(xRow_FIX("centrocusto") & "") <> "0" And RTrim(xRow_FIX("centrocusto") & "") <> "" Then w1s = w1s & " CC:" & RTrim(xRow_FIX("centrocusto"))
            If Val(xRow_FIX("funcao")) > 0 Then w1s = w1s & " Função:" & Str(xRow_FIX("funcao"))
            If Val(xRow_FIX("localtrabalho")) > 0 Then w1s = w1s & " LT:" & Str(xRow_FIX("localtrabalho"))
            If Val(xRow_FIX("sindicato")) > 0 Then w1s = w1s & " Sindicato:" & Str(xRow_FIX("sindicato"))
            If Val(xRow_FIX("vinculo")) > 0 Then w1s = w1s & " Vínculo:" & Str(xRow_FIX("vinculo"))
            Call Nova_Linha()
            mLinhas(ELmLinhas) = w1s
        Next
        Call Nova_Linha()
        mLinhas(ELmLinhas) = Linha_Tracos
        Call Nova_Linha()
        mLinhas(ELmLinhas) = Space(10) & ">>  Total de Movimentos Fixos: " & Str(wQtd)

        Call Imprimir_Frm400_Menu_Preferencias()
        Call Preenche_FrmPrint(0, 0, "", "", "", "Listagem do Movimento Fixo", "")
        FrmPRINTx.Show()
        FrmPRINTx.Focus()

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' 5-1-6: the advances of this payroll (origem "A" or typed, verbas 161 onwards; line 5 one
    ''' of them, or all) of the employees of lines 2 and 3: admission, verba and value, with the
    ''' total; shown in the print window.
    ''' </summary>
    Public Sub Imprimir_Adiantamento_Listagem()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Adiantamento_Listagem"

        ' Here only 3 characters of the label are read. A value of 0 lists all advance verbas.
        Dim wVerba As Integer = Val(Mid(Frm400x.lbl405b.Text, 1, 3))
        ' mPara1(41) sets how many advance verbas follow 160. The clamp keeps the range at least
        ' 161..161. For example, 3 gives 161 to 163.
        Dim wMaximo As Integer = Val(mPara1(41))
        Dim wQtd As Integer = 0
        Dim wTotal As Long = 0
        If wMaximo < 1 Then wMaximo = 1
        If RTrim(mVerbas(1)) = "" Then Call Preenche_Matriz_TabVERBA()

        Cabec0 = 0
        Cabec1 = "Listagem do Adiantamento - " & RTrim(Frm200x.LBLEmpresa.Text) & "   Folha: " & Mid(FolhaUSU_DataI_Barras, 4, 7)
        Cabec2 = "REGISTRO  NOME                                      ADMISSÃO    VERBA                             VALOR"
        Cabec3 = "*"
        ELmLinhas = 0
        Linha_Atual_Pagina = 999
        Pagina = 0

        ' The placeholders bind in order: payroll, payroll type, upper verba, then wVerba twice.
        Call ACCESS_DATASET("SELECT * FROM tabmov WHERE situacao = 'A' AND folha = ? AND folhatipo = ? AND verba >= 161 AND verba <= ? AND (verba = ? OR ? = 0) ORDER BY registro, verba", "tabmov", "FOLHAnnn", FolhaUSU, FolhaUSU_Tipo, 160 + wMaximo, wVerba, wVerba)
        ' If a later call assigns a new table to xTabMOV, the loop still walks the rows fetched
        ' here.
        Dim wTabMOV As DataTable = xTabMOV
        For z1 = 0 To wTabMOV.Rows.Count - 1
            xRow_MOV = wTabMOV.Rows(z1)
            If Not EvitaDUP_Registro_Escolhido(xRow_MOV("registro")) Then Continue For
            Call Leitura_TABCAD_1REG(xRow_MOV("registro"))
            ' A failed employee lookup is reported as ERRO = "E". It is cleared so later code does
            ' not see it, and the row is neither counted nor totalled.
            If ERRO = "E" Then ERRO = "" : Continue For
            wQtd += 1
            wTotal += xRow_MOV("valor")
            Call ZeroAntes(xRow_MOV("registro"), 8)
            w1s = CampoZero & "  " & Mid(RTrim(xRow_CAD("nome")) & Space(40), 1, 40) & "  "
            Call BarraData(xRow_CAD("dataadmissao"), "I")
            Call ZeroAntes(xRow_MOV("verba"), 4)
            ' wd is the admission date text left by the BarraData call above.
            w1s = w1s & wd & "  " & CampoZero & " - " & Mid(Mid(mVerbas(xRow_MOV("verba")), 45, 20) & Space(20), 1, 20)
            Call PONTUA(xRow_MOV("valor"), 2)
            w1s = w1s & Space(16 - Len(wwsNew(1))) & wwsNew(1)
            Call Nova_Linha()
            mLinhas(ELmLinhas) = w1s
        Next
        Call Nova_Linha()
        mLinhas(ELmLinhas) = Linha_Tracos
        Call PONTUA(wTotal, 2)
        Call Nova_Linha()
        ' The padding depends on the width of Str(wQtd), so "Valor Total:" starts in the same
        ' column whatever the count.
        mLinhas(ELmLinhas) = Space(10) & ">>  Total de Adiantamentos: " & Str(wQtd) & Space(41 - Len(Str(wQtd))) & "Valor Total:" & Space(16 - Len(wwsNew(1))) & wwsNew(1)

        Call Imprimir_Frm400_Menu_Preferencias()
        Call Preenche_FrmPrint(0, 0, "", "", "", "Listagem do Adiantamento", "")
        FrmPRINTx.Show()
        FrmPRINTx.Focus()

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' 3-4-5: the other sources of income (tabreg op1 26) of the employees of lines 2 and 3: the
    ''' paying CNPJ or CPF, the period, the total and the INSS; with line 5 "SIM" only those still
    ''' running in this payroll. Shown in the print window.
    ''' </summary>
    Public Sub Imprimir_OutrasFontes_Listagem()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_OutrasFontes_Listagem"

        Dim wQtd As Integer = 0
        Cabec0 = 0
        Cabec1 = "Listagem de Outras Fontes - " & RTrim(Frm200x.LBLEmpresa.Text)
        Cabec2 = "REGISTRO  NOME                            FONTE (CNPJ/CPF)     PERÍODO             VALOR TOTAL     VALOR INSS"
        Cabec3 = "*"
        ELmLinhas = 0
        Linha_Atual_Pagina = 999
        Pagina = 0

        nTabREG = 0
        ' No parameters are passed. All op1 26 rows are fetched, and employee choice and the "SIM"
        ' test are applied in the loop.
        Call ACCESS_DATASET("SELECT * FROM tabreg WHERE op1 = 26 ORDER BY registro, data1i", "tabreg", "FOLHAnnn")
        Dim wTabREG As DataTable = xTabREG
        For z1 = 0 To wTabREG.Rows.Count - 1
            xRow_REG = wTabREG.Rows(z1)
            If Not EvitaDUP_Registro_Escolhido(xRow_REG("registro")) Then Continue For
            ' data1f is a yyyymm number. With "SIM", rows ending before FolhaUSU are dropped,
            ' while 999999 always passes. A null data1f becomes 0 through Val and is dropped.
            If Mid(Frm400x.lbl405b.Text, 1, 3) = "SIM" And Val(xRow_REG("data1f") & "") < FolhaUSU Then Continue For
            wQtd += 1
            Call ZeroAntes(xRow_REG("registro"), 8)
            w1s = CampoZero & "  " & Mid(Frm200.Menus_Nome(xRow_REG("registro")) & Space(30), 1, 30) & "  "
            ' Text of up to 11 characters is formatted as a CPF and longer text as a CNPJ. The
            ' result comes back in wwsNew(1).
            Call Pontua_CNPJ_CEI_CPF_PIS(xRow_REG("campotxt16"), IIf(Len(RTrim(xRow_REG("campotxt16") & "")) <= 11, "CPF", "CNPJ"))
            w1s = w1s & Mid(wwsNew(1) & Space(20), 1, 20) & " " & Mid(xRow_REG("data1i") & "", 5, 2) & "/" & Mid(xRow_REG("data1i") & "", 1, 4) & " a "
            ' "(em aberto)" is 11 characters, the same width as mm/yyyy plus 4 spaces, so the
            ' value columns line up.
            If Val(xRow_REG("data1f") & "") = 999999 Then w1s = w1s & "(em aberto)" Else w1s = w1s & Mid(xRow_REG("data1f") & "", 5, 2) & "/" & Mid(xRow_REG("data1f") & "", 1, 4) & "    "
            ' The total value is stored as text in campotxt24 and the INSS value in ref1. Val
            ' turns empty or null text into 0.
            Call PONTUA(Val(xRow_REG("campotxt24") & ""), 2)
            w1s = w1s & Space(16 - Len(wwsNew(1))) & wwsNew(1)
            Call PONTUA(Val(xRow_REG("ref1") & ""), 2)
            w1s = w1s & Space(15 - Len(wwsNew(1))) & wwsNew(1)
            Call Nova_Linha()
            mLinhas(ELmLinhas) = w1s
        Next
        Call Nova_Linha()
        mLinhas(ELmLinhas) = Linha_Tracos
        Call Nova_Linha()
        mLinhas(ELmLinhas) = Space(10) & ">>  Total de Registros: " & Str(wQtd)

        Call Imprimir_Frm400_Menu_Preferencias()
        Call Preenche_FrmPrint(0, 0, "", "", "", "Listagem de Outras Fontes", "")
        FrmPRINTx.Show()
        FrmPRINTx.Focus()

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' 3-6-5: the invoice values of the service takers (tabreg 27, registro 0) of the payrolls
    ''' of the period of line 4, with the taker's name and the total; and the value to offset in
    ''' the INSS (tabreg 164) of each payroll. Shown in the print window.
    ''' </summary>
    Public Sub Imprimir_NF_Tomador_Listagem()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_NF_Tomador_Listagem"

        Dim wFolhaI As Long = Val(Mid(FolhaUSU_DataI, 1, 6))
        Dim wFolhaF As Long = wFolhaI
        Dim wTotal As Long = 0
        Dim wTabREG As DataTable
        ' A label of at least 23 characters holds two dates starting at positions 1 and 14. Year
        ' (positions 5-8) is joined to month (3-4), so a CampoNumero of 01032024 yields 202403.
        If Len(RTrim(Frm400x.lbl404b.Text)) >= 23 Then
            Call Texto_Numero(Mid(Frm400x.lbl404b.Text, 1, 10))
            wFolhaI = Val(Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2))
            Call Texto_Numero(Mid(Frm400x.lbl404b.Text, 14, 10))
            wFolhaF = Val(Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2))
        End If

        Cabec0 = 0
        Cabec1 = "NF de Tomadores - Listagem dos Valores - " & RTrim(Frm200x.LBLEmpresa.Text)
        Cabec2 = "FOLHA    CNPJ/CPF DO TOMADOR   NOME DO TOMADOR                                   VALOR DA NOTA FISCAL"
        Cabec3 = "*"
        ELmLinhas = 0
        Linha_Atual_Pagina = 999
        Pagina = 0

        nTabREG = 0
        ' Ordering by folha and then op1 lists each payroll's takers (27) before its INSS offset
        ' line (164).
        Call ACCESS_DATASET("SELECT * FROM tabreg WHERE registro = 0 AND (op1 = 27 OR op1 = 164) AND folha >= ? AND folha <= ? ORDER BY folha, op1, campotxt16", "tabreg", "FOLHAnnn", wFolhaI, wFolhaF)
        wTabREG = xTabREG
        For z1 = 0 To wTabREG.Rows.Count - 1
            xRow_REG = wTabREG.Rows(z1)
            Call ZeroAntes(xRow_REG("folha"), 6)
            w1s = Mid(CampoZero, 5, 2) & "/" & Mid(CampoZero, 1, 4) & "  "
            ' The 70 columns equal the taker layout: 20 for the CNPJ/CPF, 2 spaces and 48 for the
            ' name. The offset value is printed but not added to wTotal.
            If xRow_REG("op1") = 164 Then
                w1s = w1s & Mid("Valor a Compensar no INSS" & Space(70), 1, 70)
            Else
                Call Leitura_TABTOMA(0, RTrim(xRow_REG("campotxt16") & ""))
                Call Pontua_CNPJ_CEI_CPF_PIS(xRow_REG("campotxt16"), IIf(Len(RTrim(xRow_REG("campotxt16") & "")) <= 11, "CPF", "CNPJ"))
                w1s = w1s & Mid(wwsNew(1) & Space(20), 1, 20) & "  "
                ' A taker missing from the lookup gets 48 blanks, so the value still lands in its
                ' column.
                If xTabTOMA.Rows.Count > 0 Then w1s = w1s & Mid(RTrim(xTabTOMA.Rows(0)("nome") & "") & Space(48), 1, 48) Else w1s = w1s & Space(48)
                wTotal += Val(xRow_REG("ref1") & "")
            End If
            Call PONTUA(Val(xRow_REG("ref1") & ""), 2)
            w1s = w1s & Space(20 - Len(wwsNew(1))) & wwsNew(1)
            Call Nova_Linha()
            mLinhas(ELmLinhas) = w1s
        Next
        Call Nova_Linha()
        mLinhas(ELmLinhas) = Linha_Tracos
        Call PONTUA(wTotal, 2)
        Call Nova_Linha()
        ' 10 spaces, the 28-character label and 41 spaces make 79 columns, the same as the
        ' 9-column folha plus 70 on each row. The total therefore sits under the values.
        mLinhas(ELmLinhas) = Space(10) & ">>  Total das Notas Fiscais:" & Space(41) & Space(20 - Len(wwsNew(1))) & wwsNew(1)

        Call Imprimir_Frm400_Menu_Preferencias()
        Call Preenche_FrmPrint(0, 0, "", "", "", "NF de Tomadores - Listagem dos Valores", "")
        FrmPRINTx.Show()
        FrmPRINTx.Focus()

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
