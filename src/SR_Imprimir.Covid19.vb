' Builds printable COVID-19 reports from the payroll database. For each employee row that
' SQLTexto_Frm400_TabCAD loads into xTabCAD, the methods query tabreg (and tabmov) for that
' registro and append formatted text to mLinhas through Nova_Linha, using the shared header
' fields, wwsNew and wd scratch values. The first two methods list reductions (op1 19) and
' suspensions (op1 6 with campotxt16 X), filtered by the type letter from Frm400x.lbl405b; one
' prints a single chronological list per employee, the other prints two columns. The last two
' count suspended days inside an acquisition period, optionally saving a loss record, and split
' 1/3 vacation amounts between the vacation payroll and payroll 202012. Each method pushes its
' name onto the ELLocal/LocalPro trace on entry and pops it on exit, clamping the depth at zero.
Partial Module SR_Imprimir

    ''' <summary>
    ''' Prints one line per kept event, ordered by data1i, and ends with separate counts of
    ''' reductions and suspensions. With chk406 ticked, only rows whose folha is 202104 or later are
    ''' kept.
    ''' </summary>
    Sub Imprimir_Covid19_Suspensoes_Reducoes()
        ' Records this routine's name at the next depth of the LocalPro trace; the depth is
        ' decremented at the end of the method.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Imprimir = Imprimir_Covid19_Suspensoes_Reducoes"

        Dim i As Short
        Dim Registro As String = ""
        Dim Nome As String = ""
        Dim Reducao As Short = 0
        Dim Suspensao As Short = 0
        Dim TOTReducoes As Short = 0
        Dim TOTSuspensoes As Short = 0

        Dim Mes1 As Short = 0
        Dim Tudo As String = ""
        Dim z As Integer = 0
        Dim o As Short = 0
        Dim n As Integer = 0

        Dim Linha3 As String
        Dim Linha4 As String
        Dim Texto3(9) As String
        Dim Texto4(9) As String

        Dim A3 As Short = 0
        Dim A4 As Short = 0

        Dim DataI As String
        Dim DataF As String

        'FAZENDO DATA 1a - 31a
        DataI = Mid(Frm400x.lbl404b.Text, 1, 10)
        ' Tpg is the first letter of lbl405b. T keeps both kinds of event, S keeps only
        ' suspensions and R keeps only reductions; any other letter adds nothing to the title and
        ' keeps no rows.
        Dim Tpg As String = Mid(Frm400x.lbl405b.Text, 1, 1)
        Texto_NumeroTotal(DataI)
        ' The CampoNumero slices reorder a ddmmyyyy digit string into yyyymmdd; for example,
        ' 15042020 becomes 20200415.
        DataI = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
        '
        DataF = Mid(Frm400x.lbl404b.Text, 14, 10)
        Texto_NumeroTotal(DataF)
        DataF = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
        ' 31/12/2020
        DataI = "20200401"
        DataF = "20201231"

        Cabec0 = 0
        Pagina = 0
        Cabec1 = "Relação COVID19: "
        If Frm400x.chk406.Checked = True Then
            Cabec1 = Cabec1 & " Apenas 2021 - "
        Else
            Cabec1 = Cabec1 & " 2020/2021 - "
        End If
        If Tpg = "T" Then Cabec1 = Cabec1 & " Redução de Salário / Suspensões de Contrato"
        If Tpg = "S" Then Cabec1 = Cabec1 & " APENAS Suspensões de Contrato"
        If Tpg = "R" Then Cabec1 = Cabec1 & " APENAS Redução de Salário"

        ' These column titles match the line layout built below: a 53-character registro/name
        ' block, an 18-character type field, and then the start and end dates.
        Cabec2 = "Registro   NOME" & Space(42) & "TIPO MOV" & Space(6) & "DATA INICIAL    DATA FINAL"
        Cabec3 = "*"
        '
        db_Flag = 1
        EvitaDUP_Aviso_em_Processamento(1, "Montando " & Cabec1)
        '
        SQLTexto_Frm400_TabCAD()
        Tudo = Mid(Frm400x.lbl401b.Text, 1, 2)
        ' The progress bar is sized to the employee count and advanced once per employee by
        ' Pbar1_Rotina.
        Pbar1_Prepara(xTabCAD.Rows.Count)
        For n = 0 To xTabCAD.Rows.Count - 1
            Pbar1_Rotina()
            xRow_CAD = xTabCAD.Rows(CInt(n))
            Mes1 = 0
            '
            nTabREG = 0
            ' Str puts a leading space before non-negative numbers, which SQL ignores. Ordering by
            ' data1i makes each employee's events print in date order.
            SQLTEXTO = "SELECT * FROM tabreg where registro = " & Str(xRow_CAD("registro")) _
                        & " AND (op1 = " & Str(19) & " OR (op1 = " & Str(6) & " AND campotxt16 = 'X')) ORDER BY registro, data1i"
            ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")
            ' Mes1 tells whether this employee already has a printed event. At 0, the next kept
            ' row opens the block with the employee heading; at 1, the row goes on an indented
            ' continuation line.
            Mes1 = 0
            If xTabREG.Rows.Count > 0 Then
                For i = 0 To xTabREG.Rows.Count - 1
                    xRow_REG = xTabREG.Rows(i)
                    ' OK ends at 1 only when the row's kind matches Tpg. For example, Tpg S with
                    ' an op1 19 row leaves OK at 0, and the row is skipped.
                    OK = 0
                    If (Tpg = "T" Or Tpg = "S") And xRow_REG("op1") = 6 Then OK = 1
                    If (Tpg = "T" Or Tpg = "R") And xRow_REG("op1") = 19 Then OK = 1
                    '
                    If Frm400x.chk406.Checked = True Then
                        ' folha is compared as a yyyymm number, so 202103 is dropped and 202104 is
                        ' kept.
                        If xRow_REG("folha") < 202104 Then OK = 0
                    End If
                    '
                    If OK = 1 Then
                        If Mes1 = 0 Then
                            ' This builds the employee heading in wwsNew(1), which is padded to 50
                            ' characters so the event text lines up.
                            EvitaDUP_Linha_Matricula_Situacao_Nome("S", "N")
                            If Len(RTrim(wwsNew(1))) < 50 Then wwsNew(1) = RTrim(wwsNew(1)) & Space(50 - Len(RTrim(wwsNew(1))))
                            '
                            Nova_Linha()
                            mLinhas(ELmLinhas) = wwsNew(1)
                        Else
                            Nova_Linha()
                            ' The 52-space placeholder is trimmed away and rebuilt as 53 spaces
                            ' below, so heading lines and continuation lines both put the type at
                            ' column 54.
                            mLinhas(ELmLinhas) = Space(52)
                        End If
                        If xRow_REG("op1") = 6 Then
                            wwsNew(1) = "    SUSPENSÃO     "
                            Suspensao = Suspensao + 1
                        End If
                        If xRow_REG("op1") = 19 Then
                            ' On reduction rows, motivo is printed as the percentage; motivo 50
                            ' gives "--->Redução 50%" because Str adds a leading space.
                            wwsNew(1) = "--->Redução" & Str(xRow_REG("motivo")) & "%"
                            Reducao = Reducao + 1
                        End If
                        ' The type text is padded to 18 characters so the date columns align; text
                        ' that is already 18 characters or longer is left unchanged.
                        If Len(RTrim(wwsNew(1))) < 18 Then wwsNew(1) = RTrim(wwsNew(1)) & Space(18 - Len(RTrim(wwsNew(1))))
                        '
                        BarraData(xRow_REG("data1i"), "I")
                        ' BarraData has just left the start date, with slashes, in wd. Trim
                        ' reduces a continuation placeholder to empty text, so Space(53) restores
                        ' the indent.
                        mLinhas(ELmLinhas) = Trim(mLinhas(ELmLinhas)) & Space(53 - Len(Trim(mLinhas(ELmLinhas)))) & wwsNew(1) & " " & wd & "   "
                        '
                        If Val(xRow_REG("data1f")) > 0 Then
                            Data_Xdias_Data(xRow_REG("data1f"), -1, "I")
                            BarraData(wd, "I")
                            Data_Juliana(xRow_REG("data1i"), "I")
                            ' Each Data_Juliana call overwrites ww1(0), so the first result is
                            ' saved in ww1(11) before the second call, and the second in ww1(12).
                            ww1(11) = ww1(0)
                            Data_Juliana(xRow_REG("data1f"), "I")
                            ww1(12) = ww1(0)
                            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "  " & wd & "  Retorno OK - " & Str(ww1(12) - ww1(11)) & " dias"
                        Else
                            ' Without a return date, only suspensions get an end: motivo is taken
                            ' as a day count added to data1i to project the return. Reductions
                            ' print only their start date.
                            If xRow_REG("op1") = 6 Then
                                Data_Xdias_Data(xRow_REG("data1i"), xRow_REG("motivo"), "I")
                                BarraData(wd, "I")
                                ' ZeroAntes pads motivo to three digits in CampoZero; for example,
                                ' 60 becomes 060.
                                ZeroAntes(xRow_REG("motivo"), 3)
                                wwsNew(1) = CampoZero & " dias. Retorno NÃO automatico em " & wd & " "
                                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & wwsNew(1)
                            End If
                        End If
                        '
                        Mes1 = 1
                    End If
                Next i
            End If

            ' A dashed separator closes each employee block that printed at least one event.
            If Mes1 = 1 Then
                Nova_Linha()
                mLinhas(ELmLinhas) = Linha_Tracos
            End If

        Next n
        Nova_Linha()
        mLinhas(ELmLinhas) = Linha_Tracos
        Nova_Linha()
        ' These totals count events, not employees: an employee with two suspensions adds 2.
        mLinhas(ELmLinhas) = "Quantidade Total de Registros REDUÇÕES  : " & Str(Reducao)
        Nova_Linha()
        mLinhas(ELmLinhas) = "Quantidade Total de Registros SUSPENSÕES: " & Str(Suspensao)
        Nova_Linha()
        mLinhas(ELmLinhas) = "Quantidade Total de Registros TOTAL.....: " & Str(Reducao + Suspensao)

        FrmPRINTx.Text = "Lannelor - " & Cabec1
        '
        db_Flag = 0
        EvitaDUP_Aviso_em_Processamento(2, "")
        ' The database is closed once the report is built; the finished lines stay in mLinhas for
        ' Preenche_FrmPrint.
        ACCESS_DATABASE_ABRIR_FECHAR("FECHAR")
        BANCODADOS_FECHAR_2022("S", "S", "N")
        '
        If Frm400x.chkTodasEmpresas.Checked = False Then
            Preenche_FrmPrint(0, 0, "", "", "", "", "")
        Else
            If wwsNew(100) = "FIM" Then Preenche_FrmPrint(0, 0, "", "", "", "", "")
        End If
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Two-column layout: reduction texts start at column 56 and suspension texts at column 85, and
    ''' each employee with at least one kept event gets one block.
    ''' </summary>
    Sub Imprimir_Covid19_Suspensoes_Reducoes_Antiga()
        ELLocal = ELLocal + 1
        ' This records the same routine name as the method above, so the trace does not tell the
        ' two apart.
        LocalPro(ELLocal) = "SR_Imprimir = Imprimir_Covid19_Suspensoes_Reducoes"

        Dim i As Integer
        Dim Registro As String = ""
        Dim Nome As String = ""
        Dim Reducao As Short = 0
        Dim Suspensao As Short = 0
        Dim TOTReducoes As Short = 0
        Dim TOTSuspensoes As Short = 0

        Dim Mes1 As Short = 0
        Dim Tudo As String = ""
        Dim z As Integer = 0
        Dim o As Short = 0
        Dim n As Integer = 0

        Dim Linha3 As String
        Dim Linha4 As String
        Dim Texto3(9) As String
        Dim Texto4(9) As String

        Dim A3 As Short = 0
        Dim A4 As Short = 0

        Dim DataI As String
        Dim DataF As String

        'FAZENDO DATA 1a - 31a
        DataI = Mid(Frm400x.lbl404b.Text, 1, 10)
        Dim Tpg As String = Mid(Frm400x.lbl405b.Text, 1, 1)
        Texto_NumeroTotal(DataI)
        DataI = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
        '
        DataF = Mid(Frm400x.lbl404b.Text, 14, 10)
        Texto_NumeroTotal(DataF)
        DataF = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
        DataI = "20200401"
        DataF = "20200831"

        Cabec0 = 0
        Cabec1 = "Relação COVID19: "
        If Tpg = "T" Then Cabec1 = Cabec1 & " Redução de Salário / Suspensões de Contrato"
        If Tpg = "S" Then Cabec1 = Cabec1 & " APENAS Suspensões de Contrato"
        If Tpg = "R" Then Cabec1 = Cabec1 & " APENAS Redução de Salário"
        ' The title also carries the whole period text from lbl404b.
        Cabec1 = Cabec1 & " no Período: " & Frm400x.lbl404b.Text
        Cabec2 = "Registro   NOME" & Space(40) & "REDUÇÃO                       SUSPENSÃO"
        Cabec3 = "*"
        '
        db_Flag = 1
        EvitaDUP_Aviso_em_Processamento(1, "Montando " & Cabec1)
        '
        SQLTexto_Frm400_TabCAD()
        Tudo = Mid(Frm400x.lbl401b.Text, 1, 2)
        Pbar1_Prepara(xTabCAD.Rows.Count)
        For n = 0 To xTabCAD.Rows.Count - 1
            Pbar1_Rotina()
            xRow_CAD = xTabCAD.Rows(CInt(n))
            Mes1 = 0
            ' The per-employee text arrays are cleared; A3 and A4 count the entries filled from
            ' index 1.
            For o = 1 To 9
                Texto3(o) = ""
                Texto4(o) = ""
            Next o
            A3 = 0
            A4 = 0
            '
            nTabREG = 0
            If (Tpg = "T" Or Tpg = "S") Then
                ' The result is read from xTabREG. This call passes op1 6 and the X flag, and the
                ' reduction call below passes op1 19; both order by data1i.
                Leitura_TabREG(xRow_CAD("registro"), "6", "", "", "", "", "", "", "", "", "", "X", "data1i")
                If xTabREG.Rows.Count > 0 Then
                    For o = 0 To xTabREG.Rows.Count - 1
                        xRow_REG = xTabREG.Rows(o)
                        ' Only rows from payrolls 202003 to 202012 are considered.
                        If xRow_REG("folha") >= 202003 And xRow_REG("folha") <= 202012 Then
                            Resultado = "III"
                            EntreDatas(xRow_REG("data1i"), DataI, DataF)
                            Resultado = "DENTRO"
                            If Resultado = "DENTRO" Then
                                BarraData(xRow_REG("data1i"), "I")
                                A3 = A3 + 1
                                ' Each suspension entry shows the start date and motivo, labelled
                                ' Meses.
                                Texto3(A3) = wd & " Meses=" & Str(xRow_REG("motivo"))
                                Mes1 = 1
                                If Val(xRow_REG("data1f")) > 0 Then
                                    Data_Xdias_Data(xRow_REG("data1f"), -1, "I")
                                    BarraData(wd, "I")
                                    Texto3(A3) = Texto3(A3) & " Interrompido em " & wd
                                End If
                            End If
                        End If
                    Next o
                End If
            End If

            If (Tpg = "T" Or Tpg = "R") Then
                Leitura_TabREG(xRow_CAD("registro"), "19", "", "", "", "", "", "", "", "", "", "", "data1i")
                If xTabREG.Rows.Count > 0 Then
                    For o = 0 To xTabREG.Rows.Count - 1
                        xRow_REG = xTabREG.Rows(o)
                        If xRow_REG("folha") >= 202003 And xRow_REG("folha") <= 202012 Then
                            Resultado = "III"
                            EntreDatas(xRow_REG("data1i"), DataI, DataF)
                            Resultado = "DENTRO"
                            If Resultado = "DENTRO" Then
                                ' PONTUA's result, read from wwsNew(1), is right-aligned to 10
                                ' characters, so an 8-character value gets two leading spaces. The
                                ' percentage printed here comes from op2.
                                PONTUA(xRow_CAD("salariow"), 2)
                                BarraData(xRow_REG("data1i"), "I")
                                A4 = A4 + 1
                                Texto4(A4) = "R$ " & Space(10 - Len(wwsNew(1))) & wwsNew(1) & " em " & wd & Str(xRow_REG("op2")) & "%"
                                Mes1 = 1
                                If Val(xRow_REG("data1f")) > 0 Then
                                    Data_Xdias_Data(xRow_REG("data1f"), -1, "I")
                                    BarraData(wd, "I")
                                    Texto4(A4) = Texto4(A4) & " Interrompido em " & wd
                                End If
                            End If
                        End If
                    Next o
                End If
            End If
            '
            If Mes1 = 1 Then
                ' The heading built here goes on the first reduction line and is then cleared. As
                ' a result, when reductions exist, the first suspension line starts with 84 blank
                ' columns; when there are none, the heading goes on the suspension line instead.
                EvitaDUP_Linha_Matricula_Situacao_Nome("S", "N")
                For o = 1 To A4
                    If Trim(Texto4(o)) <> "" Then
                        If o = 1 Then
                            Nova_Linha()
                            mLinhas(ELmLinhas) = Trim(wwsNew(1)) & Space(55 - Len(Trim(wwsNew(1)))) & Trim(Texto4(o))
                            wwsNew(1) = ""
                        Else
                            Nova_Linha()
                            mLinhas(ELmLinhas) = Space(55) & Trim(Texto4(o))
                        End If
                    End If
                Next o
                '
                For o = 1 To A3
                    If Trim(Texto3(o)) <> "" Then
                        If o = 1 Then
                            Nova_Linha()
                            mLinhas(ELmLinhas) = Trim(wwsNew(1)) & Space(84 - Len(Trim(wwsNew(1)))) & Trim(Texto3(o))
                            wwsNew(1) = ""
                        Else
                            Nova_Linha()
                            mLinhas(ELmLinhas) = Space(84) & Trim(Texto3(o))
                        End If
                    End If
                Next o
                '
                Suspensao = Suspensao + 1
            End If

        Next n
        Nova_Linha()
        mLinhas(ELmLinhas) = Linha_Tracos
        Nova_Linha()
        mLinhas(ELmLinhas) = "Quantidade Total de Registros Listados: " & Str(Suspensao)
        FrmPRINTx.Text = "Lannelor - " & Cabec1
        '
        db_Flag = 0
        EvitaDUP_Aviso_em_Processamento(2, "")
        ACCESS_DATABASE_ABRIR_FECHAR("FECHAR")
        BANCODADOS_FECHAR_2022("S", "S", "N")
        '
        If Frm400x.chkTodasEmpresas.Checked = False Then
            Preenche_FrmPrint(0, 0, "", "", "", "", "")
        Else
            If wwsNew(100) = "FIM" Then Preenche_FrmPrint(0, 0, "", "", "", "", "")
        End If
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' BEM "Perda de Férias por Suspensão Covid": for the employees chosen (lines 2 and 3, or all)
    ''' with BEM suspensions (TABREG 6, campotxt16 X: data1i the start, data1f the return, or
    ''' motivo days when it has none), the current acquisition period (Verifica_Folhas_Periodo_
    ''' Aquisitivo's start, twelve months) and the suspension days in it. The CLT's loss rule (art.
    ''' 133) as applied to the suspension: more than 30 days in the period lose it, and the new
    ''' period starts on the return. With line 5 SIM the lost period is recorded as FrmFeriasAjuste's
    ''' "Perda de Férias" (TABREG 3, gozo 99999999, aquisitivo up to the day before the return), so
    ''' a new run finds the new period and records nothing twice.
    ''' </summary>
    Public Sub Imprimir_Covid19_Perda_Ferias()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir = Imprimir_Covid19_Perda_Ferias"

        Dim wTabCAD As DataTable
        ' Records are saved only when lbl405b starts with SIM; otherwise the report only shows the
        ' result.
        Dim wGravar As Boolean = (Mid(Frm400x.lbl405b.Text, 1, 3) = "SIM")
        Dim wIni, wFim, wRetorno, wVolta As String
        Dim wJI, wJF, wJ1, wJ2 As Double
        Dim wDias As Integer
        Dim wQtd As Integer = 0
        Dim wPerdas As Integer = 0

        Call Relato_Inicio("Relação COVID19: Perda de Férias por Suspensão do Contrato (mais de 30 dias no Período Aquisitivo)", "Registro Nome" & Space(33) & "Período Aquisitivo        Dias Suspensos  Situação")
        Call SQLTexto_Frm400_TabCAD()
        ' Keeping the table in wTabCAD lets the loop continue over the employee list even if later
        ' calls reassign the shared xTabCAD.
        wTabCAD = xTabCAD
        For Each wRowCAD As DataRow In wTabCAD.Rows
            xRow_CAD = wRowCAD
            ' Employees not selected on the form are skipped.
            If Not EvitaDUP_Registro_Escolhido(xRow_CAD("registro")) Then Continue For
            SQLTEXTO = "SELECT * FROM tabreg WHERE registro = ? AND op1 = 6 AND campotxt16 = 'X' ORDER BY data1i"
            Call ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn", xRow_CAD("registro"))
            ' Employees with no flagged suspension are neither listed nor counted.
            If xTabREG.Rows.Count = 0 Then Continue For

            ' The period in progress when the first suspension starts (the periods before it, still to
            ' be enjoyed, were complete by then).
            Call Verifica_Folhas_Periodo_Aquisitivo()
            ' FolhaPAqProxI is read after Verifica_Folhas_Periodo_Aquisitivo and used as a
            ' yyyymmdd period start.
            wIni = CStr(FolhaPAqProxI)
            ' The 12-month window moves forward until its end falls on or after the first
            ' suspension's start. For example, with a start of 20190310 and a first suspension on
            ' 20200601, the window 20190310–20200309 is passed over and 20200310–20210309 is used.
            ' A suspension that begins before the first window keeps that window.
            Do
                Call Data_Xmeses_Data(wIni, 12, "I")
                Call Data_Xdias_Data(wd, -1, "I") : wFim = wd
                If Val(wFim) >= Val(xTabREG.Rows(0)("data1i")) Then Exit Do
                Call Data_Xdias_Data(wFim, 1, "I") : wIni = wd
            Loop
            Call Data_Juliana(wIni, "I") : wJI = ww1(0)
            Call Data_Juliana(wFim, "I") : wJF = ww1(0)
            wDias = 0 : wVolta = ""
            For Each wRowREG As DataRow In xTabREG.Rows
                ' Adding "" turns a null data1f into empty text, so Val gives 0.
                wRetorno = RTrim(wRowREG("data1f") & "")
                ' Without a return date, the return is projected as data1i plus motivo days.
                If Val(wRetorno) = 0 Then Call Data_Xdias_Data(wRowREG("data1i"), Val(wRowREG("motivo") & ""), "I") : wRetorno = wd
                ' Each suspension is clipped to the window: its first day or the window start,
                ' whichever is later, through the day before the return or the window end,
                ' whichever is earlier, counting both ends. A suspension from 20200601 with a
                ' return on 20200731 inside 20200310–20210309 adds 60 days, and one wholly outside
                ' adds nothing.
                Call Data_Juliana(wRowREG("data1i"), "I") : wJ1 = Math.Max(ww1(0), wJI)
                Call Data_Juliana(wRetorno, "I") : wJ2 = Math.Min(ww1(0) - 1, wJF)
                ' wVolta keeps the return of the last overlapping suspension in data1i order; the
                ' day before it becomes the end of the lost period.
                If wJ2 >= wJ1 Then wDias += CInt(wJ2 - wJ1 + 1) : wVolta = wRetorno
            Next

            ' wQtd counts every employee with a suspension row, including those with 0 days in the
            ' window.
            wQtd += 1
            Call ZeroAntes(xRow_CAD("registro"), 6)
            Call BarraData(wIni, "I") : wwsNew(11) = wd
            Call BarraData(wFim, "I") : wwsNew(11) = wwsNew(11) & " a " & wd
            Call Nova_Linha()
            ' The registro is zero-padded to 6 and the name is cut or padded to 36. Only more than
            ' 30 days prints PERDE, so exactly 30 prints NÃO PERDE.
            mLinhas(ELmLinhas) = CampoZero & "   " & Mid(RTrim(xRow_CAD("nome")) & Space(36), 1, 36) & "  " & wwsNew(11) & Format(wDias).PadLeft(17) & "  " & IIf(wDias > 30, "PERDE", "NÃO PERDE")
            If wDias > 30 And wGravar Then
                ' The lost period as FrmFeriasAjuste records a "Perda de Férias (Afastamento)".
                Call Data_Xdias_Data(wVolta, -1, "I")
                ' Gravacao_TabREG takes its input from these shared wTabReg_ fields, so all of
                ' them are set before the call.
                wTabReg_Registro = CLng(xRow_CAD("registro"))
                wTabReg_OP1 = 3 : wTabReg_OP2 = 1
                wTabReg_campotxt16 = "AJ" : wTabReg_campotxt24 = "0" : wTabReg_Comentario = "0"
                wTabReg_Motivo = 0 : wTabReg_Ref1 = 0 : wTabReg_Ref2 = 0 : wTabReg_Ref3 = 0 : wTabReg_OS = nOS
                wTabReg_data1i = "99999999" : wTabReg_data1f = "99999999"
                wTabReg_data2i = wIni : wTabReg_data2f = wd
                Call Gravacao_TabREG()
                ' BarraData overwrites wd, so it runs only after wd has been stored as data2f. The
                ' formatted end date is then used in the log text.
                Call BarraData(wd, "I")
                ' The first 10 characters of wwsNew(11) are the period start already formatted
                ' with slashes.
                Call Gravacao_LOG(wwTimer3x, xRow_CAD("registro"), "Perda de Férias (Suspensão BEM) Periodo Aquisitivo: " & Mid(wwsNew(11), 1, 10) & " a " & wd)
                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & " - GRAVADA"
                wPerdas += 1
            End If
        Next

        Call Nova_Linha()
        mLinhas(ELmLinhas) = ""
        Call Nova_Linha()
        mLinhas(ELmLinhas) = "Quantidade de Funcionários com Suspensões:" & Str(wQtd)
        Call Nova_Linha()
        mLinhas(ELmLinhas) = "Perdas de Férias Gravadas...............:" & Str(wPerdas)
        Call Relato_Fim("Perda de Férias por Suspensão Covid")

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' BEM "Listagem 1/3 Férias 12/2020": for the employees chosen (lines 2 and 3, or all) with BEM
    ''' agreements (TABREG 19 reduction or 6-X suspension), their vacations (TABREG 3) of the 2020
    ''' payrolls (202003 to 202012): the gozo, the acquisition period and the 1/3 (verba 42) of the
    ''' vacation's payroll (folhatipo F) and the one left for the payroll of 12/2020 (folha 202012,
    ''' lote aaaamm or aaaammdd of the vacation's payroll, as the vacation receipt reads it).
    ''' </summary>
    Public Sub Imprimir_Covid19_Ferias_Terco_202012()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir = Imprimir_Covid19_Ferias_Terco_202012"

        Dim wTabCAD As DataTable
        Dim wFerias As DataTable
        Dim wNasFerias, wEm202012 As Double
        Dim wTotal As Double = 0
        Dim wQtd As Integer = 0

        Call Relato_Inicio("Relação COVID19: 1/3 das Férias para 12/2020 dos Funcionários com Redução/Suspensão (BEM)", "Registro Nome" & Space(34) & "Gozo das Férias".PadRight(25) & "Período Aquisitivo".PadRight(23) & "1/3 nas Férias".PadLeft(16) & "1/3 em 12/2020".PadLeft(16))
        Call SQLTexto_Frm400_TabCAD()
        wTabCAD = xTabCAD
        For Each wRowCAD As DataRow In wTabCAD.Rows
            xRow_CAD = wRowCAD
            If Not EvitaDUP_Registro_Escolhido(xRow_CAD("registro")) Then Continue For
            ' This query only checks that the employee has a reduction or a flagged suspension;
            ' its rows are not used further.
            Call ACCESS_DATASET("SELECT * FROM tabreg WHERE registro = ? AND (op1 = 19 OR (op1 = 6 AND campotxt16 = 'X'))", "tabreg", "FOLHAnnn", xRow_CAD("registro"))
            If xTabREG.Rows.Count = 0 Then Continue For
            ' Each 2020 vacation, ordered by data1i, produces one output line, even when both
            ' amounts are zero.
            Call ACCESS_DATASET("SELECT * FROM tabreg WHERE registro = ? AND op1 = 3 AND folha >= 202003 AND folha <= 202012 ORDER BY data1i", "tabreg", "FOLHAnnn", xRow_CAD("registro"))
            ' The vacation rows are kept in wFerias before the next ACCESS_DATASET call.
            wFerias = xTabREG
            ' One query fetches the active verba 42 movements for every vacation: those in payroll
            ' 202012 and those on vacation payrolls.
            Call ACCESS_DATASET("SELECT * FROM tabmov WHERE registro = ? AND verba = 42 AND situacao = 'A' AND (folha = 202012 OR folhatipo = 'F')", "tabmov", "FOLHAnnn", xRow_CAD("registro"))
            For Each wRowREG As DataRow In wFerias.Rows
                wNasFerias = 0 : wEm202012 = 0
                For Each wRowMOV As DataRow In xTabMOV.Rows
                    ' A 202012 movement belongs to the vacation whose folha equals the first six
                    ' characters of its lote; lote 20200715 or 202007 both match folha 202007.
                    ' Because ElseIf is used, a movement is never counted in both columns.
                    If wRowMOV("folha") = 202012 And Mid(CStr(wRowMOV("lote")), 1, 6) = CStr(wRowREG("folha")) Then
                        wEm202012 += wRowMOV("valor")
                    ElseIf UCase(RTrim(wRowMOV("folhatipo") & "")) = "F" And wRowMOV("folha") = wRowREG("folha") Then
                        wNasFerias += wRowMOV("valor")
                    End If
                Next
                ' wQtd counts vacations, not employees, and wTotal adds up only the 12/2020 share.
                wQtd += 1
                wTotal += wEm202012
                Call ZeroAntes(xRow_CAD("registro"), 6)
                Call BarraData(wRowREG("data1i"), "I") : wwsNew(11) = wd
                Call BarraData(wRowREG("data1f"), "I") : wwsNew(11) = wwsNew(11) & " a " & wd
                Call BarraData(wRowREG("data2i"), "I") : wwsNew(12) = wd
                Call BarraData(wRowREG("data2f"), "I") : wwsNew(12) = wwsNew(12) & " a " & wd
                ' The first PONTUA result is copied to wwsNew(13) before the second call
                ' overwrites wwsNew(1).
                Call PONTUA(wNasFerias, 2) : wwsNew(13) = wwsNew(1)
                Call PONTUA(wEm202012, 2)
                Call Nova_Linha()
                ' The line has the zero-padded registro, a 36-character name, the gozo and
                ' acquisition periods, then the two amounts, each right-aligned to 16 characters.
                mLinhas(ELmLinhas) = CampoZero & "   " & Mid(RTrim(xRow_CAD("nome")) & Space(36), 1, 36) & "  " & wwsNew(11) & "  " & wwsNew(12) & wwsNew(13).PadLeft(16) & wwsNew(1).PadLeft(16)
            Next
        Next

        Call Nova_Linha()
        mLinhas(ELmLinhas) = ""
        Call PONTUA(wTotal, 2)
        Call Nova_Linha()
        mLinhas(ELmLinhas) = "Quantidade de Férias:" & Str(wQtd) & "     Total do 1/3 em 12/2020: " & wwsNew(1)
        Call Relato_Fim("1/3 Férias 12/2020")

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
