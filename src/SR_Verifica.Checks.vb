' Answers per-employee and per-period questions for the payroll by turning date pairs into
' AAAAMMDD, reading tabreg rows into the separate table xTabREG9 through Verifica_Le_TabREG9, and
' counting the days that overlap the requested period. Results go into shared globals (QtdDias*
' counters, the mAfastaDATAS/mFeriasDatas/mSuspensaoDatas arrays, wwsNew slots, ww1, ERRO) that
' the caller reads right after the call. The composite routines reuse the simple ones: the
' admission/termination check calls the vacation, absence and suspension routines with "II", and
' Verifica_Semanas_da_Folha calls the Sunday and holiday counters and subtracts their results.
' Many routines need xRow_CAD and the open payroll globals (FolhaUSU, FolhaUSU_DataI/F) loaded
' first. Each public routine pushes its name on LocalPro/ELLocal on entry and pops it on exit,
' never letting ELLocal go below 0.
Partial Module SR_Verifica

    '----------------------------------------------------------------------------------------------
    ' Datas: as rotinas abaixo recebem datas AAAAMMDD ("I") ou DDMMAAAA ("N"); o 1o caracter do
    ' Sentido vale para a 1a data e o 2o para a 2a (sem o 2o vale o 1o).
    ' Os registros de tabreg ficam em xTabREG9 (nTabREG = 9) para não mexer no xTabREG de quem chama.
    '----------------------------------------------------------------------------------------------

    Private wRowREG9 As System.Data.DataRow

    ''' <summary>
    ''' Normalizes any date text to bare digits in AAAAMMDD order, or "" when there is no usable
    ''' date. Callers treat "" as "no date". For example, "05/07/2021" with sentido "N" gives
    ''' "20210705".
    ''' </summary>
    Private Function Verifica_Data_Inverte(ByVal wData As String, ByVal wSentido As String) As String
        Dim i As Integer
        Dim wDig As String = ""
        wData = CStr(wData)
        For i = 1 To Len(wData)
            ' Keeps only the characters "0" to "9", so slashes, dashes and spaces vanish:
            ' "05/07/2021" becomes "05072021".
            If Mid(wData, i, 1) >= "0" And Mid(wData, i, 1) <= "9" Then wDig = wDig & Mid(wData, i, 1)
        Next
        ' No digits at all, or digits that are all zero such as "00000000", count as an empty
        ' date.
        If Val(wDig) = 0 Then Return ""
        ' Only an 8-digit DDMMAAAA value is reordered. With "I", or with any other length, the
        ' digits come back unchanged.
        If UCase(wSentido) = "N" And Len(wDig) = 8 Then
            wDig = Mid(wDig, 5, 4) & Mid(wDig, 3, 2) & Mid(wDig, 1, 2)
        End If
        Return wDig
    End Function

    ''' <summary>
    ''' Turns AAAAMMDD into a Date by splitting it at fixed positions. A year of 9000 or more maps
    ''' to Date.MaxValue, so the open-end marker "99999999" sorts after every real date.
    ''' </summary>
    Private Function Verifica_Data_Para_Date(ByVal wData As String) As Date
        ' "99999999" e datas acima de 9998 (sem final) viram a maior data.
        If Val(Mid(wData, 1, 4)) >= 9000 Then Return Date.MaxValue.Date
        ' DateSerial rolls out-of-range parts over instead of failing, so a day of "00" gives the
        ' last day of the previous month.
        Return DateSerial(Val(Mid(wData, 1, 4)), Val(Mid(wData, 5, 2)), Val(Mid(wData, 7, 2)))
    End Function

    ''' <summary>
    ''' Inverse of Verifica_Data_Para_Date: it gives back AAAAMMDD so the result can be compared as
    ''' text with the other AAAAMMDD strings.
    ''' </summary>
    Private Function Verifica_Date_Para_Texto(ByVal wData As Date) As String
        Return wData.ToString("yyyyMMdd")
    End Function

    ''' <summary>
    ''' AAAAMMDD to DD/MM/AAAA for messages. For example, "20210705" becomes "05/07/2021".
    ''' </summary>
    Private Function Verifica_Data_Barras(ByVal wData As String) As String
        Return Mid(wData, 7, 2) & "/" & Mid(wData, 5, 2) & "/" & Mid(wData, 1, 4)
    End Function

    ' Dias (contando o 1o e o último) do trecho comum entre [wI1,wF1] e [wI2,wF2].
    Private Function Verifica_Dias_Comuns(ByVal wI1 As Date, ByVal wF1 As Date, ByVal wI2 As Date, ByVal wF2 As Date) As Integer
        ' The common stretch starts at the later of the two starts and ends at the earlier of the
        ' two ends. For [1..10] and [5..20] it is 5..10, which DateDiff + 1 counts as 6 days.
        Dim wI As Date = IIf(wI1 > wI2, wI1, wI2)
        Dim wF As Date = IIf(wF1 < wF2, wF1, wF2)
        ' Disjoint intervals give 0. Every caller uses 0 to skip a record as outside the period.
        If wF < wI Then Return 0
        Return CInt(DateDiff(DateInterval.Day, wI, wF)) + 1
    End Function

    ''' <summary>
    ''' Reads tabreg into xTabREG9 instead of xTabREG. nTabREG is set to 9 for the read and then
    ''' restored, so the caller's own xTabREG rows stay as they were.
    ''' </summary>
    Private Sub Verifica_Le_TabREG9(ByVal wSQL As String, ParamArray wValores() As Object)
        Dim wGuardaTab As Short = nTabREG
        nTabREG = 9
        ACCESS_DATASET(wSQL, "tabreg", "FOLHAnnn", wValores)
        nTabREG = wGuardaTab
        ' Leaves at least an empty table, so the Rows.Count loops in the callers run zero times
        ' instead of failing.
        If xTabREG9 Is Nothing Then xTabREG9 = New System.Data.DataTable
    End Sub

    ''' <summary>
    ''' The first letter of wSentido sets the format of wDataI, and the second letter (or the first
    ''' again) sets the format of wDataF. Both dates come back as AAAAMMDD through the ByRef
    ''' parameters.
    ''' </summary>
    Private Sub Verifica_Periodo(ByVal wDataI As String, ByVal wDataF As String, ByVal wSentido As String, ByRef wI As String, ByRef wF As String)
        Dim wS2 As String = Mid(wSentido, 2, 1)
        If wS2 = "" Then wS2 = Mid(wSentido, 1, 1)
        wI = Verifica_Data_Inverte(wDataI, Mid(wSentido, 1, 1))
        wF = Verifica_Data_Inverte(wDataF, wS2)
        ' A missing start opens the period from "19000101", and a missing end leaves it open with
        ' "99999999". Downstream code checks for "99999999" as "no end".
        If wI = "" Then wI = "19000101"
        If wF = "" Then wF = "99999999"
    End Sub

    '----------------------------------------------------------------------------------------------
    ' AFASTAMENTOS (tabreg op1 = 6, op2 < 100).  data1i = afastamento, data1f = RETORNO (0 = sem).
    ' Acesso_TabCAD > 0: só o funcionário; = 0: todos (mselREG_AFASTA na ordem do registro).
    ' Saída: ELafasta / ELselREG_AFASTA, mselREG_AFASTA, mAfastaDATAS (1-8 inicio, 9-16 retorno ou
    ' 99999999), mAFastaMotivo (1-2 motivo, 4-11 inicio, 12-19 retorno, 21-120 comentario,
    ' 121-122 motivo, 124-125 motivo eSocial), mAfastaDIAS e as QtdDiasAfasta*.
    '----------------------------------------------------------------------------------------------
    Public Sub Verifica_AFASTAMENTO(ByVal wDataI As String, ByVal wDataF As String, ByVal wSentido As String)
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Verifica: Verifica_AFASTAMENTO"

        Dim wI As String = "", wF As String = ""
        Dim z As Integer
        Dim wIni As String, wRet As String, wMotivo As String
        Dim dIni As Date, dUltimo As Date, dI As Date, dF As Date
        Dim wDias As Integer

        ' Period bounds come back as AAAAMMDD text for the SQL and as Date values for the overlap
        ' counts.
        Verifica_Periodo(wDataI, wDataF, wSentido, wI, wF)
        dI = Verifica_Data_Para_Date(wI) : dF = Verifica_Data_Para_Date(wF)

        ' Every output counter is zeroed first, so results from an earlier call or employee never
        ' add up with this one.
        ELafasta = 0 : ELselREG_AFASTA = 0
        QtdDiasAfastaTotal = 0 : QtdDiasAfastaAcidente = 0 : QtdDiasAfastaAtestado = 0
        QtdDiasAfastaLicenca = 0 : QtdDiasAfastaMater = 0 : QtdDiasAfastaMilitar = 0

        Dim wValores As New List(Of Object)
        ' Only the start is filtered in SQL. The return date can be 0 (still on leave), so whether
        ' the leave reaches the period is decided in the loop.
        SQLTEXTO = "SELECT * FROM tabreg WHERE op1 = 6 AND op2 < 100 AND data1i <= ?" : wValores.Add(wF)
        ' With Acesso_TabCAD > 0 only that employee's rows are read. With 0 all employees come
        ' back, grouped by registro.
        If Acesso_TabCAD > 0 Then SQLTEXTO = SQLTEXTO & " AND registro = ?" : wValores.Add(Acesso_TabCAD)
        SQLTEXTO = SQLTEXTO & " ORDER BY registro, data1i"
        Verifica_Le_TabREG9(SQLTEXTO, wValores.ToArray())

        For z = 0 To xTabREG9.Rows.Count - 1
            wRowREG9 = xTabREG9.Rows(z)
            wIni = Verifica_Data_Inverte(wRowREG9("data1i"), "I")
            ' A leave row without a start date is ignored entirely.
            If wIni = "" Then Continue For
            wRet = Verifica_Data_Inverte(wRowREG9("data1f"), "I")
            dIni = Verifica_Data_Para_Date(wIni)
            ' With no return date the leave is open-ended. "99999999" goes into the output arrays
            ' and the last day becomes Date.MaxValue.
            If wRet = "" Then
                wRet = "99999999" : dUltimo = Date.MaxValue.Date
            Else
                ' O dia do retorno já é trabalhado.
                dUltimo = Verifica_Data_Para_Date(wRet).AddDays(-1)
                ' When the return falls on the start day, the leave still counts as one day
                ' instead of a reversed interval.
                If dUltimo < dIni Then dUltimo = dIni
            End If
            ' Days of this leave inside the period. Leave 10..14 against a period starting on day
            ' 12 gives 3.
            wDias = Verifica_Dias_Comuns(dIni, dUltimo, dI, dF)
            If wDias = 0 Then Continue For
            ' Once the arrays are full the loop stops, and the remaining rows are left out of the
            ' arrays and of every QtdDiasAfasta* total.
            If ELafasta >= UBound(mAfastaDATAS) Then Exit For

            ' The reason code is the first two characters of campotxt16, padded with spaces when
            ' it is shorter.
            wMotivo = Mid(RTrim(wRowREG9("campotxt16") & "") & "  ", 1, 2)
            ELafasta += 1
            mAfastaDATAS(ELafasta) = wIni & wRet
            mAfastaDIAS(ELafasta) = wDias
            ' Builds the fixed layout described in the header. It is the reason code, a space, the
            ' 16 date digits and a space, then the comment cut or padded to 100 characters. The
            ' reason code follows again, then a space and the two-character campotxt24 code.
            mAFastaMotivo(ELafasta) = wMotivo & " " & wIni & wRet & " " & Mid(RTrim(wRowREG9("comentario") & "") & Space(100), 1, 100) & wMotivo & " " & Mid(RTrim(wRowREG9("campotxt24") & "") & "  ", 1, 2)
            mselREG_AFASTA(ELafasta) = wRowREG9("registro")

            QtdDiasAfastaTotal += wDias
            ' Only the first letter picks the bucket. Reasons starting with any other letter, "P"
            ' included, add to QtdDiasAfastaTotal only.
            Select Case Mid(wMotivo, 1, 1)
                Case "O" : QtdDiasAfastaAcidente += wDias
                Case "Q" : QtdDiasAfastaMater += wDias
                Case "R" : QtdDiasAfastaMilitar += wDias
                Case "X" : QtdDiasAfastaLicenca += wDias
            End Select
            ' Os 15 primeiros dias de doença ou acidente (O1, O3, P1, P3) são pagos pela empresa:
            ' conta como Atestado a parte deles que cai no período.
            If wMotivo = "O1" Or wMotivo = "O3" Or wMotivo = "P1" Or wMotivo = "P3" Then
                ' The window covers the start day plus 14, so 15 days, and is cut short if the
                ' leave ends sooner. A leave from day 10 counts days 10 to 24. If the period only
                ' starts on day 20, just days 20 to 24 (5) go to Atestado.
                Dim d15 As Date = dIni.AddDays(14)
                If d15 > dUltimo Then d15 = dUltimo
                QtdDiasAfastaAtestado += Verifica_Dias_Comuns(dIni, d15, dI, dF)
            End If
        Next
        ' Both counters end equal, and both index the same entries of the four output arrays.
        ELselREG_AFASTA = ELafasta

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' FÉRIAS (tabreg op1 = 3): data1i-data1f gozo, data2i-data2f período aquisitivo, ref2 = dias
    ' perdidos por faltas.  mFeriasDatas: 1-8 e 9-16 gozo, 17-24 e 25-32 aquisitivo, 33-44
    ' registro, 45-46 dias perdidos, 201-208 acesso.  wwsNew(81) = "DENTRO" quando o gozo começa
    ' no período.
    '----------------------------------------------------------------------------------------------
    Public Sub Verifica_FERIAS(ByVal wDataI As String, ByVal wDataF As String, ByVal wSentido As String)
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Verifica: Verifica_FERIAS"

        Dim wI As String = "", wF As String = ""
        Dim z As Integer
        Dim wIni As String, wFim As String
        Dim dI As Date, dF As Date
        Dim wDias As Integer

        Verifica_Periodo(wDataI, wDataF, wSentido, wI, wF)
        dI = Verifica_Data_Para_Date(wI) : dF = Verifica_Data_Para_Date(wF)

        ' wwsNew(81) stays "FORA" unless some vacation in the loop starts inside the period.
        ELFerias = 0 : ELselREG_FERIAS = 0 : QtdDiasFerias = 0
        wwsNew(81) = "FORA"

        Dim wValores As New List(Of Object)
        ' Vacations always have both dates, so the overlap test is done in SQL: start on or before
        ' the period end and end on or after the period start.
        SQLTEXTO = "SELECT * FROM tabreg WHERE op1 = 3 AND data1i <= ? AND data1f >= ?" : wValores.Add(wF) : wValores.Add(wI)
        If Acesso_TabCAD > 0 Then SQLTEXTO = SQLTEXTO & " AND registro = ?" : wValores.Add(Acesso_TabCAD)
        SQLTEXTO = SQLTEXTO & " ORDER BY registro, data1i"
        Verifica_Le_TabREG9(SQLTEXTO, wValores.ToArray())

        For z = 0 To xTabREG9.Rows.Count - 1
            wRowREG9 = xTabREG9.Rows(z)
            wIni = Verifica_Data_Inverte(wRowREG9("data1i"), "I")
            wFim = Verifica_Data_Inverte(wRowREG9("data1f"), "I")
            ' A row missing either date is skipped instead of being treated as open-ended.
            If wIni = "" Or wFim = "" Then Continue For
            wDias = Verifica_Dias_Comuns(Verifica_Data_Para_Date(wIni), Verifica_Data_Para_Date(wFim), dI, dF)
            If wDias = 0 Then Continue For
            ' Stops adding entries, and days to QtdDiasFerias, once mFeriasDatas is full.
            If ELFerias >= UBound(mFeriasDatas) Then Exit For

            ELFerias += 1
            ' The code reads the 12-digit registro from CampoZero and copies it into wwsNew(82).
            ' The next ZeroAntes call reuses CampoZero for the 2-digit lost days.
            ZeroAntes(wRowREG9("registro"), 12) : wwsNew(82) = CampoZero
            ZeroAntes(Val(wRowREG9("ref2") & ""), 2)
            ' Positions 1-16 hold the rest dates. The acquisition dates at 17-32 are "00000000"
            ' when missing, followed by registro (33-44) and lost days (45-46). 154 spaces fill
            ' positions 47-200, and acesso is zero-padded to 8 digits at 201-208.
            mFeriasDatas(ELFerias) = wIni & wFim & Mid(Verifica_Data_Inverte(wRowREG9("data2i"), "I") & "00000000", 1, 8) & Mid(Verifica_Data_Inverte(wRowREG9("data2f"), "I") & "00000000", 1, 8) & wwsNew(82) & CampoZero & Space(154) & Format(Val(wRowREG9("acesso")), "00000000")
            mselREG_Ferias(ELFerias) = wRowREG9("registro")
            QtdDiasFerias += wDias
            ' Text comparison works because all three values are AAAAMMDD. A vacation that began
            ' before the period still adds its days but does not set "DENTRO".
            If wIni >= wI And wIni <= wF Then wwsNew(81) = "DENTRO"
        Next
        ELselREG_FERIAS = ELFerias

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' SUSPENSÕES (tabreg op1 = 23): data1i primeiro e data1f último dia.  mSuspensaoDatas: 1-8
    ' registro, 9-16 início, 17-24 final.
    '----------------------------------------------------------------------------------------------
    Public Sub Verifica_SUSPENSOES(ByVal wDataI As String, ByVal wDataF As String, ByVal wSentido As String)
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Verifica: Verifica_SUSPENSOES"

        Dim wI As String = "", wF As String = ""
        Dim z As Integer
        Dim wIni As String, wFim As String
        Dim wDias As Integer

        Verifica_Periodo(wDataI, wDataF, wSentido, wI, wF)

        ELselSUSPENSAO = 0 : QtdDiasSuspensao = 0

        Dim wValores As New List(Of Object)
        ' As with leaves, only the start is filtered in SQL, and the end is checked through the
        ' overlap count.
        SQLTEXTO = "SELECT * FROM tabreg WHERE op1 = 23 AND data1i <= ?" : wValores.Add(wF)
        If Acesso_TabCAD > 0 Then SQLTEXTO = SQLTEXTO & " AND registro = ?" : wValores.Add(Acesso_TabCAD)
        SQLTEXTO = SQLTEXTO & " ORDER BY registro, data1i"
        Verifica_Le_TabREG9(SQLTEXTO, wValores.ToArray())

        For z = 0 To xTabREG9.Rows.Count - 1
            wRowREG9 = xTabREG9.Rows(z)
            wIni = Verifica_Data_Inverte(wRowREG9("data1i"), "I")
            If wIni = "" Then Continue For
            wFim = Verifica_Data_Inverte(wRowREG9("data1f"), "I")
            ' A missing end, or an end before the start, turns the suspension into a single day.
            If wFim = "" Or wFim < wIni Then wFim = wIni
            wDias = Verifica_Dias_Comuns(Verifica_Data_Para_Date(wIni), Verifica_Data_Para_Date(wFim), Verifica_Data_Para_Date(wI), Verifica_Data_Para_Date(wF))
            If wDias = 0 Then Continue For
            ' ELselSUSPENSAO is both the array index and the count, and reading stops when the
            ' array is full.
            If ELselSUSPENSAO >= UBound(mSuspensaoDatas) Then Exit For
            ELselSUSPENSAO += 1
            ZeroAntes(wRowREG9("registro"), 8)
            ' Each entry is the 8-digit registro, start and end: 24 characters matching the header
            ' positions.
            mSuspensaoDatas(ELselSUSPENSAO) = CampoZero & wIni & wFim
            QtdDiasSuspensao += wDias
        Next

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' FALTAS (tabreg op1 = 21, um registro por dia em data1i): op2 1 = falta, 2 = justificada;
    ' 91/92 são faltas de folha anterior já apagadas e não contam.
    '----------------------------------------------------------------------------------------------
    Public Sub Verifica_FALTAS(ByVal wDataI As String, ByVal wDataF As String, ByVal wSentido As String)
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Verifica: Verifica_FALTAS"

        Dim wI As String = "", wF As String = ""
        Dim z As Integer

        Verifica_Periodo(wDataI, wDataF, wSentido, wI, wF)

        QtdDiasFaltas = 0 : QtdDiasFaltasJust = 0

        Dim wValores As New List(Of Object)
        ' Each row is one day, so counting rows counts days. Both bounds are in SQL, and only op2
        ' 1 and 2 are read, which keeps 91/92 out.
        SQLTEXTO = "SELECT * FROM tabreg WHERE op1 = 21 AND (op2 = 1 OR op2 = 2) AND data1i >= ? AND data1i <= ?" : wValores.Add(wI) : wValores.Add(wF)
        If Acesso_TabCAD > 0 Then SQLTEXTO = SQLTEXTO & " AND registro = ?" : wValores.Add(Acesso_TabCAD)
        SQLTEXTO = SQLTEXTO & " ORDER BY registro, data1i"
        Verifica_Le_TabREG9(SQLTEXTO, wValores.ToArray())

        For z = 0 To xTabREG9.Rows.Count - 1
            wRowREG9 = xTabREG9.Rows(z)
            ' The query admits only op2 1 or 2, so anything not 1 is a justified absence.
            If Val(wRowREG9("op2")) = 1 Then QtdDiasFaltas += 1 Else QtdDiasFaltasJust += 1
        Next
        ' O dia da 1a falta do período fica em wwsNew(11) para as mensagens de quem chama.
        If xTabREG9.Rows.Count > 0 Then wwsNew(11) = Verifica_Data_Barras(Verifica_Data_Inverte(xTabREG9.Rows(0)("data1i"), "I"))

        ' When no absence is found, wwsNew(11) keeps whatever value it already had.
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' DEMISSÃO do funcionário em xRow_CAD comparada com a folha wFolha (AAAAMM):
    ' wwsNew(1) = DEMITIDO_ANTES, DEMITIDO_ATUAL, DEMITIDO_DEPOIS ou "" (não demitido).
    '----------------------------------------------------------------------------------------------
    Public Sub Verifica_DEMISSAO(ByVal wFolha As Long)
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Verifica: Verifica_DEMISSAO"

        Dim wDem As String = ""
        wwsNew(1) = ""
        ' xRow_CAD must already hold the employee, and a null termination date means "not
        ' terminated".
        If Not xRow_CAD.IsNull("datademissao") Then wDem = Verifica_Data_Inverte(xRow_CAD("datademissao"), "I")
        If wDem <> "" Then
            ' Compares the AAAAMM part of the termination date with the payroll month as numbers.
            ' A termination in 202403 against wFolha 202403 gives DEMITIDO_ATUAL, and against
            ' 202404 gives DEMITIDO_ANTES.
            If Val(Mid(wDem, 1, 6)) < wFolha Then
                wwsNew(1) = "DEMITIDO_ANTES"
            ElseIf Val(Mid(wDem, 1, 6)) = wFolha Then
                wwsNew(1) = "DEMITIDO_ATUAL"
            Else
                wwsNew(1) = "DEMITIDO_DEPOIS"
            End If
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' DOMINGOS entre as 2 datas -> QtdDiasDomingo
    '----------------------------------------------------------------------------------------------
    Public Sub Verifica_DOMINGOS(ByVal wDataI As String, ByVal wDataF As String, ByVal wSentido As String)
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Verifica: Verifica_DOMINGOS"

        Dim wI As String = "", wF As String = ""
        Dim d As Date, dF As Date

        Verifica_Periodo(wDataI, wDataF, wSentido, wI, wF)
        QtdDiasDomingo = 0
        ' An open-ended period is not counted at all, so QtdDiasDomingo stays 0 instead of walking
        ' day by day toward Date.MaxValue.
        If wF <> "99999999" Then
            d = Verifica_Data_Para_Date(wI) : dF = Verifica_Data_Para_Date(wF)
            ' Walks every day from start to end inclusive, so a 30-day month that starts on a
            ' Sunday counts 5.
            Do While d <= dF
                If d.DayOfWeek = DayOfWeek.Sunday Then QtdDiasDomingo += 1
                d = d.AddDays(1)
            Loop
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' FERIADOS (tabtab 6, nome = data AAAAMMDD ou 9999MMDD + "-" + cidade 000000) entre as datas.
    ' Vale o feriado sem cidade, o da cidade wCidade, e todos quando wCidade = 999999 (empresa sem
    ' Local de Trabalho).  Feriado em domingo fica de fora (já está em Verifica_DOMINGOS) e também
    ' o que cai em dia de FOLGA do horário wHorario.  Resultado em QtdDiasFeriados.
    '----------------------------------------------------------------------------------------------
    Public Sub Verifica_FERIADOS(ByVal wDataI As String, ByVal wDataF As String, ByVal wSentido As String, ByVal wHorario As Long, ByVal wCidade As Long)
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Verifica: Verifica_FERIADOS"

        Dim wI As String = "", wF As String = ""
        Dim z As Integer
        Dim wData As String, wCid As String
        Dim dData As Date

        Verifica_Periodo(wDataI, wDataF, wSentido, wI, wF)
        QtdDiasFeriados = 0

        ' The holidays between the two dates are loaded into mFeriados, ELferiado entries, before
        ' the loop reads them.
        Preenche_Matriz_Feriados(wI, wF, "II")
        For z = 1 To ELferiado
            wData = Mid(mFeriados(z), 1, 8)
            ' A recurring 9999MMDD holiday takes the year of the period start. In a period that
            ' crosses a year end it is therefore dated in the start year.
            If Mid(wData, 1, 4) = "9999" Then wData = Mid(wI, 1, 4) & Mid(wData, 5, 4)
            ' The city code sits at positions 10-15, after the date and the "-" at position 9.
            wCid = Mid(mFeriados(z), 10, 6)
            ' A holiday tied to a city is skipped when the caller's city differs and is not
            ' 999999. With wCidade = 0, only holidays without a city count.
            If Val(wCid) <> 0 And wCidade <> 999999 And Val(wCid) <> wCidade Then Continue For
            dData = Verifica_Data_Para_Date(wData)
            If dData.DayOfWeek = DayOfWeek.Sunday Then Continue For
            ' wHorario = 0 turns off the schedule check, so every non-Sunday holiday counts.
            If wHorario > 0 Then
                If Verifica_Horario_DiaTrabalho(wHorario, dData) = 0 Then Continue For
            End If
            QtdDiasFeriados += 1
        Next

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ' 1 quando o dia da semana de wData tem expediente no horário (tabhorario.horario: 7 dias de
    ' 2a.Feira a Domingo, 24 posições cada, 1a entrada em branco/0/FOLGA/COMPE = não trabalha).
    ' Horário ESCALA ou não encontrado: 1.
    Private Function Verifica_Horario_DiaTrabalho(ByVal wHorario As Long, ByVal wData As Date) As Short
        Dim z As Integer
        Dim wAchou As Integer = -1
        Dim wDia As Integer
        Dim wEntrada As String

        ' First looks for the schedule among the rows already in xTabHora, to avoid a database
        ' read.
        If Not xTabHora Is Nothing Then
            For z = 0 To xTabHora.Rows.Count - 1
                If Val(xTabHora.Rows(z)("acesso")) = wHorario Then wAchou = z : Exit For
            Next
        End If
        ' When the schedule is not there, it is read by temporarily setting Acesso_TabHORA, which
        ' is then restored. An empty result counts as a working day, otherwise the first row
        ' returned is used.
        If wAchou = -1 Then
            Dim wGuarda As Integer = Acesso_TabHORA
            Acesso_TabHORA = wHorario
            Leitura_TabHora()
            Acesso_TabHORA = wGuarda
            If xTabHora.Rows.Count = 0 Then Return 1
            wAchou = 0
        End If
        xRow_Hora = xTabHora.Rows(wAchou)
        ' A schedule whose name starts with "ESCALA" (any case) has no fixed weekly pattern and
        ' always counts as a working day.
        If UCase(Mid(xRow_Hora("nome") & "", 1, 6)) = "ESCALA" Then Return 1

        ' Monday is 1 and Sunday is 7. Each day owns a 24-character block and the first 6
        ' characters of the block are read, so Wednesday (3) starts at position 49.
        wDia = Weekday(wData, FirstDayOfWeek.Monday)
        wEntrada = UCase(RTrim(Mid(xRow_Hora("horario") & "", (wDia - 1) * 24 + 1, 6)))
        ' A blank first entry, "0", "FOLGA" or "COMPE" means no work that weekday.
        If wEntrada = "" Or wEntrada = "0" Or wEntrada = "FOLGA" Or wEntrada = "COMPE" Then Return 0
        Return 1
    End Function

    '----------------------------------------------------------------------------------------------
    ' Dia de trabalho pelo horário do funcionário (xRow_CAD.horariow; sem funcionário lido,
    ' Acesso_TabHORA): QtdDiasTrab = 1 trabalha, 0 não.
    '----------------------------------------------------------------------------------------------
    Public Sub Verifica_Data_DiaTrabalho(ByVal wData As String, ByVal wSentido As String)
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Verifica: Verifica_Data_DiaTrabalho"

        ' The employee's horariow wins when an employee row is loaded and the field is not null.
        ' Otherwise the global Acesso_TabHORA is used.
        Dim wHorario As Long = Acesso_TabHORA
        Dim wD As String = Verifica_Data_Inverte(wData, wSentido)

        If Not xRow_CAD Is Nothing Then
            If Not xRow_CAD.IsNull("horariow") Then wHorario = xRow_CAD("horariow")
        End If
        QtdDiasTrab = 0
        ' An empty date leaves QtdDiasTrab at 0 and does not change DiaSemana.
        If wD <> "" Then
            ' DiaSemana is set as a side effect, with Monday as 1.
            DiaSemana = Weekday(Verifica_Data_Para_Date(wD), FirstDayOfWeek.Monday)
            QtdDiasTrab = Verifica_Horario_DiaTrabalho(wHorario, Verifica_Data_Para_Date(wD))
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Para o funcionário de xRow_CAD, quais situações atingem o período: wTestes diz quais olhar
    ' ("S") e ERRO volta com 6 posições S/N:  1 antes da admissão, 2 depois da demissão, 3 férias,
    ' 4 faltas, 5 suspensão, 6 fora da folha aberta.  wwsNew(11)/(12) = datas da última situação.
    '----------------------------------------------------------------------------------------------
    Public Sub Verifica_DataAdmissao_DataRescisao_Ferias_Faltas_Suspensao_Folha(ByVal wDataI As String, ByVal wDataF As String, ByVal wSentido As String, ByVal wTestes As String)
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Verifica: Verifica_DataAdmissao_DataRescisao_Ferias_Faltas_Suspensao_Folha"

        Dim wI As String = "", wF As String = ""
        Dim wRes As String = ""
        Dim wAdm As String = "", wDem As String = ""
        ' Acesso_TabCAD is switched to this employee so the vacation, absence and suspension reads
        ' filter to them, and it is restored before returning.
        Dim wGuardaCAD As Integer = Acesso_TabCAD
        Dim p As Integer

        Verifica_Periodo(wDataI, wDataF, wSentido, wI, wF)
        Acesso_TabCAD = xRow_CAD("registro")
        If Not xRow_CAD.IsNull("dataadmissao") Then wAdm = Verifica_Data_Inverte(xRow_CAD("dataadmissao"), "I")
        If Not xRow_CAD.IsNull("datademissao") Then wDem = Verifica_Data_Inverte(xRow_CAD("datademissao"), "I")

        ' Positions of wTestes past its end read as "", so those tests answer "N".
        For p = 1 To 6
            Dim wSim As String = "N"
            If Mid(wTestes, p, 1) = "S" Then
                Select Case p
                    Case 1
                        ' Text comparison of AAAAMMDD values: the period starts before admission.
                        If wAdm <> "" And wI < wAdm Then wSim = "S"
                    Case 2
                        If wDem <> "" And wF > wDem Then wSim = "S"
                    Case 3
                        ' The bounds are already AAAAMMDD, hence "II". The first entry is the
                        ' earliest overlapping vacation because rows come ordered by data1i.
                        Verifica_FERIAS(wI, wF, "II")
                        If QtdDiasFerias > 0 Then
                            wSim = "S"
                            wwsNew(11) = Verifica_Data_Barras(Mid(mFeriasDatas(1), 1, 8))
                            wwsNew(12) = Verifica_Data_Barras(Mid(mFeriasDatas(1), 9, 8))
                        End If
                    Case 4
                        ' Verifica_FALTAS also puts the first absence date in wwsNew(11) but
                        ' leaves wwsNew(12). Later tests overwrite both slots, so the last test
                        ' that hits wins.
                        Verifica_FALTAS(wI, wF, "II")
                        If QtdDiasFaltas > 0 Then wSim = "S"
                    Case 5
                        Verifica_SUSPENSOES(wI, wF, "II")
                        If QtdDiasSuspensao > 0 Then
                            wSim = "S"
                            ' The suspension dates sit at positions 9-16 and 17-24, after the
                            ' 8-digit registro.
                            wwsNew(11) = Verifica_Data_Barras(Mid(mSuspensaoDatas(1), 9, 8))
                            wwsNew(12) = Verifica_Data_Barras(Mid(mSuspensaoDatas(1), 17, 8))
                        End If
                    Case 6
                        ' Only the open payroll's bounds matter. wwsNew(11) gets the start when it
                        ' is too early, otherwise the end.
                        If wI < FolhaUSU_DataI Or wF > FolhaUSU_DataF Then
                            wSim = "S"
                            wwsNew(11) = Verifica_Data_Barras(IIf(wI < FolhaUSU_DataI, wI, wF))
                        End If
                End Select
            End If
            wRes = wRes & wSim
        Next

        Acesso_TabCAD = wGuardaCAD
        ' One letter per test in order. For example, "NNSNNN" means only the vacation test hit.
        ERRO = wRes

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Semanas do período (para o repouso): QtdDiasDomingo = domingos (um por semana),
    ' QtdDiasFeriados = feriados fora dos domingos e QtdDiasUteisTrabMes = os demais dias.
    '----------------------------------------------------------------------------------------------
    Public Sub Verifica_Semanas_da_Folha(ByVal wDataI As String, ByVal wDataF As String, ByVal wSentido As String)
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Verifica: Verifica_Semanas_da_Folha"

        Dim wI As String = "", wF As String = ""
        Verifica_Periodo(wDataI, wDataF, wSentido, wI, wF)
        ' The counting never runs past the open payroll: an open or later end is cut to
        ' FolhaUSU_DataF.
        If wF = "99999999" Or wF > FolhaUSU_DataF Then wF = FolhaUSU_DataF

        Verifica_DOMINGOS(wI, wF, "II")
        ' No schedule filter is applied (0). mPara1(3) = "N" makes every city's holiday count
        ' (999999), otherwise only holidays without a city count.
        Verifica_FERIADOS(wI, wF, "II", 0, IIf(mPara1(3) = "N", 999999, 0))
        ' Overlapping the period with itself gives its inclusive length. A 30-day month with 4
        ' Sundays and 1 weekday holiday leaves 25.
        QtdDiasUteisTrabMes = Verifica_Dias_Comuns(Verifica_Data_Para_Date(wI), Verifica_Data_Para_Date(wF), Verifica_Data_Para_Date(wI), Verifica_Data_Para_Date(wF)) - QtdDiasDomingo - QtdDiasFeriados

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Dependentes ativos do funcionário: wwsNew(1) = qtd Salário Família, wwsNew(2) = qtd IRRF.
    '----------------------------------------------------------------------------------------------
    Public Sub Verifica_Dependentes(ByVal wRegistro As Long)
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Verifica: Verifica_Dependentes"

        Dim z As Integer
        Dim wSF As Integer = 0, wIR As Integer = 0

        ' Loads the employee's dependents into xTabDEP.
        Leitura_TabDEP(0, wRegistro, "")
        For z = 0 To xTabDEP.Rows.Count - 1
            xRow_DEP = xTabDEP.Rows(z)
            ' Dependents with situacao "D" are skipped. One dependent can count for both Salário
            ' Família and IRRF.
            If (xRow_DEP("situacao") & "") <> "D" Then
                If (xRow_DEP("descsf") & "") = "S" Then wSF += 1
                If (xRow_DEP("descir") & "") = "S" Then wIR += 1
            End If
        Next
        ' Counts go back as text, in the same wwsNew(1) slot other routines also use.
        wwsNew(1) = CStr(wSF)
        wwsNew(2) = CStr(wIR)

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Tipos de Vale Transporte ativos (tabtab 21) -> ELvt
    '----------------------------------------------------------------------------------------------
    Public Sub Verifica_ValeT()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Verifica: Verifica_ValeT"

        ' TabTab and Acesso_TABTAB are saved and set so table 21 is read from the start, then
        ' restored for the caller.
        Dim wGuardaTab As Integer = TabTab, wGuardaAcesso As Integer = Acesso_TABTAB
        TabTab = 21 : Acesso_TABTAB = 0
        Leitura_TABTAB("A", "codigo")
        ELvt = xTabTab.Rows.Count
        TabTab = wGuardaTab : Acesso_TABTAB = wGuardaAcesso

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Filiais cadastradas -> QtdReg1_Filial
    '----------------------------------------------------------------------------------------------
    Public Sub Verifica_QTD_Filiais()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Verifica: Verifica_QTD_Filiais"

        ' Acesso_TabFilial stays at 0 after the read.
        Acesso_TabFilial = 0
        Leitura_TabFilial("")
        QtdReg1_Filial = xTabFilial.Rows.Count

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' OUTRAS FONTES (tabreg op1 = 26, data1i/data1f = AAAAMM, campotxt24 = valor total) ativas
    ' na folha em cálculo para o funcionário de xRow_CAD -> Total
    '----------------------------------------------------------------------------------------------
    Public Sub Verifica_Outras_Fontes()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Verifica: Verifica_Outras_Fontes"

        Dim z As Integer
        ' Uses the payroll being calculated, or the open one when FolhaCALC is 0.
        Dim wFolha As Long = FolhaCALC
        If wFolha = 0 Then wFolha = FolhaUSU

        Total = 0
        SQLTEXTO = "SELECT * FROM tabreg WHERE op1 = 26 AND registro = ?"
        ' Reads all of the employee's rows. The AAAAMM range check is done in the loop because it
        ' compares numbers.
        Verifica_Le_TabREG9(SQLTEXTO, xRow_CAD("registro"))
        For z = 0 To xTabREG9.Rows.Count - 1
            wRowREG9 = xTabREG9.Rows(z)
            ' Both bounds are inclusive. A source valid 202401 to 202412 counts for payroll
            ' 202406.
            If Val(wRowREG9("data1i") & "") <= wFolha And Val(wRowREG9("data1f") & "") >= wFolha Then
                ' Val reads only the leading number of campotxt24, so text after it is ignored.
                Total += Val(wRowREG9("campotxt24") & "")
            End If
        Next

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Redução salarial legal (tabreg op1 = 19, ref1 = salário antes da redução) ativa na folha:
    ' ww1(0) = salário sem a redução; sem redução ativa, o salário do cadastro.
    '----------------------------------------------------------------------------------------------
    Public Sub Verifica_Reducao_Salario_Ativo()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Verifica: Verifica_Reducao_Salario_Ativo"

        Dim z As Integer
        ' Starts from the registered salary, which is kept when no active reduction is found.
        ww1(0) = Val(xRow_CAD("salario") & "")

        ' Newest reduction first, limited to reductions starting by the end of the open payroll.
        SQLTEXTO = "SELECT * FROM tabreg WHERE op1 = 19 AND registro = ? AND data1i <= ? ORDER BY data1i DESC"
        Verifica_Le_TabREG9(SQLTEXTO, xRow_CAD("registro"), FolhaUSU_DataF)
        For z = 0 To xTabREG9.Rows.Count - 1
            wRowREG9 = xTabREG9.Rows(z)
            ' The first row still running in the payroll (no end, or end on or after its start) is
            ' the active one, and the loop stops there.
            If Val(wRowREG9("data1f") & "") = 0 Or (wRowREG9("data1f") & "") >= FolhaUSU_DataI Then
                ' A zero ref1 keeps the registered salary but still ends the search.
                If Val(wRowREG9("ref1") & "") > 0 Then ww1(0) = Val(wRowREG9("ref1"))
                Exit For
            End If
        Next

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Remessa eSocial do layout para o código já gravada em tabesocial.  wPendente = 1: só as que
    ' ainda não foram para um lote.  ww1(2) = quantidade; ERRO = "OK" quando existe.
    '----------------------------------------------------------------------------------------------
    Public Sub Verifica_eSocial_Remessa_Existe(ByVal wLayout As String, ByVal wCodigo1 As Long, ByVal wCodigo2 As String, ByVal wFlag1 As String, ByVal wFolha As Long, ByVal wPendente As Short)
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Verifica: Verifica_eSocial_Remessa_Existe"

        ' nTABeSocial is set to 9 so the result lands in xTabeSocial9, then restored.
        Dim wGuarda As Short = nTABeSocial
        Dim wValores As New List(Of Object)
        SQLTEXTO = "SELECT * FROM tabesocial WHERE layout = ? AND codigo1 = ?" : wValores.Add(Trim(wLayout)) : wValores.Add(wCodigo1)
        ' Blank codigo2 or flag1 and folha 0 each leave that filter out, so the search widens.
        If RTrim(wCodigo2) <> "" Then SQLTEXTO = SQLTEXTO & " AND codigo2 = ?" : wValores.Add(wCodigo2)
        If RTrim(wFlag1) <> "" Then SQLTEXTO = SQLTEXTO & " AND flag1 = ?" : wValores.Add(wFlag1)
        If wFolha > 0 Then SQLTEXTO = SQLTEXTO & " AND folha = ?" : wValores.Add(wFolha)
        ' Pending means lote is null or 0.
        If wPendente = 1 Then SQLTEXTO = SQLTEXTO & " AND (lote IS NULL OR lote = 0)"
        nTABeSocial = 9
        ACCESS_DATASET(SQLTEXTO, "tabesocial", "FOLHAnnn", wValores.ToArray())
        nTABeSocial = wGuarda

        ww1(2) = 0
        If Not xTabeSocial9 Is Nothing Then ww1(2) = xTabeSocial9.Rows.Count
        ' ERRO is "OK" only when at least one row matched, and "" otherwise.
        If ww1(2) > 0 Then ERRO = "OK" Else ERRO = ""

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Folhas para médias da rescisão: Folha12Ui-Folha12Uf = 12 folhas antes da folha aberta (não
    ' antes da admissão).
    '----------------------------------------------------------------------------------------------
    Public Sub Verifica_Folhas_12Ultimas()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Verifica: Verifica_Folhas_12Ultimas"

        ' First day of the open payroll month, so AddMonths moves whole months.
        Dim dFolha As Date = DateSerial(Val(Mid(CStr(FolhaUSU), 1, 4)), Val(Mid(CStr(FolhaUSU), 5, 2)), 1)
        ' FolhaUSU 202403 gives Folha12Uf 202402 and Folha12Ui 202303.
        Folha12Uf = Val(dFolha.AddMonths(-1).ToString("yyyyMM"))
        Folha12Ui = Val(dFolha.AddMonths(-12).ToString("yyyyMM"))
        ' The first six characters of dataadmissao are read as stored. An admission in 202307
        ' moves Folha12Ui up to 202307.
        If Val(Mid(xRow_CAD("dataadmissao") & "", 1, 6)) > Folha12Ui Then Folha12Ui = Val(Mid(xRow_CAD("dataadmissao"), 1, 6))

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Período aquisitivo em aberto: começa no dia seguinte ao fim do último aquisitivo com férias
    ' (tabreg op1 = 3, data2f) ou na admissão; vai até 12 meses depois ou a demissão/fim da folha.
    ' FolhaPAqI/FolhaPAqF = AAAAMM, sem a folha do mês da demissão/da folha (aberta, não entra nas
    ' médias); FolhaPAqProxI/F = as datas AAAAMMDD.
    '----------------------------------------------------------------------------------------------
    Public Sub Verifica_Folhas_Periodo_Aquisitivo()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Verifica: Verifica_Folhas_Periodo_Aquisitivo"

        Dim wIni As String = Verifica_Data_Inverte(xRow_CAD("dataadmissao") & "", "I")
        Dim wLimite As String = FolhaUSU_DataF
        Dim dIni As Date, dFim As Date

        ' Latest acquisition end first. The new period starts the day after it, otherwise at
        ' admission, otherwise at the payroll start.
        SQLTEXTO = "SELECT * FROM tabreg WHERE op1 = 3 AND registro = ? ORDER BY data2f DESC"
        Verifica_Le_TabREG9(SQLTEXTO, xRow_CAD("registro"))
        If xTabREG9.Rows.Count > 0 Then
            Dim wUlt As String = Verifica_Data_Inverte(xTabREG9.Rows(0)("data2f") & "", "I")
            If wUlt <> "" Then wIni = Verifica_Date_Para_Texto(Verifica_Data_Para_Date(wUlt).AddDays(1))
        End If
        If wIni = "" Then wIni = FolhaUSU_DataI
        dIni = Verifica_Data_Para_Date(wIni)
        ' Twelve months less one day: a start in 20230315 ends 20240314.
        dFim = dIni.AddMonths(12).AddDays(-1)
        If Not xRow_CAD.IsNull("datademissao") Then
            If Verifica_Data_Inverte(xRow_CAD("datademissao"), "I") <> "" Then wLimite = Verifica_Data_Inverte(xRow_CAD("datademissao"), "I")
        End If
        ' The end is cut at the termination date, or at the payroll end when the employee is not
        ' terminated.
        If Verifica_Date_Para_Texto(dFim) > wLimite Then dFim = Verifica_Data_Para_Date(wLimite)

        FolhaPAqProxI = Val(wIni)
        FolhaPAqProxF = Val(Verifica_Date_Para_Texto(dFim))
        FolhaPAqI = Val(Mid(wIni, 1, 6))
        FolhaPAqF = Val(Mid(Verifica_Date_Para_Texto(dFim), 1, 6))
        ' When the period ends in the limit's month, that month is left out. A limit in 20240131
        ' gives FolhaPAqF 202312.
        If FolhaPAqF = Val(Mid(wLimite, 1, 6)) Then FolhaPAqF = Val(Verifica_Data_Para_Date(wLimite).AddMonths(-1).ToString("yyyyMM"))

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Data projetada do Aviso Prévio (xRow_CAD.dataavisoprevio + 30 dias + adicional da Lei
    ' 12.506, 3 por ano, até 60) -> wwsNew(109) AAAAMMDD
    '----------------------------------------------------------------------------------------------
    Public Sub Verifica_DataFinal_AvisoPrevio()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Verifica: Verifica_DataFinal_AvisoPrevio"

        Dim wAviso As String = Verifica_Data_Inverte(xRow_CAD("dataavisoprevio") & "", "I")
        ' Without a notice date, the termination date is used as the notice date.
        If wAviso = "" Then wAviso = Verifica_Data_Inverte(xRow_CAD("datademissao") & "", "I")

        Dim dAdm As Date = Verifica_Data_Para_Date(Verifica_Data_Inverte(xRow_CAD("dataadmissao") & "", "I"))
        Dim dAviso As Date = Verifica_Data_Para_Date(wAviso)
        ' DateDiff by year counts year boundaries. The next line drops one when the anniversary
        ' has not arrived yet, so admission in November and notice in March of the next year gives
        ' 0.
        Dim wAnos As Integer = CInt(DateDiff(DateInterval.Year, dAdm, dAviso))
        If dAdm.AddYears(wAnos) > dAviso Then wAnos -= 1
        QtdDiasAvisoPrevioAdicional = 0
        ' The extra is 3 days per full year, at most 60, and only for notices on or after the
        ' fixed cutoff. 7 years gives 21 and 25 years gives 60.
        If wAviso >= "20111013" And wAnos > 0 Then QtdDiasAvisoPrevioAdicional = IIf(wAnos * 3 > 60, 60, wAnos * 3)
        ' The projected end is the notice date plus 30 days plus the extra.
        wwsNew(109) = Verifica_Date_Para_Texto(dAviso.AddDays(30 + QtdDiasAvisoPrevioAdicional))

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Férias ("F") ou Rescisão ("R") da folha aberta: com wAutenticada = "NAO", nLacre = lacre da
    ' primeira calculada ainda sem autenticação (0 se não houver); com "SIM", da 1a autenticada.
    '----------------------------------------------------------------------------------------------
    Public Sub Verifica_Ferias_ou_Rescisao_do_Mes_esta_Autenticada(ByVal wTipo As String, ByVal wAutenticada As String)
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Verifica: Verifica_Ferias_ou_Rescisao_do_Mes_esta_Autenticada"

        Dim z As Integer
        Dim wTem As Boolean
        ' Stays 0 when no row of the wanted kind has a seal number.
        nLacre = 0
        ' Reads the open payroll's totals of type wTipo, ordered by registro.
        Leitura_TabTotal(0, FolhaUSU, 0, wTipo, "registro")
        For z = 0 To xTabTOTAL.Rows.Count - 1
            xRow_TOTAL = xTabTOTAL.Rows(z)
            ' A row counts as authenticated unless autenticacao is null, blank or "0".
            wTem = Not (xRow_TOTAL.IsNull("autenticacao") OrElse Trim(xRow_TOTAL("autenticacao")) = "" OrElse Trim(xRow_TOTAL("autenticacao")) = "0")
            ' Rows without a seal number are skipped. The first row whose authentication state
            ' matches wAutenticada supplies nLacre.
            If Val(xRow_TOTAL("lacre_numero") & "") > 0 And wTem = (UCase(wAutenticada) = "SIM") Then
                nLacre = xRow_TOTAL("lacre_numero")
                Exit For
            End If
        Next

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Autenticação da folha fechada: o código de autenticação só é conferido pelo nosso suporte
    ' (Autenticacao_Decodificacao não confere códigos nesta versão), então a conferência recusa.
    '----------------------------------------------------------------------------------------------
    Public Sub Verifica_Autenticacao()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Verifica: Verifica_Autenticacao"

        ' The seal number goes to Autenticacao_Decodificacao as 6 digits. ERRO ends as "E"
        ' whatever that call does.
        ZeroAntes(xRow_Folha("lacre_numero"), 6)
        Autenticacao_Decodificacao(CampoZero)
        ERRO = "E"

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Menu 8-2: confere os totais da folha aberta (tabtotal) com os lançamentos (tabmov):
    ' proventos, descontos e líquido de cada funcionário.  Lista as diferenças.
    '----------------------------------------------------------------------------------------------
    Public Sub Verifica_Totais_Folha()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Verifica: Verifica_Totais_Folha"

        Dim z As Integer, z2 As Integer
        Dim wProv As Long, wDesc As Long
        Dim wSinal As New Dictionary(Of Integer, String)
        Dim wDif As Integer = 0

        ' Resets the report buffer, so lines from an earlier report are not carried over.
        Cabec0 = 0 : ELmLinhas = 0
        Cabec1 = "Verificação dos Totais da Folha " & Mid(CStr(FolhaUSU), 5, 2) & "/" & Mid(CStr(FolhaUSU), 1, 4)
        Cabec2 = "Registro  NOME                              PROVENTOS        DESCONTOS          LIQUIDO   SITUAÇÃO"
        Cabec3 = "*"

        ' Maps each verba code to its sign. Verbas whose sign is neither "+" nor "-" add to
        ' neither total.
        SQLTEXTO = "SELECT * FROM tabverba"
        ACCESS_DATASET(SQLTEXTO, "tabverba", "folhafix")
        For z = 0 To xTabVerba.Rows.Count - 1
            wSinal(CInt(xTabVerba.Rows(z)("codigo"))) = xTabVerba.Rows(z)("sinal") & ""
        Next

        ' Totals and movements come from the same payroll, type and sequence, so their values can
        ' be compared.
        Leitura_TabTotal(0, FolhaUSU, FolhaUSU_SEQ, FolhaUSU_Tipo, "registro")
        SQLTEXTO = "SELECT * FROM tabmov WHERE folha = ? AND folhatipo = ? AND folhaseq = ? ORDER BY registro"
        ACCESS_DATASET(SQLTEXTO, "tabmov", "FOLHAnnn", FolhaUSU, FolhaUSU_Tipo, FolhaUSU_SEQ)

        Pbar1_Prepara(xTabTOTAL.Rows.Count)
        For z = 0 To xTabTOTAL.Rows.Count - 1
            Pbar1_Rotina()
            xRow_TOTAL = xTabTOTAL.Rows(z)
            wProv = 0 : wDesc = 0
            ' Scans every movement row for each employee. Only rows with the same registro add to
            ' proventos or descontos.
            For z2 = 0 To xTabMOV.Rows.Count - 1
                xRow_MOV = xTabMOV.Rows(z2)
                If xRow_MOV("registro") = xRow_TOTAL("registro") Then
                    If wSinal.ContainsKey(CInt(xRow_MOV("verba"))) Then
                        If wSinal(CInt(xRow_MOV("verba"))) = "+" Then wProv += xRow_MOV("valor")
                        If wSinal(CInt(xRow_MOV("verba"))) = "-" Then wDesc += xRow_MOV("valor")
                    End If
                End If
            Next
            w1s = ""
            If wProv <> Val(xRow_TOTAL("valor_proventos") & "") Then w1s = w1s & "PROVENTOS "
            If wDesc <> Val(xRow_TOTAL("valor_descontos") & "") Then w1s = w1s & "DESCONTOS "
            ' The net check compares the stored totals with each other: stored proventos 1000
            ' minus descontos 200 must equal stored liquido 800.
            If Val(xRow_TOTAL("valor_proventos") & "") - Val(xRow_TOTAL("valor_descontos") & "") <> Val(xRow_TOTAL("valor_liquido") & "") Then w1s = w1s & "LIQUIDO"
            If w1s <> "" Then
                wDif += 1
                ' Registro is padded to 8 digits, and the name cut or padded to 30 characters,
                ' blank when the employee is not found.
                ZeroAntes(xRow_TOTAL("registro"), 8) : wwsNew(21) = CampoZero
                Leitura_TABCAD_1REG(xRow_TOTAL("registro"))
                wwsNew(22) = ""
                If xTabCAD.Rows.Count > 0 Then wwsNew(22) = Mid(RTrim(xTabCAD.Rows(0)("nome")) & Space(30), 1, 30)
                Nova_Linha()
                ' PONTUA formats the value with 2 decimals. The result is read from wwsNew(1) and
                ' copied out before the next call reuses it.
                PONTUA(wProv, 2) : wwsNew(23) = wwsNew(1)
                PONTUA(wDesc, 2) : wwsNew(24) = wwsNew(1)
                PONTUA(wProv - wDesc, 2) : wwsNew(25) = wwsNew(1)
                ' Each amount is right-aligned in a 17-character column, followed by the names of
                ' the totals that differ.
                mLinhas(ELmLinhas) = wwsNew(21) & "  " & wwsNew(22) & Space(17 - Len(wwsNew(23))) & wwsNew(23) & Space(17 - Len(wwsNew(24))) & wwsNew(24) & Space(17 - Len(wwsNew(25))) & wwsNew(25) & "   DIFERENÇA: " & w1s
            End If
        Next
        ' With no differences a single summary line is printed instead, giving the number of
        ' employees checked.
        If wDif = 0 Then
            Nova_Linha()
            mLinhas(ELmLinhas) = "    >>>>  Totais da Folha conferem com os lançamentos (" & Str(xTabTOTAL.Rows.Count) & " funcionários)"
        End If

        FrmPRINTx.Text = "Lannelor - Verificação dos Totais da Folha"
        Preenche_FrmPrint(0, 0, "", "", "", "", "")

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Menu 8-3: compara a base do FGTS com a base do INSS de cada funcionário da folha aberta
    ' (tabtotal) e lista as diferentes.
    '----------------------------------------------------------------------------------------------
    Public Sub Verifica_Compara_Bases_INSS_FGTS()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Verifica: Verifica_Compara_Bases_INSS_FGTS"

        Dim z As Integer
        Dim wFGTS As Long, wINSS As Long
        Dim wDif As Integer = 0

        Cabec0 = 0 : ELmLinhas = 0
        Cabec1 = "Comparação das Bases FGTS x INSS - Folha " & Mid(CStr(FolhaUSU), 5, 2) & "/" & Mid(CStr(FolhaUSU), 1, 4)
        Cabec2 = "Registro  NOME                              BASE FGTS        BASE INSS        DIFERENÇA"
        Cabec3 = "*"

        Leitura_TabTotal(0, FolhaUSU, FolhaUSU_SEQ, FolhaUSU_Tipo, "registro")
        Pbar1_Prepara(xTabTOTAL.Rows.Count)
        For z = 0 To xTabTOTAL.Rows.Count - 1
            Pbar1_Rotina()
            xRow_TOTAL = xTabTOTAL.Rows(z)
            wFGTS = Val(xRow_TOTAL("valor_base_fgts") & "")
            ' valor_base_inss2 is the full INSS base (valor_base_inss1 the part up to the ceiling).
            wINSS = Val(xRow_TOTAL("valor_base_inss2") & "")
            ' Any difference lists the employee. The difference column is FGTS minus INSS, so it
            ' is positive when the FGTS base is larger.
            If wFGTS <> wINSS Then
                wDif += 1
                ZeroAntes(xRow_TOTAL("registro"), 8) : wwsNew(21) = CampoZero
                Leitura_TABCAD_1REG(xRow_TOTAL("registro"))
                wwsNew(22) = ""
                If xTabCAD.Rows.Count > 0 Then wwsNew(22) = Mid(RTrim(xTabCAD.Rows(0)("nome")) & Space(30), 1, 30)
                PONTUA(wFGTS, 2) : wwsNew(23) = wwsNew(1)
                PONTUA(wINSS, 2) : wwsNew(24) = wwsNew(1)
                PONTUA(wFGTS - wINSS, 2) : wwsNew(25) = wwsNew(1)
                Nova_Linha()
                mLinhas(ELmLinhas) = wwsNew(21) & "  " & wwsNew(22) & Space(17 - Len(wwsNew(23))) & wwsNew(23) & Space(17 - Len(wwsNew(24))) & wwsNew(24) & Space(17 - Len(wwsNew(25))) & wwsNew(25)
            End If
        Next
        ' With no differences a single summary line is printed.
        If wDif = 0 Then
            Nova_Linha()
            mLinhas(ELmLinhas) = "    >>>>  Bases do FGTS e do INSS iguais para todos os funcionários"
        End If

        FrmPRINTx.Text = "Lannelor - Comparação das Bases FGTS x INSS"
        Preenche_FrmPrint(0, 0, "", "", "", "", "")

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
