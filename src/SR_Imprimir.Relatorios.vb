' Builds the payroll module's text and drawn reports: pay slips, the bases line, the schedule
' line, vacation lists, warning letters, salary bands and the report generator. Most routines
' append lines to the shared buffer mLinhas through Nova_Linha, which advances ELmLinhas, and set
' their headings in Cabec1 to Cabec3. They then pass the buffer to Preenche_FrmPrint and show or
' print FrmPRINTx. Lookups go through shared read routines whose output rows and tables are
' module-level, chosen by selectors such as nTabCAD, nTabTOTAL and nTabMOV; callers set a selector
' just before a read and restore it just after. Read failures come back in the shared ERRO flag,
' which the routines clear after checking so the failure does not reach their callers.
Partial Module SR_Imprimir

    ' Pay slips laid out (one per slip, Imprimir_ContraCheque) and pages printed with the 2016
    ' drawn layout (Imprimir_ContraCheque_2016). Both restart at 0 for each company.
    Public Contador_ContraCheque1 As Integer = 0
    Public Contador_ContraCheque2 As Integer = 0

    ' 1 = the payroll summary in its eSocial mode also writes and opens its check file
    ' (Imprimir_Resuminho_eSocial); 0 = the lines are only assembled.
    Public Flag_Resuminho_Imprimir As Short = 0

    ''' <summary>
    ''' Decides, through w1, whether a row of another company found in this company's database
    ''' counts (1) or not (0): it counts when the employee's registration (tabcad) carries that same
    ''' company code. wTabela names the row: "TABMOV" (xRow_MOV), "TABTOTAL" (xRow_TOTAL) or
    ''' "TABTOTAL2" (xRow_TOTAL2).
    ''' </summary>
    Public Sub Empresa_Diferente_TabMOV_TabTOTAL(ByVal wTabela As String)

        ' Pushes this routine's name on the LocalPro stack. The matching pop at the end clamps
        ' ELLocal at 0, so an unbalanced exit cannot drive it negative; every public routine here
        ' follows the same pattern.
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Empresa_Diferente_TabMOV_TabTOTAL"

        Dim wRow As DataRow = Nothing
        ' Keeps the caller's selector, because the single-row read below is made with nTabCAD = 2
        ' and this code then reads its result from xRow_CAD2.
        Dim wnTabCAD As Short = nTabCAD

        ' Starting at 0 means an unknown wTabela, a row that is not loaded, a failed read or a
        ' blank company all answer "does not count".
        w1 = 0
        ' UCase lets callers pass the table name in any letter case.
        Select Case UCase(wTabela)
            Case "TABMOV" : wRow = xRow_MOV
            Case "TABTOTAL" : wRow = xRow_TOTAL
            Case "TABTOTAL2" : wRow = xRow_TOTAL2
        End Select

        If Not wRow Is Nothing Then
            nTabCAD = 2
            Call Leitura_TABCAD_1REG(wRow("registro"))
            nTabCAD = wnTabCAD
            ' A failed registration read sets ERRO to "E" and leaves w1 at 0. Val on both sides
            ' makes company codes such as "0001" and "1" compare equal.
            If ERRO <> "E" Then
                If Not xRow_CAD2.IsNull("empresa") Then
                    If Val(xRow_CAD2("empresa")) = Val(wRow("empresa")) Then w1 = 1
                End If
            End If
            ' ERRO is cleared whatever the read found, so a missing registration is not reported
            ' to the caller as its own failure.
            ERRO = ""
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' wwsNew(1) = the employee's schedule (xRow_Hora) in one line, consecutive days with the same
    ''' times grouped: "Seg a Sex 08:00-12:00 13:00-17:00  Sab 08:00-12:00  Dom FOLGA". A shift
    ''' (ESCALA) schedule gives its name.
    ''' </summary>
    Public Sub Imprimir_Linha_Horario_em_1Linha()

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Linha_Horario_em_1Linha"

        ' Day abbreviations run Monday (0) to Sunday (6), in the same order as the seven day
        ' blocks of the horario field.
        Dim wDias() As String = {"Seg", "Ter", "Qua", "Qui", "Sex", "Sab", "Dom"}
        Dim wDia(6) As String
        Dim wHorario As String
        Dim iD As Integer
        Dim iSx As Integer
        Dim wSlot As String
        Dim wPar As String
        Dim wIni As Integer

        ' The result is cleared first, so a missing schedule row yields an empty line rather than
        ' the text of an earlier call.
        wwsNew(1) = ""
        If xRow_Hora Is Nothing Then GoTo Final_Horario
        ' When the name starts with ESCALA in any letter case, the whole line is that name and no
        ' times are parsed.
        If UCase(Mid(RTrim(xRow_Hora("nome") & ""), 1, 6)) = "ESCALA" Then
            wwsNew(1) = RTrim(xRow_Hora("nome") & "")
            GoTo Final_Horario
        End If

        ' The horario field holds 7 days × 4 slots × 6 characters, read positionally below.
        wHorario = xRow_Hora("horario") & ""
        For iD = 0 To 6
            wDia(iD) = ""
            wPar = ""
            For iSx = 1 To 4
                ' For example, Tuesday (iD = 1), slot 3 starts at (1*4 + 3 - 1)*6 + 1 = 37 and
                ' covers characters 37–42.
                wSlot = RTrim(Mid(wHorario, (iD * 4 + iSx - 1) * 6 + 1, 6))
                ' A FOLGA or COMPE marker in any slot replaces the whole day. Reading stops there,
                ' so pairs already built for that day are discarded.
                If wSlot = "FOLGA" Or wSlot = "COMPE" Then
                    wDia(iD) = IIf(wSlot = "FOLGA", "FOLGA", "COMPENSADO")
                    Exit For
                End If
                ' A four-digit slot such as "0800" becomes "08:00". Any other non-empty text is
                ' kept as typed.
                If Len(wSlot) = 4 And IsNumeric(wSlot) Then wSlot = Mid(wSlot, 1, 2) & ":" & Mid(wSlot, 3, 2)
                If wSlot <> "" Then
                    ' Slots pair in order, 1 with 2 and 3 with 4, giving " 08:00-12:00
                    ' 13:00-17:00". A last slot without a partner is dropped.
                    If wPar = "" Then
                        wPar = wSlot
                    Else
                        wDia(iD) = RTrim(wDia(iD) & " " & wPar & "-" & wSlot)
                        wPar = ""
                    End If
                End If
            Next
            ' A day with no times at all is printed as a day off.
            If wDia(iD) = "" Then wDia(iD) = "FOLGA"
        Next

        ' Second pass: runs of consecutive days with identical text are merged into one "Day a
        ' Day" group.
        iD = 0
        Do While iD <= 6
            wIni = iD
            ' Example: Monday to Friday identical and Saturday different gives wIni = 0 with iD
            ' advancing to 4, which prints "Seg a Sex …". Only adjacent days merge, so equal
            ' Monday and Wednesday around a different Tuesday stay separate.
            Do While iD < 6 AndAlso wDia(iD + 1) = wDia(wIni)
                iD += 1
            Loop
            ' Groups are separated by two spaces; none is added before the first group.
            If wwsNew(1) <> "" Then wwsNew(1) = wwsNew(1) & "  "
            If iD > wIni Then
                ' LTrim removes the leading space left by the first pair's concatenation in the
                ' parsing pass.
                wwsNew(1) = wwsNew(1) & wDias(wIni) & " a " & wDias(iD) & " " & LTrim(wDia(wIni))
            Else
                wwsNew(1) = wwsNew(1) & wDias(wIni) & " " & LTrim(wDia(wIni))
            End If
            iD += 1
        Loop

Final_Horario:
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Lines with the bases of the employee (xRow_CAD, or wRegistro) in the payroll (FolhaUSU, or
    ''' wFolha) from tabtotal: salary, INSS base (up to the ceiling), FGTS base, FGTS of the month,
    ''' IRRF base and IRRF dependents. The monthly payroll ("N") also sums its vacation (but for
    ''' the INSS base, which holds it) and termination rows; the vacation receipt (2-1-5) shows the
    ''' vacation's row alone. wTracos "S" opens with a dashed line, wTitulos "S" writes the titles,
    ''' wMargem is the left margin, wModelo "A" (pay slip) or "G" (payroll sheet), wBorda "S"
    ''' closes each line with "|" at wLargura + 2.
    ''' </summary>
    Public Sub Imprimir_Linha_com_Bases_Totais(ByVal wRegistro As Long, ByVal wFolha As Long, ByVal wTracos As String, ByVal wTitulos As String, ByVal wMargem As Integer, ByVal wModelo As String, ByVal wBorda As String, ByVal wLargura As Integer)

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Linha_com_Bases_Totais"

        ' Keeps the caller's selector; the totals read needs nTabTOTAL = 2 so that its rows land
        ' in xTabTOTAL2, which the loop walks.
        Dim wnTabTOTAL As Short = nTabTOTAL
        Dim iT As Integer
        Dim wSalario As Long = 0
        Dim wBaseINSS As Long = 0
        Dim wBaseFGTS As Long = 0
        Dim wFGTS As Long = 0
        Dim wBaseIRRF As Long = 0
        Dim wDepIRRF As Long = 0
        Dim wTipo As String
        Dim wLinha As String
        Dim wValores(5) As String
        Dim wTitulo() As String = {"Salário Base", "Base INSS", "Base FGTS", "FGTS do Mês", "Base IRRF", "Dedução Dep."}
        Dim wColuna As Integer

        ' Defaults: the employee comes from xRow_CAD and the payroll from FolhaUSU. Without a
        ' current row, a non-positive wRegistro is used as given.
        If wRegistro <= 0 And Not xRow_CAD Is Nothing Then wRegistro = xRow_CAD("registro")
        If wFolha <= 0 Then wFolha = FolhaUSU
        ' Each of the six values is right-aligned in a column 18 wide for the payroll sheet ("G")
        ' and 16 wide otherwise.
        wColuna = IIf(wModelo = "G", 18, 16)

        nTabTOTAL = 2
        Call Leitura_TabTotal(wRegistro, wFolha, FolhaUSU_SEQ, "", "")
        ' The selector is restored at once, before the loop, so nothing the loop calls sees
        ' selector 2.
        nTabTOTAL = wnTabTOTAL
        ' xTabTOTAL2 holds this employee's rows for every payroll type in the chosen payroll and
        ' sequence; the type filter below picks which ones add up.
        For iT = 0 To xTabTOTAL2.Rows.Count - 1
            xRow_TOTAL2 = xTabTOTAL2.Rows(iT)
            wTipo = RTrim(xRow_TOTAL2("folhatipo") & "")
            ' The vacation receipt shows the vacation's bases alone; the pay slip's INSS base
            ' already holds the vacation's.
            If Opcao = "RELATO_CONTRACHEQUE_FERIAS" Then
                If wTipo <> "F" Then Continue For
                wTipo = FolhaUSU_Tipo
            End If
            ' Rows of the open payroll's own type always count. A monthly "N" slip also adds its
            ' "F" and "R" rows; for example, FGTS bases of 300000 on the N row and 100000 on the F
            ' row print as 400000.
            If wTipo = FolhaUSU_Tipo Or (FolhaUSU_Tipo = "N" And (wTipo = "F" Or wTipo = "R")) Then
                ' Salary and dependents are assigned, not summed, and only from rows of the
                ' payroll's own type. If several such rows exist, the last one read wins.
                If wTipo = FolhaUSU_Tipo Then wSalario = Val(xRow_TOTAL2("valor_salario") & "")
                If wTipo <> "F" Then wBaseINSS += Val(xRow_TOTAL2("valor_base_inss1") & "")
                wBaseFGTS += Val(xRow_TOTAL2("valor_base_fgts") & "")
                wFGTS += Val(xRow_TOTAL2("valor_fgts") & "")
                wBaseIRRF += Val(xRow_TOTAL2("valor_base_irrf") & "")
                If wTipo = FolhaUSU_Tipo Then wDepIRRF = Val(xRow_TOTAL2("valor_dep_irrf") & "")
            End If
        Next
        ' Falls back to the registered salary when no row gave one, or when the row's salary was
        ' 0.
        If wSalario = 0 And Not xRow_CAD Is Nothing Then wSalario = Val(xRow_CAD("salariow") & "")
        ' Caps the INSS base only when a ceiling is set. For example, a base of 900000 with a
        ' ceiling of 700000 prints 700000.
        If ValorTetoInss > 0 And wBaseINSS > ValorTetoInss Then wBaseINSS = ValorTetoInss

        ' PONTUA returns its formatted text in wwsNew(1), so each result is copied out before the
        ' next call overwrites it.
        Call PONTUA(wSalario, 2) : wValores(0) = wwsNew(1)
        Call PONTUA(wBaseINSS, 2) : wValores(1) = wwsNew(1)
        Call PONTUA(wBaseFGTS, 2) : wValores(2) = wwsNew(1)
        Call PONTUA(wFGTS, 2) : wValores(3) = wwsNew(1)
        Call PONTUA(wBaseIRRF, 2) : wValores(4) = wwsNew(1)
        Call PONTUA(wDepIRRF, 2) : wValores(5) = wwsNew(1)

        If wTracos = "S" Then
            Call Nova_Linha()
            ' The dashes run from the margin up to wLargura, with at least 10 dashes even for
            ' narrow widths.
            mLinhas(ELmLinhas) = Space(wMargem) & StrDup(Math.Max(10, wLargura - wMargem), "-")
            If wBorda = "S" Then Call Linha_I_noFinal("S", 0, wLargura + 2, "N")
        End If
        If wTitulos = "S" Then
            wLinha = Space(wMargem)
            For iT = 0 To 5
                ' At least one space separates neighbouring texts. A text wider than its column
                ' therefore pushes the following columns right instead of overlapping them.
                wLinha = wLinha & Space(Math.Max(1, wColuna - Len(wTitulo(iT)))) & wTitulo(iT)
            Next
            Call Nova_Linha()
            mLinhas(ELmLinhas) = wLinha
            If wBorda = "S" Then Call Linha_I_noFinal("S", 0, wLargura + 2, "N")
        End If
        wLinha = Space(wMargem)
        For iT = 0 To 5
            wLinha = wLinha & Space(Math.Max(1, wColuna - Len(wValores(iT)))) & wValores(iT)
        Next
        Call Nova_Linha()
        mLinhas(ELmLinhas) = wLinha
        If wBorda = "S" Then Call Linha_I_noFinal("S", 0, wLargura + 2, "N")
        ' Bordered output closes the box with Linha_Tracos_II_126 under the values line.
        If wBorda = "S" Then
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos_II_126
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Group heading of the listings by cost centre (wCC), work place (wLT), branch (wFilial) or
    ''' service taker (wTomador): the first one given, with its code and name. wPularPagina "S"
    ''' starts the group on a new page unless p1 is 7788 (heading inside the same page);
    ''' wTracos "S" adds a dashed line under it.
    ''' </summary>
    Public Sub Imprimir_Linha_com_CC_LT(ByVal wCC As String, ByVal wLT As Object, ByVal wFilial As String, ByVal wTomador As String, ByVal wPularPagina As String, ByVal wTracos As String)

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Linha_com_CC_LT"

        Dim wTexto As String = ""

        ' Priority is cost centre, then work place, then branch, then service taker. Blank and "0"
        ' both mean "not given".
        If RTrim(wCC) <> "" And RTrim(wCC) <> "0" Then
            wTexto = "Centro de Custo: " & RTrim(wCC) & " - " & Relatorio_Nome_CC(wCC)
        ElseIf Val(wLT) > 0 Then
            ' The work place code is zero-padded to six digits, so 12 prints as "000012".
            wTexto = "Local de Trabalho: " & Format(Val(wLT), "000000") & " - " & Relatorio_Nome_LT(Val(wLT))
        ElseIf RTrim(wFilial) <> "" And RTrim(wFilial) <> "0" Then
            wTexto = "Filial: " & RTrim(wFilial) & " - " & Relatorio_Nome_Filial(wFilial)
        ElseIf RTrim(wTomador) <> "" And RTrim(wTomador) <> "0" Then
            wTexto = "Tomador: " & RTrim(wTomador)
        End If

        ' When no group value is given, nothing is written: no heading and no page break.
        If wTexto <> "" Then
            ' Linha_Atual_Pagina = 999 is how this routine asks for the new page. It is skipped
            ' while the buffer is still empty, so a report does not open with a break, and skipped
            ' when p1 is 7788.
            If wPularPagina = "S" And p1 <> 7788 And ELmLinhas > 0 Then Linha_Atual_Pagina = 999
            Call Nova_Linha()
            mLinhas(ELmLinhas) = wTexto
            If wTracos = "S" Then
                Call Nova_Linha()
                ' The underline has the same length as the heading text.
                mLinhas(ELmLinhas) = StrDup(Len(wTexto), "-")
            End If
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Pay slips in the 2016 drawn layout (Imprimir_ContraCheque2016_Desenho) of the employees of
    ''' the chosen payroll (lbl405b) with a calculation: one page per employee, or two employees per
    ''' page when chk407 is on without chk408. Each page goes to the printer (PrintDoc1).
    ''' </summary>
    Public Sub Imprimir_ContraCheque_2016()

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_ContraCheque_2016"

        Dim wTabCAD As DataTable
        Dim iC As Integer
        Dim iSx As Integer
        Dim wSelecionado As Boolean
        ' Two slips share a sheet only when chk407 is on and chk408 is off.
        Dim wDuas As Boolean = Frm400x.chk407.Checked And Not Frm400x.chk408.Checked
        Dim wnTabTOTAL As Short = nTabTOTAL

        ' Turns the in-progress notice on; it is turned off after the loop.
        Call EvitaDUP_Aviso_em_Processamento(1, "Emissão dos Contra Cheques")
        ' The item matrix is loaded only when its first entry is blank, so repeated runs reuse it.
        If RTrim(mVerbas(1)) = "" Then Call Preenche_Matriz_TabVERBA()
        Call Localiza_FolhaCALC(RTrim(Frm400x.lbl405b.Text))
        wwsNew(103) = "RECIBO DE PAGAMENTO DE SALÁRIO - " & RTrim(Frm400x.lbl405b.Text)
        ' Without a payroll label, the title shows MM/AAAA, taken from characters 5–6 and 1–4 of
        ' the AAAAMMDD start date.
        If RTrim(Frm400x.lbl405b.Text) = "" Then wwsNew(103) = "RECIBO DE PAGAMENTO DE SALÁRIO - " & Mid(FolhaCALC_DataI, 5, 2) & "/" & Mid(FolhaCALC_DataI, 1, 4)

        ' Employees on vacation and on leave in the payroll, kept for the slips.
        Acesso_TabCAD = 0
        Call Verifica_AFASTAMENTO(FolhaCALC_DataI, FolhaCALC_DataF, "II")
        ww1(137) = ELselREG_AFASTA
        Call Verifica_FERIAS(FolhaCALC_DataI, FolhaCALC_DataF, "II")
        ww1(138) = ELselREG_FERIAS

        Call SQLTexto_Frm400_TabCAD()
        nTabCAD = 0
        Call Leitura_TABCAD()
        wTabCAD = xTabCAD

        ' The slip messages (TABREG 11) that each drawing reads, as the classic slip reads them.
        nTabREG = 2
        ' The slip messages are read with nTabREG = 2, and the selector is then set to 0 rather
        ' than restored to its previous value.
        Call Leitura_TabREG(0, 11, 1, "", "", "", "", "", "", "", "", "", "acesso")
        nTabREG = 0

        ' ww1(90) is the slot on the current sheet: 1 means the next slip goes first, 2 means it
        ' goes second.
        ww1(90) = 1
        ' Clears the drawing counters for the first page; each printed page clears them again.
        Print_RET = 0 : Print_TXT = 0 : Print_LINE = 0
        Call Pbar1_Prepara(wTabCAD.Rows.Count)
        For iC = 0 To wTabCAD.Rows.Count - 1
            Call Pbar1_Rotina()
            xRow_CAD = wTabCAD.Rows(iC)
            Acesso_TabCAD = xRow_CAD("registro")

            ' With no selection list (ELselREG = 0) every employee is taken; otherwise only
            ' registrations found in mselREG(1..ELselREG).
            wSelecionado = True
            If ELselREG > 0 Then
                wSelecionado = False
                For iSx = 1 To ELselREG
                    If mselREG(iSx) = Acesso_TabCAD Then wSelecionado = True : Exit For
                Next
            End If
            If wSelecionado Then
                nTabTOTAL = 2
                Call Leitura_TabTotal(Acesso_TabCAD, FolhaCALC, FolhaUSU_SEQ, "", "")
                nTabTOTAL = wnTabTOTAL
                ' An employee with no totals row in this payroll gets no slip, and
                ' Contador_ContraCheque1 does not count them.
                wSelecionado = xTabTOTAL2.Rows.Count > 0
            End If

            If wSelecionado Then
                ' The text buffer is emptied before each drawing.
                ELmLinhas = 0
                Call Imprimir_ContraCheque2016_Desenho()
                Contador_ContraCheque1 += 1
                ' With two per sheet and three employees: the first sets slot 2, the second prints
                ' the sheet and resets to slot 1, and the third sets slot 2 and is printed by the
                ' line after the loop.
                If Not wDuas Or ww1(90) = 2 Then
                    Call Imprimir_ContraCheque_2016_Pagina()
                    ww1(90) = 1
                Else
                    ww1(90) = 2
                End If
            End If
        Next
        ' A sheet with only its first slip drawn is printed too.
        If wDuas And ww1(90) = 2 Then Call Imprimir_ContraCheque_2016_Pagina()

        Call EvitaDUP_Aviso_em_Processamento(0, "")
        ' Returns FolhaCALC to the open payroll once the run that located FolhaCALC from lbl405b
        ' is finished.
        FolhaCALC = FolhaUSU
        FrmPRINTx.Text = "Lannelor - Emissão dos ContraCheques"

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ' Prints the page drawn so far (rectangles, lines and texts of the 2016 slip) and starts a
    ' new one.
    Private Sub Imprimir_ContraCheque_2016_Pagina()
        ELmLinhas = 0
        ' The page is handed to the print window and sent to PrintDoc1 with the window hidden, so
        ' no preview appears per page.
        Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
        FrmPRINTx.Visible = False
        FrmPRINTx.PrintDoc1.Print()
        Contador_ContraCheque2 += 1
        ' Resets the rectangle, text and line counters so the next page is drawn from empty.
        Print_RET = 0 : Print_TXT = 0 : Print_LINE = 0
    End Sub

    ''' <summary>
    ''' The calculation memory saved for the employee (xRow_CAD) in the open payroll under menu
    ''' wMenu (5-2 payroll, 2-1-4 registration sheet, 2-3-3 termination), in mLinhas and on the
    ''' print window. Without a saved memory ERRO = "E".
    ''' </summary>
    Public Sub Imprimir_Relato_Memoria_Calculo(ByVal wMenu As String)

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Relato_Memoria_Calculo"

        ' Uses Acesso_TabCAD when there is no current employee row; otherwise the row's
        ' registration wins.
        Dim wRegistro As Long = Acesso_TabCAD

        ERRO = ""
        If Not xRow_CAD Is Nothing Then wRegistro = xRow_CAD("registro")
        ELmLinhas = 0
        Cabec0 = 0
        ' ZeroAntes leaves the registration padded to six digits in CampoZero, so 123 becomes
        ' "000123".
        Call ZeroAntes(wRegistro, 6)
        Cabec1 = "MEMÓRIA DE CÁLCULO (" & wMenu & "):  " & CampoZero
        If Not xRow_CAD Is Nothing Then Cabec1 = Cabec1 & " - " & RTrim(xRow_CAD("nome"))
        ' Cabec2 and Cabec3 get "*", as in the other reports here that use a single heading line.
        Cabec2 = "*"
        Cabec3 = "*"

        Call Leitura_TabMemo(wRegistro, FolhaUSU, wMenu)
        ' With no saved memory, ERRO = "E" is left for the caller, a message is shown and the
        ' print window is not opened.
        If xTabMemo.Rows.Count = 0 Then
            ERRO = "E"
            MSGBOX_ROTINA("1001", "de Memória de Cálculo deste Funcionário nesta Folha (Menu " & wMenu & ")")
        Else
            Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
            FrmPRINTx.Text = "Lannelor - Memória de Cálculo"
            FrmPRINTx.Show()
            FrmPRINTx.Focus()
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' List of the employees on vacation in the period of Frm400 line 30 (or the open payroll):
    ''' vacation days, acquisition period and CPF or function (chk409). chk406 on lists vacations
    ''' that begin or end in the period, off only those that begin in it.
    ''' </summary>
    Public Sub Imprimir_Relato_Ferias()

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Relato_Ferias"

        ' Defaults to the open payroll's period.
        Dim wIni As String = FolhaUSU_DataI
        Dim wFim As String = FolhaUSU_DataF
        Dim iFx As Integer
        Dim wQtd As Integer = 0
        Dim wLinha As String
        Dim wExtra As String
        Dim wnTabCAD As Short = nTabCAD
        Dim mDatas() As String
        Dim nFerias As Integer

        Call EvitaDUP_Frm400_Linha30()
        If Val(wwsNew(1)) > 0 And Val(wwsNew(2)) > 0 Then wIni = wwsNew(1) : wFim = wwsNew(2)

        Call BarraData(wIni, "I") : wwsNew(11) = wd
        Call BarraData(wFim, "I") : wwsNew(12) = wd
        Cabec1 = "RELAÇÃO DOS FUNCIONÁRIOS EM FÉRIAS:  " & wwsNew(11) & " a " & wwsNew(12)
        Cabec2 = "Registro Nome" & Space(33) & "Gozo das Férias            Dias  Período Aquisitivo       " & IIf(Frm400x.chk409.Checked, "CPF", "Função")
        Cabec3 = "*"
        ' Cabec0 is reset only when the buffer is empty, so a list appended after another report
        ' keeps its page state.
        If ELmLinhas = 0 Then Cabec0 = 0

        Acesso_TabCAD = 0
        Call Verifica_FERIAS(wIni, wFim, "II")
        nFerias = ELFerias
        ' The vacation entries are copied to a local array before the loop. Each entry holds start
        ' (1–8), end (9–16), acquisition start (17–24) and end (25–32) as AAAAMMDD, then the
        ' registration from character 33.
        ReDim mDatas(nFerias)
        For iFx = 1 To nFerias
            mDatas(iFx) = mFeriasDatas(iFx)
        Next

        For iFx = 1 To nFerias
            ' With chk406 on, every entry Verifica_FERIAS returned is listed. Otherwise only
            ' entries whose start lies between wIni and wFim, which compare correctly as AAAAMMDD
            ' text.
            If Frm400x.chk406.Checked Or (Mid(mDatas(iFx), 1, 8) >= wIni And Mid(mDatas(iFx), 1, 8) <= wFim) Then
                nTabCAD = 2
                Call Leitura_TABCAD_1REG(Val(Mid(mDatas(iFx), 33, 12)))
                nTabCAD = wnTabCAD
                If ERRO <> "E" Then
                    wQtd += 1
                    Call ZeroAntes(xRow_CAD2("registro"), 6)
                    wLinha = CampoZero & "   " & Mid(RTrim(xRow_CAD2("nome")) & Space(36), 1, 36)
                    Call BarraData(Mid(mDatas(iFx), 1, 8), "I") : wLinha = wLinha & "  " & wd
                    Call BarraData(Mid(mDatas(iFx), 9, 8), "I") : wLinha = wLinha & " a " & wd
                    ' The end date's Julian number is kept as text; Str adds a leading space,
                    ' which Val removes again below.
                    Call Data_Juliana(Mid(mDatas(iFx), 9, 8), "I") : wExtra = Str(ww1(0))
                    Call Data_Juliana(Mid(mDatas(iFx), 1, 8), "I")
                    ' Days = Julian(end) − Julian(start) + 1. For example, 129 − 100 + 1 = 30,
                    ' right-aligned in six columns.
                    wLinha = wLinha & Space(6 - Len(CStr(Val(wExtra) - ww1(0) + 1))) & CStr(Val(wExtra) - ww1(0) + 1)
                    ' The acquisition period appears only when stored. Otherwise 25 spaces,
                    ' matching "  dd/mm/aaaa a dd/mm/aaaa", keep the last column aligned.
                    If Val(Mid(mDatas(iFx), 17, 8)) > 0 Then
                        Call BarraData(Mid(mDatas(iFx), 17, 8), "I") : wLinha = wLinha & "  " & wd
                        Call BarraData(Mid(mDatas(iFx), 25, 8), "I") : wLinha = wLinha & " a " & wd
                    Else
                        wLinha = wLinha & Space(25)
                    End If
                    If Frm400x.chk409.Checked Then
                        wExtra = RTrim(xRow_CAD2("cpf") & "")
                    Else
                        Call Leitura_TabFuncao(Val(xRow_CAD2("funcaow") & ""))
                        wExtra = ""
                        ' A function code with no match leaves the column empty.
                        If Not xtabFuncao Is Nothing AndAlso xtabFuncao.Rows.Count > 0 Then wExtra = RTrim(xtabFuncao.Rows(0)("nome") & "")
                    End If
                    Call Nova_Linha()
                    mLinhas(ELmLinhas) = wLinha & "  " & wExtra
                End If
                ' Clearing ERRO makes a missing registration skip only its own line.
                ERRO = ""
            End If
        Next

        Call Nova_Linha()
        mLinhas(ELmLinhas) = ""
        Call Nova_Linha()
        mLinhas(ELmLinhas) = "Quantidade de Férias:" & Str(wQtd)

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' List of the vacation periods due and not taken at the end of the open payroll (or the
    ''' MM/AAAA of lbl409b): for each active employee (of the cost centres chosen, when chk406),
    ''' every complete acquisition period beyond the vacations registered, with the end of its
    ''' granting period; "DOBRA" when that end has passed.
    ''' </summary>
    Public Sub Imprimir_Relato_Ferias_Vencidas()

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Relato_Ferias_Vencidas"

        Dim wRef As String = FolhaUSU_DataF
        Dim wTabCAD As DataTable
        Dim iC As Integer
        Dim iP As Integer
        Dim iSx As Integer
        Dim wAnos As Integer
        Dim wVencidas As Integer
        Dim wAdm As String
        Dim wIniPA As String
        Dim wFimPA As String
        Dim wLimite As String
        Dim wQtd As Integer = 0
        Dim wOK As Boolean

        Call Texto_NumeroTotal(Frm400x.lbl409b.Text)
        If Len(CampoNumero) = 6 Then
            ' "MMAAAA" in lbl409b sets the reference to the last day of that month. The month is
            ' clamped to 1–12, so "00" is read as January.
            wRef = Mid(CampoNumero, 3, 4) & Mid(CampoNumero, 1, 2) & Format(DateTime.DaysInMonth(Val(Mid(CampoNumero, 3, 4)), Math.Max(1, Math.Min(12, Val(Mid(CampoNumero, 1, 2))))), "00")
        End If

        Call BarraData(wRef, "I")
        Cabec1 = "RELAÇÃO DOS FUNCIONÁRIOS COM FÉRIAS VENCIDAS EM " & wd
        Cabec2 = "Registro Nome" & Space(33) & "Admissão    Período Aquisitivo        Limite p/Gozo"
        Cabec3 = "*"
        If ELmLinhas = 0 Then Cabec0 = 0

        SQLTEXTO = "SELECT * FROM tabcad ORDER BY centrocustow, nome"
        nTabCAD = 0
        Call Leitura_TABCAD()
        wTabCAD = xTabCAD
        For iC = 0 To wTabCAD.Rows.Count - 1
            xRow_CAD = wTabCAD.Rows(iC)
            ' Dismissed employees ("D") are left out.
            wOK = RTrim(xRow_CAD("situacao") & "") <> "D"
            If wOK And Frm400x.chk406.Checked And ELselCC > 0 Then
                wOK = False
                For iSx = 1 To ELselCC
                    ' The chosen cost centres are compared by their first 16 characters against
                    ' the employee's centrocustow.
                    If RTrim(Mid(mselCC(iSx), 1, 16)) = RTrim(xRow_CAD("centrocustow") & "") Then wOK = True : Exit For
                Next
            End If
            wAdm = RTrim(xRow_CAD("dataadmissao") & "")
            ' Employees without an admission date, or admitted after the reference, are skipped.
            If wOK And Val(wAdm) > 0 And wAdm <= wRef Then
                Acesso_TabCAD = xRow_CAD("registro")
                ' wwsNew(1) comes back as the number of whole years between admission and the
                ' reference.
                Call Data_Qtd_AnoMes_Entre_2Datas(wAdm, wRef, "II", "S")
                wAnos = Val(wwsNew(1))
                ' Counts all vacations ever registered for the employee in Acesso_TabCAD, set just
                ' above.
                Call Verifica_FERIAS("19000101", "99991231", "II")
                ' Each registered vacation uses up one earliest period. For example, 5 years and 3
                ' vacations give 2 periods due, iP = 4 and 5. A zero or negative count lists
                ' nothing.
                wVencidas = wAnos - ELFerias
                For iP = wAnos - wVencidas + 1 To wAnos
                    ' Period iP runs from admission + (iP − 1)×12 months to the day before
                    ' admission + iP×12 months.
                    Call Data_Xmeses_Data(wAdm, (iP - 1) * 12, "I") : wIniPA = wd
                    Call Data_Xmeses_Data(wAdm, iP * 12, "I")
                    Call Data_Xdias_Data(wd, -1, "I") : wFimPA = wd
                    ' The granting limit is 12 months after the period's end.
                    Call Data_Xmeses_Data(wFimPA, 12, "I") : wLimite = wd
                    wQtd += 1
                    Call ZeroAntes(xRow_CAD("registro"), 6)
                    wwsNew(11) = CampoZero & "   " & Mid(RTrim(xRow_CAD("nome")) & Space(36), 1, 36)
                    Call BarraData(wAdm, "I") : wwsNew(11) = wwsNew(11) & "  " & wd
                    Call BarraData(wIniPA, "I") : wwsNew(11) = wwsNew(11) & "  " & wd
                    Call BarraData(wFimPA, "I") : wwsNew(11) = wwsNew(11) & " a " & wd
                    Call BarraData(wLimite, "I") : wwsNew(11) = wwsNew(11) & "   " & wd
                    ' AAAAMMDD text compares chronologically, so a limit before the reference is
                    ' marked DOBRA.
                    If wLimite < wRef Then wwsNew(11) = wwsNew(11) & "  DOBRA"
                    Call Nova_Linha()
                    mLinhas(ELmLinhas) = wwsNew(11)
                Next
            End If
        Next

        Call Nova_Linha()
        mLinhas(ELmLinhas) = ""
        Call Nova_Linha()
        mLinhas(ELmLinhas) = "Quantidade de Períodos Vencidos:" & Str(wQtd)

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Letter of disciplinary warning for each warning saved (tabreg 22/1) on date wData
    ''' (dd/mm/aaaa) with the text wTexto (only the warning wAcesso when given), one per page, with
    ''' the signatures; shown on the print window.
    ''' </summary>
    Public Sub Imprimir_Advertencia(ByVal wData As String, ByVal wTexto As String, Optional ByVal wAcesso As Long = 0)

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Advertencia"

        Dim wDataI As String
        Dim wTabREG As DataTable
        Dim iR As Integer
        Dim wnTabCAD As Short = nTabCAD
        Dim wQtd As Integer = 0
        Dim wResto As String
        Dim wPos As Integer

        Call Texto_NumeroTotal(wData)
        ' "dd/mm/aaaa" becomes the digits ddmmaaaa in CampoNumero, which are rearranged into
        ' AAAAMMDD for the query.
        wDataI = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
        Cabec0 = 999
        ELmLinhas = 0

        ' Reads the warnings of type 22/1 saved on that single day, ordered by registration.
        Call Leitura_TabREG(0, "22", "1", wDataI, wDataI, "", "", "", "", "", "", "", "registro")
        wTabREG = xTabREG
        For iR = 0 To wTabREG.Rows.Count - 1
            xRow_REG = wTabREG.Rows(iR)
            ' The text must match exactly after trimming trailing spaces. wAcesso = 0 takes every
            ' warning with that text.
            If RTrim(xRow_REG("comentario") & "") = RTrim(wTexto) And (wAcesso = 0 Or xRow_REG("acesso") = wAcesso) Then
                nTabCAD = 2
                Call Leitura_TABCAD_1REG(xRow_REG("registro"))
                nTabCAD = wnTabCAD
                If ERRO <> "E" Then
                    wQtd += 1
                    If wQtd > 1 Then
                        ' From the second letter on, this marker line is written before the
                        ' letter, which is how letters are kept apart one per page.
                        ELmLinhas += 1 : mLinhas(ELmLinhas) = Space(120) & ". ."
                    End If
                    ' Lines are appended directly to mLinhas rather than through Nova_Linha.
                    ELmLinhas += 1 : mLinhas(ELmLinhas) = RTrim(xRow_EMP("razaosocial"))
                    ELmLinhas += 1 : mLinhas(ELmLinhas) = ""
                    ELmLinhas += 1 : mLinhas(ELmLinhas) = Space(40) & "ADVERTÊNCIA DISCIPLINAR"
                    ELmLinhas += 1 : mLinhas(ELmLinhas) = ""
                    Call ZeroAntes(xRow_CAD2("registro"), 6)
                    ELmLinhas += 1 : mLinhas(ELmLinhas) = "Ao(À) Sr(a). " & RTrim(xRow_CAD2("nome")) & "   Registro: " & CampoZero
                    ELmLinhas += 1 : mLinhas(ELmLinhas) = ""
                    ELmLinhas += 1 : mLinhas(ELmLinhas) = "Pela presente fica V.Sa. advertido(a) pelo motivo abaixo:"
                    ELmLinhas += 1 : mLinhas(ELmLinhas) = ""
                    wResto = RTrim(wTexto)
                    ' Word wraps at 100 characters by breaking at the last space within them, or
                    ' cutting hard at 100 if there is none. For example, 150 characters with a
                    ' space at 95 print as 95 and then 55.
                    Do While Len(wResto) > 0
                        wPos = Len(wResto)
                        If wPos > 100 Then
                            wPos = InStrRev(Mid(wResto, 1, 100), " ")
                            If wPos < 1 Then wPos = 100
                        End If
                        ELmLinhas += 1 : mLinhas(ELmLinhas) = "    " & RTrim(Mid(wResto, 1, wPos))
                        wResto = LTrim(Mid(wResto, wPos + 1))
                    Loop
                    ELmLinhas += 1 : mLinhas(ELmLinhas) = ""
                    ELmLinhas += 1 : mLinhas(ELmLinhas) = "A repetição poderá acarretar a aplicação de penalidades mais severas, previstas na legislação."
                    ELmLinhas += 1 : mLinhas(ELmLinhas) = ""
                    ELmLinhas += 1 : mLinhas(ELmLinhas) = Imprimir_Cidade_Empresa() & ", " & wData
                    ELmLinhas += 1 : mLinhas(ELmLinhas) = ""
                    ELmLinhas += 1 : mLinhas(ELmLinhas) = ""
                    ELmLinhas += 1 : mLinhas(ELmLinhas) = "_____________________________________" & Space(15) & "_____________________________________"
                    ELmLinhas += 1 : mLinhas(ELmLinhas) = "             EMPREGADOR" & Space(38) & "CIENTE DO EMPREGADO"
                End If
                ERRO = ""
            End If
        Next

        ' When no letter was built, a message is shown and the print window is not opened.
        If wQtd = 0 Then
            MSGBOX_ROTINA("1001", "de Advertência gravada em " & wData)
        Else
            Cabec1 = "ADVERTÊNCIA DISCIPLINAR"
            Cabec2 = "*"
            Cabec3 = "*"
            Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
            FrmPRINTx.Text = "Lannelor - Advertência"
            FrmPRINTx.Show()
            FrmPRINTx.Focus()
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' List of the salary bands (tabreg 4/1: code in campotxt16, name in campotxt24, value in
    ''' ref1, deactivated when data1f is filled or motivo is 1) with the number of employees in each.
    ''' </summary>
    Public Sub Imprimir_FaixaSalarial()

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_FaixaSalarial"

        Dim wTabREG As DataTable
        Dim iR As Integer
        Dim iC As Integer
        Dim wQtd As Integer
        Dim wLinha As String

        ELmLinhas = 0
        Cabec0 = 0
        Cabec1 = "FAIXAS SALARIAIS"
        Cabec2 = "Código    Nome" & Space(36) & "          Valor   Funcionários  Situação"
        Cabec3 = "*"

        ' All employees are read once, and each band's count is then made in memory.
        SQLTEXTO = "SELECT * FROM tabcad"
        nTabCAD = 0
        Call Leitura_TABCAD()
        Call Leitura_TabREG("0", "4", "1", "", "", "", "", "", "", "", "", "", "campotxt16")
        wTabREG = xTabREG
        For iR = 0 To wTabREG.Rows.Count - 1
            xRow_REG = wTabREG.Rows(iR)
            wQtd = 0
            For iC = 0 To xTabCAD.Rows.Count - 1
                ' Counts employees who are not dismissed and whose faixasalw equals the band code,
                ' both right-trimmed.
                If RTrim(xTabCAD.Rows(iC)("situacao") & "") <> "D" And RTrim(xTabCAD.Rows(iC)("faixasalw") & "") = RTrim(xRow_REG("campotxt16") & "") Then wQtd += 1
            Next
            Call PONTUA(Val(xRow_REG("ref1") & ""), 2)
            wLinha = Mid(RTrim(xRow_REG("campotxt16") & "") & Space(10), 1, 10) & Mid(RTrim(xRow_REG("campotxt24") & "") & Space(40), 1, 40)
            ' Value and count are right-aligned in 15 columns each; Str's leading space is part of
            ' the count's width.
            wLinha = wLinha & Space(15 - Len(wwsNew(1))) & wwsNew(1) & Space(15 - Len(Str(wQtd))) & Str(wQtd)
            ' A deactivation date takes precedence over motivo = 1.
            If Val(xRow_REG("data1f") & "") > 0 Then
                Call BarraData(xRow_REG("data1f"), "I")
                wLinha = wLinha & "  Desativada em " & wd
            ElseIf Val(xRow_REG("motivo") & "") = 1 Then
                ' Deactivated by 1-7-F-3 (Gravacao_TabREG_FaixaSal_Ativa_Desativa).
                wLinha = wLinha & "  Desativada"
            Else
                wLinha = wLinha & "  Ativa"
            End If
            Call Nova_Linha()
            mLinhas(ELmLinhas) = wLinha
        Next
        ' An empty band table still produces a report, with this single message line.
        If wTabREG.Rows.Count = 0 Then
            Call Nova_Linha()
            mLinhas(ELmLinhas) = "NENHUMA FAIXA SALARIAL CADASTRADA"
        End If

        Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
        FrmPRINTx.Text = "Lannelor - Faixas Salariais"
        FrmPRINTx.Show()
        FrmPRINTx.Focus()

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' The report of the report generator (FrmGeraR): one line per employee with the columns of
    ''' ListCampos (registration columns, "Verba Valor"/"Verba Qtd" of the open payroll, fixed
    ''' values) in the widths of ListEspaco, filtered by ListFiltros ("COLUNA = valor"), under the
    ''' heading txtCabecalho. From FrmTexto (GERADOR_ARQUIVO_TEXTO) the lines also go to the file
    ''' typed there.
    ''' </summary>
    Public Sub Imprimir_Gerador_Relatorio()

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Gerador_Relatorio"

        Dim wTabCAD As DataTable
        Dim iC As Integer
        Dim iK As Integer
        Dim iFx As Integer
        Dim wCampo As String
        Dim wLargura As Integer
        Dim wValor As String
        Dim wLinha As String
        Dim wTitulos As String = ""
        ' Spacing between columns is at least 1, even when the box is blank or zero.
        Dim wEntre As Integer = Math.Max(1, Val(FrmGeraRx.txtEspacoEntre.Text))
        Dim wOK As Boolean
        Dim wFiltro As String
        Dim wQtd As Integer = 0
        Dim wArquivo As String = ""
        Dim wSeparador As String = ""
        Dim wNomes As New List(Of String), wColunas As New List(Of String)

        ' File mode starts the buffer from empty. The separator follows the checked boxes, the
        ' later one winning (chkTXT4 over chkTXT3 over chkTXT2); with none checked, lines stay
        ' fixed width.
        If Opcao1(ELop) = "GERADOR_ARQUIVO_TEXTO" Then
            wArquivo = RTrim(FrmTextox.txtTexto.Text)
            If FrmGeraRx.chkTXT2.Checked Then wSeparador = " "
            If FrmGeraRx.chkTXT3.Checked Then wSeparador = ","
            If FrmGeraRx.chkTXT4.Checked Then wSeparador = ";"
            ELmLinhas = 0
            Cabec0 = 999
        Else
            If ELmLinhas = 0 Then Cabec0 = 0
        End If

        For iK = 0 To FrmGeraRx.ListCampos.Items.Count - 1
            wCampo = RTrim(CStr(FrmGeraRx.ListCampos.Items(iK)))
            wLargura = Gerador_Largura(iK)
            ' "Verba Valor: 123" becomes the title "123".
            If Mid(wCampo, 1, 12) = "Verba Valor:" Or Mid(wCampo, 1, 12) = "Verba Qtd  :" Then wCampo = Trim(Mid(wCampo, 13))
            ' "Valor Fixo : NAME = X" becomes the title "NAME", the text before "=".
            If Mid(wCampo, 1, 12) = "Valor Fixo :" Or Mid(wCampo, 1, 12) = "Coluna Fixa:" Then wCampo = Trim(Mid(wCampo, 13, InStr(wCampo, "=") - 13))
            wTitulos = wTitulos & Mid(wCampo & Space(wLargura), 1, wLargura) & Space(wEntre)
            wNomes.Add(wCampo)
        Next
        Cabec1 = RTrim(FrmGeraRx.txtCabecalho.Text)
        If FrmGeraRx.chkCabecMesAno.Checked Then Cabec1 = Cabec1 & "   " & Mid(FolhaUSU_DataI, 5, 2) & "/" & Mid(FolhaUSU_DataI, 1, 4)
        ' The column titles are the heading, except in file mode without chkCabec.
        Cabec2 = IIf(FrmGeraRx.chkCabec.Checked Or Opcao1(ELop) <> "GERADOR_ARQUIVO_TEXTO", wTitulos, "*")
        Cabec3 = "*"

        SQLTEXTO = "SELECT * FROM tabcad ORDER BY "
        ' The sort follows the first two characters of lblCla2; codes not listed sort by
        ' registration.
        Select Case Mid(FrmGeraRx.lblCla2.Text, 1, 2)
            Case "01" : SQLTEXTO = SQLTEXTO & "nome, registro"
            Case "03", "04" : SQLTEXTO = SQLTEXTO & "centrocustow, nome"
            Case "05", "06" : SQLTEXTO = SQLTEXTO & "localtrabalhow, nome"
            Case "07", "08" : SQLTEXTO = SQLTEXTO & "filialw, nome"
            Case "21", "22" : SQLTEXTO = SQLTEXTO & "funcaow, nome"
            Case Else : SQLTEXTO = SQLTEXTO & "registro"
        End Select
        nTabCAD = 0
        Call Leitura_TABCAD()
        wTabCAD = xTabCAD
        If Opcao1(ELop) = "GERADOR_ARQUIVO_TEXTO" And FrmGeraRx.chkCabec.Checked Then
            ' In file mode the header row is written straight into the buffer, joined with the
            ' separator when one is set.
            ELmLinhas += 1 : mLinhas(ELmLinhas) = Gerador_Linha_Arquivo(wTitulos, wNomes, wSeparador)
        End If

        For iC = 0 To wTabCAD.Rows.Count - 1
            xRow_CAD = wTabCAD.Rows(iC)
            Acesso_TabCAD = xRow_CAD("registro")
            wOK = True
            For iFx = 0 To FrmGeraRx.ListFiltros.Items.Count - 1
                wFiltro = CStr(FrmGeraRx.ListFiltros.Items(iFx))
                If InStr(wFiltro, "=") > 0 Then
                    ' The filter's column name is lowercased and must exist in tabcad; unknown
                    ' columns and lines without "=" are ignored. Every filter must match for the
                    ' employee to be listed.
                    wCampo = LCase(Trim(Mid(wFiltro, 1, InStr(wFiltro, "=") - 1)))
                    If wTabCAD.Columns.Contains(wCampo) Then
                        If RTrim(xRow_CAD(wCampo) & "") <> Trim(Mid(wFiltro, InStr(wFiltro, "=") + 1)) Then wOK = False
                    End If
                End If
            Next
            If wOK Then
                wLinha = "" : wColunas.Clear()
                For iK = 0 To FrmGeraRx.ListCampos.Items.Count - 1
                    wValor = Gerador_Valor(CStr(FrmGeraRx.ListCampos.Items(iK)), wTabCAD)
                    wColunas.Add(wValor)
                    wLargura = Gerador_Largura(iK)
                    ' Numbers with a decimal comma, such as "1.234,56" in width 10, are
                    ' right-aligned (two spaces, then the value). Other values are left-aligned
                    ' and padded; both are cut to the width.
                    If IsNumeric(Replace(Replace(wValor, ".", ""), ",", "")) And InStr(wValor, ",") > 0 Then
                        wLinha = wLinha & Space(Math.Max(0, wLargura - Len(wValor))) & Mid(wValor, 1, wLargura) & Space(wEntre)
                    Else
                        wLinha = wLinha & Mid(wValor & Space(wLargura), 1, wLargura) & Space(wEntre)
                    End If
                Next
                wQtd += 1
                If Opcao1(ELop) = "GERADOR_ARQUIVO_TEXTO" Then
                    ' File lines bypass Nova_Linha, so they carry no page headings.
                    ELmLinhas += 1 : mLinhas(ELmLinhas) = Gerador_Linha_Arquivo(wLinha, wColunas, wSeparador)
                Else
                    Call Nova_Linha()
                    mLinhas(ELmLinhas) = RTrim(wLinha)
                    If FrmGeraRx.chkLinhaTracos.Checked Then
                        Call Nova_Linha()
                        mLinhas(ELmLinhas) = StrDup(Math.Max(10, Len(RTrim(wLinha))), "-")
                    End If
                    If FrmGeraRx.chkLinhaBranco.Checked Then
                        Call Nova_Linha()
                        mLinhas(ELmLinhas) = ""
                    End If
                End If
            End If
        Next

        If Opcao1(ELop) = "GERADOR_ARQUIVO_TEXTO" Then
            If wArquivo <> "" Then
                Dim wEscritor As New System.IO.StreamWriter(wArquivo, False, System.Text.Encoding.Default)
                For iC = 1 To ELmLinhas
                    wEscritor.WriteLine(mLinhas(iC))
                Next
                wEscritor.Close()
                MsgBox("Arquivo Gravado: " & wArquivo & vbLf & vbLf & "Linhas:" & Str(ELmLinhas), vbInformation, "Lannelor - Gerador de Relatórios")
            End If
        Else
            Call Nova_Linha()
            mLinhas(ELmLinhas) = ""
            Call Nova_Linha()
            mLinhas(ELmLinhas) = "Quantidade de Funcionários:" & Str(wQtd)
            ' The print window is skipped only when the generator runs for all companies,
            ' presumably so those results are shown once elsewhere.
            If Opcao <> "GERADOR_RELATORIOS" Or Frm400x.chkTodasEmpresas.Checked = False Then
                FrmPRINTx.chkPaisagem.Checked = FrmGeraRx.chkPaisagem.Checked
                Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
                FrmPRINTx.Text = "Lannelor - Gerador de Relatórios"
                FrmPRINTx.Show()
                FrmPRINTx.Focus()
            End If
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ' Width of column iK of the report generator (ListEspaco, at least 1).
    Private Function Gerador_Largura(ByVal iK As Integer) As Integer
        ' A column with no width in ListEspaco gets 10; non-numeric widths become 1.
        If iK < FrmGeraRx.ListEspaco.Items.Count Then Return Math.Max(1, CInt(Val(CStr(FrmGeraRx.ListEspaco.Items(iK)))))
        Return 10
    End Function

    ' A line of the generated file: fixed width, or the columns' values joined by the separator.
    Private Function Gerador_Linha_Arquivo(ByVal wLinha As String, ByVal wColunas As List(Of String), ByVal wSeparador As String) As String
        ' Fixed-width lines are only right-trimmed. With a separator, the raw values are joined
        ' without padding, so the widths do not apply.
        If wSeparador = "" Then Return RTrim(wLinha)
        Return String.Join(wSeparador, wColunas)
    End Function

    ' Value of one column of the report generator for the employee in xRow_CAD.
    Private Function Gerador_Valor(ByVal wItem As String, ByVal wTabCAD As DataTable) As String
        Dim wCampo As String
        Dim wVerba As Integer
        Dim iM As Integer
        Dim wTotal As Long = 0

        wItem = RTrim(wItem)
        If Mid(wItem, 1, 12) = "Valor Fixo :" Or Mid(wItem, 1, 12) = "Coluna Fixa:" Then
            ' Fixed columns return the text after "=", the same on every line.
            Return Trim(Mid(wItem, InStr(wItem, "=") + 1))
        End If
        If Mid(wItem, 1, 12) = "Verba Valor:" Or Mid(wItem, 1, 12) = "Verba Qtd  :" Then
            wVerba = Val(Trim(Mid(wItem, 13)))
            nTabMOV = 2
            ' Reads the employee's movements of that item in the open payroll; selector 2 fills
            ' xTabMOV2 and the selector is then reset to 0.
            Call Leitura_TABMOV(0, 0, xRow_CAD("registro"), FolhaUSU, FolhaUSU, wVerba, "", 0, "", -1, "")
            nTabMOV = 0
            For iM = 0 To xTabMOV2.Rows.Count - 1
                ' Only movements of the open payroll's sequence are summed.
                If xTabMOV2.Rows(iM)("folhaseq") = FolhaUSU_SEQ Then
                    If Mid(wItem, 1, 12) = "Verba Valor:" Then
                        wTotal += xTabMOV2.Rows(iM)("valor")
                    Else
                        wTotal += xTabMOV2.Rows(iM)("qtd")
                    End If
                End If
            Next
            ' A zero total prints blank unless chkZero asks for zeros.
            If wTotal = 0 And Not FrmGeraRx.chkZero.Checked Then Return ""
            Call PONTUA(wTotal, 2)
            Return wwsNew(1)
        End If
        wCampo = LCase(Trim(wItem))
        If Not wTabCAD.Columns.Contains(wCampo) Then Return ""
        If xRow_CAD.IsNull(wCampo) Then Return ""
        ' Columns whose name starts with "data" and hold eight non-zero digits print as dates;
        ' other date text is returned raw.
        If Mid(wCampo, 1, 4) = "data" And Len(RTrim(xRow_CAD(wCampo))) = 8 And Val(xRow_CAD(wCampo)) > 0 Then
            Call BarraData(xRow_CAD(wCampo), "I")
            Return wd
        End If
        ' Columns whose name starts with "salario" are formatted by PONTUA with two decimals.
        If Mid(wCampo, 1, 7) = "salario" Then
            Call PONTUA(Val(xRow_CAD(wCampo)), 2)
            Return wwsNew(1)
        End If
        Return RTrim(CStr(xRow_CAD(wCampo)))
    End Function

    ' Name of a cost centre, work place or branch for the group headings.
    Private Function Relatorio_Nome_CC(ByVal wCC As String) As String
        ' Returns the first matching cost centre's name, or "" when none is found.
        Call Leitura_TabCC("", wCC, "")
        If Not xTabCC Is Nothing AndAlso xTabCC.Rows.Count > 0 Then Return RTrim(xTabCC.Rows(0)("nome") & "")
        Return ""
    End Function

    ''' <summary>
    ''' Looks the code up in TabTab table 9, saving and restoring TabTab and Acesso_TABTAB so that
    ''' callers keep their own table context.
    ''' </summary>
    Private Function Relatorio_Nome_LT(ByVal wLT As Long) As String
        Dim wTab As Integer = TabTab
        Dim wAcesso As Integer = Acesso_TABTAB
        Dim wNome As String = ""
        TabTab = 9
        Acesso_TABTAB = wLT
        Call Leitura_TABTAB("", "")
        If Not xTabTab Is Nothing AndAlso xTabTab.Rows.Count > 0 Then wNome = RTrim(xTabTab.Rows(0)("nome") & "")
        TabTab = wTab
        Acesso_TABTAB = wAcesso
        Return wNome
    End Function

    Private Function Relatorio_Nome_Filial(ByVal wFilial As String) As String
        Dim iFx As Integer
        ' The branch matrix is filled on first use. Each entry holds the code in characters 1–6
        ' and the name in characters 10–39, and codes compare by value.
        If ELFilial = 0 Then Call Preenche_Matriz_Filial("")
        For iFx = 1 To ELFilial
            If Val(Mid(mFilial(iFx), 1, 6)) = Val(wFilial) Then Return RTrim(Mid(mFilial(iFx), 10, 30))
        Next
        Return ""
    End Function

End Module
