' Imports a fixed-layout file of amounts keyed by CPF into the payroll movement table, in two
' passes over the same text file. The first pass looks each line up in tabcad. It records warnings
' (dismissed employee) and errors (CPF not found, admission on or after the payroll end date, the
' verba already entered for this sequence) as listing lines in mLinhas. The user then decides
' whether to go on: they must accept any errors, chk406 must be checked, and they must confirm the
' listing was reviewed. Only then does a second pass reread the file and INSERT one tabmov row per
' qualifying line. Results of helpers come back through shared module state (CampoNumero,
' CampoZero, wwsNew, xTabCAD), so each must be copied before the next helper call.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.FileIO

Partial Module SR_Gravacao

    Public Sub Gravacao_TabMOV_Importado_COMISSAO()
        ' Pushes this routine's name onto LocalPro; both exits below pop it again and clamp the
        ' index at zero.
        ELLocal += 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_TabMOV_Importado_COMISSAO"

        Dim FileInfo As System.IO.FileInfo
        Dim xArquivo As String = ""
        Dim wAvisos As Short = 0
        Dim wErros As Short = 0
        Dim wL As Short
        Dim wRegistro0 As String = ""
        Dim wPeriodoMM As String = ""
        Dim wPeriodoAAAA As String = ""
        Dim wDataAdmissao As String = ""
        Dim wDataDemissao As String = ""
        Dim wRegistros As String = ""
        Dim wVerba0 As String = ""
        Dim wImportados As Integer = 0
        Dim xOK As Short = 0
        Dim xOK1 As Short = 0
        Dim wRegistro00 As Short = 0
        Dim iaviso As Short = 0
        Dim xsituacao As Short = 0
        Dim iavisos(9) As String
        Dim ierros(9) As String
        Dim xicont As Integer = 0
        Dim wValor As String
        Dim wCPF As String
        Dim iContador As Integer = 0
        Dim xReg As String

        ' xReg names the file in the header and messages: client 801 is the pharmacy layout, every
        ' other client the commission layout.
        If F10CliN <> 801 Then xReg = "COMISSAO"
        If F10CliN = 801 Then xReg = "FARMACIA"

        xArquivo = Frm400x.lbl405b.Text

        Dim objReader As System.IO.StreamReader

        ' A missing file ends the routine with message 0033 before any listing or progress state
        ' is touched.
        If System.IO.File.Exists(xArquivo) Then
            objReader = My.Computer.FileSystem.OpenTextFileReader(xArquivo)
        Else
            MSGBOX_ROTINA("0033", xArquivo)
            ELLocal += -1
            If ELLocal < 0 Then ELLocal = 0
            Exit Sub
        End If

        FileClose(38)
        FileOpen(38, xArquivo, OpenMode.Random, OpenAccess.Read, OpenShare.Shared, Len(ComissaoCPF))

        ' wL is only the record length used for the size estimate; for client 801 it is fixed at
        ' 26, so a 2600-byte file gives 2600 / 26 - 1 = 99.
        wL = Len(ComissaoCPF)
        If F10CliN = 801 Then wL = 26

        ' This estimate only sizes the progress bar.
        wRegistros = CStr(FileLen(xArquivo) / wL - 1)

        Dim xEL As Short = FileLen(xArquivo) / wL - 1

        Cabec0 = 0
        Cabec1 = "Listagem da IMPORTAÇÃO da " + xReg
        Cabec2 = "Empresa   Mes/Ano   CPF------------ REGISTRO  NOME----                                     VALOR"
        Cabec3 = "*"

        ' The verba matrix is loaded only when its first entry is blank, so later calls reuse it.
        If RTrim(mVerbas(1)) = "" Then Preenche_Matriz_TabVERBA()

        Leitura_TABMOV(0, 0, 0, FolhaUSU, FolhaUSU, 0, FolhaUSU_Tipo, 0, "", -1, "acesso")

        ELCAD = 0
        Preenche_Matriz_TABCAD_Selecionando("501")

        Pbar1_Prepara(wRegistros)

        While objReader.EndOfStream = False
            Pbar1_Rotina()

            ' Per-line counters: iaviso indexes iavisos and xsituacao indexes ierros, both filled
            ' from 1. A line gets at most one warning and two errors, which fits the ten-slot
            ' arrays.
            iaviso = 0
            xsituacao = 0

            ComissaoCPF.RegImporta = objReader.ReadLine
            ' The CPF comes from columns 1-15 and the value from columns 19-30. Texto_NumeroTotal
            ' returns through CampoNumero, so each result is copied straight away.
            wCPF = Mid(ComissaoCPF.RegImporta, 1, 15)
            Call Texto_NumeroTotal(wCPF)
            wCPF = CampoNumero
            wValor = Mid(ComissaoCPF.RegImporta, 19, 12)
            Call Texto_NumeroTotal(wValor)
            wValor = CampoNumero

            wRegistro0 = Empresa_Codigo
            ' FolhaUSU_DataI holds the year in characters 1-4 and the month in characters 5-6.
            wPeriodoMM = Mid(FolhaUSU_DataI, 5, 2)
            wPeriodoAAAA = Mid(FolhaUSU_DataI, 1, 4)

            xOK = 0

            ' Quotes are doubled inside the CPF. Descending registro order makes Rows(0) the
            ' highest registro when one CPF has several records.
            SQLTEXTO = "SELECT * FROM tabcad WHERE CPF = '" + Replace(wCPF, "'", "''") + "' order by registro DESC"
            Leitura_TABCAD()

            ' wRegistro00 numbers the file lines, zero-padded to four digits for the "Linha ="
            ' messages (7 becomes "0007"); as a Short it tops out at 32767.
            wRegistro00 = wRegistro00 + 1
            ZeroAntes(wRegistro00, 4)
            wwsNew(12) = CampoZero
            If xTabCAD.Rows.Count = 0 Then
                OK = 0
                If OK = 0 Then
                    xsituacao = xsituacao + 1
                    ierros(xsituacao) = "Linha = " + wwsNew(12) + ": MATRICULA DO FUNCIONÁRIO NÃO EXISTE"
                End If
            Else
                xRow_CAD = xTabCAD.Rows(0)

                ' These verba codes must match the ones written to wws(4) in the import pass: the
                ' pharmacy's for client 801, the commission (0015) for the others.
                If F10CliN <> 801 Then wVerba0 = "0015"
                If F10CliN = 801 Then wVerba0 = "0310"

                wImportados = "0"
                ' A dismissal on or before the payroll end date is only a warning. The import pass
                ' skips such an employee silently.
                If xRow_CAD("situacao") = "D" Then
                    If xRow_CAD("datademissao") <= FolhaUSU_DataF Then
                        iaviso = iaviso + 1
                        BarraData(xRow_CAD("datademissao"), "I")
                        iavisos(iaviso) = "Linha = " + wwsNew(12) + ": FUNCIONÁRIO DEMITIDO EM " + wd
                    End If
                End If

                ' The admission test uses >=, so an admission on the payroll end date itself is
                ' already an error.
                If xRow_CAD("dataadmissao") >= FolhaUSU_DataF Then
                    xsituacao = xsituacao + 1
                    BarraData(xRow_CAD("dataadmissao"), "I")
                    ierros(xsituacao) = "Linha = " + wwsNew(12) + ": FUNCIONÁRIO ADMITIDO EM " + wd + " - Após esta Folha"
                End If

                ' Only the first movement row with the same registro, verba and sequence is
                ' reported; Exit For keeps it to one duplicate error per line.
                For iContador = 0 To xTabMOV.Rows.Count - 1
                    xRow_MOV = xTabMOV.Rows(iContador)
                    If xRow_MOV("registro") = xRow_CAD("registro") And xRow_MOV("verba") = wVerba0 And xRow_MOV("folhaseq") = FolhaUSU_SEQ Then
                        xsituacao = xsituacao + 1
                        ZeroAntes(xRow_MOV("registro"), 6)
                        ierros(xsituacao) = "Linha = " + wwsNew(12) + ": VERBA JÁ DIGITADA VIA MOVIMENTO - Funcionário: " + CampoZero + " - Verba: " + Str(xRow_MOV("verba"))
                        Exit For
                    End If
                Next

                ' Padded after the loop, because the loop's own ZeroAntes call also writes
                ' CampoZero; the listing line needs the six-digit registro.
                ZeroAntes(xRow_CAD("registro"), 6)

                Call Pontua_CNPJ_CEI_CPF_PIS(wCPF, "CPF")
                ' The formatted CPF is copied out of wwsNew(1) before PONTUA puts the formatted
                ' value there, which the listing line then reads from wwsNew(1).
                wwsNew(11) = wwsNew(1) ' CPF pontuado
                PONTUA(Val(wValor), 2)

                Nova_Linha()
                ' The name is cut to 20 characters and padded to 22, and the value is
                ' right-aligned in 10 columns: an 8-character value gets 2 leading spaces.
                mLinhas(ELmLinhas) = wRegistro0 + "      " + wPeriodoMM + "/" + wPeriodoAAAA + "   " + "CPF = " + wwsNew(11) + "  " + "Registro: " + CampoZero + "-" +
                    RTrim(Mid(xRow_CAD("nome"), 1, 20)) + Space(22 - Len(RTrim(Mid(xRow_CAD("nome"), 1, 20)))) + Space(10 - Len(wwsNew(1))) + wwsNew(1)

            End If

            If iaviso > 0 Then
                ' Incremented once per line whatever the number of its warnings, so the message
                ' counts the lines that have warnings.
                wAvisos = wAvisos + 1
                For xicont = 1 To iaviso
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(10) + "AVISOS: " + iavisos(xicont)
                Next
            End If

            If xsituacao > 0 Then
                ' Like wAvisos, this counts lines with errors, not errors.
                wErros = wErros + 1
                For xicont = 1 To xsituacao
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(10) + "ERRO: " + ierros(xicont)
                Next
            End If
        End While

        If wAvisos > 0 Then MsgBox("Localizamos " + Str(wAvisos) + " AVISO(S) neste Arquivo.  Verifique a Listagem", MsgBoxStyle.Information, "Mensagem 10334:  IMPORTANDO COMISSÃO PELO CPF")

        ' OK now decides whether to continue. Resposta 6 is the Yes button, so answering Yes
        ' imports despite the errors.
        OK = 1
        If wErros > 0 Then
            OK = 0
            Resposta = MsgBox("Localizamos " + Str(wErros) + " ERRO(S) neste Arquivo.  Verifique a Listagem", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "Mensagem 10334:  IMPORTAR ASSIM MESMO?")
            If Resposta = 6 Then
                OK = 1
            Else
                Preenche_FrmPrint(0, 0, "", "", "", "", "")
                FrmPRINTx.Text = "Lannelor - Importação do Movimento"
            End If
        End If

        If OK = 1 Then
            ' With chk406 unchecked, nothing is inserted and only the listing form is prepared.
            If Frm400x.chk406.Checked = True Then
                Resposta = MsgBox("Arquivo de Importação " + xReg + " SEM ERROS" + Chr(10) + Chr(10) + "Recomendamos CONFERIR a LISTAGEM antes.  VOCÊ JÁ CONFERIU?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Mensagem 10332: Arquivo DE IMPORTAÇÃO SEM ERROS")
                If Resposta = 6 Then
                    Pbar1_Prepara(wRegistros)

                    wImportados = 0
                    ' The reader is closed and reopened so the second pass starts again from the
                    ' first line of the file.
                    FileClose(38)
                    objReader.Close()
                    objReader = My.Computer.FileSystem.OpenTextFileReader(xArquivo)
                    While objReader.EndOfStream = False
                        Pbar1_Rotina()

                        ComissaoCPF.RegImporta = objReader.ReadLine
                        OK = 1
                        wCPF = Mid(ComissaoCPF.RegImporta, 1, 15)
                        Call Texto_NumeroTotal(wCPF)
                        wCPF = CampoNumero
                        wValor = Mid(ComissaoCPF.RegImporta, 19, 12)
                        Call Texto_NumeroTotal(wValor)
                        wValor = CampoNumero

                        wRegistro0 = Empresa_Codigo
                        wPeriodoMM = Mid(FolhaUSU_DataI, 5, 2)
                        wPeriodoAAAA = Mid(FolhaUSU_DataI, 1, 4)

                        SQLTEXTO = "SELECT * FROM tabcad WHERE CPF = '" + Replace(wCPF, "'", "''") + "' order by registro DESC"

                        Leitura_TABCAD()

                        ' Lines whose CPF or value comes out blank are skipped without a message.
                        ' A CPF not found shows one message box per such line.
                        If Trim(wCPF) <> "" And Trim(wValor) <> "" Then
                            If xTabCAD.Rows.Count > 0 Then
                                xRow_CAD = xTabCAD.Rows(0)
                                ' The reverse of the first-pass warning: a dismissed employee is
                                ' imported only when the dismissal is after the payroll end date.
                                If xRow_CAD("situacao") <> "D" OrElse xRow_CAD("datademissao") > FolhaUSU_DataF Then
                                    Call Texto_NumeroTotal(CStr(wImportados))
                                    wImportados = CampoNumero
                                    wws(1) = Str(Empresa_Codigo)
                                    wws(2) = Str(xRow_CAD("registro"))
                                    wws(3) = Str(FolhaUSU)
                                    If F10CliN <> 801 Then wws(4) = "0015"
                                    If F10CliN = 801 Then wws(4) = "0310"
                                    wws(5) = FolhaUSU_Tipo
                                    ' The folha sequence is stored zero-padded to two digits, so 1
                                    ' becomes "01".
                                    ZeroAntes(FolhaUSU_SEQ, 2)
                                    wws(55) = CampoZero
                                    wws(6) = "0"
                                    wws(7) = "0"
                                    wws(8) = Replace(wValor, "'", "''")
                                    wws(9) = "33017"
                                    wws(10) = "M"
                                    wws(11) = Str(AcessoFixo_TabUSU)

                                    SQLTEXTO = "INSERT INTO tabmov (empresa, situacao, registro, folha, verba, folhatipo, folhaseq, complemento, qtd, valor, lote, origem, usuario, os) VALUES ('" + wws(1) + "','A','" + wws(2) + "','" + wws(3) + "','" + wws(4) + "','" + wws(5) + "','" + wws(55) + "','" + wws(6) + "','" + wws(7) + "','" + wws(8) + "','" + wws(9) + "','" + wws(10) + "','" + wws(11) + "','" + Str(nOS) + "')"

                                    ' Each line is written by its own INSERT, so rows inserted
                                    ' before a failure stay in tabmov.
                                    Gravacao_BANCODADOS(SQLTEXTO, "tabmov", "FOLHAnnn")
                                    wImportados = wImportados + 1
                                End If
                            Else
                                MsgBox("CPF = " + wCPF + " NÃO ENCONTRADO", MsgBoxStyle.Information, "Mensagem 12564:  Comissão NÃO importada")
                            End If
                        End If
                    End While

                    ' The count logged is the number of rows inserted.
                    ww1s = "Importação da " + xReg + "  Registros Incluidos: " + Str(wImportados)
                    Gravacao_LOG(wwTimer3x, 0, ww1s)

                    MSGBOX_ROTINA("0090", "Importação do " + xReg)
                    Load_Frm200()
                Else
                    Preenche_FrmPrint(0, 0, "", "", "", "", "")
                    FrmPRINTx.Text = "Lannelor - Importação do Movimento"
                End If
            Else
                Preenche_FrmPrint(0, 0, "", "", "", "", "")
                FrmPRINTx.Text = "Lannelor - Importação Especial da " + xReg
            End If
        End If

        ' Reached on every path after the file opened, including after the second pass, which
        ' closes the reopened reader.
        objReader.Close()
        FileClose(38)
        FrmFilex.Hide()


        ' Pops the name pushed on entry, keeping the LocalPro stack balanced.
        ELLocal += -1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

End Module
