' Imports fixed-column text exports into the payroll tables tabcad, tabdep, tabcc, tabfuncao,
' tabtab, tabreg and tabmov, mostly with one public routine per input layout. Most routines follow
' one pattern: show the byte count and end the program unless the operator answers Yes, open the
' file on channel 30 in Random mode, fetch one record per loop step, and build a line in a buffer
' until a line feed arrives, then cut fields out of it with Mid at fixed columns. The employee is
' usually checked through Leitura_TABCAD_1REG and xTabCAD, and the result is written either as SQL
' text passed to Gravacao_BANCODADOS or as wTabReg_ globals followed by the argument-less
' Gravacao_TabREG. Fields pass between steps in shared globals such as wwsNew, wws, SQLTEXTO,
' CampoNumero and CampoZero, so each helper's output must be read before the next helper call
' reuses the slot. Most routines finish with End, which stops the whole application rather than
' returning to a menu.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Module SR_Importacao
    ''' <summary>
    ''' Creates tabcad rows for registration numbers not yet present: each line gives the number in
    ''' columns 1–6 and the name in columns 8–42, and Rotina_Importacao_TABCAD_INCLUSAO builds the
    ''' insert from wwsNew(71) and wwsNew(72), so those two slots must be filled before that call.
    ''' Numbers already in tabcad are skipped.
    ''' </summary>
    Public Sub Rotina_Importacao_Inicial_REG_NOME()
        Dim wNomeArquivo As String
        Dim j As Short = 0
        ' Channel 30 is used by every file import in this module; closing it first avoids the
        ' error FileOpen raises when that number is still open from an earlier routine.
        FileClose(30)
        wNomeArquivo = "\000801\000801_0001_IMP_Layout01.TXT"
        ' Random mode with the record length of rImporta: FileGet below fetches the record whose
        ' number is the loop index, and each fetched RegImporta is one more piece of the current
        ' line. A path that starts with a backslash is resolved from the root of the current
        ' drive.
        FileOpen(30, wNomeArquivo, OpenMode.Random, OpenAccess.Read, OpenShare.Shared, Len(rImporta))
        '
        k = FileLen(wNomeArquivo)
        ' The size is shown before anything is written. Any answer other than Yes runs End, which
        ' stops the whole program, not just this routine.
        Resposta = MsgBox("Tamanho do Arquivo = " & Str(k), MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Atenção - Confirme o Tamanho do Arquivo em bytes")
        If Not Resposta = vbYes Then
            End
        End If
        '
        Call pbar1_Prepara(k)
        ' w1s is the line buffer in this routine and is shared with other code, so it is cleared
        ' before the loop; otherwise the first line would start with whatever text it last held.
        w1s = ""
        ' Record numbers run from 1 up to the file length in bytes that FileLen returned, with one
        ' FileGet per step, and the progress bar advances once per record.
        For z = 1 To k
            Call pbar1_Rotina()

            FileGet(30, rImporta, z)

            ' A line feed closes the current line: its fields are cut out and processed, then the
            ' buffer is cleared. A final line with no trailing line feed is never processed,
            ' because only a line feed triggers this branch.
            If rImporta.RegImporta = vbLf Then
                ' Mid past the end of a short line returns a shorter or empty string, and Val of
                ' empty text is 0, so a blank line looks up registration 0.
                wwsNew(71) = Mid(w1s, 1, 6)                         '   REGISTRO
                wwsNew(72) = Mid(w1s, 8, 35)                         '   NOME

                ' The lookup fills the shared xTabCAD table; zero rows means the registration is
                ' not in tabcad yet.
                Call Leitura_TABCAD_1REG(Val(wwsNew(71)))

                ' Only missing registrations are inserted, so rows already in tabcad are not
                ' touched by this import.
                If xTabCAD.Rows.Count = 0 Then Rotina_Importacao_TABCAD_INCLUSAO()

                w1s = ""
            Else
                ' Any record other than a line feed is appended, so a carriage return before the
                ' line feed becomes the last character of the buffered line.
                w1s = w1s & rImporta.RegImporta
            End If
        Next
        End
    End Sub
    '
    '
    Public Sub Rotina_Importacao_CONSIGNADO()
        ' Reads each line's registration (columns 2–7), two three-digit fields at columns 112 and
        ' 116 and a value at column 125, works out a month and year from the difference of the two
        ' fields, converts the value through Texto_Numero, and shows both fields in a message box
        ' for every data line. No SQL is written by this routine.
        Dim wAno, wMes As Short
        Dim wSalva_Last_Matricula As Short
        Dim ELMat(999) As Integer
        Dim ELV(999) As String
        Dim ELR As Short
        Dim wnomearquivo As String
        '
        Dim LastMatricula As String = ""
        Call Leitura_TabFuncao(0)
        '
        FileClose(30)
        wnomearquivo = "C:\EVLEDEX\EVLEDEX03-CONSIGNADO.TXT"   '       PRODUCAO

        k = FileLen(wnomearquivo)
        Resposta = MsgBox("Tamanho do Arquivo = " & Str(k), MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Atenção - Confirme o Tamanho do Arquivo em bytes")
        FileOpen(30, wnomearquivo, OpenMode.Random, OpenAccess.Read, OpenShare.Shared, Len(rImporta))
        If Not Resposta = vbYes Then
            End
        End If
        Call pbar1_Prepara(k)
        EL = 0
        For z = 1 To k
            Call pbar1_Rotina()

            FileGet(30, rImporta, z)

            If rImporta.RegImporta = vbLf Then
                ' The whole line is in LastMatricula; a positive Val of columns 2–7 marks a data
                ' line, so header and blank lines skip the block below.
                wwsNew(70) = Mid(LastMatricula, 2, 6)
                OK = 0
                If Val(wwsNew(70)) > 0 Then
                    OK = 1
                    wwsNew(71) = Mid(LastMatricula, 112, 3)
                    wwsNew(72) = Mid(LastMatricula, 116, 3)
                    wwsNew(73) = Mid(LastMatricula, 125, 10)
                    ' Difference of the two three-digit fields, e.g. "005" and "017" give 12.
                    wSalva_Last_Matricula = Val(wwsNew(72)) - Val(wwsNew(71))
                    ' Year and month are recomputed only when the difference is zero or negative.
                    ' Int rounds down, so a difference of -5 gives Int(-5/12) = -1, a nonzero
                    ' year, and then wMes = -1 Mod 12 = -1; a difference of 0 gives year 0 and
                    ' month 0.
                    If Not wSalva_Last_Matricula > 0 Then
                        OK = 0
                        wAno = Int(wSalva_Last_Matricula / 12)
                        If wAno = 0 Then
                            wMes = wSalva_Last_Matricula
                        Else
                            wMes = wAno Mod 12
                        End If
                    End If
                    wAno = wAno + 2012
                    ' Texto_Numero leaves its result in the shared CampoNumero, which the next
                    ' line copies back into the same slot.
                    Call Texto_Numero(wwsNew(73))
                    wwsNew(73) = CampoNumero
                    '


                    OK = 1

                    ' One critical-style message box per data line shows both three-digit fields
                    ' with the month and year in the title; the import waits until each box is
                    ' dismissed.
                    MsgBox(wwsNew(71) & "-" & wwsNew(72), MsgBoxStyle.Critical, Str(wMes) & " - " & Str(wAno))
                End If

                If OK = 1 Then
                End If

                LastMatricula = ""
            Else
                LastMatricula = LastMatricula & rImporta.RegImporta
            End If
        Next
        '
        MsgBox("CONSIGNADOS", MsgBoxStyle.Critical, "FINAL DA GRAVACAO = " & Str(ELR) & " REGISTROS")
        End

    End Sub

    ''' <summary>
    ''' Updates existing tabfuncao rows keyed by the numeric code in columns 2–5: nome from columns
    ''' 9–33, cbo from columns 110–115, fixed placeholder text in requisitos and atividades, and
    ''' salario written as 0. Lines whose code is not positive are skipped.
    ''' </summary>
    Public Sub Rotina_Importacao_FUNCOES_NOVAS()
        Dim wAno, wMes As Short
        Dim ELMat(999) As Integer
        Dim ELV(999) As String
        Dim ELR As Short
        Dim wnomearquivo As String
        '
        Dim LastMatricula As String = ""
        Call Leitura_TabFuncao(0)
        '
        FileClose(30)
        wnomearquivo = "C:\000801\000801_0001_IMP_Layout02_CadFuncao.TXT" '       PRODUCAO

        k = FileLen(wnomearquivo)
        Resposta = MsgBox("Tamanho do Arquivo = " & Str(k), MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Atenção - Confirme o Tamanho do Arquivo em bytes")
        FileOpen(30, wnomearquivo, OpenMode.Random, OpenAccess.Read, OpenShare.Shared, Len(rImporta))
        If Not Resposta = vbYes Then
            End
        End If
        Call pbar1_Prepara(k)
        EL = 0
        For z = 1 To k
            Call pbar1_Rotina()

            FileGet(30, rImporta, z)

            If rImporta.RegImporta = vbLf Then
                ' Columns 2–5 hold the function code; Val of a header or blank line is 0, so the
                ' test below leaves those lines out.
                wwsNew(70) = Mid(LastMatricula, 2, 4)
                OK = 0
                If Val(wwsNew(70)) > 0 Then                                                                              '   Codigo
                    wwsNew(71) = Mid(LastMatricula, 9, 25)                                                               '   Nome
                    wwsNew(72) = Mid(LastMatricula, 110, 6)
                    OK = 1

                    ' Text values go through TextoSQL so an apostrophe inside a name is doubled
                    ' instead of closing the SQL literal.
                    SQLTEXTO = "UPDATE tabfuncao set nome = '" & TextoSQL(wwsNew(71)) & "'"
                    SQLTEXTO = SQLTEXTO & ", cbo = '" & TextoSQL(wwsNew(72)) & "'"
                    SQLTEXTO = SQLTEXTO & ", requisitos = '" & "???" & "'"
                    SQLTEXTO = SQLTEXTO & ", atividades = '" & "???" & "'"

                    ' The shared CampoNumero is overwritten with "0" here, so salario is set to 0
                    ' for every function updated.
                    CampoNumero = "0"
                    SQLTEXTO = SQLTEXTO & " ,salario = " & CampoNumero

                    ' Str of Val normalises the code: "0042" becomes " 42", with the leading space
                    ' Str keeps for the sign, which the numeric comparison in SQL accepts.
                    SQLTEXTO = SQLTEXTO & " WHERE acesso = " & Str(Val(wwsNew(70)))

                    ' tabfuncao is written with "folhafix" as the last argument, while the
                    ' employee tables in this module pass "FOLHAnnn".
                    Call Gravacao_BANCODADOS(SQLTEXTO, "tabfuncao", "folhafix")
                End If


                '

                LastMatricula = ""

            Else
                LastMatricula = LastMatricula & rImporta.RegImporta
            End If
        Next
        '
        '
        '
        MsgBox("CADASTRO DE FUNÇÕES - GRAVACAO DAS FUNCOES", MsgBoxStyle.Critical, "FINAL DA GRAVACAO = " & Str(ELR) & " REGISTROS")
        End

    End Sub

    ''' <summary>
    ''' Reads a dependants file where a line with a positive number in columns 2–7 names the
    ''' employee and the lines after it describe that employee's dependants. Each dependant line
    ''' with a non-blank name becomes a tabdep insert under the registration from the most recent
    ''' header line. When the loop ends the routine returns to its caller instead of running End.
    ''' </summary>
    Public Sub Rotina_Importacao_DEP()
        Dim wAno, wMes As Short
        Dim ELMat(999) As Integer
        Dim ELV(999) As String
        Dim ELR As Short
        Dim wnomearquivo As String
        '
        Dim LastMatricula As String = ""
        Call Leitura_TabFuncao(0)
        '
        FileClose(30)
        wnomearquivo = "C:\000801\000801_0001_IMP_DEPENDENTE.TXT"
        FileOpen(30, wnomearquivo, OpenMode.Random, OpenAccess.Read, OpenShare.Shared, Len(rImporta))
        k = FileLen(wnomearquivo)
        Resposta = MsgBox("Tamanho do Arquivo = " & Str(k), MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Atenção - Confirme o Tamanho do Arquivo em bytes")
        If Not Resposta = vbYes Then
            End
        End If
        Call pbar1_Prepara(k)
        EL = 0
        For z = 1 To k
            Call pbar1_Rotina()

            FileGet(30, rImporta, z)

            If rImporta.RegImporta = vbLf Then
                ' A positive number in columns 2–7 marks an employee header line; every other line
                ' is treated as a dependant of the registration kept from the last header.
                If Val(Mid(LastMatricula, 2, 6)) > 0 Then
                    ' The registration is kept across lines and reused by the dependant lines that
                    ' follow, until the next header replaces it.
                    w1 = Val(Mid(LastMatricula, 2, 6))
                    Call Leitura_TABCAD_1REG(w1)

                    ' A header whose registration is missing from tabcad only raises a message;
                    ' the dependant lines after it are still inserted under that number.
                    If xTabCAD.Rows.Count = 0 Then MsgBox("Matricula NAO encontrada = " & Mid(LastMatricula, 2, 6), MsgBoxStyle.Information, "Lannelor - Importação")
                Else
                    w1s = Mid(LastMatricula, 73, 30)                  '   nome
                    w2s = Mid(LastMatricula, 107, 1)                  '   SEXO
                    w3s = Mid(LastMatricula, 115, 10)                 '   Idade DATAS 
                    '
                    Call ZeroAntes(w1, 6)                             '   Base
                    ' ZeroAntes is called with width 6 and its output is read from CampoZero
                    ' straight away, before any other ZeroAntes call can replace it.
                    wwsNew(0) = "A"                              '   Incluido
                    wwsNew(1) = CampoZero
                    wwsNew(2) = w1s
                    '
                    Call Texto_NumeroTotal(w3s)
                    ' The digits from Texto_NumeroTotal are rearranged so the last four come
                    ' first: for CampoNumero "12345678", Mid(5,4) "5678", Mid(3,2) "34" and
                    ' Mid(1,2) "12" give "56783412". The same value fills both datanasc and
                    ' dataentrega.
                    wwsNew(3) = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
                    wwsNew(4) = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
                    ' When the converted date is blank, both date slots fall back to a fixed
                    ' literal so the insert never carries an empty date.
                    If RTrim(wwsNew(3)) = "" Then
                        wwsNew(3) = "20000101"
                        wwsNew(4) = "20000101"
                    End If
                    '
                    Call Texto_Numero(wwsNew(4))
                    CampoNumero = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
                    wwsNew(4) = CampoNumero
                    ' Column 107 sets the relacao code: "F" gives "21", "C" gives "11", and any
                    ' other character keeps "00".
                    wwsNew(5) = "00"                                  '   Relacao 00 - Outros
                    If w2s = "F" Then
                        wwsNew(5) = "21"                               '   Relacao
                    End If
                    If w2s = "C" Then
                        wwsNew(5) = "11"                         '   Relacao
                    End If

                    wwsNew(6) = "RECIFE - PE"
                    wwsNew(7) = "0"
                    wwsNew(8) = "0"
                    wwsNew(9) = "0"
                    wwsNew(10) = "0"
                    wwsNew(11) = "M"
                    wwsNew(12) = "N"
                    wwsNew(13) = "N"
                    wwsNew(12) = "S"
                    wwsNew(13) = "S"
                    '
                    wwsNew(14) = HojeInvertido                        '   DATA no Invertido
                    ' Hour and minute are cut from the text form of Now at characters 12–13 and
                    ' 15–16, so the result depends on the machine's date format; with a
                    ' "dd/MM/yyyy HH:mm:ss" layout it yields HHmm.
                    wwsNew(15) = RTrim(Mid(Now, 12, 2) & Mid(Now, 15, 2))   '   A hora
                    wwsNew(16) = "0"
                    wwsNew(17) = "0"
                    ' Str adds a leading space for positive numbers, so the empresa value is
                    ' stored with that space inside the quotes.
                    wwsNew(18) = Str(Empresa_Codigo)    '   USUARIO
                    '
                    If RTrim(wwsNew(2)) <> "" Then
                        ' Values follow the 19 columns listed here in order, with the literal N in
                        ' the especial position; adding a column means adding its value at the
                        ' matching place in the chain below.
                        SQLTEXTO = "INSERT INTO tabdep (situacao, registro, nome, datanasc, dataentrega, relacao, cartorio, numregistro, livro, folha, sexo, descir, descsf, especial, datainclusao, horainclusao, cpf, id_num, empresa) VALUES ('"
                        SQLTEXTO = SQLTEXTO & wwsNew(0) & "','" _
                                    & wwsNew(1) & "','" _
                                    & TextoSQL(wwsNew(2)) & "','" _
                                    & wwsNew(3) & "','" _
                                    & wwsNew(4) & "','" _
                                    & wwsNew(5) & "','" _
                                    & wwsNew(7) & "','" _
                                    & wwsNew(8) & "','" _
                                    & wwsNew(9) & "','" _
                                    & wwsNew(10) & "','" _
                                    & wwsNew(11) & "','" _
                                    & wwsNew(12) & "','" _
                                    & wwsNew(13) & "','" & "N" & "','" _
                                    & wwsNew(14) & "','" _
                                    & wwsNew(15) & "','" _
                                    & wwsNew(16) & "','" _
                                    & wwsNew(17) & "','" _
                                    & wwsNew(18) & "')"

                        Call Gravacao_BANCODADOS(SQLTEXTO, "tabdep", "FOLHAnnn")
                    End If
                End If
                '
                LastMatricula = ""

            Else
                LastMatricula = LastMatricula & rImporta.RegImporta
            End If
        Next
        '

    End Sub


    ''' <summary>
    ''' Adds cost centres to tabcc. The code is "00" plus columns 11–12 plus columns 21–25, or just
    ''' "00" plus columns 11–12 when columns 22–25 read "0000"; the name comes from columns 29–58. A
    ''' code already in tabcc is skipped, and the routine returns to its caller without End.
    ''' </summary>
    Public Sub Rotina_Importacao_CC_Novos()
        Dim wAno, wMes As Short
        Dim ELMat(999) As Integer
        Dim ELV(999) As String
        Dim ELR As Short
        Dim x As Integer
        Dim wnomearquivo As String
        '
        Dim LastMatricula As String = ""
        Call Leitura_TabFuncao(0)
        '
        FileClose(30)
        wnomearquivo = "C:\000801\000801_0001_IMP_Layout03_CC.TXT" '       PRODUCAO
        FileOpen(30, wnomearquivo, OpenMode.Random, OpenAccess.Read, OpenShare.Shared, Len(rImporta))
        k = FileLen(wnomearquivo)
        Resposta = MsgBox("Tamanho do Arquivo = " & Str(k), MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Atenção - Confirme o Tamanho do Arquivo em bytes")
        If Not Resposta = vbYes Then
            End
        End If
        Call pbar1_Prepara(k)
        EL = 0
        For z = 1 To k
            Call pbar1_Rotina()

            FileGet(30, rImporta, z)

            If rImporta.RegImporta = vbLf Then
                ' Lines of 10 characters or fewer get an empty code, which the test below uses to
                ' skip them.
                If Len(LastMatricula) > 10 Then
                    ' e.g. columns 11–12 "05" and columns 21–25 "01234" give "000501234". This
                    ' value only decides whether the line is processed; the stored code is built
                    ' in wwsNew(71).
                    wwsNew(70) = "00" & RTrim(Mid(LastMatricula, 11, 2)) & RTrim(Mid(LastMatricula, 21, 5))                                          '   Codigo
                Else
                    wwsNew(70) = ""
                End If
                OK = 0
                If RTrim(wwsNew(70)) <> "" Then
                    ' The stored code starts as "00" plus the group, so a line whose columns 22–25
                    ' are "0000" creates the group row itself: group "05" gives "0005".
                    wwsNew(71) = "00" & RTrim(Mid(LastMatricula, 11, 2))  '   GRUPO
                    '                                                
                    If RTrim(Mid(LastMatricula, 22, 4)) <> "0000" Then
                        ' Otherwise the five characters at 21–25 are appended, giving the same
                        ' nine-character code as above.
                        wwsNew(71) = wwsNew(71) & RTrim(Mid(LastMatricula, 21, 5))          '   Codigo
                    End If
                    wwsNew(72) = Mid(LastMatricula, 29, 30)                       '   Nome
                    If RTrim(wwsNew(70)) <> "" Then
                        OK = 1
                        ' tabcc is read again for every data line rather than once before the
                        ' loop, and the scan below looks for the new code among the rows returned.
                        Call Leitura_TabCC("", "", "codigo")
                        If xTabCC.Rows.Count > 0 Then
                            For x = 0 To xTabCC.Rows.Count - 1
                                xRow_CC = xTabCC.Rows.Item(x)
                                ' Comparison is on right-trimmed text, so trailing spaces in the
                                ' stored code are ignored but leading zeros are not: "0005" and
                                ' "005" are different codes.
                                If RTrim(wwsNew(71)) = RTrim(xRow_CC.Item("codigo")) Then
                                    wwsNew(73) = Str(xRow_CC.Item("codigo"))
                                    OK = 0            '----- JA INSERIDO
                                    Exit For
                                End If
                            Next
                        End If
                    Else
                        OK = 0
                    End If
                End If
                '
                If OK = 1 Then
                    ' empresa comes from Empresa_Codigo; TOMADOR, gps_cod_pg, gps_identificador
                    ' and familiacc are all written as "0".
                    SQLTEXTO = "INSERT INTO tabcc (situacao, empresa, codigo, nome, TOMADOR, gps_cod_pg, gps_identificador, familiacc) VALUES ('"
                    wwsNew(1) = "A"
                    SQLTEXTO = SQLTEXTO & wwsNew(1) & "','" _
                                            & Empresa_Codigo & "','" _
                                                & TextoSQL(wwsNew(71)) & "','" _
                                    & TextoSQL(wwsNew(72)) & "','" _
                                    & "0" & "','" _
                                    & "0" & "','" _
                                    & "0" & "','" _
                                    & "0" & "')"

                    Call Gravacao_BANCODADOS(SQLTEXTO, "tabcc", "FOLHAnnn")

                End If

                '
                LastMatricula = ""

            Else
                LastMatricula = LastMatricula & rImporta.RegImporta
            End If
        Next
        '
        '
        '
    End Sub

    ''' <summary>
    ''' Sets each employee's funcao and funcaow to the acesso of the tabfuncao row whose nome equals
    ''' columns 49–73 of the line, then records the change as a tabreg row through Gravacao_TabREG.
    ''' Lines whose name matches no function, or whose registration in columns 2–7 is not in tabcad,
    ''' are skipped, and the final message reports how many employees were changed.
    ''' </summary>
    Public Sub Rotina_Importacao_TabCAD_Funcoes()
        Dim wAno, wMes As Short
        Dim wSync As Integer
        Dim ELR As Short
        Dim ELMat(999) As Integer
        Dim ELV(999) As String
        Dim wnomearquivo As String
        '
        Dim LastMatricula As String = ""
        Call Leitura_TabFuncao(0)
        '
        FileClose(30)
        wnomearquivo = "C:\EVLEDEX\EVLEDEX01\EVLEDEX01CAD\EVLEDEX01_FUNCAO_DEP.TXT"
        k = FileLen(wnomearquivo)
        Resposta = MsgBox("Tamanho do Arquivo = " & Str(k), MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Atenção - Confirme o Tamanho do Arquivo em bytes")
        ' Two confirmations are shown, but only the answer to this second one is tested on the
        ' next line.
        Resposta = MsgBox("TABCAD - FUNCOES = " & "Tamanho do Arquivo = " & Str(k), MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Atenção - Confirme o Tamanho do Arquivo em bytes")
        ' Any answer other than Yes stops the program before the file is opened.
        If Not Resposta = vbYes Then End
        FileOpen(30, wnomearquivo, OpenMode.Random, OpenAccess.Read, OpenShare.Shared, Len(rImporta))
        Call pbar1_Prepara(k)
        EL = 0
        Call Leitura_TabFuncao(0)
        For z = 1 To k
            Call pbar1_Rotina()

            FileGet(30, rImporta, z)

            If rImporta.RegImporta = vbLf Then
                wwsNew(70) = Mid(LastMatricula, 2, 6)
                '
                wwsNew(71) = Mid(LastMatricula, 44, 4)          '   Sync
                wwsNew(72) = Mid(LastMatricula, 49, 25)          '   Sync
                '
                OK = 0
                ' Linear scan of xtabFuncao; the first row whose right-trimmed nome equals the
                ' field wins, so duplicate names resolve to the earliest row in the loaded order.
                If xtabFuncao.Rows.Count > 0 Then
                    For wSync = 0 To xtabFuncao.Rows.Count() - 1
                        xRow_Funcao = xtabFuncao.Rows.Item(wSync)
                        If RTrim(wwsNew(72)) = RTrim(xRow_Funcao.Item("nome")) Then
                            ' Str adds a leading space for positive numbers, e.g. 7 becomes " 7",
                            ' which is harmless where the value goes unquoted into the numeric SQL
                            ' below.
                            wwsNew(73) = Str(xRow_Funcao.Item("acesso"))
                            OK = 1
                            Exit For
                        End If
                    Next
                End If
                If OK = 1 Then

                    ' Only registrations already in tabcad are updated; the lookup result also
                    ' supplies dataadmissao for the tabreg row.
                    Call Leitura_TABCAD_1REG(Val(wwsNew(70)))
                    If xTabCAD.Rows.Count > 0 Then
                        ' xRow_CAD is taken from the fresh lookup, so the dataadmissao read below
                        ' belongs to this employee.
                        xRow_CAD = xTabCAD.Rows.Item(0)
                        SQLTEXTO = "UPDATE tabcad SET funcao = " & wwsNew(73) & ", funcaow = " & wwsNew(73) & " WHERE registro = " & Str(Val(wwsNew(70)))
                        Call Gravacao_BANCODADOS(SQLTEXTO, "tabcad", "FOLHAnnn")
                        '
                        wTabReg_Registro = Val(wwsNew(70))
                        ' The wTabReg_ globals are all set right before the argument-less
                        ' Gravacao_TabREG call, so no value from the previous employee is carried
                        ' into this row.
                        wTabReg_OS = "150910"
                        wTabReg_Empresa = Empresa_Codigo
                        wTabReg_Hora = RTrim(Mid(Now, 12, 2) & Mid(Now, 15, 2))
                        wTabReg_data1i = xRow_CAD.Item("dataadmissao")
                        wTabReg_data1f = "0"
                        wTabReg_data2i = "0"
                        wTabReg_data2f = "0"
                        wTabReg_Motivo = 0
                        ' Both reference fields carry the new function acesso.
                        wTabReg_Ref1 = wwsNew(73)
                        wTabReg_Ref2 = wwsNew(73)
                        wTabReg_campotxt16 = "0"
                        wTabReg_campotxt24 = "0"
                        wTabReg_OP1 = 1
                        wTabReg_OP2 = 1
                        wTabReg_Comentario = "0"
                        ' Counted only when the employee was found and the row written, so the
                        ' final message shows the number of employees changed.
                        ELR = ELR + 1
                        Call Gravacao_TabREG()
                    End If
                Else

                End If

                LastMatricula = ""

            Else
                LastMatricula = LastMatricula & rImporta.RegImporta
            End If
        Next
        '

        MsgBox("CADASTRO DE FUNCIONARIOS - GRAVACAO DAS FUNCOES", MsgBoxStyle.Critical, "FINAL DA GRAVACAO = " & Str(ELR) & " REGISTROS")
        End

    End Sub
    '
    Public Sub Rotina_Importacao_FERIAS()
        ' Works in two passes. First, each period line of the vacation file becomes a tabreg row
        ' with OP1 3 and OP2 1 for the registration taken from the most recent line starting with
        ' "Fun", holding four dates cut from columns 4, 16, 107 and 122. Then those rows are read
        ' back ordered by registration and data1i, and each row's data2i and data2f are rewritten
        ' as a chain of periods beginning at the employee's admission date.
        Dim ELR As Short
        Dim wnomearquivo As String
        Dim wSalva_tabher() As String = New String(99) {}
        Dim xAcesso As Integer
        Dim LastMatricula As String = ""
        '
        db_Flag = 1
        FileClose(30)
        wnomearquivo = "C:\000801\000801_0001_IMP_Layout07_Ferias.TXT"
        '
        k = FileLen(wnomearquivo)
        Resposta = MsgBox("F E R I A S = Tamanho do Arquivo = " & Str(k), MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Atenção - Confirme o Tamanho do Arquivo em bytes")
        If Not Resposta = vbYes Then
            End
        End If
        '
        FileOpen(30, wnomearquivo, OpenMode.Random, OpenAccess.Read, OpenShare.Shared, Len(rImporta))
        Call pbar1_Prepara(k)
        EL = 0
        Call Leitura_TabFuncao(0)
        p1 = 0                                              '   Primeiro Registro
        ELFerias = 0
        For z = 1 To k
            Call pbar1_Rotina()

            FileGet(30, rImporta, z)

            If rImporta.RegImporta = vbLf Then
                ' A line starting with "Fun" is an employee header: columns 14–19 give the
                ' registration that every following period line uses until the next header.
                If Mid(LastMatricula, 1, 3) = "Fun" Then
                    Acesso_TabCAD = Val(Mid(LastMatricula, 14, 6))
                Else
                    ' Each date is converted with Texto_NumeroTotal and its digits rearranged so
                    ' the last four come first, e.g. "12345678" becomes "56783412".
                    Call Texto_NumeroTotal(Mid(LastMatricula, 4, 10))                                                                              '   Codigo
                    ' CampoNumero is copied into its own slot before the next Texto_NumeroTotal
                    ' call overwrites it.
                    wwsNew(11) = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
                    Call Texto_NumeroTotal(Mid(LastMatricula, 16, 10))                                                                              '   Codigo
                    wwsNew(12) = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
                    '
                    Call Texto_NumeroTotal(Mid(LastMatricula, 107, 10))
                    wwsNew(13) = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
                    '
                    Call Texto_NumeroTotal(Mid(LastMatricula, 122, 10))
                    wwsNew(14) = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
                    '
                    '
                    wTabReg_Registro = Str(Acesso_TabCAD)
                    wTabReg_OS = "140814"
                    wTabReg_Empresa = Empresa_Codigo
                    wTabReg_Hora = RTrim(Mid(Now, 12, 2) & Mid(Now, 15, 2))
                    ' data1i and data1f take the first pair of dates and data2i and data2f the
                    ' second; the second pass later overwrites data2i and data2f.
                    wTabReg_data1i = wwsNew(11)
                    wTabReg_data1f = wwsNew(12)
                    wTabReg_data2i = wwsNew(13)
                    wTabReg_data2f = wwsNew(14)
                    wTabReg_Motivo = 0
                    wTabReg_Ref1 = "0"
                    wTabReg_Ref2 = "0"
                    wTabReg_campotxt16 = "0"
                    wTabReg_campotxt24 = "0"
                    ' The second pass calls Leitura_TabREG with "3" and "1", the same values as
                    ' OP1 and OP2 here.
                    wTabReg_OP1 = 3
                    wTabReg_OP2 = 1
                    wTabReg_Comentario = "0"
                    ELR = ELR + 1
                    Call Gravacao_TabREG()

                End If
                LastMatricula = ""
            Else
                LastMatricula = LastMatricula & rImporta.RegImporta
            End If
        Next
        '
        MsgBox("TABREG - GRAVACAO DAS FERIAS - ETAPA 1", MsgBoxStyle.Critical, "FINAL DA GRAVACAO = " & Str(ELR) & " REGISTROS")

        ' Second pass: nTabREG is set to 2 before the read, and the rows come back in xTabREG2.
        MsgBox("PERIODO AQUISITIVO")
        Dim w1 As Integer = 0
        nTabREG = 2
        ' Ordering by registration and then data1i keeps each employee's rows together and in
        ' start order, which the chaining below relies on.
        Call Leitura_TabREG("0", "3", "1", "", "", "", "", "", "", "", "", "", "registro ,data1i")
        If xTabREG2.Rows.Count > 0 Then
            Call pbar1_Prepara(xTabREG2.Rows.Count)
            For z1 = 0 To xTabREG2.Rows.Count - 1
                Call pbar1_Rotina()
                xRow_REG2 = xTabREG2.Rows.Item(z1)
                ' The admission date is loaded only when the registration changes; for the next
                ' rows of the same employee the start slot already holds the value produced at the
                ' bottom of the previous iteration.
                If w1 <> xRow_REG2.Item("registro") Then
                    Call Leitura_TABCAD_1REG(xRow_REG2.Item("registro"))
                    wwsNew(91) = xRow_CAD.Item("dataadmissao")
                End If
                w1 = xRow_REG2.Item("registro")
                ' Data_Xdias_Data is called with the start and 364, and its result is read from wd
                ' as the end of this row's period.
                Call Data_Xdias_Data(wwsNew(91), 364, "I")
                wwsNew(92) = wd

                ' nTabREG is 0 around this update and set back to 2 after it, the value used for
                ' the xTabREG2 reads.
                nTabREG = 0
                ' Keyed on the row's acesso, so each tabreg row is changed on its own even when an
                ' employee has several.
                SQLTEXTO = "UPDATE tabreg SET data2i = " & wwsNew(91) & ", data2f = " & wwsNew(92) & " WHERE acesso = " & Str(xRow_REG2.Item("acesso"))
                Call Gravacao_BANCODADOS(SQLTEXTO, "tabreg", "FOLHAnnn")


                nTabREG = 2
                ' The next row's start is what Data_Xdias_Data returns for this row's end with 1,
                ' so consecutive rows of one employee form a chain.
                Call Data_Xdias_Data(wwsNew(92), 1, "I")
                wwsNew(91) = wd


            Next
            End
            MsgBox("TABREG - GRAVACAO DAS FERIAS - ETAPA 2", MsgBoxStyle.Critical, "FINAL DA GRAVACAO = " & Str(ELR) & " REGISTROS")
        End If
    End Sub

    ''' <summary>
    ''' Writes one tabreg row with OP2 41 and Ref2 "3000" for every line whose registration in
    ''' columns 2–7 is found in tabcad, dated from that employee's admission date.
    ''' </summary>
    Public Sub Rotina_Importacao_TABREG_Periculosidade()
        Dim ELR As Short
        Dim wnomearquivo As String
        Dim ELMat(999) As Integer
        Dim ELV(999) As String
        Dim xAcesso As Integer
        Dim LastMatricula As String = ""
        '
        Call Leitura_TabFuncao(0)
        FileClose(30)
        wnomearquivo = "C:\EVLEDEX02_201101_PERICULOSIDADE.txt"           '   PRODUCAO
        '
        k = 5130
        ' The byte count is set from a literal rather than from FileLen, so the loop reads exactly
        ' that many records whatever the file's actual size.
        Resposta = MsgBox("TABREG - PERICULOSIDADE = Tamanho do Arquivo = " & Str(k), MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Atenção - Confirme o Tamanho do Arquivo em bytes")
        If Not Resposta = vbYes Then
            End
        End If
        '
        FileOpen(30, wnomearquivo, OpenMode.Random, OpenAccess.Read, OpenShare.Shared, Len(rImporta))
        Call pbar1_Prepara(k)
        EL = 0
        Call Leitura_TabFuncao(0)                                                                                       '   Sempre abre na funcao/facao
        For z = 1 To k
            Call pbar1_Rotina()

            FileGet(30, rImporta, z)

            If rImporta.RegImporta = vbLf Then

                wwsNew(70) = Mid(LastMatricula, 2, 6)
                wwsNew(71) = Mid(LastMatricula, 114, 2)

                OK = 1
                '


                If OK = 1 Then
                    ' Every line is looked up; only registrations present in tabcad produce a row.
                    Call Leitura_TABCAD_1REG(Val(wwsNew(70)))

                    If xTabCAD.Rows.Count > 0 Then
                        xRow_CAD = xTabCAD.Rows.Item(0)

                        '
                        wTabReg_Registro = Val(wwsNew(70))
                        wTabReg_OS = "150910"
                        wTabReg_Empresa = Empresa_Codigo
                        wTabReg_Hora = RTrim(Mid(Now, 12, 2) & Mid(Now, 15, 2))
                        wTabReg_data1i = xRow_CAD.Item("dataadmissao")
                        wTabReg_data1f = "0"
                        wTabReg_data2i = "0"
                        wTabReg_data2f = "0"
                        wTabReg_Motivo = 0
                        wTabReg_Ref1 = "0"
                        wTabReg_Ref2 = "3000"
                        wTabReg_campotxt16 = "0"
                        wTabReg_campotxt24 = "0"
                        wTabReg_OP1 = 1
                        wTabReg_OP2 = 41
                        wTabReg_Comentario = "0"
                        Call Gravacao_TabREG()

                    End If
                End If


                LastMatricula = ""
            Else
                LastMatricula = LastMatricula & rImporta.RegImporta
            End If
        Next
        '

        End

    End Sub


    ''' <summary>
    ''' Sets salario and salariow in tabcad from columns 10–29 for the registration in columns 1–6.
    ''' Lines whose salary converts to zero or nothing, or whose registration is not in tabcad, are
    ''' skipped.
    ''' </summary>
    Public Sub Rotina_Importacao_TABCAD_Salarios()
        Dim ELR As Short
        Dim ELMat(999) As Integer
        Dim ELV(999) As String
        Dim wnomearquivo As String
        Dim LastMatricula As String = ""
        Call Leitura_TabFuncao(0)
        '
        FileClose(30)
        wnomearquivo = "\000801\000801_0001_IMP_Layout08_Salarios.TXT"
        FileOpen(30, wnomearquivo, OpenMode.Random, OpenAccess.Read, OpenShare.Shared, Len(rImporta))
        k = FileLen(wnomearquivo)
        Resposta = MsgBox("TABCAD - SALARIOS = Tamanho do Arquivo = " & Str(k), MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Atenção - Confirme o Tamanho do Arquivo em bytes")
        If Not Resposta = vbYes Then
            End
        End If
        Call pbar1_Prepara(k)
        EL = 0
        For z = 1 To k
            Call pbar1_Rotina()

            FileGet(30, rImporta, z)

            If rImporta.RegImporta = vbLf Then
                wwsNew(70) = Mid(LastMatricula, 1, 6)                                                                           '   Matricula
                wwsNew(71) = Mid(LastMatricula, 10, 20)
                ' Texto_NumeroTotal's result is read from CampoNumero on the next line and later
                ' written unquoted into the SQL, so it must be plain numeric text.
                Call Texto_NumeroTotal(wwsNew(71))
                wwsNew(71) = CampoNumero
                ' Val of an empty result is 0, so blank salary fields are left out along with zero
                ' ones.
                If Val(wwsNew(71)) > 0 Then
                    Call Leitura_TABCAD_1REG(Val(wwsNew(70)))
                    If xTabCAD.Rows.Count > 0 Then
                        ' Both the plain and the w-suffixed salary columns receive the same value.
                        SQLTEXTO = "UPDATE tabcad SET salario = " & wwsNew(71) & " , salariow = " & wwsNew(71) & " WHERE registro = " & Str(Val(wwsNew(70)))
                        Call Gravacao_BANCODADOS(SQLTEXTO, "tabcad", "FOLHAnnn")
                    End If
                End If
                LastMatricula = ""

            Else
                LastMatricula = LastMatricula & rImporta.RegImporta
            End If
        Next
        End
    End Sub


    ''' <summary>
    ''' Inserts a minimal tabcad row using wwsNew(71) as registro and wwsNew(72) as the name, with
    ''' its first 20 characters as nomeresumido. Callers must fill those two slots first, as
    ''' Rotina_Importacao_Inicial_REG_NOME does, and every other column is written as "0" or left
    ''' empty.
    ''' </summary>
    Public Sub Rotina_Importacao_TABCAD_INCLUSAO()
        SQLTEXTO = "INSERT INTO TABCAD (situacao, empresa, registro, filial, filialw, nome, nomeresumido, tiposal, tiposalw, "
        '
        SQLTEXTO = SQLTEXTO + "funcao, funcaow, localtrabalho, localtrabalhow, centrocusto, centrocustow, salario, salariow, "
        SQLTEXTO = SQLTEXTO + "faixasal, faixasalw, periculosidade, periculosidadew, insalubridade, insalubridadew, riscovida, riscovidaw, agentenocivo, agentenocivow, "
        '
        SQLTEXTO = SQLTEXTO + "datanascimento, dataadmissao, dataats, datademissao, folhademissao, motivodemissao, dataavisoprevio, "
        '
        SQLTEXTO = SQLTEXTO + "codigosaque, vinculo, ultfolhacalculada, selecao, indicacao, ctps_numero, ctps_serie, ctps_data, ctps_uf, "
        '
        SQLTEXTO = SQLTEXTO + "grauinstrucao, nacionalidade, anochegada, emprego1, cpf, pis, pis_data, id_num, id_orgao, id_data, sindicato,sindicatow, "
        SQLTEXTO = SQLTEXTO + "nomemae, nomepai, contsindical, sexo, raca, tomador_cnpj, tomador_cnpj_tipo, tomadorw_cnpj, tomadorw_cnpj_tipo, deficiente, tituloeleitor, "
        '
        SQLTEXTO = SQLTEXTO + "cidadenasc, estadonasc, sangue, pat, reservista_numero, reservista_cat, habmotor_numero, habmotor_data, habprofissional, "
        SQLTEXTO = SQLTEXTO + "horastrab, horastrabw, horastrabsemana, horastrabsemanaw, banco_numero, banco_agencia,banco_agenciadv, banco_tipoconta, banco_conta, banco_contadac, banco_numerow, banco_agenciaw,Banco_agenciadvw, banco_tipocontaw, banco_contaw,  Banco_ContaDACW,Horario, horarioW, "
        SQLTEXTO = SQLTEXTO + "EstadoCivil, id_sindical, banco_contac2, banco_contac2w, work1s) "
        SQLTEXTO = SQLTEXTO & "VALUES ('"
        ' Every value is written as quoted text, including numeric columns; the first nine values
        ' are status A, the company, the registration, zeros for filial and filialw, both name
        ' forms and M for tiposal and tiposalw.
        SQLTEXTO = SQLTEXTO & "A','" _
                            & Empresa_Codigo & "','" _
                            & TextoSQL(wwsNew(71)) & "','" _
                            & "0" & "','" _
                            & "0" & "','" _
                            & TextoSQL(wwsNew(72)) & "','" _
                            & TextoSQL(Mid(wwsNew(72), 1, 20)) & "','" _
                            & "M" & "','" _
                            & "M" & "','"

        ' Each pass appends one "0" value and opens the next quote. The 9 leading values, 88 zeros
        ' and the empty value closed below make 98, matching the 98 columns listed above, so
        ' adding a column means changing this count.
        For x = 1 To 88
            SQLTEXTO = SQLTEXTO & "0','"
        Next
        ' Closes the quote left open by the last iteration, so the last column, work1s, receives
        ' an empty string.
        SQLTEXTO = SQLTEXTO & "')"
        Call Gravacao_BANCODADOS(SQLTEXTO, "tabcad", "FOLHAnnn")

    End Sub


    ''' <summary>
    ''' Updates tabcad from a column map: for each line with a positive registration in columns 2–7,
    ''' field x is cut at start p(x) with length Np(x), cleaned according to wt(x), and written to
    ''' column wc(x), quoted when wAspas(x) is "S". The map runs from 1 to et, and gTabREG = 1 also
    ''' writes a tabreg row for each update. The final message reports how many registrations were
    ''' found.
    ''' </summary>
    Public Sub Rotina_Importacao_TABCAD()

        Dim ELR As Integer
        Dim Matricula As Integer
        Dim wnomearquivo As String
        Dim ELMat(999) As Integer
        Dim wc(99) As String
        Dim ws(99) As String
        Dim p(99) As Short
        Dim Np(99) As Short
        Dim wt(99) As String
        Dim et As Short
        Dim ELV(999) As String
        Dim wAspas(99) As String
        Dim x As Integer = 0
        Dim wPos As Integer = 0
        Dim gTabREG As Short


        Dim LastMatricula As String = ""
        '
        FileClose(30)
        ' Several file names are assigned in turn; only the last assignment before FileOpen is
        ' used.
        wnomearquivo = "C:\evledex\EVLEDEX01\EVLEDEX01CAD\EVLEDEX01_SEXO.TXT"
        wnomearquivo = "C:\evledex\EVLEDEX01\EVLEDEX01CAD\EVLEDEX01_GRAU_COR_SANGUE.TXT"
        wnomearquivo = "C:\evledex\EVLEDEX01\EVLEDEX01CAD\EVLEDEX01_SINDICATO.TXT"
        wnomearquivo = "C:\evledex\EVLEDEX01\EVLEDEX01CAD\EVLEDEX01_DATAADM.TXT"
        wnomearquivo = "C:\evledex\EVLEDEX01\EVLEDEX01CAD\EVLEDEX01_TEL_CIDADE_NATURAL.TXT"
        FileOpen(30, wnomearquivo, OpenMode.Random, OpenAccess.Read, OpenShare.Shared, Len(rImporta))
        k = FileLen(wnomearquivo)
        ' A zero length only raises a warning; execution still goes on to the confirmation.
        If k = 0 Then
            MsgBox("Arquivo = " & wnomearquivo, MsgBoxStyle.Critical, "Lannelor - Importação do Cadastro - ARQUIVO TXT NAO ENCONTRADO")
        End If
        '

        Resposta = MsgBox("IMPORTACAO TABCAD - Tamanho do Arquivo = " & Str(k), MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Atenção - Confirme o Tamanho do Arquivo em bytes")
        If Not Resposta = vbYes Then
            End
        End If
        Call pbar1_Prepara(k)
        EL = 0
        For z = 1 To k
            Call pbar1_Rotina()

            FileGet(30, rImporta, z)

            If rImporta.RegImporta = vbLf Then
                ' Columns 2–7 hold the registration; a value of 0 skips field extraction for that
                ' line.
                Matricula = Val(Mid(LastMatricula, 2, 6))
                If Matricula > 0 Then
                    For x = 1 To et
                        ' A field with both start and length 0 is not cut, so ws(x) keeps the
                        ' value it held from the previous line.
                        If p(x) = 0 And Np(x) = 0 Then
                        Else
                            ws(x) = Mid(LastMatricula, p(x), Np(x))
                        End If
                        If wt(x) = "Data_Normal_comBarra" Then                                          '   DATAS
                            ' Characters 7–10, 4–5 and 1–2 are joined, dropping the separators at
                            ' 3 and 6: "12/34/5678" becomes "56783412".
                            ws(x) = Mid(ws(x), 7, 4) & Mid(ws(x), 4, 2) & Mid(ws(x), 1, 2)
                            ' A result that is not eight characters long is replaced by a fixed
                            ' fallback, except when the first mapped column is datademissao, where
                            ' a blank must stay blank so the zero test below can skip the update.
                            If Len(RTrim(ws(x))) <> 8 And wc(1) <> "datademissao" Then ws(x) = "20000101"
                        End If
                        ' NUMERO keeps only characters with codes 48–57, the digits 0–9, so
                        ' "12.345-6" becomes "123456".
                        If wt(x) = "NUMERO" Then
                            ww1s = ws(x)
                            ws(x) = ""
                            For wPos = 1 To Len(RTrim(ww1s))
                                If Asc(Mid(ww1s, wPos, 1)) >= 48 And Asc(Mid(ww1s, wPos, 1)) <= 57 Then
                                    ws(x) = ws(x) & Mid(ww1s, wPos, 1)
                                End If
                            Next
                        End If
                        ' LETRA keeps characters with codes 65–122, which covers A–Z and a–z but
                        ' also [ \ ] ^ _ and the backtick; spaces, digits and accented letters are
                        ' dropped.
                        If wt(x) = "LETRA" Then
                            ww1s = ws(x)
                            ws(x) = ""
                            For wPos = 1 To Len(RTrim(ww1s))
                                If Asc(Mid(ww1s, wPos, 1)) >= 65 And Asc(Mid(ww1s, wPos, 1)) <= 122 Then
                                    ws(x) = ws(x) & Mid(ww1s, wPos, 1)
                                End If
                            Next
                        End If
                    Next
                End If
                ' The lookup runs even when the registration is 0, so header lines still query
                ' tabcad for registration 0.
                OK = 0
                Call Leitura_TABCAD_1REG(Matricula)
                If xTabCAD.Rows.Count > 0 Then
                    OK = 1
                    ' When the first mapped column is datademissao, a zero or empty value skips
                    ' the update, so existing dismissal dates are not replaced with nothing.
                    If wc(1) = "datademissao" Then
                        If Val(ws(1)) = 0 Then OK = 0
                    End If
                    If OK = 1 Then
                        SQLTEXTO = "UPDATE tabcad SET "
                        ' Columns are joined with commas; values marked "S" in wAspas are quoted
                        ' and passed through TextoSQL, the others are inserted as raw text, so
                        ' those fields must already be clean numbers.
                        For x = 1 To et
                            If x > 1 Then SQLTEXTO = SQLTEXTO & " , "
                            If UCase(wAspas(x)) = "S" Then
                                SQLTEXTO = SQLTEXTO & wc(x) & " = '" & TextoSQL(ws(x)) & "'"
                            Else
                                SQLTEXTO = SQLTEXTO & wc(x) & " = " & ws(x)
                            End If
                        Next
                        SQLTEXTO = SQLTEXTO & " WHERE registro = " & Str(Matricula)

                        Call Gravacao_BANCODADOS(SQLTEXTO, "tabcad", "FOLHAnnn")
                        ' gTabREG is a local flag; only when it is 1 is a tabreg row written
                        ' alongside the update.
                        If gTabREG = 1 Then
                            wTabReg_Registro = Matricula
                            wTabReg_OS = "150910"
                            wTabReg_Empresa = Empresa_Codigo
                            wTabReg_Hora = RTrim(Mid(Now, 12, 2) & Mid(Now, 15, 2))
                            wTabReg_data1i = xRow_CAD.Item("dataadmissao")
                            wTabReg_data1f = "0"
                            wTabReg_data2i = "0"
                            wTabReg_data2f = "0"
                            wTabReg_Motivo = 0
                            wTabReg_Ref1 = "0"
                            wTabReg_campotxt16 = "0"
                            wTabReg_campotxt24 = "0"
                            wTabReg_Comentario = "0"
                            ' A centrocusto change sets OP1 1, OP2 11 and stores the new code in
                            ' campotxt24; a sindicato change sets OP1 1, OP2 71 and Ref2 "3".
                            If wc(1) = "centrocusto" Then
                                wTabReg_OP1 = 1
                                wTabReg_OP2 = 11
                                wTabReg_campotxt24 = ws(1)
                            End If
                            If wc(1) = "sindicato" Then
                                wTabReg_OP1 = 1
                                wTabReg_OP2 = 71
                                wTabReg_Ref1 = "0"
                                wTabReg_Ref2 = "3"
                            End If
                            Call Gravacao_TabREG()
                        End If
                    End If
                    ' Counted for every registration found in tabcad, including those whose update
                    ' was skipped by the datademissao rule.
                    ELR = ELR + 1
                End If

                LastMatricula = ""
            Else
                LastMatricula = LastMatricula & rImporta.RegImporta
            End If
        Next
        '
        MsgBox("Registros Gravados = " & Str(ELR), MsgBoxStyle.Critical, "Lannelor - Importação = Data Admissão/Nascinento")
        End

    End Sub

    Public Sub Rotina_Imporacao_000801_001()
    End Sub

    ''' <summary>
    ''' Updates dataadmissao, dataats, datanascimento, estadocivil, nomepai and nomemae in tabcad
    ''' for each registration in columns 2–7 that already exists. Both dates are rebuilt from
    ''' slash-separated text: birth from columns 129–138 and admission from columns 140–149.
    ''' </summary>
    Public Sub Rotina_Importacao_TABCAD_DataAdm()
        Dim ELR As Integer
        Dim ELMat(999) As Integer
        Dim ELV(999) As String
        Dim p As Integer = 0
        Dim wnomearquivo As String


        Dim LastMatricula As String = ""
        '
        FileClose(30)
        wnomearquivo = "C:\EVLEDEX03CAD\EVLEDEX03_CIVIL_PAI_DATANASC.TXT"
        k = 25823
        k = FileLen(wnomearquivo)
        FileOpen(30, wnomearquivo, OpenMode.Random, OpenAccess.Read, OpenShare.Shared, Len(rImporta))
        Resposta = MsgBox("DATA ADM+DEMISSAO = " & "Tamanho do Arquivo = " & Str(k), MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Atenção - Confirme o Tamanho do Arquivo em bytes")
        If Not Resposta = vbYes Then
            End
        End If
        Call pbar1_Prepara(k)
        MsgBox("Tamanho do Arquivo = " & Str(FileLen(wnomearquivo)))
        EL = 0
        For z = 1 To k
            Call pbar1_Rotina()

            FileGet(30, rImporta, z)

            If rImporta.RegImporta = vbLf Then
                wwsNew(70) = Mid(LastMatricula, 2, 6)
                ' Characters 135–138, 132–133 and 129–130 are joined, skipping the separators at
                ' 131 and 134: "12/34/5678" at column 129 gives "56783412".
                wwsNew(71) = Mid(LastMatricula, 135, 4) & Mid(LastMatricula, 132, 2) & Mid(LastMatricula, 129, 2)
                wwsNew(72) = Mid(LastMatricula, 146, 4) & Mid(LastMatricula, 143, 2) & Mid(LastMatricula, 140, 2)
                ' estadocivil is a single character; the update converts it with Val, so a
                ' non-digit becomes 0.
                wwsNew(73) = Mid(LastMatricula, 44, 1)
                wwsNew(74) = Mid(LastMatricula, 59, 35)
                wwsNew(75) = Mid(LastMatricula, 94, 35)

                OK = 0
                Call Leitura_TABCAD_1REG(Val(wwsNew(70)))
                If xTabCAD.Rows.Count > 0 Then
                    ' Str(Val(...)) turns the date text into a number, so a blank or non-numeric
                    ' date is written as 0 and the date columns are stored unquoted; dataats gets
                    ' the admission date.
                    SQLTEXTO = "UPDATE tabcad SET dataadmissao = " & Str(Val(wwsNew(72))) _
                                        & " , dataats = " & Str(Val(wwsNew(72))) _
                                         & " , datanascimento = " & Str(Val(wwsNew(71))) _
                                                & " , estadocivil = " & Str(Val(wwsNew(73))) _
                                                    & " , nomepai = '" & TextoSQL(wwsNew(74)) _
                                                        & "' , nomemae = '" & TextoSQL(wwsNew(75)) _
                                                            & "' WHERE registro = " & Str(Val(wwsNew(70)))
                    Call Gravacao_BANCODADOS(SQLTEXTO, "tabcad", "FOLHAnnn")
                    ELR = ELR + 1
                End If

                LastMatricula = ""
            Else
                LastMatricula = LastMatricula & rImporta.RegImporta
            End If
        Next
        '
        MsgBox("Registros Gravados = " & Str(ELR), MsgBoxStyle.Critical, "Lannelor - Importação = Data Admissão/Nascinento")
        End

    End Sub


    ''' <summary>
    ''' Marks employees as dismissed: for each line with a nonzero date in columns 45–54 whose
    ''' registration in columns 2–7 is in tabcad, sets datademissao and changes situacao to 'D'.
    ''' </summary>
    Public Sub Rotina_Importacao_DATADEMISSAO()
        Dim ELR As Integer
        Dim ELMat(999) As Integer
        Dim ELV(999) As String
        Dim p As Integer = 0
        Dim wnomearquivo As String
        Dim LastMatricula As String = ""
        '
        FileClose(30)
        wnomearquivo = "C:\EVLEDEX03CAD\EVLEDEX03_DEMISSAO.TXT"
        ' The byte count is a literal, so the loop reads exactly that many records whatever the
        ' file's real size.
        k = 9049
        FileOpen(30, wnomearquivo, OpenMode.Random, OpenAccess.Read, OpenShare.Shared, Len(rImporta))
        Resposta = MsgBox("DATA DEMISSAO = " & "Tamanho do Arquivo = " & Str(k), MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Atenção - Confirme o Tamanho do Arquivo em bytes")
        If Not Resposta = vbYes Then
            End
        End If
        Call pbar1_Prepara(k)
        EL = 0
        For z = 1 To k
            Call pbar1_Rotina()

            FileGet(30, rImporta, z)

            If rImporta.RegImporta = vbLf Then
                wwsNew(70) = Mid(LastMatricula, 2, 6)
                wwsNew(74) = Mid(LastMatricula, 51, 4) & Mid(LastMatricula, 48, 2) & Mid(LastMatricula, 45, 2)

                OK = 0
                ' Lines whose rebuilt date is zero or blank are left alone, so their tabcad rows
                ' keep their current situacao.
                If Val(wwsNew(74)) > 0 Then
                    Call Leitura_TABCAD_1REG(Val(wwsNew(70)))
                    If xTabCAD.Rows.Count > 0 Then
                        ' Counted just before the update, once per employee found with a nonzero
                        ' date.
                        ELR = ELR + 1
                        SQLTEXTO = "UPDATE tabcad SET datademissao = " & Str(Val(wwsNew(74))) _
                                          & " , situacao = 'D' WHERE registro = " & Str(Val(wwsNew(70)))
                        Call Gravacao_BANCODADOS(SQLTEXTO, "tabcad", "FOLHAnnn")
                    End If
                End If

                LastMatricula = ""
            Else
                LastMatricula = LastMatricula & rImporta.RegImporta
            End If
        Next
        '
        MsgBox("Registros Gravados = " & Str(ELR), MsgBoxStyle.Critical, "Lannelor - Importação = Data Demissão")
        End


    End Sub

    ''' <summary>
    ''' Splits the address in columns 8–37 at commas into street, number and complement, matches
    ''' columns 59–78 against tabtab table 1 and columns 39–58 against table 2, sets the matched
    ''' table-2 row's codigo to the table-1 acesso, and writes a tabreg row with OP2 61 whose
    ''' Comentario is a fixed-width address record.
    ''' </summary>
    Public Sub Rotina_Importação_Endereco()
        Dim ELR As Short
        Dim ELMat(999) As Integer
        Dim ELV(999) As String
        Dim p As Integer = 0
        Dim wnomearquivo As String
        Dim LastMatricula As String = ""
        Dim NomeBairro, NomeCidade As String
        Dim ELBairro(2000) As String
        Dim ELCidade(2000) As String
        '
        wnomearquivo = "\000801\000801_0001_IMP_Layout05_Endereco.TXT"
        FileOpen(30, wnomearquivo, OpenMode.Random, OpenAccess.Read, OpenShare.Shared, Len(rImporta))
        k = FileLen(wnomearquivo)
        Resposta = MsgBox("Tamanho do Arquivo = " & Str(k), MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Atenção - Confirme o Tamanho do Arquivo em bytes")
        If Not Resposta = vbYes Then
            End
        End If
        Call pbar1_Prepara(k)
        w1s = ""
        ' A second confirmation follows the first; either No stops the program.
        Resposta = MsgBox("ENDEREÇO = " & Str(k), MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Atenção - Confirme o Tamanho do Arquivo em bytes")
        If Not Resposta = vbYes Then
            End
        End If
        Call pbar1_Prepara(k)
        For z = 1 To k
            Call pbar1_Rotina()

            FileGet(30, rImporta, z)

            If rImporta.RegImporta = vbLf Then
                wwsNew(70) = Mid(LastMatricula, 1, 6)
                wwsNew(1) = Mid(LastMatricula, 8, 30)
                wwsNew(71) = ""
                wwsNew(72) = ""
                wwsNew(88) = ""
                z3 = 0
                ' Each comma moves to the next part: text before the first comma is the street,
                ' then the number, then the complement, and characters after a third comma are
                ' dropped, so "X,12,Y" gives "X", "12" and "Y".
                For p = 1 To Len(RTrim(wwsNew(1)))
                    If Mid(wwsNew(1), p, 1) = "," Then
                        z3 = z3 + 1
                    Else
                        If z3 = 0 Then wwsNew(71) = wwsNew(71) & Mid(wwsNew(1), p, 1)
                        If z3 = 1 Then wwsNew(72) = wwsNew(72) & Mid(wwsNew(1), p, 1)
                        If z3 = 2 Then wwsNew(88) = wwsNew(88) & Mid(wwsNew(1), p, 1)
                    End If
                Next
                ' An empty number becomes "SN".
                If RTrim(wwsNew(72)) = "" Then wwsNew(72) = "SN"
                wwsNew(73) = Mid(LastMatricula, 39, 20)
                wwsNew(74) = Mid(LastMatricula, 59, 20)
                wwsNew(75) = Mid(LastMatricula, 80, 2)
                ' Columns 83–87 and 89–91 are joined, dropping the separator at 88, so "12345-678"
                ' gives "12345678".
                wwsNew(76) = Mid(LastMatricula, 83, 5) & Mid(LastMatricula, 89, 3)
                wwsNew(77) = Mid(LastMatricula, 94, 2)
                wwsNew(78) = Mid(LastMatricula, 98, 9)
                '
                ww1(11) = 0
                ww1(22) = 0
                Acesso_TABTAB = 0
                ' TabTab is set to 1 before the read and xTabTab is then scanned for a row whose
                ' right-trimmed nome equals columns 59–78; the first match gives its acesso.
                TabTab = 1
                Call Leitura_TABTAB("", "")
                If xTabTab.Rows.Count > 0 Then
                    For p = 0 To xTabTab.Rows.Count - 1
                        xRow_TABTAB = xTabTab.Rows.Item(p)
                        ' Exact match after right-trimming both sides; case and inner spacing must
                        ' agree.
                        If RTrim(wwsNew(74)) = RTrim(xRow_TABTAB.Item("nome")) Then
                            ww1(11) = xRow_TABTAB.Item("acesso")
                            Exit For
                        End If
                    Next
                End If
                Acesso_TABTAB = 0
                TabTab = 2
                Call Leitura_TABTAB("", "")
                If xTabTab.Rows.Count > 0 Then
                    For p = 0 To xTabTab.Rows.Count - 1
                        xRow_TABTAB = xTabTab.Rows.Item(p)
                        If RTrim(wwsNew(73)) = RTrim(xRow_TABTAB.Item("nome")) Then
                            ww1(22) = xRow_TABTAB.Item("acesso")
                            ' If no table-1 row matched, ww1(11) is still 0 and that value is what
                            ' gets written into codigo.
                            Call ZeroAntes(ww1(11), 6)
                            SQLTEXTO = "UPDATE tabtab SET codigo = '" & CampoZero & "'"
                            SQLTEXTO = SQLTEXTO & " WHERE acesso = " & Str(ww1(22))
                            Call Gravacao_BANCODADOS(SQLTEXTO, "tabtab", "FOLHAFIX")
                            Exit For
                        End If
                    Next
                End If
                '
                wTabReg_Registro = Val(wwsNew(70))
                wTabReg_Hora = RTrim(Mid(Now, 12, 2) & Mid(Now, 15, 2))
                ' data1i comes from FolhaUSU_DataI here, while the other tabreg writers in this
                ' module use the employee's admission date.
                wTabReg_data1i = FolhaUSU_DataI
                wTabReg_data1f = "0"
                wTabReg_data2i = "0"
                wTabReg_data2f = "0"
                wTabReg_Motivo = 0
                wTabReg_Ref1 = 0
                ' Uses whatever entry of mTipoLogradouro ELTipoLogradouro currently points at, cut
                ' to 16 characters; this routine does not set that index.
                wTabReg_campotxt16 = RTrim(Mid(mTipoLogradouro(ELTipoLogradouro), 1, 16))
                wTabReg_campotxt24 = "0"
                wTabReg_OP1 = 1
                wTabReg_OP2 = 61
                ' The Comentario layout is street padded to 40, number to 6, complement to 20,
                ' table-2 acesso 6, table-1 acesso 6, postcode 8, two 2-character fields, 8
                ' spaces, a 9-character field and a final "0": 108 characters in all.
                w1s = RTrim(wwsNew(71)) & Space(40 - Len(RTrim(wwsNew(71))))

                ' A number longer than six characters would not fit its slot, so it is moved into
                ' the complement and the number becomes "SN".
                If Len(RTrim(wwsNew(72))) > 6 Then
                    wwsNew(88) = wwsNew(72)
                    wwsNew(72) = "SN"
                End If
                w1s = w1s & RTrim(wwsNew(72)) & Space(6 - Len(RTrim(wwsNew(72))))

                w1s = w1s & RTrim(wwsNew(88)) & Space(20 - Len(RTrim(wwsNew(88))))

                ' ZeroAntes is called again for each code slot and CampoZero is read right away,
                ' because the next call overwrites it.
                Call ZeroAntes(ww1(22), 6)
                w1s = w1s & RTrim(Mid(CampoZero, 1, 6)) & Space(6 - Len(RTrim(Mid(CampoZero, 1, 6))))

                Call ZeroAntes(ww1(11), 6)
                w1s = w1s & RTrim(Mid(CampoZero, 1, 6)) & Space(6 - Len(RTrim(Mid(CampoZero, 1, 6))))

                w1s = w1s & RTrim(wwsNew(76)) & Space(8 - Len(RTrim(wwsNew(76))))

                w1s = w1s & RTrim(wwsNew(75)) & Space(2 - Len(RTrim(wwsNew(75))))

                w1s = w1s & RTrim(wwsNew(77)) & Space(2 - Len(RTrim(wwsNew(77))))

                w1s = w1s & Space(8)
                w1s = w1s & RTrim(wwsNew(78)) & Space(9 - Len(RTrim(wwsNew(78))))
                w1s = w1s & "0"

                wTabReg_Comentario = w1s
                '
                Call Gravacao_TabREG()

                LastMatricula = ""
            Else
                LastMatricula = LastMatricula & rImporta.RegImporta
            End If
        Next
        '
        End

    End Sub


    ''' <summary>
    ''' Collects the distinct values of columns 39–58 into ELBairro and of columns 59–78 into
    ''' ELCidade across the whole file, then inserts each city into tabtab with codigo "0001" and
    ''' each neighbourhood with codigo "0000", with tabela taken from ZeroAntes(1, 3) and
    ''' ZeroAntes(2, 3) respectively.
    ''' </summary>
    Public Sub Rotina_Importação_Cidades_Bairros()
        Dim ELR As Short
        Dim ELMat(999) As Integer
        Dim ELV(999) As String
        Dim p As Integer = 0
        Dim wnomearquivo As String
        Dim LastMatricula As String = ""
        Dim NomeBairro, NomeCidade As String
        Dim ELBairro(2000) As String
        Dim ELCidade(2000) As String
        '
        wnomearquivo = "\000801\000801_0001_IMP_Layout05_Endereco.TXT"
        FileOpen(30, wnomearquivo, OpenMode.Random, OpenAccess.Read, OpenShare.Shared, Len(rImporta))
        k = FileLen(wnomearquivo)
        Resposta = MsgBox("Tamanho do Arquivo = " & Str(k), MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Atenção - Confirme o Tamanho do Arquivo em bytes")
        If Not Resposta = vbYes Then
            End
        End If
        Call pbar1_Prepara(k)
        w1s = ""
        Resposta = MsgBox("Bairro - Cidade = " & Str(k), MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Atenção - Confirme o Tamanho do Arquivo em bytes")
        If Not Resposta = vbYes Then
            End
        End If
        Call pbar1_Prepara(k)
        EL = 0
        ELBairros = 0
        ELCidades = 0
        For z = 1 To k
            Call pbar1_Rotina()

            FileGet(30, rImporta, z)

            If rImporta.RegImporta = vbLf Then
                OK = 1
                ' De-duplication is a linear search over the names collected so far, comparing
                ' right-trimmed text; the first occurrence is kept with its original padding.
                For p = 1 To ELBairros
                    If RTrim(Mid(LastMatricula, 39, 20)) = RTrim(ELBairro(p)) Then
                        OK = 0
                        Exit For
                    End If
                Next
                If OK = 1 Then
                    ' Arrays are filled from index 1 and sized 0–2000, so more than 2000 distinct
                    ' names would index past the bounds and raise an error.
                    ELBairros = ELBairros + 1
                    ELBairro(ELBairros) = Mid(LastMatricula, 39, 20)
                End If
                OK = 1
                For p = 1 To ELCidades
                    If RTrim(Mid(LastMatricula, 59, 20)) = RTrim(ELCidade(p)) Then
                        OK = 0
                        Exit For
                    End If
                Next
                If OK = 1 Then
                    ELCidades = ELCidades + 1
                    ELCidade(ELCidades) = Mid(LastMatricula, 59, 20)
                End If
                LastMatricula = ""
            Else
                LastMatricula = LastMatricula & rImporta.RegImporta
            End If
        Next
        '
        SR_EvitaDUP.EvitaDUP_Aviso_em_Processamento(1, "Gravando CIDADES")
        For z = 1 To ELCidades
            ' Cities get codigo "0001" and neighbourhoods "0000"; textomemo is "0" for both.
            wwsNew(1) = "0001"
            wwsNew(2) = ELCidade(z)
            wwsNew(3) = "0"
            Call ZeroAntes(1, 3)
            Acesso_TABTAB = Val(Mid(FrmTABTABx.ListTAB.Text, 1, 6))
            ' The tabela value is CampoZero from the ZeroAntes call just above, read before any
            ' other call can replace it.
            SQLTEXTO = "INSERT INTO tabtab (situacao, tabela, codigo, nome, textomemo) VALUES ('" & "A" _
                                                                    & "','" & CampoZero _
                                                                    & "','" & wwsNew(1) _
                                                                    & "','" & TextoSQL(wwsNew(2)) _
                                                                    & "','" & wwsNew(3) & "')"

            Call Gravacao_BANCODADOS(SQLTEXTO, "tabtab", "folhafix")
        Next
        '
        SR_EvitaDUP.EvitaDUP_Aviso_em_Processamento(1, "Gravando Bairros")
        For z = 1 To ELBairros
            wwsNew(1) = "0000"
            wwsNew(2) = ELBairro(z)
            wwsNew(3) = "0"
            Call ZeroAntes(2, 3)
            Acesso_TABTAB = Val(Mid(FrmTABTABx.ListTAB.Text, 1, 6))
            SQLTEXTO = "INSERT INTO tabtab (situacao, tabela, codigo, nome, textomemo) VALUES ('" & "A" _
                                                                    & "','" & CampoZero _
                                                                    & "','" & wwsNew(1) _
                                                                    & "','" & TextoSQL(wwsNew(2)) _
                                                                    & "','" & wwsNew(3) & "')"

            Call Gravacao_BANCODADOS(SQLTEXTO, "tabtab", "folhafix")
        Next
        '
        End

    End Sub
    '
    Public Sub Rotina_Importacao_TABCAD_Etapa3()
        ' Updates dataadmissao, datanascimento, datademissao, nomemae, sexo, funcao and
        ' centrocusto in tabcad from one line per employee, with the registration in columns 1–6;
        ' funcao and centrocusto are also copied into funcaow and centrocustow. Registrations
        ' missing from tabcad are skipped.
        Dim ELR As Short
        Dim ELMat(999) As Integer
        Dim ELV(999) As String
        Dim p As Integer = 0
        Dim wnomearquivo As String
        Dim LastMatricula As String = ""
        '
        wnomearquivo = "\000801\000801_0001_IMP_Layout04.TXT"
        FileOpen(30, wnomearquivo, OpenMode.Random, OpenAccess.Read, OpenShare.Shared, Len(rImporta))
        k = FileLen(wnomearquivo)
        Resposta = MsgBox("Tamanho do Arquivo = " & Str(k), MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Atenção - Confirme o Tamanho do Arquivo em bytes")
        If Not Resposta = vbYes Then
            End
        End If
        Call pbar1_Prepara(k)
        w1s = ""
        Resposta = MsgBox("Datas/Mae/Funcao/CC Tamanho do Arquivo = " & Str(k), MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Atenção - Confirme o Tamanho do Arquivo em bytes")
        If Not Resposta = vbYes Then
            End
        End If
        Call pbar1_Prepara(k)
        EL = 0
        For z = 1 To k
            Call pbar1_Rotina()

            FileGet(30, rImporta, z)

            If rImporta.RegImporta = vbLf Then
                wwsNew(70) = Mid(LastMatricula, 1, 6)
                '
                wwsNew(71) = Mid(LastMatricula, 8, 10)              '   DATA ADMISSAO
                Call Texto_NumeroTotal(wwsNew(71))
                ' Digits are rearranged so the last four come first, e.g. "12345678" becomes
                ' "56783412"; the same rearrangement is applied to all three dates.
                wwsNew(71) = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
                '
                wwsNew(72) = Mid(LastMatricula, 19, 10)              '   DATA NASCIMENTO
                Call Texto_NumeroTotal(wwsNew(72))
                wwsNew(72) = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
                '
                wwsNew(73) = Mid(LastMatricula, 30, 10)              '   DATA deminissao
                Call Texto_NumeroTotal(wwsNew(73))
                wwsNew(73) = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
                ' A blank dismissal date is stored as "0" instead of an empty string.
                If RTrim(wwsNew(73)) = "" Then wwsNew(73) = "0"
                '
                wwsNew(74) = Mid(LastMatricula, 41, 40)              '   NOME MAE
                wwsNew(75) = Mid(LastMatricula, 112, 1)             '   SEXO
                wwsNew(81) = Mid(LastMatricula, 114, 4)             '   FUNCAO
                ' The cost-centre code is "00", columns 150–151, a dot, then columns 158–161: "05"
                ' and "1234" give "0005.1234".
                wwsNew(82) = "00" & Mid(LastMatricula, 150, 2) & "." & Mid(LastMatricula, 158, 4)             '   Centro de Custo

                Call Leitura_TABCAD_1REG(Val(wwsNew(70)))
                If xTabCAD.Rows.Count > 0 Then
                    ' Dates are written quoted here, whereas Rotina_Importacao_TABCAD_DataAdm
                    ' writes them as unquoted numbers.
                    SQLTEXTO = "UPDATE tabcad SET dataadmissao = '" & TextoSQL(wwsNew(71)) _
                                        & "' , datanascimento = '" & TextoSQL(wwsNew(72)) _
                                         & "' , datademissao = '" & TextoSQL(wwsNew(73)) _
                                                & "' , nomemae = '" & TextoSQL(wwsNew(74)) _
                                                    & "' , sexo = '" & TextoSQL(wwsNew(75)) & "'"
                    ' funcao is numeric, so Str(Val()) drops leading zeros: "0042" becomes " 42".
                    SQLTEXTO = SQLTEXTO & " , funcao = " & Str(Val(wwsNew(81)))
                    SQLTEXTO = SQLTEXTO & " , funcaow = " & Str(Val(wwsNew(81)))
                    SQLTEXTO = SQLTEXTO & " , centrocusto = '" & TextoSQL(wwsNew(82)) & "'"
                    SQLTEXTO = SQLTEXTO & " , centrocustow = '" & TextoSQL(wwsNew(82)) & "'"

                    SQLTEXTO = SQLTEXTO & " WHERE registro = " & Str(Val(wwsNew(70)))

                    Call Gravacao_BANCODADOS(SQLTEXTO, "tabcad", "FOLHAnnn")
                End If


                LastMatricula = ""
            Else
                LastMatricula = LastMatricula & rImporta.RegImporta
            End If
        Next
        '
        End
    End Sub
    '
    Public Sub Rotina_Importacao_TABCAD_Etapa2_CPF_RG_PIS_CTPS()
        ' Updates cpf, id_num, id_orgao, id_data, pis, ctps_numero, ctps_serie and ctps_data in
        ' tabcad for each registration in columns 1–6 that already exists.
        Dim ELR As Short
        Dim ELMat(999) As Integer
        Dim ELV(999) As String
        Dim p As Integer = 0
        Dim wnomearquivo As String
        Dim LastMatricula As String = ""
        '
        wnomearquivo = "\000801\000801_0001_IMP_Layout01.TXT"
        FileOpen(30, wnomearquivo, OpenMode.Random, OpenAccess.Read, OpenShare.Shared, Len(rImporta))
        k = FileLen(wnomearquivo)
        Resposta = MsgBox("Tamanho do Arquivo = " & Str(k), MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Atenção - Confirme o Tamanho do Arquivo em bytes")
        If Not Resposta = vbYes Then
            End
        End If
        Call pbar1_Prepara(k)
        w1s = ""
        Resposta = MsgBox("CPF-RG = Tamanho do Arquivo = " & Str(k), MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Atenção - Confirme o Tamanho do Arquivo em bytes")
        If Not Resposta = vbYes Then
            End
        End If
        Call pbar1_Prepara(k)
        EL = 0
        For z = 1 To k
            Call pbar1_Rotina()

            FileGet(30, rImporta, z)

            If rImporta.RegImporta = vbLf Then
                wwsNew(70) = Mid(LastMatricula, 1, 6)
                '
                wwsNew(71) = Mid(LastMatricula, 43, 11)             '   cpf
                wwsNew(72) = Mid(LastMatricula, 67, 11)             '   id_num
                wwsNew(73) = Mid(LastMatricula, 82, 6)              '   id_orgao
                ' Characters 109–112, 106–107 and 103–104 are joined, skipping the separators:
                ' "12/34/5678" at column 103 gives "56783412".
                wwsNew(74) = Mid(LastMatricula, 109, 4) & Mid(LastMatricula, 106, 2) & Mid(LastMatricula, 103, 2)             '   id_data
                ' A zero or blank id_data falls back to a fixed literal.
                If Val(wwsNew(74)) = 0 Then wwsNew(74) = "20000101"
                wwsNew(75) = Mid(LastMatricula, 55, 11)             '   PIS
                wwsNew(76) = "20000101"             '   PIS DATA
                '
                wwsNew(81) = Mid(LastMatricula, 114, 7)             '   ctps_numero
                wwsNew(82) = Mid(LastMatricula, 126, 5)             '   ctps_serie
                wwsNew(83) = Mid(LastMatricula, 138, 4) & Mid(LastMatricula, 135, 2) & Mid(LastMatricula, 132, 2)             '   ctps_data
                '
                For p = 71 To 83
                    ' Every slot from 71 to 83 is checked, so any blank field is stored as "0"
                    ' rather than as an empty string.
                    If RTrim(wwsNew(p)) = "" Then wwsNew(p) = "0"
                Next
                '
                Call Leitura_TABCAD_1REG(Val(wwsNew(70)))
                If xTabCAD.Rows.Count > 0 Then
                    ' All values are quoted and passed through TextoSQL, so digits keep their
                    ' leading zeros.
                    SQLTEXTO = "UPDATE tabcad SET cpf = '" & TextoSQL(wwsNew(71)) _
                    & "' , id_num = '" & TextoSQL(wwsNew(72)) _
                    & "' , id_orgao = '" & TextoSQL(wwsNew(73)) _
                    & "' , id_data = '" & TextoSQL(wwsNew(74)) _
                    & "' , pis = '" & TextoSQL(wwsNew(75)) & "'"
                    '
                    SQLTEXTO = SQLTEXTO & " , ctps_numero = '" & TextoSQL(wwsNew(81)) & "'"
                    SQLTEXTO = SQLTEXTO & " , ctps_serie = '" & TextoSQL(wwsNew(82)) & "'"
                    SQLTEXTO = SQLTEXTO & " , ctps_data = '" & TextoSQL(wwsNew(83)) & "'"
                    '
                    SQLTEXTO = SQLTEXTO & " WHERE registro = " & Str(Val(wwsNew(70)))

                    Call Gravacao_BANCODADOS(SQLTEXTO, "tabcad", "FOLHAnnn")
                End If


                LastMatricula = ""
            Else
                LastMatricula = LastMatricula & rImporta.RegImporta
            End If
        Next
        End
    End Sub

    ''' <summary>
    ''' Writes one tabreg row with OP2 145, Ref1 "2" and campotxt16 "A" for each line whose
    ''' registration in columns 2–7 is in tabcad, with data1i taken from dataadmissao.
    ''' </summary>
    Public Sub Rotina_Importacao_VT()
        Dim ELR As Short
        Dim ELMat(999) As Integer
        Dim ELV(999) As String
        Dim p As Integer = 0
        Dim wnomearquivo As String
        Dim LastMatricula As String = ""
        '
        FileClose(30)
        wnomearquivo = "C:\EVLEDEX02CAD\EVLEDEX02_VT.txt"
        ' The byte count is a literal, so the loop reads exactly that many records.
        k = 19833
        FileOpen(30, wnomearquivo, OpenMode.Random, OpenAccess.Read, OpenShare.Shared, Len(rImporta))
        Resposta = MsgBox("VALE TRANSPORTE = " & "Tamanho do Arquivo = " & Str(k), MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Atenção - Confirme o Tamanho do Arquivo em bytes")
        If Not Resposta = vbYes Then
            End
        End If
        Call pbar1_Prepara(k)
        EL = 0
        For z = 1 To k
            Call pbar1_Rotina()

            FileGet(30, rImporta, z)

            If rImporta.RegImporta = vbLf Then
                wwsNew(70) = Mid(LastMatricula, 2, 6)
                Call Leitura_TABCAD_1REG(Val(wwsNew(70)))
                If xTabCAD.Rows.Count > 0 Then
                    ' Each wTabReg_ field used here is set before the argument-less
                    ' Gravacao_TabREG call.
                    wTabReg_Registro = Val(wwsNew(70))
                    wTabReg_OS = "150910"
                    wTabReg_Empresa = Empresa_Codigo
                    wTabReg_Hora = RTrim(Mid(Now, 12, 2) & Mid(Now, 15, 2))
                    wTabReg_data1i = xRow_CAD.Item("dataadmissao")
                    wTabReg_data1f = "0"
                    wTabReg_data2i = "0"
                    wTabReg_data2f = "0"
                    wTabReg_Motivo = 0
                    wTabReg_Ref1 = "2"
                    wTabReg_campotxt16 = "A"
                    wTabReg_campotxt24 = "0"
                    wTabReg_OP1 = 1
                    wTabReg_OP2 = 145
                    wTabReg_Comentario = "0"
                    Call Gravacao_TabREG()
                End If

                LastMatricula = ""
            Else
                LastMatricula = LastMatricula & rImporta.RegImporta
            End If
        Next
        '
        End

    End Sub

    ''' <summary>
    ''' Sets pis from columns 46–56 and, for every employee found, overwrites horastrab,
    ''' horastrabsemana, sindicato, horario, vinculo and nacionalidade (and their w-suffixed copies)
    ''' with fixed values.
    ''' </summary>
    Public Sub Rotina_Importacao_TABCAD_PIS()
        Dim ELR As Short
        Dim ELMat(999) As Integer
        Dim ELV(999) As String
        Dim p As Integer = 0
        Dim wnomearquivo As String
        Dim LastMatricula As String = ""
        '
        FileClose(30)
        wnomearquivo = "C:\EVLEDEX_TABCAD_PIS.txt"          '   PIS
        k = 17015
        FileOpen(30, wnomearquivo, OpenMode.Random, OpenAccess.Read, OpenShare.Shared, Len(rImporta))
        Resposta = MsgBox("PIS = Tamanho do Arquivo = " & Str(k), MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Atenção - Confirme o Tamanho do Arquivo em bytes")
        If Not Resposta = vbYes Then
            End
        End If
        Call pbar1_Prepara(k)
        EL = 0
        For z = 1 To k
            Call pbar1_Rotina()

            FileGet(30, rImporta, z)

            If rImporta.RegImporta = vbLf Then
                ' The registration in this layout is in columns 3–8, one column to the right of
                ' most other layouts here.
                wwsNew(70) = Mid(LastMatricula, 3, 6)                   '   REGISTRO
                wwsNew(71) = Mid(LastMatricula, 46, 11)                 '   PIS
                '
                Call Leitura_TABCAD_1REG(Val(wwsNew(70)))
                If xTabCAD.Rows.Count > 0 Then
                    ' Only pis comes from the file; every other column in this update gets the
                    ' same literal for all employees.
                    SQLTEXTO = "UPDATE tabcad SET pis = '" & TextoSQL(wwsNew(71)) _
                    & "' , horastrab = 220 , horastrabw = 220 , horastrabsemana = 44 , horastrabsemanaw = 44 , sindicato = 2 , " _
                    & "sindicatow = 2 , horario = 1 , horariow = 1 , vinculo = 10 , nacionalidade = 10 WHERE registro = " & Str(Val(wwsNew(70)))
                    Call Gravacao_BANCODADOS(SQLTEXTO, "tabcad", "FOLHAnnn")
                End If

                LastMatricula = ""
            Else
                LastMatricula = LastMatricula & rImporta.RegImporta
            End If
        Next
        '
        End

    End Sub

    ''' <summary>
    ''' Sets centrocusto and centrocustow from the code in columns 80–87 when that code already
    ''' exists in tabcc, then records the change as a tabreg row with OP2 11 and the code in
    ''' campotxt24.
    ''' </summary>
    Public Sub Rotina_Importacao_TabCAD_CC()
        Dim wAno, wMes As Short
        Dim wSync As Short
        Dim x As Integer
        Dim ELMat(999) As Integer
        Dim ELV(999) As String
        Dim wnomearquivo As String
        '
        Dim LastMatricula As String = ""
        Call Leitura_TabFuncao(0)
        '
        FileClose(30)
        wnomearquivo = "C:\EVLEDEX\EVLEDEX01\EVLEDEX01CAD\EVLEDEX01_FUNCAO_DEP.TXT"
        FileOpen(30, wnomearquivo, OpenMode.Random, OpenAccess.Read, OpenShare.Shared, Len(rImporta))
        k = FileLen(wnomearquivo)
        Resposta = MsgBox("TABCAD - CC = Tamanho do Arquivo = " & Str(k), MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Atenção - Confirme o Tamanho do Arquivo em bytes")
        If Not Resposta = vbYes Then End
        Call pbar1_Prepara(k)
        EL = 0
        ' tabcc is read once before the loop, and every line is checked against that one snapshot.
        Call Leitura_TabCC("", "", "codigo")
        For z = 1 To k
            Call pbar1_Rotina()

            FileGet(30, rImporta, z)

            If rImporta.RegImporta = vbLf Then
                wwsNew(70) = Mid(LastMatricula, 2, 6)
                OK = 0
                If Val(wwsNew(70)) > 0 Then
                    wwsNew(71) = RTrim(Mid(LastMatricula, 80, 8))
                    wwsNew(72) = Mid(LastMatricula, 93, 30)
                    If RTrim(wwsNew(70)) <> "" Then
                        OK = 0
                        If xTabCC.Rows.Count > 0 Then
                            For x = 0 To xTabCC.Rows.Count - 1
                                xRow_CC = xTabCC.Rows.Item(x)
                                If RTrim(wwsNew(71)) = RTrim(xRow_CC.Item("codigo")) Then
                                    wwsNew(73) = Str(xRow_CC.Item("codigo"))
                                    ' Here a match enables the write, the reverse of
                                    ' Rotina_Importacao_CC_Novos, where a match blocks the insert.
                                    OK = 1            '----- JA INSERIDO
                                    Exit For
                                End If
                            Next
                        End If
                    End If
                End If
                If OK = 1 Then
                    Call Leitura_TABCAD_1REG(Val(wwsNew(70)))
                    If xTabCAD.Rows.Count > 0 Then
                        xRow_CAD = xTabCAD.Rows.Item(0)
                        ' The code is written without quotes in this update, while tabcc inserts
                        ' quote it, so it must be numeric text here.
                        SQLTEXTO = "UPDATE tabcad SET centrocusto = " & wwsNew(71) & ", centrocustow = " & wwsNew(71) & " WHERE registro = " & Str(Val(wwsNew(70)))
                        Call Gravacao_BANCODADOS(SQLTEXTO, "tabcad", "FOLHAnnn")
                        '
                        wTabReg_Registro = Val(wwsNew(70))
                        wTabReg_OS = "150910"
                        wTabReg_Empresa = Empresa_Codigo
                        wTabReg_Hora = RTrim(Mid(Now, 12, 2) & Mid(Now, 15, 2))
                        wTabReg_data1i = xRow_CAD.Item("dataadmissao")
                        wTabReg_data1f = "0"
                        wTabReg_data2i = "0"
                        wTabReg_data2f = "0"
                        wTabReg_Motivo = 0
                        wTabReg_Ref1 = "0"
                        wTabReg_campotxt16 = "00000000"
                        ' campotxt24 carries the new cost-centre code and campotxt16 a row of
                        ' zeros.
                        wTabReg_campotxt24 = wwsNew(71)
                        wTabReg_OP1 = 1
                        wTabReg_OP2 = 11
                        wTabReg_Comentario = "0"

                        Call Gravacao_TabREG()
                    End If
                End If

                LastMatricula = ""

            Else
                LastMatricula = LastMatricula & rImporta.RegImporta
            End If
        Next
        '

        End

    End Sub

    ''' <summary>
    ''' Sets tabcad.sexo from columns 114–115 for the registration in columns 2–7 through an UPDATE
    ''' with ? markers. Before that it fills wws(1)–wws(11) and wws(55) from payroll globals and
    ''' FrmMovIx fields, but the statement itself takes only the trimmed sex code and the
    ''' registration.
    ''' </summary>
    Public Sub Rotina_Importacao_TABCAD_Sexo()
        Dim ELR As Short
        Dim ELMat(999) As Integer
        Dim ELV(999) As String
        Dim p As Integer = 0
        Dim wnomearquivo As String
        Dim LastMatricula As String = ""
        '
        FileClose(30)
        wnomearquivo = "C:\EVLEDEX_TABCAD_SEXO.txt"
        k = 14265
        FileOpen(30, wnomearquivo, OpenMode.Random, OpenAccess.Read, OpenShare.Shared, Len(rImporta))
        Resposta = MsgBox("SEXO = " & "Tamanho do Arquivo = " & Str(k), MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Atenção - Confirme o Tamanho do Arquivo em bytes")
        If Not Resposta = vbYes Then
            End
        End If
        Call pbar1_Prepara(k)
        EL = 0
        For z = 1 To k
            Call pbar1_Rotina()

            FileGet(30, rImporta, z)

            If rImporta.RegImporta = vbLf Then
                wwsNew(70) = Mid(LastMatricula, 2, 6)                                                                           '   Matricula
                wwsNew(71) = Mid(LastMatricula, 114, 2)
                OK = 1
                If OK = 1 Then
                    ' The wws slots are shared globals, so these assignments overwrite whatever an
                    ' earlier routine left there.
                    wws(1) = Str(Empresa_Codigo)                                               '   Empresa
                    wws(2) = wwsNew(70)                                                                         '   Registro
                    wws(3) = Str(FolhaUSU)                                  '    Mes
                    wws(4) = Mid(FrmMovIx.lblMov_Verba2.Text, 1, 4)                       '   Verba
                    wws(5) = FolhaUSU_Tipo                                  '   WSeParacao do LANCAMENTO DE 13. SALARIO
                    Call ZeroAntes(FolhaUSU_SEQ, 2)                                                    '   SEQUENCIA PARA Mais de UM LANCAMENTO
                    wws(55) = CampoZero

                    If Opcao = "MOV_INC_FERIAS" Then wws(5) = "F"
                    wws(6) = Mid(FrmMovIx.lblMOV_Complemento.Text, 1, 6)                          '   Matricula QUE SUBSTITUI O TITULAR

                    If RTrim(wws(6)) = "" Then wws(6) = "0"

                    ' Days come from txtMov_Dias; when that converts to nothing or "0", the
                    ' quantity from txtMOV_QTD is used instead.
                    Call Texto_Numero(FrmMovIx.txtMov_Dias.Text)
                    wws(7) = CampoNumero
                    If RTrim(wws(7)) = "" Then
                        wws(7) = "0"
                    End If
                    ' Compared as text, so only an exact "0" triggers the fallback.
                    If wws(7) = "0" Then
                        Call Texto_Numero(FrmMovIx.txtMOV_QTD.Text)
                        wws(7) = CampoNumero
                        If RTrim(wws(7)) = "" Then
                            wws(7) = "0"
                        End If
                    End If
                    '   LEITURA DO VALOR DO LANCAMENTO
                    Call Texto_Numero(FrmMovIx.txtMOV_VALOR.Text)
                    wws(8) = CampoNumero
                    If RTrim(wws(8)) = "" Then wws(8) = "0"
                    Call Texto_Numero(FrmMovIx.lblMov_Lote2.Text)
                    wws(9) = CampoNumero
                    If RTrim(wws(9)) = "" Then wws(9) = "0"
                    '
                    wws(10) = "M"
                    wws(11) = Str(AcessoFixo_TabUSU)
                    ' OleDb binds ? markers by position, so the extra arguments must stay in this
                    ' order: trimmed sex first, numeric registration second.
                    SQLTEXTO = "UPDATE tabcad SET sexo = ? WHERE registro = ?"
                    Call Gravacao_BANCODADOS(SQLTEXTO, "tabcad", "FOLHAnnn", Trim(wwsNew(71)), Val(wwsNew(70)))

                End If
                LastMatricula = ""

            Else
                LastMatricula = LastMatricula & rImporta.RegImporta
            End If
        Next
        End
    End Sub

    ''' <summary>
    ''' Inserts one tabdep row for each line whose first character is not "-" and whose columns 3–8
    ''' hold a positive registration, taking the name, sex, birth date and registry fields from
    ''' fixed columns. dataentrega is the employee's admission date, raised to the birth date when
    ''' that is later.
    ''' </summary>
    Public Sub Rotina_Importacao_TABDEP()
        Dim wAno, wMes As Short
        Dim ELMat(999) As Integer
        Dim ELV(999) As String
        Dim p As Integer = 0
        Dim wnomearquivo As String
        '
        Dim LastMatricula As String = ""
        '
        FileClose(30)
        wnomearquivo = "C:\EVLEDEX04CAD\EVLEDEX04_DEP.txt"
        FileOpen(30, wnomearquivo, OpenMode.Random, OpenAccess.Read, OpenShare.Shared, Len(rImporta))
        k = FileLen(wnomearquivo)
        Resposta = MsgBox("DEPENDENTES = " & "Tamanho do Arquivo = " & Str(k), MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Atenção - Confirme o Tamanho do Arquivo em bytes")
        If Not Resposta = vbYes Then
            End
        End If
        Call pbar1_Prepara(k)
        EL = 0
        For z = 1 To k
            Call pbar1_Rotina()

            FileGet(30, rImporta, z)

            If rImporta.RegImporta = vbLf Then
                wwsNew(70) = Mid(LastMatricula, 3, 6)
                wwsNew(71) = Mid(LastMatricula, 23, 40)
                OK = 1
                ' Lines starting with "-" are skipped.
                If Mid(LastMatricula, 1, 1) <> "-" Then
                    wwsNew(70) = Mid(LastMatricula, 3, 6)
                    If Val(wwsNew(70)) > 0 Then
                        Call Leitura_TABCAD_1REG(Val(wwsNew(70)))
                        wwsNew(71) = Mid(LastMatricula, 23, 40)
                        wwsNew(72) = Mid(LastMatricula, 80, 1)
                        wwsNew(73) = Mid(LastMatricula, 86, 1)
                        ' Characters 139–142, 136–137 and 133–134 are joined, skipping the
                        ' separators: "12/34/5678" at column 133 gives "56783412".
                        wwsNew(74) = Mid(LastMatricula, 139, 4) & Mid(LastMatricula, 136, 2) & Mid(LastMatricula, 133, 2)
                        wwsNew(75) = Mid(LastMatricula, 146, 16)
                        If RTrim(wwsNew(75)) = "" Then wwsNew(75) = "0"
                        wwsNew(76) = Mid(LastMatricula, 173, 16)
                        wwsNew(77) = Mid(LastMatricula, 193, 8)
                        wwsNew(78) = Mid(LastMatricula, 213, 8)
                        wwsNew(79) = Mid(LastMatricula, 233, 8)
                        wwsNew(80) = Mid(LastMatricula, 260, 4) & Mid(LastMatricula, 263, 2) & Mid(LastMatricula, 266, 2)
                        If RTrim(wwsNew(80)) = "" Then wwsNew(80) = xRow_CAD.Item("dataadmissao")
                        wwsNew(80) = xRow_CAD.Item("dataadmissao")
                        ' This is a text comparison; when both values are eight-digit strings with
                        ' the year first it follows date order, e.g. "56783412" < "56790101".
                        If wwsNew(80) < wwsNew(74) Then wwsNew(80) = wwsNew(74)
                        wwsNew(81) = Mid(LastMatricula, 273, 1)
                        wwsNew(82) = Mid(LastMatricula, 293, 1)
                        SQLTEXTO = "INSERT INTO tabdep (situacao, registro, nome, datanasc, dataentrega, relacao, cartorio, numregistro, livro, folha, sexo, descir, descsf, especial, datainclusao, horainclusao, cpf, id_num) VALUES ('"
                        ' Str(21) yields " 21", with a leading space, which is what goes into
                        ' relacao; Str(0) likewise gives " 0" for cpf and id_num. datainclusao and
                        ' horainclusao are fixed literals.
                        SQLTEXTO = SQLTEXTO & "A','" _
                                    & TextoSQL(wwsNew(70)) & "','" _
                                    & TextoSQL(wwsNew(71)) & "','" _
                                    & TextoSQL(wwsNew(74)) & "','" _
                                    & TextoSQL(wwsNew(80)) & "','" _
                                    & Str(21) & "','" _
                                    & TextoSQL(wwsNew(76)) & "','" _
                                    & TextoSQL(wwsNew(77)) & "','" _
                                    & TextoSQL(wwsNew(78)) & "','" _
                                    & TextoSQL(wwsNew(79)) & "','" _
                                    & TextoSQL(wwsNew(72)) & "','" _
                                    & TextoSQL(wwsNew(81)) & "','" _
                                    & TextoSQL(wwsNew(82)) & "','N','20000101','1000','" _
                                    & Str(0) & "','" _
                                    & Str(0) & "')"

                        Call Gravacao_BANCODADOS(SQLTEXTO, "tabdep", "FOLHAnnn")
                    End If
                End If
                '
                LastMatricula = ""

            Else
                LastMatricula = LastMatricula & rImporta.RegImporta
            End If
        Next
        '
        End
    End Sub


    ''' <summary>
    ''' Inserts one tabmov row per line with verba "0088", taking valor from columns 128–133 through
    ''' Texto_Numero; folha comes from FolhaUSU and qtd is "0".
    ''' </summary>
    Public Sub Rotina_Importacao_TABMOV_FERIADO()
        Dim wAno, wMes As Short
        Dim ELMat(999) As Integer
        Dim ELV(999) As String
        Dim p As Integer = 0
        Dim wnomearquivo As String
        '
        Dim LastMatricula As String = ""
        '
        FileClose(30)
        wnomearquivo = "C:\EVLEDEX02_201101_FERIADO.txt"          '   NOVEMBRO    
        k = 11070
        ' wws(4) is set once before the loop and not changed inside it, so every row gets this
        ' verba.
        wws(4) = "0088"          '   Horas Trabalhadas
        FileOpen(30, wnomearquivo, OpenMode.Random, OpenAccess.Read, OpenShare.Shared, Len(rImporta))
        Resposta = MsgBox("EVLEDEX 2001 01 = TABMOV = FERIADO = Tamanho do Arquivo = " & Str(k), MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Atenção - Confirme o Tamanho do Arquivo em bytes")
        If Not Resposta = vbYes Then
            End
        End If
        Call pbar1_Prepara(k)
        EL = 0
        For z = 1 To k
            Call pbar1_Rotina()

            FileGet(30, rImporta, z)

            If rImporta.RegImporta = vbLf Then
                wwsNew(70) = Mid(LastMatricula, 2, 6)           '   MATRICULA
                wwsNew(71) = Mid(LastMatricula, 128, 6)         '  FUNCAO
                OK = 1
                If OK = 1 Then
                    wws(1) = Str(Empresa_Codigo)                                               '   Empresa
                    wws(2) = wwsNew(70)                                                                         '   Registro
                    wws(3) = Str(FolhaUSU)                                  '    Mes
                    wws(5) = FolhaUSU_Tipo                                  '   WSeParacao do LANCAMENTO DE 13. SALARIO
                    ' folhaseq is fixed at "0001", and lote, origem and usuario are literals for
                    ' every row.
                    wws(55) = "0001"
                    wws(6) = "0"
                    wws(7) = "0"

                    Call Texto_Numero(wwsNew(71))
                    wws(8) = CampoNumero
                    If RTrim(wws(8)) = "" Then
                        wws(8) = "0"
                    End If
                    wws(9) = "100915"
                    wws(10) = "M"
                    wws(11) = Str(1)
                    SQLTEXTO = "INSERT INTO tabmov (empresa, situacao, registro, folha, verba, folhatipo, folhaseq, complemento, qtd, valor, lote, origem, usuario) VALUES ('"
                    ' Values follow the 13 listed columns in order, with wws(55) in the folhaseq
                    ' position; changing the column list means moving the matching value too.
                    SQLTEXTO = SQLTEXTO & wws(1) & "','" & "A" & "','" & TextoSQL(wws(2)) & "','" & wws(3) & "','" & wws(4) & "','" & wws(5) & "','" & wws(55) & "','" & wws(6) & "','" & wws(7) & "','" & wws(8) & "','" & wws(9) & "','" & wws(10) & "','" & wws(11) & "')"
                    Call Gravacao_BANCODADOS(SQLTEXTO, "tabmov", "FOLHAnnn")
                End If
                LastMatricula = ""

            Else
                LastMatricula = LastMatricula & rImporta.RegImporta
            End If
        Next
        End

    End Sub


    ''' <summary>
    ''' Inserts tabmov rows for the verba already in wws(4), skipping employees dismissed before the
    ''' current payroll month. qtd comes from columns 113–118 and valor from columns 128–133; when
    ''' valor is nonzero the last two digits of qtd are rescaled by 60/100. Inserted rows are
    ''' counted for the closing message.
    ''' </summary>
    Public Sub Rotina_Importacao_TABMOV()
        Dim ELGER As Integer
        Dim w2, w3 As String
        '
        Dim wAno, wMes As Short
        Dim ELMat(999) As Integer
        Dim ELV(999) As String
        Dim p As Integer = 0
        Dim wnomearquivo As String
        Dim LastMatricula As String = ""

        wnomearquivo = ""
        '
        FileClose(30)

        k = FileLen(wnomearquivo)

        ' folha is cut from fixed positions in the file name: characters 30–33 followed by 27–28.
        wws(33) = Mid(wnomearquivo, 30, 4) & Mid(wnomearquivo, 27, 2)          '--- ANO
        FileOpen(30, wnomearquivo, OpenMode.Random, OpenAccess.Read, OpenShare.Shared, Len(rImporta))
        ' This routine never assigns wws(4), so the verba shown here and inserted below is
        ' whatever earlier code left in that slot.
        Resposta = MsgBox("EVLEDEX " & wws(33) & " = TABMOV -  VERBA = " & wws(4) & "  Tamanho do Arquivo = " & Str(k), MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Atenção - Confirme o Tamanho do Arquivo em bytes")
        If Not Resposta = vbYes Then
            End
        End If
        Call pbar1_Prepara(k)
        EL = 0
        For z = 1 To k
            Call pbar1_Rotina()

            FileGet(30, rImporta, z)

            If rImporta.RegImporta = vbLf Then

                wwsNew(70) = Mid(LastMatricula, 3, 6)           '   MATRICULA
                Call Leitura_TABCAD_1REG(Val(wwsNew(70)))

                OK = 1
                ELGER = 0


                ' The first six characters of datademissao are compared as a number with FolhaUSU;
                ' this line only flags a dismissal in the current month.
                If xRow_CAD.Item("situacao") = "D" And Val(Mid(xRow_CAD.Item("datademissao"), 1, 6)) = FolhaUSU Then ELGER = 1   '--- COMPETENCIA DA DEMISSAO
                ' A dismissed employee whose dismissal month is before FolhaUSU gets no row.
                If xRow_CAD.Item("situacao") = "D" And Val(Mid(xRow_CAD.Item("datademissao"), 1, 6)) < FolhaUSU Then OK = 0   '--- COMPETENCIA MENOR QUE A DA DEMISSAO

                wwsNew(71) = Mid(LastMatricula, 128, 6)         '  FUNCAO

                wwsNew(77) = Mid(LastMatricula, 113, 6)       '----- TOTAL DE DIAS

                If OK = 1 Then
                    ' Incremented once per row written, for the closing message.
                    y = y + 1
                    wws(1) = Str(Empresa_Codigo)                                               '   Empresa
                    wws(2) = wwsNew(70)                                                                         '   Registro
                    wws(3) = wws(33)                                  '    Mes
                    wws(5) = FolhaUSU_Tipo                                  '   WSeParacao do LANCAMENTO DE 13. SALARIO
                    wws(55) = "0001"
                    wws(6) = "0"
                    wws(7) = "0"

                    Call Texto_Numero(wwsNew(77))
                    wws(7) = CampoNumero
                    If RTrim(wws(7)) = "" Then
                        wws(7) = "0"
                    End If

                    Call Texto_Numero(wwsNew(71))
                    wws(8) = CampoNumero
                    If RTrim(wws(8)) = "" Then
                        wws(8) = "0"
                    End If
                    ' The rescaling applies only when valor is nonzero.
                    If RTrim(wws(8)) <> "0" Then
                        ' A single-digit quantity gets a leading 0 so two trailing digits always
                        ' exist to rescale.
                        If Len(RTrim(wws(7))) < 2 Then wws(7) = "0" & RTrim(wws(7))
                        ' The last two characters are split off; the part before them is kept
                        ' unchanged.
                        wws(99) = Mid(RTrim(wws(7)), Len(RTrim(wws(7))) - 1, 2)
                        w1 = Val(wws(99))
                        ' e.g. "725": the last two digits are "25", Int(25*60/100) = 15, and the
                        ' result is "7" followed by CampoZero from ZeroAntes(15, 2).
                        w1 = Int(w1 * 60 / 100)
                        Call ZeroAntes(w1, 2)
                        wws(98) = Mid(RTrim(wws(7)), 1, Len(RTrim(wws(7))) - 2) & CampoZero
                        wws(7) = wws(98)
                    End If
                    wws(9) = "1234"
                    ' Dismissed employees get a different lote literal from active ones.
                    If xRow_CAD.Item("situacao") = "D" Then wws(9) = "999999"
                    wws(10) = "M"
                    wws(11) = Str(1)
                    SQLTEXTO = "INSERT INTO tabmov (empresa, situacao, registro, folha, verba, folhatipo, folhaseq, complemento, qtd, valor, lote, origem, usuario) VALUES ('"
                    SQLTEXTO = SQLTEXTO & wws(1) & "','" & "A" & "','" & TextoSQL(wws(2)) & "','" & TextoSQL(wws(3)) & "','" & wws(4) & "','" & wws(5) & "','" & wws(55) & "','" & wws(6) & "','" & wws(7) & "','" & wws(8) & "','" & wws(9) & "','" & wws(10) & "','" & wws(11) & "')"
                    Call Gravacao_BANCODADOS(SQLTEXTO, "tabmov", "FOLHAnnn")
                End If
                LastMatricula = ""

            Else
                LastMatricula = LastMatricula & rImporta.RegImporta
            End If
        Next
        MsgBox("Importados  " & Str(y) & " registros", MsgBoxStyle.Critical, "Lannelor - Importação EVLEDEX")
        End
    End Sub


    ''' <summary>
    ''' Inserts one tabmov row per line with verba "0021", qtd from columns 113–118 via Texto_Numero
    ''' and valor fixed at "0"; folha comes from FolhaUSU.
    ''' </summary>
    Public Sub Rotina_Importacao_TABMOV_ADICIONAL_NOTURNO()
        Dim wAno, wMes As Short
        Dim ELMat(999) As Integer
        Dim ELV(999) As String
        Dim p As Integer = 0
        Dim wnomearquivo As String
        '
        Dim LastMatricula As String = ""
        '
        FileClose(30)
        wnomearquivo = "C:\EVLEDEX02_201101_ADICNOTURNO.txt"          '   NOVEMBRO
        k = 6750
        ' The verba is set once before the loop and used for every row.
        wws(4) = "0021"
        FileOpen(30, wnomearquivo, OpenMode.Random, OpenAccess.Read, OpenShare.Shared, Len(rImporta))
        Resposta = MsgBox("CTPS = Tamanho do Arquivo = " & Str(k), MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Atenção - Confirme o Tamanho do Arquivo em bytes")
        If Not Resposta = vbYes Then
            End
        End If
        Call pbar1_Prepara(k)
        EL = 0
        For z = 1 To k
            Call pbar1_Rotina()

            FileGet(30, rImporta, z)

            If rImporta.RegImporta = vbLf Then
                wwsNew(70) = Mid(LastMatricula, 2, 6)           '   MATRICULA
                wwsNew(71) = Mid(LastMatricula, 113, 6)         '
                OK = 1
                If OK = 1 Then
                    wws(1) = Str(Empresa_Codigo)                                               '   Empresa
                    wws(2) = wwsNew(70)                                                                         '   Registro
                    wws(3) = Str(FolhaUSU)                                  '    Mes
                    wws(5) = FolhaUSU_Tipo                                  '   WSeParacao do LANCAMENTO DE 13. SALARIO
                    wws(55) = "0001"
                    wws(6) = "0"
                    Call Texto_Numero(wwsNew(71))
                    wws(7) = CampoNumero
                    If RTrim(wws(7)) = "" Then
                        wws(7) = "0"
                    End If
                    ' Only the quantity comes from the file; valor is always "0".
                    wws(8) = "0"
                    wws(9) = "100915"
                    wws(10) = "M"
                    wws(11) = Str(1)
                    SQLTEXTO = "INSERT INTO tabmov (empresa, situacao, registro, folha, verba, folhatipo, folhaseq, complemento, qtd, valor, lote, origem, usuario) VALUES ('"
                    SQLTEXTO = SQLTEXTO & wws(1) & "','" & "A" & "','" & TextoSQL(wws(2)) & "','" & wws(3) & "','" & wws(4) & "','" & wws(5) & "','" & wws(55) & "','" & wws(6) & "','" & wws(7) & "','" & wws(8) & "','" & wws(9) & "','" & wws(10) & "','" & wws(11) & "')"
                    Call Gravacao_BANCODADOS(SQLTEXTO, "tabmov", "FOLHAnnn")
                End If
                LastMatricula = ""

            Else
                LastMatricula = LastMatricula & rImporta.RegImporta
            End If
        Next
        End
    End Sub

    ''' <summary>
    ''' Updates ctps_numero from columns 45–51, ctps_serie from columns 53–57, a fixed ctps_uf and
    ''' ctps_data from columns 62–71 for each registration in columns 2–7 found in tabcad.
    ''' </summary>
    Public Sub Rotina_Importacao_TABCAD_CTPS()
        Dim ELR As Short
        Dim ELMat(999) As Integer
        Dim ELV(999) As String
        Dim p As Integer = 0
        Dim wnomearquivo As String
        Dim LastMatricula As String = ""
        '
        FileClose(30)
        wnomearquivo = "C:\EVLEDEX03CAD\EVLEDEX03_CTPS.txt"
        k = 12296
        FileOpen(30, wnomearquivo, OpenMode.Random, OpenAccess.Read, OpenShare.Shared, Len(rImporta))
        Resposta = MsgBox("CTPS = Tamanho do Arquivo = " & Str(k), MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Atenção - Confirme o Tamanho do Arquivo em bytes")
        If Not Resposta = vbYes Then
            End
        End If
        Call pbar1_Prepara(k)
        EL = 0
        For z = 1 To k
            Call pbar1_Rotina()

            FileGet(30, rImporta, z)

            If rImporta.RegImporta = vbLf Then
                wwsNew(70) = Mid(LastMatricula, 2, 6)
                wwsNew(71) = Mid(LastMatricula, 45, 7)
                ' The series goes through Val and then ZeroAntes with width 5, and the result is
                ' written unquoted into ctps_serie.
                w1 = Val(Mid(LastMatricula, 53, 5))
                Call ZeroAntes(w1, 5)
                wwsNew(72) = CampoZero
                wwsNew(73) = "PE"
                If RTrim(wwsNew(73)) = "" Then wwsNew(73) = "??"
                ' Characters 68–71, 65–66 and 62–63 are joined, skipping the separators; a zero or
                ' blank result falls back to a fixed literal.
                wwsNew(74) = Mid(LastMatricula, 68, 4) & Mid(LastMatricula, 65, 2) & Mid(LastMatricula, 62, 2)
                If Val(wwsNew(74)) = 0 Then wwsNew(74) = "20000101"
                Call Leitura_TABCAD_1REG(Val(wwsNew(70)))
                If xTabCAD.Rows.Count > 0 Then
                    ' ctps_numero goes in as an unquoted number, so leading zeros are dropped:
                    ' "0001234" becomes " 1234".
                    SQLTEXTO = "UPDATE tabcad SET ctps_numero = " & Str(Val(wwsNew(71))) _
                                       & ", ctps_serie = " & wwsNew(72) _
                                        & ", ctps_uf = '" & wwsNew(73) & "', ctps_data = '" & TextoSQL(wwsNew(74)) & "' WHERE registro = " & Str(Val(wwsNew(70)))
                    Call Gravacao_BANCODADOS(SQLTEXTO, "tabcad", "FOLHAnnn")
                End If
                LastMatricula = ""

            Else
                LastMatricula = LastMatricula & rImporta.RegImporta
            End If
        Next

        '
        '
        End

    End Sub

    ''' <summary>
    ''' Runs the table-2 pass: loads the existing tabtab table-2 rows into mCidades as
    ''' "acesso-codigo-nome" strings, adds each name from columns 75–94 that is not there yet with
    ''' acesso "000000" and a codigo found by looking up columns 95–114 in tabtab, and finally
    ''' inserts every entry whose acesso is 0 into table 2.
    ''' </summary>
    Public Sub Rotina_Importacao_TABTAB_CIDADE_BAIRRO()
        Dim ELR As Short
        Dim ELMat(999) As Integer
        Dim ELV(999) As String
        Dim p As Integer = 0
        Dim wnomearquivo As String
        Dim LastMatricula As String = ""
        '


        '
        FileClose(30)
        wnomearquivo = "C:\EVLEDEX\EVLEDEX01\EVLEDEX01CAD\EVLEDEX01_ENDERECO.TXT"
        FileOpen(30, wnomearquivo, OpenMode.Random, OpenAccess.Read, OpenShare.Shared, Len(rImporta))

        k = FileLen(wnomearquivo)
        Resposta = MsgBox("TABTAB - CIDADE/BAIRRO = " & "Tamanho do Arquivo = " & Str(k), MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Atenção - Confirme o Tamanho do Arquivo em bytes")
        If Not Resposta = vbYes Then
            End
        End If
        Call pbar1_Prepara(k)
        ELR = 1
        If ELR = 0 Then
            TabTab = 1
            EL = 0
            Call Leitura_TABTAB("A", "acesso")
            If xTabTab.Rows.Count <> 0 Then
                For z = 0 To xTabTab.Rows.Count - 1
                    xRow_TABTAB = xTabTab.Rows.Item(z)
                    Call ZeroAntes(xRow_TABTAB.Item("acesso"), 6)
                    EL = EL + 1
                    mCidades(EL) = CampoZero + "-" + xRow_TABTAB.Item("nome")
                Next
            End If
            For z = 1 To k
                Call pbar1_Rotina()

                FileGet(30, rImporta, z)

                If rImporta.RegImporta = vbLf Then
                    wwsNew(70) = Mid(LastMatricula, 2, 6)
                    wwsNew(71) = Mid(LastMatricula, 95, 20)
                    OK = 1
                    For p = 1 To EL
                        If RTrim(wwsNew(71)) = RTrim(Mid(mCidades(p), 8, 30)) Then
                            OK = 0
                            Exit For
                        End If
                    Next
                    If OK = 1 Then
                        EL = EL + 1
                        mCidades(EL) = "000000" & "-" & RTrim(wwsNew(71))
                    End If
                    LastMatricula = ""

                Else
                    LastMatricula = LastMatricula & rImporta.RegImporta
                End If
            Next
            '
            For z = 1 To EL
                If Val(Mid(mCidades(z), 1, 6)) = 0 Then
                    SQLTEXTO = "INSERT INTO tabtab (situacao, tabela, codigo, nome, textomemo)"
                    ww3s = Mid(mCidades(z), 8, 30)
                    If Len(ww3s) > 20 Then ww3s = Mid(ww3s, 1, 20)
                    ww1s = "A"
                    ww2s = "0"
                    SQLTEXTO = SQLTEXTO & " VALUES ('" & ww1s & "','" & "1" _
                   & "','" & ww2s _
                   & "','" & TextoSQL(ww3s) _
                   & "','" & "0" & "')"
                    Dim wTabela As String
                    Call ACCESS_DATASET(SQLTEXTO, "tabtab", "folhafix")
                End If
            Next
            End

        End If
        '
        '----- BAIRROS
        '
        TabTab = 2
        ' mCidades is refilled from index 1; entries from any earlier use stay in the array above
        ' the new count but are not read.
        EL = 0
        Call Leitura_TABTAB("A", "acesso")
        If xTabTab.Rows.Count <> 0 Then
            For z = 0 To xTabTab.Rows.Count - 1
                xRow_TABTAB = xTabTab.Rows.Item(z)
                ' Each entry is six characters of acesso, "-", six of codigo, "-" and the name, so
                ' codigo starts at character 8 and the name at 15; this assumes ZeroAntes returns
                ' exactly six characters.
                Call ZeroAntes(xRow_TABTAB.Item("acesso"), 6)
                wwsNew(11) = CampoZero
                Call ZeroAntes(xRow_TABTAB.Item("codigo"), 6)
                wwsNew(12) = CampoZero
                EL = EL + 1
                ' The codigo slot is cut into CampoZero before it is overwritten by the next
                ' ZeroAntes call.
                mCidades(EL) = wwsNew(11) + "-" + wwsNew(12) + "-" + xRow_TABTAB.Item("nome")
            Next
        End If
        For z = 1 To k
            Call pbar1_Rotina()

            FileGet(30, rImporta, z)

            If rImporta.RegImporta = vbLf Then
                wwsNew(70) = Mid(LastMatricula, 3, 6)
                wwsNew(71) = Mid(LastMatricula, 75, 20)
                wwsNew(72) = Mid(LastMatricula, 95, 20)
                OK = 1
                For p = 1 To EL
                    ' Compared with characters 15–34 of each entry after right-trimming, so a name
                    ' already loaded or added earlier in this pass is not added again.
                    If RTrim(wwsNew(71)) = RTrim(Mid(mCidades(p), 15, 20)) Then
                        OK = 0
                        Exit For
                    End If
                Next
                If OK = 1 Then
                    ' The query has no tabela condition, so a row with this nome in any tabtab
                    ' table supplies the acesso.
                    SQLTEXTO = "SELECT * FROM tabtab WHERE nome = '" & TextoSQL(RTrim(wwsNew(72))) & "'"
                    Call ACCESS_DATASET(SQLTEXTO, "tabtab", "folhafix")
                    If xTabTab.Rows.Count > 0 Then
                        xRow_TABTAB = xTabTab.Rows.Item(0)
                        Call ZeroAntes(xRow_TABTAB.Item("acesso"), 6)
                    Else
                        ' When nothing matches, the link is "000000".
                        CampoZero = "000000"
                    End If
                    EL = EL + 1
                    ' New entries get acesso "000000", which the insert loop below selects through
                    ' Val = 0.
                    mCidades(EL) = "000000" & "-" & CampoZero & "-" & RTrim(wwsNew(71))
                End If
                LastMatricula = ""

            Else
                LastMatricula = LastMatricula & rImporta.RegImporta
            End If
        Next
        ' Only entries with acesso 0, the ones added from the file, are inserted; rows loaded from
        ' tabtab are not written again.
        For z = 1 To EL
            If Val(Mid(mCidades(z), 1, 6)) = 0 Then
                SQLTEXTO = "INSERT INTO tabtab (situacao, tabela, codigo, nome, textomemo)"
                ww3s = Mid(mCidades(z), 15, 20)
                If Len(ww3s) > 20 Then ww3s = Mid(ww3s, 1, 20)
                ww1s = "A"
                ' Characters 8–13 hold the six-digit link, which becomes codigo of the new table-2
                ' row.
                ww2s = Mid(mCidades(z), 8, 6)
                SQLTEXTO = SQLTEXTO & " VALUES ('" & ww1s & "','" & "2" _
               & "','" & TextoSQL(ww2s) _
               & "','" & TextoSQL(ww3s) _
               & "','" & "0" & "')"
                Dim wTabela As String
                Call ACCESS_DATASET(SQLTEXTO, "tabtab", "folhafix")
            End If
        Next

        End

    End Sub


    ''' <summary>
    ''' Updates estadocivil, nomepai, nomemae and datanascimento in tabcad for each registration in
    ''' columns 3–8 that already exists, writing every value quoted.
    ''' </summary>
    Public Sub Rotina_Importacao_TABCAD_PAI_MAE_DATANASC()
        Dim ELR As Short
        Dim ELMat(999) As Integer
        Dim ELV(999) As String
        Dim p As Integer = 0
        Dim wnomearquivo As String
        Dim LastMatricula As String = ""
        '
        FileClose(30)
        wnomearquivo = "C:\EVLEDEX_TABCAD_ESTADO-CIVIL_PAI_MAE_DATA-NASC.txt"
        k = 41879
        FileOpen(30, wnomearquivo, OpenMode.Random, OpenAccess.Read, OpenShare.Shared, Len(rImporta))
        Resposta = MsgBox("DATA PAI-MAE-DATA NASC = " & "Tamanho do Arquivo = " & Str(k), MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Atenção - Confirme o Tamanho do Arquivo em bytes")
        If Not Resposta = vbYes Then
            End
        End If
        Call pbar1_Prepara(k)
        EL = 0
        For z = 1 To k
            Call pbar1_Rotina()

            FileGet(30, rImporta, z)

            If rImporta.RegImporta = vbLf Then
                wwsNew(70) = Mid(LastMatricula, 3, 6)
                wwsNew(71) = Mid(LastMatricula, 45, 1)                  '   ESTADO CIVIL
                wwsNew(72) = Mid(LastMatricula, 60, 35)                                                                           '   PAI
                wwsNew(73) = Mid(LastMatricula, 95, 35)                                                                           '   MAE
                ' Characters 136–139, 133–134 and 130–131 are joined, skipping the separators:
                ' "12/34/5678" at column 130 gives "56783412".
                wwsNew(74) = Mid(LastMatricula, 136, 4) & Mid(LastMatricula, 133, 2) & Mid(LastMatricula, 130, 2)

                OK = 0
                Call Leitura_TABCAD_1REG(Val(wwsNew(70)))
                If xTabCAD.Rows.Count > 0 Then
                    ' Every value is quoted and passed through TextoSQL, so estadocivil is stored
                    ' as text and names may contain apostrophes.
                    SQLTEXTO = "UPDATE tabcad SET estadocivil = '" & TextoSQL(wwsNew(71)) _
                                        & "' , nomepai = '" & TextoSQL(wwsNew(72)) _
                                         & "' , nomemae = '" & TextoSQL(wwsNew(73)) _
                                                & "' , datanascimento = '" & TextoSQL(wwsNew(74)) & "' WHERE registro = " & Str(Val(wwsNew(70)))
                    Call Gravacao_BANCODADOS(SQLTEXTO, "tabcad", "FOLHAnnn")

                End If

                LastMatricula = ""
            Else
                LastMatricula = LastMatricula & rImporta.RegImporta
            End If
        Next

        End

    End Sub


    ''' <summary>
    ''' Builds a fixed-width address record for each employee in columns 2–7 from the street in
    ''' columns 44–73, the names in columns 75–94 and 95–114, columns 116–117 and the postcode in
    ''' columns 119–127. The two names are resolved to tabtab acesso codes, and the record is stored
    ''' as the Comentario of a tabreg row with OP2 61.
    ''' </summary>
    Public Sub Rotina_Importacao_TABCAD_Endereco()      '-----   EVLEDEX01
        Dim wAno, wMes As Short
        Dim wSync As Short
        Dim ELMat(999) As Integer
        Dim ELV(999) As String
        Dim wnomearquivo As String
        '
        Dim LastMatricula As String = ""
        Call Leitura_TabFuncao(0)
        '
        FileClose(30)
        wnomearquivo = "C:\EVLEDEX\EVLEDEX01\EVLEDEX01CAD\EVLEDEX01_ENDERECO.TXT"
        k = FileLen(wnomearquivo)
        Resposta = MsgBox("Tamanho do Arquivo = " & Str(k), MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Atenção - Confirme o Tamanho do Arquivo em bytes")
        If Not Resposta = vbYes Then
            End
        End If
        Resposta = MsgBox("TABCAD - ENDERECO = " & "Tamanho do Arquivo = " & Str(k), MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Atenção - Confirme o Tamanho do Arquivo em bytes")
        If Not Resposta = vbYes Then
            End
        End If
        FileOpen(30, wnomearquivo, OpenMode.Random, OpenAccess.Read, OpenShare.Shared, Len(rImporta))
        Call pbar1_Prepara(k)
        EL = 0
        Call Leitura_TabFuncao(0)
        For z = 1 To k
            Call pbar1_Rotina()

            FileGet(30, rImporta, z)

            If rImporta.RegImporta = vbLf Then
                wwsNew(70) = Mid(LastMatricula, 2, 6)

                ' Lines whose registration is 0 are skipped.
                If Val(wwsNew(70)) = 0 Then
                Else
                    wwsNew(71) = Mid(LastMatricula, 44, 30)
                    wwsNew(72) = Mid(LastMatricula, 75, 20)
                    wwsNew(73) = Mid(LastMatricula, 95, 20)
                    wwsNew(74) = Mid(LastMatricula, 116, 2)
                    wwsNew(75) = Mid(LastMatricula, 76, 20)
                    wwsNew(77) = Mid(LastMatricula, 119, 9)

                    ' The first name is looked up with no tabela condition, while the second
                    ' lookup below is limited to tabela 1; a missing name shows a message and uses
                    ' "000000".
                    SQLTEXTO = "SELECT * FROM tabtab WHERE nome = '" & TextoSQL(RTrim(wwsNew(72))) & "'"
                    Call ACCESS_DATASET(SQLTEXTO, "tabtab", "folhafix")
                    If xTabTab.Rows.Count > 0 Then
                        xRow_TABTAB = xTabTab.Rows.Item(0)
                        Call ZeroAntes(xRow_TABTAB.Item("acesso"), 6)
                        wwsNew(91) = CampoZero
                    Else
                        MsgBox("BAIRRO NAO ENCONTRADO", MsgBoxStyle.Critical, "BAIRRO = " & wwsNew(71) & " = " & wwsNew(72))
                        wwsNew(91) = "000000"
                    End If
                    ' Only table-1 rows match this name, so an identical name in another table is
                    ' ignored.
                    SQLTEXTO = "SELECT * FROM tabtab WHERE nome = '" & TextoSQL(RTrim(wwsNew(73))) & "' AND tabela = 1"
                    Call ACCESS_DATASET(SQLTEXTO, "tabtab", "folhafix")
                    If xTabTab.Rows.Count > 0 Then
                        xRow_TABTAB = xTabTab.Rows.Item(0)
                        Call ZeroAntes(xRow_TABTAB.Item("acesso"), 6)
                        wwsNew(92) = CampoZero
                    Else
                        MsgBox("CIDADE NAO ENCONTRADA", MsgBoxStyle.Critical, "BAIRRO = " & wwsNew(71) & " = " & wwsNew(72))
                        wwsNew(92) = "000000"
                    End If

                    OK = 1
                    If OK = 1 Then
                        Call Leitura_TABCAD_1REG(Val(wwsNew(70)))
                        If xTabCAD.Rows.Count > 0 Then
                            xRow_CAD = xTabCAD.Rows.Item(0)

                            ' Layout: street padded to 40, "000000" in the number slot, 20 spaces
                            ' for the complement, the two six-digit acesso codes, the 8-character
                            ' postcode, columns 116–117, two spaces and 116 more spaces; the
                            ' leading slots match the record built in Rotina_Importação_Endereco.
                            wwsNew(99) = RTrim(wwsNew(71)) & Space(40 - Len(RTrim(wwsNew(71))))
                            wwsNew(99) = wwsNew(99) & "000000"
                            wwsNew(99) = wwsNew(99) & Space(20)
                            wwsNew(99) = wwsNew(99) & wwsNew(91)
                            wwsNew(99) = wwsNew(99) & wwsNew(92)
                            ' The postcode skips character 6, so "12345-678" gives "12345678".
                            wwsNew(99) = wwsNew(99) & Mid(wwsNew(77), 1, 5) & Mid(wwsNew(77), 7, 3)
                            wwsNew(99) = wwsNew(99) & wwsNew(74)
                            wwsNew(99) = wwsNew(99) & "  "
                            wwsNew(99) = wwsNew(99) & Space(116)
                            '
                            wTabReg_Registro = Val(wwsNew(70))
                            wTabReg_OS = "150910"
                            wTabReg_Empresa = Empresa_Codigo
                            wTabReg_Hora = RTrim(Mid(Now, 12, 2) & Mid(Now, 15, 2))
                            wTabReg_data1i = xRow_CAD.Item("dataadmissao")
                            wTabReg_data1f = "0"
                            wTabReg_data2i = "0"
                            wTabReg_data2f = "0"
                            wTabReg_Motivo = 0
                            wTabReg_Ref1 = 0
                            wTabReg_campotxt16 = "0"
                            wTabReg_campotxt24 = "0"
                            wTabReg_OP1 = 1
                            wTabReg_OP2 = 61
                            wTabReg_Comentario = wwsNew(99)
                            Call Gravacao_TabREG()
                        End If
                    End If
                End If

                LastMatricula = ""

            Else
                LastMatricula = LastMatricula & rImporta.RegImporta
            End If
        Next

        End

    End Sub


    ''' <summary>
    ''' Records each employee's bank code, branch and account as a tabreg row with OP2 123, packing
    ''' them into campotxt16 and campotxt24. Lines whose branch converts to 0, or whose registration
    ''' in columns 1–6 is not in tabcad, are skipped.
    ''' </summary>
    Public Sub Rotina_Importacao_TABCAD_BANCO()      '-----   EVLEDEX01
        Dim wAno, wMes As Short
        Dim wSync As Short
        Dim ELMat(999) As Integer
        Dim ELV(999) As String
        Dim wnomearquivo As String
        '
        Dim LastMatricula As String = ""
        Call Leitura_TabFuncao(0)
        '
        FileClose(30)
        wnomearquivo = "C:\000801\000801_0001_IMP_Layout06_ContasBanco.txt"
        k = FileLen(wnomearquivo)
        If k = 0 Then
            MsgBox("Arquivo = " & wnomearquivo, MsgBoxStyle.Critical, "Lannelor - Importação do Cadastro - ARQUIVO TXT NAO ENCONTRADO")
        End If
        Resposta = MsgBox("IMPORTACAO CONTAS BANCO - Tamanho do Arquivo = " & Str(k), MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Atenção - Confirme o Tamanho do Arquivo em bytes")
        If Not Resposta = vbYes Then
            End
        End If
        Call pbar1_Prepara(k)
        FileOpen(30, wnomearquivo, OpenMode.Random, OpenAccess.Read, OpenShare.Shared, Len(rImporta))
        Call pbar1_Prepara(k)
        EL = 0
        For z = 1 To k
            Call pbar1_Rotina()

            FileGet(30, rImporta, z)

            If rImporta.RegImporta = vbLf Then
                OK = 1
                wwsNew(70) = Mid(LastMatricula, 1, 6)     '-- MATRICULA
                wwsNew(71) = Mid(LastMatricula, 8, 3)           '---------- CODIGO BANCO
                ' Right-pads the bank code to three characters, so "1" becomes "1  ".
                If RTrim(Len(wwsNew(71))) < 3 Then wwsNew(71) = RTrim(wwsNew(71)) & Space(3 - Len(RTrim(wwsNew(71))))
                ' Four branch digits plus an appended "0": "1234" becomes "12340", and that final
                ' "0" later fills the single branch-digit position of campotxt16.
                wwsNew(72) = Mid(LastMatricula, 12, 4) & "0"           '---------- AGENCIA
                ' A shorter result is left-padded to five characters, so a line that yields only
                ' "12" gives "120" and then "  120".
                If RTrim(Len(wwsNew(72))) < 5 Then wwsNew(72) = Space(5 - Len(RTrim(wwsNew(72)))) & RTrim(wwsNew(72))
                wwsNew(73) = RTrim(Mid(LastMatricula, 18, 10))           '---------- CONTA
                ww1s = RTrim(wwsNew(73))
                wwsNew(73) = LTrim(ww1s)
                ' A branch of 0 marks the line as unusable and skips the write.
                If Val(wwsNew(72)) = 0 Then OK = 0
                If OK = 1 Then
                    Call Leitura_TABCAD_1REG(Val(wwsNew(70)))
                    If xTabCAD.Rows.Count > 0 Then
                        xRow_CAD = xTabCAD.Rows.Item(0)
                        wwsNew(99) = RTrim(wwsNew(71))
                        wTabReg_campotxt16 = wwsNew(71)
                        wTabReg_campotxt16 = wTabReg_campotxt16 & " "
                        wTabReg_campotxt16 = wTabReg_campotxt16 & Mid(wwsNew(72), 1, 4)
                        wTabReg_campotxt16 = wTabReg_campotxt16 & " "
                        wTabReg_campotxt16 = wTabReg_campotxt16 & Mid(wwsNew(72), 5, 1)
                        ' campotxt24 starts with the literal "1" and a space, followed by the
                        ' account slots.
                        wTabReg_campotxt24 = "1"
                        wTabReg_campotxt24 = wTabReg_campotxt24 & " "
                        ' All but the last two characters of the account are padded to 12, then a
                        ' space and the second-to-last character: "12345678" gives "1 " + "123456
                        ' " + " " + "7", and its last character is not stored.
                        wTabReg_campotxt24 = wTabReg_campotxt24 & Mid(RTrim(wwsNew(73)), 1, Len(RTrim(wwsNew(73))) - 2) & Space(12 - (Len(RTrim(wwsNew(73))) - 2))
                        wTabReg_campotxt24 = wTabReg_campotxt24 & " "
                        wTabReg_campotxt24 = wTabReg_campotxt24 & Mid(wwsNew(73), Len(RTrim(wwsNew(73))) - 1, 1)
                        wTabReg_Motivo = 0
                        '
                        wTabReg_Registro = Val(wwsNew(70))
                        wTabReg_OS = "150910"
                        wTabReg_Empresa = Empresa_Codigo
                        wTabReg_Hora = RTrim(Mid(Now, 12, 2) & Mid(Now, 15, 2))
                        wTabReg_data1i = xRow_CAD.Item("dataadmissao")
                        wTabReg_data1f = "0"
                        wTabReg_data2i = "0"
                        wTabReg_data2f = "0"
                        wTabReg_Motivo = 0
                        wTabReg_Ref1 = 0
                        wTabReg_OP1 = 1
                        wTabReg_OP2 = 123
                        wTabReg_Comentario = "0"
                        Call Gravacao_TabREG()
                    End If
                End If

                LastMatricula = ""
            Else
                LastMatricula = LastMatricula & rImporta.RegImporta
            End If
        Next

        End

    End Sub

    ''' <summary>
    ''' Doubles each single quote so the text can sit inside a '...' SQL literal, e.g. D'AGUA
    ''' becomes D''AGUA; it adds no surrounding quotes, so callers write those themselves.
    ''' </summary>
    Private Function TextoSQL(ByVal wTexto As String) As String
        Return Replace(wTexto, "'", "''")
    End Function

End Module
