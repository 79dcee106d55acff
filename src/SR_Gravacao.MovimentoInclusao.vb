' Imports a PIS benefit file into the current folha's movements. The file also holds three
' single-row tabmov inserts: one from the calculation arrays, one per entry typed on FrmMovIx, and
' one for vacation absences. The import makes two passes over a fixed-length random-access file.
' The first pass checks each record against the company CNPJ, the cadastro in mRegCAD and the
' movements in xTabMOV; it stores the accepted registro, value and verba per record number in
' MMOV13q and MMOVV and builds a listing in mLinhas. The second pass runs only after the user
' confirms and inserts each record still marked.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports CDO
Imports System.Math
Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic.FileIO

Partial Module SR_Gravacao

    ''' <summary>
    ''' Records are read through PIS250, so the file's record length must equal Len(PIS250). Channel
    ''' 38 stays open across both passes.
    ''' </summary>
    Sub Gravacao_TabMOV_Importado_PIS()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_TabMOV_Importado_PIS"

        Dim fArq250 As IO.FileInfo
        Dim Arq250 As String = ""
        Dim wOk As Short
        Dim wHoras As String
        Dim xTot As Short = 0
        Dim wPIS As String = ""
        Dim wTot As Integer
        Dim iL As Short
        Dim iC As Integer

        Dim wAbono As Short
        Dim wRend As Short
        Dim wBusca As Short
        Dim wErrou As Short
        Dim wValor As String
        Dim wVerba As Short

        Dim wErro(9) As String
        Dim jErro As Integer
        Dim jC As Integer

        ' Aproprio o Arquivo

        Arq250 = FrmFilex.TxtArquivo.Text

        If System.IO.File.Exists(Arq250) = True Then

            ' Closing channel 38 first lets the FileOpen below succeed even if an earlier run left
            ' it open.
            FileClose(38)
            fArq250 = My.Computer.FileSystem.GetFileInfo(Arq250)

        Else
            Call MSGBOX_ROTINA("0033", Arq250)
            ELLocal = ELLocal - 1
            If ELLocal < 0 Then ELLocal = 0
            Exit Sub
        End If

        ' Monte os Cabecalhos

        Cabec0 = 0
        Cabec1 = "Listagem da IMPORTAÇÃO para MOVIMENTO do PIS - Lote 201009"
        Cabec2 = "Registro-NOME----------------------------------------    VERBA---------------------     VALOR"
        Cabec3 = "*"

        If RTrim(mVerbas(1)) = "" Then
            Call Preenche_Matriz_TabVERBA()
        End If

        Call Frm200_Mensagem1("Aguarde: Verificando Arquivo do PIS")

        ' With registro and verba passed as 0, this reads the current folha's movements into
        ' xTabMOV for the duplicate check below.
        Call Leitura_TABMOV(0, 0, 0, FolhaUSU, FolhaUSU, 0, FolhaUSU_Tipo, 0, "", -1, "acesso")

        ' Leitura da Tabcad para comparacao

        ELCAD = 0
        Call Preenche_Matriz_TABCAD_Selecionando("102154158402")  ' Registro, nome

        ' comeca aqui

        FileOpen(38, Arq250, OpenMode.Random, OpenAccess.Read, OpenShare.Shared, Len(PIS250))

        ' Counts whole records minus one. The loop covers records 5 to wTot - 3: for a 20-record
        ' file, wTot is 19 and records 5 to 16 are processed.
        wTot = (FileLen(Arq250) / Len(PIS250)) - 1

        Call Pbar1_Prepara(wTot)

        For iL = 5 To wTot - 3

            Call Pbar1_Rotina()

            ' Inicializacoes

            ERRO = ""
            wErrou = 0
            FileGet(38, PIS250, iL)

            wPIS = PIS250.PIS

            ' Consistir a Empresa

            If PIS250.CNPJ <> xRow_EMP("cnpj") Then
                ' A single mismatching CNPJ cancels the import. Inserts happen only in the second
                ' pass, so nothing has been written yet.
                MsgBox("CNPJ na Linha " & VB.Str(iL) & " está diferente do CNPJ desta Empresa", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Mensagem 10340:  IMPORTAÇÃO DO PIS CANCELADA")
                ERRO = "E"
                FileClose(38)
                ELLocal = ELLocal - 1
                If ELLocal < 0 Then ELLocal = 0
                Exit Sub
            End If

            If PIS250.TipoBeneficio <> " " Then


                ' Buscar na tabcad

                ERRO = "E" ' Vai achar

                ' The search stops at the first cadastro row whose PIS (columns 161-172) matches
                ' and whose columns 55-62 read as zero, leaving iC on that row. Matches with a
                ' nonzero value there only raise wBusca.
                wBusca = 0

                For iC = 1 To ELCAD

                    If RTrim(Mid(mRegCAD(iC), 161, 12)) = RTrim(wPIS) Then
                        If Val(Mid(mRegCAD(iC), 55, 8)) = 0 Then
                            ERRO = ""
                            Exit For
                        End If
                        wBusca = wBusca + 1
                    End If

                Next iC

                ' Zeroing MMOV13q(iL) is what keeps the second pass from writing this record. No
                ' PIS match is reported as not found; matches that all failed the zero test are
                ' reported as dismissed.
                If ERRO = "E" Then  ' Nao achei no cadastro

                    MMOV13q(iL) = 0
                    MMOVV(iL, 0) = 0
                    MMOVV(iL, 1) = 0

                    If wBusca = 0 Then
                        wErrou = wErrou + 1
                        Call ZeroAntes(iL, 4)
                        wwsNew(12) = CampoZero
                        wErro(wErrou) = "Linha = " & wwsNew(12) & ": PIS NÃO ENCONTRADO   - " & RTrim(PIS250.Nome) & "  PIS = " & PIS250.PIS
                    Else
                        wErrou = wErrou + 1 ' Funcionario Demitido - nao usar
                        Call ZeroAntes(iL, 4)
                        wwsNew(12) = CampoZero
                        wErro(wErrou) = "Linha = " & wwsNew(12) & ": FUNCIONÁRIO DEMITIDO - " & RTrim(PIS250.Nome) & "  PIS = " & PIS250.PIS
                    End If

                    ' Skips the value handling and the listing line, so only error lines are
                    ' printed for this record.
                    GoTo 1810

                End If

                ' Verificar o tipo de Beneficio (anbono ou rendimento)

                If PIS250.TipoBeneficio = "R" Then
                    ' Type R writes the file's value under verba 231. Type A writes the Tabela_SM
                    ' amount under verba 230, whatever value the file holds.
                    wVerba = 231
                    wValor = PIS250.Valor
                    wRend = wRend + 1
                ElseIf PIS250.TipoBeneficio = "A" Then
                    wVerba = 230
                    wValor = CStr(Tabela_SM)
                    wAbono = wAbono + 1
                End If

                ' Registro is columns 1-6 of the matched cadastro row. Total is added here, before
                ' the admission and duplicate checks below.
                MMOV13q(iL) = Val(Mid$(mRegCAD(iC), 1, 6))
                MMOVV(iL, 0) = wValor
                MMOVV(iL, 1) = wVerba
                Total = Total + wValor

                ' A nonzero admission field (columns 47-54) is compared as text with
                ' FolhaUSU_DataF. A later value rejects the record, and BarraData supplies wd for
                ' the message.
                If Val(Mid(mRegCAD(iC), 47, 8)) > 0 Then
                    If Mid(mRegCAD(iC), 47, 8) > FolhaUSU_DataF Then
                        ERRO = "E"
                        MMOV13q(iL) = 0
                        wErrou = wErrou + 1
                        Call ZeroAntes(iL, 4)
                        wwsNew(12) = CampoZero
                        Call BarraData(Mid(mRegCAD(iC), 47, 8), "I")
                        wErro(wErrou) = "Linha = " & wwsNew(12) & ": FUNCIONÁRIO ADMITIDO EM " & wd & " - Após esta Folha"   ' Novo 16.08.2022
                    End If
                End If

                If ERRO <> "E" Then

                    ' Any movement in xTabMOV with the same verba and the current FolhaUSU_SEQ
                    ' rejects the record.
                    For jC = 0 To xTabMOV.Rows.Count() - 1

                        xRow_MOV = xTabMOV.Rows(jC)

                        If xRow_MOV("verba") = wVerba And xRow_MOV("folhaseq") = FolhaUSU_SEQ Then
                            MMOV13q(iL) = 0
                            wErrou = wErrou + 1
                            wErro(wErrou) = "Linha = " & wwsNew(12) & ": VERBA JÁ DIGITADA VIA MOVIMENTO - Funcionário: " & CampoZero & " - Verba: " & VB.Str(xRow_MOV("verba"))
                            Exit For
                        End If

                    Next jC

                End If

                ' Números para Seleção das Verbas na Folha: 230, 231

                Call PONTUA(Val(wValor), 2)
                ' Records rejected by the admission or duplicate checks still get a listing line,
                ' followed by their error lines.
                Call ZeroAntes(wVerba, 4)
                wwsNew(13) = CampoZero

                If wVerba = 230 Then wwsNew(13) = wwsNew(13) & " - ABONO"
                If wVerba = 231 Then wwsNew(13) = wwsNew(13) & " - RENDIMENTO"

                ' Imprimir a Linha do Relatorio

                Call Nova_Linha()
                ' Lays out registro, the name padded to 48 columns and the verba label padded to
                ' 25. The value that PONTUA left in wwsNew(1) is right-aligned in 13 columns.
                mLinhas(ELmLinhas) = RTrim(Mid(mRegCAD(iC), 1, 6)) & "   " & RTrim(Mid(mRegCAD(iC), 7, 40)) & Space(48 - Len(RTrim(Mid(mRegCAD(iC), 7, 40)))) & RTrim(wwsNew(13)) & Space(25 - Len(RTrim(wwsNew(13)))) & Space(13 - Len(wwsNew(1))) & wwsNew(1)

1810:

                ' Mensagem de Erros

                If wErrou > 0 Then

                    ' xTot counts records with errors. wErrou restarts at 0 for each record, so
                    ' wErro is refilled from index 1.
                    xTot = xTot + 1

                    For jErro = 1 To wErrou
                        Call Nova_Linha()
                        mLinhas(ELmLinhas) = Space(10) & "ERRO: " & wErro(jErro)
                    Next jErro

                End If

            End If

        Next iL

        ' Termina o Relatorio

        Call Nova_Linha()
        mLinhas(ELmLinhas) = ""
        Call Nova_Linha()
        mLinhas(ELmLinhas) = Space(20) & "Qtd de Abonos = " & Str(wAbono) & "    Qtd de Rendimentos = " & Str(wRend)

        Call PONTUA(Total, 2)
        ' The grand total, formatted by PONTUA, is placed from column 90 on the counts line.
        mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(90 - Len(RTrim(mLinhas(ELmLinhas)))) & wwsNew(1)

        ' Pergunta se imprime antes

        Call Frm200_Mensagem2()

        Resposta = MsgBox("Arquivo de Importação PIS - ABONO e RENDIMENTOS" & Chr(10) & Chr(10) & "Recomendamos CONFERIR a LISTAGEM antes.  VOCÊ JÁ CONFERIU?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Mensagem 10332: PIS - ABONO / RENDIMENTO")
        ' Any answer but Yes only opens the listing on the print form and writes nothing.
        If Resposta <> vbYes Then
            mParaForm(400) = "200"
            Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
            FrmPRINTx.Text = "Lannelor - Importação do Abono e Rendimento Movimento do PIS"
        Else

            ' Gravação

            Call Frm200_Mensagem1("Aguarde: Gravando o PIS no Movimento do Mes")
            Call Pbar1_Prepara(wTot)

            ' Revisits the same record range and inserts only records whose MMOV13q slot is still
            ' positive. Registro, verba and value come from the first pass.
            For iL = 5 To wTot - 3

                Call Pbar1_Rotina()

                If MMOV13q(iL) > 0 Then

                    FileGet(38, PIS250, iL)

                    wws(1) = Str(Empresa_Codigo)          ' empresa
                    wws(2) = Str(MMOV13q(iL))             ' Registro
                    wws(3) = Str(FolhaUSU)                ' Ano/Mes
                    wws(4) = MMOVV(iL, 1)                 ' Verba
                    wws(5) = FolhaUSU_Tipo                ' Folha tipo
                    ' folhaseq here is the width-2 CampoZero form of FolhaUSU_SEQ.
                    Call ZeroAntes(FolhaUSU_SEQ, 2)
                    wws(55) = CampoZero
                    wws(6) = "0"                          ' Complemento
                    wws(7) = "0"                          ' Quantidade
                    wws(8) = Str(MMOVV(iL, 0))            ' Valor
                    ' Every row of one import shares this lote. The final message asks the user to
                    ' note it so the rows can be deleted together by lote.
                    wws(9) = "201009"                     ' lote
                    wws(10) = "M"                         ' Origem
                    wws(11) = Str(AcessoFixo_TabUSU)      ' Usuário

                    SQLTEXTO = "INSERT INTO tabmov (empresa, situacao, registro, folha, verba, folhatipo, folhaseq, complemento, qtd, valor, lote, origem, usuario) VALUES ('" & wws(1) & "','A','" & wws(2) & "','" & wws(3) & "','" & wws(4) & "','" & wws(5) & "','" & wws(55) & "','" & wws(6) & "','" & wws(7) & "','" & wws(8) & "','" & wws(9) & "','" & wws(10) & "','" & wws(11) & "')"
                    Call Gravacao_BANCODADOS(SQLTEXTO, "tabmov", "FOLHAnnn")

                End If

            Next iL

            ww1s = "Importação de MOVIMENTO:  Registros Incluidos: " & Str(wTot)
            Call Gravacao_LOG(wwTimer3x, 0, ww1s)

            Call MSGBOX_ROTINA("0090", "Importação do PIS para Movimento" & Chr(10) & "Anote: Lote 201009 - Use este lote se precisar Excluir")
            Call Load_Frm200()

        End If

        FileClose(38)

        FrmFilex.Hide()

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Inserts one calculated movement for employee Acesso_TabCAD at verba ww1(91) and complemento
    ''' ww1(92). Quantity, value and origin come from MMOVq, MMOVV and MMOVo at that pair.
    ''' </summary>
    Sub Gravacao_TabMOV_Inclusao_CALCULO()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_TabMOV_Inclusao_CALCULO"

        Dim iB As Integer
        Dim nPrincipal As Short  ' o funcionario registrado - enquanto agregados somam esta variavel

        nPrincipal = 1

        ' Se não achar na TABCAD, Registro, Bases e Verbas, grava da mesma mesma quando 1ª pessoa - Junho/2023
        ' 1ª pessoa é quando Registro, Bases e Verbas estão zeradas.

        If MMOVo(ww1(91), ww1(92)) = "F" Then

            For iB = 1 To ELselCIM
                If (Val(Mid(mselCIm(iB), 1, 6)) = Acesso_TabCAD And Val(Mid(mselCIm(iB), 7, 4)) = ww1(91)) Then
                    nPrincipal = nPrincipal + 1
                End If
            Next iB


        End If

        wws(1) = Str(Empresa_Codigo)          ' empresa
        wws(2) = Str(Acesso_TabCAD)           ' Registro
        wws(3) = Str(FolhaUSU)                ' Ano/Mes
        wws(4) = Str(ww1(91))                 ' Verba
        wws(5) = FolhaUSU_Tipo                ' Folha tipo
        wws(6) = Str(ww1(92))                 ' Complemento
        wws(7) = Str(MMOVq(ww1(91), ww1(92))) ' Quantidade
        wws(8) = Str(MMOVV(ww1(91), ww1(92))) ' Valor
        wws(9) = "170282"                     ' lote

        If Acesso_TabCAD_Calculo1 > 0 Then wws(9) = "180174"

        ' Rescisao

        If (MMOVV(ww1(91), 12) > 0 And RTrim(MMOVo(ww1(91), ww1(92))) = "F") Then
            ' For an origin-F entry with a positive column 12, column 13 supplies the lote and
            ' column 12, through ZeroAntes, fills the usuario column. Clearing column 12 stops a
            ' repeat call on the same verba from taking this branch.
            wws(9) = Str(MMOVV(ww1(91), 13))
            Call ZeroAntes(MMOVV(ww1(91), 12), 4)
            wws(11) = CampoZero
            MMOVV(ww1(91), 12) = 0
        Else
            wws(11) = Str(0)
        End If


        ' Verifica qual é a origem

        If RTrim(MMOVo(ww1(91), ww1(92))) = "" Then
            ' A blank origin becomes "C"; a "4" in MMOVo(verba, 5) overrides any origin.
            wws(10) = "C"
        Else
            wws(10) = MMOVo(ww1(91), ww1(92))
        End If

        If MMOVo(ww1(91), 5) = "4" Then wws(10) = "4"

        ' Continua com os dados finais

        wws(12) = Str(FolhaUSU_SEQ)           ' FolhaSEQ
        wws(13) = "0"                         ' Controle

        SQLTEXTO = "INSERT INTO tabmov (empresa, situacao, registro, folha, verba, folhatipo, complemento, qtd, valor, lote, origem, usuario, os, folhaseq, controle) VALUES ('" & wws(1) & "','A','" & wws(2) & "','" & wws(3) & "','" & wws(4) & "','" & wws(5) & "','" & wws(6) & "','" & wws(7) & "','" & wws(8) & "','" & wws(9) & "','" & wws(10) & "','" & wws(11) & "','" & Str(nOS) & "','" & wws(12) & "','" & wws(13) & "')"
        Call Gravacao_BANCODADOS(SQLTEXTO, "tabmov", "FOLHAnnn")

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Inserts one row per ListREGS entry. The verba, complemento, amounts and lote typed on
    ''' FrmMovIx are shared by all rows; only the registro changes.
    ''' </summary>
    Sub Gravacao_TabMOV_Inclusao_Digitacao()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_TabMOV_Inclusao_Digitacao"

        Dim iL As Integer

        ' The progress bar is used only for 12 or more entries, where Count - 1 exceeds 10.
        If FrmMovIx.ListREGS.Items.Count() - 1 > 10 Then Call Pbar1_Prepara(FrmMovIx.ListREGS.Items.Count())

        For iL = 0 To FrmMovIx.ListREGS.Items.Count() - 1

            If FrmMovIx.ListREGS.Items.Count() - 1 > 10 Then Call Pbar1_Rotina()

            ' Que linha o usuario mandou processar

            FrmMovIx.ListREGS.SelectedIndex = iL

            ' Buscar os dados

            wws(1) = Str(Empresa_Codigo)          ' empresa
            ' Selecting the index above is what makes ListREGS.Text return this entry. The
            ' registro is read from its first eight characters.
            wws(2) = Str(Val(Mid(FrmMovIx.ListREGS.Text, 1, 8)))
            wws(3) = Str(FolhaUSU)              ' Ano/Mes
            wws(4) = Str(Val(Mid(FrmMovIx.lblMov_Verba2.Text, 1, 4)))
            wws(5) = FolhaUSU_Tipo                         ' Folha tipo
            Call ZeroAntes(FolhaUSU_SEQ, 2)
            wws(55) = CampoZero

            If Opcao = "MOV_INC_FERIAS" Then wws(5) = "F"

            wws(6) = Str(Val(Mid(FrmMovIx.lblMOV_Complemento.Text, 1, 6)))  ' Complemento
            If RTrim(wws(6)) = "" Then wws(6) = "0"
            ' wws(77) stays empty when the days field supplies the quantity, so the quantity
            ' confirmation below covers only the quantity field.
            wws(77) = ""  ' o valor 1=1 por ordem judicial em 10/08/2022
            Call Texto_NumeroTotal(FrmMovIx.txtMov_Dias.Text)
            wws(7) = CampoNumero
            If RTrim(wws(7)) = "" Then wws(7) = "0"
            ' Days take precedence; the quantity field is read only when days yield "0" or
            ' nothing.
            If wws(7) = "0" Then
                Call Texto_NumeroTotal(FrmMovIx.txtMOV_QTD.Text)
                wws(7) = CampoNumero ' Quantidade
                If RTrim(wws(7)) = "" Then wws(7) = "0"
                wws(77) = wws(7)
            End If
            Call Texto_NumeroTotal(FrmMovIx.txtMOV_VALOR.Text)
            wws(8) = CampoNumero ' Valor
            If RTrim(wws(8)) = "" Then wws(8) = "0"

            ' Controle Especial 15341

            If Val(wws(8)) = 1 Then
                ' A value or quantity of 1 is presented as one cent or 0,01 and must be confirmed.
                ' Refusing sets ERRO and ends the loop, and entries inserted earlier stay in
                ' place.
                Resposta = MsgBox("Valor = 1 Centavo ----> CONFIRMA?" & vbLf & vbLf & "Caso você tem digitado outro valor, por favor avise ao nosso suporte", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Lannelor: Controle Especial Número 15341")
                If Resposta <> vbYes Then ERRO = "E"
            End If
            If Val(wws(77)) = 1 Then
                Resposta = MsgBox("Quantidade = 0,01 ----> CONFIRMA?" & vbLf & vbLf & "Caso você tem digitado outro valor, por favor avise ao nosso suporte", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Lannelor: Controle Especial Número 15341")
                If Resposta <> vbYes Then ERRO = "E"
            End If

            If ERRO = "E" Then
                Exit For
            End If

            Call Texto_NumeroTotal(FrmMovIx.lblMov_Lote2.Text)
            wws(9) = CampoNumero  ' lote
            If RTrim(wws(9)) = "" Then wws(9) = "0"
            wws(10) = "M" ' Origem
            ' The adiantamento checkbox switches the origin from "M" to "A" for every entry.
            If FrmMovIx.chkAdiantamento.Checked = True Then wws(10) = "A"
            wws(11) = Str(AcessoFixo_TabUSU)      ' Usuário

            SQLTEXTO = "INSERT INTO tabmov (empresa, situacao, registro, folha, verba, folhatipo, folhaseq, complemento, qtd, valor, lote, origem, usuario) VALUES ('" & wws(1) & "','A','" & wws(2) & "','" & wws(3) & "','" & wws(4) & "','" & wws(5) & "','" & wws(55) & "','" & wws(6) & "','" & wws(7) & "','" & wws(8) & "','" & wws(9) & "','" & wws(10) & "','" & wws(11) & "')"
            Call Gravacao_BANCODADOS(SQLTEXTO, "tabmov", "FOLHAnnn")

        Next iL

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Inserts one vacation row (folha tipo "F", folhaseq 1) for the employee in xRow_CAD. Verba,
    ''' quantity and value come from ww1(10), ww1(11) and ww1(12). A positive column 13 of MMOVV at
    ''' that verba replaces lote 0.
    ''' </summary>
    Sub Gravacao_TabMOV_Inclusao_FERIAS()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_TabMOV_Inclusao_FERIAS"

        wws(1) = Str(Empresa_Codigo)          ' empresa
        wws(2) = Str(xRow_CAD("registro"))
        wws(3) = Str(FolhaUSU)                   ' Ano/Mes
        wws(4) = Str(ww1(10))                    ' Verba-faltas
        wws(5) = "F"                          ' Folha tipo
        wws(6) = "0"                          ' Complemento
        wws(7) = Str(ww1(11))                    ' Quantidade
        wws(8) = Str(ww1(12))                 ' Valor
        wws(9) = "0"                          ' lote
        wws(10) = "C"                         ' Origem
        wws(11) = Str(AcessoFixo_TabUSU)      ' Usuário

        ' Pegar a origem do registro da Verba de faltas - de Acordo com a Folha Sistema X7

        If (MMOVV(ww1(10), 13)) > 0 Then
            wws(9) = Str(MMOVV(ww1(10), 13))
        End If

        SQLTEXTO = "INSERT INTO tabmov (empresa, situacao, registro, folha, folhaseq,  verba, folhatipo, complemento, qtd, valor, lote, origem, usuario, os) VALUES ('" & wws(1) & "','A','" & wws(2) & "','" & wws(3) & "','1','" & wws(4) & "','" & wws(5) & "','" & wws(6) & "','" & wws(7) & "','" & wws(8) & "','" & wws(9) & "','" & wws(10) & "','" & wws(11) & "','" & Str(nOS) & "')"
        Call Gravacao_BANCODADOS(SQLTEXTO, "tabmov", "FOLHAnnn")

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

End Module
