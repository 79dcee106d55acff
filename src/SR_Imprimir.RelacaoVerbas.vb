' Builds the text of a payroll report that prints, for each employee, the values of the chosen pay
' items and payroll totals. Optional columns show function, cost center, workplace and quantity.
' The settings come from the labels and check boxes of Frm400x. Pay item codes are parsed into
' column arrays, and the lookup tables are loaded into the shared xTab tables. The employee rows
' of xTabCAD are then walked, each one matched against the movement rows and total rows, which are
' sorted by register. Output lines are appended to the shared mLinhas/ELmLinhas buffer through
' Nova_Linha. Subtotals are printed when the cost center, workplace or branch changes, and a final
' totals line is added before Preenche_FrmPrint.
Partial Module SR_Imprimir

    ''' <summary>
    ''' Pushes its name on the LocalPro/ELLocal location stack and pops it on every exit, including
    ''' the two early exits taken when a lookup table is empty. wwsNew(1) serves both as a label
    ''' holder and as the output of PONTUA, so the order of the calls that write into it matters.
    ''' </summary>
    Sub Imprimir_Relato_nVerbas()
        '
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Relato_nVerbas"
        '
        Dim X As Integer, KT As Integer
        '
        Dim ws As String = ""
        ' TCONT holds the pay item codes of the value columns, starting at index 1. SQTVB holds
        ' the total codes of the totals columns, also from index 1.
        Dim TCONT(12) As Short
        Dim SQTVB(12) As Short
        '
        Dim WI As Integer, WL As Short, WT1 As Short
        ' CONTV1 is the number of pay item codes typed in lbl410b. CONTV2 is the number of total
        ' codes typed in lbl412b.
        Dim CONTV1 As Short = 0
        Dim CONTV2 As Short = 0
        Dim WK0 As Short = 0
        Dim WK1 As Short = 0
        Dim WK2 As Short = 0
        ' QTD_V0 and VAL_V0 are per-employee accumulators that are cleared for every employee.
        ' Only VAL_V0 is printed in the value columns.
        Dim QTD_V0(12) As Long
        Dim VAL_V0(12) As Long
        Dim QTD_C0 As String = Space(10)
        ' K0 is the width of the text part of a detail line, before any value column. It is taken
        ' from the first employee line that is printed, and the subtotal and final lines use it to
        ' align their figures under the columns.
        Dim K0 As Integer = 0
        ' QTD_V1 collects values (not quantities) for the current group and is zeroed at every
        ' group break. VAL_V1 collects values for the whole report and feeds the final totals
        ' line.
        Dim QTD_V1(12) As Long
        Dim VAL_V1(12) As Long
        Dim sFILIAL0 As String = ""
        Dim wsQuebra As String = ""
        '
        Dim wTOTAL_VALOR As Integer
        Dim WVerba As Long
        Dim CSAIR As Short
        ' The array has bounds 0 to 3 and is filled from index 1, so it holds up to three folha
        ' type letters.
        Dim ws_Dev() As String = New String(3) {}
        Dim ind_Dev As Short = 0
        '
        Frm200_Mensagem1("Aguarde:  Preparando o Relatório de n Verbas")
        '
        CSAIR = Val(Mid(Frm400x.lbl418b.Text, 1, 1))
        ELmLinhas = 0
        Cabec0 = 0
        ' Loads the pay item matrix only when its first slot is blank, so a matrix already filled
        ' by an earlier run is reused.
        If RTrim(mVerbas(1)) = "" Then
            Call Preenche_Matriz_TabVERBA()
        End If
        '
        If Frm400x.chk421.Checked = True Then
            ' When chk421 is set, this write is paired with Gravacao_TuneldoTempo_HOJE on every
            ' exit path, both the early returns and the normal end.
            Gravacao_TuneldoTempo_Data_TabTotal()
        End If
        '
        Dim lngLen As Long
        Dim IX1 As Integer
        Dim IXM As Integer
        Dim WQ As Short
        If RTrim(Frm400x.lbl406b.Text) <> "TODOS" Then
            lngLen = Len(RTrim(Frm400x.lbl406b.Text))
            z = 1
            Do While z <= lngLen
                ind_Dev = ind_Dev + 1
                ws_Dev(ind_Dev) = Mid(RTrim(Frm400x.lbl406b.Text), z, 1)
                z = z + 2
            Loop 'fim do laco
        End If
        '
        wsQuebra = Mid(Frm400x.lbl401b.Text, 1, 2)
        uCC = ""
        uLT = 0
        '
        If RTrim(Frm400x.lbl410b.Text) <> "" Then
            Cabec1 = "Listagem da(s) Verba(s)= " & RTrim(Frm400x.lbl410b.Text)
            If RTrim(Frm400x.lbl412b.Text) <> "" Then
                Cabec1 = Cabec1 & " e de Totais"
            Else
                ' A length of exactly 4 means a single four-digit code. Its name is taken from
                ' characters 45 to 64 of its mVerbas entry.
                If Len(RTrim(Frm400x.lbl410b.Text)) = 4 Then
                    Cabec1 = "Listagem da Verba= " & RTrim(Frm400x.lbl410b.Text) & "-" & RTrim(Mid(mVerbas(Val(RTrim(Frm400x.lbl410b.Text))), 45, 20))
                End If
            End If
        Else
            Cabec1 = "Listagem dos Totais"
        End If
        '
        Cabec1 = Cabec1 & " - Período " & RTrim(Mid(Frm200x.LBLFolhaAtual.Text, 15, 40))
        ' Lists the chosen folha types in the title, and y marks that one was already written so
        ' that a dash goes before the next. For example, ws_Dev = N,R gives " - FOLHA-RESCISÃO".
        If ind_Dev = 0 Then
            Cabec1 = Cabec1 & " - FOLHA-FERIAS-RESCISÃO"
        Else
            Cabec1 = Cabec1 & " - "
            y = 0
            For WI = 1 To ind_Dev
                If y = 1 Then
                    Cabec1 = Cabec1 & "-"
                End If
                If ws_Dev(WI) = "N" Then
                    Cabec1 = Cabec1 & "FOLHA"
                    y = 1
                End If
                If ws_Dev(WI) = "F" Then
                    Cabec1 = Cabec1 & "FERIAS"
                    y = 1
                End If
                If ws_Dev(WI) = "R" Then
                    Cabec1 = Cabec1 & "RESCISÃO"
                    y = 1
                End If
            Next WI
        End If
        '
        Dim uVL As Short = 0
        ' MsgBox returns 6 for Yes. With uVL = 6, no new detail line is opened per employee, and
        ' the removal of employees without values is skipped.
        If F10CliN = 690 And (wsQuebra = "03" Or wsQuebra = "04") Then
            uVL = MsgBox("Imprimir Apenas Totais?", MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo, "Especial Loja Modelo")
        End If
        '
        Cabec2 = "REGISTRO   NOME------------------------------------ "
        If Frm400x.chk407.Checked = True Then
            Cabec2 = Cabec2 & "Funcao------------------  "
        End If
        If Frm400x.chk408.Checked = True Then
            Cabec2 = Cabec2 & "Centro de Custo--------------  "
        End If
        If Frm400x.chk409.Checked = True Then
            Cabec2 = Cabec2 & "Local de Trabalho------------  "
        End If
        If Frm400x.chk411.Checked = True Then
            ws = Mid(Frm400x.lbl411b.Text, 1, 6)
        End If
        If Frm400x.chk413.Checked = True Then
            Cabec2 = Cabec2 & "Quantidade"
        End If
        '
        wwsNew(1) = ""
        If ind_Dev = 1 Then
            wwsNew(1) = ws_Dev(1)
        End If
        '
        If Frm400x.chk412.Checked = True Then
            ' The totals are read sorted by register. The per-employee loop depends on this order
            ' to stop scanning as soon as it passes the current register.
            Call Leitura_TabTotal(0, FolhaUSU, FolhaUSU_SEQ, wwsNew(1), "registro")
        End If
        '
        If Frm400x.chk407.Checked = True Then
            ' Funcao 
            Call Leitura_TabFuncao(0)
            ' An empty function table ends the report: the chk421 pairing is closed, the wait
            ' message is cleared and the location stack is popped before exiting.
            If xtabFuncao.Rows.Count = 0 Then
                Call MSGBOX_ROTINA("0500", "TABELA DE FUNÇÕES")
                If Frm400x.chk421.Checked = True Then Call Gravacao_TuneldoTempo_HOJE("")
                Call Frm200_Mensagem2()
                ELLocal = ELLocal - 1
                If ELLocal < 0 Then
                    ELLocal = 0
                End If
                Exit Sub
            End If
        End If
        '
        If Frm400x.chk408.Checked = True Then
            'Centro de Custo
            Call Leitura_TabCC("", "", "codigo")
            If xTabCC.Rows.Count = 0 Then
                Call MSGBOX_ROTINA("0500", "TABELA DE CENTROS DE CUSTO")
                If Frm400x.chk421.Checked = True Then Call Gravacao_TuneldoTempo_HOJE("")
                Call Frm200_Mensagem2()
                ELLocal = ELLocal - 1
                If ELLocal < 0 Then
                    ELLocal = 0
                End If
                Exit Sub
            End If
        End If
        '
        If Frm400x.chk409.Checked = True Then
            ' TabTab is a global selector that must be set before Leitura_TABTAB, which reads the
            ' table it names.
            TabTab = 9 'Local de Trabalho
            Call Leitura_TABTAB("", "acesso")
        End If
        '
        CONTV1 = (Len(RTrim(Frm400x.lbl410b.Text)) + 1) / 5
        Dim wCV1 As Integer
        If CONTV1 > 0 Then
            X = 0
            wCV1 = CONTV1 * 5
            ' The loop runs CONTV1*5 times, but only the first CONTV1 slices hold a code. Later
            ' slices give an empty Mid, whose Val is 0, so they are skipped. X counts the value
            ' columns.
            For WI = 1 To wCV1
                WVerba = Val(Mid(Frm400x.lbl410b.Text, ((WI - 1) * 5) + 1, 4))
                If WVerba > 0 Then
                    X = X + 1
                    TCONT(X) = WVerba
                    '
                    Call Leitura_TABVERBA_1VERBA(WVerba)
                    If xTabVerba.Rows.Count > 0 Then
                        xRow_Verba = xTabVerba.Rows.Item(0)
                        ' Adds the pay item's short name as a column title, cut to 13 characters
                        ' and right-aligned in 15.
                        Cabec2 = Cabec2 & Space(15 - Len(RTrim(Mid(CStr(xRow_Verba("nomer")), 1, 13)))) & RTrim(Mid(CStr(xRow_Verba("nomer")), 1, 13))
                    End If
                End If
            Next WI
        End If
        '
        If CONTV1 = 1 Then
            ' With a single pay item, its movements are read once for all employees (register
            ' argument 0), sorted by register. With more than one pay item they are read per
            ' employee and column below.
            Call Leitura_TABMOV(0, 0, 0, FolhaUSU, FolhaUSU, Val(TCONT(1)), "", 0, "", -1, "registro, acesso")
        End If
        '
        CONTV2 = (Len(RTrim(Frm400x.lbl412b.Text)) + 1) / 3
        Dim wCV2 As Integer
        If CONTV2 > 0 Then
            wCV2 = CONTV2 * 3
            For WI = 1 To wCV2
                WVerba = Val(Mid(Frm400x.lbl412b.Text, ((WI - 1) * 3) + 1, 2))
                If WVerba = 1 Then wwsNew(1) = "Valor Líq"
                If WVerba = 2 Then wwsNew(1) = "Total Prov"
                If WVerba = 3 Then wwsNew(1) = "Total Desc"
                If WVerba = 4 Then wwsNew(1) = "BaseINSS Func."
                If WVerba = 5 Then wwsNew(1) = "BaseINSS Emp."
                If WVerba = 6 Then wwsNew(1) = "Base FTGS"
                If WVerba = 7 Then wwsNew(1) = "Valor FGTS"
                If WVerba = 8 Then wwsNew(1) = "Maior Remuner."
                If WVerba = 9 Then wwsNew(1) = "Maior Rem.13"
                If WVerba = 10 Then wwsNew(1) = "Base FGTS Acid"
                If WVerba = 11 Then wwsNew(1) = "Valor Líq"
                If WVerba = 20 Then wwsNew(1) = "Salário"
                If WVerba = 21 Then wwsNew(1) = "Base IRRF"
                ' Total columns continue the X numbering after the pay item columns, so they take
                ' positions X-KT+1 to X. KT counts them, and SQTVB keeps their codes.
                If WVerba > 0 Then
                    KT = KT + 1
                    SQTVB(KT) = WVerba
                    X = X + 1
                    ' Writes the plain total code into mVerbas at slot X.
                    mVerbas(X) = CStr(WVerba)
                    Cabec2 = Cabec2 & Space(15 - Len(RTrim(wwsNew(1)))) & RTrim(wwsNew(1))
                End If
            Next WI
        End If
        '
        If KT > 0 Then Call Preenche_Matriz_TabVERBA()
        Cabec3 = "*"
        ELmLinhas = 0
        '
        Call SQLTexto_Frm400_TabCAD()
        '
        If xTabCAD.Rows.Count = 0 Then
            Call Nova_Linha()
            mLinhas(ELmLinhas) = ""
            Call Nova_Linha()
            mLinhas(ELmLinhas) = "NENHUM FUNCIONARIO ENCONTRADO"
        Else
            ContadorMAX = xTabCAD.Rows.Count
            Call Pbar1_Prepara(ContadorMAX)
            '
            Dim wCAD As Long
            For wCAD = 0 To xTabCAD.Rows.Count - 1
                Call Pbar1_Rotina()
                '
                xRow_CAD = xTabCAD.Rows.Item(wCAD)
                '
                WL = 1
                If F10CliN = 690 Then
                    If ELselREG > 0 Then
                        WL = 0
                        For WI = 1 To ELselREG
                            If xRow_CAD("registro") = mselREG(WI) Then
                                WL = 1
                                Exit For
                            End If
                        Next WI
                    End If
                End If
                If ELselFilial > 0 Then
                    WL = 0
                    For WI = 1 To ELselFilial
                        If Val(xRow_CAD("filialw")) = Val(Mid(mselFILIAL(WI), 1, 6)) Then
                            WL = 1
                            Exit For
                        End If
                    Next WI
                End If
                If ELselCC > 0 Then
                    WL = 0
                    For WI = 1 To ELselCC
                        If RTrim(CStr(xRow_CAD("centrocustow"))) = RTrim(Mid(mselCC(WI), 1, 16)) Then
                            WL = 1
                            Exit For
                        End If
                    Next WI
                End If
                '
                If WL = 1 Then
                    '
                    wsQuebra = Mid(Frm400x.lbl401b.Text, 1, 2)
                    '
                    If wsQuebra <> "01" And wsQuebra <> "02" Then
                        'TESTA SE EXISTE MOVIMENTO
                        OK = 0
                        ' WT1 records whether the group being closed has any positive subtotal
                        ' column. It decides whether that group's subtotal line is printed.
                        WT1 = 0
                        If wsQuebra = "03" Or wsQuebra = "04" Then 'Por CentroCusto
                            ' uCC holds the previous row's cost center. An empty uCC means this is
                            ' the first row, so no group has to be closed yet.
                            If RTrim(uCC) <> RTrim(CStr(xRow_CAD("centrocustow"))) Then
                                If RTrim(uCC) <> "" Then
                                    ' Copies the group sums into ww1 for
                                    ' Imprimir_Relato_nVerbas_SubTotal and zeroes them. The copy
                                    ' must happen before the subtotal call and before any figures
                                    ' of the new group are added.
                                    For WI = 1 To X
                                        ww1(WI) = QTD_V1(WI)
                                        If QTD_V1(WI) > 0 Then
                                            WT1 = 1
                                        End If
                                        QTD_V1(WI) = 0
                                    Next WI
                                    If WT1 = 1 Then
                                        Call Imprimir_Relato_nVerbas_SubTotal(K0, X)
                                        ' Setting the page line counter to 999 before Nova_Linha
                                        ' makes the next line start a new page after the subtotal.
                                        If Frm400x.chk419.Checked = True Then
                                            Linha_Atual_Pagina = 999
                                            Call Nova_Linha()
                                        End If
                                    Else
                                        '
                                    End If
                                End If
                                ' chk420 starts each new cost center on a fresh page, even for the
                                ' first group.
                                If Frm400x.chk420.Checked = True Then
                                    Linha_Atual_Pagina = 999
                                    Call Nova_Linha()
                                End If
                                ' p1 is set only around the cost center header call and reset to 0
                                ' afterwards.
                                p1 = 7788
                                Call Imprimir_Linha_com_CC_LT(RTrim(CStr(xRow_CAD("centrocustow"))), 0, "", "", "S", "S")
                                p1 = 0
                            End If
                        End If
                        If wsQuebra = "05" Or wsQuebra = "06" Then 'Local Trabalho
                            ' uLT starts at 0, so the first employee opens a workplace group
                            ' without printing a subtotal first.
                            If uLT <> xRow_CAD("localtrabalhow") Then
                                If uLT > 0 Then
                                    For WI = 1 To X
                                        ww1(WI) = QTD_V1(WI)
                                        If QTD_V1(WI) > 0 Then
                                            WT1 = 1
                                        End If
                                        QTD_V1(WI) = 0
                                    Next WI
                                    If WT1 = 1 Then
                                        Call Imprimir_Relato_nVerbas_SubTotal(K0, X)
                                        If Frm400x.chk419.Checked = True Then
                                            Linha_Atual_Pagina = 999
                                            Call Nova_Linha()
                                        End If
                                    Else
                                        '
                                    End If
                                End If
                                Call Imprimir_Linha_com_CC_LT("", xRow_CAD("localtrabalhow"), "", "", "S", "S")
                            End If
                        End If
                        '
                        If wsQuebra = "07" Or wsQuebra = "08" Then 'Filial
                            ' sFILIAL0 starts empty, so the first branch group is opened without a
                            ' preceding subtotal.
                            If sFILIAL0 <> xRow_CAD("filialw") Then
                                If sFILIAL0 <> "" Then
                                    For WI = 1 To X 'tem que estar aki antes do imprimir
                                        ww1(WI) = QTD_V1(WI)
                                        If QTD_V1(WI) > 0 Then
                                            WT1 = 1
                                        End If
                                        QTD_V1(WI) = 0
                                    Next WI
                                    If WT1 = 1 Then
                                        Call Imprimir_Relato_nVerbas_SubTotal(K0, X)
                                        If Frm400x.chk419.Checked = True Then
                                            Linha_Atual_Pagina = 999
                                            Call Nova_Linha()
                                        End If
                                    Else
                                        '
                                    End If
                                End If
                                Call Imprimir_Linha_com_CC_LT("", "0", CStr(xRow_CAD("filialw")), "", "S", "S")
                            End If
                        End If
                    End If
                    '
                    If OK = 1 Then
                        '
                    End If
                    '
                    Call EvitaDUP_Linha_Matricula_Situacao_Nome("S", "N")
                    '
                    If uVL <> 6 Then
                        ' Starts the detail line with the text that wwsNew(1) holds after the call
                        ' above.
                        Call Nova_Linha()
                        mLinhas(ELmLinhas) = wwsNew(1)
                    End If
                    '
                    Dim xWX As Integer
                    '
                    If Frm400x.chk407.Checked = True Then
                        'Funcao
                        For xWX = 0 To xtabFuncao.Rows.Count - 1
                            xRow_Funcao = xtabFuncao.Rows.Item(xWX)
                            If xRow_Funcao("acesso") = xRow_CAD("funcaow") Then
                                Exit For
                            End If
                        Next xWX
                        ' Pads the function name to 26 columns. Math.Max keeps the pad at zero
                        ' when the name is longer.
                        mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & RTrim(CStr(xRow_Funcao("nome"))) & Space(Math.Max(0, 26 - Len(RTrim(CStr(xRow_Funcao("nome"))))))
                    End If
                    '
                    If Frm400x.chk408.Checked = True Then
                        'Centro de Custo
                        For xWX = 0 To xTabCC.Rows.Count - 1
                            xRow_CC = xTabCC.Rows.Item(xWX)
                            If RTrim(CStr(xRow_CC("codigo"))) = RTrim(CStr(xRow_CAD("centrocustow"))) Then
                                Exit For
                            End If
                        Next xWX
                        ' Pads the cost center name to a 31-character column.
                        mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & RTrim(CStr(xRow_CC("nome"))) & Space(31 - Len(RTrim(CStr(xRow_CC("nome")))))
                    End If
                    '
                    If Frm400x.chk409.Checked = True Then
                        'Local de Trabalho
                        Acesso_TABTAB = xRow_CAD("localtrabalhow")
                        For xWX = 0 To xTabTab.Rows.Count - 1
                            xRow_TABTAB = xTabTab.Rows.Item(xWX)
                            If xRow_TABTAB("acesso") = xRow_CAD("localtrabalhow") Then
                                Exit For
                            End If
                        Next xWX
                        mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & RTrim(CStr(xRow_TABTAB("nome"))) & Space(31 - Len(RTrim(CStr(xRow_TABTAB("nome")))))
                    End If
                    '
                    If Frm400x.chk413.Checked = True Then
                    End If
                    '
                    If K0 = 0 Then
                        K0 = Len(mLinhas(ELmLinhas))
                    End If
                    OK = 0
                    If X > 0 Then
                        ' QTD_C0 starts as 15 spaces, and each counted quantity is appended to it
                        ' as text.
                        QTD_C0 = Space(15)
                        For WI = 1 To 12
                            QTD_V0(WI) = 0
                            VAL_V0(WI) = 0
                        Next WI
                        ' Only the pay item columns are handled here. The totals columns X-KT+1 to
                        ' X are filled by the next loop.
                        For WI = 1 To X - KT
                            Acesso_TabVerba = TCONT(WI)
                            If CONTV1 > 1 Then
                                '
                                '
                                Call Leitura_TABMOV(0, 0, xRow_CAD("registro"), FolhaUSU, FolhaUSU, Acesso_TabVerba, "", 0, "", -1, "registro, acesso")
                                '
                            End If
                            If F10CliN = 614 And (w1 = 1011 Or w1 = 200 Or w1 = 591 Or w1 = 1032) Then
                                'Ver 1 movimento
                                If CONTV1 = 1 Then
                                    Call Leitura_TABMOV(0, 0, xRow_CAD("registro"), FolhaUSU, FolhaUSU, Acesso_TabVerba, "", 0, "", -1, "registro, acesso")
                                End If
                            End If
                            If xTabMOV.Rows.Count > 0 Then
                                ' The movement rows are sorted by register, so the scan ends at
                                ' the first higher register. IXM keeps the index of the last row
                                ' of this employee.
                                IXM = -1
                                For IX1 = 0 To xTabMOV.Rows.Count - 1
                                    xRow_MOV = xTabMOV.Rows.Item(IX1)
                                    '
                                    If xRow_MOV("registro") > xRow_CAD("registro") Then
                                        Exit For
                                    End If
                                    If xRow_MOV("registro") = xRow_CAD("registro") Then
                                        IXM = IX1
                                        WL = 1
                                        ' With a type list, the row's folhatipo must be one of the
                                        ' chosen letters.
                                        If ind_Dev > 0 Then
                                            WL = 0
                                            For WQ = 1 To ind_Dev
                                                If xRow_MOV("folhatipo") = ws_Dev(WQ) Then
                                                    WL = 1
                                                    Exit For
                                                End If
                                            Next WQ
                                        End If
                                        '
                                        If WL = 1 Then
                                            ' If the current payroll type is "A" or "1", only rows
                                            ' of exactly that type count. Otherwise rows of type
                                            ' "A" or "1" are left out. For example, with
                                            ' FolhaUSU_Tipo "N", a row of type "A" is dropped.
                                            If FolhaUSU_Tipo = "A" Or FolhaUSU_Tipo = "1" Then
                                                If xRow_MOV("folhatipo") <> FolhaUSU_Tipo Then
                                                    WL = 0
                                                End If
                                            Else
                                                If xRow_MOV("folhatipo") = "A" Or xRow_MOV("folhatipo") = "1" Then
                                                    WL = 0
                                                End If
                                            End If
                                        End If
                                        '
                                        If WL = 1 Then
                                            If xRow_MOV("qtd") > 0 Then
                                                QTD_C0 = QTD_C0 & Str(xRow_MOV("qtd"))
                                            End If
                                            If xRow_MOV("qtd") > 0 Then
                                                QTD_V0(WI) = QTD_V0(WI) + Str(xRow_MOV("qtd"))
                                            End If
                                            ' The same value goes into the employee column, the
                                            ' current group sum and the report total.
                                            VAL_V0(WI) = VAL_V0(WI) + xRow_MOV("valor")
                                            QTD_V1(WI) = QTD_V1(WI) + xRow_MOV("valor")
                                            VAL_V1(WI) = VAL_V1(WI) + xRow_MOV("valor")
                                            ' WK1 counts movement rows with a positive value, for
                                            ' the closing "Qtd de Registros" line.
                                            If xRow_MOV("valor") > 0 Then
                                                WK1 = WK1 + 1
                                            End If
                                            OK = 1
                                        End If
                                    End If
                                Next IX1
                                ' Puts xRow_MOV back on this employee's last row, because the scan
                                ' may have stopped on the next employee's row.
                                If IXM >= 0 Then xRow_MOV = xTabMOV.Rows.Item(IXM)
                                '
                                If Frm400x.chk413.Checked = True Then
                                    wwsNew(11) = ""
                                    If QTD_C0 <> "" Then
                                        ' Character 65 of the pay item entry marks how its
                                        ' quantity is shown: "H" is formatted as hours, "V" blanks
                                        ' it.
                                        If Mid(mVerbas(Acesso_TabVerba), 65, 1) = "H" Then
                                            Call Pontua_Hora(QTD_V0(WI))
                                        Else
                                            wwsNew(1) = QTD_C0
                                        End If
                                        wwsNew(11) = wwsNew(1)
                                        ' Quantity text longer than 10 characters is trimmed and
                                        ' cut to its first 6.
                                        If Len(wwsNew(11)) > 10 Then
                                            wwsNew(11) = Mid(Trim(wwsNew(11)), 1, 6)
                                        End If
                                        ' For rows with origin "F", or with origin "C" and type
                                        ' "F", and a usuario above 0, the four characters of
                                        ' CampoZero after ZeroAntes are split into two parts. For
                                        ' example, "0312" becomes " Par:03/12". A first part of
                                        ' "00" keeps the quantity text.
                                        If IXM >= 0 AndAlso (xRow_MOV("origem") = "F" Or (xRow_MOV("origem") = "C" And xRow_MOV("folhatipo") = "F")) And xRow_MOV("usuario") > 0 Then
                                            Call ZeroAntes(xRow_MOV("usuario"), 4)
                                            If Val(Mid(CampoZero, 1, 2)) = 0 Then
                                                '
                                            Else
                                                wwsNew(11) = " Par:" & Mid(CampoZero, 1, 2) & "/" & Mid(CampoZero, 3, 2)
                                            End If
                                            '
                                            w1 = xRow_MOV("verba")
                                            ' For client 614 and these codes, the quantity is
                                            ' replaced by the "Parc:" text, or by 10 spaces when
                                            ' the first part is "00".
                                            If F10CliN = 614 And (w1 = 1011 Or w1 = 200 Or w1 = 591 Or w1 = 1032) Then
                                                wwsNew(11) = ""
                                                If xRow_CAD("registro") = 20222 Then
                                                    '
                                                    k = 1
                                                End If
                                                '
                                                Call ZeroAntes(xRow_MOV("usuario"), 4)
                                                '
                                                If Mid(CampoZero, 1, 2) = "00" Then
                                                    wwsNew(11) = wwsNew(11) & Space(10)
                                                Else
                                                    wwsNew(11) = wwsNew(11) & "Parc:" & Mid(CampoZero, 1, 2) & "/" & Mid(CampoZero, 3, 2)
                                                End If
                                            Else
                                                If Mid(mVerbas(xRow_MOV("verba")), 65, 1) = "V" Then
                                                    wwsNew(11) = Space(10)
                                                End If
                                            End If
                                        End If
                                        ' Right-aligns the quantity text in a 10-character column.
                                        mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(10 - Len(RTrim(wwsNew(11)))) & RTrim(wwsNew(11))
                                    Else
                                        mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(10)
                                    End If
                                End If
                                '
                                Call PONTUA(VAL_V0(WI), 2)
                                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(15 - Len(wwsNew(1))) & wwsNew(1)
                            Else
                                ' With no movement rows at all, the value column is left as 15
                                ' spaces.
                                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(15)
                            End If
                        Next WI
                        '
                        For WI = 1 To KT
                            wwsNew(1) = ""
                            If ind_Dev = 1 Then
                                wwsNew(1) = ws_Dev(1)
                            End If
                            '
                            If xTabTOTAL.Rows.Count > 0 Then
                                For IX1 = 0 To xTabTOTAL.Rows.Count - 1
                                    xRow_TOTAL = xTabTOTAL.Rows.Item(IX1)
                                    '
                                    If xRow_TOTAL("registro") > xRow_CAD("registro") Then
                                        Exit For
                                    End If
                                    WL = 1
                                    If ind_Dev > 1 Then
                                        '
                                        WL = 0
                                        If ind_Dev <> 1 Then
                                            '
                                            For WQ = 1 To ind_Dev
                                                If xRow_TOTAL("folhatipo") = ws_Dev(WQ) Then
                                                    WL = 1
                                                    Exit For
                                                End If
                                            Next WQ
                                        End If
                                    End If
                                    '
                                    If WL = 1 And xRow_TOTAL("registro") = xRow_CAD("registro") Then
                                        '
                                        wTOTAL_VALOR = 0
                                        ' Maps each total code to its column in the totals row.
                                        ' Codes 1 and 11 both read the net value.
                                        If SQTVB(WI) = 1 Then wTOTAL_VALOR = xRow_TOTAL("valor_liquido")
                                        If SQTVB(WI) = 2 Then wTOTAL_VALOR = xRow_TOTAL("valor_proventos")
                                        If SQTVB(WI) = 3 Then wTOTAL_VALOR = xRow_TOTAL("valor_descontos")
                                        If SQTVB(WI) = 4 Then wTOTAL_VALOR = xRow_TOTAL("valor_base_inss1")
                                        If SQTVB(WI) = 5 Then wTOTAL_VALOR = xRow_TOTAL("valor_base_inss2")
                                        If SQTVB(WI) = 6 Then wTOTAL_VALOR = xRow_TOTAL("valor_base_fgts")
                                        If SQTVB(WI) = 7 Then wTOTAL_VALOR = xRow_TOTAL("valor_fgts")
                                        If SQTVB(WI) = 8 Then wTOTAL_VALOR = xRow_TOTAL("valor01")
                                        If SQTVB(WI) = 9 Then wTOTAL_VALOR = xRow_TOTAL("valor02")
                                        If SQTVB(WI) = 10 Then wTOTAL_VALOR = xRow_TOTAL("valor_base_fgts_acidente")
                                        If SQTVB(WI) = 11 Then wTOTAL_VALOR = xRow_TOTAL("valor_liquido")
                                        If SQTVB(WI) = 20 Then wTOTAL_VALOR = xRow_TOTAL("valor_salario")
                                        If SQTVB(WI) = 21 Then wTOTAL_VALOR = xRow_TOTAL("valor_base_irrf")
                                        '
                                        VAL_V0(WI + (X - KT)) = VAL_V0(WI + (X - KT)) + wTOTAL_VALOR
                                        '
                                        QTD_V1(WI + (X - KT)) = QTD_V1(WI + (X - KT)) + wTOTAL_VALOR
                                        VAL_V1(WI + (X - KT)) = VAL_V1(WI + (X - KT)) + wTOTAL_VALOR
                                        '
                                        WK2 = WK2 + 1
                                        OK = 1
                                    End If
                                Next IX1
                                Call PONTUA(VAL_V0(WI + (X - KT)), 2)
                                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(15 - Len(wwsNew(1))) & wwsNew(1)
                            Else
                                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(15)
                            End If
                        Next WI
                    End If
                    ' An employee with no counted movement or total is removed by stepping back
                    ' both the buffer index and the page line counter, so the next line overwrites
                    ' it.
                    If OK = 0 And uVL <> 6 Then
                        ELmLinhas = ELmLinhas - 1
                        Linha_Atual_Pagina = Linha_Atual_Pagina - 1
                    Else
                        Call Linhas_Entre_Registros(CSAIR)
                        WK0 = WK0 + 1
                    End If
                End If
                ' These markers are updated for every employee row, including rows rejected by the
                ' filters. Group changes are therefore detected against the previous row of
                ' xTabCAD.
                uCC = CStr(xRow_CAD("centrocustow"))
                sFILIAL0 = CStr(xRow_CAD("filialw"))
                uLT = xRow_CAD("localtrabalhow")
                '
            Next wCAD
        End If
        '
        If wsQuebra <> "01" And wsQuebra <> "02" Then
            For WI = 1 To X
                ww1(WI) = QTD_V1(WI)
            Next WI
            Call Imprimir_Relato_nVerbas_SubTotal(K0, X)
        End If
        '
        Call Nova_Linha()
        ' Writes a blank separator line as wide as the text prefix.
        mLinhas(ELmLinhas) = Space(K0)
        '
        If Frm400x.chk419.Checked = True Then
            Linha_Atual_Pagina = 999
            Call Nova_Linha()
        End If
        '
        Call Nova_Linha()
        mLinhas(ELmLinhas) = Space(10) & ">>  Totais Final  <<"
        ' Pads the label to K0, so the final figures line up under the detail columns.
        If K0 - Len(mLinhas(ELmLinhas)) > 0 Then
            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(K0 - Len(mLinhas(ELmLinhas)))
        End If
        ' Leaves room for the 10-character quantity column when it is shown.
        If Frm400x.chk413.Checked = True Then
            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(10)
        End If
        For WI = 1 To X
            Call PONTUA(VAL_V1(WI), 2)
            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(15 - Len(wwsNew(1))) & wwsNew(1)
        Next WI
        '
        If X > 0 Then
            Call Nova_Linha()
            mLinhas(ELmLinhas) = ""
            Call Nova_Linha()
            ' The count shows the positive movement rows. If there were none, it shows the matched
            ' total rows instead.
            If WK1 > 0 Then
                mLinhas(ELmLinhas) = Space(10) & "Qtd de Registros = " & Str(WK1)
            Else
                mLinhas(ELmLinhas) = Space(10) & "Qtd de Registros = " & Str(WK2)
            End If
        End If
        '
        If Frm400x.chk421.Checked = True Then
            Call Gravacao_TuneldoTempo_HOJE("")
        End If
        ' Appends the preferences text, clears the wait message and hands the finished mLinhas
        ' buffer to the print form.
        Call Imprimir_Frm400_Menu_Preferencias()
        Call Frm200_Mensagem2()
        '
        Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
        '
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
        '
    End Sub


End Module
