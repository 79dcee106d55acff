' Builds a fixed-length-record text export of one month's payroll amounts, for the payroll type
' picked by the first character of Frm400x.lbl405b. Advance, pension and the net-pay types get one
' record per selected employee. FGTS, 152-SIND and INSS get one record per cost center, summed
' while walking rows sorted by cost center and flushed whenever the center changes. Every record
' goes through the shared Qua1 buffer and file channel 30, which is opened before any loop and
' closed at the end. Amounts are formatted by calling ZeroAntes and then reading CampoZero, so
' each read must directly follow its call.
Imports System.IO

Partial Module SR_Gravacao

    ''' <summary>
    ''' Reads FolhaUSU, FolhaUSU_DataF, Empresa_Atual, z, ELselREG, mselREG and xRow_EMP without
    ''' setting them, so the caller must fill these before calling.
    ''' </summary>
    Public Sub Gravacao_QUALITY()

        '    BASE ->  TabTotal
        '    MOV  ->  TabMOV = ADTO - PENSAO - FERIAS - INSS - 152 - 13o

        ELLocal = ELLocal + 1
        ' Pushes a trace entry onto LocalPro; the matching pop is at the end of the sub, and it is
        ' clamped so ELLocal never goes below zero.
        LocalPro(ELLocal) = "Gravacao: Gravacao_QUALITY"

        Dim t As Short = 0, j As Integer = 0, k As Integer = 0
        Dim xADTO As Integer = 0
        Dim xSalPrev As Integer = 0
        Dim xINSS_Verba_TabPD As Integer = 0
        Dim xINSS_Total As Integer = 0

        ContaREG = 0
        ERRO = ""


        p1 = 120905

        Flag_Resuminho_Imprimir = 1

        Dim w8_Opcao As String = Declara.Opcao

        Dim w8_FLAG_FOLHA_TIPO As String = ""
        Dim w8_Descricao_Titulo As String = ""

        ' Only the first character of the label counts. If no letter below matches, the title and
        ' flag stay empty, and such a run falls into the net-pay branch with an empty payroll
        ' flag.
        If Mid(Frm400x.lbl405b.Text, 1, 1) = "A" Then
            w8_FLAG_FOLHA_TIPO = "N"
            w8_Descricao_Titulo = "ADTO"
        End If

        If Mid(Frm400x.lbl405b.Text, 1, 1) = "I" Then
            w8_FLAG_FOLHA_TIPO = "N"
            w8_Descricao_Titulo = "INSS"
        End If

        If Mid(Frm400x.lbl405b.Text, 1, 1) = "N" Then
            w8_FLAG_FOLHA_TIPO = "N"
            w8_Descricao_Titulo = "FOLHA"
        End If

        If Mid(Frm400x.lbl405b.Text, 1, 1) = "F" Then
            w8_FLAG_FOLHA_TIPO = "F"
            w8_Descricao_Titulo = "FERIAS"
        End If

        If Mid(Frm400x.lbl405b.Text, 1, 1) = "R" Then
            w8_FLAG_FOLHA_TIPO = "R"
            w8_Descricao_Titulo = "RESC"
        End If

        If Mid(Frm400x.lbl405b.Text, 1, 1) = "7" Then
            w8_FLAG_FOLHA_TIPO = "N"
            w8_Descricao_Titulo = "FGTS"
        End If

        If Mid(Frm400x.lbl405b.Text, 1, 1) = "1" Then
            w8_FLAG_FOLHA_TIPO = "1"
            w8_Descricao_Titulo = "13Sal"
        End If

        If Mid(Frm400x.lbl405b.Text, 1, 1) = "S" Then
            w8_FLAG_FOLHA_TIPO = "N"
            w8_Descricao_Titulo = "152-SIND"
        End If

        If Mid(Frm400x.lbl405b.Text, 1, 1) = "P" Then
            w8_FLAG_FOLHA_TIPO = "N"
            w8_Descricao_Titulo = "PENSAO"
            ' Loads xTabPensao, which the pension branch scans later to find each beneficiary's
            ' CPF.
            Call Leitura_TabPensao("")
        End If

        db_Flag = 1
        Call EvitaDUP_Aviso_em_Processamento("1", "Gravando Arquivo Integração com Sistema Quality")

        Call ZeroAntes(F10CliN, 6)

        wwsNew(100) = "C:\QUALITY_LANNELOR\"

        ' Creates the export folder on first use, so the open below does not fail on a missing
        ' directory.
        If Not Directory.Exists(RTrim(wwsNew(100))) Then
            MkDir(wwsNew(100))
        End If
        ' The time part takes characters 1-2, 4-5 and 7-8 of the time text, so a time shown as
        ' 09:05:30 becomes 090530. This keeps two runs in different seconds from overwriting each
        ' other.
        Arquivo = "c:\QUALITY_LANNELOR\Q_F10_" & HOJE & "_as_" & Mid(TimeOfDay, 1, 2) & Mid(TimeOfDay, 4, 2) & Mid(TimeOfDay, 7, 2) &
                                              " - " & w8_Descricao_Titulo
        ' When a bank filter is active, its text from wwsNew(54) is added to the name, so the
        ' files for different banks stay apart.
        If z > 0 Then
            Arquivo = Arquivo & "-" & wwsNew(54)
        End If
        Arquivo = Arquivo & ".TXT"

        '--------------------------------------------------------------
        FileClose(30)
        ' Random mode with a record length of Len(Qua1) makes every FilePut write one fixed-size
        ' record. No record number is passed, so records land in the order they are written;
        ' setting Final to vbCrLf makes each record read as one text line.
        FileOpen(30, Arquivo, OpenMode.Random, OpenAccess.ReadWrite, OpenShare.Shared, Len(Qua1))

        '--------------------------------------------------------------


        SQLTEXTO = "SELECT * FROM tabcad ORDER BY cpf"
        Call Leitura_TABCAD()
        ' The bar is sized to the last row index and advanced once per row by Pbar1_Rotina.
        Call Pbar1_Prepara(xTabCAD.Rows.Count - 1)

        For t = 0 To xTabCAD.Rows.Count - 1

            Call Pbar1_Rotina()

            xRow_CAD = xTabCAD.Rows(t)

            OK = 1

            ' With a selection list, only registros found in mselREG(1..ELselREG) pass; with
            ' ELselREG at zero, every employee passes.
            If ELselREG > 0 Then
                OK = 0
                For z2 = 1 To ELselREG
                    If xRow_CAD.Item("registro") = mselREG(z2) Then
                        OK = 1
                        Exit For
                    End If
                Next
            End If

            ' The bank filter in z: 1 keeps only banco_numerow 104, 2 keeps only 341, 3 keeps only
            ' 0, and any other positive value filters nothing here.
            If z > 0 And OK = 1 Then
                If z = 1 And xRow_CAD.Item("banco_numerow") <> 104 Then
                    OK = 0

                End If

                If z = 2 And xRow_CAD.Item("banco_numerow") <> 341 Then
                    OK = 0

                End If

                If z = 3 And xRow_CAD.Item("banco_numerow") <> 0 Then
                    OK = 0

                End If

            End If


            If OK = 1 Then

                ' -----------------Linhas de Total da Folha -------------------
                If w8_Descricao_Titulo = "ADTO" Then
                    ' Reads verba 161 for this employee and uses only the first row returned; any
                    ' further rows are ignored.
                    Call Leitura_TABMOV(0, 0, xRow_CAD.Item("registro"), FolhaUSU, FolhaUSU, 161, "", 0, "", -1, "")

                    If xTabMOV.Rows.Count > 0 Then
                        xRow_MOV = xTabMOV.Rows(0)

                        Qua1.Identificador = w8_Descricao_Titulo
                        Qua1.CPF = xRow_CAD.Item("cpf")
                        Qua1.DataMOV = FolhaUSU_DataF
                        ' Principal and net value are both the same padded amount; fine and
                        ' interest are always twelve zeros.
                        Call ZeroAntes(xRow_MOV.Item("valor"), 12)
                        Qua1.ValorPrincipal = CampoZero
                        Qua1.ValorMulta = "000000000000"
                        Qua1.ValorJuros = "000000000000"
                        Qua1.ValorLiquido = CampoZero
                        ' This branch takes the cost center from the employee record, whereas the
                        ' net-pay branch takes it from the TabTotal row.
                        Qua1.CC = Trim(xRow_CAD.Item("centrocustow"))
                        ' Val turns the company text into a number, so text that is not numeric
                        ' yields 0 before padding to three digits.
                        Call ZeroAntes(Val(Empresa_Atual), 3)
                        Qua1.CodigoEmpresa = CampoZero
                        Qua1.Historico = w8_Descricao_Titulo

                        Qua1.Final = vbCrLf

                        FilePut(30, Qua1)

                    End If

                ElseIf w8_Descricao_Titulo = "PENSAO" Then

                    ' The verba argument is 0 here, and the loop below keeps only verbas 281 to
                    ' 284; each matching row becomes its own record.
                    Call Leitura_TABMOV(0, 0, xRow_CAD.Item("registro"), FolhaUSU, FolhaUSU, 0, "", 0, "", -1, "")
                    If xTabMOV.Rows.Count > 0 Then
                        For z3 = 0 To xTabMOV.Rows.Count - 1
                            xRow_MOV = xTabMOV.Rows(z3)

                            Dim xVerbaPensao As Integer = xRow_MOV.Item("verba")

                            If xVerbaPensao >= 281 And xVerbaPensao <= 284 Then

                                Qua1.Identificador = w8_Descricao_Titulo

                                ' When several pension rows share the registro, the last one
                                ' supplies the CPF. When none matches, CPF is left blank.
                                Qua1.CPF = ""
                                For y = 0 To xTabPensao.Rows.Count - 1
                                    xRow_Pensao = xTabPensao.Rows(y)
                                    If xRow_Pensao.Item("registro") = xRow_CAD.Item("registro") Then
                                        Qua1.CPF = xRow_Pensao.Item("cpf")
                                    End If
                                Next

                                Qua1.DataMOV = FolhaUSU_DataF
                                Call ZeroAntes(xRow_MOV.Item("valor"), 12)
                                Qua1.ValorPrincipal = CampoZero
                                Qua1.ValorMulta = "000000000000"
                                Qua1.ValorJuros = "000000000000"
                                Qua1.ValorLiquido = CampoZero
                                Qua1.CC = Trim(xRow_CAD.Item("centrocustow"))
                                Call ZeroAntes(Val(Empresa_Atual), 3)
                                Qua1.CodigoEmpresa = CampoZero
                                Qua1.Historico = w8_Descricao_Titulo

                                Qua1.Final = vbCrLf

                                FilePut(30, Qua1)
                            End If
                        Next
                    End If

                ElseIf w8_Descricao_Titulo <> "FGTS" And w8_Descricao_Titulo <> "152-SIND" And w8_Descricao_Titulo <> "INSS" Then

                    ' Covers FOLHA, FERIAS, RESC, 13Sal and any unmatched letter. The first
                    ' TabTotal row for this employee and payroll flag supplies the values.
                    Call Leitura_TabTotal(xRow_CAD.Item("registro"), FolhaUSU, 0, w8_FLAG_FOLHA_TIPO, "centrocusto")

                    If xTabTOTAL.Rows.Count > 0 Then
                        xRow_TOTAL = xTabTOTAL.Rows(0)

                        ' Employees with a net value of zero or less produce no record.
                        If xRow_TOTAL.Item("valor_liquido") > 0 Then

                            Qua1.Identificador = w8_Descricao_Titulo
                            Qua1.CPF = xRow_CAD.Item("cpf")
                            Qua1.DataMOV = FolhaUSU_DataF
                            Call ZeroAntes(xRow_TOTAL.Item("valor_liquido"), 12)
                            If Mid(Frm400x.lbl405b.Text, 1, 1) = "7" Then
                                Call ZeroAntes(xRow_TOTAL.Item("valor_fgts") + xRow_TOTAL.Item("valor_base_fgts_acidente"), 12)
                            End If
                            Qua1.ValorPrincipal = CampoZero
                            Qua1.ValorMulta = "000000000000"
                            Qua1.ValorJuros = "000000000000"
                            Qua1.ValorLiquido = CampoZero

                            Qua1.CC = Trim(xRow_TOTAL.Item("centrocusto"))

                            Call ZeroAntes(Val(Empresa_Atual), 3)
                            Qua1.CodigoEmpresa = CampoZero
                            Qua1.Historico = w8_Descricao_Titulo

                            Qua1.Final = vbCrLf

                            FilePut(30, Qua1)
                        End If

                    End If

                End If

            End If

        Next

        ' -----------------Linha de Total da FGTS -------------------
        If w8_Descricao_Titulo = "FGTS" Then

            ' Registro 0 with an empty flag fetches the month's totals across employees. The break
            ' logic below needs rows of one cost center to be next to each other.
            Call Leitura_TabTotal(0, FolhaUSU, 0, "", "centrocusto")

            Dim vBase As Integer = 0
            If xTabTOTAL.Rows.Count > 0 Then
                For z2 = 0 To xTabTOTAL.Rows.Count - 1

                    xRow_TOTAL = xTabTOTAL.Rows(z2)
                    vBase = vBase + xRow_TOTAL.Item("valor_base_fgts")

                Next
            End If

            Dim xCC As String = ""
            If xTabTOTAL.Rows.Count > 0 Then
                w1 = 0.0
                Dim vBase_Separa As Integer = 0
                For z2 = 0 To xTabTOTAL.Rows.Count - 1

                    xRow_TOTAL = xTabTOTAL.Rows(z2)


                    If z2 < xTabTOTAL.Rows.Count - 1 Then
                        vBase_Separa = vBase_Separa + Int(xRow_TOTAL.Item("valor_base_fgts"))
                    End If

                    ' When the cost center changes, the sum for the previous center is written and
                    ' w1 restarts at 0. When w1 is still 0 at a change, nothing is written and the
                    ' sum simply continues.
                    If w1 > 0.0 And Trim(xCC) <> Trim(xRow_TOTAL.Item("centrocusto")) And xCC <> "" Then

                        Qua1.Identificador = w8_Descricao_Titulo
                        Qua1.CPF = "12345678909"
                        Qua1.DataMOV = FolhaUSU_DataF

                        Call ZeroAntes(w1, 12)
                        Qua1.ValorPrincipal = CampoZero
                        Qua1.ValorMulta = "000000000000"
                        Qua1.ValorJuros = "000000000000"
                        Qua1.ValorLiquido = CampoZero

                        Qua1.CC = Trim(xCC)

                        Call ZeroAntes(Val(Empresa_Atual), 3)
                        Qua1.CodigoEmpresa = CampoZero
                        Qua1.Historico = w8_Descricao_Titulo

                        Qua1.Final = vbCrLf

                        FilePut(30, Qua1)
                        w1 = 0
                    End If
                    ' FGTS is 8% of each row's base, rounded half up per row before summing. For
                    ' example, a base of 1257 gives 100.56 + 0.5 = 101.06, so 101 is added, while
                    ' 1256 gives 100.98, so 100 is added.
                    w1 = w1 + (Int(((xRow_TOTAL.Item("valor_base_fgts") * 0.08) + 0.5)))
                    ' Recorded after the break test, so the next row compares against the center
                    ' this row belonged to.
                    xCC = Trim(xRow_TOTAL.Item("centrocusto"))
                Next

                ' The last cost center has no following change to trigger it, so its sum is
                ' flushed here once the loop ends.
                If w1 > 0.0 Then

                    Qua1.Identificador = w8_Descricao_Titulo
                    Qua1.CPF = "12345678909"
                    Qua1.DataMOV = FolhaUSU_DataF
                    Call ZeroAntes(w1, 12)
                    Qua1.ValorPrincipal = CampoZero
                    Qua1.ValorMulta = "000000000000"
                    Qua1.ValorJuros = "000000000000"
                    Qua1.ValorLiquido = CampoZero

                    Qua1.CC = Trim(xCC)

                    Call ZeroAntes(Val(Empresa_Atual), 3)
                    Qua1.CodigoEmpresa = CampoZero
                    Qua1.Historico = w8_Descricao_Titulo

                    Qua1.Final = vbCrLf

                    FilePut(30, Qua1)
                    w1 = 0

                End If
            End If

        End If
        ' -----------------Linha de Total da 152-SIND -------------------
        If w8_Descricao_Titulo = "152-SIND" Then

            Dim xCC_Sinop As String = ""
            ' Re-reads the employees sorted by cost center, so the break test below sees each
            ' center as one run.
            SQLTEXTO = "SELECT * FROM tabcad ORDER BY centrocustow"
            Call Leitura_TABCAD()
            Call Pbar1_Prepara(xTabCAD.Rows.Count - 1)
            For t = 0 To xTabCAD.Rows.Count - 1

                Call Pbar1_Rotina()
                xRow_CAD = xTabCAD.Rows(t)
                OK = 1
                If ELselREG > 0 Then
                    OK = 0
                    For z2 = 1 To ELselREG
                        If xRow_CAD.Item("registro") = mselREG(z2) Then
                            OK = 1
                            Exit For
                        End If
                    Next
                End If

                If OK = 1 Then

                    Call Leitura_TABMOV(0, 0, xRow_CAD.Item("registro"), FolhaUSU, FolhaUSU, 152, "", 0, "", -1, "")
                    If xTabMOV.Rows.Count > 0 Then
                        For z3 = 0 To xTabMOV.Rows.Count - 1
                            xRow_MOV = xTabMOV.Rows(z3)

                            ' This test sits inside the movement loop, so an employee with no
                            ' verba 152 rows never triggers a break.
                            If Trim(xCC_Sinop) <> Trim(xRow_CAD.Item("centrocustow")) And xCC_Sinop <> "" Then

                                Qua1.Identificador = w8_Descricao_Titulo
                                Qua1.CPF = "12345678909"
                                Qua1.DataMOV = FolhaUSU_DataF

                                Call ZeroAntes(w1, 12)
                                Qua1.ValorPrincipal = CampoZero
                                Qua1.ValorMulta = "000000000000"
                                Qua1.ValorJuros = "000000000000"
                                Qua1.ValorLiquido = CampoZero

                                Qua1.CC = Trim(xCC_Sinop)

                                Call ZeroAntes(Val(Empresa_Atual), 3)
                                Qua1.CodigoEmpresa = CampoZero
                                Qua1.Historico = w8_Descricao_Titulo

                                Qua1.Final = vbCrLf

                                FilePut(30, Qua1)
                                w1 = 0
                            End If

                            ' Adds each verba 152 value for the employee to the current cost
                            ' center's running sum.
                            w1 = w1 + xRow_MOV.Item("valor")

                            xCC_Sinop = Trim(xRow_CAD.Item("centrocustow"))

                        Next

                    End If

                End If

            Next

            ' Flushes the sum for the last cost center reached in the loop.
            If w1 > 0.0 Then

                Qua1.Identificador = w8_Descricao_Titulo
                Qua1.CPF = "12345678909"
                Qua1.DataMOV = FolhaUSU_DataF
                Call ZeroAntes(w1, 12)
                Qua1.ValorPrincipal = CampoZero
                Qua1.ValorMulta = "000000000000"
                Qua1.ValorJuros = "000000000000"
                Qua1.ValorLiquido = CampoZero

                Qua1.CC = Trim(xCC_Sinop)

                Call ZeroAntes(Val(Empresa_Atual), 3)
                Qua1.CodigoEmpresa = CampoZero
                Qua1.Historico = w8_Descricao_Titulo

                Qua1.Final = vbCrLf

                FilePut(30, Qua1)
                w1 = 0

            End If
        End If

        ' -----------------Linha de Total da INSS -------------------
        If w8_Descricao_Titulo = "INSS" Then

            Dim xCC_Matriz As String = ""


            ' Uses the same sort-by-cost-center pass as 152-SIND, so the break test sees each
            ' center as one run.
            SQLTEXTO = "SELECT * FROM tabcad ORDER BY centrocustow"
            Call Leitura_TABCAD()
            Call Pbar1_Prepara(xTabCAD.Rows.Count - 1)
            For t = 0 To xTabCAD.Rows.Count - 1

                Call Pbar1_Rotina()
                xRow_CAD = xTabCAD.Rows(t)
                OK = 1
                If ELselREG > 0 Then
                    OK = 0
                    For z2 = 1 To ELselREG
                        If xRow_CAD.Item("registro") = mselREG(z2) Then
                            OK = 1
                            Exit For
                        End If
                    Next
                End If

                If OK = 1 Then

                    ' At a change of cost center, the previous center is closed first. Its tabcim
                    ' rows are added in, then a record is written and the accumulators are
                    ' cleared, all before the current employee adds anything.
                    If Trim(xCC_Matriz) <> Trim(xRow_CAD.Item("centrocustoW")) And xCC_Matriz <> "" Then

                        Call Leitura_tabcim(0, 0, FolhaUSU, "centrocusto")
                        For z1 = 0 To xtabcim.Rows.Count - 1

                            xRow_CIm = xtabcim.Rows(z1)

                            If Trim(xRow_CIm.Item("centrocusto")) = Trim(xCC_Matriz) Then
                                ' Takes 20% of the tabcim value, rounded half up. For example,
                                ' 12348 gives 2469.6 + 0.5, so 2470 is added, while 12347 gives
                                ' 2469.9, so 2469 is added.
                                ww1(103) = Int(((xRow_CIm.Item("valor") * 20) / 100) + 0.5)

                                xINSS_Verba_TabPD = xINSS_Verba_TabPD + xRow_CIm.Item("valorinss")

                                xINSS_Total = xINSS_Total + ww1(103)


                            End If
                        Next

                        ' When the total is zero or less, nothing is written; the accumulators
                        ' are reset either way.
                        If xINSS_Total > 0 Then

                            Qua1.Identificador = w8_Descricao_Titulo
                            Qua1.CPF = "12345678909"
                            Qua1.DataMOV = FolhaUSU_DataF
                            ' The amount written is total minus advances minus verba 91 plus the
                            ' verbas 101-104 collected. For example, 5000 - 300 - 200 + 1100
                            ' writes 5600.
                            Call ZeroAntes(xINSS_Total - xADTO - xSalPrev + xINSS_Verba_TabPD, 12)
                            Qua1.ValorPrincipal = CampoZero
                            Qua1.ValorMulta = "000000000000"
                            Qua1.ValorJuros = "000000000000"
                            Qua1.ValorLiquido = CampoZero

                            Qua1.CC = Trim(xCC_Matriz)

                            Call ZeroAntes(Val(Empresa_Atual), 3)
                            Qua1.CodigoEmpresa = CampoZero
                            Qua1.Historico = w8_Descricao_Titulo

                            Qua1.Final = vbCrLf

                            FilePut(30, Qua1)


                        End If
                        xADTO = 0
                        xSalPrev = 0
                        xINSS_Total = 0
                        xINSS_Verba_TabPD = 0
                    End If

                    ' Set only after the break test, so the test compares the previous employee's
                    ' center with this one.
                    xCC_Matriz = Trim(xRow_CAD.Item("centrocustoW"))

                    ' Sums verba 4 for this employee into xADTO; it is subtracted when the
                    ' center's record is written.
                    Call Leitura_TABMOV(0, 0, xRow_CAD.Item("registro"), FolhaUSU, FolhaUSU, 4, "", 0, "", -1, "")
                    If xTabMOV.Rows.Count > 0 Then
                        For z1 = 0 To xTabMOV.Rows.Count - 1
                            xRow_MOV = xTabMOV.Rows(z1)
                            xADTO = xADTO + xRow_MOV.Item("valor")
                        Next
                    End If

                    'snp SALDO PREVIDENCIÁRIO
                    Call Leitura_TABMOV(0, 0, xRow_CAD.Item("registro"), FolhaUSU, FolhaUSU, 91, "", 0, "", -1, "")
                    ' Sums verba 91 into xSalPrev, which is also subtracted from the center's
                    ' amount.
                    If xTabMOV.Rows.Count > 0 Then
                        For z1 = 0 To xTabMOV.Rows.Count - 1
                            xRow_MOV = xTabMOV.Rows(z1)
                            xSalPrev = xSalPrev + xRow_MOV.Item("valor")
                        Next
                    End If

                    'Verba 101-ORDINÁRIO
                    'Verba 102-ACIDENTE DE TRABALHO
                    'Verba 103-EMPRESA
                    'Verba 104-LEI COMPLEMENTAR
                    Call Leitura_TABMOV(0, 0, xRow_CAD.Item("registro"), FolhaUSU, FolhaUSU, 0, "", 0, "", -1, "")
                    ' The employer's share goes in once for each of the employee's payroll types,
                    ' however many of his rows carry verbas 101 to 104.
                    Dim wTiposINSS As String = "|"
                    If xTabMOV.Rows.Count > 0 Then
                        For z3 = 0 To xTabMOV.Rows.Count - 1
                            xRow_MOV = xTabMOV.Rows(z3)

                            ' z now holds the verba code; its earlier value as the bank filter is
                            ' overwritten from here on.
                            z = xRow_MOV.Item("verba")

                            If z >= 101 And z <= 104 Then

                                xINSS_Verba_TabPD = xINSS_Verba_TabPD + xRow_MOV.Item("valor")

                                ' Fetches the totals row for the payroll type named on this
                                ' movement row. The test below processes each type only once per
                                ' employee.
                                Call Leitura_TabTotal(xRow_CAD.Item("registro"), FolhaUSU, 0, xRow_MOV.Item("folhatipo"), "")

                                If xTabTOTAL.Rows.Count > 0 And InStr(wTiposINSS, "|" & xRow_MOV.Item("folhatipo") & "|") = 0 Then
                                    wTiposINSS = wTiposINSS & xRow_MOV.Item("folhatipo") & "|"
                                    xRow_TOTAL = xTabTOTAL.Rows(0)
                                    ' Rows of payroll type F add no employer share.
                                    If xRow_TOTAL.Item("folhatipo") <> "F" Then

                                        Valor_Base_INSS_semLimite = xRow_TOTAL.Item("valor_base_inss2")
                                        ' risco is divided by 100, so a risco of 200 gives a rate
                                        ' of 2.
                                        w2 = xRow_EMP.Item("risco") / 100

                                        If xRow_EMP.Item("fap_codigo") <> 10000 Then
                                            ' fap_codigo is scaled by 10000, so 10000 leaves the
                                            ' risk rate unchanged. Risco 200 (2%) with fap_codigo 15000
                                            ' gives 3.
                                            w2 = (w2 * xRow_EMP.Item("fap_codigo")) / 10000
                                        End If

                                        ' Total_Terceiros, read right after this call, must be
                                        ' filled by it.
                                        Call Calculo_Total_Terceiros()

                                        ' Applies the risk rate as a percent of the base. For
                                        ' example, a base of 300000 at rate 2 gives 6000.
                                        ww1(102) = Int(((Valor_Base_INSS_semLimite * w2) / 100) + 0.5)


                                        Call PONTUA(Total_Terceiros, 2)
                                        wwsNew(13) = wwsNew(1)
                                        ' Total_Terceiros is divided by 10000. For example, a
                                        ' value of 580 on a base of 300000 gives 17400.
                                        ww1(103) = Int(((Valor_Base_INSS_semLimite * Total_Terceiros) / 10000) + 0.5)

                                        ' Adds a flat 20% of the base, rounded half up; 300000
                                        ' gives 60000.
                                        ww1(104) = Int(Valor_Base_INSS_semLimite * 0.2 + 0.5)
                                        ' The employer share is the sum of the three parts. With
                                        ' the figures above, 17400 + 6000 + 60000 = 83400.
                                        ww1(103) = ww1(103) + ww1(102) + ww1(104)

                                        ' A negative share raises a message box and is left out of
                                        ' the total; processing goes on with the next row.
                                        If ww1(103) < 0 Then
                                            MsgBox("INSS NEGATIVO - Registro = " & Str(xRow_CAD.Item("registro")), vbCritical, "Lannelor - Integração - Quality")
                                        Else
                                            xINSS_Total = xINSS_Total + ww1(103)
                                            k = k + ww1(103)
                                        End If
                                    End If
                                End If
                            End If
                        Next
                    End If


                End If

            Next

            ' Closes the last cost center with the same tabcim folding and net formula used at
            ' each change. It is skipped entirely when that center's total is not positive.
            If xINSS_Total > 0 Then
                Call Leitura_tabcim(0, 0, FolhaUSU, "centrocusto")
                For z1 = 0 To xtabcim.Rows.Count - 1

                    xRow_CI = xtabcim.Rows(z1)

                    ' Only tabcim rows for the last center seen in the loop are added here.
                    If Trim(xRow_CI.Item("centrocusto")) = Trim(xCC_Matriz) Then
                        ww1(103) = Int(((xRow_CI.Item("valor") * 20) / 100) + 0.5)

                        xINSS_Verba_TabPD = xINSS_Verba_TabPD + xRow_CI.Item("valorinss")

                        xINSS_Total = xINSS_Total + ww1(103)

                    End If
                Next


                Qua1.Identificador = w8_Descricao_Titulo
                Qua1.CPF = "12345678909"
                Qua1.DataMOV = FolhaUSU_DataF
                Call ZeroAntes(xINSS_Total - xADTO - xSalPrev + xINSS_Verba_TabPD, 12)
                Qua1.ValorPrincipal = CampoZero
                Qua1.ValorMulta = "000000000000"
                Qua1.ValorJuros = "000000000000"
                Qua1.ValorLiquido = CampoZero

                Qua1.CC = Trim(xCC_Matriz)

                Call ZeroAntes(Val(Empresa_Atual), 3)
                Qua1.CodigoEmpresa = CampoZero
                Qua1.Historico = w8_Descricao_Titulo

                Qua1.Final = vbCrLf

                FilePut(30, Qua1)

            End If

        End If

        ' Closes channel 30 so the written records are flushed and the file is released.
        FileClose(30)

        ' Pops the trace entry pushed at the start; the clamp keeps ELLocal from going below zero.
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

End Module
