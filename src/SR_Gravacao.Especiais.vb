' Writes the special export files of the open payroll: a fixed-width meal-voucher order, a
' payables file for a financial system, a spreadsheet voucher order, a comma-separated pay file, a
' semicolon transit-fare order and a semicolon monthly payroll file. Each export opens channel 30
' (or an Excel workbook), walks employee or totals rows, keeps only those
' EvitaDUP_Registro_Escolhido accepts, writes one or more records for each, then logs the count
' and shows the file name through MSGBOX_ROTINA. Fixed text goes through Especial_Texto and
' amounts in cents through Especial_Valor, both shared across the exports. Several exports also
' fill a printed listing through Cabec1–Cabec3, Nova_Linha and mLinhas, shown only when a screen
' option starts with S. Every export pushes its name on LocalPro on entry and pops it on exit.
Partial Module SR_Gravacao

    ' Text of a fixed field of the specials' files: without accents, in capitals, cut or filled
    ' with blanks to wTamanho.
    Private Function Especial_Texto(ByVal wTexto As Object, ByVal wTamanho As Integer) As String
        ' Troca_Cedilha_Acento leaves its result in wwsNew(1), so each call overwrites that slot;
        ' callers must not keep anything of their own there.
        Troca_Cedilha_Acento(UCase(Trim(wTexto & "")))
        ' Appending blanks before cutting makes the width exact either way: "ABC" at 5 gives "ABC
        ' ", and "ABCDEFG" at 5 gives "ABCDE".
        Return Left(wwsNew(1) & Space(wTamanho), wTamanho)
    End Function

    ''' <summary>
    ''' SODEXO (7-9-4): the order of the meal vouchers of the employees chosen in lines 2 and 3 (or
    ''' all the active ones), the value of line 10 each, in C:\Lannelor\ARQUIVOS\SODEXO: the header
    ''' (client code of line 8, kind of order of line 9, dates of delivery and credit of lines 6
    ''' and 7), the company as the place of delivery, one record an employee and the trailer.
    ''' </summary>
    Public Sub Gravacao_SODEXO()
        ' ELLocal is raised on entry and lowered at the end, so LocalPro holds the name of the
        ' running routine while it works.
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_SODEXO"

        Dim wTabCAD As DataTable
        Dim wValor As Long
        Dim wQtd As Integer = 0

        ' The label text is reduced to CampoNumero and read as a whole number, so the voucher
        ' value is kept without a decimal point; every employee record repeats it.
        Call Texto_NumeroTotal(Frm400x.lbl410b.Text)
        wValor = Val(CampoNumero)
        Arquivo = "C:\Lannelor\ARQUIVOS\SODEXO_" & Empresa_Codigo & "_" & HojeInvertido & ".TXT"
        ' Channel 30 is shared by every export here, so it is closed first in case an earlier run
        ' left it open.
        FileClose(30)
        ' Random-mode FilePut writes over records without shortening the file, so an older and
        ' longer file would keep a stale tail; deleting it first avoids that.
        If System.IO.File.Exists(Arquivo) Then Kill(Arquivo)
        ' All record types share one channel, so each structure put on it must fit within the
        ' record length taken from the employee record.
        FileOpen(30, Arquivo, OpenMode.Random, OpenAccess.ReadWrite, OpenShare.Shared, Len(SODEXO4))

        SODEXO0.TipoRegistro = "0"
        Call ZeroAntes(Val(Frm400x.lbl408b.Text), 8) : SODEXO0.CodigoCliente = CampoZero
        SODEXO0.RazaoSocial = Especial_Texto(xRow_EMP("razaosocial"), 40)
        ' The order number is six characters of HojeInvertido from the third on; for a yyyymmdd
        ' value that is yymmdd.
        SODEXO0.NumeroPedido = Mid(HojeInvertido, 3, 6)
        ' Characters 5–6 followed by 1–4, so a yyyymmdd start date becomes mmyyyy.
        SODEXO0.MesAno4 = Mid(FolhaUSU_DataI, 5, 2) & Mid(FolhaUSU_DataI, 1, 4)
        SODEXO0.ValorFixo5 = "005"
        Call ZeroAntes(Val(Mid(Frm400x.lbl409b.Text, 1, 1)), 3) : SODEXO0.Tipo_Pedido = CampoZero
        SODEXO0.Brancos1 = " "
        SODEXO0.DataGeracaoArquivo = HOJE
        ' Appending zeros and keeping eight always yields eight characters; an empty label gives
        ' "00000000".
        Call Texto_NumeroTotal(Frm400x.lbl406b.Text) : SODEXO0.DataEntrega = Left(CampoNumero & "00000000", 8)
        Call Texto_NumeroTotal(Frm400x.lbl407b.Text) : SODEXO0.DataCredito = Left(CampoNumero & "00000000", 8)
        SODEXO0.NumSeq = "000001"
        SODEXO0.VersaoArquivo = "05"
        SODEXO0.Brancos529 = Space(529)
        SODEXO0.Brancos371 = Space(371)
        SODEXO0.Final = vbCrLf
        FilePut(30, SODEXO0)

        ' The company is the place of delivery.
        Call Linha_Endereco_Empresa()
        ' Linha_Endereco_Empresa has just filled wwsNew(91) and wwsNew(2) to wwsNew(7) with the
        ' company address; they are read below as street, number, complement, district, city,
        ' postal code (6) and state (7).
        SODEXO3.TipoRegistro = "3"
        SODEXO3.Brancos6 = Space(6)
        SODEXO3.CodigoCC = Left(Empresa_Codigo & Space(18), 18)
        SODEXO3.Brancos12 = Space(12)
        SODEXO3.NomeCC = Especial_Texto(xRow_EMP("nomefantasia"), 35)
        SODEXO3.Brancos5 = Space(5)
        SODEXO3.NomeResponsavelCC = Space(20)
        SODEXO3.Brancos14 = Space(14)
        SODEXO3.TipoLogradouro = Space(6)
        SODEXO3.Logradouro = Especial_Texto(wwsNew(91), 40)
        SODEXO3.NumeroLogradouro = Especial_Texto(wwsNew(2), 8)
        SODEXO3.Complemento = Especial_Texto(wwsNew(3), 20)
        SODEXO3.Bairro = Especial_Texto(wwsNew(4), 15)
        SODEXO3.Brancos5a = Space(5)
        SODEXO3.Cidade = Especial_Texto(wwsNew(5), 20)
        SODEXO3.Brancos10 = Space(10)
        SODEXO3.Estado = Especial_Texto(wwsNew(7), 2)
        Call Texto_NumeroTotal(wwsNew(6)) : SODEXO3.CEP = Left(CampoNumero & "00000000", 8)
        SODEXO3.Brancos384 = Space(384)
        SODEXO3.Brancos371 = Space(371)
        SODEXO3.Final = vbCrLf
        FilePut(30, SODEXO3)

        ' Only registrations whose situacao is not 'D' are read, in registration order.
        Call ACCESS_DATASET("SELECT * FROM tabcad WHERE situacao <> 'D' ORDER BY registro", "tabcad", "FOLHAnnn")
        ' The rows are held in a local, so the loop does not depend on xTabCAD staying the same
        ' while the readers inside the loop run.
        wTabCAD = xTabCAD
        For Each wRow As DataRow In wTabCAD.Rows
            xRow_CAD = wRow
            If Not EvitaDUP_Registro_Escolhido(xRow_CAD("registro")) Then Continue For
            Call Leitura_TabFuncao(Val(xRow_CAD("funcaow") & ""))
            ' Cleared for each employee, so someone without a function does not inherit the
            ' previous employee's function name.
            wwsNew(120) = ""
            If Acesso_TabFUN > 0 Then wwsNew(120) = xRow_Funcao("nome") & ""
            ' Refills the same wwsNew address slots with the employee's own address, replacing the
            ' company address used in the delivery record.
            Call Linha_Endereco_Tabreg(1)
            ' A fresh structure for each employee, so no field is left over from the previous
            ' record.
            SODEXO4 = New SODEXOColaborador
            SODEXO4.TipoRegistro = "4"
            SODEXO4.Brancos36 = Space(36)
            Call ZeroAntes(xRow_CAD("registro"), 10) : SODEXO4.Matricula = CampoZero
            SODEXO4.NomeFuncionario = Especial_Texto(xRow_CAD("nome"), 40)
            SODEXO4.Brancos1 = " "
            ' The date digits are rearranged from yyyymmdd to ddmmyyyy, for example "19850312"
            ' becomes "12031985".
            Call Texto_NumeroTotal(xRow_CAD("datanascimento")) : SODEXO4.DataNascimento = Mid(CampoNumero, 7, 2) & Mid(CampoNumero, 5, 2) & Mid(CampoNumero, 1, 4)
            Call ZeroAntes(Val(xRow_CAD("cpf") & ""), 11) : SODEXO4.CPF = CampoZero
            SODEXO4.Sexo = Especial_Texto(xRow_CAD("sexo"), 1)
            SODEXO4.CodigoProduto = "001"
            SODEXO4.CodigoForma = "001"
            SODEXO4.QtdTaloes = "00000"
            SODEXO4.QtdCheques_Talao = "00"
            ' wValor is padded to 12 digits, so 15000 would be written as 000000015000.
            Call ZeroAntes(wValor, 12) : SODEXO4.ValorFacial = CampoZero
            SODEXO4.Branco14a = Space(14) : SODEXO4.Branco24 = Space(24) : SODEXO4.FaixaSal = "00" : SODEXO4.Branco68 = Space(68)
            SODEXO4.RG_Numero = Especial_Texto(xRow_CAD("id_num"), 10)
            SODEXO4.RG_Digito = Space(2)
            SODEXO4.RG_Estado = Space(2)
            ' Same rearrangement as the birth date, then padded with zeros, so a missing issue
            ' date becomes "00000000" instead of a short field.
            Call Texto_NumeroTotal(xRow_CAD("id_data")) : SODEXO4.RG_DataEmissao = Left(Mid(CampoNumero, 7, 2) & Mid(CampoNumero, 5, 2) & Mid(CampoNumero, 1, 4) & "00000000", 8)
            SODEXO4.RG_OrgaoEmissor = Especial_Texto(xRow_CAD("id_orgao"), 6)
            SODEXO4.Branco14 = Space(14)
            SODEXO4.TipoLogradouro = Space(6)
            SODEXO4.Logradouro = Especial_Texto(wwsNew(91), 40)
            SODEXO4.NumeroLogradouro = Especial_Texto(wwsNew(2), 7)
            SODEXO4.Complemento = Especial_Texto(wwsNew(3), 20)
            SODEXO4.Bairro = Especial_Texto(wwsNew(4), 15)
            SODEXO4.Brancos5a = Space(5)
            SODEXO4.Cidade = Especial_Texto(wwsNew(5), 20)
            SODEXO4.Brancos10 = Space(10)
            SODEXO4.Estado = Especial_Texto(wwsNew(7), 2)
            Call Texto_NumeroTotal(wwsNew(6)) : SODEXO4.CEP = Left(CampoNumero & "00000000", 8)
            SODEXO4.NomeMAE = Especial_Texto(xRow_CAD("nomemae"), 40)
            SODEXO4.EstadoCivil = Especial_Texto(xRow_CAD("estadocivil"), 1)
            ' Any "***" marker is removed from the address e-mail before it is padded to 50
            ' characters.
            SODEXO4.eMail = Left(Replace(wwsNew(11), "***", "") & Space(50), 50)
            ' wwsNew(10) is split: its first two characters become the area code (padded to 4) and
            ' the rest the number (padded to 8), so "1133334444" gives "11  " and "33334444".
            SODEXO4.DDD = Left(Mid(wwsNew(10), 1, 2) & Space(4), 4)
            SODEXO4.Telefone = Left(Mid(wwsNew(10), 3) & Space(8), 8)
            SODEXO4.Cargo = Especial_Texto(wwsNew(120), 40)
            SODEXO4.SIC_Curitiba = Space(16)
            SODEXO4.Brancos128 = Space(128)
            SODEXO4.QtdDiasUteis = "000"
            SODEXO4.Brancos94 = Space(94)
            SODEXO4.Final = vbCrLf
            FilePut(30, SODEXO4)
            ' Counts only the employees actually written; the count is used only in the log.
            wQtd += 1
        Next

        ' The trailer carries only its type and blanks; no count or total is written.
        SODEXO9.TipoRegistro = "9"
        SODEXO9.Brancos628 = Space(628)
        SODEXO9.Brancos371 = Space(371)
        SODEXO9.Final = vbCrLf
        FilePut(30, SODEXO9)
        FileClose(30)

        Call Gravacao_LOG(wwTimer3x, 0, "SODEXO: " & Str(wQtd) & " Funcionário(s) em " & Arquivo)
        Call MSGBOX_ROTINA("0091", Arquivo)

        ' The floor at zero keeps LocalPro indexing valid even if the counter was already
        ' unbalanced.
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ' Amount in cents as text with two decimals and comma, right-aligned in wTamanho.
    Private Function Especial_Valor(ByVal wValor As Double, ByVal wTamanho As Integer) As String
        ' Dividing by 100 turns cents into units, and the point is turned into a comma whatever
        ' separator Format produced: 123456 at width 10 gives "   1234,56".
        Return Format(wValor / 100, "0.00").Replace(".", ",").PadLeft(wTamanho)
    End Function

    ''' <summary>
    ''' Argos / Gestor Financeiro (7-9-2): the net pay of this payroll of the employees chosen in
    ''' lines 2 and 3 (or all) as payables of the financial system, in C:\Lannelor\ARQUIVOS: a
    ''' document (C) an employee, due on the payroll's last day, its apportionment (R) to his cost
    ''' centre, and the trailer (T) with the count and the total.
    ''' </summary>
    Public Sub Gravacao_GestorFin()
        ' Entry is recorded in LocalPro as in the other exports.
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_GestorFin"

        Dim wTabTotal As DataTable
        Dim wQtd As Integer = 0
        Dim wTotal As Double = 0

        Arquivo = "C:\Lannelor\ARQUIVOS\GESTORFIN_" & Empresa_Codigo & "_" & CStr(FolhaUSU) & ".TXT"
        FileClose(30)
        If System.IO.File.Exists(Arquivo) Then Kill(Arquivo)
        ' As in the other fixed-width export, every segment shares the record length of the C
        ' segment.
        FileOpen(30, Arquivo, OpenMode.Random, OpenAccess.ReadWrite, OpenShare.Shared, Len(ArgosFSegC))

        ' Fills xTabTOTAL with this payroll's totals rows, which carry registro, centrocusto and
        ' the valor_* columns read below.
        Call Leitura_TabTotal(0, FolhaUSU, 0, FolhaUSU_Tipo, "registro")
        wTabTotal = xTabTOTAL
        For Each wRow As DataRow In wTabTotal.Rows
            If Not EvitaDUP_Registro_Escolhido(wRow("registro")) Then Continue For
            ' Employees with zero or negative net pay produce no document.
            If Val(wRow("valor_liquido") & "") <= 0 Then Continue For
            ' The six-digit registration in CampoZero opens the document text, followed by the
            ' employee name, all cut to 20 characters.
            Call ZeroAntes(wRow("registro"), 6)
            ArgosFSegC.TipoSeg = "C "
            ArgosFSegC.TipoDoc = Left("FOLHA" & Space(20), 20)
            ArgosFSegC.Documento = Especial_Texto(CampoZero & " " & Frm200.Menus_Nome(wRow("registro")), 20)
            ' BarraData puts its formatted date in wd, so the issue date is the day the file is
            ' written.
            Call BarraData(HojeInvertido, "I") : ArgosFSegC.DataEmissao = wd
            ArgosFSegC.DataVencimento = FolhaUSU_DataF_Barras
            ArgosFSegC.Valor = Especial_Valor(wRow("valor_liquido"), 29)
            ' Only the last two characters of the company code are used.
            ArgosFSegC.Empresa = Right(Empresa_Codigo, 2)
            ArgosFSegC.Final = vbCrLf
            FilePut(30, ArgosFSegC)
            ArgosFSegR.TipoSeg = "R "
            ArgosFSegR.CentroCusto = Especial_Texto(wRow("centrocusto"), 20)
            ArgosFSegR.Valor = Especial_Valor(wRow("valor_liquido"), 29)
            ' 10000 cents formats as "100,00", so the whole value goes to one cost centre.
            ArgosFSegR.Percentual = Especial_Valor(10000, 21)
            ArgosFSegR.Brancos21 = Space(21)
            ArgosFSegR.Final = vbCrLf
            FilePut(30, ArgosFSegR)
            wQtd += 1
            ' The total is added through Val, the same amount each record carries, so the trailer
            ' agrees with the records.
            wTotal += Val(wRow("valor_liquido") & "")
        Next
        ArgosFSegT.TipoSeg = "T "
        ' Two segments per employee plus the trailer itself: 10 employees give 21, written as
        ' 000021.
        Call ZeroAntes(wQtd * 2 + 1, 6) : ArgosFSegT.QtdLinhasArquivo = CampoZero
        Call ZeroAntes(wQtd, 14) : ArgosFSegT.QtdLancamentos = CampoZero
        ArgosFSegT.TotalArquivo = Especial_Valor(wTotal, 29)
        ArgosFSegT.Brancos42 = Space(42)
        ArgosFSegT.Final = vbCrLf
        FilePut(30, ArgosFSegT)
        FileClose(30)

        Call Gravacao_LOG(wwTimer3x, 0, "Gestor Financeiro: " & Str(wQtd) & " Lançamento(s) em " & Arquivo)
        Call MSGBOX_ROTINA("0091", Arquivo)

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' VR ou Comprocard (7-9-V): the order of the meal vouchers of the employees chosen in lines 2
    ''' and 3 (or all the active ones), in a spreadsheet (the program's Excel) in
    ''' C:\Lannelor\ARQUIVOS: the working days of line 5 times the daily value of line 6, or what
    ''' the client's own routine reckons (clients 801, 768 and 1688), with the kind of line 8 and
    ''' the date of the credit of line 7; line 9 also lists it for checking.
    ''' </summary>
    Public Sub Gravacao_VR()
        ' Entry is recorded in LocalPro as in the other exports.
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_VR"

        ' Excel is started by late binding, so it must be installed where this runs; the workbook
        ' is saved and Excel quit at the end.
        Dim XL As Object = CreateObject("Excel.Application")
        Dim WBK As Object = XL.Workbooks.Add()
        Dim WSH As Object = WBK.Worksheets(1)
        Dim wTabCAD As DataTable
        Dim wDia, wValor, wTotal As Long
        Dim wLinha As Integer = 1

        ' Row 1 holds the column titles, so data starts on row 2 and wLinha minus one is the
        ' employee count.
        Dim wColunas As String() = {"MATRICULA", "NOME", "CPF", "NASCIMENTO", "DIAS", "VALOR", "TIPO", "CREDITO"}
        For wColuna As Integer = 0 To wColunas.Length - 1
            WSH.Cells(1, wColuna + 1).Value = wColunas(wColuna)
        Next
        ' The daily value comes from the label as whole digits, so "25,00" is read as 2500 cents.
        Call Texto_NumeroTotal(Frm400x.lbl406b.Text) : wDia = Val(CampoNumero)
        ' The listing state is reset, so lines from an earlier listing are not mixed into this
        ' one.
        Cabec0 = 0
        Cabec1 = "Pedido VR ou Comprocard (" & RTrim(Frm400x.lbl408b.Text) & ") - " & RTrim(Frm200x.LBLEmpresa.Text) & "   Crédito: " & Frm400x.lbl407b.Text
        Cabec2 = "REGISTRO  NOME                                      DIAS         VALOR"
        Cabec3 = "*"
        ELmLinhas = 0
        Linha_Atual_Pagina = 999
        Pagina = 0

        Call ACCESS_DATASET("SELECT * FROM tabcad WHERE situacao <> 'D' ORDER BY registro", "tabcad", "FOLHAnnn")
        wTabCAD = xTabCAD
        For Each wRow As DataRow In wTabCAD.Rows
            xRow_CAD = wRow
            If Not EvitaDUP_Registro_Escolhido(xRow_CAD("registro")) Then Continue For
            ' The working days are set again for each employee, so any change made by a client
            ' routine does not carry over to the next employee.
            QtdDiasUteisTrabMes = Val(Frm400x.lbl405b.Text)
            ' Clients 801 and 768 take the amount from ww1(0) and 1688 from ww1(77) after their
            ' own routine; all others get daily value times days, for example 2500 × 22 = 55000
            ' cents.
            Select Case F10CliN
                Case 801 : Call Cliente_000801_Valor_VR() : wValor = ww1(0)
                Case 768 : Call Cliente_000768_Valor_VR() : wValor = ww1(0)
                Case 1688 : Call Cliente_001688_Valor_VR() : wValor = ww1(77)
                Case Else : wValor = wDia * QtdDiasUteisTrabMes
            End Select
            ' Employees with no amount are left out of both the sheet and the listing.
            If wValor <= 0 Then Continue For
            wLinha += 1
            wTotal += wValor
            WSH.Cells(wLinha, 1).Value = xRow_CAD("registro")
            WSH.Cells(wLinha, 2).Value = RTrim(xRow_CAD("nome"))
            WSH.Cells(wLinha, 3).Value = RTrim(xRow_CAD("cpf"))
            Call BarraData(xRow_CAD("datanascimento"), "I") : WSH.Cells(wLinha, 4).Value = wd
            WSH.Cells(wLinha, 5).Value = QtdDiasUteisTrabMes
            ' The sheet holds units, so 55000 cents is written as 550.
            WSH.Cells(wLinha, 6).Value = wValor / 100
            WSH.Cells(wLinha, 7).Value = RTrim(Frm400x.lbl408b.Text)
            WSH.Cells(wLinha, 8).Value = Frm400x.lbl407b.Text
            Call ZeroAntes(xRow_CAD("registro"), 8)
            ' PONTUA leaves the formatted amount in wwsNew(1), read in the listing line below.
            Call PONTUA(wValor, 2)
            Call Nova_Linha()
            ' The amount is right-aligned in 14 columns by adding blanks for the width of
            ' wwsNew(1).
            mLinhas(ELmLinhas) = CampoZero & "  " & Mid(RTrim(xRow_CAD("nome")) & Space(40), 1, 40) & Str(QtdDiasUteisTrabMes).PadLeft(6) & Space(14 - Len(wwsNew(1))) & wwsNew(1)
        Next
        Arquivo = "C:\Lannelor\ARQUIVOS\VR_" & Empresa_Codigo & "_" & CStr(FolhaUSU) & ".xls"
        ' The file name uses the payroll period and company, so a later run for the same period
        ' writes to the same name.
        WBK.SaveAs(Arquivo)
        WBK.Close()
        XL.Quit()

        ' The total is formatted once and used by both the log and the listing's last line.
        Call PONTUA(wTotal, 2)
        Call Gravacao_LOG(wwTimer3x, 0, "Pedido VR: " & Str(wLinha - 1) & " Funcionário(s) R$ " & wwsNew(1) & " em " & Arquivo)
        Call Nova_Linha()
        mLinhas(ELmLinhas) = Space(10) & ">>  Total:" & Str(wLinha - 1) & " Funcionário(s)   R$ " & wwsNew(1)
        Call MSGBOX_ROTINA("0091", Arquivo)
        ' The listing is shown only when lbl409b starts with S.
        If Mid(Frm400x.lbl409b.Text, 1, 1) = "S" Then Call Preenche_FrmPrint(0, 0, "", "", "", "", "") : FrmPRINTx.Text = "Lannelor - Pedido VR"

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' SIOPE - Prefeituras (7-9-3): the pay of the employees of the open payroll chosen in lines 2 and 3
    ''' (or all), a record each in the columns of TypeSiope, a comma between them, in
    ''' C:\Lannelor\ARQUIVOS\SIOPE: situation, registration, vínculo, CPF, name, cost centre (the place
    ''' of work) and its name, monthly hours, sex, function, month, the company, and the base salary,
    ''' earnings, deductions, net pay and INSS base (a point before the cents); line 6 also lists it for
    ''' checking.
    ''' </summary>
    Public Sub Gravacao_SIOPE()
        ' Entry is recorded in LocalPro as in the other exports.
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_SIOPE"

        Dim wTabTotal As DataTable
        Dim wQtd As Integer = 0

        Arquivo = "C:\Lannelor\ARQUIVOS\SIOPE_" & Empresa_Codigo & "_" & CStr(FolhaUSU) & ".TXT"
        FileClose(30)
        If System.IO.File.Exists(Arquivo) Then Kill(Arquivo)
        ' Fixed-width fields with a comma after each of the first sixteen give every record the
        ' same layout and length.
        FileOpen(30, Arquivo, OpenMode.Random, OpenAccess.ReadWrite, OpenShare.Shared, Len(Siope))
        Cabec0 = 0
        ' FolhaUSU is read as yyyymm, so the title shows mm/yyyy.
        Cabec1 = "SIOPE - " & RTrim(Frm200x.LBLEmpresa.Text) & "   Folha: " & Mid(CStr(FolhaUSU), 5, 2) & "/" & Mid(CStr(FolhaUSU), 1, 4)
        Cabec2 = "REGISTRO  NOME                                         PROVENTOS     DESCONTOS       LIQUIDO"
        Cabec3 = "*"
        ELmLinhas = 0 : Linha_Atual_Pagina = 999 : Pagina = 0

        ' Unlike the voucher exports, every row of the payroll totals is a candidate, whatever the
        ' employee's situation.
        Call Leitura_TabTotal(0, FolhaUSU, 0, FolhaUSU_Tipo, "registro")
        wTabTotal = xTabTOTAL
        For Each wRow As DataRow In wTabTotal.Rows
            If Not EvitaDUP_Registro_Escolhido(wRow("registro")) Then Continue For
            ' The registration is re-read through a parameter for each totals row; a totals row
            ' without a registration is skipped.
            Call ACCESS_DATASET("SELECT * FROM tabcad WHERE registro = ?", "tabcad", "FOLHAnnn", wRow("registro"))
            If xTabCAD.Rows.Count = 0 Then Continue For
            xRow_CAD = xTabCAD.Rows(0)
            ' Fills xTabCC with the cost centre; its name column is blank when none is found.
            Call Leitura_TabCC("", xRow_CAD("centrocustow") & "", "")
            Call Leitura_TabFuncao(Val(xRow_CAD("funcaow") & ""))
            Siope.VirgA = "," : Siope.VirgB = "," : Siope.VirgC = "," : Siope.VirgD = "," : Siope.VirgE = "," : Siope.VirgF = ","
            Siope.VirgG = "," : Siope.VirgH = "," : Siope.VirgI = "," : Siope.VirgJ = "," : Siope.VirgK = "," : Siope.VirgL = ","
            Siope.VirgM = "," : Siope.VirgN = "," : Siope.VirgO = "," : Siope.VirgP = ","
            Siope.ColunaA = Especial_Texto(xRow_CAD("situacao"), 1)
            Call ZeroAntes(xRow_CAD("registro"), 5) : Siope.ColunaB = CampoZero
            Call ZeroAntes(Val(xRow_CAD("vinculo") & ""), 3) : Siope.ColunaC = CampoZero
            Call ZeroAntes(Val(xRow_CAD("cpf") & ""), 11) : Siope.ColunaD = CampoZero
            Siope.ColunaE = Especial_Texto(xRow_CAD("nome"), 40)
            Siope.ColunaF = Especial_Texto(xRow_CAD("centrocustow"), 16)
            Siope.ColunaG = Especial_Texto(If(xTabCC.Rows.Count > 0, xTabCC.Rows(0)("nome"), ""), 100)
            Call ZeroAntes(Val(xRow_CAD("horastrabw") & ""), 4) : Siope.ColunaH = CampoZero
            Siope.ColunaI = Especial_Texto(xRow_CAD("sexo"), 1)
            Siope.ColunaJ = Especial_Texto(If(Acesso_TabFUN > 0, xRow_Funcao("nome"), ""), 40)
            Siope.ColunaK = Mid(CStr(FolhaUSU), 5, 2)
            Siope.ColunaL = Especial_Texto(xRow_EMP("razaosocial"), 150)
            ' Especial_Valor gives a comma, which is turned back into a point here: 123456 becomes
            ' "        1234.56" in 15 characters.
            Siope.ColunaM = Especial_Valor(Val(wRow("valor_salario_base") & ""), 15).Replace(",", ".")
            Siope.ColunaN = Especial_Valor(Val(wRow("valor_proventos") & ""), 15).Replace(",", ".")
            Siope.ColunaO = Especial_Valor(Val(wRow("valor_descontos") & ""), 15).Replace(",", ".")
            Siope.ColunaP = Especial_Valor(Val(wRow("valor_liquido") & ""), 15).Replace(",", ".")
            Siope.ColunaQ = Especial_Valor(Val(wRow("valor_base_inss1") & ""), 15).Replace(",", ".")
            Siope.Final = vbCrLf
            FilePut(30, Siope)
            wQtd += 1
            Call Nova_Linha()
            ' Dropping the first character of each 15-wide amount makes 14-wide columns that fit
            ' under the listing heading.
            mLinhas(ELmLinhas) = Siope.ColunaB & "     " & Siope.ColunaE & Siope.ColunaN.Substring(1) & Siope.ColunaO.Substring(1) & Siope.ColunaP.Substring(1)
        Next
        FileClose(30)

        Call Gravacao_LOG(wwTimer3x, 0, "SIOPE: " & Str(wQtd) & " Funcionário(s) em " & Arquivo)
        Call MSGBOX_ROTINA("0091", Arquivo)
        ' The listing is shown only when lbl406b starts with S.
        If Mid(Frm400x.lbl406b.Text, 1, 1) = "S" Then Call Preenche_FrmPrint(0, 0, "", "", "", "", "") : FrmPRINTx.Text = "Lannelor - SIOPE"

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Vale Transporte - Pedido Recife (VEM) (7-V-R): the order of the fares of the month of the active
    ''' employees chosen in lines 2 and 3 (or all) of the cost centres of line 5 (or all) who have
    ''' vouchers (tabreg 1/145), in C:\Lannelor\ARQUIVOS\VEM: the company (H), one record an employee
    ''' (D: CPF, name, birth, registration, the working days of the month and the value of his fares
    ''' in them, at the percentage of line 7 if one is given) and the count with the total (T).
    ''' </summary>
    Public Sub Gravacao_VEM_Recife()
        ' Entry is recorded in LocalPro as in the other exports.
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_VEM_Recife"

        Dim wTabCAD As DataTable
        Dim wQtd As Integer = 0
        Dim wValor, wTotal As Long
        ' Without a "%" in lbl407b, the full value of the fares is ordered.
        Dim wPercentual As Double = 100
        If InStr(Frm400x.lbl407b.Text, "%") > 0 Then Call Texto_NumeroTotal(Frm400x.lbl407b.Text) : wPercentual = Val(CampoNumero) / 10000

        Arquivo = "C:\Lannelor\ARQUIVOS\VEM_" & Empresa_Codigo & "_" & CStr(FolhaUSU) & ".TXT"
        FileClose(30)
        ' Output mode creates or empties the file, so no delete is needed; each record is a
        ' semicolon text line.
        FileOpen(30, Arquivo, OpenMode.Output)
        Call Texto_NumeroTotal(xRow_EMP("cnpj"))
        ' Header: company number digits, trimmed name and characters 4–10 of the start date, which
        ' for dd/mm/yyyy is mm/yyyy.
        PrintLine(30, "H;" & CampoNumero & ";" & Especial_Texto(xRow_EMP("razaosocial"), 40).TrimEnd() & ";" & Mid(FolhaUSU_DataI_Barras, 4, 7))
        ' Fills xTabCAD from the screen's choices; departed employees are dropped in the loop.
        Call SQLTexto_Frm400_TabCAD()
        wTabCAD = xTabCAD
        For Each wRow As DataRow In wTabCAD.Rows
            xRow_CAD = wRow
            If xRow_CAD("situacao") = "D" Then Continue For
            If Not EvitaDUP_Registro_Escolhido(xRow_CAD("registro")) Then Continue For
            ' When cost centres are chosen, mselCC entries 1 to ELcc are compared, trimmed, with
            ' the employee's; with none chosen every cost centre passes.
            If ELcc > 0 And Not mselCC.Skip(1).Take(ELcc).Any(Function(c) RTrim(c) = RTrim(wRow("centrocustow") & "")) Then Continue For
            ' nTabREG is reset so the registers of the previous employee are not counted.
            nTabREG = 0
            Call Leitura_TabREG(xRow_CAD("registro"), "1", "145", "", "", "", "", "", "", "", "", "", "data1i")
            Call EvitaDup_ValeTransporte_Localiza_Atual()
            ' An empty wwsNew(54) means no current transit voucher was found, so the employee is
            ' left out.
            If wwsNew(54) = "" Then Continue For
            wwsNew(154) = wwsNew(54)
            Call Calculo_Qtd_Dias_Uteis_Trabalhados_Mes()
            ' Run after the working days are reckoned; its result in ww1(111) is the value used
            ' next.
            Call EvitaDup_ValorVT()
            ' Adding 0.5 before Int rounds to whole cents; at the default 100 a value of 12345.6
            ' gives 12346.
            wValor = Int(ww1(111) * wPercentual / 100 + 0.5)
            Call Texto_NumeroTotal(xRow_CAD("datanascimento"))
            wwsNew(2) = Mid(CampoNumero, 7, 2) & Mid(CampoNumero, 5, 2) & Mid(CampoNumero, 1, 4)
            Call ZeroAntes(Val(xRow_CAD("cpf") & ""), 11)
            ' Amounts are written with a point; the CPF is zero-padded to 11 digits and the birth
            ' date is ddmmyyyy.
            PrintLine(30, "D;" & CampoZero & ";" & Especial_Texto(xRow_CAD("nome"), 40).TrimEnd() & ";" & wwsNew(2) & ";" & CStr(xRow_CAD("registro")) & ";" & CStr(QtdDiasUteisTrabMes) & ";" & Format(wValor / 100, "0.00").Replace(",", "."))
            wQtd += 1
            wTotal += wValor
        Next
        ' The trailer repeats the count and the sum of the rounded values in the D records.
        PrintLine(30, "T;" & CStr(wQtd) & ";" & Format(wTotal / 100, "0.00").Replace(",", "."))
        FileClose(30)

        Call PONTUA(wTotal, 2)
        Call Gravacao_LOG(wwTimer3x, 0, "Pedido VEM: " & Str(wQtd) & " Funcionário(s) R$ " & wwsNew(1) & " em " & Arquivo)
        Call MSGBOX_ROTINA("0091", Arquivo)

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Sagres PE (7-9-1): the payroll of the month sent to the TCE-PE, in
    ''' C:\Lannelor\ARQUIVOS\SAGRES: one line (1) for each calculated employee chosen in lines 2 and 3
    ''' (or all) with his registration, CPF, name, admission, function, vínculo, situation and the
    ''' month's earnings, deductions and net pay; the dismissed only when line 5 says SIM, those on
    ''' leave in the month only when line 6 does; line 7 adds the individual contributors (2) with the
    ''' month's payments (tabcim); line 8 lists it. Run company by company (EvitaDUP_Todas_Empresas).
    ''' </summary>
    Public Sub Gravacao_SAGRES()
        ' Entry is recorded in LocalPro as in the other exports.
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_SAGRES"

        Dim wTabTotal As DataTable
        Dim wQtd As Integer = 0
        Dim wCNPJ, wMes As String
        Dim wValores() As Double

        Arquivo = "C:\Lannelor\ARQUIVOS\SAGRES_" & Empresa_Codigo & "_" & CStr(FolhaUSU) & ".TXT"
        FileClose(30)
        ' Output mode creates or empties this company's file on each run.
        FileOpen(30, Arquivo, OpenMode.Output)
        Call Texto_NumeroTotal(xRow_EMP("cnpj")) : wCNPJ = CampoNumero
        ' Characters 4–10 of the start date, mm/yyyy for a dd/mm/yyyy value, go on every record.
        wMes = Mid(FolhaUSU_DataI_Barras, 4, 7)
        ' The heading is set only while the listing is empty, so runs for further companies add to
        ' the same listing.
        If ELmLinhas = 0 Then
            Cabec0 = 0
            Cabec1 = "SAGRES - Folha de " & wMes
            Cabec2 = "EMPRESA  REGISTRO  NOME                                       PROVENTOS     DESCONTOS       LIQUIDO"
            Cabec3 = "*"
        End If

        Call Leitura_TabTotal(0, FolhaUSU, 0, FolhaUSU_Tipo, "registro")
        wTabTotal = xTabTOTAL
        For Each wRow As DataRow In wTabTotal.Rows
            If Not EvitaDUP_Registro_Escolhido(wRow("registro")) Then Continue For
            Call ACCESS_DATASET("SELECT * FROM tabcad WHERE registro = ?", "tabcad", "FOLHAnnn", wRow("registro"))
            If xTabCAD.Rows.Count = 0 Then Continue For
            xRow_CAD = xTabCAD.Rows(0)
            ' Departed employees are written only when lbl405b starts with S.
            If xRow_CAD("situacao") = "D" And Mid(Frm400x.lbl405b.Text, 1, 1) <> "S" Then Continue For
            ' Acesso_TabCAD is set before Verifica_AFASTAMENTO, which checks absences for the
            ' payroll period and leaves the days in QtdDiasAfastaTotal.
            Acesso_TabCAD = xRow_CAD("registro")
            Call Verifica_AFASTAMENTO(FolhaUSU_DataI, FolhaUSU_DataF, "II")
            If QtdDiasAfastaTotal > 0 And Mid(Frm400x.lbl406b.Text, 1, 1) <> "S" Then Continue For
            Call Leitura_TabFuncao(Val(xRow_CAD("funcaow") & ""))
            Call Texto_NumeroTotal(xRow_CAD("dataadmissao"))
            ' The admission date is rearranged from yyyymmdd to ddmmyyyy.
            wwsNew(2) = Mid(CampoNumero, 7, 2) & Mid(CampoNumero, 5, 2) & Mid(CampoNumero, 1, 4)
            Call ZeroAntes(Val(xRow_CAD("cpf") & ""), 11)
            ' Earnings, deductions and net pay in cents, in that order, as Gravacao_SAGRES_Linha
            ' writes them.
            wValores = {Val(wRow("valor_proventos") & ""), Val(wRow("valor_descontos") & ""), Val(wRow("valor_liquido") & "")}
            Call Gravacao_SAGRES_Linha("1;" & wCNPJ & ";" & wMes & ";" & CStr(xRow_CAD("registro")) & ";" & CampoZero & ";" & Especial_Texto(xRow_CAD("nome"), 60).TrimEnd() & ";" & wwsNew(2) & ";" &
                                       Especial_Texto(If(Acesso_TabFUN > 0, xRow_Funcao("nome"), ""), 40).TrimEnd() & ";" & RTrim(xRow_CAD("vinculo") & "") & ";" & xRow_CAD("situacao"), xRow_CAD("registro"), xRow_CAD("nome"), wValores)
            wQtd += 1
        Next

        If Mid(Frm400x.lbl407b.Text, 1, 1) = "S" Then
            ' Only active individual contributors are read, in order of their access code.
            Call ACCESS_DATASET("SELECT * FROM tabci WHERE situacao <> 'D' ORDER BY acesso", "tabci", "folhafix")
            ' The loop walks a copy, so it goes on with the same rows if xtabci is reloaded while
            ' the payments are read.
            For Each wCI As DataRow In xtabci.Copy().Rows
                Call Leitura_tabcim(0, wCI("acesso"), FolhaUSU, "acesso")
                If xtabcim.Rows.Count = 0 Then Continue For
                wValores = {0.0, 0.0, 0.0}
                For Each wMov As DataRow In xtabcim.Rows
                    ' Payments are summed as earnings and their INSS, IR, ISS and pension withheld
                    ' as deductions; 100000 paid with 11000 withheld gives a net of 89000.
                    wValores(0) += Val(wMov("valor") & "")
                    wValores(1) += Val(wMov("valorinss") & "") + Val(wMov("valorir") & "") + Val(wMov("valoriss") & "") + Val(wMov("valorpensao") & "")
                Next
                wValores(2) = wValores(0) - wValores(1)
                Call ZeroAntes(Val(wCI("cpf") & ""), 11)
                ' The empty field stands where employees have the admission date, and the category
                ' takes the vínculo's place, so both record types have the same columns.
                Call Gravacao_SAGRES_Linha("2;" & wCNPJ & ";" & wMes & ";" & CStr(wCI("acesso")) & ";" & CampoZero & ";" & Especial_Texto(wCI("nome"), 60).TrimEnd() & ";;CONTRIBUINTE INDIVIDUAL;" & RTrim(wCI("categoria") & "") & ";" & wCI("situacao"), wCI("acesso"), wCI("nome"), wValores)
                wQtd += 1
            Next
        End If
        FileClose(30)

        Call Gravacao_LOG(wwTimer3x, 0, "SAGRES: " & Str(wQtd) & " Registro(s) em " & Arquivo)
        Call MSGBOX_ROTINA("0091", Arquivo)

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>A line of the SAGRES file with its three values (in cents), and of its listing.</summary>
    Private Sub Gravacao_SAGRES_Linha(ByVal wTexto As String, ByVal wRegistro As Object, ByVal wNome As Object, ByVal wValores() As Double)
        ' The values follow the text as further semicolon fields with a point: {150000, 30000,
        ' 120000} gives ";1500.00;300.00;1200.00".
        PrintLine(30, wTexto & ";" & String.Join(";", wValores.Select(Function(v) Format(v / 100, "0.00").Replace(",", "."))))
        ' The file line is always written; the listing line only when lbl408b starts with S.
        If Mid(Frm400x.lbl408b.Text, 1, 1) <> "S" Then Exit Sub
        Call ZeroAntes(wRegistro, 6)
        Call Nova_Linha()
        ' Each value is right-aligned in 14 columns with a comma, under the heading set by the
        ' caller.
        mLinhas(ELmLinhas) = Empresa_Codigo & "     " & CampoZero & "    " & Mid(RTrim(wNome & "") & Space(40), 1, 40) & String.Join("", wValores.Select(Function(v) Especial_Valor(v, 14)))
    End Sub

End Module
