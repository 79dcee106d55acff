''' <summary>
''' Writes a yearly, pipe-delimited payroll export through file number 30, which every method here
''' shares. Grava_Manad_0000_Header opens the file and resets the line counters, the other writers
''' append lines, and Grava_Manad_K990_Final writes the closing count lines and closes the file, so
''' it has to come last. The data writers read the employee, cost-center, pay-item, monthly-total
''' and movement tables and take the year from the first four characters of FolhaUSU_DataF or
''' FolhaUSU_DataI. Each printed data line adds one to ContaReg_Manad and to its own per-type
''' counter, and the trailer turns those counters into its totals. Employee and cost-center
''' references are built as Empresa_Codigo, a dash and the key in every record type, so detail lines
''' point at lines written earlier.
''' </summary>
Module SR_Manad
    Dim DirectoryInfo As System.IO.DirectoryInfo

    'Contadores
    Dim ContaReg_Manad As Integer
    ''' <summary>
    ''' ContaReg_Manad is reset at 0000 and K001. These per-record counters are reset at 0000
    ''' and feed the 9900 lines.
    ''' </summary>
    Dim ContaReg_Manad_K001 As Integer
    Dim ContaReg_Manad_K050 As Integer
    Dim ContaReg_Manad_K100 As Integer
    Dim ContaReg_Manad_K150 As Integer
    ''' <summary>
    ''' No writer in this module adds to this counter, so the 9900 line for K200 carries the zero it
    ''' was reset to.
    ''' </summary>
    Dim ContaReg_Manad_K200 As Integer
    Dim ContaReg_Manad_K250 As Integer
    Dim ContaReg_Manad_K300 As Integer
    ''' <summary>
    ''' Only Grava_Manad_Bloco_9999 reads this counter; Grava_Manad_K990_Final writes a fixed count
    ''' of 1 for its K990 line instead.
    ''' </summary>
    Dim ContaReg_Manad_K990 As Integer


    ''' <summary>
    ''' Opens file number 30, writes the opening line and resets every counter. It must run before
    ''' any other writer, since they all print to file 30 and rely on the counters starting here.
    ''' </summary>
    Public Sub Grava_Manad_0000_Header()

        ' Each method pushes its name onto LocalPro at ELLocal on entry and pops it at the end; an
        ' exception escaping in between skips the pop.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Grava_Manad_0000_Header"

        ' C:\MANAD is created when missing, but the file itself goes under whatever path prefix
        ' lbl405b holds.
        If System.IO.Directory.Exists("C:\MANAD") = True Then
        Else
            System.IO.Directory.CreateDirectory("C:\MANAD")
        End If

        Dim xArquivo As String
        ' The name joins the label text, the company CNPJ and the first four characters of
        ' FolhaUSU_DataI, so for a start date beginning 2023 it ends in _Ano_2023.TXT.
        xArquivo = Frm400x.lbl405b.Text & "Manad_CNPJ_" & xRow_EMP("cnpj") & "_Ano_" & Mid(FolhaUSU_DataI, 1, 4) & ".TXT"
        ' OpenMode.Output truncates an existing file, so running the export again for the same
        ' company and year replaces the earlier output.
        FileOpen(30, xArquivo, OpenMode.Output)

        Dim ImpLinha As String

        ' Fields are joined with pipes, and a field with no data is written as an empty slot so
        ' every later field keeps its position.
        ImpLinha = "0000" & "|"

        'NOME DA EMPRESA
        ImpLinha = ImpLinha & xRow_EMP("razaosocial") & Chr(124)

        'CNPJ DA EMPRESA
        ImpLinha = ImpLinha & xRow_EMP("cnpj") & Chr(124)

        'CPF DO RESPONSAVEL
        ImpLinha = ImpLinha & "|"

        'NOME DO RESPONSAVEL
        ImpLinha = ImpLinha & "|"

        'TELEFONE
        ImpLinha = ImpLinha & "|"

        'UF
        ImpLinha = ImpLinha & xRow_EMP("estado") & Chr(124)

        'END. + BAIRRO
        Linha_Endereco_Empresa()
        ImpLinha = ImpLinha & "|"

        'MUNICIPIO
        ImpLinha = ImpLinha & Mid(mCidades(ELselCidade), 41, 7) & "|"

        'CEP
        ImpLinha = ImpLinha & "|"

        'EMAIL
        ImpLinha = ImpLinha & "|"

        'TIPO 2 OU 3
        ImpLinha = ImpLinha & "2|"

        'DATA INICIO
        ImpLinha = ImpLinha & "0101" & Mid(FolhaUSU_DataI, 1, 4) & "|"

        'DATA FIM
        ImpLinha = ImpLinha & "3112" & Mid(FolhaUSU_DataI, 1, 4) & "|"

        'NATUREZA 003
        ImpLinha = ImpLinha & "003|"

        'Contabil 61
        ImpLinha = ImpLinha & "61|"

        'FINAL
        ImpLinha = ImpLinha & "1"

        ' ContaReg_Manad starts at 1 to count this line, and the per-type counters are zeroed so a
        ' second export in the same session does not carry totals over.
        ContaReg_Manad = 1
        ContaReg_Manad_K001 = 0
        ContaReg_Manad_K050 = 0
        ContaReg_Manad_K100 = 0
        ContaReg_Manad_K150 = 0
        ContaReg_Manad_K200 = 0
        ContaReg_Manad_K250 = 0
        ContaReg_Manad_K300 = 0
        ContaReg_Manad_K990 = 0
        PrintLine(30, ImpLinha)

        ' The floor at zero keeps ELLocal from going negative when a pop has no matching push.
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub


    ''' <summary>
    ''' Writes the fixed 0001 line. It touches no counter, because the trailer reports a fixed 1 for
    ''' this record type.
    ''' </summary>
    Public Sub Grava_Manad_0001_ABERTURA()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Grava_Manad_0001_ABERTURA"

        Dim ImpLinha As String

        ImpLinha = "0001|0|"

        'FINAL
        ImpLinha = "0001|0"
        PrintLine(30, ImpLinha)

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub


    ''' <summary>
    ''' The count of 3 is fixed rather than taken from a counter and equals the three lines the 0
    ''' block holds: 0000, 0001 and 0990.
    ''' </summary>
    Public Sub Grava_Manad_0990_FINAL()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Grava_Manad_0990_FINAL"

        Dim ImpLinha As String

        ImpLinha = "0990|"

        'FINAL
        ZeroAntes(3, 8)
        ' ZeroAntes hands its result back through the shared CampoZero, which has to be read right
        ' after the call; every writer here depends on that order.
        ImpLinha = ImpLinha & CampoZero
        PrintLine(30, ImpLinha)

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub


    ''' <summary>
    ''' Starts the K block. ContaReg_Manad is set to 1 so that from here it counts this line and the
    ''' K lines after it, and Grava_Manad_K990_Final adds its own line and writes the total.
    ''' </summary>
    Public Sub Grava_Manad_K001_Header()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Grava_Manad_K001_Header"

        Dim ImpLinha As String

        ContaReg_Manad = 1
        ContaReg_Manad_K001 = ContaReg_Manad_K001 + 1

        ImpLinha = "K001|0"

        'FINAL
        PrintLine(30, ImpLinha)

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub


    ''' <summary>
    ''' Writes one line per employee who passes the year and link-code filter, reading every
    ''' employee row ordered by registro.
    ''' </summary>
    Public Sub Grava_Manad_K050_CADASTRO()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Grava_Manad_K001_Header"

        Dim ImpLinha As String = ""

        Dim xNumeroLinha As Integer = 0

        ' Leitura_TABCAD runs the query held in the shared SQLTEXTO, so the text must be set
        ' before the call.
        SQLTEXTO = "SELECT * FROM tabcad ORDER BY registro ASC"
        Leitura_TABCAD()

        ' The progress bar is sized to the row count and advanced once per row.
        Pbar2_Prepara(xTabCAD.Rows.Count)
        For xNumeroLinha = 0 To xTabCAD.Rows.Count - 1
            Pbar2_Rotina()
            xRow_CAD = xTabCAD.Rows(xNumeroLinha)

            OK = 0
            ' The year checks compare four-character strings, which order correctly for four-digit
            ' years. An employee admitted up to the year of FolhaUSU_DataF is kept; a dismissed
            ' one ("D") stays only if dismissed in that year or later. With year 2023, an
            ' admission year of 2021 passes, and a dismissal year of 2022 then drops the row.
            If Mid(xRow_CAD("dataadmissao"), 1, 4) <= Mid(FolhaUSU_DataF, 1, 4) Then OK = 1
            If OK = 1 And xRow_CAD("situacao") = "D" Then
                OK = 0
                If Mid(xRow_CAD("datademissao"), 1, 4) >= Mid(FolhaUSU_DataF, 1, 4) Then OK = 1
            End If
            ' Link codes above 80 are dropped except 104, so 80 and 104 stay while 81, 102 and 103
            ' are left out.
            If OK = 1 And xRow_CAD("vinculo") > 80 And xRow_CAD("vinculo") <> 104 Then OK = 0
            If OK = 1 Then

                ImpLinha = "K050" & "|"

                'CNPJ
                ImpLinha = ImpLinha & xRow_EMP("cnpj") & Chr(124)

                'MES-ANO
                w1s = "0101" & Mid(FolhaUSU_DataF, 1, 4)
                ' The period is always the first of January of the report year, written day,
                ' month, year.
                ImpLinha = ImpLinha & "0101" & Mid(FolhaUSU_DataF, 1, 4) & "|"

                'REGISTRO - DEPARTAMENTO
                ZeroAntes(xRow_CAD("registro"), 6)
                ' The employee reference is Empresa_Codigo, a dash and the registro at six
                ' characters; K250 and K300 build the same string, so their lines match this one.
                CampoZero = Empresa_Codigo & "-" & CampoZero
                ImpLinha = ImpLinha & CampoZero & "|"

                'CPF
                ImpLinha = ImpLinha & xRow_CAD("cpf") & Chr(124)

                'PIS
                ImpLinha = ImpLinha & xRow_CAD("pis") & Chr(124)

                'VINCULO TABELA CAGED
                If xRow_CAD("vinculo") = 80 Then
                    ' Link codes become two-digit output codes: 80 gives 05, 81 or 103 give 11, 12
                    ' gives 07, 30 gives 21, 35 gives 19, 104 gives 20, 102 gives 00 and any other
                    ' code gives 01. After the filter above, only codes up to 80 and 104 reach
                    ' this point.
                    ImpLinha = ImpLinha & "05"
                ElseIf xRow_CAD("vinculo") = 81 Or xRow_CAD("vinculo") = 103 Then
                    ImpLinha = ImpLinha & "11"
                ElseIf xRow_CAD("vinculo") = 12 Then
                    ImpLinha = ImpLinha & "07"
                ElseIf xRow_CAD("vinculo") = 30 Then
                    ImpLinha = ImpLinha & "21"
                ElseIf xRow_CAD("vinculo") = 35 Then
                    ImpLinha = ImpLinha & "19"
                ElseIf xRow_CAD("vinculo") = 104 Then
                    ImpLinha = ImpLinha & "20"
                ElseIf xRow_CAD("vinculo") = 102 Then
                    ImpLinha = ImpLinha & "00"
                Else
                    ImpLinha = ImpLinha & "01"
                End If
                ImpLinha = ImpLinha & "|"

                'NOME
                ImpLinha = ImpLinha & RTrim(xRow_CAD("nome")) & Chr(124)

                'DATA DE NASCIMENTO
                ImpLinha = ImpLinha & Mid(xRow_CAD("datanascimento"), 7, 2) & Mid(xRow_CAD("datanascimento"), 5, 2) & Mid(xRow_CAD("datanascimento"), 1, 4) & Chr(124)

                'ADMISSAO
                ImpLinha = ImpLinha & Mid(xRow_CAD("dataadmissao"), 7, 2) & Mid(xRow_CAD("dataadmissao"), 5, 2) & Mid(xRow_CAD("dataadmissao"), 1, 4) & Chr(124)

                'DESLIGAMENTO
                If xRow_CAD("situacao") = "D" Then
                    OK = 0
                    ' Stored dates are rearranged from characters 7-8, 5-6 and 1-4 into day,
                    ' month, year, as for birth and admission. Since the filter already requires a
                    ' dismissal year at or after the report year, the date is written only when it
                    ' falls in that year, and a later dismissal leaves the field empty.
                    If Mid(xRow_CAD("datademissao"), 1, 4) <= Mid(FolhaUSU_DataF, 1, 4) Then ImpLinha = ImpLinha & Mid(xRow_CAD("datademissao"), 7, 2) & Mid(xRow_CAD("datademissao"), 5, 2) & Mid(xRow_CAD("datademissao"), 1, 4) & Chr(124) Else ImpLinha = ImpLinha & "|"

                Else
                    ' Employees not dismissed get an empty dismissal field.
                    ImpLinha = ImpLinha & "|"
                End If

                'Estado Civil
                ImpLinha = ImpLinha & "1|"

                'END. + NUMERO + COMPLEMENTO + BAIRRO
                ImpLinha = ImpLinha & "|"

                'MUNICIPIO CODIGO + CEP
                ImpLinha = ImpLinha & "|"

                'FINAL
                ContaReg_Manad = ContaReg_Manad + 1
                ' These two counters feed the K990 total and the 9900 count for K050.
                ContaReg_Manad_K050 = ContaReg_Manad_K050 + 1
                PrintLine(30, ImpLinha)
            End If

        Next xNumeroLinha


        Leitura_tabci(0)
        If xtabci.Rows.Count > 0 Then
            For z1 = 0 To xtabci.Rows.Count - 1
                xRow_CI = xtabci.Rows(z1)

                'CNPJ
                ImpLinha = "K050" & "|"
                ImpLinha = ImpLinha & xRow_EMP("cnpj") & Chr(124)

                'MES-ANO
                w1s = "0101" & Mid(FolhaUSU_DataF, 1, 4)
                ImpLinha = ImpLinha & "0101" & Mid(FolhaUSU_DataF, 1, 4) & "|"

                'REGISTRO - DEPARTAMENTO
                ZeroAntes(xRow_CI("acesso"), 6)
                ImpLinha = ImpLinha & "99" & CampoZero & "|"

            Next

        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub


    ''' <summary>
    ''' Writes one line per cost-center row, read ordered by codigo. The code is written as
    ''' Empresa_Codigo, a dash and the trimmed codigo, which is the same form K250 and K300 use for
    ''' the employee's centrocusto.
    ''' </summary>
    Public Sub Grava_Manad_K100_CENTROCUSTO()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Grava_Manad_K100_CENTROCUSTO"

        Leitura_TabCC("", "", "codigo")

        Dim ImpLinha As String

        Pbar2_Prepara(xTabCC.Rows.Count)
        For z1 = 0 To xTabCC.Rows.Count - 1
            Pbar2_Rotina()
            xRow_CC = xTabCC.Rows(z1)

            ImpLinha = "K100" & "|"

            'MES-ANO
            ImpLinha = ImpLinha & "0101" & Mid(FolhaUSU_DataF, 1, 4) & "|"

            'CODIGO
            ImpLinha = ImpLinha & Empresa_Codigo & "-" & RTrim(xRow_CC("codigo")) & Chr(124)


            'CNPJ
            ImpLinha = ImpLinha & RTrim(xRow_EMP("cnpj")) & Chr(124)

            'DEPARTAMENTO
            ImpLinha = ImpLinha & RTrim(xRow_CC("nome"))
            ' The department name is followed by a closing pipe, so this line ends with an empty
            ' field.
            ImpLinha = ImpLinha & "|"

            'FINAL
            ContaReg_Manad = ContaReg_Manad + 1
            ContaReg_Manad_K100 = ContaReg_Manad_K100 + 1
            PrintLine(30, ImpLinha)

        Next z1
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub


    ''' <summary>
    ''' Writes one line per active pay item, read ordered by codigo; the four-character code written
    ''' here has the same form K300 uses for its pay-item field.
    ''' </summary>
    Public Sub Grava_Manad_K150_VERBAS()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Grava_Manad_K150_VERBAS"

        Leitura_TABVERBA_ATIVAS("codigo")

        Dim ImpLinha As String
        ' z8 is a Short, so the loop handles up to 32,767 rows and overflows past that.
        Dim z8 As Short = 0
        Pbar2_Prepara(xTabVerba.Rows.Count)
        For z8 = 0 To xTabVerba.Rows.Count - 1
            Pbar2_Rotina()
            xRow_Verba = xTabVerba.Rows(z8)

            'IMPRIMIR
            ImpLinha = "K150|"

            'EMPRESA CNPJ
            ImpLinha = ImpLinha & RTrim(xRow_EMP("cnpj")) & "|"

            'MES ANO
            ImpLinha = ImpLinha & "0101" & Mid(FolhaUSU_DataF, 1, 4) & "|"

            'CODIGO DA VERBA
            ZeroAntes(xRow_Verba("codigo"), 4)
            ImpLinha = ImpLinha & CampoZero & "|"

            ' The short name ends the line with no closing pipe.
            ImpLinha = ImpLinha & xRow_Verba("nomec")

            'FINAL - IMPRIMIR
            ContaReg_Manad = ContaReg_Manad + 1
            ContaReg_Manad_K150 = ContaReg_Manad_K150 + 1
            PrintLine(30, ImpLinha)

        Next z8
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' For each employee passing the same filter as Grava_Manad_K050_CADASTRO, sums the year's
    ''' payroll totals into monthly bases and writes one line per month and base type that has a
    ''' value. A ends up as the last field of each line and b as the one before it.
    ''' </summary>
    Public Sub Grava_Manad_K250_Mestre()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Grava_Manad_K250_Mestre"

        Dim xDias As String = ""
        Dim ImpLin250 As String = ""
        Dim DataFolhaF As String = ""
        Dim DataFolhaI As String = ""

        Dim DataI As Long = 0
        Dim DataF As Long = 0

        'Base Inss
        Dim A(12, 9) As Long
        ' Both arrays run 0 to 12 by 0 to 9, but only months 1 to 12 and base columns 1 and 3 are
        ' filled below, so a type 2 line never prints.
        Dim b(12, 9) As Long

        Dim vMatValorProventos(12) As Long


        'DATAS ----------------------------------------------------------------------------------------------------
        ' DATA FINAL
        DataFolhaF = "0101" & Mid(FolhaUSU_DataF, 1, 4)
        DataFolhaF = "3112" & Mid(FolhaUSU_DataF, 1, 4)

        ' DataI and DataF are YYYYMM numbers bounding the year, so for 2023 they are 202301 and
        ' 202312, compared against the numeric folha column.
        DataI = Val(Mid(FolhaUSU_DataF, 1, 4) & "01")
        DataF = Val(Mid(FolhaUSU_DataF, 1, 4) & "12")


        ' DATA INICIAL ----------------------------------------------------------------------------------------------------
        SQLTEXTO = "SELECT * FROM tabcad ORDER BY registro ASC"
        Leitura_TABCAD()

        Pbar2_Prepara(xTabCAD.Rows.Count)
        Dim xNumeroLinha As Integer = 0
        For xNumeroLinha = 0 To xTabCAD.Rows.Count - 1
            Pbar2_Rotina()
            xRow_CAD = xTabCAD.Rows(xNumeroLinha)

            OK = 0
            ' Same filter as in Grava_Manad_K050_CADASTRO, so every employee with K250 lines also
            ' has a K050 line.
            If Mid(xRow_CAD("dataadmissao"), 1, 4) <= Mid(FolhaUSU_DataF, 1, 4) Then OK = 1
            If OK = 1 And xRow_CAD("situacao") = "D" Then
                OK = 0
                If Mid(xRow_CAD("datademissao"), 1, 4) >= Mid(FolhaUSU_DataF, 1, 4) Then OK = 1
            End If
            If OK = 1 And xRow_CAD("vinculo") > 80 And xRow_CAD("vinculo") <> 104 Then OK = 0
            If OK = 1 Then


                'TOTAL
                For x = 1 To 12
                    ' The arrays are declared once for the whole run, so they are cleared per
                    ' employee; without this, one employee's totals would carry into the next.
                    vMatValorProventos(x) = 0
                    For y = 1 To 9
                        A(x, y) = 0
                        b(x, y) = 0
                    Next
                Next x

                'FOLHA NORMAL-13--------------------------------------------------------------------------------------------------
                Leitura_TabTotal(xRow_CAD("registro"), 0, 0, "", "folha")
                ' OK is reused as a flag that is set once any total row falls in the year; an
                ' employee with no such row writes no lines.
                OK = 0
                If xTabTOTAL.Rows.Count > 0 Then
                    For z2 = 0 To xTabTOTAL.Rows.Count - 1
                        xRow_TOTAL = xTabTOTAL.Rows(z2)

                        If xRow_TOTAL("folha") >= DataI And xRow_TOTAL("folha") <= DataF Then
                            ' Str puts a leading space before a positive number, so folha 202303
                            ' becomes " 202303", and characters 6-7 give "03", month 3.
                            Mes = Val(Mid(Str(xRow_TOTAL("folha")), 6, 2))
                            If Mes = 3 And xRow_TOTAL("registro") = 222 Then y = 0
                            ' For types N and R, b and the earnings total add up across rows while
                            ' A takes the latest row's value, so with an N and an R row in one
                            ' month A keeps the one read later. Example: an N row with IRRF base
                            ' 300000 and retained INSS 30000, then an R row with 50000 and 5000,
                            ' leaves b at 385000. Type F goes to column 3 and keeps only the
                            ' latest row.
                            If xRow_TOTAL("folhatipo") = "N" Then vMatValorProventos(Mes) = vMatValorProventos(Mes) + xRow_TOTAL("valor_proventos")
                            If xRow_TOTAL("folhatipo") = "N" Then A(Mes, 1) = xRow_TOTAL("valor_base_inss2")
                            If xRow_TOTAL("folhatipo") = "N" Then b(Mes, 1) = b(Mes, 1) + xRow_TOTAL("valor_base_irrf") + xRow_TOTAL("valor_inss_retido")

                            If xRow_TOTAL("folhatipo") = "F" Then A(Mes, 3) = xRow_TOTAL("valor_base_inss2")
                            If xRow_TOTAL("folhatipo") = "F" Then b(Mes, 3) = xRow_TOTAL("valor_base_irrf") + xRow_TOTAL("valor_inss_retido")

                            If xRow_TOTAL("folhatipo") = "R" Then A(Mes, 1) = xRow_TOTAL("valor_base_inss2")
                            If xRow_TOTAL("folhatipo") = "R" Then b(Mes, 1) = b(Mes, 1) + xRow_TOTAL("valor_base_irrf") + xRow_TOTAL("valor_inss_retido")
                            OK = 1
                        End If
                    Next z2
                End If

                'FOLHA MENSAL-13----------------------------------------------------------------------------------------------

                If OK = 1 Then

                    ' Only for client 806 with company number 2, the year's type N movements of
                    ' pay item 1084 adjust column 1 of b. The four listed folha values subtract
                    ' the amount and folha 999908 adds it, each result kept at zero or above. The
                    ' month again comes from characters 6-7 of Str, so 999908 lands in month 8.
                    If F10Cliente = 806 And Empresa_Numero = 2 Then
                        Leitura_TABMOV(0, 0, xRow_CAD("registro"), DataI, DataF, 1084, "N", 0, "", -1, "folha")
                        If xTabMOV.Rows.Count > 0 Then
                            For z3 = 0 To xTabMOV.Rows.Count - 1
                                xRow_MOV = xTabMOV.Rows(z3)

                                'DESCONTO DA PENSÃO
                                If xRow_MOV("folha") = 201904 Or xRow_MOV("folha") = 201905 Or xRow_MOV("folha") = 201906 Or xRow_MOV("folha") = 201907 Then
                                    Mes = Mid(Str(xRow_MOV("folha")), 6, 2)
                                    y = 1
                                    b(Mes, 1) = b(Mes, 1) - xRow_MOV("valor")
                                    If b(Mes, 1) < 0 Then b(Mes, 1) = 0
                                End If

                                If xRow_MOV("folha") = 999908 Then
                                    Mes = Mid(Str(xRow_MOV("folha")), 6, 2)
                                    y = 1
                                    b(Mes, 1) = b(Mes, 1) + xRow_MOV("valor")
                                    If b(Mes, 1) < 0 Then b(Mes, 1) = 0
                                End If


                            Next z3
                        End If
                    End If

                    'AJUSTE BASE FGTS-----------------------------------------------------------------------------------------
                    For Mes = 1 To 12
                        If Mes = 3 And xRow_TOTAL("registro") = 222 Then y = 0
                        ' Column 3 is taken off column 1 of A for every month, floored at zero:
                        ' 250000 less 80000 leaves 170000, and a larger column 3 leaves 0.
                        A(Mes, 1) = A(Mes, 1) - A(Mes, 3)
                        If A(Mes, 1) < 0 Then A(Mes, 1) = 0
                        k = 0
                        Ano = Val(Mid(FolhaUSU_DataI, 1, 4))
                    Next Mes

                    'LEITURA DO FUNCIONARIO--------------------------------------------------------------------------
                    Leitura_TabFuncao(xRow_CAD("funcaow"))
                    ' Without a registered function its CBO and name go blank.
                    If Acesso_TabFUN = 0 Then xRow_Funcao = xtabFuncao.NewRow() : xRow_Funcao("cbo") = "" : xRow_Funcao("nome") = ""

                    'VERIFICA DEPENDENTES (QTD DEP IRRF E SF)-------------------------------------------------------
                    Verifica_Dependentes(xRow_CAD("registro"))
                    ' Verifica_Dependentes returns its counts in the shared wwsNew array; element
                    ' 1 is read as the SF count and element 2 as the IRRF count.
                    QtdDepSF = Val(wwsNew(1))
                    QtdDepIRRF = Val(wwsNew(2))

                    'IMPRIMIR K250
                    For z2 = 1 To 12
                        For z3 = 1 To 3
                            ' A line prints when either base is positive and, for type 1 only,
                            ' also when the month has earnings but both bases are zero.
                            If A(z2, z3) > 0 Or b(z2, z3) > 0 Or (z3 = 1 And vMatValorProventos(z2) > 0) Then
                                ' The base type is written from Str(z3) without its leading space,
                                ' giving 1, 2 or 3.
                                ImpLin250 = "K250|"

                                'EMPRESA
                                ImpLin250 = ImpLin250 & RTrim(xRow_EMP("cnpj")) & Chr(124)

                                'TIPO BASE 1 À 3
                                ImpLin250 = ImpLin250 & Mid(Str(z3), 2, 1) & Chr(124)

                                'CENTRO CUSTO
                                ImpLin250 = ImpLin250 & Empresa_Codigo & "-" & RTrim(xRow_CAD("centrocusto")) & Chr(124)

                                'FUNCIONARIO
                                ZeroAntes(xRow_CAD("registro"), 6)
                                ' Same employee reference as in K050.
                                ImpLin250 = ImpLin250 & Empresa_Codigo & "-" & CampoZero & Chr(124)

                                'MES ANO
                                ZeroAntes(z2, 2)
                                ' The start field is the two-digit month followed by the year of
                                ' FolhaUSU_DataI, e.g. 032023; the month left in CampoZero is
                                ' reused for the end date below.
                                ImpLin250 = ImpLin250 & CampoZero & Mid(FolhaUSU_DataI, 1, 4) & Chr(124)

                                xDias = "31"
                                If z2 = 2 Then xDias = "28"
                                If z2 = 2 And Date.IsLeapYear(CInt(Val(Mid(FolhaUSU_DataF, 1, 4)))) Then xDias = "29"
                                If z2 = 4 Or z2 = 6 Or z2 = 9 Or z2 = 11 Then xDias = "30"
                                ' The end date is the last day of the month in DDMMYYYY form, for
                                ' example 31032023. February is 29 in a leap year and 28 otherwise.
                                ImpLin250 = ImpLin250 & xDias & CampoZero & Mid(FolhaUSU_DataF, 1, 4) & Chr(124)

                                'CBO
                                ImpLin250 = ImpLin250 & xRow_Funcao("cbo") & Chr(124)

                                'QTD DEPENDENTE
                                ImpLin250 = ImpLin250 & Mid(Str(QtdDepIRRF), 2, 1) & Chr(124)

                                'NOME DA FUNCAO
                                ImpLin250 = ImpLin250 & RTrim(xRow_Funcao("nome")) & Chr(124)

                                ' Appending "" turns a null agentenocivow into an empty string,
                                ' which Val reads as 0. Like the dependant counts, only the first
                                ' digit after Str's leading space is kept, so 12 dependants print
                                ' as 1.
                                ImpLin250 = ImpLin250 & Mid(Str(Val(xRow_CAD("agentenocivow") & "")), 2, 1) & Chr(124)
                                ImpLin250 = ImpLin250 & Mid(Str(QtdDepSF), 2, 1) & Chr(124)

                                'BASE IRRF
                                ZeroAntes(b(z2, z3), 10)
                                ' A ten-character CampoZero such as 0000385000 is split into eight
                                ' digits, a comma and two decimals, giving 00003850,00.
                                CampoZero = Mid(CampoZero, 1, 8) & "," & Mid(CampoZero, 9, 2)
                                ImpLin250 = ImpLin250 & CampoZero & Chr(124)

                                'BASE FGTS
                                ZeroAntes(A(z2, z3), 10)
                                CampoZero = Mid(CampoZero, 1, 8) & "," & Mid(CampoZero, 9, 2)
                                ' The last base ends the line without a closing pipe.
                                ImpLin250 = ImpLin250 & CampoZero

                                'IMPRIMIR K250
                                ContaReg_Manad = ContaReg_Manad + 1
                                ContaReg_Manad_K250 = ContaReg_Manad_K250 + 1
                                PrintLine(30, ImpLin250)

                            End If

                        Next z3
                    Next z2
                End If
            End If

        Next xNumeroLinha


        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Writes one line per movement row in the year for each employee admitted by the year of
    ''' FolhaUSU_DataI. Unlike K050 and K250, it does not check dismissal or link code, and it skips
    ''' movement types 1 and A.
    ''' </summary>
    Public Sub Grava_Manad_K300_MOV()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Grava_Manad_K300_MOV"

        Dim xDia As String = ""
        Dim ImpLinha As String = ""
        Dim DataFolhaF As String = ""
        Dim DataFolhaI As String = ""
        Dim DataI As Long = 0
        Dim DataF As Long = 0
        Dim A(12, 9) As Long
        Dim b(12, 9) As Long


        'DATAS ----------------------------------------------------------------------------------------------------
        ' DATA FINAL
        DataFolhaF = "0101" & Mid(FolhaUSU_DataF, 1, 4)
        DataFolhaF = "3112" & Mid(FolhaUSU_DataF, 1, 4)

        DataI = Val(Mid(FolhaUSU_DataF, 1, 4) & "01")
        DataF = Val(Mid(FolhaUSU_DataF, 1, 4) & "12")

        ' mVerbas, indexed by pay-item code, is filled by Preenche_Matriz_TabVERBA when
        ' ELselVerbas is 0; the flag characters read below come from it.
        If ELselVerbas = 0 Then Preenche_Matriz_TabVERBA()

        Dim z1 As Integer = 0
        Dim xLinhaMov As Integer = 0

        SQLTEXTO = "SELECT * FROM tabcad ORDER BY registro ASC"
        Leitura_TABCAD()

        Pbar2_Prepara(xTabCAD.Rows.Count)
        For z1 = 0 To xTabCAD.Rows.Count - 1
            Pbar2_Rotina()
            xRow_CAD = xTabCAD.Rows(z1)

            OK = 1
            ' Only a later admission year excludes the employee: with year 2023, an admission in
            ' 2024 is skipped.
            If Mid(xRow_CAD("dataadmissao"), 1, 4) > Mid(FolhaUSU_DataI, 1, 4) Then OK = 0
            If OK = 1 Then

                ' Movements come back ordered by folha and then verba, so each employee's lines
                ' follow that order.
                Leitura_TABMOV(0, 0, xRow_CAD("registro"), DataI, DataF, 0, "", 0, "", -1, "folha, verba")
                OK = 0

                'MOVIMENTO MENSAL-13----------------------------------------------------------------------------------------------
                If xTabMOV.Rows.Count > 0 Then

                    Leitura_TabFuncao(xRow_CAD("funcaow"))

                    For xLinhaMov = 0 To xTabMOV.Rows.Count - 1
                        xRow_MOV = xTabMOV.Rows(xLinhaMov)

                        If xRow_MOV("folha") >= DataI And xRow_MOV("folha") <= DataF And xRow_MOV("folhatipo") <> "1" And xRow_MOV("folhatipo") <> "A" Then
                            ImpLinha = "K300" & "|"

                            'EMPRESA CNPJ
                            ImpLinha = ImpLinha & RTrim(xRow_EMP("cnpj")) & Chr(124)

                            'PERIODO
                            Mes = Val(Mid(Str(xRow_MOV("folha")), 6, 2))
                            ' Because types 1 and A are excluded above, the period field is 1 for
                            ' N and R and 3 for F; a row of any other type gets no period field.
                            If xRow_MOV("folhatipo") = "N" Or xRow_MOV("folhatipo") = "R" Then ImpLinha = ImpLinha & "1|"
                            If xRow_MOV("folhatipo") = "1" Or xRow_MOV("folhatipo") = "A" Then ImpLinha = ImpLinha & "2|"
                            If xRow_MOV("folhatipo") = "F" Then ImpLinha = ImpLinha & "3|"

                            'CENTRO CUSTO
                            ImpLinha = ImpLinha & Empresa_Codigo & "-" & RTrim(xRow_CAD("centrocusto")) & Chr(124)

                            'FUNCIONARIO
                            ZeroAntes(xRow_CAD("registro"), 6)
                            ' Same employee reference as in K050.
                            CampoZero = Empresa_Codigo & "-" & CampoZero
                            ImpLinha = ImpLinha & CampoZero & Chr(124)

                            'MES ANO
                            xDia = "31"
                            If z2 = 2 Then xDia = "28"
                            If z2 = 4 Or z2 = 6 Or z2 = 9 Or z2 = 11 Then xDia = "30"

                            'Período Apuração Valor
                            ZeroAntes(xRow_MOV("folha"), 6)
                            ' folha is rewritten from YYYYMM to MMYYYY, so 202303 becomes 032023.
                            ImpLinha = ImpLinha & Mid(CampoZero, 5, 2) & Mid(CampoZero, 1, 4) & "|"

                            'Código da Verba
                            ZeroAntes(xRow_MOV("verba"), 4)
                            ImpLinha = ImpLinha & CampoZero & "|"

                            'Valor
                            ZeroAntes(xRow_MOV("valor"), 12)
                            ' A twelve-character CampoZero such as 000000123456 becomes ten
                            ' digits, a comma and two decimals: 0000001234,56.
                            w1s = Mid(CampoZero, 1, 10) & "," & Mid(CampoZero, 11, 2)
                            ImpLinha = ImpLinha & w1s & "|"

                            'Crédito ou Débito
                            If Mid(mVerbas(xRow_MOV("verba")), 66, 1) = "+" Then ImpLinha = ImpLinha & "P|"
                            If Mid(mVerbas(xRow_MOV("verba")), 66, 1) = "-" Then ImpLinha = ImpLinha & "D|"

                            If xRow_MOV("verba") = 1084 Then y = 0

                            ' Character 72 set to S writes 1 (or 2 for types 1 and A, which are
                            ' excluded above); any other character writes 3.
                            If Mid(mVerbas(xRow_MOV("verba")), 72, 1) <> "S" Then
                                ImpLinha = ImpLinha & "3|"
                            Else
                                If xRow_MOV("folhatipo") = "1" Or xRow_MOV("folhatipo") = "A" Then
                                    ImpLinha = ImpLinha & "2|"
                                Else
                                    ImpLinha = ImpLinha & "1|"
                                End If
                            End If

                            ' Character 71 follows the same pattern with 8 as the fallback, and
                            ' this last field has no closing pipe.
                            If Mid(mVerbas(xRow_MOV("verba")), 71, 1) <> "S" Then
                                ImpLinha = ImpLinha & "8"
                            Else
                                If xRow_MOV("folhatipo") = "1" Or xRow_MOV("folhatipo") = "A" Then
                                    ImpLinha = ImpLinha & "2"
                                Else
                                    ImpLinha = ImpLinha & "1"
                                End If
                            End If

                            'IMPRIMIR
                            ContaReg_Manad = ContaReg_Manad + 1
                            ' These counters feed the K990 total and the 9900 count for K300.
                            ContaReg_Manad_K300 = ContaReg_Manad_K300 + 1
                            PrintLine(30, ImpLinha)
                        End If

                    Next xLinhaMov
                End If
            End If

        Next z1

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Writes the K block total, the 9001 line, one 9900 count line per record type, then the 9990
    ''' and 9999 totals, and closes file 30, so nothing can be written after it.
    ''' </summary>
    Public Sub Grava_Manad_K990_Final()


        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Grava_Manad_K990_Final"

        Dim ImpLinha As String = ""
        ' b is a Short that starts at 0 and is raised once before each 9900 line after the first,
        ' so the computed counts below can be read from it.
        Dim b As Short

        'FINAL

        ImpLinha = "K990|"
        ' ContaReg_Manad is raised first so that the total includes this K990 line: K001 plus 5
        ' K050, 2 K100, 10 K150, 40 K250 and 300 K300 lines gives 358, and this line makes 359.
        ContaReg_Manad = ContaReg_Manad + 1
        ZeroAntes(ContaReg_Manad, 8)
        ImpLinha = ImpLinha & CampoZero
        PrintLine(30, ImpLinha)

        'FINAL
        ImpLinha = "9001|"
        ZeroAntes(ContaReg_Manad, 8)
        ' The 9001 line carries a fixed 0.
        ImpLinha = ImpLinha & "0"
        PrintLine(30, ImpLinha)

        'FINAL
        ImpLinha = "9900|0000|"
        ' The 0 block types and 9001, 9990 and 9999 each have exactly one line, so their counts
        ' are fixed at 1.
        ImpLinha = ImpLinha & "1"
        PrintLine(30, ImpLinha)

        b = b + 1
        ImpLinha = "9900|0001|"
        ImpLinha = ImpLinha & "1"
        PrintLine(30, ImpLinha)

        b = b + 1
        ImpLinha = "9900|0990|"
        ImpLinha = ImpLinha & "1"
        PrintLine(30, ImpLinha)

        b = b + 1
        ImpLinha = "9900|K001|"
        ZeroAntes(ContaReg_Manad_K001, 8)
        ImpLinha = ImpLinha & CampoZero
        PrintLine(30, ImpLinha)

        b = b + 1
        ImpLinha = "9900|K050|"
        ZeroAntes(ContaReg_Manad_K050, 8)
        ImpLinha = ImpLinha & CampoZero
        PrintLine(30, ImpLinha)

        b = b + 1
        ImpLinha = "9900|K100|"
        ZeroAntes(ContaReg_Manad_K100, 8)
        ImpLinha = ImpLinha & CampoZero
        PrintLine(30, ImpLinha)

        b = b + 1
        ImpLinha = "9900|K150|"
        ZeroAntes(ContaReg_Manad_K150, 8)
        ImpLinha = ImpLinha & CampoZero
        PrintLine(30, ImpLinha)

        b = b + 1
        ImpLinha = "9900|K200|"
        ZeroAntes(ContaReg_Manad_K200, 8)
        ImpLinha = ImpLinha & CampoZero
        PrintLine(30, ImpLinha)

        b = b + 1
        ImpLinha = "9900|K250|"
        ZeroAntes(ContaReg_Manad_K250, 8)
        ImpLinha = ImpLinha & CampoZero
        PrintLine(30, ImpLinha)

        b = b + 1
        ImpLinha = "9900|K300|"
        ZeroAntes(ContaReg_Manad_K300, 8)
        ImpLinha = ImpLinha & CampoZero
        PrintLine(30, ImpLinha)

        b = b + 1
        ImpLinha = "9900|K990|"
        ' K990 is written once just above, so its count is fixed at 1.
        ZeroAntes(1, 8)
        ImpLinha = ImpLinha & CampoZero
        PrintLine(30, ImpLinha)

        b = b + 1
        ImpLinha = "9900|9001|"
        ImpLinha = ImpLinha & "1"
        PrintLine(30, ImpLinha)

        b = b + 1
        ImpLinha = "9900|9900|"
        ' b is 12 here, and 12 + 3 = 15 is the number of 9900 lines: 0000, 0001, 0990, the eight K
        ' types, and 9001, 9900, 9990 and 9999.
        ZeroAntes(b + 3, 2)
        ImpLinha = ImpLinha & CampoZero
        PrintLine(30, ImpLinha)

        b = b + 1
        ImpLinha = "9900|9990|"
        ImpLinha = ImpLinha & "1"
        PrintLine(30, ImpLinha)

        b = b + 1
        ImpLinha = "9900|9999|"
        ImpLinha = ImpLinha & "1"
        PrintLine(30, ImpLinha)

        ImpLinha = "9990|"
        ' b is 14 here, and 14 + 4 = 18 counts the 9 block: one 9001 line, fifteen 9900 lines,
        ' this 9990 line and the 9999 line after it.
        ZeroAntes(b + 4, 4)
        ImpLinha = ImpLinha & CampoZero
        PrintLine(30, ImpLinha)

        b = b + 1
        ImpLinha = "9999|"
        ' b is 15 here, so the file total is ContaReg_Manad + 21: the 3 lines of the 0 block, the
        ' K block total and the 18 lines of the 9 block. With a K block of 359 the value is 380.
        ZeroAntes(ContaReg_Manad + b + 6, 8)
        ImpLinha = ImpLinha & CampoZero
        PrintLine(30, ImpLinha)

        ' Closing file 30 ends the export; a writer called after this has no open file number 30
        ' to print to.
        FileClose(30)

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Writes the same 9 block as Grava_Manad_K990_Final with the same computed counts, but without
    ''' its own K990 line, without raising ContaReg_Manad and without closing file 30. Its K990
    ''' count comes from ContaReg_Manad_K990.
    ''' </summary>
    Public Sub Grava_Manad_Bloco_9999()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Grava_Manad_Bloco_9999"

        Dim ImpLinha As String
        Dim b As Short

        'FINAL
        ImpLinha = "9001|"
        ZeroAntes(ContaReg_Manad, 8)
        ImpLinha = ImpLinha & "0"
        PrintLine(30, ImpLinha)

        'FINAL
        ImpLinha = "9900|0000|"
        ImpLinha = ImpLinha & "1"
        PrintLine(30, ImpLinha)

        b = b + 1
        ImpLinha = "9900|0001|"
        ImpLinha = ImpLinha & "1"
        PrintLine(30, ImpLinha)

        b = b + 1
        ImpLinha = "9900|0990|"
        ImpLinha = ImpLinha & "1"
        PrintLine(30, ImpLinha)

        b = b + 1
        ImpLinha = "9900|K001|"
        ZeroAntes(ContaReg_Manad_K001, 8)
        ImpLinha = ImpLinha & CampoZero
        PrintLine(30, ImpLinha)

        b = b + 1
        ImpLinha = "9900|K050|"
        ZeroAntes(ContaReg_Manad_K050, 8)
        ImpLinha = ImpLinha & CampoZero
        PrintLine(30, ImpLinha)

        b = b + 1
        ImpLinha = "9900|K100|"
        ZeroAntes(ContaReg_Manad_K100, 8)
        ImpLinha = ImpLinha & CampoZero
        PrintLine(30, ImpLinha)

        b = b + 1
        ImpLinha = "9900|K150|"
        ZeroAntes(ContaReg_Manad_K150, 8)
        ImpLinha = ImpLinha & CampoZero
        PrintLine(30, ImpLinha)

        b = b + 1
        ImpLinha = "9900|K200|"
        ZeroAntes(ContaReg_Manad_K200, 8)
        ImpLinha = ImpLinha & CampoZero
        PrintLine(30, ImpLinha)

        b = b + 1
        ImpLinha = "9900|K250|"
        ZeroAntes(ContaReg_Manad_K250, 8)
        ImpLinha = ImpLinha & CampoZero
        PrintLine(30, ImpLinha)

        b = b + 1
        ImpLinha = "9900|K300|"
        ZeroAntes(ContaReg_Manad_K300, 8)
        ImpLinha = ImpLinha & CampoZero
        PrintLine(30, ImpLinha)

        b = b + 1
        ImpLinha = "9900|K990|"
        ZeroAntes(ContaReg_Manad_K990, 8)
        ImpLinha = ImpLinha & CampoZero
        PrintLine(30, ImpLinha)

        b = b + 1
        ImpLinha = "9900|9001|"
        ImpLinha = ImpLinha & "1"
        PrintLine(30, ImpLinha)

        b = b + 1
        ImpLinha = "9900|9900|"
        ZeroAntes(b + 3, 2)
        ImpLinha = ImpLinha & CampoZero
        PrintLine(30, ImpLinha)

        b = b + 1
        ImpLinha = "9900|9990|"
        ImpLinha = ImpLinha & "1"
        PrintLine(30, ImpLinha)

        b = b + 1
        ImpLinha = "9900|9999|"
        ImpLinha = ImpLinha & "1"
        PrintLine(30, ImpLinha)

        ImpLinha = "9990|"
        ZeroAntes(b + 4, 4)
        ImpLinha = ImpLinha & CampoZero
        PrintLine(30, ImpLinha)

        b = b + 1
        ImpLinha = "9999|"
        ZeroAntes(ContaReg_Manad + b + 6, 8)
        ImpLinha = ImpLinha & CampoZero
        PrintLine(30, ImpLinha)

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub


End Module
