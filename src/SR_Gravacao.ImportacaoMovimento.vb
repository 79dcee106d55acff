' Imports a fixed-width movement file, chosen in Frm400x, into tabmov for the current payroll
' folha. Setup loads the verba table, the folha's existing movements, the employee array mRegCAD
' and the field positions. Those positions are fixed for some clients and read from a tabreg row
' for the rest. A first pass over every record normalizes client-specific codes, checks company,
' month, year, employee and duplicates, and builds a listing in mLinhas with each line's errors
' under it. Only when no listed line had an error, chk406 is checked and the user confirms does a
' second pass reread the file and insert the rows, with unit 38 kept open across both passes and
' closed in the Finally block.
Partial Module SR_Gravacao

    Sub Gravacao_TabMOV_Importado()

        ' Pushes this routine's name onto the LocalPro stack; both exits pop it again and clamp
        ' ELLocal at zero.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_TabMOV_Importado"

        Dim fi As System.IO.FileInfo
        Dim Arquivo As String = ""
        Dim B As Short = 0
        Dim c As Short
        Dim Q1 As String = ""
        Dim Empresa As String = ""
        Dim Mes As String = ""
        Dim Registro As String = ""
        Dim u As String = ""
        Dim Verba As String = ""
        Dim D As String = ""
        Dim Valor As String = ""
        Dim WWi As Short = 0
        Dim Qtr As Short = 0
        Dim Gera As Short = 0
        Dim r2 As Short = 0
        Dim r3 As Short = 0
        Dim r4 As Short = 0
        Dim r5 As Short = 0
        Dim r6 As Short
        Dim r7 As Short
        Dim r8 As Short
        Dim r9 As Short
        Dim r10 As Short
        Dim r11 As Short
        Dim r12 As Short
        Dim r13 As Short
        Dim r16 As Short
        Dim r17 As Short
        Dim r14 As Short = 0
        ' MsgQt counts dismissal notices over the whole file and is never reset per line; the
        ' second pass reads it.
        Dim MsgQt As Short = 0
        Dim Msg_Erro(999) As String
        Dim Qt As Short = 0
        ' Msg_ErroX holds the current line's errors, filled from index 1; Qt is its count and is
        ' reset for each record.
        Dim Msg_ErroX(9) As String
        Dim t2 As Integer = 0
        Dim t1 As Integer = 0
        Dim NomeFunc As String = ""
        Dim Incluidos As Integer = 0

        Arquivo = Frm400x.lbl405b.Text
        If System.IO.File.Exists(Arquivo) = True Then
            ' Unit 38 is closed first so the FileOpen below can reuse it.
            FileClose(38)
            fi = My.Computer.FileSystem.GetFileInfo(Arquivo)
        Else
            ' With no file, a message is shown and the routine pops its name and returns without
            ' reading anything.
            MSGBOX_ROTINA("0033", Arquivo)
            ELLocal = ELLocal - 1
            If ELLocal < 0 Then ELLocal = 0
            Exit Sub
        End If

        ' Headings for the listing whose lines are added to mLinhas in the first pass.
        Cabec0 = 0
        Cabec1 = "Listagem da IMPORTAÇÃO para MOVIMENTO do MES"
        Cabec2 = "Empresa   Mes/Ano   Registro-NOME                 VERBA---------------------     Quantidade"
        Cabec3 = "*"

        ' The verba table is loaded when its first entry is blank; entries are indexed by verba
        ' number, with the name at 45-64 and the type letter at 65.
        If RTrim(mVerbas(1)) = "" Then Preenche_Matriz_TabVERBA()
        ' Must run before the first pass, which scans xTabMOV for movements already entered for
        ' this folha.
        Leitura_TABMOV(0, 0, 0, FolhaUSU, FolhaUSU, 0, FolhaUSU_Tipo, 0, "", -1, "acesso")
        ELCAD = 0
        ' ELCAD is reset so mRegCAD is refilled from index 1; each entry holds the registration in
        ' 1-6, the name in 7-26, admission in 47-54 and dismissal in 55-62.
        Preenche_Matriz_TABCAD_Selecionando("102154158")

        ' The tabreg row with op1 "031" and op2 "001" carries the layout; with no row the file is
        ' never opened and only FrmFilex is hidden.
        Leitura_TabREG("0", "031", "001", "", "", "", "", "", "", "", "", "", "acesso")

        If ELselVerbas = 0 Then Preenche_Matriz_TabVERBA()

        If xTabREG.Rows.Count > 0 Then
            xRow_REG = xTabREG.Rows(0)

            ' Posições do REGISTRO no arquivo de IMPORTAÇÃO
            c = Len(MovImp)

            ' Clients 999322 and 694 share one fixed layout. Each start has a length partner:
            ' r12/r13 company, r2/r3 and r4/r9 the fields checked against month and year, r5/r6
            ' registration, r7/r8 verba, r10/r11 value.
            If F10CliN = 999322 Or F10CliN = 694 Then

                r5 = 1 : r6 = 6 : r7 = 7 : r8 = 3 : r2 = 10 : r3 = 2 : r4 = 12 : r9 = 2 : r10 = 14 : r11 = 12 : r12 = 26 : r13 = 3 : c = 30

            ElseIf F10CliN = 430 Then

                r5 = 1 : r6 = 5 : r7 = 6 : r8 = 3 : r2 = 9 : r3 = 2 : r4 = 11 : r9 = 2 : r10 = 13 : r11 = 10 : r12 = 23 : r13 = 3 : c = 27

            ElseIf F10CliN = 801 Then

                ' Client 801 also has a date field at r16 of length r17 and uses 36-byte records
                ' read through MovImp801.
                r5 = 11 : r6 = 6 : r7 = 17 : r8 = 4 : r2 = 5 : r3 = 2 : r4 = 7 : r9 = 4 : r10 = 21 : r11 = 6 : r12 = 1 : r13 = 4 : r16 = 27 : r17 = 8 : c = 36

            Else
                ' Other clients read positions from text: campotxt16 holds start and end columns
                ' as two-digit pairs at 1-4, 6-9 and 11-14, and each length is end minus start
                ' plus one. E.g. "01" then "03" gives start 1, length 3; characters 5 and 10 are
                ' not read.
                With xRow_REG
                    ' Posições vindas do XML (campotxt16)
                    r12 = Val(Mid(.Item("campotxt16"), 1, 2))
                    r13 = Val(Mid(.Item("campotxt16"), 3, 2)) - Val(Mid(.Item("campotxt16"), 1, 2)) + 1
                    r2 = Val(Mid(.Item("campotxt16"), 6, 2))
                    r3 = Val(Mid(.Item("campotxt16"), 8, 2)) - Val(Mid(.Item("campotxt16"), 6, 2)) + 1
                    r4 = Val(Mid(.Item("campotxt16"), 11, 2))
                    r9 = Val(Mid(.Item("campotxt16"), 13, 2)) - Val(Mid(.Item("campotxt16"), 11, 2)) + 1
                    ' Posições vindas do XML (campotxt24)
                    r5 = Val(Mid(.Item("campotxt24"), 1, 2))
                    r6 = Val(Mid(.Item("campotxt24"), 3, 2)) - Val(Mid(.Item("campotxt24"), 1, 2)) + 1
                    ' campotxt24 uses the same scheme for registration, verba and value; c keeps
                    ' the size of MovImp in this branch.
                    r7 = Val(Mid(.Item("campotxt24"), 6, 2))
                    r8 = Val(Mid(.Item("campotxt24"), 8, 2)) - Val(Mid(.Item("campotxt24"), 6, 2)) + 1
                    r10 = Val(Mid(.Item("campotxt24"), 11, 2))
                    r11 = Val(Mid(.Item("campotxt24"), 13, 2)) - Val(Mid(.Item("campotxt24"), 11, 2)) + 1
                End With
            End If

            ' Random mode with record length c makes FileGet(38, record, n) read record n, counted
            ' from 1.
            FileOpen(38, Arquivo, OpenMode.Random, OpenAccess.Read, OpenShare.Shared, c)
            Try
            ' The record count is the file length divided by the record length, e.g. 3000 bytes
            ' with c = 30 gives 100 records.
            u = FileLen(Arquivo) / c
            Pbar1_Prepara(u)

            ' First pass: validates and lists the records; nothing is written to the database
            ' here.
            For r14 = 1 To u

                Pbar1_Rotina()

                Qt = 0
                ' Client 801 records are read through MovImp801, which also carries the date field
                ' D.
                If F10Cliente <> 801 Then
                    FileGet(38, MovImp, r14)
                    Q1 = Mid(MovImp.RegImporta, r12, r13)
                    Empresa = Mid(MovImp.RegImporta, r2, r3)
                    Mes = Mid(MovImp.RegImporta, r4, r9)
                    Registro = Mid(MovImp.RegImporta, r5, r6)
                    Verba = Mid(MovImp.RegImporta, r7, r8)
                    Valor = Mid(MovImp.RegImporta, r10, r11)
                Else
                    FileGet(38, MovImp801, r14)
                    Q1 = Mid(MovImp801.RegImporta801, r12, r13)
                    Empresa = Mid(MovImp801.RegImporta801, r2, r3)
                    Mes = Mid(MovImp801.RegImporta801, r4, r9)
                    Registro = Mid(MovImp801.RegImporta801, r5, r6)
                    Verba = Mid(MovImp801.RegImporta801, r7, r8)
                    Valor = Mid(MovImp801.RegImporta801, r10, r11)
                    D = Mid(MovImp801.RegImporta801, r16, r17) ' Data da Demissão 
                End If

                ' For client 694, company and verba gain a leading zero and the year field gets
                ' "20" in front, e.g. "24" becomes "2024". Five verba codes are then mapped to
                ' local codes.
                If F10CliN = 694 Then
                    Q1 = "0" & Q1
                    Verba = "0" & Verba
                    Mes = "20" & Mes
                    If Val(Verba) = 181 Then Verba = "1001"
                    If Val(Verba) = 183 Then Verba = "1003"
                    If Val(Verba) = 74 Then Verba = "0074"
                    If Val(Verba) = 305 Then Verba = "1014"
                    If Val(Verba) = 21 Then Verba = "0021"
                End If

                ' Client 430 maps its verba codes through this table, and k is 1 when any rule
                ' matched. The Ifs run in sequence on the updated value, so a result must not
                ' equal a later source code; e.g. 12 becomes "0030" and no later rule tests 30.
                If F10CliN = 430 Then
                    Q1 = "0" & Q1
                    Verba = "0" & Verba
                    Mes = "20" & Mes
                    k = 0
                    If Val(Verba) = 115 Then
                        Verba = "0131"
                        k = 1
                    End If
                    If Val(Verba) = 333 Then
                        Verba = "1039"
                        k = 1
                    End If
                    If Val(Verba) = 300 Then
                        Verba = "1006"
                        k = 1
                    End If
                    If Val(Verba) = 88 Then
                        Verba = "1211"
                        k = 1
                    End If
                    If Val(Verba) = 12 Then
                        Verba = "0030"
                        k = 1
                    End If
                    If Val(Verba) = 2 Then
                        Verba = "0002"
                        k = 1
                    End If
                    If Val(Verba) = 73 Then
                        Verba = "0002"
                        k = 1
                    End If
                    If Val(Verba) = 396 Then
                        Verba = "1102"
                        k = 1
                    End If
                    If Val(Verba) = 161 Then
                        Verba = "161"
                        k = 1
                    End If
                    If Val(Verba) = 377 Then
                        Verba = "1083"
                        k = 1
                    End If

                    If Val(Verba) = 409 Then
                        Verba = "1115"
                        k = 1
                    End If

                    ' An unmatched verba only raises a message here; Gera is cleared below, so the
                    ' line is neither listed nor counted as an error.
                    If k = 0 Then
                        MsgBox("ERRO - Verba " & Verba & " CONVERSÃO NÃO ENCONTRADA" & vbNewLine &
                               "Funcionario: " & Registro, vbCritical, "Lannelor - Especial Cliente Exemplo")
                    End If
                End If

                ' ------------------------------------------------------------------------------------
                ' Verifica se deve ou nao gerar valores nulos - ZEROS
                ' ------------------------------------------------------------------------------------
                Texto_NumeroTotal(Valor)
                ' Texto_NumeroTotal leaves the numeric form of the value in CampoNumero.
                Valor = CampoNumero

                ' Gera = 0 drops the line from the listing and from error counting: verbas 100,
                ' 101 and 132 for client 813, verba 1 for client 689, and unmapped verbas for
                ' client 430. Verba is compared as a number here.
                Gera = 1
                If F10CliN = 813 Then
                    If Verba = 100 Or Verba = 101 Or Verba = 132 Then Gera = 0
                End If

                If F10CliN = 689 Then
                    If Verba = 1 Then Gera = 0
                End If

                If F10CliN = 430 Then
                    If k = 0 Then Gera = 0 ' So grava as verbas que existe no arquivo
                End If

                If Gera = 1 Then

                    If F10CliN = 813 Then
                        ' For client 813, verbas whose type letter at position 65 is "H" have
                        ' their value converted by Hora_Decimal_para_Hora and read back from
                        ' wwsNew(1).
                        If Mid(mVerbas(Val(Verba)), 65, 1) = "H" Then
                            Hora_Decimal_para_Hora(Valor)
                            Valor = wwsNew(1)
                        End If
                    End If

                    ' The record number formatted by ZeroAntes is kept in wwsNew(12) and prefixes
                    ' every message for this line.
                    ZeroAntes(r14, 4)
                    wwsNew(12) = CampoZero

                    ' The company check is skipped for clients 999322, 430 and 694; Val makes "01"
                    ' equal company code 1.
                    If F10CliN <> 999322 And F10CliN <> 430 And F10CliN <> 694 Then
                        If Val(Q1) <> Val(Empresa_Codigo) Then
                            Qt = Qt + 1
                            Msg_ErroX(Qt) = "Linha = " & wwsNew(12) & ": EMPRESA DO MOV IMPORTADO DIFERENTE DA ATUAL"
                        End If
                    End If

                    ' Lannelor ---------------------------------------------------------------------------------------------------
                    If Val(Empresa) <> Val(Mid(FolhaUSU_DataI, 5, 2)) Then
                        ' The field read at r2 is compared with the month digits at positions 5-6
                        ' of FolhaUSU_DataI.
                        Qt = Qt + 1
                        Msg_ErroX(Qt) = "Linha = " & wwsNew(12) & ": MES DO MOV IMPORTADO DIFERENTE DESTA FOLHA"
                    End If
                    ' -----------------------------------------------------------------------------------------------------------

                    If Val(Mes) <> Val(Mid(FolhaUSU_DataI, 1, 4)) Then
                        ' The field read at r4 is compared with positions 1-4, the year; for
                        ' clients 694 and 430 the "20" prefix lets a two-digit year match.
                        Qt = Qt + 1
                        Msg_ErroX(Qt) = "Linha = " & wwsNew(12) & ": ANO DO MOV IMPORTADO DIFERENTE DESTA FOLHA"
                    End If

                    WWi = 0
                    ' Employee checks run only when company, month and year all passed; WWi ends
                    ' as 1 when the employee was found.
                    If Qt = 0 Then

                        WWi = 0

                        ' For client 430, company 4 takes only registrations below 90000 and
                        ' company 8 only those from 90000. Other lines get WWi = 9 and skip the
                        ' employee checks.
                        If F10Cliente = 430 Then
                            If Val(Empresa_Atual) = 4 And Val(Registro) >= 90000 Then WWi = 9
                            If Val(Empresa_Atual) = 8 And Val(Registro) < 90000 Then WWi = 9
                        End If

                        If WWi <> 9 Then
                            ' Linear search on the first six characters of each mRegCAD entry;
                            ' Exit For leaves t2 on the match, which the date, duplicate and
                            ' listing steps read.
                            For t2 = 1 To ELCAD
                                If Val(Registro) = Val(Mid(mRegCAD(t2), 1, 6)) Then
                                    WWi = 1
                                    Exit For
                                End If
                            Next
                            If WWi = 0 Then
                                Qt = Qt + 1
                                Msg_ErroX(Qt) = "Linha = " & wwsNew(12) & ": MATRICULA DO FUNCIONÁRIO NÃO EXISTE"
                            End If

                        End If

                        ' 9 is turned back into 0 so none of the WWi = 1 steps run for those
                        ' lines.
                        If WWi = 9 Then WWi = 0

                        If WWi = 1 Then

                            ' Neste WWi=1, temos t2 com o registro do CAD do Funcionario

                            If Val(Mid(mRegCAD(t2), 55, 8)) > 0 Then ' DEMITIDO
                                ' Dates are compared as 8-character text, so both sides need the
                                ' same fixed-width digit order. A dismissal on or before the folha
                                ' end adds only a notice, not a line error.
                                If Mid(mRegCAD(t2), 55, 8) <= FolhaUSU_DataF Then ' Demitido antes desta Folha
                                    ' Because MsgQt is never reset, one dismissed employee
                                    ' anywhere in the file makes the second pass look up the
                                    ' situation of every written line.
                                    MsgQt = MsgQt + 1
                                    '23.02.2024 - TIRAR  DO MSG
                                    '16.02.2024 - MENSAGEM APENAS INFORMATIVA
                                    BarraData(Mid(mRegCAD(t2), 55, 8), "I")
                                    Msg_Erro(MsgQt) = "Linha = " & wwsNew(12) & ": FUNCIONÁRIO DEMITIDO EM " & wd & " - NÃO SERÁ GRAVADO"
                                End If
                            End If

                            If Val(Mid(mRegCAD(t2), 47, 8)) > 0 Then ' ADMITIDO
                                ' Admission after the folha end is a line error, so it blocks the
                                ' import.
                                If Mid(mRegCAD(t2), 47, 8) > FolhaUSU_DataF Then ' Admissao APÓS esta Folha
                                    Qt = Qt + 1
                                    BarraData(Mid(mRegCAD(t2), 47, 8), "I")
                                    Msg_ErroX(Qt) = "Linha = " & wwsNew(12) & ": FUNCIONÁRIO ADMITIDO EM " & wd & " - Após esta Folha - NÃO SERÁ GRAVADO"
                                End If
                            End If

                            ' A movement is a duplicate when xTabMOV has the same registration,
                            ' verba and folha sequence with an origem other than "C"; rows with
                            ' origem "C" never block.
                            For t1 = 0 To xTabMOV.Rows.Count - 1
                                xRow_MOV = xTabMOV.Rows(t1)
                                If xRow_MOV("registro") = Val(Mid(mRegCAD(t2), 1, 6)) And xRow_MOV("verba") = Verba And xRow_MOV("folhaseq") = FolhaUSU_SEQ And xRow_MOV("origem") <> "C" Then  ' 11.01.2024
                                    Qt = Qt + 1
                                    ZeroAntes(Val(Mid(mRegCAD(t2), 1, 6)), 6)
                                    Msg_ErroX(Qt) = "Linha = " & wwsNew(12) & ": VERBA JÁ DIGITADA VIA MOVIMENTO - Funcionário: " & CampoZero & " - Verba: " & Str(xRow_MOV("verba"))
                                    Exit For
                                End If
                            Next

                        End If

                    End If


                    ' x repeats the client 430 company split so those lines are left out of the
                    ' listing altogether.
                    x = 0

                    If F10Cliente = 430 Then
                        If Val(Empresa_Atual) = 4 And Val(Registro) >= 90000 Then x = 9
                        If Val(Empresa_Atual) = 8 And Val(Registro) < 90000 Then x = 9
                    End If

                    wd = ""
                    If F10CliN = 801 Then
                        wd = D
                    End If

                    If x = 0 Then
                        Pontua_Hora(Val(Valor))

                        If Val(Verba) <= 0 Then
                            ' A verba of zero or less, including a blank or non-numeric field,
                            ' gets a placeholder name instead of indexing mVerbas with that value.
                            wwsNew(13) = "??????????"
                        Else
                            wwsNew(13) = Mid(mVerbas(Val(Verba)), 45, 20)
                        End If
                        '19.02.2024
                        wd = ""
                        If F10CliN = 801 Then
                            If Val(D) <> 0 Then BarraData(D, "N")
                        End If

                        Nova_Linha()
                        NomeFunc = ""
                        If WWi = 1 Then NomeFunc = RTrim(Mid(mRegCAD(t2), 7, 20))
                        ' Columns: company, the two period fields, registration and name padded to
                        ' 23, verba and its name padded to 23, wwsNew(1) right-aligned in 10, then
                        ' wd. The name stays empty unless the employee was found.
                        mLinhas(ELmLinhas) = Q1 & "      " & Empresa & "/" & Mes & "   " & Registro & "-" & NomeFunc & Space(23 - Len(NomeFunc)) & Verba & "-" & RTrim(wwsNew(13)) & Space(23 - Len(RTrim(wwsNew(13)))) & Space(10 - Len(wwsNew(1))) & wwsNew(1) & "  " & wd
                        ' B counts listed lines with at least one error, not the errors
                        ' themselves; any such line blocks the import.
                        If Qt > 0 Then
                            B = B + 1
                            For t2 = 1 To Qt
                                Nova_Linha()
                                mLinhas(ELmLinhas) = Space(10) & "ERRO: " & Msg_ErroX(t2)
                            Next
                        End If

                    End If
                End If

            Next

            ' Writing needs B = 0, chk406 checked and a Yes answer; No is the default button, so
            ' pressing Enter only shows the listing.
            If B = 0 Then
                If Frm400x.chk406.Checked = True Then
                    Resposta = MsgBox("Arquivo de Importação para o Movimento SEM ERROS" & vbLf & vbLf &
                                 "Recomendamos CONFERIR a LISTAGEM antes.  VOCÊ JÁ CONFERIU?",
                                 vbQuestion + vbYesNo + vbDefaultButton2, "Mensagem 10332: ARQUIVO DE IMPORTAÇÃO SEM ERROS")
                    If Resposta <> vbYes Then
                        Preenche_FrmPrint(0, 0, "", "", "", "", "")
                        FrmPRINTx.Text = "Lannelor - Importação do Movimento"
                    Else

                        Pbar1_Prepara(u)

                        ' Second pass: each record is reread and the client normalizations are
                        ' repeated, because field values from the first pass are not kept.
                        For r14 = 1 To u

                            Pbar1_Rotina()

                            If F10CliN <> 801 Then
                                FileGet(38, MovImp, r14)
                                Q1 = Mid(MovImp.RegImporta, r12, r13)
                                Empresa = Mid(MovImp.RegImporta, r2, r3)
                                Mes = Mid(MovImp.RegImporta, r4, r9)
                                Registro = Mid(MovImp.RegImporta, r5, r6)
                                Verba = Mid(MovImp.RegImporta, r7, r8)
                                Valor = Mid(MovImp.RegImporta, r10, r11)
                            Else
                                FileGet(38, MovImp801, r14)
                                Q1 = Mid(MovImp801.RegImporta801, r12, r13)
                                Empresa = Mid(MovImp801.RegImporta801, r2, r3)
                                Mes = Mid(MovImp801.RegImporta801, r4, r9)
                                Registro = Mid(MovImp801.RegImporta801, r5, r6)
                                Verba = Mid(MovImp801.RegImporta801, r7, r8)
                                Valor = Mid(MovImp801.RegImporta801, r10, r11)
                                D = Mid(MovImp801.RegImporta801, r16, r17) ' Data da Demissão 
                            End If

                            If F10CliN = 694 Then
                                Q1 = "0" & Q1
                                Mes = "20" & Mes
                                If Val(Verba) = 181 Then Verba = "1001"
                                If Val(Verba) = 183 Then Verba = "1003"
                                If Val(Verba) = 74 Then Verba = "0074"
                                If Val(Verba) = 305 Then Verba = "1014"
                                If Val(Verba) = 21 Then Verba = "0021"
                            End If

                            ' OK = 1 means the record is written; the rules below can clear it.
                            OK = 1


                            ' These are the verbas that the first pass's Gera rule drops for
                            ' client 813, compared here with Val.
                            If F10CliN = 813 Then
                                If Val(Verba) = 100 Then OK = 0
                                If Val(Verba) = 101 Then OK = 0
                                If Val(Verba) = 132 Then OK = 0
                            End If

                            If F10CliN = 430 Then

                                Q1 = "0" & Q1
                                Verba = "0" & Verba
                                Mes = "20" & Mes
                                k = 0

                                If Val(Verba) = 115 Then
                                    Verba = "0131"
                                    k = 1
                                End If
                                If Val(Verba) = 333 Then
                                    Verba = "1039"
                                    k = 1
                                End If
                                If Val(Verba) = 300 Then
                                    Verba = "1006"
                                    k = 1
                                End If
                                If Val(Verba) = 88 Then
                                    Verba = "1211"
                                    k = 1
                                End If
                                If Val(Verba) = 12 Then
                                    Verba = "0030"
                                    k = 1
                                End If
                                If Val(Verba) = 2 Then
                                    Verba = "0002"
                                    k = 1
                                End If
                                If Val(Verba) = 73 Then
                                    Verba = "0002"
                                    k = 1
                                End If
                                If Val(Verba) = 396 Then
                                    Verba = "1102"
                                    k = 1
                                End If
                                If Val(Verba) = 161 Then
                                    Verba = "161"
                                    k = 1
                                End If
                                If Val(Verba) = 409 Then
                                    Verba = "1115"
                                    k = 1
                                End If
                                If Val(Verba) = 377 Then
                                    Verba = "1083"
                                    k = 1
                                End If

                                If k = 0 Then
                                    MsgBox("ERRO - Verba " & Verba & " CONVERSÃO NÃO ENCONTRADA",
                                           vbCritical, "Lannelor - Especial Cliente Exemplo")
                                End If
                            End If


                            If F10CliN = 430 Then
                                If k = 0 Then
                                    OK = 0
                                End If
                            End If


                            ' Runs only when the first pass noted a dismissal. The employee is
                            ' read again and skipped when situacao is "D" and the first six
                            ' characters of datademissao are not later than those of
                            ' FolhaUSU_DataF; e.g. "202402" against "202402" skips.
                            If MsgQt > 0 And OK = 1 Then ' 20.04.2023
                                Leitura_TABCAD_1REG(Registro)
                                If xTabCAD.Rows.Count > 0 Then
                                    xRow_CAD = xTabCAD.Rows(0)
                                    If xRow_CAD("situacao") = "D" And Mid(xRow_CAD("datademissao"), 1, 6) <= Mid(FolhaUSU_DataF, 1, 6) Then
                                        OK = 0
                                    End If
                                End If
                            End If

                            ' The client 430 company split is applied again so those registrations
                            ' are never written.
                            If F10Cliente = 430 Then
                                If Val(Empresa_Atual) = 4 And Val(Registro) >= 90000 Then OK = 0
                                If Val(Empresa_Atual) = 8 And Val(Registro) < 90000 Then OK = 0
                            End If

                            If OK = 1 Then
                                ' For client 801, verba 132 becomes a tabreg row built from D
                                ' instead of a tabmov movement, and it is not counted in
                                ' Incluidos.
                                If F10CliN = 801 And Verba = 132 Then
                                    wTabReg_OP1 = "21"
                                    wTabReg_OP2 = "1" ' SITUACAO
                                    wTabReg_Ref1 = Val(Frm400x.lbl407b.Text)
                                    wTabReg_Ref2 = 0
                                    wTabReg_Ref3 = 0
                                    ' The time comes from characters 12-13 and 15-16 of the
                                    ' current date-time converted to text.
                                    wTabReg_Hora = RTrim(Mid(Date.Now, 12, 2) & Mid(Date.Now, 15, 2))

                                    Leitura_TABCAD_1REG(Registro)

                                    wTabReg_Registro = xRow_CAD("registro")
                                    Texto_Numero(D)
                                    ' The digits of D in CampoNumero are read as day, month, year
                                    ' and reordered, e.g. "15022024" becomes "20240215".
                                    wTabReg_data1i = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
                                    DataEs = wTabReg_data1i
                                    wTabReg_data2i = "0"
                                    wTabReg_data1f = "0"
                                    wTabReg_data2f = "0"
                                    wTabReg_campotxt16 = "IMP_PONTO"
                                    wTabReg_campotxt24 = ""
                                    wTabReg_Motivo = 0
                                    wTabReg_OS = nOS
                                    wTabReg_Comentario = ""
                                    wTabReg_esocial_lote = "0"
                                    wTabReg_esocial_recibo = "0"

                                    ' Values are concatenated into quoted literals in column
                                    ' order; Str gives non-negative numbers a leading space, which
                                    ' ends up inside those literals.
                                    SQLTEXTO = "INSERT INTO tabreg (datagravacao, horagravacao, usuario, registro, folha, op1, op2, data1i, data1f, data2i, data2f, ref1, ref2, ref3, campotxt16, campotxt24, Motivo, OS, empresa, esocial_lote, esocial_recibo) VALUES "
                                    SQLTEXTO = SQLTEXTO & "('" & HojeInvertido & "','" & wTabReg_Hora & "','" & Str(AcessoFixo_TabUSU) & "','" & Str(wTabReg_Registro) & "','" & Mid(FolhaUSU_DataI, 1, 6) & "','" & Str(wTabReg_OP1) & "','" & Str(wTabReg_OP2) & "','" &
                                        wTabReg_data1i & "','" & wTabReg_data1f & "','" & wTabReg_data2i & "','" & wTabReg_data2f & "','" & Str(wTabReg_Ref1) & "','" & Str(wTabReg_Ref2) & "','" & Str(wTabReg_Ref3) & "','" & wTabReg_campotxt16 & "','" & wTabReg_campotxt24 & "','" & Str(wTabReg_Motivo) & "','" & Str(wTabReg_OS) & "','" & Empresa_Codigo & "','" & wTabReg_esocial_lote & "','" & wTabReg_esocial_recibo & "')"
                                    ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")
                                Else
                                    Texto_NumeroTotal(Valor) ' Formata Numero
                                    Valor = CampoNumero

                                    wws(1) = Str(Empresa_Codigo)
                                    wws(2) = Registro
                                    wws(3) = Str(FolhaUSU)
                                    wws(4) = Verba
                                    wws(5) = FolhaUSU_Tipo
                                    ZeroAntes(FolhaUSU_SEQ, 2)
                                    wws(55) = CampoZero
                                    wws(6) = "0"

                                    ' Atencao --  LANNELOR -- No movimento sempre nasce com H (HORA)
                                    ' Quando a verba for definida como F10=V Provento (vencimento)
                                    ' Isto foi feito em 18/09/2023 (29 anos depois !!!!)
                                    If ELselVerbas = 0 Then Preenche_Matriz_TabVERBA()
                                    ' The type letter at position 65 of the verba entry picks the
                                    ' column: "V" puts the value in valor (wws(8)) with qtd "0",
                                    ' and any other letter puts it in qtd (wws(7)).
                                    If Mid(mVerbas(Val(Verba)), 65, 1) = "V" Then
                                        wws(8) = Valor   ' Provento
                                        wws(7) = "0"
                                    Else
                                        wws(7) = Valor   ' Desconto
                                        wws(8) = "0" ' Provento
                                    End If

                                    wws(9) = "33001"
                                    If p1 = 2019 Then wws(9) = "33002"

                                    ' OS
                                    wws(9) = Mid(Frm400x.lbl407b.Text, 1, 5)

                                    wws(10) = "M"
                                    wws(11) = Str(AcessoFixo_TabUSU)
                                    ' Only the registration and verba have their quotes doubled;
                                    ' the other values are inserted as built.
                                    SQLTEXTO = "INSERT INTO tabmov (empresa, situacao, registro, folha, verba, folhatipo, folhaseq, complemento, qtd, valor, lote, origem, usuario) VALUES ('" &
                                        wws(1) & "','A','" & Replace(wws(2), "'", "''") & "','" & wws(3) & "','" & Replace(wws(4), "'", "''") & "','" & wws(5) & "','" & wws(55) & "','" &
                                        wws(6) & "','" & wws(7) & "','" & wws(8) & "','" & wws(9) & "','" & wws(10) & "','" & wws(11) & "')"

                                    Gravacao_BANCODADOS(SQLTEXTO, "tabmov", "FOLHAnnn")

                                    ' Counts tabmov inserts only; tabreg rows and skipped records
                                    ' are not included.
                                    Incluidos = Incluidos + 1
                                End If
                            End If
                        Next

                        ww1s = "Importação de MOVIMENTO:  Registros Incluidos: " & Str(Incluidos)
                        Gravacao_LOG(wwTimer3x, 0, ww1s)

                        MSGBOX_ROTINA("0090", "Importação do Movimento do Ponto")

                        Load_Frm200()
                    End If
                Else
                    Preenche_FrmPrint(0, 0, "", "", "", "", "")
                    FrmPRINTx.Text = "Lannelor - Importação do Movimento"
                End If
            Else
                ' With errors nothing is written; the count is of lines with errors, and the
                ' listing is then shown.
                MsgBox("Localizamos " & Str(B) & " ERRO(S) neste Arquivo.  Verifique a Listagem", vbInformation, "Mensagem 10334:  IMPORTANDO ARQUIVO PARA O MOVIMENTO")
                Preenche_FrmPrint(0, 0, "", "", "", "", "")
                FrmPRINTx.Text = "Lannelor - Importação do Movimento"
            End If
            Finally
                ' Finally closes unit 38 whether the passes finish or throw.
                FileClose(38)
            End Try
        End If
        FrmFilex.Hide()

        ' Pops this routine from the LocalPro stack, keeping the index from going below zero.
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

End Module
