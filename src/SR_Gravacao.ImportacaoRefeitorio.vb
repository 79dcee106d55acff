' Imports a fixed-record file of meal quantities into the payroll movement table tabmov, booking
' every line under verba "0341" for the payroll period held in the FolhaUSU globals. A first pass
' over every record checks the company, the employee registration, the admission and dismissal
' dates and any existing movements, and builds a listing in mLinhas with warnings and errors for
' each line. The error count, the user's answers and Frm400x.chk406 then decide the outcome.
' Either the listing is only shown through FrmPRINTx, or a second pass sums consecutive records of
' the same employee and inserts one tabmov row for each run. The routine shares module state
' (ELLocal, OK, Resposta, wws, wwsNew, CampoZero, mRegCAD, xTabMOV) and reads the input through
' file number 38.
Partial Module SR_Gravacao

    Sub Gravacao_TabMOV_Importado_Madis_Refeitorio()

        ' ELLocal and LocalPro work as a stack of routine names; the matching pop is at the end of
        ' this Sub, which every path through it reaches.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_TabMOV_Importado_Madis_Refeitorio"

        Dim FileInfo As System.IO.FileInfo

        Dim NomeArq As String = ""

        Dim OK_Avisos As Short = 0
        Dim OK_Erro As Short = 0
        Dim i As Short
        Dim REG As String = ""
        Dim MES As String = ""
        Dim ANO As String = ""
        Dim VerbaOLD As String = ""
        Dim REGLidos As String = ""
        Dim Verbax As String = ""
        Dim QTD As Integer = 0

        Dim pRegCAD As Integer = 0
        Dim pRegMOV As Short = 0

        Dim pI As Short
        Dim pVerba As Short
        Dim pMatricula As Short
        Dim pQTD As Short

        Dim x_Folha As Short
        Dim x_Movim As Short
        Dim x_Verbas As Short

        Dim wwAvisos1(9) As String
        Dim wwErros2(9) As String

        Dim ComplementoXX As String = ""

        Dim OKC As Short = 0
        Dim Qtd_Avisos As Short = 0
        Dim Qtd_Erro As Short = 0
        Dim xPeriodos As Integer = 0

        '
        '  PREPARA OS DADOS DO ARQUIVO A SER IMPORTADO
        '
        NomeArq = Frm400x.lbl405b.Text
        If System.IO.File.Exists(NomeArq) Then
            ' File number 38 is closed first because FileOpen raises an error if that number is
            ' still open from an earlier run.
            FileSystem.FileClose(38)
            FileInfo = My.Computer.FileSystem.GetFileInfo(NomeArq)
        Else
            ' When the file is missing only the message is shown; the table loads below still run,
            ' but the import block is skipped and the routine falls through to hiding FrmFilex.
            Call MSGBOX_ROTINA("0033", NomeArq)
        End If

        '
        '  CABECALHO DA LISTAGEM CASO SEJA NECESSÁRIO
        '
        Cabec0 = 0
        ' The column widths in Cabec2 match the spacing built into each mLinhas entry in the first
        ' pass.
        Cabec1 = "Listagem da IMPORTAÇÃO para Arquivo Gerado pelo MADIS-REFEITORIO"
        Cabec2 = "Empresa   Mes/Ano   Registro-NOME                 VERBA---------------------     Quantidade"
        Cabec3 = "*"

        ' The first pass needs the verba matrix, because each listing line takes the name of verba
        ' 0341 from mVerbas(341).
        If RTrim(mVerbas(1)) = "" Then Call Preenche_Matriz_TabVERBA()
        '
        '  LOCALIZA ULTIMO PERIODO E SEQUENCIA DE GERAÇÃO
        '
        Call Leitura_TABMOV(0, 0, 0, FolhaUSU, FolhaUSU, 0, FolhaUSU_Tipo, 0, "", -1, "acesso")
        '
        ELCAD = 0
        ' The first pass searches mRegCAD entries 1 to ELCAD and reads fixed positions in each
        ' one: registration in chars 1-6, name in 7-26, admission date in 47-54 and dismissal date
        ' in 55-62.
        Call Preenche_Matriz_TABCAD_Selecionando("102154158")
        If ELselVerbas = 0 Then
            Call Preenche_Matriz_TabVERBA()
        End If
        '
        '  SE O ARQUIVO EXISTE (the file's columns are fixed below; no layout row is read)
        '
        If System.IO.File.Exists(NomeArq) Then

            ' The record length comes from the MovImp structure, so the Random-mode FileOpen and
            ' the record count below both use it.
            pQTD = Len(MovImp)

            ' Fixed layout inside RegImporta: company in chars 1-2 (start pI, length pVerba),
            ' registration in 3-18 (pMatricula, length x_Movim) and quantity in 25-26 (x_Folha,
            ' length x_Verbas). For example, "07" in chars 25-26 gives QTD 7.
            pI = 1   'ENTIDADE
            pVerba = 2
            pMatricula = 3   'MATRICULA
            x_Movim = 16
            x_Folha = 25
            x_Verbas = 2

            ' REGLidos is the record count, e.g. 2800 bytes with 28-byte records gives 100 lines
            ' processed.
            FileSystem.FileOpen(38, NomeArq, OpenMode.Random, OpenAccess.Read, OpenShare.Shared, pQTD)
            'CALCULA TOTAL DE REGISTROS DO ARQUIVO

            REGLidos = FileSystem.FileLen(NomeArq) / pQTD
            '
            '  PREPARA BARRA DE PROGRESSO
            '
            Pbar1_Prepara(REGLidos)
            '
            '  PROCESSAMENTO NO ARQUIVO
            '
            For i = 1 To REGLidos
                Call Pbar1_Rotina()
                '
                OK_Avisos = 0
                OK_Erro = 0
                ' Entry 0 of mRegCAD is never filled: a line whose employee is not found lists
                ' no name.
                pRegCAD = 0
                '
                FileSystem.FileGet(38, MovImp, i)
                '
                REG = Mid(MovImp.RegImporta, pI, pVerba)
                ' MES and ANO come from the payroll start date FolhaUSU_DataI, with the year in
                ' chars 1-4 and the month in chars 5-6, not from the record.
                MES = Mid(FolhaUSU_DataI, 5, 2)
                ANO = Mid(FolhaUSU_DataI, 1, 4)
                Verbax = Mid(MovImp.RegImporta, pMatricula, x_Movim)
                ' Val of this code, 341, indexes mVerbas, and the same string is compared with the
                ' verba column of existing movements.
                ComplementoXX = "0341"
                ' Val skips spaces and stops at the first non-digit, so a blank quantity field
                ' gives 0.
                QTD = Val(Mid(MovImp.RegImporta, x_Folha, x_Verbas))


                ' The record number i, formatted by ZeroAntes with width 4, labels every warning
                ' and error for this line.
                Call ZeroAntes(i, 4)
                wwsNew(12) = CampoZero
                ' Company codes are compared as numbers, so "05" in the file matches code 5; on a
                ' mismatch the month and year checks are skipped.
                If Val(REG) <> Val(Empresa_Codigo) Then
                    OK_Erro = OK_Erro + 1
                    wwErros2(OK_Erro) = "Linha = " & wwsNew(12) & ": EMPRESA DO MOV IMPORTADO DIFERENTE DA ATUAL"
                Else
                    If Val(MES) <> Val(Mid(FolhaUSU_DataI, 5, 2)) Then
                        OK_Erro = OK_Erro + 1
                        wwErros2(OK_Erro) = "Linha = " & wwsNew(12) & ": MES DO MOV IMPORTADO DIFERENTE DESTA FOLHA"
                    End If
                    If Val(ANO) <> Val(Mid(FolhaUSU_DataI, 1, 4)) Then
                        OK_Erro = OK_Erro + 1
                        wwErros2(OK_Erro) = "Linha = " & wwsNew(12) & ": ANO DO MOV IMPORTADO DIFERENTE DESTA FOLHA"
                    End If
                End If

                ' The employee checks run only for lines with no company or period error.
                If OK_Erro = 0 Then
                    '
                    '  VALIDACAO DO CADASTRO DE FUNCIONARIO
                    '
                    OKC = 0
                    ' This is a linear search. Val on both sides lets the 16-char registration
                    ' field match the 6-char registration in mRegCAD: "000123" followed by spaces
                    ' and "000123" both give 123.
                    For pRegCAD = 1 To ELCAD
                        If Val(Verbax) = Val(Mid(mRegCAD(pRegCAD), 1, 6)) Then
                            OKC = 1
                            Exit For
                        End If
                    Next
                    '
                    If OKC = 0 Then
                        ' After a full loop with no match, pRegCAD is ELCAD + 1, so it is set back
                        ' to 0 before the listing reads mRegCAD(pRegCAD).
                        pRegCAD = 0
                        OK_Erro = OK_Erro + 1
                        wwErros2(OK_Erro) = "Linha = " & wwsNew(12) & ": MATRICULA DO FUNCIONÁRIO NÃO EXISTE"
                    End If
                    '
                    If OKC = 1 Then
                        ' A non-zero dismissal date on or before the payroll end date
                        ' FolhaUSU_DataF only adds a warning, so the line can still be imported.
                        ' The <= compares strings, which orders dates correctly only when both are
                        ' digit strings of equal length.
                        If Val(Mid(mRegCAD(pRegCAD), 55, 8)) > 0 Then
                            If Mid(mRegCAD(pRegCAD), 55, 8) <= FolhaUSU_DataF Then
                                OK_Avisos = OK_Avisos + 1
                                ' The message appends wd, which is read right after BarraData is
                                ' given the date.
                                Call BarraData(Mid(mRegCAD(pRegCAD), 55, 8), "I")
                                wwAvisos1(OK_Avisos) = "Linha = " & wwsNew(12) & ": FUNCIONÁRIO DEMITIDO EM " & wd
                            End If
                        End If
                        If OKC = 1 Then
                            ' An admission date later than the payroll end date is an error, not a
                            ' warning.
                            If Val(Mid(mRegCAD(pRegCAD), 47, 8)) > 0 Then
                                If Mid(mRegCAD(pRegCAD), 47, 8) > FolhaUSU_DataF Then
                                    OK_Erro = OK_Erro + 1
                                    Call BarraData(Mid(mRegCAD(pRegCAD), 47, 8), "I")
                                    wwErros2(OK_Erro) = "Linha = " & wwsNew(12) & ": FUNCIONÁRIO ADMITIDO EM " & wd & " - Após esta Folha"
                                End If
                            End If
                        End If
                        If OKC = 1 Then
                            ' A row in xTabMOV with the same registration, verba 0341 and the
                            ' current FolhaUSU_SEQ counts as a quantity already entered by hand.
                            ' One match is enough, so the scan stops there.
                            For xPeriodos = 0 To xTabMOV.Rows.Count - 1
                                xRow_MOV = xTabMOV.Rows(xPeriodos)
                                If xRow_MOV("registro") = Val(Mid(mRegCAD(pRegCAD), 1, 6)) And xRow_MOV("verba") = ComplementoXX And xRow_MOV("folhaseq") = FolhaUSU_SEQ Then
                                    OK_Erro = OK_Erro + 1
                                    Call ZeroAntes(xRow_MOV("registro"), 6)
                                    wwErros2(OK_Erro) = "Linha = " & wwsNew(12) & ": VERBA JÁ DIGITADA VIA MOVIMENTO - Funcionário: " & CampoZero & " - Verba: " & Str(xRow_MOV("verba"))
                                    Exit For
                                End If
                            Next
                        End If
                    End If
                End If

                ' The listing shows this line's own quantity, not the running total, and the name
                ' of the verba.
                wwsNew(1) = Str(QTD)
                wwsNew(13) = Mid(mVerbas(Val(ComplementoXX)), 45, 20)

                Call Nova_Linha()
                ' The listing line holds the company and month/year, then the registration and
                ' name padded to 23 columns, then the verba code and name padded to 23, then the
                ' quantity right-aligned in 10 columns. Str puts a leading space before
                ' non-negative numbers, so QTD 7 becomes " 7" with 8 spaces in front.
                mLinhas(ELmLinhas) = REG & "      " & MES & "/" & ANO & "   " & Verbax & "-" & RTrim(Mid(mRegCAD(pRegCAD), 7, 20)) & Space(23 - Len(RTrim(Mid(mRegCAD(pRegCAD), 7, 20)))) & ComplementoXX & "-" & RTrim(wwsNew(13)) & Space(23 - Len(RTrim(wwsNew(13)))) & Space(10 - Len(wwsNew(1))) & wwsNew(1)

                '
                '  AVISOS
                '
                If OK_Avisos > 0 Then
                    ' Qtd_Avisos and Qtd_Erro count lines that have at least one message, not the
                    ' messages themselves, so a line with two errors adds 1 to Qtd_Erro.
                    Qtd_Avisos = Qtd_Avisos + 1
                    ' pRegCAD is reused here only as an index into the message arrays, since the
                    ' employee lookup for this line is finished.
                    For pRegCAD = 1 To OK_Avisos
                        Call Nova_Linha()
                        mLinhas(ELmLinhas) = Space(10) & "AVISOS: " & wwAvisos1(pRegCAD)
                    Next
                End If
                '
                '  ERROS
                '
                If OK_Erro > 0 Then
                    Qtd_Erro = Qtd_Erro + 1
                    For pRegCAD = 1 To OK_Erro
                        Call Nova_Linha()
                        mLinhas(ELmLinhas) = Space(10) & "ERRO: " & wwErros2(pRegCAD)
                    Next
                End If

            Next

            '
            '  MENSAGENS
            '
            If Qtd_Avisos > 0 Then
                MsgBox("Localizamos " & Str(Qtd_Avisos) & " AVISO(S) neste Arquivo.  Verifique a Listagem", vbInformation, "Mensagem 10334:  IMPORTANDO MADIS-REFEITORIO")
            End If

            '
            '  SE NÃO TIVER ERRO: EXECUTA A GRAVACAO
            '
            OK = 1
            ' OK and Resposta are shared globals. OK = 1 lets the write stage run, and answering
            ' Yes here lets a file with errors go on.
            If Qtd_Erro > 0 Then
                OK = 0
                Resposta = MsgBox("Localizamos " & Str(Qtd_Erro) & " ERRO(S) neste Arquivo.  Verifique a Listagem", vbInformation + vbYesNo, "Mensagem 10334:  IMPORTAR ASSIM MESMO?")
                If Resposta <> vbYes Then
                    ' On refusal, the listing built in mLinhas is shown through FrmPRINTx and
                    ' nothing is written to tabmov.
                    Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
                    FrmPRINTx.Text = "Lannelor - Importação do Movimento"
                Else
                    OK = 1
                End If
            End If
            '
            '  SE NÃO TIVER ERRO: EXECUTA A GRAVACAO
            '
            If OK = 1 Then
                '
                '  VERIFICA SE O ARQUIVO ESTÁ OK
                '
                If Frm400x.chk406.Checked = True Then
                    ' With chk406 checked, the user must confirm before anything is written, and
                    ' No is the default button. With it unchecked, the run ends at the Else
                    ' further down, showing the listing only.
                    Resposta = MsgBox("Arquivo de Importação MADIS-REFEITÓRIO SEM ERROS" & Chr(10) & Chr(10) & "Recomendamos CONFERIR a LISTAGEM antes.  VOCÊ JÁ CONFERIU?", vbQuestion + vbYesNo + vbDefaultButton2, "Mensagem 10332: ARQUIVO DE IMPORTAÇÃO SEM ERROS")
                    If Resposta <> vbYes Then
                        Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
                        FrmPRINTx.Text = "Lannelor - Importação do Movimento"
                    Else
                        '
                        '  PREPARA BARRA DE PROGRESSO
                        '
                        Call Pbar1_Prepara(REGLidos)
                        ' In this second pass, QTD sums the quantities of a run of consecutive
                        ' records that share the same registration text.
                        QTD = 0
                        For i = 1 To REGLidos
                            Call Pbar1_Rotina()
                            '
                            '  LOCALIZA VALOR DA QUANTIDADE
                            '
                            FileSystem.FileGet(38, MovImp, i)
                            '
                            OK = 1
                            '
                            '  VALIDACAO DO CADASTRO DE FUNCIONARIO
                            '
                            Verbax = Mid(MovImp.RegImporta, pMatricula, x_Movim)
                            ' This pass repeats only the employee lookup. A record is skipped when
                            ' Leitura_TABCAD_1REG leaves ERRO as "E" or when situacao is "D", and
                            ' the skip does not end the current run. The company and date checks
                            ' of the first pass are not repeated.
                            Call Leitura_TABCAD_1REG(Val(Verbax))
                            '
                            If ERRO <> "E" Then
                                If xRow_CAD("situacao") <> "D" Then
                                    ' A change of registration text writes the finished run as one
                                    ' insert. Records A 3, A 2, B 4 give an insert for A with 5
                                    ' when B is read, and B with 4 is written after the loop;
                                    ' repeats that are not consecutive give separate rows.
                                    If Verbax <> VerbaOLD And (RTrim(VerbaOLD) <> "") Then
                                        '
                                        '   GRAVA O ULTIMO VALOR DA QUANDO REGISTRO DIFERENTE
                                        '
                                        Call Texto_NumeroTotal(QTD)
                                        ' The run total goes through Texto_NumeroTotal and is
                                        ' taken back from CampoNumero before it is written.
                                        QTD = CampoNumero
                                        '
                                        '  MONTA OS CAMPOS A SEREM GRAVADOS
                                        '
                                        wws(1) = Str(Empresa_Codigo)
                                        ' Doubling single quotes keeps the registration text from
                                        ' ending its SQL string literal early; every value below
                                        ' is sent as a quoted literal.
                                        wws(2) = Replace(VerbaOLD, "'", "''")
                                        wws(3) = Str(FolhaUSU)
                                        wws(4) = ComplementoXX
                                        wws(5) = FolhaUSU_Tipo
                                        ' FolhaUSU_SEQ is formatted by ZeroAntes with width 2 and
                                        ' read back from CampoZero into wws(55), the folhaseq
                                        ' value.
                                        Call ZeroAntes(FolhaUSU_SEQ, 2)
                                        wws(55) = CampoZero
                                        ' wws(6) through wws(11) fill complemento, qtd, valor,
                                        ' lote, origem and usuario, following the column order of
                                        ' the INSERT.
                                        wws(6) = "0"
                                        wws(7) = Str(QTD)
                                        wws(8) = "0"
                                        wws(9) = "33014"
                                        wws(10) = "M"
                                        wws(11) = Str(AcessoFixo_TabUSU)
                                        '
                                        '  MONTA OS CAMPOS A SEREM GRAVADOS
                                        '
                                        SQLTEXTO = "INSERT INTO tabmov (empresa, situacao, registro, folha, verba, folhatipo, folhaseq, complemento, qtd, valor, lote, origem, usuario, os) " &
                                                                    "VALUES ('" & wws(1) & "','" &
                                                                                  "A" & "','" &
                                                                                  wws(2) & "','" &
                                                                                  wws(3) & "','" &
                                                                                  wws(4) & "','" &
                                                                                  wws(5) & "','" &
                                                                                  wws(55) & "','" &
                                                                                  wws(6) & "','" &
                                                                                  wws(7) & "','" &
                                                                                  wws(8) & "','" &
                                                                                  wws(9) & "','" &
                                                                                  wws(10) & "','" &
                                                                                  wws(11) & "','" &
                                                                                  Str(nOS) & "')"
                                        '
                                        Call Gravacao_BANCODADOS(SQLTEXTO, "tabmov", "FOLHAnnn")
                                        '
                                        '  CAMPOS A SEREM GRAVADOS
                                        '
                                        QTD = 0
                                    End If
                                    REG = Mid(MovImp.RegImporta, pI, pVerba)
                                    MES = Mid(FolhaUSU_DataI, 5, 2)
                                    ANO = Mid(FolhaUSU_DataI, 1, 4)
                                    ComplementoXX = "0341"
                                    ' The quantity is added after any flush, so the row just
                                    ' written never includes the record that started the new run.
                                    QTD = QTD + Val(Mid(MovImp.RegImporta, x_Folha, x_Verbas))
                                    VerbaOLD = Verbax
                                End If
                            End If
                        Next
                        '
                        '  GRAVAR O ULTIMO REGISTRO
                        '
                        If RTrim(VerbaOLD) <> "" Then
                            '
                            '  MONTA OS CAMPOS A SEREM GRAVADOS
                            '
                            wws(1) = Str(Empresa_Codigo)
                            ' This is the same row as inside the loop, written for the last run,
                            ' which no later change of registration could flush. The RTrim check
                            ' skips it when no record was accepted.
                            wws(2) = Replace(VerbaOLD, "'", "''")
                            wws(3) = Str(FolhaUSU)
                            wws(4) = ComplementoXX
                            wws(5) = FolhaUSU_Tipo
                            Call ZeroAntes(FolhaUSU_SEQ, 2)
                            wws(55) = CampoZero
                            wws(6) = "0"
                            wws(7) = Str(QTD)
                            wws(8) = "0"
                            wws(9) = "33014"
                            wws(10) = "M"
                            wws(11) = Str(AcessoFixo_TabUSU)
                            '
                            '  MONTA OS CAMPOS A SEREM GRAVADOS
                            '
                            SQLTEXTO = "INSERT INTO tabmov (empresa, situacao, registro, folha, verba, folhatipo, folhaseq, complemento, qtd, valor, lote, origem, usuario, os) " &
                                                        "VALUES ('" & wws(1) & "','" &
                                                                      "A" & "','" &
                                                                      wws(2) & "','" &
                                                                      wws(3) & "','" &
                                                                      wws(4) & "','" &
                                                                      wws(5) & "','" &
                                                                      wws(55) & "','" &
                                                                      wws(6) & "','" &
                                                                      wws(7) & "','" &
                                                                      wws(8) & "','" &
                                                                      wws(9) & "','" &
                                                                      wws(10) & "','" &
                                                                      wws(11) & "','" &
                                                                      Str(nOS) & "')"
                            Call Gravacao_BANCODADOS(SQLTEXTO, "tabmov", "FOLHAnnn")
                        End If
                        '
                        '  GERA LOG
                        '
                        ww1s = "Importação de MADIS-REFEITORIO:  Registros Incluidos: " & Str(REGLidos)
                        ' The log reports REGLidos, the number of file records read, not the
                        ' number of rows inserted.
                        Call Gravacao_LOG(wwTimer3x, 0, ww1s)
                        '
                        '  MENSAGEM DE FIM DE PROCESSAMENTO
                        '
                        Call MSGBOX_ROTINA("0090", "Importação do MADIS-REFEITORIO")
                        '
                        '  VOLTA PARA O INICIO DE LANNELOR
                        '
                        Call Load_Frm200()
                    End If
                Else
                    ' With chk406 unchecked the run is a check only: the listing is shown and
                    ' tabmov is untouched.
                    Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
                    FrmPRINTx.Text = "Lannelor - MADIS-REFEITORIO"
                End If
            End If
        End If
        '
        FrmFilex.Hide()
        '
        ELLocal = ELLocal - 1
        ' This pops the name pushed on entry; the clamp keeps ELLocal from going below zero.
        If ELLocal < 0 Then ELLocal = 0
        '
    End Sub

End Module
