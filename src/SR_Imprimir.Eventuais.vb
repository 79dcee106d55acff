' Builds the payroll's printable letters and listings: vacation and prior notices, disciplinary
' suspensions, termination forms, salary histories, vacation period reports and complementary
' terminations. Each routine starts its document with ELmLinhas at zero and fills the shared line
' buffer mLinhas. It reads the employee through xRow_CAD and the company through xRow_EMP. The
' letters write their lines by index and close with Imprimir_Carta_Assinaturas, while the listings
' add lines through Nova_Linha after Relato_Inicio or their own Cabec settings. Every routine
' pushes its name on LocalPro at entry and pops it on exit, clamping ELLocal at zero, and ends by
' filling and showing FrmPRINTx.
Partial Module SR_Imprimir

    ''' <summary>
    ''' Name of the company's city (tabtab 1 of folhafix, the acesso kept in tabempresas.cidade).
    ''' </summary>
    Public Function Imprimir_Cidade_Empresa() As String
        ' The counter is zeroed before the query, and the rows come back in xTabTab.
        nTABTAB = 0
        ' Appending "" before Val turns a null cidade into 0 instead of an error.
        Call ACCESS_DATASET("SELECT * FROM tabtab WHERE acesso = ?", "tabtab", "folhafix", Val(xRow_EMP("cidade") & ""))
        ' With no matching row the city is empty, so the letters' date line then starts with ", ".
        If xTabTab.Rows.Count = 0 Then Return ""
        Return RTrim(xTabTab.Rows(0)("nome") & "")
    End Function

    ''' <summary>
    ''' The letter's end: the city and date, the employer's signature and the employee's.
    ''' </summary>
    Private Sub Imprimir_Carta_Assinaturas(ByVal wData As String)
        ' Appends six lines after whatever the caller has already put in mLinhas, so the caller
        ' must have reset ELmLinhas at the start of its document; the date arrives already
        ' formatted.
        ELmLinhas += 1 : mLinhas(ELmLinhas) = ""
        ELmLinhas += 1 : mLinhas(ELmLinhas) = Imprimir_Cidade_Empresa() & ", " & wData
        ELmLinhas += 1 : mLinhas(ELmLinhas) = ""
        ELmLinhas += 1 : mLinhas(ELmLinhas) = ""
        ' Two signature rules separated by 15 spaces; the captions below are padded by hand to sit
        ' under them.
        ELmLinhas += 1 : mLinhas(ELmLinhas) = "_____________________________________" & Space(15) & "_____________________________________"
        ELmLinhas += 1 : mLinhas(ELmLinhas) = "             EMPREGADOR" & Space(38) & "CIENTE DO EMPREGADO"
    End Sub

    ''' <summary>
    ''' Notice of vacation (menu 2-1-2, art. 135 of the CLT) for each employee selected
    ''' (mselREG) whose vacation (tabreg 3) starts in the open payroll: the acquisition period, the
    ''' days of the gozo and the day of return, one per page; shown on the print window.
    ''' </summary>
    Public Sub Imprimir_Aviso_Ferias()

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Aviso_Ferias"

        Dim iR As Integer
        Dim wQtd As Integer = 0
        Dim wRow As DataRow

        Cabec0 = 999
        ' Letters write straight into mLinhas by index instead of through Nova_Linha, starting
        ' from an empty buffer.
        ELmLinhas = 0
        For iR = 1 To ELselREG
            Call Leitura_TABCAD_1REG(mselREG(iR))
            ' A failed cadastro read sets ERRO to "E"; the flag is cleared so it does not carry
            ' over to the next employee, and this one is skipped.
            If ERRO = "E" Then ERRO = "" : Continue For
            nTabREG = 0
            ' Only vacations whose start falls inside the open payroll's date range qualify; if
            ' several start there, only the earliest by data1i is printed.
            Call ACCESS_DATASET("SELECT * FROM tabreg WHERE op1 = 3 AND registro = ? AND data1i >= ? AND data1i <= ? ORDER BY data1i", "tabreg", "FOLHAnnn", mselREG(iR), FolhaUSU_DataI, FolhaUSU_DataF)
            If xTabREG.Rows.Count = 0 Then Continue For
            wRow = xTabREG.Rows(0)
            wQtd += 1
            ' From the second letter on, a line of 120 spaces plus Marca_Nova_Pagina precedes it,
            ' so each employee gets his own page and no mark comes before the first.
            If wQtd > 1 Then ELmLinhas += 1 : mLinhas(ELmLinhas) = Space(120) & Marca_Nova_Pagina
            ELmLinhas += 1 : mLinhas(ELmLinhas) = RTrim(xRow_EMP("razaosocial"))
            ELmLinhas += 1 : mLinhas(ELmLinhas) = ""
            ELmLinhas += 1 : mLinhas(ELmLinhas) = Space(45) & "AVISO DE FÉRIAS"
            ELmLinhas += 1 : mLinhas(ELmLinhas) = ""
            Call ZeroAntes(xRow_CAD("registro"), 6)
            ELmLinhas += 1 : mLinhas(ELmLinhas) = "Ao(À) Sr(a). " & RTrim(xRow_CAD("nome")) & "   Registro: " & CampoZero & "   CTPS: " & RTrim(xRow_CAD("ctps_numero") & "") & " " & RTrim(xRow_CAD("ctps_serie") & "")
            ELmLinhas += 1 : mLinhas(ELmLinhas) = ""
            ' data2i/data2f are printed as the acquisition period and data1i/data1f as the
            ' vacation itself; BarraData leaves its result in wd, which is copied at once because
            ' the next call overwrites it.
            Call BarraData(wRow("data2i"), "I") : wwsNew(21) = wd
            Call BarraData(wRow("data2f"), "I") : wwsNew(22) = wd
            Call BarraData(wRow("data1i"), "I") : wwsNew(23) = wd
            Call BarraData(wRow("data1f"), "I") : wwsNew(24) = wd
            ' The day count is inclusive: the Julian number of the end minus that of the start,
            ' plus one, so a vacation from the 1st to the 30th of a month gives 29 + 1 = 30 days.
            Call Data_Juliana(wRow("data1f"), "I") : w1 = ww1(0)
            Call Data_Juliana(wRow("data1i"), "I") : w1 = w1 - ww1(0) + 1
            ' The return day is the day after data1f, left in wd for the "retornar" line.
            Call Data_Xdias_Data(wRow("data1f"), 1, "I")
            Call BarraData(wd, "I")
            ELmLinhas += 1 : mLinhas(ELmLinhas) = "Nos termos do art. 135 da CLT, comunicamos que as suas férias relativas ao período aquisitivo"
            ELmLinhas += 1 : mLinhas(ELmLinhas) = "de " & wwsNew(21) & " a " & wwsNew(22) & " serão concedidas de " & wwsNew(23) & " a " & wwsNew(24) & " (" & CStr(w1) & " dias),"
            ELmLinhas += 1 : mLinhas(ELmLinhas) = "devendo V.Sa. retornar ao trabalho em " & wd & "."
            ' The notice is signed with today's date, not a date of the vacation.
            Call Imprimir_Carta_Assinaturas(Hoje_com_Barras)
        Next

        ' With no qualifying employee, message 2051 is shown and the print window is not opened.
        If wQtd = 0 Then
            Call MSGBOX_ROTINA("2051", "Aviso de Férias")
        Else
            Cabec1 = "AVISO DE FÉRIAS"
            Cabec2 = "*"
            Cabec3 = "*"
            Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
            FrmPRINTx.Text = "Lannelor - Aviso de Férias"
            FrmPRINTx.Show()
            FrmPRINTx.Focus()
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' 2-3-1-3: the letter of prior notice of each employee selected (mselREG) with a notice
    ''' recorded (tabreg 9/1, 2-3-1-1): given by the company or by the employee, worked (with the
    ''' reduction of type 1 or 2) or indemnified, from its date to its end (line 8's days, when
    ''' typed, instead of the length of service), and the homologation's date and place (lines 5
    ''' and 6) when given; one per page, shown on the print window.
    ''' </summary>
    Public Sub Imprimir_Aviso_Previo()

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Aviso_Previo"

        Dim iR As Integer
        Dim wQtd As Integer = 0
        Dim wRow As DataRow
        Dim wTipo As String

        Cabec0 = 999
        ELmLinhas = 0
        For iR = 1 To ELselREG
            Call Leitura_TABCAD_1REG(mselREG(iR))
            If ERRO = "E" Then ERRO = "" : Continue For
            nTabREG = 0
            ' Only notices of tabreg 9/1 are read, newest start first, and only the first row is
            ' used, so an employee with several notices gets the latest one.
            Call ACCESS_DATASET("SELECT * FROM tabreg WHERE op1 = 9 AND op2 = 1 AND registro = ? ORDER BY data1i DESC", "tabreg", "FOLHAnnn", mselREG(iR))
            If xTabREG.Rows.Count = 0 Then Continue For
            wRow = xTabREG.Rows(0)
            ' campotxt16 is upper-cased and padded with three spaces so the Mid tests on positions
            ' 1 to 3 always find a character, even for a short or null field: position 2 "F" is
            ' the employee's own notice, position 1 "T" a worked notice, position 3 "2" the
            ' seven-day absence instead of two hours a day.
            wTipo = UCase(RTrim(wRow("campotxt16") & "")) & "   "
            wQtd += 1
            If wQtd > 1 Then ELmLinhas += 1 : mLinhas(ELmLinhas) = Space(120) & Marca_Nova_Pagina
            Call BarraData(wRow("data1i"), "I") : wwsNew(21) = wd
            ' When lbl408b holds a positive number of days, the end is counted from the start
            ' inclusively, so 30 days give start + 29; otherwise the stored data1f is used. Either
            ' way the end is in wd for the next BarraData.
            If Val(Frm400x.lbl408b.Text) > 0 Then
                Call Data_Xdias_Data(wRow("data1i"), Val(Frm400x.lbl408b.Text) - 1, "I")
            Else
                wd = wRow("data1f")
            End If
            Call BarraData(wd, "I") : wwsNew(22) = wd
            ELmLinhas += 1 : mLinhas(ELmLinhas) = RTrim(xRow_EMP("razaosocial"))
            ELmLinhas += 1 : mLinhas(ELmLinhas) = ""
            ELmLinhas += 1 : mLinhas(ELmLinhas) = Space(45) & "AVISO PRÉVIO"
            ELmLinhas += 1 : mLinhas(ELmLinhas) = ""
            Call ZeroAntes(xRow_CAD("registro"), 6)
            ' An employee-given notice is written in the first person and addressed to the
            ' company; any other value in position 2 gives the company's letter.
            If Mid(wTipo, 2, 1) = "F" Then
                ELmLinhas += 1 : mLinhas(ELmLinhas) = "À " & RTrim(xRow_EMP("razaosocial"))
                ELmLinhas += 1 : mLinhas(ELmLinhas) = ""
                ELmLinhas += 1 : mLinhas(ELmLinhas) = "Eu, " & RTrim(xRow_CAD("nome")) & ", registro " & CampoZero & ", comunico que a partir de " & wwsNew(21) & " deixarei"
                ELmLinhas += 1 : mLinhas(ELmLinhas) = "o emprego, cumprindo o aviso prévio até " & wwsNew(22) & "."
            Else
                ELmLinhas += 1 : mLinhas(ELmLinhas) = "Ao(À) Sr(a). " & RTrim(xRow_CAD("nome")) & "   Registro: " & CampoZero & "   CTPS: " & RTrim(xRow_CAD("ctps_numero") & "") & " " & RTrim(xRow_CAD("ctps_serie") & "")
                ELmLinhas += 1 : mLinhas(ELmLinhas) = ""
                ELmLinhas += 1 : mLinhas(ELmLinhas) = "Comunicamos que a partir de " & wwsNew(21) & " não mais necessitaremos dos seus serviços, e que o seu"
                ' Any position 1 other than "T", a blank included, prints the indemnified wording.
                If Mid(wTipo, 1, 1) = "T" Then
                    ELmLinhas += 1 : mLinhas(ELmLinhas) = "contrato de trabalho termina em " & wwsNew(22) & ", cumprindo o aviso prévio trabalhado"
                    If Mid(wTipo, 3, 1) = "2" Then
                        ELmLinhas += 1 : mLinhas(ELmLinhas) = "com a falta ao serviço de 7 (sete) dias corridos (art. 488 da CLT)."
                    Else
                        ELmLinhas += 1 : mLinhas(ELmLinhas) = "com a redução de 2 (duas) horas diárias na jornada (art. 488 da CLT)."
                    End If
                Else
                    ELmLinhas += 1 : mLinhas(ELmLinhas) = "contrato de trabalho termina nesta data, com o aviso prévio indenizado até " & wwsNew(22) & "."
                End If
            End If
            ' The homologation sentence is added only when lbl405b has text not starting with
            ' "Aguard"; the place from lbl406b follows after a comma only when it is filled.
            If RTrim(Frm400x.lbl405b.Text) <> "" And Mid(Frm400x.lbl405b.Text, 1, 6) <> "Aguard" Then
                ELmLinhas += 1 : mLinhas(ELmLinhas) = ""
                ELmLinhas += 1 : mLinhas(ELmLinhas) = "A homologação da rescisão será em " & RTrim(Frm400x.lbl405b.Text) & IIf(RTrim(Frm400x.lbl406b.Text) <> "", ", " & RTrim(Frm400x.lbl406b.Text), "") & "."
            End If
            ' The letter is dated with the notice's start date.
            Call Imprimir_Carta_Assinaturas(wwsNew(21))
        Next

        If wQtd = 0 Then
            Call MSGBOX_ROTINA("2051", "Aviso Prévio")
        Else
            Cabec1 = "AVISO PRÉVIO"
            Cabec2 = "*"
            Cabec3 = "*"
            Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
            FrmPRINTx.Text = "Lannelor - Aviso Prévio"
            FrmPRINTx.Show()
            FrmPRINTx.Focus()
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Letter of disciplinary suspension (menu 2-8-4) of the suspension (tabreg 23) wAcesso: the
    ''' days, the period, the day of return and the reason; shown on the print window.
    ''' </summary>
    Public Sub Imprimir_Suspensao(ByVal wAcesso As Long)

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Suspensao"

        Dim wRow As DataRow

        nTabREG = 0
        ' The record is looked up by its acesso key alone; when none is found the routine ends
        ' with no output and no message.
        Call ACCESS_DATASET("SELECT * FROM tabreg WHERE acesso = ?", "tabreg", "FOLHAnnn", wAcesso)
        If xTabREG.Rows.Count > 0 Then
            wRow = xTabREG.Rows(0)
            ' Loads the employee into xRow_CAD, which the following lines read for the name and
            ' registro.
            Call Leitura_TABCAD_1REG(wRow("registro"))
            Cabec0 = 999
            ELmLinhas = 0
            ELmLinhas += 1 : mLinhas(ELmLinhas) = RTrim(xRow_EMP("razaosocial"))
            ELmLinhas += 1 : mLinhas(ELmLinhas) = ""
            ELmLinhas += 1 : mLinhas(ELmLinhas) = Space(40) & "SUSPENSÃO DISCIPLINAR"
            ELmLinhas += 1 : mLinhas(ELmLinhas) = ""
            Call ZeroAntes(xRow_CAD("registro"), 6)
            ELmLinhas += 1 : mLinhas(ELmLinhas) = "Ao(À) Sr(a). " & RTrim(xRow_CAD("nome")) & "   Registro: " & CampoZero
            ELmLinhas += 1 : mLinhas(ELmLinhas) = ""
            Call BarraData(wRow("data1i"), "I") : wwsNew(21) = wd
            Call BarraData(wRow("data1f"), "I") : wwsNew(22) = wd
            ' Same inclusive count as the vacation notice: a suspension from the 10th to the 12th
            ' gives 12 − 10 + 1 = 3 days.
            Call Data_Juliana(wRow("data1f"), "I") : w1 = ww1(0)
            Call Data_Juliana(wRow("data1i"), "I") : w1 = w1 - ww1(0) + 1
            ' The return day is the day after data1f.
            Call Data_Xdias_Data(wRow("data1f"), 1, "I")
            Call BarraData(wd, "I")
            ELmLinhas += 1 : mLinhas(ELmLinhas) = "Pela presente fica V.Sa. suspenso(a) do trabalho por " & CStr(w1) & " dia(s), de " & wwsNew(21) & " a " & wwsNew(22) & ","
            ELmLinhas += 1 : mLinhas(ELmLinhas) = "devendo retornar em " & wd & ", pelo motivo abaixo:"
            ELmLinhas += 1 : mLinhas(ELmLinhas) = ""
            ' The reason is the record's comentario, indented four spaces on a single line.
            ELmLinhas += 1 : mLinhas(ELmLinhas) = "    " & RTrim(wRow("comentario") & "")
            ELmLinhas += 1 : mLinhas(ELmLinhas) = ""
            ELmLinhas += 1 : mLinhas(ELmLinhas) = "Os dias da suspensão serão descontados, com a perda do repouso remunerado."
            Call Imprimir_Carta_Assinaturas(wwsNew(21))
            Cabec1 = "SUSPENSÃO DISCIPLINAR"
            Cabec2 = "*"
            Cabec3 = "*"
            Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
            FrmPRINTx.Text = "Lannelor - Suspensão"
            FrmPRINTx.Show()
            FrmPRINTx.Focus()
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' 2-3-5: the TRCT (Rescisao2016_Imprimir) of each dismissed employee chosen in Frm400 (lines
    ''' 2 and 3), one after the other; line 5 adds the TQRCT/THRCT to each (2-3-7: that alone).
    ''' </summary>
    Public Sub Imprimir_Rescisoes()

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Rescisoes"

        Dim iR As Integer
        Dim wQtd As Integer = 0

        ' An explicit selection is required; here an empty selection does not mean all employees.
        If ELselREG = 0 Then
            Call MSGBOX_ROTINA("2000", "Escolha os Funcionários na Linha 2 ou 3")
            GoTo Final_Rescisoes
        End If
        ELmLinhas = 0
        ' RespostaTHTQ becomes 6 when chk405 is ticked and 0 otherwise, and it is set before the
        ' loop so it holds for every employee printed.
        RespostaTHTQ = IIf(Frm400x.chk405.Checked, 6, 0)
        ' 2-3-7: only the Termo de Quitação / Homologação of each one.
        If Opcao = "RESCISAO_TQ_TH" Then
            ' mVerbas is loaded only when its first entry is blank; Print_LineRetTXT_TRTQ then
            ' runs once, before any employee.
            If RTrim(mVerbas(1)) = "" Then Call Preenche_Matriz_TabVERBA()
            Call Print_LineRetTXT_TRTQ()
        End If
        For iR = 1 To ELselREG
            Call Leitura_TABCAD_1REG(mselREG(iR))
            If ERRO = "E" Then ERRO = "" : Continue For
            ' Only dismissed employees (situacao D) are printed; the others in the selection are
            ' passed over without notice.
            If RTrim(xRow_CAD("situacao") & "") <> "D" Then Continue For
            ' In the TQ/TH mode only Rescisao_THTQ runs for each employee, and no page mark is
            ' added here.
            If Opcao = "RESCISAO_TQ_TH" Then
                wQtd += 1
                Call Rescisao_THTQ()
                Continue For
            End If
            ' In TRCT mode the page mark goes before every form but the first.
            If wQtd > 0 Then ELmLinhas += 1 : mLinhas(ELmLinhas) = Space(120) & Marca_Nova_Pagina
            wQtd += 1
            ' ww1(77) is 77 during each Rescisao2016_Imprimir call and is set back to 0 after the
            ' loop, so the value lasts only for this batch.
            ww1(77) = 77
            Call Rescisao2016_Imprimir()
        Next
        ww1(77) = 0
        ' Message 0500 when none of the selected employees is dismissed.
        If wQtd = 0 Then
            Call MSGBOX_ROTINA("0500", "Rescisão dos Funcionários escolhidos")
        Else
            Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
            FrmPRINTx.Text = "Lannelor - Rescisões"
            FrmPRINTx.Show()
            FrmPRINTx.Focus()
        End If

Final_Rescisoes:
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' 2-4-6: the salary of each employee (those chosen in lines 2 and 3, or all) and, unless line
    ''' 5 asks only for the current one, the changes of his salary (TABREG 5: date, from, to, the
    ''' reason), in the period of line 4 when it is ticked; shown on the print window.
    ''' </summary>
    Public Sub Imprimir_Relato_Salarios()

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Relato_Salarios"

        Dim wTabCAD As DataTable
        Dim iC As Integer
        Dim iR As Integer
        ' The defaults "0" and "99999999" let every change through when no period is used, the
        ' dates being compared as eight-digit strings.
        Dim wDataI As String = "0"
        Dim wDataF As String = "99999999"
        Dim wLinha As String

        ' The period is read only when chk404 is ticked and lbl404b has at least 23 characters:
        ' characters 1–10 and 14–23 hold the two dates, whose digits Texto_Numero leaves in
        ' CampoNumero as ddmmaaaa and which are rearranged here to aaaammdd.
        If Frm400x.chk404.Checked And Len(RTrim(Frm400x.lbl404b.Text)) >= 23 Then
            Call Texto_Numero(Mid(Frm400x.lbl404b.Text, 1, 10))
            wDataI = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
            Call Texto_Numero(Mid(Frm400x.lbl404b.Text, 14, 10))
            wDataF = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
        End If
        ELmLinhas = 0
        Cabec0 = 0
        Linha_Atual_Pagina = 999
        Pagina = 0
        Cabec1 = "LISTAGEM DOS SALÁRIOS - " & RTrim(Frm200x.LBLEmpresa.Text)
        Cabec2 = "REGISTRO  NOME" & Space(38) & "SALÁRIO ATUAL    ALTERAÇÃO         DE             PARA"
        Cabec3 = "*"
        nTabCAD = 0
        Call ACCESS_DATASET("SELECT * FROM tabcad ORDER BY registro", "tabcad", "FOLHAnnn")
        wTabCAD = xTabCAD
        For iC = 0 To wTabCAD.Rows.Count - 1
            xRow_CAD = wTabCAD.Rows(iC)
            ' With a selection, an employee is kept only if his registro is among mselREG(1) to
            ' mselREG(ELselREG), slot 0 being unused; with none, every employee is listed,
            ' dismissed ones included.
            If ELselREG > 0 AndAlso Array.IndexOf(mselREG, CLng(xRow_CAD("registro")), 1, ELselREG) < 0 Then Continue For
            Call ZeroAntes(xRow_CAD("registro"), 6)
            Call PONTUA(Val(xRow_CAD("salariow") & ""), 2)
            ' Registro, the name cut or padded to 40 characters, and the salary right-aligned in
            ' 16 characters by padding with 16 minus its formatted length.
            wLinha = CampoZero & "    " & Mid(RTrim(xRow_CAD("nome")) & Space(40), 1, 40) & Space(16 - Len(wwsNew(1))) & wwsNew(1)
            Call Nova_Linha()
            mLinhas(ELmLinhas) = wLinha
            ' A ticked chk405 means current salary only; otherwise the type 5 changes other than
            ' op2 7 follow under the employee in date order.
            If Not Frm400x.chk405.Checked Then
                nTabREG = 0
                Call ACCESS_DATASET("SELECT * FROM tabreg WHERE op1 = 5 AND op2 <> 7 AND registro = ? AND data1i >= ? AND data1i <= ? ORDER BY data1i", "tabreg", "FOLHAnnn", xRow_CAD("registro"), wDataI, wDataF)
                For iR = 0 To xTabREG.Rows.Count - 1
                    Call BarraData(xTabREG.Rows(iR)("data1i"), "I")
                    ' Change lines start at column 67 under the ALTERAÇÃO heading, followed by the
                    ' old value (ref1) and the new one (ref2), each right-aligned in 15
                    ' characters.
                    wLinha = Space(66) & wd
                    Call PONTUA(Val(xTabREG.Rows(iR)("ref1") & ""), 2)
                    wLinha = wLinha & Space(15 - Len(wwsNew(1))) & wwsNew(1)
                    Call PONTUA(Val(xTabREG.Rows(iR)("ref2") & ""), 2)
                    wLinha = wLinha & Space(15 - Len(wwsNew(1))) & wwsNew(1)
                    Call Nova_Linha()
                    mLinhas(ELmLinhas) = wLinha
                Next
            End If
        Next
        Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
        FrmPRINTx.Text = "Lannelor - Listagem dos Salários"
        FrmPRINTx.Show()
        FrmPRINTx.Focus()

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' 2-1-6-4 Extrato, 2-1-6-5 Escalonamento and 2-1-6-6 Total de Dias das Férias at the end of the
    ''' open payroll, for the active employees chosen (lines 2 and 3, or all) in the order of line 1:
    ''' each acquisition period since the admission has 30 days (less the days lost by absences,
    ''' ref2) and the current one 2,5 days an avo; the vacations registered (tabreg 3) are taken
    ''' from their acquisition period (the oldest not complete when they have none). The extract
    ''' lists each period and its vacations; the scheduling, the periods with days left and the
    ''' last day to grant them (a page for each cost centre when line 6 says so); the total, the
    ''' days acquired, taken and left. Shown on the print window.
    ''' </summary>
    Public Sub Imprimir_Relato_Ferias_Periodos()

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Relato_Ferias_Periodos"

        ' The reference date is the end of the open payroll; balances and the DOBRA mark are
        ' judged against it.
        Dim wRef As String = FolhaUSU_DataF
        Dim wTabCAD As DataTable
        Dim wAdm As String
        Dim wAnos As Integer
        Dim wAvos As Integer
        Dim iP As Integer
        Dim iFe As Integer
        Dim wQtd As Integer = 0
        Dim wUltCC As String = Nothing
        Dim wIniPA() As String
        Dim wGozados() As Double
        Dim wDireito() As Double
        Dim wDias As Integer
        Dim wTotDireito As Double
        Dim wTotGozados As Double
        Dim wTitulo As String

        Select Case Opcao
            Case "FERIAS_RELATO_EXTRATO"
                wTitulo = "Extrato de Férias"
                Call Relato_Inicio("EXTRATO DE FÉRIAS EM " & FolhaUSU_DataF_Barras, "Registro Nome" & Space(33) & "Período Aquisitivo        Direito  Gozados    Saldo   Limite p/Gozo")
            Case "FERIAS_RELATO_ESCALONAMENTO"
                wTitulo = "Escalonamento de Férias"
                Call Relato_Inicio("ESCALONAMENTO DE FÉRIAS EM " & FolhaUSU_DataF_Barras, "Registro Nome" & Space(33) & "Período Aquisitivo        Dias a Gozar   Gozar até")
            Case Else
                wTitulo = "Férias: Total de Dias"
                Call Relato_Inicio("FÉRIAS - TOTAL DE DIAS EM " & FolhaUSU_DataF_Barras, "Registro Nome" & Space(33) & "Admissão      Direito  Gozados    Saldo")
        End Select

        Call SQLTexto_Frm400_TabCAD()
        wTabCAD = xTabCAD
        For Each wRowCAD As DataRow In wTabCAD.Rows
            xRow_CAD = wRowCAD
            wAdm = RTrim(xRow_CAD("dataadmissao") & "")
            ' Dismissed employees, those with no admission date and those admitted after the
            ' reference date are left out.
            If RTrim(xRow_CAD("situacao") & "") = "D" Or Val(wAdm) = 0 Or wAdm > wRef Then Continue For
            ' EvitaDUP_Registro_Escolhido decides for each registro whether the employee is
            ' printed.
            If Not EvitaDUP_Registro_Escolhido(xRow_CAD("registro")) Then Continue For

            ' The periods: whole ones and the current one, with its avos (15 days make one).
            Call Data_Qtd_AnoMes_Entre_2Datas(wAdm, wRef, "II", "S")
            wAnos = Val(wwsNew(1))
            ' Example: 3 years, 7 months and 20 days of service give wAnos 3 and wAvos 8, hence
            ' periods 1–3 worth 30 days and period 4 worth 8 × 2.5 = 20; with 14 leftover days
            ' wAvos would stay 7.
            wAvos = Val(wwsNew(2)) + IIf(Val(wwsNew(3)) >= 15, 1, 0)
            ' The arrays are sized wAnos + 1 and used from index 1; ReDim also clears wGozados for
            ' each employee.
            ReDim wIniPA(wAnos + 1) : ReDim wGozados(wAnos + 1) : ReDim wDireito(wAnos + 1)
            For iP = 1 To wAnos + 1
                ' Period iP starts (iP − 1) × 12 months after admission, kept unformatted to
                ' compare with the vacation records.
                Call Data_Xmeses_Data(wAdm, (iP - 1) * 12, "I") : wIniPA(iP) = wd
                wDireito(iP) = IIf(iP <= wAnos, 30, wAvos * 2.5)
            Next

            ' The vacations of the employee, each in its acquisition period.
            Acesso_TabCAD = xRow_CAD("registro")
            ' Verifica_FERIAS fills mFeriasDatas, counted by ELFerias, for the employee named in
            ' Acesso_TabCAD, which is reset to 0 after the loop.
            Call Verifica_FERIAS("19000101", "99991231", "II")
            For iFe = 1 To ELFerias
                ' Each entry is read by position: characters 1–8 start, 9–16 end, 17–24
                ' acquisition start, 45–46 days lost; the days taken are counted inclusively.
                Call Data_Juliana(Mid(mFeriasDatas(iFe), 9, 8), "I") : wDias = ww1(0)
                Call Data_Juliana(Mid(mFeriasDatas(iFe), 1, 8), "I") : wDias = wDias - ww1(0) + 1
                ' A vacation goes to the period whose start equals its acquisition start; when
                ' none matches, the loop ends with iP = wAnos + 2.
                For iP = 1 To wAnos + 1
                    If Mid(mFeriasDatas(iFe), 17, 8) = wIniPA(iP) Then Exit For
                Next
                ' Then the oldest whole period with days still open receives it; if every whole
                ' period is full, the loop ends at wAnos + 1 and the current period is charged.
                If iP > wAnos + 1 Then
                    For iP = 1 To wAnos
                        If wGozados(iP) < wDireito(iP) Then Exit For
                    Next
                End If
                ' A whole period's right is reset to 30 minus the days lost on the vacation, so 6
                ' lost days leave 24; the current period keeps its avos-based value.
                If iP <= wAnos Then wDireito(iP) = 30 - Val(Mid(mFeriasDatas(iFe), 45, 2))
                wGozados(iP) += wDias
            Next

            wQtd += 1
            Call ZeroAntes(xRow_CAD("registro"), 6)
            wwsNew(10) = CampoZero & "   " & Mid(RTrim(xRow_CAD("nome")) & Space(36), 1, 36)
            ' For the escalonamento with chk406 ticked, a page mark is inserted when the cost
            ' centre differs from the previous employee's; wUltCC is Nothing before the first
            ' employee, so no mark precedes him.
            If Opcao = "FERIAS_RELATO_ESCALONAMENTO" And Frm400x.chk406.Checked And Not wUltCC Is Nothing AndAlso wUltCC <> RTrim(xRow_CAD("centrocustow") & "") Then
                Call Nova_Linha() : mLinhas(ELmLinhas) = Space(120) & Marca_Nova_Pagina
            End If
            wUltCC = RTrim(xRow_CAD("centrocustow") & "")
            wTotDireito = 0 : wTotGozados = 0
            For iP = 1 To wAnos + 1
                wTotDireito += wDireito(iP) : wTotGozados += wGozados(iP)
                ' The total-days report only accumulates here and prints one line per employee
                ' after the loop.
                If Opcao = "FERIAS_RELATO_TOTALDIAS" Then Continue For
                ' The escalonamento leaves out the current period and any whole period already
                ' fully taken.
                If Opcao = "FERIAS_RELATO_ESCALONAMENTO" And (iP > wAnos OrElse wGozados(iP) >= wDireito(iP)) Then Continue For
                Call BarraData(wIniPA(iP), "I") : wwsNew(11) = wd
                ' The period ends 12 months after its start, less a day; the limit to grant it is
                ' that end plus 12 months, kept unformatted in wwsNew(20) for the DOBRA test.
                Call Data_Xmeses_Data(wIniPA(iP), 12, "I")
                Call Data_Xdias_Data(wd, -1, "I") : wwsNew(20) = wd
                Call BarraData(wwsNew(20), "I") : wwsNew(11) = wwsNew(11) & " a " & wd
                Call Data_Xmeses_Data(wwsNew(20), 12, "I") : wwsNew(20) = wd
                Call BarraData(wwsNew(20), "I") : wwsNew(12) = wd
                ' For the current period the avos replace the limit date, e.g. "8/12 avos".
                If iP > wAnos Then wwsNew(12) = CStr(wAvos) & "/12 avos"
                Call Nova_Linha()
                If Opcao = "FERIAS_RELATO_EXTRATO" Then
                    ' Formatting with "0.0" and replacing "." by "," prints the right and the
                    ' balance with a decimal comma, so 20 becomes "20,0"; days taken print as
                    ' whole numbers.
                    mLinhas(ELmLinhas) = wwsNew(10) & "  " & wwsNew(11) & Format(wDireito(iP), "0.0").Replace(".", ",").PadLeft(10) & Format(wGozados(iP), "0").PadLeft(9) & Format(wDireito(iP) - wGozados(iP), "0.0").Replace(".", ",").PadLeft(9) & "   " & wwsNew(12)
                    ' DOBRA marks a whole period with days left whose grant limit falls before the
                    ' reference date.
                    If iP <= wAnos AndAlso wGozados(iP) < wDireito(iP) And wwsNew(20) < wRef Then mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "  DOBRA"
                Else
                    mLinhas(ELmLinhas) = wwsNew(10) & "  " & wwsNew(11) & Format(wDireito(iP) - wGozados(iP), "0").PadLeft(10) & Space(7) & wwsNew(12)
                End If
                ' After the first printed row, the registro and name are blanked to 45 spaces, so
                ' they appear once per employee.
                wwsNew(10) = Space(45)
            Next
            If Opcao = "FERIAS_RELATO_TOTALDIAS" Then
                Call BarraData(wAdm, "I")
                Call Nova_Linha()
                ' The totals add every period, the current one included.
                mLinhas(ELmLinhas) = wwsNew(10) & "  " & wd & Format(wTotDireito, "0.0").Replace(".", ",").PadLeft(11) & Format(wTotGozados, "0").PadLeft(9) & Format(wTotDireito - wTotGozados, "0.0").Replace(".", ",").PadLeft(9)
            End If
        Next
        Acesso_TabCAD = 0

        Call Nova_Linha()
        mLinhas(ELmLinhas) = ""
        Call Nova_Linha()
        mLinhas(ELmLinhas) = "Quantidade de Funcionários:" & Str(wQtd)
        Call Relato_Fim(wTitulo)
        FrmPRINTx.Show()
        FrmPRINTx.Focus()

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' 2-3-6-4: the complementary terminations of the open payroll: the employees chosen (lines 2
    ''' and 3, or all) dismissed before it with a termination movement in it (tabmov R), each
    ''' verba with its value and the employee's net; shown on the print window.
    ''' </summary>
    Public Sub Imprimir_Rescisoes_Complementares()

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Rescisoes_Complementares"

        Dim wTabCAD As DataTable
        Dim wQtd As Integer = 0
        Dim wLiquido As Long
        Dim wTotal As Long = 0

        Call Relato_Inicio("RESCISÕES COMPLEMENTARES EM " & FolhaUSU_DataI_Barras & " a " & FolhaUSU_DataF_Barras, "Registro Nome" & Space(33) & "Demissão    Verba" & Space(41) & "Proventos     Descontos")
        nTabCAD = 0
        Call ACCESS_DATASET("SELECT * FROM tabcad WHERE situacao = 'D' AND datademissao > '0' AND datademissao < ? ORDER BY nome", "tabcad", "FOLHAnnn", FolhaUSU_DataI)
        wTabCAD = xTabCAD
        For Each wRowCAD As DataRow In wTabCAD.Rows
            If Not EvitaDUP_Registro_Escolhido(wRowCAD("registro")) Then Continue For
            nTabMOV = 0
            ' Reads the employee's type R movements in the open payroll, ordered by verba; an
            ' employee with none is skipped and not counted.
            Call Leitura_TABMOV(0, 0, wRowCAD("registro"), FolhaUSU, FolhaUSU, 0, "R", 0, "", -1, "verba")
            If xTabMOV.Rows.Count = 0 Then Continue For
            wQtd += 1
            wLiquido = 0
            Call ZeroAntes(wRowCAD("registro"), 6)
            wwsNew(10) = CampoZero & "   " & Mid(RTrim(wRowCAD("nome")) & Space(36), 1, 36)
            Call BarraData(wRowCAD("datademissao"), "I") : wwsNew(10) = wwsNew(10) & "  " & wd
            For Each wRowMOV As DataRow In xTabMOV.Rows
                ' Zero or negative values and verbas from 9900 up are left out of both the lines
                ' and the net.
                If wRowMOV("valor") <= 0 Or wRowMOV("verba") >= 9900 Then Continue For
                Call ZeroAntes(wRowMOV("verba"), 4)
                Call PONTUA(wRowMOV("valor"), 2)
                ' The verba's name comes from characters 5–44 of its mVerbas entry, padded to 40.
                wwsNew(11) = CampoZero & "-" & Mid(RTrim(Mid(mVerbas(wRowMOV("verba")), 5, 40)) & Space(40), 1, 40)
                ' A "-" in character 66 of the mVerbas entry makes the verba a discount: it is
                ' subtracted from the net and moved 14 columns right into the Descontos column;
                ' anything else counts as a proceed.
                If Mid(mVerbas(wRowMOV("verba")), 66, 1) = "-" Then
                    wLiquido -= wRowMOV("valor")
                    wwsNew(11) = wwsNew(11) & Space(14) & Space(14 - Len(wwsNew(1))) & wwsNew(1)
                Else
                    wLiquido += wRowMOV("valor")
                    wwsNew(11) = wwsNew(11) & Space(14 - Len(wwsNew(1))) & wwsNew(1)
                End If
                Call Nova_Linha()
                mLinhas(ELmLinhas) = wwsNew(10) & "  " & wwsNew(11)
                ' Later verbas of the same employee show 57 blanks where the registro, name and
                ' date were.
                wwsNew(10) = Space(57)
            Next
            ' The grand total adds each employee's net, with discounts already subtracted.
            wTotal += wLiquido
            Call PONTUA(wLiquido, 2)
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Space(59) & "Líquido da Rescisão Complementar: " & Space(14 - Len(wwsNew(1))) & wwsNew(1)
        Next

        Call Nova_Linha()
        mLinhas(ELmLinhas) = Linha_Tracos
        Call PONTUA(wTotal, 2)
        Call Nova_Linha()
        mLinhas(ELmLinhas) = "Quantidade de Rescisões Complementares:" & Str(wQtd) & "     Total Líquido: " & wwsNew(1)
        Call Relato_Fim("Rescisões Complementares")
        FrmPRINTx.Show()
        FrmPRINTx.Focus()

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
