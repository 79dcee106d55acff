' Imports a fixed-width text file of individual-contributor payments into tabcim and generates a
' basic-food-basket entry per qualifying employee into tabmov, each routine building a printable
' listing in mLinhas. The import reads the file one byte at a time and splits it into lines held
' in mWW. A checking pass then matches each CPF against tabci and collects errors. Only after the
' user accepts the listing does a second pass over the same lines insert rows and record two
' eSocial events per accepted contributor. Both routines share module state such as ELLocal,
' LocalPro, wwsNew and CampoZero, and call Pbar1_Prepara before looping with Pbar1_Rotina.
Imports System.IO
Imports System.Runtime.CompilerServices.RuntimeHelpers

Partial Module SR_Gravacao

    Dim FileInfo As System.IO.FileInfo

    ''' <summary>
    ''' Works in two passes over the file named in lbl405b: a checking pass that only builds the
    ''' listing and error lines, then an inserting pass that runs only when chk406 is ticked and the
    ''' user confirms. The file is read once; both passes take their fields from mWW.
    ''' </summary>
    Public Sub Gravacao_TabCIM_Coral_CI()

        ' ELLocal indexes LocalPro for message titles. Both exit paths, the missing-file return
        ' and the normal end, decrement it and clamp it at zero.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Importando Mov Contribuinte Individual"

        Dim arq As String = ""
        Dim arquivo As System.IO.FileInfo
        Dim count9 As Integer = 0
        Dim Count1 As Int16 = 0
        Dim Registros_Avisos As Int16 = 0
        Dim Registros_Erros As Int16 = 0
        Dim RegLeitura As Int16
        Dim wtrs As String = ""
        Dim wvl As String = ""
        Dim wvS As String = ""
        Dim CPF As String = ""
        Dim DataMovimento As String = ""
        Dim z9 As Int16 = 0
        Dim wvt As String = ""
        Dim RegistrosLidos As Integer = 0
        Dim Count3 As Int16 = 0
        Dim Count4 As Int16 = 0
        Dim Count5 As Int16 = 0
        Dim Count6 As Int16 = 0
        Dim contADD As Int16 = 0
        ' Messages are stored from index 1 because the counters are incremented before each store,
        ' so slot 0 stays empty.
        Dim avisos(9) As String
        Dim erro(9) As String
        Dim I As Integer = 0
        Dim wDatamov, wFilial, wGuia As String
        Dim CampoTexto As String = ""
        Dim Registros_Inclusoes As Int16 = 0
        Dim Flag_NaoImportar As Int16 = 0
        Dim Flag_OKNaoImportar As Int16 = 0

        arq = Frm400x.lbl405b.Text

        If System.IO.File.Exists(arq) = True Then
            ' Channel 38 is closed first because FileOpen fails if that file number is still open
            ' from an earlier run.
            FileClose(38)
            arquivo = My.Computer.FileSystem.GetFileInfo(arq)
        Else
            MSGBOX_ROTINA("0033", arq)
            ELLocal = ELLocal - 1
            If ELLocal < 0 Then
                ELLocal = 0
            End If
            Exit Sub
        End If

        Ordem_Servico()

        db_Flag = 1

        EvitaDUP_Aviso_em_Processamento(1, "ORLA - Importação do Movimento de Contribuintes Individuais")

        ' Random mode with a record length of 1 makes every FileGet return a single byte of the
        ' file.
        FileOpen(38, arq, OpenMode.Random, OpenAccess.Read, OpenShare.Shared, 1)
        RegLeitura = Len(Coral_CI_Imp)
        RegLeitura = 1
        ' With one-byte records, FileLen gives the byte count, and the loop below runs to
        ' RegistrosLidos + 1. For a 47-byte file that is 46, so positions 1 to 47 are read.
        RegistrosLidos = FileLen(arq) / RegLeitura - 1
        Cabec0 = 0
        Cabec1 = "Listagem da IMPORTAÇÃO MOVIMENTO de CONTRIBUINTE INDIVIDUAIS"
        Cabec2 = "Empresa   Mes/Ano   CPF-----------  CONTRIBUINTE -------------------------          VALOR   FILIAL"
        Cabec3 = "*"

        ' The verba matrix is loaded only when its first slot is blank, so repeated imports skip
        ' the reload.
        If RTrim(mVerbas(1)) = "" Then
            Preenche_Matriz_TabVERBA()
        End If

        Pbar1_Prepara(RegistrosLidos)

        ' wwsNew(100) accumulates the bytes of the current line until a carriage return ends it.
        wwsNew(100) = ""

        For count9 = 1 To RegistrosLidos + 1
            Pbar1_Rotina()
            Count3 = 0
            Count4 = 0
            FileGet(38, Coral_CI_Imp, count9)

            ' A carriage return (13) closes the line and stores it in mWW. A line feed (10) is
            ' dropped, so CRLF files still give one entry per line. Any other byte is appended.
            If Asc(Coral_CI_Imp.RegImporta) = 13 Then
                Count1 = Count1 + 1
                mWW(Count1) = wwsNew(100)
                wwsNew(100) = ""
            ElseIf Asc(Coral_CI_Imp.RegImporta) = 10 Then
            Else
                wwsNew(100) = wwsNew(100) + Coral_CI_Imp.RegImporta
            End If
        Next
        FileClose(38)

        ' A last line with no closing carriage return is kept only when it is longer than 20
        ' characters, so a short trailing fragment is discarded.
        If Len(wwsNew(100)) > 20 Then
            Count1 = Count1 + 1
            mWW(Count1) = wwsNew(100)
            wwsNew(100) = ""
        End If


        Pbar1_Prepara(Count1)
        wDatamov = "000140"
        Count3 = 0
        Count4 = 0
        For count9 = 1 To Count1
            Pbar1_Rotina()

            ' Fixed layout: columns 1-8 give wtrs, 9-22 the CPF or CNPJ, 23-32 the value and 41-46
            ' wDatamov. These are stored further down as datamov, cpf, valor and filial.
            wtrs = Mid(mWW(count9), 1, 8)
            CPF = Mid(mWW(count9), 9, 14)
            ' A 14-character field starting with "000" holds a left-padded 11-digit CPF, so only
            ' the last 11 characters are kept. For example, "00012345678901" becomes
            ' "12345678901".
            If Mid(CPF, 1, 3) = "000" Then
                CPF = Mid(CPF, 4, 11)
            End If

            wvl = Mid(mWW(count9), 23, 10)

            wDatamov = Mid(mWW(count9), 41, 6)

            ' FolhaUSU_DataI is read with the year in positions 1-4 and the month in 5-6, giving
            ' the Mes/Ano column of the listing.
            wvS = Mid(FolhaUSU_DataI, 5, 2)
            wvt = Mid(FolhaUSU_DataI, 1, 4)

            Count6 = 0

            ' Apostrophes are doubled to keep the SQL string literal intact. Contributors whose
            ' situacao is 'D' are not matched.
            SQLTEXTO = "SELECT * FROM tabci WHERE cpf = '" & Replace(CPF, "'", "''") & "' AND situacao <> 'D'"
            ACCESS_DATASET(SQLTEXTO, "tabci", "folhafix")
            ' An unmatched CPF becomes an error line. The line position count9 goes through
            ' ZeroAntes with width 4, and its result is shown in the message.
            If xtabci.Rows.Count = 0 Then
                ZeroAntes(count9, 4)
                wwsNew(12) = CampoZero
                OK = 0
                If OK = 0 Then
                    Count4 = Count4 + 1
                    ' When erro is full, ReDim Preserve grows it by one slot and keeps the earlier
                    ' messages.
                    If Count4 > UBound(erro) Then
                        ReDim Preserve erro(Count4)
                    End If
                    erro(Count4) = "Linha = " & wwsNew(12) & ": Contribuinte NÃO encontrado"
                End If
            Else
                xRow_CI = xtabci.Rows(0)
                Acesso_tabCI = xRow_CI("acesso")
                OK = 1
                ' These four acesso codes are left out of the checking listing. In the inserting
                ' pass, 36 prompts the user and the other three are refused with an alert.
                If Acesso_tabCI = 36 Or Acesso_tabCI = 505 Or Acesso_tabCI = 658 Or Acesso_tabCI = 788 Then
                    OK = 0
                End If
                If OK = 1 Then

                    DataMovimento = "0015"

                    Count5 = 0

                    ZeroAntes(xRow_CI("acesso"), 6)

                    ' An 11-character document is formatted as a CPF and a 14-character one as a
                    ' CNPJ. The result comes back in wwsNew(1) and is copied to wwsNew(11) before
                    ' PONTUA reuses wwsNew(1). For any other length, wwsNew(11) keeps its previous
                    ' value.
                    If Len(Trim(CPF)) = 11 Then
                        Pontua_CNPJ_CEI_CPF_PIS(CPF, "CPF")
                        wwsNew(11) = wwsNew(1)
                    End If

                    If Len(Trim(CPF)) = 14 Then
                        Pontua_CNPJ_CEI_CPF_PIS(CPF, "CNPJ")
                        wwsNew(11) = wwsNew(1)
                    End If

                    PONTUA(Val(wvl), 2)
                    wwsNew(12) = wwsNew(1)

                    Pontua_CNPJ_CEI_CPF_PIS("CNPJ", "TESTE")

                    Nova_Linha()
                    ' The listing line follows the Cabec2 columns. The name is cut to 30
                    ' characters and padded to 32, the value is right-aligned in 14 characters,
                    ' and wDatamov is shown as its first four characters, a dash and the last two.
                    mLinhas(ELmLinhas) = Mid(Empresa_Atual, 1, 4) & "      " & wvS & "/" & wvt & "   " & wwsNew(11) & "  " & CampoZero & "-" & RTrim(Mid(xRow_CI("nome"), 1, 30)) & Space(32 - Len(RTrim(Mid(xRow_CI("nome"), 1, 30)))) & Space(14 - Len(wwsNew(12))) & wwsNew(12) & "   " & Mid(wDatamov, 1, 4) & "-" & Mid(wDatamov, 5, 2)
                End If
            End If
        Next

        If Count3 > 0 Then
            Registros_Avisos = Registros_Avisos + 1
            For I = 1 To Count3
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(10) & "AVISOS: " & avisos(I)
            Next
        End If

        ' Registros_Erros acts as a flag: it becomes 1 whenever any error line exists, whatever
        ' the number of errors.
        If Count4 > 0 Then
            Registros_Erros = Registros_Erros + 1
            For I = 1 To Count4
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(10) & "ERRO: " & erro(I)
            Next
        End If


        If Registros_Avisos > 0 Then
            MsgBox("Localizamos " & Str(Registros_Avisos) & " AVISO(S) neste Arquivo.  Verifique a Listagem", MsgBoxStyle.Information, "Mensagem 10334: " & LocalPro(ELLocal))
        End If

        OK = 1

        If Registros_Erros > 0 Then
            OK = 0
            ' MsgBox returns 6 for Yes. Any other answer only opens the listing for printing, and
            ' nothing is written.
            Resposta = MsgBox("Localizamos " & Str(Registros_Erros) & " ERRO(S) neste Arquivo.  Verifique a Listagem", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "ALERTA 10334:  IMPORTAR ASSIM MESMO?")
            If Resposta <> 6 Then

                Preenche_FrmPrint(0, 0, "", "", "", "", "")
                FrmPRINTx.Text = "Lannelor - Importação do Movimento"
            Else
                OK = 1
            End If
        End If

        If OK = 1 Then
            ' When chk406 is unticked, the run only shows the listing. When it is ticked, a second
            ' confirmation defaults to No, so pressing Enter does not write.
            If Frm400x.chk406.Checked = True Then
                Resposta = MsgBox("Arquivo Importação CONTRIBUINTE INDIVIDUAIS SEM ERROS" & vbNewLine & vbNewLine & "Recomendamos CONFERIR a LISTAGEM antes." & vbNewLine & vbNewLine & "VOCÊ JÁ CONFERIU?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "AVISO 10332: ARQUIVO DE IMPORTAÇÃO SEM ERROS")
                If Resposta <> 6 Then

                    Preenche_FrmPrint(0, 0, "", "", "", "", "")

                    FrmPRINTx.Text = "Lannelor - " & LocalPro(ELLocal)

                Else
                    Pbar1_Prepara(Count1)
                    ' The inserting pass re-extracts every field from mWW because the checking
                    ' pass kept only listing text.
                    For count9 = 1 To Count1

                        Pbar1_Rotina()
                        Count3 = 0
                        Count4 = 0

                        wtrs = Mid(mWW(count9), 1, 8)

                        CPF = Mid(mWW(count9), 9, 14)
                        If Mid(CPF, 1, 3) = "000" Then
                            CPF = Mid(CPF, 4, 11)
                        End If

                        wvl = Mid(mWW(count9), 23, 10)
                        wDatamov = Mid(mWW(count9), 41, 6)

                        wvS = Mid(FolhaUSU_DataI, 5, 2)
                        wvt = Mid(FolhaUSU_DataI, 1, 4)

                        Count6 = 0

                        SQLTEXTO = "SELECT * FROM tabci WHERE cpf = '" & Replace(CPF, "'", "''") & "' AND situacao <> 'D'"
                        ACCESS_DATASET(SQLTEXTO, "tabci", "folhafix")
                        If xtabci.Rows.Count = 0 Then
                            Count4 = Count4 + 1
                            erro(Count4) = "Linha = " & wwsNew(12) & ": Contribuinte NÃO encontrado"
                        Else
                            xRow_CI = xtabci.Rows(0)
                            Acesso_tabCI = xRow_CI("acesso")

                            Preenche_Matriz_CIM("ATIVO", "NORMAL", xRow_CI("acesso"), "DATAMOV", "N")
                            Leitura_tabcim(0, xRow_CI("acesso"), FolhaUSU, "datamov")
                            CampoNumero = wvl

                            ww1(11) = 0 '  wfam
                            ww1(30) = 0 '   wfalta
                            If Acesso_tabCI = 939 Then
                                k = 1
                            End If
                            ' The file value is placed in FrmCImx.txtValor before
                            ' EvitaDUP_CI_INSS_IRRF_ISS runs. The ISS, pension, INSS and IRRF
                            ' amounts are then read back from FrmCImx text boxes, so this order
                            ' must hold.
                            FrmCImx.txtValor.Text = CampoNumero
                            If CPF = "11144477735" Then
                                k = 1
                            End If

                            k = count9
                            EvitaDUP_CI_INSS_IRRF_ISS()

                            OK = 1
                            If Acesso_tabCI = 36 Then
                                ' After the user answers No once for acesso 36, Flag_OKNaoImportar
                                ' makes every later line for it be skipped without asking again.
                                If Flag_OKNaoImportar = 1 Then
                                    Count6 = 0
                                    OK = 0
                                Else
                                    ZeroAntes(Acesso_tabCI, 6)
                                    Resposta = MsgBox("Contribuinte: " & CampoZero & "-" & Trim(xRow_CI("nome")), MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "DÚVIDA 12771:  Devo Importar?")
                                    If Resposta <> 6 Then
                                        OK = 0
                                        Flag_OKNaoImportar = 1
                                    End If
                                End If
                            End If

                            ' These three acesso codes are always refused, with an information
                            ' alert for each line.
                            If Acesso_tabCI = 505 Or Acesso_tabCI = 658 Or Acesso_tabCI = 788 Then
                                ZeroAntes(Acesso_tabCI, 6)
                                MsgBox("Contribuinte: " & CampoZero & "-" & Trim(xRow_CI("nome")), MsgBoxStyle.Information, "ALERTA 12818: Marcado para NÃO Importar")
                                OK = 0
                            End If


                            If OK = 1 Then

                                '  Valor do ISS
                                Texto_NumeroTotal(FrmCImx.txtISS.Text)
                                wwsNew(11) = CampoNumero
                                ' Blank or zero amounts are stored as "0" so each column receives
                                ' a numeric literal.
                                If Val(wwsNew(11)) = 0 Then
                                    wwsNew(11) = "0"
                                End If

                                '  Valor da PENSÃO
                                '  somente para pensionista do instituto de previdencia do amazonas
                                If xRow_CI("categoria") <> 15 Then
                                    ' Any category other than 15 stores zero pension, whatever
                                    ' txtPensao holds.
                                    wwsNew(12) = "0"
                                Else
                                    Texto_NumeroTotal(FrmCImx.txtPensao.Text)
                                    wwsNew(12) = CampoNumero
                                    If Val(wwsNew(12)) = 0 Then
                                        wwsNew(12) = "0"
                                    End If
                                End If

                                '  Valor do INSS
                                Texto_NumeroTotal(FrmCImx.txtINSS.Text)
                                wwsNew(13) = CampoNumero
                                If Val(wwsNew(13)) = 0 Then
                                    wwsNew(13) = "0"
                                End If

                                '  Valor do IRRF = no INSS campos separados
                                Texto_NumeroTotal(FrmCImx.txtIRRF.Text)
                                wwsNew(14) = CampoNumero
                                If Val(wwsNew(14)) = 0 Then
                                    wwsNew(14) = "0"
                                End If

                                w1s = "SERVIÇO PRESTADO"

                                ' Column mapping: wtrs goes into datamov, wDatamov into filial,
                                ' cnpj is always '0', and os takes nOS. Str puts a leading space
                                ' before positive numbers such as the acesso and folha.
                                SQLTEXTO = "INSERT INTO tabcim (situacao, empresa, registro, folha, datamov, valor, valoriss, valorpensao, valorinss, valorir, historico, usuario, cnpj, centrocusto, filial, cpf, os) VALUES "
                                SQLTEXTO = SQLTEXTO + "('A','" + Mid(Empresa_Atual, 1, 4) + "','" + Str(xRow_CI("acesso")) + "','" + Str(FolhaUSU) + "','" + Replace(wtrs, "'", "''") + "','" + Replace(wvl, "'", "''") + "','" + Replace(wwsNew(11), "'", "''") + "','" + Replace(wwsNew(12), "'", "''") + "','" + Replace(wwsNew(13), "'", "''") + "','" + Replace(wwsNew(14), "'", "''") + "','" + w1s + "','" + Str(AcessoFixo_TabUSU) + "','0','" + Replace(xRow_CI("centrocusto").ToString(), "'", "''") + "','" + Replace(wDatamov, "'", "''") + "','" + Replace(CPF, "'", "''") + "','" + Str(nOS) + "')"
                                ACCESS_DATASET(SQLTEXTO, "tabcim", "FOLHAnnn")

                                ' Events 1200 and 1210 are recorded for the contributor. Each one
                                ' uses the acesso through ZeroAntes, then
                                ' Preenche_eSocial_ID_Inicial, then Gravacao_TabeSocial with
                                ' wwsNew(1) and an "I=" plus HojeInvertido marker.
                                ZeroAntes(xRow_CI("acesso"), 6)
                                Preenche_eSocial_ID_Inicial("1200", CampoZero)
                                Gravacao_TabeSocial(wwsNew(1), "0", "1200", xRow_CI("acesso"), "0", "I=" & HojeInvertido, "C")

                                ZeroAntes(xRow_CI("acesso"), 6)
                                Preenche_eSocial_ID_Inicial("1210", CampoZero)
                                Gravacao_TabeSocial(wwsNew(1), "0", "1210", xRow_CI("acesso"), "0", "I=" & HojeInvertido, "C")

                                ' Only lines that reach the insert are counted. This total goes
                                ' into the log entry below.
                                Registros_Inclusoes = Registros_Inclusoes + 1

                            End If
                        End If
                    Next
                    ww1s = "Importação de Contribuintes Individuais:  Registros Incluidos: " & Str(Registros_Inclusoes)
                    Gravacao_LOG(wwTimer3x, 0, ww1s)

                    MSGBOX_ROTINA("0090", LocalPro(ELLocal))
                    Load_Frm200()
                End If
            Else
                Preenche_FrmPrint(0, 0, "", "", "", "", "")
                FrmPRINTx.Text = "Lannelor - ORLA - Importação Contribuintes Individuais"
            End If
        End If

        ' Once the file has been found, this cleanup runs on every path: the flag is reset, the
        ' database is closed, the processing notice is cleared and the file form is hidden.
        db_Flag = 0
        ACCESS_DATABASE_ABRIR_FECHAR("FECHAR")

        EvitaDUP_Aviso_em_Processamento(0, "")
        FrmFilex.Hide()

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then
            ELLocal = 0
        End If

    End Sub

    Public Sub Gravacao_TabCIM_Coral_CI2()

        MsgBox("ROTINA EM CONSTRUÇÃO", MsgBoxStyle.Critical, "ROTINA CONSTRUÇÃO")
        End

    End Sub

    ''' <summary>
    ''' Lists the employees in tabcad by registro descending and computes a basket value from the
    ''' previous month's absences. A tabmov row with verba 1036 is written only when chk406 is
    ''' ticked. Values are whole cents throughout.
    ''' </summary>
    Public Sub Gravacao_TabMOV_PE_CestaBasica()

        Dim TotalValor As Integer = 0
        Dim RegistrosTotais As Integer = 0
        Dim RegistrosCesta As Integer = 0

        Cabec0 = 0
        Cabec1 = "Listagem da Geração da Cesta Básica"
        Cabec2 = "Registro-NOME ---------" & Space(28) & "Faltas Mes      Valor"
        Cabec3 = Space(52) & "Anterior"

        Dim ValorCesta As Integer = 0

        SQLTEXTO = "SELECT * FROM tabcad order by registro DESC"
        Leitura_TABCAD()

        Pbar1_Prepara(xTabCAD.Rows.Count - 1)

        If xTabCAD.Rows.Count > 0 Then

            For z1 = 0 To xTabCAD.Rows.Count - 1
                Pbar1_Rotina()

                xRow_CAD = xTabCAD.Rows(z1)

                OK = 1
                ' A dismissed employee is skipped when the first six characters of datademissao,
                ' compared as a number, are not later than FolhaUSU.
                If xRow_CAD("situacao") = "D" And Val(Mid(xRow_CAD("datademissao"), 1, 6)) <= FolhaUSU Then
                    OK = 0
                End If

                If OK = 1 Then
                    ' Only employees with sindicatow equal to 2 receive the basket.
                    If xRow_CAD("sindicatow") <> 2 Then
                        OK = 0
                    End If
                End If

                '  Buscar as faltas da Folha ZERO do Mês ANTERIOR
                If OK = 1 Then
                    ' Faltas da FOLHA = 21
                    Leitura_TabREG(xRow_CAD("registro"), "21", "1", "", "", "", "", "", "", "", "", "", "")
                    ' Each type-21 tabREG row counts as one absence day when data1i falls between
                    ' day 01 and day 31 of the month in wRS(1). That value is read right after
                    ' EvitaDUP_FolhaAnterior_FolhaAtual runs.
                    QtdDiasFaltas = 0
                    If xTabREG.Rows.Count = 0 Then
                        QtdDiasFaltas = 0
                    Else
                        For z2 = 0 To xTabREG.Rows.Count - 1
                            xRow_REG = xTabREG.Rows(z2)

                            EvitaDUP_FolhaAnterior_FolhaAtual()
                            ' Resultado is reset before each EntreDatas call so that a DENTRO left
                            ' from the previous row is not counted again.
                            Resultado = "III"
                            EntreDatas(xRow_REG("data1i"), wRS(1) & "01", wRS(1) & "31")
                            If Resultado = "DENTRO" Then
                                QtdDiasFaltas = QtdDiasFaltas + 1
                            End If
                        Next
                    End If

                    '  R$ 132,14
                    ValorCesta = 13214

                    ' Int truncates the scaled value. One absence gives Int(13214 * 0.75) = 9910,
                    ' two give 6607, and three or more give 0.
                    If QtdDiasFaltas = 1 Then
                        ValorCesta = Int(ValorCesta * 0.75)
                    End If

                    If QtdDiasFaltas = 2 Then
                        ValorCesta = Int(ValorCesta * 0.5)
                    End If

                    If QtdDiasFaltas > 2 Then
                        ValorCesta = 0
                    End If

                    EvitaDUP_Linha_Matricula_Situacao_Nome("", "S")

                    wRS(1) = wwsNew(1)
                    PONTUA(ValorCesta, 2)

                    ' The absence count is right-aligned in 5 characters and the formatted value
                    ' in 15, under the Faltas and Valor headings.
                    mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(5 - Len(Str(QtdDiasFaltas))) & Str(QtdDiasFaltas) & Space(15 - Len(wwsNew(1))) & wwsNew(1)

                    ' Every listed employee is counted, but RegistrosCesta counts only those with
                    ' a nonzero basket. TotalValor sums cents and is formatted with PONTUA at the
                    ' end.
                    TotalValor = TotalValor + ValorCesta
                    RegistrosTotais = RegistrosTotais + 1
                    If ValorCesta > 0 Then
                        RegistrosCesta = RegistrosCesta + 1
                    End If

                    ' A row is written only when writing is enabled and the value is above zero.
                    ' It records the absence count as qtd, the value in cents, lote 1036 and
                    ' origem M.
                    If Frm400x.chk406.Checked = True Then
                        If ValorCesta > 0 Then
                            wws(1) = Str(Empresa_Codigo)
                            wws(2) = Str(xRow_CAD("registro"))
                            wws(3) = Str(FolhaUSU)
                            wws(4) = Str(1036)
                            wws(5) = "N"
                            wws(6) = "0"
                            wws(7) = Str(QtdDiasFaltas)
                            wws(8) = Str(ValorCesta)
                            wws(9) = "1036"
                            wws(10) = "M"
                            wws(11) = Str(AcessoFixo_TabUSU)
                            SQLTEXTO = "INSERT INTO tabmov (empresa, situacao, registro, folha, folhaseq,  verba, folhatipo, complemento, qtd, valor, lote, origem, usuario, os) VALUES ('" & wws(1) & "','A','" & wws(2) & "','" & wws(3) & "','1','" & wws(4) & "','" & wws(5) & "','" & wws(6) & "','" & wws(7) & "','" & wws(8) & "','" & wws(9) & "','" & wws(10) & "','" & wws(11) & "','" & Str(nOS) & "')"
                            Gravacao_BANCODADOS(SQLTEXTO, "tabmov", "FOLHAnnn")
                        End If
                    End If
                End If
            Next z1
        End If

        Nova_Linha()
        PONTUA(TotalValor, 2)

        mLinhas(ELmLinhas) = Space(52) & "TOTAL ...." & wwsNew(1) & "   Qtd Total =" & Str(RegistrosTotais) & "   Qtd com Cesta =" & Str(RegistrosCesta)

        FrmPRINTx.Text = "Lannelor - Gravação da Cesta Básica"
        If Frm400x.chk406.Checked = True Then
            FrmPRINTx.Text = FrmPRINTx.Text & " COM GRAVAÇÃO"
        End If

        ' Closes both database paths and clears the processing notice before the listing is opened
        ' for printing.
        db_Flag = 0
        EvitaDUP_Aviso_em_Processamento(2, "")
        ACCESS_DATABASE_ABRIR_FECHAR("FECHAR")
        BANCODADOS_FECHAR_2022("S", "S", "N")

        Preenche_FrmPrint(0, 0, "", "", "", "", "")

    End Sub


End Module
