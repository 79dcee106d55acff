' Imports a fixed-length record file of CPF and value pairs into the payroll movement table,
' making two passes over file number 38. The first pass looks up each CPF in tabcad and writes one
' listing line per employee found. It collects warnings (dismissed by FolhaUSU_DataF) and errors
' (CPF not found, admitted on or after that date, or verba already in movement for this sequence).
' After the listing the user confirms, and errors need an explicit yes. When chk406 is checked, a
' second confirmation runs the second pass, which inserts one tabmov row per found employee who is
' not skipped as dismissed.
Imports VB = Microsoft.VisualBasic
Imports System
Imports Microsoft.VisualBasic.FileIO
Imports System.IO
Imports System.Data.SqlClient




Partial Module SR_Gravacao

    Public Sub Gravacao_TabMOV_Importado_COMISSAO_ate_24032023()

        ' Pushes this routine onto the LocalPro trace stack; both exits decrement ELLocal and
        ' clamp it at zero.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_TabMOV_Importado_COMISSAO"

        Dim FileInfo As System.IO.FileInfo

        Dim xPath As String = ""
        Dim nAviso As Int16 = 0
        Dim nErro As Int16 = 0
        Dim wTamanho As Short
        Dim wEmpresa As String = ""
        Dim wMes As String = ""
        Dim wAno As String = ""
        Dim wNome As String = ""
        Dim wMatricula As String = ""
        Dim wTotReg As String = ""
        Dim wVerba As String = ""
        Dim I1 As Integer = 0
        Dim wLinha As Short = 0
        Dim wAviso As Short = 0
        Dim wW_N1 As Int16 = 0
        Dim wCarta1 As Short = 0
        Dim wErro As Short = 0
        Dim wVai1 As String() = New String(9) {}
        Dim wVai2 As String() = New String(9) {}
        Dim wIndice As Integer = 0
        Dim wValor As String
        Dim wCPF As String
        Dim Vai As Integer = 0
        Dim wTitulo As String
        Dim wIncluidos As Integer = 0

        ' F10CliN picks both the title used in headings and messages and the verba code used for
        ' the duplicate check and the inserts.
        If F10CliN = 690 Then wTitulo = "COMISSAO"
        If F10CliN = 801 Then wTitulo = "FARMACIA"

        xPath = Frm400x.lbl405b.Text
        If System.IO.File.Exists(xPath) = True Then
            ' Closes file number 38 before reopening it, because FileOpen raises an error when
            ' that number is already open.
            FileClose(38)
            FileInfo = My.Computer.FileSystem.GetFileInfo(xPath)
        Else
            MSGBOX_ROTINA("0033", xPath)
            ELLocal = ELLocal - 1
            If ELLocal < 0 Then ELLocal = 0
            Exit Sub
        End If

        ' Random mode with record length Len(ComissaoCPF), so FileGet with record n reads that
        ' many bytes starting at (n-1) times the length.
        FileOpen(38, xPath, OpenMode.Random, OpenAccess.Read, OpenShare.Shared, Len(ComissaoCPF))

        wTamanho = Len(ComissaoCPF)
        If F10CliN = 801 Then wTamanho = 26
        ' Record count comes from the file size: with 26-byte records a 260-byte file gives 10,
        ' minus 1, so both loops read records 1 to 9.
        wTotReg = (VB.FileLen(xPath) / wTamanho) - 1
        Dim wTotRegx As Short = (VB.FileLen(xPath) / wTamanho) - 1

        Cabec0 = 0
        Cabec1 = "Listagem da IMPORTAÇÃO da " & wTitulo
        Cabec2 = "Empresa   Mes/Ano   CPF------------ REGISTRO  NOME----                                     VALOR"
        Cabec3 = "*"

        ' Loads the verba table only when its first slot is blank, so later runs reuse it.
        If RTrim(mVerbas(1)) = "" Then Call Preenche_Matriz_TabVERBA()
        ' The duplicate-verba check below scans xTabMOV as it stands after this call.
        Call Leitura_TABMOV(0, 0, 0, FolhaUSU, FolhaUSU, 0, FolhaUSU_Tipo, 0, "", -1, "acesso")

        '   Preenche a tabela com os CADASTRADOS ATUAIS
        ELCAD = 0
        Call Preenche_Matriz_TABCAD_Selecionando("501")

        Pbar1_Prepara(wTotReg)

        ' wVai1 takes at most one warning per record. wVai2 takes at most two errors per record
        ' (admission plus duplicate), which is why it is sized 2n+1. Both are filled from index 1.
        ReDim wVai1(wTotRegx + 1)
        ReDim wVai2(2 * CInt(wTotRegx) + 1)
        wCarta1 = 0
        wErro = 0
        For wW_N1 = 1 To wTotReg
            Pbar1_Rotina()

            FileGet(38, ComissaoCPF, wW_N1)

            ' CPF is taken from columns 1-15 and value from columns 19-30 of RegImporta; each is
            ' passed through Texto_NumeroTotal and read back from CampoNumero.
            wCPF = Mid(ComissaoCPF.RegImporta, 1, 15)
            Call Texto_NumeroTotal(wCPF) : wCPF = CampoNumero

            wValor = Mid(ComissaoCPF.RegImporta, 19, 12)
            Call Texto_NumeroTotal(wValor) : wValor = CampoNumero

            wEmpresa = Empresa_Codigo
            ' Month is taken from characters 5-6 of FolhaUSU_DataI and year from characters 1-4.
            wMes = Mid(FolhaUSU_DataI, 5, 2)
            wAno = Mid(FolhaUSU_DataI, 1, 4)

            wLinha = 0
            ' Doubles quotes for the SQL literal. Descending order makes Rows(0) the highest
            ' registro when one CPF has several records.
            SQLTEXTO = "SELECT * FROM tabcad WHERE CPF = '" & Replace(wCPF, "'", "''") & "' order by registro DESC"
            Call Leitura_TABCAD()
            If xTabCAD.Rows.Count = 0 Then
                ' The record number, formatted to width 4 in CampoZero, becomes the "Linha" label
                ' used in every message for this record.
                Call ZeroAntes(wW_N1, 4)
                wwsNew(12) = CampoZero
                ' OK is forced to 0, so a CPF that is not found is always counted as an error.
                OK = 0
                If OK = 0 Then
                    wErro = wErro + 1
                    wVai2(wErro) = "Linha = " & wwsNew(12) & ": MATRICULA DO FUNCIONÁRIO NÃO EXISTE"
                End If
            Else
                xRow_CAD = xTabCAD.Rows(0)
                Call ZeroAntes(wW_N1, 4)
                wwsNew(12) = CampoZero

                If F10CliN = 690 Then wVerba = "0015"
                If F10CliN = 801 Then wVerba = "0310"

                I1 = "0"
                ' A dismissal on or before the end date is only a warning, yet the second pass
                ' skips that employee.
                If xRow_CAD("situacao") = "D" Then
                    If xRow_CAD("datademissao") <= FolhaUSU_DataF Then
                        wCarta1 = wCarta1 + 1
                        BarraData(xRow_CAD("datademissao"), "I")
                        wVai1(wCarta1) = "Linha = " & wwsNew(12) & ": FUNCIONÁRIO DEMITIDO EM " & wd
                    End If
                End If
                ' Admission on or after the end date is an error, but the second pass does not
                ' test it. If the user imports anyway, the row is still inserted.
                If xRow_CAD("dataadmissao") >= FolhaUSU_DataF Then
                    wErro = wErro + 1
                    BarraData(xRow_CAD("dataadmissao"), "I")
                    wVai2(wErro) = "Linha = " & wwsNew(12) & ": FUNCIONÁRIO ADMITIDO EM " & wd & " - Após esta Folha"
                End If

                '   Testa se a verba digitada já está no MOVIMENTO
                For Vai = 0 To xTabMOV.Rows.Count - 1
                    xRow_MOV = xTabMOV.Rows(Vai)
                    ' A duplicate needs the same registro, verba and folhaseq; Exit For limits
                    ' this to one error per record.
                    If xRow_MOV("registro") = xRow_CAD("registro") _
                    And xRow_MOV("verba") = wVerba _
                    And xRow_MOV("folhaseq") = FolhaUSU_SEQ Then
                        wErro = wErro + 1
                        Call ZeroAntes(xRow_MOV("registro"), 6)
                        wVai2(wErro) = "Linha = " & wwsNew(12) & ": VERBA JÁ DIGITADA VIA MOVIMENTO - Funcionário: " & CampoZero & " - Verba: " & Str(xRow_MOV("verba"))
                        Exit For
                    End If
                Next Vai

                Call ZeroAntes(xRow_CAD("registro"), 6)

                ' The punctuated CPF lands in wwsNew(1) and is copied to wwsNew(11), because
                ' PONTUA then puts the formatted value into wwsNew(1).
                Call Pontua_CNPJ_CEI_CPF_PIS(wCPF, "CPF")
                wwsNew(11) = wwsNew(1)
                Call PONTUA(Val(wValor), 2)
                Call Nova_Linha()
                ' The name is cut to 20 characters and padded to 22; the value is right-aligned in
                ' 10 columns.
                mLinhas(ELmLinhas) = wEmpresa & "      " & wMes & "/" & wAno & "   CPF = " & wwsNew(11) & "  Registro: " & CampoZero & "-" & RTrim(Mid(xRow_CAD("nome"), 1, 20)) & Space(22 - Len(RTrim(Mid(xRow_CAD("nome"), 1, 20)))) & Space(10 - Len(wwsNew(1))) & wwsNew(1)

            End If
        Next wW_N1

        ' nAviso and nErro only flag that some warning or error exists, so each reaches at most 1.
        If wCarta1 > 0 Then
            nAviso = nAviso + 1
            For wIndice = 1 To wCarta1
                Call Nova_Linha() : mLinhas(ELmLinhas) = Space(10) & "AVISOS: " & wVai1(wIndice)
            Next wIndice
        End If
        If wErro > 0 Then
            nErro = nErro + 1
            For wIndice = 1 To wErro
                Call Nova_Linha() : mLinhas(ELmLinhas) = Space(10) & "ERRO: " & wVai2(wIndice)

            Next wIndice
        End If

        If nAviso > 0 Then MsgBox("Localizamos " & Str(nAviso) & " AVISO(S) neste Arquivo.  Verifique a Listagem", vbOKOnly + MsgBoxStyle.Information, "Mensagem 10334:  IMPORTANDO COMISSÃO PELO CPF")
        OK = 1
        If nErro > 0 Then
            OK = 0
            ' 6 is the Yes result; any other answer shows the listing and imports nothing.
            Resposta = MsgBox("Localizamos " & Str(nErro) & " ERRO(S) neste Arquivo.  Verifique a Listagem", vbYesNo + MsgBoxStyle.Information, "Mensagem 10334:  IMPORTAR ASSIM MESMO?")
            If Resposta = 6 Then
                OK = 1
            Else
                Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
                FrmPRINTx.Text = "Lannelor - Importação do Movimento"
            End If
        End If

        If OK = 1 Then
            ' With chk406 checked the import needs a second Yes (default No); unchecked only shows
            ' the listing, titled as a special import.
            If Frm400x.chk406.Checked = True Then
                Resposta = MsgBox("Arquivo de Importação " & wTitulo & " SEM ERROS" & Chr(10) & Chr(10) & "Recomendamos CONFERIR a LISTAGEM antes.  VOCÊ JÁ CONFERIU?", vbYesNo + MsgBoxStyle.Question + vbDefaultButton2, "Mensagem 10332: Arquivo DE IMPORTAÇÃO SEM ERROS")
                If Resposta = 6 Then

                    Pbar1_Prepara(wTotReg)

                    I1 = 0
                    ' The second pass rereads the same records and repeats the lookups, so
                    ' employee data changed since the listing is picked up.
                    For wW_N1 = 1 To wTotReg

                        Pbar1_Rotina()

                        FileGet(38, ComissaoCPF, wW_N1)

                        OK = 1
                        wCPF = Mid(ComissaoCPF.RegImporta, 1, 15)
                        Call Texto_NumeroTotal(wCPF) : wCPF = CampoNumero

                        wValor = Mid(ComissaoCPF.RegImporta, 19, 12)
                        Call Texto_NumeroTotal(wValor) : wValor = CampoNumero

                        wEmpresa = Empresa_Codigo
                        wMes = Mid(FolhaUSU_DataI, 5, 2)
                        wAno = Mid(FolhaUSU_DataI, 1, 4)

                        SQLTEXTO = "SELECT * FROM tabcad WHERE CPF = '" & Replace(wCPF, "'", "''") & "' order by registro DESC"
                        Call Leitura_TABCAD()
                        If xTabCAD.Rows.Count > 0 Then
                            xRow_CAD = xTabCAD.Rows(0)
                            ' A dismissed employee is skipped here only when dismissal fell by the
                            ' end date, the case the first pass warned about.
                            If xRow_CAD("situacao") <> "D" OrElse xRow_CAD("datademissao") > FolhaUSU_DataF Then
                                Call Texto_NumeroTotal(I1) : I1 = CampoNumero
                                wws(1) = Str(Empresa_Codigo)
                                wws(2) = Str(xRow_CAD("registro"))
                                wws(3) = Str(FolhaUSU)
                                If F10CliN = 690 Then wws(4) = "0015"
                                If F10CliN = 801 Then wws(4) = "0310"
                                wws(5) = FolhaUSU_Tipo
                                ' FolhaUSU_SEQ is formatted to width 2 into wws(55) for the
                                ' folhaseq column.
                                Call ZeroAntes(FolhaUSU_SEQ, 2) : wws(55) = CampoZero
                                wws(6) = "0"
                                wws(7) = "0"
                                wws(8) = wValor
                                wws(9) = "33017"
                                wws(10) = "M"
                                wws(11) = Str(AcessoFixo_TabUSU)

                                ' Writes situacao 'A', complemento and qtd 0, lote 33017 and
                                ' origem 'M'. Only the value has quotes doubled; the other fields
                                ' come from codes and numbers.
                                SQLTEXTO = "INSERT INTO tabmov (empresa, situacao, registro, folha, verba, folhatipo, folhaseq, complemento, qtd, valor, lote, origem, usuario, os) VALUES ('" & wws(1) & "','A','" & wws(2) & "','" & wws(3) & "','" & wws(4) & "','" & wws(5) & "','" & wws(55) & "','" & wws(6) & "','" & wws(7) & "','" & Replace(wws(8), "'", "''") & "','" & wws(9) & "','" & wws(10) & "','" & wws(11) & "','" & Str(nOS) & "')"
                                Call Gravacao_BANCODADOS(SQLTEXTO, "tabmov", "FOLHAnnn")
                                wIncluidos = wIncluidos + 1
                                I1 = 0
                            End If
                        Else
                            ' Each CPF not found stops the loop with its own message before the
                            ' next record.
                            MsgBox("CPF = " & wCPF & " NÃO ENCONTRADO", vbOKOnly + MsgBoxStyle.Information, "Mensagem 12564:  Comissão NÃO importada")
                        End If
                    Next wW_N1
                    ' The logged count is the number of records inserted, excluding those skipped
                    ' above.
                    ww1s = "Importação da " & wTitulo & "  Registros Incluidos: " & Str(wIncluidos)
                    ' Logs the title and inserted count before the completion message and the
                    ' reload of Frm200.
                    Call Gravacao_LOG(wwTimer3x, 0, ww1s)
                    Call MSGBOX_ROTINA("0090", "Importação do " & wTitulo)
                    Call Load_Frm200()
                Else
                    Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
                    FrmPRINTx.Text = "Lannelor - Importação do Movimento"
                End If
            Else
                Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
                FrmPRINTx.Text = "Lannelor - Importação Especial da " & wTitulo
            End If
        End If
        ' Runs on every path past the file-existence check, closing file 38 and hiding FrmFilex.
        FileClose(38)
        FrmFilex.Hide()

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub


End Module
