' Builds one fixed-width text line describing the employee in xRow_CAD and writes it as a record
' to file channel 30, after first building a timestamped file name and reopening that channel on
' it. The line is made by appending padded fields in a fixed order. Some date fields depend on
' wTipoRemessa: vacation, leave and salary sends read the newest matching tabreg rows, and nTabREG
' decides whether those reads fill xTabREG4 or xTabREG. Helper routines hand back their results
' through shared variables: ZeroAntes sets CampoZero and BarraData sets wd, so each helper call
' must come right before the field that uses it. An employee without the needed vacation or leave
' row gets a warning and no record.
Partial Module SR_Gravacao
    Public Sub Gravacao_MELDETRA_MEGA_2018(wTipoRemessa As String)
        ' Pushes this routine's name onto the LocalPro trace stack, and every exit passes through
        ' the FIM label, where it is popped again.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_MELDETRA_MEGA_2018"

        Dim wLinha As String = ""

        Ordem_Servico()

        Dim wEstabel As String = ""

        ' w1s holds the cost centre here, and the Select below maps it to an establishment code;
        ' later steps reuse w1s as scratch for each field.
        w1s = RTrim(xRow_CAD("centrocustow"))

        ' The name is made from HojeInvertido, read as four year digits, then two month digits,
        ' then two day digits, and from TimeOfDay's hour, minute and second digits, so two calls
        ' in the same second produce the same name.
        Arquivo = "\Lannelor_Mega\MELDETRA_MEGA_LANNELOR_CADASTRO_" & Mid(HojeInvertido, 1, 4) & "-" & Mid(HojeInvertido, 5, 2) & "-" & Mid(HojeInvertido, 7, 2) & "_" & Mid(TimeOfDay, 1, 2) & "h" & Mid(TimeOfDay, 4, 2) & "m" & Mid(TimeOfDay, 7, 2) & "s" & ".TXT"
        MsgBox(Arquivo, vbCritical, "Lannelor - Arquivo para Mega")

        ' Channel 30 is closed and reopened on the new name only when k isn't 9999; otherwise
        ' FilePut writes to whatever channel 30 already holds. The record length is Len(MemoTXTx),
        ' so each FilePut writes one whole record.
        If k <> 9999 Then
            FileClose(30)
            FileOpen(30, Arquivo, OpenMode.Random, OpenAccess.ReadWrite, OpenShare.Shared, Len(MemoTXTx))
        End If

        ' Several cost centres share a code: 90011280 and 90011282 both give 4, 90010865 and
        ' 90030200 both give 27, and 90020358 and 90020295 both give 472.
        Select Case w1s
            Case "90011060"
                wEstabel = "1"
            Case "90010556"
                wEstabel = "2"
            Case "90011280"
                wEstabel = "4"
            Case "90011282"
                wEstabel = "4"
            Case "90010762"
                wEstabel = "6"
            Case "90010865"
                wEstabel = "27"
            Case "90011313"
                wEstabel = "132"
            Case "90020266"
                wEstabel = "51"
            Case "90020174"
                wEstabel = "198"
            Case "90020358"
                wEstabel = "472"
            Case "90020295"
                wEstabel = "472"
            Case "90020455"
                wEstabel = "473"
            Case "90020828"
                wEstabel = "474"
            Case "90021149"
                wEstabel = "475"
            Case "90020580"
                wEstabel = "476"
            Case "90020581"
                wEstabel = "10453"
            Case "90020934"
                wEstabel = "477"
            Case "90021333"
                wEstabel = "478"
            Case "90020757"
                wEstabel = "479"
            Case "90021061"
                wEstabel = "480"
            Case "90021282"
                wEstabel = "481"
            Case "90020627"
                wEstabel = "682"
            Case "90030200"
                wEstabel = "27"
        End Select

        ' An unmapped cost centre still produces a record, with 123456 as the establishment code
        ' after the warning.
        If RTrim(wEstabel) = "" Then
            MsgBox("CC = " & w1s & " NÃO TEM CORRESPONDENTE NO MEGA" & " - Gravando 123456", vbCritical, "Lannelor - Mega - MELDETRA")
            wEstabel = "123456"
        End If


        wLinha = ""

        ' The line opens with the registration three times: once in a 6-wide CampoZero, then twice
        ' in an 8-wide one.
        ZeroAntes(xRow_CAD("registro"), 6)

        wLinha = CampoZero

        ZeroAntes(xRow_CAD("registro"), 8)

        wLinha = wLinha & CampoZero & CampoZero

        ' Each text field is right-trimmed and then padded with spaces to its width. A value
        ' longer than its width would give Space a negative count, which raises an error, so nome
        ' must fit in 40 characters.
        wLinha = wLinha & RTrim(xRow_CAD("nome")) & Space(40 - Len(RTrim(xRow_CAD("nome"))))

        BarraData(xRow_CAD("datanascimento"), "I")

        wLinha = wLinha & wd & RTrim(xRow_CAD("estadonasc")) & Space(2 - Len(RTrim(xRow_CAD("estadonasc"))))

        wLinha = wLinha & RTrim(xRow_CAD("sexo")) & Space(1 - Len(RTrim(xRow_CAD("sexo"))))


        ' The address fields below come from the wwsNew slots that are read after
        ' Linha_Endereco_Tabreg runs. Slots 91 and 2 are joined with a space to form the first
        ' 40-character field.
        p1 = 0
        Leitura_Unica_TABREG6 = 2
        Linha_Endereco_Tabreg(1)

        w1s = RTrim(wwsNew(91)) & " " & wwsNew(2)
        wLinha = wLinha & RTrim(w1s) & Space(40 - Len(RTrim(w1s)))    'trocado em 08/11/2022
        wLinha = wLinha & RTrim(wwsNew(4)) & Space(20 - Len(RTrim(wwsNew(4))))    'trocado em 08/11/2022
        wLinha = wLinha & RTrim(wwsNew(5)) & Space(20 - Len(RTrim(wwsNew(5))))
        wLinha = wLinha & RTrim(wwsNew(7)) & Space(2 - Len(RTrim(wwsNew(7))))
        wLinha = wLinha & RTrim(wwsNew(10)) & Space(16 - Len(RTrim(wwsNew(10))))  'trocado em 08/11/2022

        wLinha = wLinha & " "

        ' nomemae is cut to 40 characters before padding, so a long name is truncated rather than
        ' raising an error.
        w1s = Mid(xRow_CAD("nomemae"), 1, 40)
        wLinha = wLinha & RTrim(w1s) & Space(40 - Len(RTrim(w1s)))

        ' The dependants field is one character wide and is built from the number of xTabDEP rows
        ' that this read returns.
        Leitura_TabDEP(0, xRow_CAD("registro"), "")

        ZeroAntes(xTabDEP.Rows.Count, 1)

        wLinha = wLinha & CampoZero

        wLinha = wLinha & RTrim(xRow_CAD("cpf")) & Space(15 - Len(RTrim(xRow_CAD("cpf"))))        'trocado em 08/11/2022


        wLinha = wLinha & RTrim(xRow_CAD("pis")) & Space(11 - Len(RTrim(xRow_CAD("pis"))))

        ' id_num is left-trimmed and cut to 12 characters before it is padded to 12.
        w1 = 12
        w1s = xRow_CAD("id_num")             'trocado em 08/11/2022
        w1s = LTrim(w1s)
        If Len(w1s) > 12 Then
            w1s = Mid(w1s, 1, 12)
        End If
        wLinha = wLinha & RTrim(w1s) & Space(w1 - Len(RTrim(w1s)))           'trocado em 08/11/2022

        w1 = 5
        w1s = Mid(xRow_CAD("id_orgao"), 1, 5)            'trocado em 08/11/2022
        wLinha = wLinha & RTrim(w1s) & Space(w1 - Len(RTrim(w1s)))           'trocado em 08/11/2022

        w1 = 2
        w1s = RTrim(xRow_CAD("estadonasc"))      'trocado em 08/11/2022
        wLinha = wLinha & RTrim(w1s) & Space(w1 - Len(RTrim(w1s)))

        ZeroAntes(xRow_CAD("ctps_numero"), 7)

        w1 = 7
        w1s = CampoZero
        wLinha = wLinha & RTrim(w1s) & Space(w1 - Len(RTrim(w1s)))

        ZeroAntes(xRow_CAD("ctps_serie"), 5)

        w1 = 5
        w1s = CampoZero
        wLinha = wLinha & RTrim(w1s) & Space(w1 - Len(RTrim(w1s)))

        w1 = 2
        w1s = RTrim(xRow_CAD("ctps_uf"))             'trocado em 08/11/2022
        wLinha = wLinha & RTrim(w1s) & Space(w1 - Len(RTrim(w1s)))

        w1 = 13
        w1s = RTrim(Mid(xRow_CAD("tituloeleitor"), 1, w1))                'trocado em 08/11/2022
        wLinha = wLinha & RTrim(w1s) & Space(w1 - Len(RTrim(w1s)))

        w1 = 12
        w1s = RTrim(Mid(xRow_CAD("reservista_numero"), 1, w1))
        wLinha = wLinha & RTrim(w1s) & Space(w1 - Len(RTrim(w1s)))

        BarraData(xRow_CAD("dataadmissao"), "I")     'trocado em 08/11/2022

        w1 = 10
        w1s = RTrim(wd)
        wLinha = wLinha & RTrim(w1s) & Space(w1 - Len(RTrim(w1s)))

        ' A demission value of 0 writes a blank date mask of the same 10-character width as a real
        ' date.
        If Val(xRow_CAD("datademissao")) = 0 Then
            wd = "  /  /    "
        Else
            BarraData(xRow_CAD("datademissao"), "I")     'trocado em 08/11/2022
        End If

        w1 = 10
        w1s = RTrim(wd)
        wLinha = wLinha & RTrim(w1s) & Space(w1 - Len(RTrim(w1s)))

        ' Rows(0) is the newest type 3 entry because of "acesso DESC"; without one the employee is
        ' left out.
        If wTipoRemessa = "FERIAS" Then
            nTabREG = 4
            Leitura_TabREG(xRow_CAD("registro"), "3", "1", "", "", "", "", "", "", "", "", "", "acesso DESC")
            ' Jumping to the no-record label skips the FilePut and the ww1(77) count, so the
            ' employee is left out of the file.
            If xTabREG4.Rows.Count = 0 Then GoTo Gravacao_MELDETRA_MEGA_2018_SEM_REGISTRO
            xRow_REG4 = xTabREG4.Rows(0)

            ' Vacation dates are written in the order data2i, data2f, data1i, then the fourth date
            ' chosen below.
            BarraData(xRow_REG4("data2i"), "I")    'trocado em 08/11/2022

            w1 = 10
            w1s = RTrim(wd)
            wLinha = wLinha & RTrim(w1s) & Space(w1 - Len(RTrim(w1s)))

            BarraData(xRow_REG4("data2f"), "I")    'trocado em 08/11/2022

            w1 = 10
            w1s = RTrim(wd)
            wLinha = wLinha & RTrim(w1s) & Space(w1 - Len(RTrim(w1s)))

            BarraData(xRow_REG4("data1i"), "I")    'trocado em 08/11/2022

            w1 = 10
            w1s = RTrim(wd)
            wLinha = wLinha & RTrim(w1s) & Space(w1 - Len(RTrim(w1s)))

            ' When campotxt16 is positive, the fourth date comes from its first 8 characters,
            ' otherwise from data1f.
            If Val(xRow_REG4("campotxt16")) > 0 Then
                BarraData(Mid(xRow_REG4("campotxt16"), 1, 8), "I")    'trocado em 08/11/2022
            Else
                BarraData(xRow_REG4("data1f"), "I")
            End If
            w1 = 10
            w1s = RTrim(wd)
            wLinha = wLinha & RTrim(w1s) & Space(w1 - Len(RTrim(w1s)))

        ElseIf wTipoRemessa = "AFASTAMENTO" Then
            nTabREG = 4
            ' With nTabREG still 4, this query fills xTabREG4. It takes the newest type 6 row
            ' below op2 100 and writes only its start and end dates.
            ACCESS_DATASET("SELECT * FROM tabreg WHERE registro = ? AND op1 = 6 AND op2 < 100 ORDER BY acesso DESC", "tabreg", "FOLHAnnn", xRow_CAD("registro"))
            If xTabREG4.Rows.Count = 0 Then GoTo Gravacao_MELDETRA_MEGA_2018_SEM_REGISTRO
            xRow_REG4 = xTabREG4.Rows(0)
            If xRow_REG4("op2") < 100 Then
                BarraData(xRow_REG4("data1i"), "I")    'trocado em 08/11/2022

                w1 = 10
                w1s = RTrim(wd)
                wLinha = wLinha & RTrim(w1s) & Space(w1 - Len(RTrim(w1s)))

                BarraData(xRow_REG4("data1f"), "I")    'trocado em 08/11/2022

                w1 = 10
                w1s = RTrim(wd)
                wLinha = wLinha & RTrim(w1s) & Space(w1 - Len(RTrim(w1s)))
            End If
        Else
            ' For any other send type the four dates are: admission, admission plus 365 days (from
            ' Data_Xdias_Data, then formatted by BarraData), and two blank masks.
            BarraData(xRow_CAD("dataadmissao"), "I")     'trocado em 08/11/2022

            w1 = 10
            w1s = RTrim(wd)
            wLinha = wLinha & RTrim(w1s) & Space(w1 - Len(RTrim(w1s)))

            Data_Xdias_Data(xRow_CAD("dataadmissao"), 365, "I")
            BarraData(wd, "I")

            w1 = 10
            w1s = RTrim(wd)
            wLinha = wLinha & RTrim(w1s) & Space(w1 - Len(RTrim(w1s)))

            wd = "  /  /    "

            w1 = 10
            wLinha = wLinha & wd

            w1 = 10
            wLinha = wLinha & wd
        End If


        ' The selector goes back to 0 so that the type 6 and type 5 reads below fill xTabREG
        ' rather than xTabREG4.
        nTabREG = 0

        ' Only the exact value "AFASTA", not "AFASTAMENTO", fills these two dates. Every other
        ' type writes 20 spaces here.
        If wTipoRemessa = "AFASTA" Then
            ' The leave just recorded is the newest type 6 entry below op2 100 (the accident and
            ' illness rows recorded with it are 101 and over).
            ACCESS_DATASET("SELECT * FROM tabreg WHERE registro = ? AND op1 = 6 AND op2 < 100 ORDER BY acesso DESC", "tabreg", "FOLHAnnn", xRow_CAD("registro"))
            xRow_REG = xTabREG.Rows(0)
            BarraData(xRow_REG("data1i"), "I")    'trocado em 08/11/2022

            w1 = 10
            w1s = RTrim(wd)
            wLinha = wLinha & RTrim(w1s) & Space(w1 - Len(RTrim(w1s)))

            BarraData(xRow_REG("data1f"), "I")    'trocado em 08/11/2022

            w1 = 10
            w1s = RTrim(wd)
            wLinha = wLinha & RTrim(w1s) & Space(w1 - Len(RTrim(w1s)))
        Else
            w1 = 10
            wLinha = wLinha & Space(10)

            w1 = 10
            wLinha = wLinha & Space(10)
        End If


        w1 = 1
        w1s = "M"
        wLinha = wLinha & RTrim(w1s) & Space(w1 - Len(RTrim(w1s)))

        'alterado em 18/11/2021
        If wTipoRemessa <> "SALARIO" Then
            BarraData(xRow_CAD("dataadmissao"), "I")     'trocado em 08/11/2022

            w1 = 10
            w1s = RTrim(wd)
            wLinha = wLinha & RTrim(w1s) & Space(w1 - Len(RTrim(w1s)))
        Else
            If wTipoRemessa = "SALARIO" Then
                Leitura_TabREG(xRow_CAD("registro"), "5", "", "", "", "", "", "", "", "", "", "", "data1i DESC")
                If xTabREG.Rows.Count > 0 Then
                    xRow_REG = xTabREG.Rows(0)
                    BarraData(xRow_REG("data1i"), "I")    'trocado em 08/11/2022
                    w1 = 10
                    w1s = RTrim(wd)
                    wLinha = wLinha & RTrim(w1s) & Space(w1 - Len(RTrim(w1s)))
                Else
                    BarraData(xRow_CAD("dataadmissao"), "I")     'trocado em 08/11/2022

                    w1 = 10
                    w1s = RTrim(wd)
                    wLinha = wLinha & RTrim(w1s) & Space(w1 - Len(RTrim(w1s)))
                End If
            End If

        End If
        'alterado em 18/11/2021


        ZeroAntes(xRow_CAD("salariow"), 15)
        CampoZero = Mid(CampoZero, 2, 12) & "." & Mid(CampoZero, 14, 2)
        w1 = 15
        w1s = RTrim(CampoZero)
        wLinha = wLinha & RTrim(w1s) & Space(w1 - Len(RTrim(w1s)))    'trocado em 08/11/2022

        ' This field keeps only the first 4 characters of the establishment code, so 10453 is
        ' written as 1045 and the fallback 123456 as 1234. The 6-wide field further on holds the
        ' full code.
        w1 = 4
        w1s = RTrim(Mid(wEstabel, 1, w1))            'trocado em 08/11/2022
        wLinha = wLinha & RTrim(w1s) & Space(w1 - Len(RTrim(w1s)))    'trocado em 08/11/2022

        BarraData(xRow_CAD("dataadmissao"), "I")     'trocado em 08/11/2022
        w1 = 10
        w1s = RTrim(wd)            'trocado em 08/11/2022
        wLinha = wLinha & RTrim(w1s) & Space(w1 - Len(RTrim(w1s)))    'trocado em 08/11/2022

        w1 = 5
        ' The literal is right-trimmed to 1 and then padded back to a width of 5.
        w1s = "1    "
        wLinha = wLinha & RTrim(w1s) & Space(w1 - Len(RTrim(w1s)))

        BarraData(xRow_CAD("dataadmissao"), "I")     'trocado em 08/11/2022
        w1 = 10
        w1s = wd            'trocado em 08/11/2022
        wLinha = wLinha & RTrim(w1s) & Space(w1 - Len(RTrim(w1s)))

        ZeroAntes(xRow_CAD("sindicatow"), 2)
        w1 = 2
        w1s = RTrim(CampoZero)
        wLinha = wLinha & RTrim(w1s) & Space(w1 - Len(RTrim(w1s)))    'trocado em 08/11/2022

        BarraData(xRow_CAD("dataadmissao"), "I")     'trocado em 08/11/2022
        w1 = 10
        w1s = RTrim(wd)            'trocado em 08/11/2022
        wLinha = wLinha & RTrim(w1s) & Space(w1 - Len(RTrim(w1s)))    'trocado em 08/11/2022

        ZeroAntes(xRow_CAD("funcaow"), 2)           'trocado em 08/11/2022

        ' The function field is always written as 0022, because this literal replaces the
        ' CampoZero value that ZeroAntes has just produced from funcaow.
        CampoZero = "0022"                      'alterado em 17/11/2021
        w1 = 4
        w1s = RTrim(CampoZero)            'trocado em 08/11/2022
        wLinha = wLinha & RTrim(w1s) & Space(w1 - Len(RTrim(w1s)))    'trocado em 08/11/2022

        BarraData(xRow_CAD("dataadmissao"), "I")     'trocado em 08/11/2022
        w1 = 10
        w1s = RTrim(wd)            'trocado em 08/11/2022
        wLinha = wLinha & RTrim(w1s) & Space(w1 - Len(RTrim(w1s)))    'trocado em 08/11/2022

        w1 = 6
        w1s = RTrim(wEstabel)            'trocado em 08/11/2022
        wLinha = wLinha & RTrim(w1s) & Space(w1 - Len(RTrim(w1s)))

        w1 = 3
        w1s = "000"
        wLinha = wLinha & RTrim(w1s) & Space(w1 - Len(RTrim(w1s)))

        w1 = 3
        w1s = "000"
        wLinha = wLinha & RTrim(w1s) & Space(w1 - Len(RTrim(w1s)))

        w1 = 2
        w1s = "04"
        wLinha = wLinha & RTrim(w1s) & Space(w1 - Len(RTrim(w1s)))

        w1 = 1
        w1s = "R"
        wLinha = wLinha & RTrim(w1s) & Space(w1 - Len(RTrim(w1s)))

        w1 = 1
        w1s = "N"
        wLinha = wLinha & RTrim(w1s) & Space(w1 - Len(RTrim(w1s)))

        MemoTXTx.LinhaMemoX = wLinha

        ' vbNewLine ends each fixed-length record, so the random-access file can be read as text
        ' lines.
        MemoTXTx.Final = vbNewLine

        ' ww1(77) counts the records written, and only this path increases it.
        ww1(77) = ww1(77) + 1

        FilePut(30, MemoTXTx)
        ' Skips the warning so that a written employee goes straight to the exit.
        GoTo Gravacao_MELDETRA_MEGA_2018_FIM

        ' An employee without the vacation or leave record that the export sends is told and left out.
Gravacao_MELDETRA_MEGA_2018_SEM_REGISTRO:
        MsgBox("Funcionário SEM Registro de " & wTipoRemessa & ": " & RTrim(xRow_CAD("nome")), vbCritical, "Lannelor - Mega - MELDETRA")

Gravacao_MELDETRA_MEGA_2018_FIM:

        ' Pops the trace entry pushed on entry, and keeps ELLocal from going below zero.
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then
            ELLocal = 0
        End If

    End Sub

End Module
