' Builds the SEFIP.RE file for the current payroll by walking the employee table and writing
' fixed-length records to file number 30. Record 00 goes first and record 90 last. In a
' multi-company run, only the company flagged "PRIMEIRO" creates the file and writes the header,
' and only the one flagged "ULTIMO" writes the totaliser and closes the file. Between them, a
' first pass over the employees warns about duplicated PIS numbers. A second pass adds up each
' worker's FGTS bases from the payroll totals and writes company/branch (10), tomador (20), worker
' (30) and leave/dismissal (32) records in the order the query sorts them. A last block writes
' records for individual contributors from tabci/tabcim. Much of the state is shared with the
' record routines through module-level globals, such as ValorBaseFGTS, xRow_CAD, ww1 and wwsNew,
' so each global must be set before the routine that reads it is called.
Partial Module SR_FGTS84
    Public Sub Gravacao_SEFIP()

        ' Pushes this routine's name on the ELLocal/LocalPro stack. Every exit path below pops it
        ' again and clamps the counter at zero, so any new early exit must do the same.
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_SEFIP"

        Dim wTemHistoricoAnterior As Short = 0
        ' kk counts active workers left out for a bad PIS, and it is also the write index into
        ' mselREG. wTemFolhaDemitidoAntesDeJaneroPontos counts workers whose 13th-salary FGTS was
        ' zeroed; both start at the VB default of 0.
        Dim kk, wTemFolhaDemitidoAntesDeJaneroPontos As Short
        Dim wTemFolha As Short = 1
        Dim wTemTotal As Short
        Dim wcategoria As Short = 0
        Dim wFilialAnt As String = ""
        ' Previous tomador key; a REG20 is written each time a worker's tomador type or CNPJ
        ' differs from the stored pair.
        Dim wTOMAW_CNPJ_TIPO As String = "0"
        Dim wTOMAW_CNPJ As String = "0"
        ' Verba codes are stored from index 1 up to cont / cont13. The 0..99 bounds allow at most
        ' 99 codes per indicator.
        Dim wVERBA(99) As Short
        Dim wVERBA13(99) As Short
        Dim cont13 As Short = 0
        Dim cont As Short = 0
        Dim wRegistroI, wRegistroF As Integer
        ' Set to 1 after the first company REG10 is written in branch mode, so that record is not
        ' repeated for later tomadores or workers.
        Dim wTemTOMADOR As Short
        Dim wTemVerba As Short = 0
        Dim wTemVerba3 As Short = 0
        Dim BASEFGTS As Long
        Dim VlDiaFerias As Long = 0

        ' mPara1(1) = "S" selects branch mode throughout; any other value means one company-level
        ' REG10 and no branch switching.
        If UCase(mPara1(1)) = "N" Then
            ELselFilial = 0
        End If

        ' ww1(132) is cleared here and set to 132 only when the TabREG lookup with key "26"
        ' returns rows; the record routines may read that flag.
        ww1(132) = 0 : db_Flag = 1 : EvitaDUP_Aviso_em_Processamento(1, "GRAVAÇÃO DO AQRUIVO PARA SEFIP")

        Leitura_TabREG(0, "26", "", "", "", "", "", "", "", "", "", "", "acesso")
        If xTabREG.Rows.Count > 0 Then
            ww1(132) = 132
        End If

        ' The admission date is compared as text against FolhaUSU_DataF, so both must share the
        ' same fixed yyyymmdd-style format for the string order to match date order.
        SQLTEXTO = "SELECT * FROM tabcad WHERE dataadmissao <= '" & FolhaUSU_DataF & "'"
        If mPara1(1) = "S" Then
            SQLTEXTO = SQLTEXTO & " ORDER BY pis, nome, dataadmissao, filial"
        Else
            SQLTEXTO = SQLTEXTO & " ORDER BY pis, nome, dataadmissao"
        End If

        ' Sorting by PIS first puts every PIS's rows next to each other, so the duplicate check
        ' only needs to compare each row with the one before it.
        Leitura_TABCAD()

        ' wwsNew(10)..(13) hold the registro, PIS, name and birth date of the last active row
        ' seen, and they start empty so the first row never matches.
        wwsNew(10) = "" : wwsNew(11) = "" : wwsNew(12) = "" : wwsNew(13) = ""
        Dim i, j, n As Short
        Dim wFile As String
        If xTabCAD.Rows.Count > 0 Then
            ERRO = ""
            Pbar1_Prepara(xTabCAD.Rows.Count)
            For i = 0 To xTabCAD.Rows.Count - 1
                Pbar1_Rotina()
                xRow_CAD = xTabCAD.Rows(i)
                ' Dismissed workers are neither checked nor stored as the previous row, so a
                ' duplicate is only found between two active rows that sit next to each other in
                ' the sort.
                If xRow_CAD("situacao") <> "D" Then
                    If xRow_CAD("pis") = wwsNew(11) Then
                        ' Rows that share a PIS are only reported when the name (ignoring trailing
                        ' spaces) or the birth date differ; a zero PIS is ignored.
                        If RTrim(xRow_CAD("nome")) <> RTrim(wwsNew(12)) Or xRow_CAD("datanascimento") <> wwsNew(13) Then
                            If Val(xRow_CAD("pis")) <> 0 Then
                                Pontua_CNPJ_CEI_CPF_PIS(xRow_CAD("pis"), "PIS")
                                Resposta = MsgBox("PIS = " & wwsNew(1) & "  DUPLICADO nos Registros:  " & wwsNew(10) & " e " & Str(xRow_CAD("registro")) & "Empresa: " + Empresa_Atual + Space(20), vbYesNo + vbInformation, "Mensagem 10318:  PIS DUPLICADO - Continuar Testando?")
                                ' Answering anything other than Yes stops the scan, but ERRO stays
                                ' "E" either way, and that ends the routine at the ERRO check
                                ' before any worker records are written.
                                ERRO = "E" : If Resposta <> vbYes Then : Exit For : End If
                            End If
                        End If
                    End If
                    wwsNew(10) = Str(xRow_CAD("registro"))
                    wwsNew(11) = xRow_CAD("pis")
                    wwsNew(12) = xRow_CAD("nome")
                    wwsNew(13) = xRow_CAD("datanascimento")
                End If
            Next
            If ERRO = "E" Then
                MsgBox("Encontrei PIS duplicado com NOME ou Data Nascimento diferentes", vbInformation, "Mensagem 10319: PIS DUPLICADO - Atençao no SEFIP")
                ERRO = "E"
            End If
        End If

        Leitura_TabFuncao(0)

        ' Only a single-company run, or the first company of a multi-company run, checks the
        ' output folder, recreates the file and writes the header.
        If ElselEMP < 2 Or (ElselEMP >= 2 And wwsNew(100) = "PRIMEIRO") Then
            If Not System.IO.Directory.Exists(Frm400x.lbl413b.Text) Then
                wwsNew(1) = Frm400x.lbl413b.Text
                MSGBOX_ROTINA("0032", "GRAVAÇÃO DO ARQUIVO PARA SEFIP") : ERRO = "E"
                ELLocal = ELLocal - 1 : If ELLocal < 0 Then : ELLocal = 0 : End If : Exit Sub
            End If

            wFile = Frm400x.lbl413b.Text & "SEFIP.RE"
            ' Closing handle 30 and deleting any existing file guarantees the Random-mode open
            ' starts from an empty file, with records sized to FGTS00.
            FileClose(30) : If System.IO.File.Exists(wFile) Then : Kill(wFile) : End If
            FileOpen(30, wFile, OpenMode.Random, OpenAccess.ReadWrite, OpenShare.Shared, Len(FGTS00))

            Gravacao_SEFIP_REG00()    '1? PRIMEIRO REGISTRO: Registro : ID 00 Texto: INSS\IRF\SEFIP\FGTS\OUTROS Descrição : Registro 00 - Identificação Do Arquivo De Informações Para a Previdência Social – INSS\IRF\SEFIP\FGTS\OUTROS 
        End If

        ' Reached by a duplicated PIS (or a missing folder); the file may already be open with
        ' only the header written.
        If ERRO = "E" Then
            ELLocal = ELLocal - 1 : If ELLocal < 0 Then : ELLocal = 0 : End If
            Exit Sub
        End If

        If mPara1(1) = "S" Then
            Preenche_Matriz_TABCAD_Selecionando("012")
            If ELFilial = 0 Then : Preenche_Matriz_Filial("") : End If
        Else
        End If

        ' Outside branch mode, one REG10 for the company CNPJ is written here. In branch mode,
        ' REG10s are written inside the worker loop as branches change.
        If mPara1(1) <> "S" Then
            Gravacao_SEFIP_REG10(xRow_EMP("cnpj"))
            ' Competency is yyyymm text: REG12 is tried when the month part is "13", or the
            ' competency is before "199810", or it falls in the "200006".."200308" range, and only
            ' if the indicator-2 verba total is positive.
            If Mid(FGTS_Competencia, 5, 2) = "13" Or FGTS_Competencia < "199810" Or (FGTS_Competencia >= "200006" And FGTS_Competencia <= "200308") Then
                Calculo_ValorTotal_Verba_IndicadorT(2, 1, "S", "0")
                If Total > 0 Then
                    Gravacao_SEFIP_REG12(xRow_EMP("cnpj"))    'Gravação do REGISTRO: "INCLUIR 13? SALÁRIO SEPARADO POR EMPRESA"
                End If
            End If
        End If

        ' Fixed bounds, so the range test in the loop only drops registros outside 1..99999999.
        wRegistroI = 1 : wRegistroF = 99999999

        ' wREC is the numeric value of the first three characters of lbl411b, the recolhimento
        ' code. Code 115 sorts without the tomador columns, because no REG20 is produced for it.
        wREC = Val(Mid(Frm400x.lbl411b.Text, 1, 3))
        SQLTEXTO = "SELECT * FROM tabcad WHERE dataadmissao <= '" & FolhaUSU_DataF & "'"
        ' Sorting by branch, then tomador, then PIS keeps each branch's and each tomador's workers
        ' together, which the change-detection in the loop relies on to write each REG10/REG20
        ' before its workers.
        If mPara1(1) = "S" Then
            If wREC <> 115 Then
                SQLTEXTO = SQLTEXTO & " ORDER BY filialw, tomadorw_cnpj_tipo, tomadorw_cnpj, pis, dataadmissao"
            Else
                SQLTEXTO = SQLTEXTO & " ORDER BY filialw, pis, dataadmissao"
            End If
        Else
            If wREC <> 115 Then
                SQLTEXTO = SQLTEXTO & " ORDER BY tomadorw_cnpj_tipo, tomadorw_cnpj, pis, dataadmissao"
            Else
                SQLTEXTO = SQLTEXTO & " ORDER BY pis, dataadmissao"
            End If
        End If
        Leitura_TABCAD()
        ' For codes 135, 150 and 155, a tomador is required. After the tomador routines run,
        ' tabcad is queried again with the same ordering so the loop sees the rows as those
        ' routines leave them.
        If wREC = 135 Or wREC = 150 Or wREC = 155 Then
            EvitaDUP_Grava_Tomadores_TABCAD()
            If xTabCC.Rows.Count > 0 Then
                If wREC = 135 Or wREC = 150 Or wREC = 155 Then
                    Leitura_TABTOMA(0, "")
                    ' With no tomador registered, the run is cancelled: the file is closed, the
                    ' busy notice is cleared, the main form is loaded and the name stack is
                    ' popped.
                    If xTabTOMA.Rows.Count = 0 Then : MsgBox("Código de Recolhimento" & Str(wREC) & " exige Tomador de Serviço" & vbLf & vbLf & "Vá pelo Menu 1-7-T e cadastre o(s) Tomador(es)", MsgBoxStyle.Information, "Mensagem 10402: Gravação do SEFIP = CANCELADA") : FileClose(30) : EvitaDUP_Aviso_em_Processamento(0, "") : Load_Frm200() : ELLocal = ELLocal - 1 : If ELLocal < 0 Then : ELLocal = 0 : End If : Exit Sub : End If
                End If
            End If
            Preenche_Matriz_TABCAD_Tomador()
            SQLTEXTO = "SELECT * FROM tabcad WHERE dataadmissao <= '" & FolhaUSU_DataF & "'"
            If mPara1(1) = "S" Then
                If wREC <> 115 Then
                    SQLTEXTO = SQLTEXTO & " ORDER BY filialw, tomadorw_cnpj_tipo, tomadorw_cnpj, pis, dataadmissao"
                Else
                    SQLTEXTO = SQLTEXTO & " ORDER BY filialw, pis, dataadmissao"
                End If
            Else
                If wREC <> 115 Then
                    SQLTEXTO = SQLTEXTO & " ORDER BY tomadorw_cnpj_tipo, tomadorw_cnpj, pis, dataadmissao"
                Else
                    SQLTEXTO = SQLTEXTO & " ORDER BY pis, dataadmissao"
                End If
            End If
            Leitura_TABCAD()
        End If

        ' Only for payroll types other than A and 1: the indicator-3 verba codes go into wVERBA,
        ' and the indicator-13 codes into wVERBA13. wTemVerba is set if either list is not empty.
        If FolhaUSU_Tipo <> "A" And FolhaUSU_Tipo <> "1" Then
            ELselVerbas = 0 : Leitura_TabVerba_IndicadorT(3, 1, "S", "")
            If ELselVerbas > 0 Then : wTemVerba = 1 : wTemVerba3 = 1 : End If
            For z = 1 To ELselVerbas : cont = cont + 1 : wVERBA(cont) = mselVERBA(z) : Next
        End If
        If FolhaUSU_Tipo <> "A" And FolhaUSU_Tipo <> "1" Then
            ' This call overwrites mselVERBA with the indicator-13 list, which is why the worker
            ' loop reads indicator 3 again before indexing mselVERBA up to cont.
            ELselVerbas = 0 : Leitura_TabVerba_IndicadorT(13, 1, "S", "")
            If ELselVerbas > 0 Then : wTemVerba = 1 : End If
            For z = 1 To ELselVerbas : cont13 = cont13 + 1 : wVERBA13(cont13) = mselVERBA(z) : Next
        End If
        Pbar1_Prepara(xTabCAD.Rows.Count)
        RegIncial_TabTotal = 0
        If xTabCAD.Rows.Count > 0 Then

            ' Main pass: for each admitted worker, it decides whether they are selected, adds up
            ' their FGTS bases from TabTotal, writes any needed REG10/REG20, then REG30 and the
            ' REG32 leave/dismissal records.
            For i = 0 To xTabCAD.Rows.Count - 1
                Pbar1_Rotina()
                xRow_CAD = xTabCAD.Rows(i)
                ZeroAntes(xRow_CAD("registro"), 6)
                EvitaDUP_Aviso_em_Processamento(1, "GRAVAÇÃO do Arquivo para SEFIP - Registro: " & CampoZero)

                wcategoria = 1

                ' A registro selection takes precedence over a cost-centre selection. With
                ' neither, every worker starts as included; cost centres are compared with
                ' trailing spaces ignored.
                If ELselREG > 0 Then
                    wcategoria = 0
                    For j = 1 To ELselREG
                        If xRow_CAD("registro") = mselREG(j) Then
                            wcategoria = 1 : Exit For
                        End If
                    Next
                Else
                    If ELselCC > 0 Then
                        wcategoria = 0
                        For j = 1 To ELselCC
                            If RTrim(xRow_CAD("centrocustow")) = RTrim(mselCC(j)) Then
                                wcategoria = 1 : Exit For
                            End If
                        Next
                    End If
                End If

                '** TESTA REGISTROS SELECIONADOS NO MENU 400*****************
                If xRow_CAD("registro") < wRegistroI Or xRow_CAD("registro") > wRegistroF Then
                    wcategoria = 0
                End If
                '****ELIMINA DEMISSÃO DE TRANSFERENCIA PARA OUTRA EMPRESA ***********************
                ww1(101) = 0
                If xRow_CAD.IsNull("datatransf") Then
                Else
                    y = 0
                    If Val(xRow_CAD("datatransf")) <> 0 And xRow_CAD("datatransf") <= FolhaUSU_DataF Then
                        If xRow_CAD("situacao") = "D" And xRow_CAD("datademissao") = xRow_CAD("datatransf") Then
                            ' ELIMINA demitido por transferencia pois a ficha do funciário fica na outra empresa
                            ' ELIMINA com demiss?o pois a ficha do funciário fica na outra empresa
                            y = 1
                        End If
                    End If
                    ' An active worker whose transfer date is after the payroll end date is
                    ' excluded and reported. Dismissed workers never reach this test, because of
                    ' the situacao check.
                    If y = 0 And xRow_CAD("situacao") <> "D" And (Val(xRow_CAD("datatransf")) <> 0 And xRow_CAD("datatransf") > FolhaUSU_DataF) Then
                        ' IRÁ gerar PRÓXIMOS REGISTROS para liquidar
                        wcategoria = 0
                        ZeroAntes(xRow_CAD("registro"), 6)
                        MsgBox("Registro " + CampoZero + " NÃO INCLUIDO POIS A TRANSFERENCIA FOI APÓS ESTA FOLHA" + vbLf + vbLf + xRow_CAD("nome"), MsgBoxStyle.Information, "Mensagem 10488:  SEFIP - TRANSFERIDO NÃO INCLUIDO NESTE SEFIP")
                    End If
                End If
                '****************************************************************************************

                If wcategoria = 1 Then
                    ZeroAntes(xRow_CAD("registro"), 6)

                    ' Advance payrolls (type 1) read only totals for this sequence and type 1.
                    ' Other payrolls read all totals of FolhaUSU, sorted by registro, which the
                    ' matching loop below depends on.
                    If FolhaUSU_Tipo = "1" Then
                        Leitura_TabTotal(xRow_CAD("registro"), FolhaUSU, FolhaUSU_SEQ, "1", "registro")
                    Else
                        Leitura_TabTotal(xRow_CAD("registro"), FolhaUSU, 0, "", "registro, acesso")
                    End If

                    ' All bases are cleared per worker, so nothing carries over from the previous
                    ' employee.
                    ValorBaseFGTS = 0 : ValorBaseFGTS13 = 0 : ValorBaseFGTSAcidente = 0 : ValorBaseFGTSMilitar = 0
                    BASEFGTS = 0 : VlDiaFerias = 0
                    wTemTotal = 0
                    wTemHistoricoAnterior = 0
                    ' wTemHistoricoAnterior = 1 forces the worker into the block below even when
                    ' TabTotal has no rows for them.
                    If FolhaUSU_Tipo = "N" Then
                        ' RESCISÃO DO DISSIDIO DA ADMISSÃO FICA EM DOIS MESES
                        If xRow_CAD("situacao") = "D" And _
                        Mid(xRow_CAD("datademissao"), 1, 6) = Mid(FolhaUSU_DataI, 1, 6) Then
                            ' Verifica ADMISS?O E RESCISÃO DO DISSIDIO é PARA MANDAR DIGITAR O DISSIDIO MANUALMENTE
                            wTemHistoricoAnterior = 1
                        End If
                    End If
                    If FolhaUSU_Tipo = "1" Then    ' Adiantamento
                        wTemHistoricoAnterior = 1
                    End If

                    If xTabTOTAL.Rows.Count > 0 Or wTemHistoricoAnterior = 1 Then
                        wTemFolha = 0
                        ZeroAntes(xRow_CAD("registro"), 6)
                        ' Totals are sorted by registro: the loop stops at the first higher
                        ' registro, and after the first matching row it stops at the first row
                        ' that does not match.
                        For j = 0 To xTabTOTAL.Rows.Count - 1
                            xRow_TOTAL = xTabTOTAL.Rows(j)
                            If xRow_TOTAL("registro") > xRow_CAD("registro") Then : Exit For : End If
                            If xRow_TOTAL("registro") = xRow_CAD("registro") Then
                                wTemFolha = 1
                                ' Starting base = valor_base_fgts + valor09, for example 1000 + 50
                                ' = 1050. Vinculo 35 or 81 replaces it with valor_base_inss2;
                                ' vinculo 104 does so only when the sum is zero.
                                BASEFGTS = (xRow_TOTAL("valor_base_fgts") + xRow_TOTAL("valor09"))
                                If xRow_CAD("situacao") = "D" Then
                                    ' RESCISÃO DO DISSIDIO DA ADMISSÃO FICA EM DOIS MESES
                                    If Mid(xRow_CAD("datademissao"), 1, 6) = Mid(FolhaUSU_DataI, 1, 6) And _
                                    xRow_TOTAL("folhatipo") = "F" Then
                                    End If
                                End If
                                If xRow_CAD("vinculo") = 35 Then BASEFGTS = xRow_TOTAL("valor_base_inss2")
                                If xRow_CAD("vinculo") = 81 Then BASEFGTS = xRow_TOTAL("valor_base_inss2")
                                If BASEFGTS = 0 Then
                                    If xRow_CAD("vinculo") = 104 Then BASEFGTS = xRow_TOTAL("valor_base_inss2")
                                End If
                                ' In a monthly payroll, only totals of folha types N, F and R add
                                ' to the monthly, accident and valor09 bases. Rows of types A and
                                ' 1 feed the 13th-salary base below.
                                If FolhaUSU_Tipo = "N" _
                                And (xRow_TOTAL("folhatipo") = "N" Or xRow_TOTAL("folhatipo") = "F" Or xRow_TOTAL("folhatipo") = "R") Then
                                    ValorBaseFGTS = ValorBaseFGTS + BASEFGTS
                                    ValorBaseFGTSAcidente = ValorBaseFGTSAcidente + xRow_TOTAL("valor_base_fgts_acidente")
                                    ValorBaseFGTSMilitar = ValorBaseFGTSMilitar + xRow_TOTAL("valor09")
                                End If
                                ' Se Rescisão Total (primeiro mês) entao Zera FSTS 13? Salário
                                If xRow_TOTAL("folhatipo") = "A" Or xRow_TOTAL("folhatipo") = "1" Then
                                    ' In an A or 1 payroll, an active worker or one dismissed in
                                    ' the payroll's month gets the monthly base set to
                                    ' valor_base_inss2 and the 13th base cleared. A worker
                                    ' dismissed in another month instead adds valor_base_fgts +
                                    ' valor09 to the 13th base.
                                    If FolhaUSU_Tipo = "A" Or FolhaUSU_Tipo = "1" Then
                                        ' acrescentado NOT LIKE 1ro MES DE DISSIDIO DA DEMISSAO
                                        If xRow_CAD("situacao") <> "D" Or (xRow_CAD("situacao") = "D" And _
                                        Mid(xRow_CAD("datademissao"), 1, 6) = Mid(FolhaUSU_DataF, 1, 6)) Then
                                            ValorBaseFGTS = xRow_TOTAL("valor_base_inss2")
                                            BASEFGTS = xRow_TOTAL("valor_base_inss2")
                                            ValorBaseFGTS13 = 0
                                        Else
                                            ValorBaseFGTS13 = ValorBaseFGTS13 + xRow_TOTAL("valor_base_fgts") + xRow_TOTAL("valor09")
                                        End If
                                    Else
                                        ' FOLHA MENSAL
                                        ValorBaseFGTS13 = ValorBaseFGTS13 + xRow_TOTAL("valor_base_fgts") + xRow_TOTAL("valor09")
                                    End If
                                End If

                                ' Ja ACRESCENTA ? base FGTS o 1? Mês tipo A: fiz assim em 07/03/2008
                                If xRow_CAD("situacao") = "D" And Mid(xRow_CAD("datademissao"), 1, 6) <= Mid(FolhaUSU_DataF, 1, 6) Then
                                    ' For a worker dismissed up to the payroll month, non-advance
                                    ' totals replace the base with valor_base_inss2, except for
                                    ' motive 21, and always add valor05 to the 13th base.
                                    If xRow_TOTAL("folhatipo") <> "A" And xRow_TOTAL("folhatipo") <> "1" Then
                                        If xRow_CAD("motivodemissao") <> 21 Then
                                            ' NÃO ADICIONA DESPENSA COM JUSTA CAUSA Q. 21
                                            ValorBaseFGTS = xRow_TOTAL("valor_base_inss2")
                                            BASEFGTS = xRow_TOTAL("valor_base_inss2")
                                        End If
                                        ValorBaseFGTS13 = ValorBaseFGTS13 + xRow_TOTAL("valor05")
                                    End If
                                    ' The nested tests only pass when FolhaUSU_Tipo is "A", so
                                    ' only an A payroll clears these two bases here.
                                    If FolhaUSU_Tipo <> "1" Then
                                        If FolhaUSU_Tipo = "A" Or FolhaUSU_Tipo = "1" Then
                                            BASEFGTS = 0
                                            ValorBaseFGTS13 = 0
                                        End If
                                    End If

                                    ' Characters 5..8 of the dismissal date are compared with
                                    ' "0115" as text. In a monthly payroll whose period starts in
                                    ' month "01", a positive 13th base is cleared and counted for
                                    ' the summary at the end.
                                    If Mid(xRow_CAD("datademissao"), 5, 4) < "0115" And _
                                    FolhaUSU_Tipo = "N" And Mid(FolhaUSU_DataI, 5, 2) = "01" And _
                                    ValorBaseFGTS13 > 0 Then
                                        ' ZERA BASE FGTS 13? SALÁRIO de DEMITIDO ANTES DE 15 JANEIRO pois se ? na media tem qeu ter FGTS
                                        wTemFolhaDemitidoAntesDeJaneroPontos = wTemFolhaDemitidoAntesDeJaneroPontos + 1
                                        MsgBox("Registro: " & Str(xRow_CAD("registro")) & " Demitido ANTES de 15 Janeiro: FGTS 13 Salário ZERADO", MsgBoxStyle.Question, "Mensagem 10301:  VERIFIQUE POIS PROGRAMA SEFIP NÃO ACEITA")
                                        ValorBaseFGTS13 = 0
                                    End If
                                End If

                                ' wTemTotal becomes 1 if any matching total row left a positive
                                ' BASEFGTS, and it stays 1 for the rest of this worker.
                                If BASEFGTS > 0 Then
                                    wTemTotal = 1
                                End If
                            Else
                                If wTemFolha = 1 Then : Exit For : End If
                            End If
                        Next
                        Pbar2_Prepara(0)

                        If wREC = 135 Or wREC = 150 Or wREC = 155 Then
                            ' When the tomador key changes, ww1(54) gets the index of the matching
                            ' xTabTOMA row by trimmed CNPJ, or -1 if none matches; the REG20
                            ' routine is called after it is set.
                            If wTOMAW_CNPJ_TIPO <> xRow_CAD("tomadorw_cnpj_tipo") _
                            Or RTrim(wTOMAW_CNPJ) <> RTrim(xRow_CAD("tomadorw_cnpj")) Then
                                ww1(54) = -1
                                For n = 0 To xTabTOMA.Rows.Count - 1
                                    xRow_TOMA = xTabTOMA.Rows(n)
                                    If RTrim(xRow_TOMA("cnpj")) = RTrim(xRow_CAD("tomadorw_cnpj")) Then
                                        ww1(54) = n : Exit For
                                    End If
                                Next
                                If mPara1(1) = "S" Then
                                    If wTemTOMADOR = 0 Then : Gravacao_SEFIP_REG10(xRow_EMP("cnpj")) : Else : End If : wTemTOMADOR = 1
                                End If
                                If UCase(mPara1(1)) = "S" Then
                                    ' A branch change writes a REG10 whose CNPJ is the first 8
                                    ' characters of the company CNPJ followed by filialw. The test
                                    ' wFilialAnt <> "" skips this for the first branch, which is
                                    ' covered by the company REG10. A missing branch cancels the
                                    ' whole run.
                                    If xRow_CAD("filialw") <> wFilialAnt And ELselFilial <> 1 And wFilialAnt <> "" Then
                                        Leitura_TabFilial(xRow_CAD("filialw"))
                                        If xTabFilial.Rows.Count > 0 Then
                                            xRow_Filial = xTabFilial.Rows(0)
                                            Gravacao_SEFIP_REG10(Mid(xRow_EMP("cnpj"), 1, 8) + xRow_CAD("filialw"))
                                        Else
                                            ZeroAntes(xRow_CAD("registro"), 6)
                                            MsgBox("Filial NÃO encontrada.  Registro = " & CampoZero, MsgBoxStyle.Critical, "Mensagem 10353:  Gravação do SEFIP CANCELADA")
                                            FileClose(30)
                                            ELLocal = ELLocal - 1 : If ELLocal < 0 Then : ELLocal = 0 : End If : Exit Sub
                                        End If
                                    End If
                                End If
                                wFilialAnt = xRow_CAD("filialw")
                                Gravacao_SEFIP_REG20()   '2ª REGISTRO: Tomador : ID 20 Texto: EMPRESA PRINCIPAL Descrição : Registro 20 - Identificação Do Tomador De Mão de Obra
                            End If
                            wTOMAW_CNPJ_TIPO = xRow_CAD("tomadorw_cnpj_tipo") : wTOMAW_CNPJ = RTrim(xRow_CAD("tomadorw_cnpj"))
                        Else
                            ' NUNCA VAI TER TOMADOR SE NÃO FOR Codigo 135, 150, 155
                            If mPara1(1) = "S" Then
                                If wTemTOMADOR = 0 Then
                                    Gravacao_SEFIP_REG10(xRow_EMP("cnpj"))
                                End If : wTemTOMADOR = 1
                            End If
                        End If

                        ' A worker is only written when some base is positive or writing was
                        ' forced; otherwise neither REG30 nor REG32 is produced for them.
                        If wTemTotal > 0 Or ValorBaseFGTSAcidente > 0 Or ValorBaseFGTSMilitar > 0 Or ValorBaseFGTS13 > 0 _
                        Or wTemHistoricoAnterior = 1 Then
                            If mPara1(1) = "S" Then
                                ' For this one F10CliN and company-code pair, the branch-change
                                ' REG10 is not written at this point.
                                If F10CliN = 999655 And Mid(Empresa_Atual, 1, 4) = "0057" Then
                                Else
                                    If xRow_CAD("filialw") <> wFilialAnt And ELselFilial <> 1 And wFilialAnt <> "" Then
                                        Leitura_TabFilial(xRow_CAD("filialw"))
                                        If xTabFilial.Rows.Count > 0 Then
                                            xRow_Filial = xTabFilial.Rows(0)
                                            Gravacao_SEFIP_REG10(Mid(xRow_EMP("cnpj"), 1, 8) + xRow_CAD("filialw"))
                                        Else
                                            ZeroAntes(xRow_CAD("registro"), 6)
                                            MsgBox("Filial NÃO encontrada.  Registro = " & CampoZero, MsgBoxStyle.Critical, "Mensagem 10353:  Gravação do SEFIP CANCELADA")
                                            FileClose(30)
                                            ELLocal = ELLocal - 1 : If ELLocal < 0 Then : ELLocal = 0 : End If : Exit Sub
                                        End If
                                    End If
                                    wFilialAnt = xRow_CAD("filialw")
                                End If
                            End If
                            ' An active worker whose trimmed PIS is not 11 or 12 characters is
                            ' left out and listed. mselREG is the same array read as the
                            ' registro selection, so they are stored there only when no
                            ' selection is active.
                            If xRow_CAD("situacao") <> "D" And Len(RTrim(xRow_CAD("pis"))) <> 11 And Len(RTrim(xRow_CAD("pis"))) <> 12 Then
                                MsgBox("Registro: " + Str(xRow_CAD("registro")) + " - " + xRow_CAD("nome") + Space(20) + Chr(10) + Chr(10) + "NÚMERO DO PIS NÃO INFORMADO", MsgBoxStyle.Information, "Mensagem 10167:  Registro NÃO será incluido no SEFIP")
                                ' Storing into mselREG when ELselREG is 0 leaves the registro
                                ' selection at zero entries, so later workers are still not
                                ' filtered by it.
                                kk = kk + 1 : If ELselREG = 0 Then : mselREG(kk) = xRow_CAD("registro") : End If
                            Else
                                ' Outside a month-13 competency and for vinculo other than 102,
                                ' REG30 is always written after the verba adjustment. Otherwise
                                ' REG30 depends on the tests further down.
                                If Mid(FGTS_Competencia, 5, 2) <> "13" And xRow_CAD("vinculo") <> 102 Then
                                    ' VERBAS DE ADIANTAMENTO 13
                                    ' Se ver com tipo: A - ADIANTAMENTO 13? SALÁRIO E Iss foi paga
                                    If wTemVerba = 1 Then
                                        Total = 0 : ELselVerbas = 0 : ZeroAntes(xRow_CAD("registro"), 6)
                                        ' Indicator 3 is read again so mselVERBA holds those codes
                                        ' again; the loop then adds up this worker's N and F
                                        ' movements of each code, leaving out verba 1219 for
                                        ' F10CliN 316.
                                        Leitura_TabVerba_IndicadorT(3, 1, "S", "")
                                        For n = 1 To cont
                                            Leitura_TABMOV(0, 0, xRow_CAD("registro"), FolhaUSU, FolhaUSU, mselVERBA(n), "", 0, "", -1, "acesso")
                                            If xTabMOV.Rows.Count > 0 Then
                                                For z4 = 0 To xTabMOV.Rows.Count - 1
                                                    xRow_MOV = xTabMOV.Rows(z4)
                                                    'ELIMINANDO IRRF COMPLEMENTAR
                                                    If F10CliN = 316 And xRow_MOV("verba") = 1219 Then
                                                    Else
                                                        If xRow_MOV("folhatipo") = "N" Or xRow_MOV("folhatipo") = "F" Then : Total = Total + xRow_MOV("valor") : End If
                                                    End If
                                                Next
                                            End If
                                        Next
                                        ' Indicator-3 movements are moved from the monthly base to
                                        ' the 13th base. For example, a base of 3000 with a Total
                                        ' of 500 becomes 2500, and the 13th base grows by 500.
                                        If Total > 0 Then
                                            ValorBaseFGTS = ValorBaseFGTS - Total : ValorBaseFGTS13 = ValorBaseFGTS13 + Total
                                        Else
                                            ZeroAntes(xRow_CAD("registro"), 6)
                                            ' With no indicator-3 amount, the query filters on the
                                            ' indicator-13 codes, giving "AND (verba = a or verba
                                            ' = b)". If cont13 is 0 the query has no verba filter,
                                            ' but the inner matching loop then adds nothing.
                                            SQLTEXTO = "SELECT * FROM tabmov WHERE situacao = 'A' "
                                            SQLTEXTO = SQLTEXTO & " AND registro = " & Str(xRow_CAD("registro"))
                                            SQLTEXTO = SQLTEXTO & " AND folha = " & Str(FolhaUSU)
                                            For n = 1 To cont13
                                                If n = 1 Then
                                                    SQLTEXTO = SQLTEXTO & " AND (verba = " & Str(wVERBA13(n))
                                                Else
                                                    SQLTEXTO = SQLTEXTO & " or verba = " & Str(wVERBA13(n))
                                                End If
                                            Next
                                            If cont13 > 0 Then : SQLTEXTO = SQLTEXTO & ")" : End If
                                            ACCESS_DATASET(SQLTEXTO, "tabmov", "FOLHAnnn")
                                            For z4 = 0 To xTabMOV.Rows.Count - 1
                                                xRow_MOV = xTabMOV.Rows(z4)
                                                For n = 1 To cont13
                                                    If xRow_MOV("verba") = wVERBA13(n) Then
                                                        If xRow_MOV("folhatipo") = "N" Or xRow_MOV("folhatipo") = "F" Then : ValorBaseFGTS13 = ValorBaseFGTS13 + xRow_MOV("valor") : End If
                                                    End If
                                                Next
                                            Next
                                        End If
                                    End If
                                    ww1(84) = VlDiaFerias
                                    BASEFGTS = BASEFGTS + VlDiaFerias

                                    'REGISTRO: Registro : ID 30 Texto: IDENTIFICAÇÃO DO TRABALHADOR Descrição : Registro 30 - Identificação do Trabalhador
                                    Gravacao_SEFIP_REG30()

                                Else

                                    ' Client 1312 always gets a REG30 here. An advance payroll
                                    ' gets one only with a positive monthly or 13th base.
                                    If F10CliN = 1312 Then
                                        Gravacao_SEFIP_REG30()
                                    Else
                                        If FolhaUSU_Tipo = "1" Then
                                            ' ADIANTAMENTO 13? SALÁRIO
                                            If ValorBaseFGTS > 0 Or ValorBaseFGTS13 > 0 Then
                                                Gravacao_SEFIP_REG30()
                                            End If
                                        Else
                                            ' VB's And binds tighter than Or, so REG30 is skipped
                                            ' when the worker was dismissed in another month, or
                                            ' has vinculo 81 or 102, or has both bases at zero.
                                            If xRow_CAD("situacao") = "D" And _
                                            Mid(xRow_CAD("datademissao"), 1, 6) <> Mid(FolhaUSU_DataF, 1, 6) _
                                            Or xRow_CAD("vinculo") = 81 Or xRow_CAD("vinculo") = 102 Or ValorBaseFGTS = 0 And ValorBaseFGTS13 = 0 Then
                                            Else
                                                Gravacao_SEFIP_REG30()
                                            End If
                                        End If
                                    End If
                                End If

                                If Mid(FGTS_Competencia, 5, 2) <> "13" And xRow_CAD("vinculo") <> 102 Then
                                    ' REGISTRO REG32
                                    ' Verifica AFASTAMENTOS E ENVIA O ARQUIVO QUE CHAMA A SUBROT PARA GRAVAR NO REG32
                                    ZeroAntes(xRow_CAD("registro"), 6)
                                    ' Loads the worker's leaves up to the payroll end from a fixed
                                    ' start date. Each mAFastaMotivo entry holds a 2-character
                                    ' motive at position 1, the start date at 4..11 and the end
                                    ' date at 12..19.
                                    Verifica_AFASTAMENTO("02041954", FolhaUSU_DataF, "NI") 'TERMINANDO ANTES DA COMPETENCIA...
                                    If QtdDiasAfastaTotal > 0 Then
                                        For n = 1 To ELafasta
                                            ' Resultado is preset to "III" so an unchanged value
                                            ' cannot look like "DENTRO". EntreDatas sets it to
                                            ' "DENTRO" when the start date lies within the payroll
                                            ' period.
                                            Resultado = "III" : EntreDatas(Mid(mAFastaMotivo(n), 4, 8), FolhaUSU_DataI, FolhaUSU_DataF)
                                            ' A leave that is open ("99999999") or ends after the
                                            ' period gets one departure REG32, with the motive and
                                            ' start date, whatever the start date is.
                                            If Mid(mAFastaMotivo(n), 12, 8) = "99999999" Or Mid(mAFastaMotivo(n), 12, 8) > FolhaUSU_DataF Then
                                                Gravacao_SEFIP_REG32("A" & Mid(mAFastaMotivo(n), 1, 2) & Mid(mAFastaMotivo(n), 4, 8))   'coloca "ABB" com DATA MENOR
                                            Else
                                                ' wwsNew(74) remembers whether the departure was
                                                ' already written for this leave, so a leave that
                                                ' both starts and ends within the period does not
                                                ' get its departure twice.
                                                wwsNew(74) = ""
                                                If Resultado = "DENTRO" Then
                                                    wwsNew(74) = "DENTRO"
                                                    Gravacao_SEFIP_REG32("A" & Mid(mAFastaMotivo(n), 1, 2) & Mid(mAFastaMotivo(n), 4, 8))   'coloca "ABB" com DATA MENOR
                                                End If
                                                Resultado = "III" : EntreDatas(Mid(mAFastaMotivo(n), 12, 8), FolhaUSU_DataI, FolhaUSU_DataF)
                                                ' If the leave ends within the period, a return
                                                ' REG32 with the end date is written; if the
                                                ' departure was not written above, it is written
                                                ' first with the start date.
                                                If Resultado = "DENTRO" Then
                                                    wwsNew(12) = Mid(mAFastaMotivo(n), 1, 2)
                                                    ' For O1, O3, P3 and Q1, the return code becomes Z2,
                                                    ' Z6, Z5 and Z1 respectively.
                                                    If wwsNew(12) = "O1" Or wwsNew(12) = "O3" Or wwsNew(12) = "P3" Or wwsNew(12) = "Q1" Then
                                                        ' Um para os matenidade e outro sem maternidade
                                                        If wwsNew(74) <> "DENTRO" Then : Gravacao_SEFIP_REG32("A" & wwsNew(12) & Mid(mAFastaMotivo(n), 4, 8)) : End If
                                                        If wwsNew(12) = "O1" Then : wwsNew(12) = "Z2" : End If
                                                        If wwsNew(12) = "O3" Then : wwsNew(12) = "Z6" : End If
                                                        If wwsNew(12) = "P3" Then : wwsNew(12) = "Z5" : End If
                                                        If wwsNew(12) = "Q1" Then : wwsNew(12) = "Z1" : End If
                                                        Gravacao_SEFIP_REG32("A" & wwsNew(12) & Mid(mAFastaMotivo(n), 12, 8))   'coloca "ABB" com DATA MAIOR
                                                    Else
                                                        If wwsNew(74) <> "DENTRO" Then : Gravacao_SEFIP_REG32("A" & wwsNew(12) & Mid(mAFastaMotivo(n), 4, 8)) : End If
                                                        ' Other motives map as follows: X, Y, P1 and P2
                                                        ' become Z5, and R becomes Z4. Any motive not listed
                                                        ' keeps its own code in the return record.
                                                        If wwsNew(12) = "X " Then : wwsNew(12) = "Z5" : End If
                                                        If wwsNew(12) = "Y " Then : wwsNew(12) = "Z5" : End If
                                                        If wwsNew(12) = "R " Then : wwsNew(12) = "Z4" : End If
                                                        If wwsNew(12) = "P1" Then : wwsNew(12) = "Z5" : End If
                                                        If wwsNew(12) = "P2" Then : wwsNew(12) = "Z5" : End If
                                                        If wwsNew(12) = "P3" Then : wwsNew(12) = "Z5" : End If
                                                        If wwsNew(12) = "Q1" Then : wwsNew(12) = "Z1" : End If
                                                        Gravacao_SEFIP_REG32("A" & wwsNew(12) & Mid(mAFastaMotivo(n), 12, 8))   'coloca "ABB" com DATA MAIOR
                                                    End If
                                                End If
                                            End If
                                        Next
                                    End If
                                End If

                                If Mid(FGTS_Competencia, 5, 2) <> "13" And xRow_CAD("vinculo") <> 102 Then
                                    ZeroAntes(xRow_CAD("registro"), 6)
                                    ' A worker dismissed in or before the payroll month also gets
                                    ' a REG32 of type "D"; a dismissal in a later month writes
                                    ' none.
                                    If xRow_CAD("situacao") = "D" Then
                                        If Mid(xRow_CAD("datademissao"), 1, 6) > Mid(FolhaUSU_DataF, 1, 6) Then
                                        Else
                                            Gravacao_SEFIP_REG32("D")
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Next
        End If

        ' **** CONTRIBUINTE INDIVIDUAL
        If FolhaUSU_Tipo = "N" Then
            ' Individual contributors exist only for monthly payrolls. ww1(100) = 100 later marks
            ' that at least one contributor record was written, and that triggers
            ' Classifica_SEFIP.
            ww1(100) = 0 : ValorBaseFGTS = 0 : ValorBaseFGTS13 = 0 : wFilialAnt = ""
            If mPara1(1) = "S" Then
                Leitura_tabcim(0, 0, FolhaUSU, "registro, filial, datamov, acesso")
            Else
                Leitura_tabcim(0, 0, FolhaUSU, "registro, datamov, acesso")
            End If

            If xtabcim.Rows.Count > 0 Then
                ' Contributors are sorted by NIT/PIS, so their records follow that order; each is
                ' matched to movements by acesso = registro.
                SQLTEXTO = "SELECT * FROM tabci ORDER BY nit_pis, filial, centrocusto"
                ACCESS_DATASET(SQLTEXTO, "tabci", "folhafix")
                If xtabci.Rows.Count > 0 Then
                    Pbar1_Prepara(xtabci.Rows.Count)
                    For i = 0 To xtabci.Rows.Count - 1
                        xRow_CI = xtabci.Rows(i) : wcategoria = 1 : ww1(123) = 0
                        ' A contributor without a cost centre cancels the whole run and closes the
                        ' file, even when a cost-centre selection would have left them out.
                        If xRow_CI.IsNull("centrocusto") Then
                            ZeroAntes(xRow_CI("acesso"), 6)
                            MsgBox("Contribuinte Individual SEM informação de Centro de Custo" + vbLf + vbLf + CampoZero + "-" + xRow_CI("nome") + Chr(10) + Chr(10) + "Gravação do SEFIP CANCELADA", vbInformation, "Mensagem 10570 - SEFIP: GRAVAÇÃO CANCELADA")
                            FileClose(30)
                            ELLocal = ELLocal - 1 : If ELLocal < 0 Then : ELLocal = 0 : End If : Exit Sub
                        End If
                        If ELselCC > 0 Then
                            wcategoria = 0
                            For j = 1 To ELselCC
                                If RTrim(xRow_CI("centrocusto")) = RTrim(mselCC(j)) Then
                                    wcategoria = 1 : Exit For
                                End If
                            Next
                        End If
                        ' Outside branch mode, a contributor's movements with CNPJ "0" add to
                        ' ValorBaseFGTS, and movements with any other CNPJ add to ww1(123), which
                        ' is reset per contributor.
                        If UCase(mPara1(1)) <> "S" Then
                            If xRow_CI("situacao") <> "D" And wcategoria = 1 Then
                                For j = 0 To xtabcim.Rows.Count - 1
                                    xRow_CIm = xtabcim.Rows(j)
                                    If xRow_CI("situacao") <> "D" And RTrim(xRow_CIm("cnpj")) = "0" Then
                                        If xRow_CI("acesso") = xRow_CIm("registro") Then
                                            ValorBaseFGTS = ValorBaseFGTS + xRow_CIm("valor")
                                        End If
                                    End If
                                    If xRow_CI("situacao") <> "D" And RTrim(xRow_CIm("cnpj")) <> "0" Then
                                        If xRow_CI("acesso") = xRow_CIm("registro") Then
                                            ww1(123) = ww1(123) + xRow_CIm("valor")
                                        End If
                                    End If
                                Next
                            End If
                            ' A record is written only when lbl412b starts with "2". For category
                            ' 15, only 20% is kept after truncation: 1234 becomes Int(246.8) =
                            ' 246.
                            If ValorBaseFGTS > 0 And Mid(Frm400x.lbl412b.Text, 1, 1) = "2" Then
                                ww1(100) = 100
                                If xRow_CI("categoria") = "15" Then
                                    ValorBaseFGTS = Int(ValorBaseFGTS * 0.2) ' RET 
                                End If
                                Gravacao_SEFIP_REG30_CI()
                                ValorBaseFGTS = 0
                            End If
                        Else
                            If xRow_CI("situacao") <> "D" And wcategoria = 1 Then
                                wFilialAnt = ""
                                ' Branch mode goes through the movements in registro/filial order.
                                ' The running base is flushed whenever the filial changes, for
                                ' example from 0001 to 0002, so each branch gets its own record.
                                For j = 0 To xtabcim.Rows.Count - 1
                                    xRow_CIm = xtabcim.Rows(j)
                                    ' In branch mode a record is written when the movement's
                                    ' branch changes, passing the previous branch in wwsNew(30).
                                    ' Whatever remains after the loop is written below.
                                    If ValorBaseFGTS > 0 And Mid(Frm400x.lbl412b.Text, 1, 1) = "2" And wFilialAnt <> xRow_CIm("filial") Then
                                        ww1(100) = 100
                                        If xRow_CI("categoria") = "15" Then
                                            ValorBaseFGTS = Int(ValorBaseFGTS * 0.2) ' RET 
                                        End If
                                        wwsNew(30) = wFilialAnt
                                        Gravacao_SEFIP_REG30_CI()
                                        ValorBaseFGTS = 0
                                    End If
                                    If xRow_CI("situacao") <> "D" And RTrim(xRow_CIm("cnpj")) = "0" Then
                                        If xRow_CI("acesso") = xRow_CIm("registro") Then
                                            ValorBaseFGTS = ValorBaseFGTS + xRow_CIm("valor")
                                        End If
                                    End If
                                    If xRow_CI("situacao") <> "D" And RTrim(xRow_CIm("cnpj")) <> "0" Then
                                        If xRow_CI("acesso") = xRow_CIm("registro") Then
                                            ww1(123) = ww1(123) + xRow_CIm("valor")
                                        End If
                                    End If
                                    wFilialAnt = xRow_CIm("filial")
                                Next
                            End If
                            ' Writes the amount left for the last branch seen, with that branch in
                            ' wwsNew(30).
                            If ValorBaseFGTS > 0 And Mid(Frm400x.lbl412b.Text, 1, 1) = "2" Then
                                ww1(100) = 100
                                If xRow_CI("categoria") = "15" Then
                                    ValorBaseFGTS = Int(ValorBaseFGTS * 0.2) ' RET 
                                End If
                                wwsNew(30) = wFilialAnt
                                Gravacao_SEFIP_REG30_CI()
                                ValorBaseFGTS = 0
                            End If
                        End If
                    Next
                End If
            End If
        End If

        ' The REG90 totaliser is written only once, by a single-company run or by the last company
        ' of a multi-company run.
        If ElselEMP < 2 Or (ElselEMP >= 2 And wwsNew(100) = "ULTIMO") Then
            Gravacao_SEFIP_REG90()    '9? REGISTRO: '' ID 90 Texto: TOTALIZADOR GERAL DO ARQUIVO Descrição : Registro 90 - Totalizador Geral Do Arquivo 
        End If

        ' With mPara1(4) = "S", duplicated REG20 entries are handled after the totaliser has been
        ' written.
        If mPara1(4) = "S" Then
            ' ACERTA DUPLICADOS DO SEFIP
            Sefip_Reg20_Duplicado()
        End If

        '**************************************
        If ww1(100) = 100 Then
            Classifica_SEFIP()
        End If

        ' Both summaries report counts gathered during the worker loop: workers left out for their
        ' PIS, and workers whose 13th-salary FGTS was zeroed.
        If kk > 0 Then MsgBox(Str(kk) & "  Registros NÃO gravados no SEFIP por não ter o PIS", MsgBoxStyle.Information, "Mensagem 10168:  SEFIP foi gravado faltando " & Str(kk) & " funcionários")
        If wTemFolhaDemitidoAntesDeJaneroPontos > 0 Then MsgBox(Str(wTemFolhaDemitidoAntesDeJaneroPontos) & " Registros foram Gravados sem FGTS 13Salário pois a demissão foi antes de 15/01", MsgBoxStyle.Question, "Mensagem 10301:  VERIFIQUE POIS PROGRAMA SEFIP NÃO ACEITA")
        Leitura_Unica_TABREG = 0

        ' Only the run that wrote the totaliser closes file 30 and shows the completion messages
        ' with the output folder.
        If ElselEMP < 2 Or (ElselEMP >= 2 And wwsNew(100) = "ULTIMO") Then
            FileClose(30) : Frm200_Mensagem2()
            MSGBOX_ROTINA("0090", " do SEFIP/FGTS")
            wwsNew(1) = "do SEFIP"
            MSGBOX_ROTINA("0091", Frm400x.lbl413b.Text)
        End If
        '************************************************

        ACCESS_DATABASE_ABRIR_FECHAR("FECHAR")
        ' Clears the busy notice and pops this routine's name, matching the push at entry.
        EvitaDUP_Aviso_em_Processamento(0, "")
        ELLocal = ELLocal - 1 : If ELLocal < 0 Then : ELLocal = 0 : End If
    End Sub
End Module
