' Builds the leave-of-absence listing as text lines in mLinhas and hands them to the print form.
' Its filters come from Frm400x: the reference period in lbl404b, the emission period returned in
' wwsNew(1)/wwsNew(2), the register and cost-center selections, the reason codes in mWW and check
' boxes 405 to 410. Each employee row of xTabCAD is screened, then its type-6 records in xTabREG
' are read in data1i order. Records with op2 below 99 become leave lines, and records with op2 of
' 99 or more that share the last printed os add CID and doctor lines. Helper calls leave their
' results in shared globals (Resultado, CampoNumero, CampoZero, wd, WW1(0)), so each call must
' stay directly before the line that reads its result.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic

Partial Module SR_Imprimir
    Public Sub Imprimir_Afastamentos()
        '
        Dim ZWmotivo As Integer
        ' Number of employees with at least one printed leave line. As an uninitialized Integer it
        ' starts at 0.
        Dim ZWregistro As Integer
        ' Set to 1 when the current employee gets a printed line, and reset for each row of
        ' xTabCAD.
        Dim ZWimprime As Short
        ' Days between start and end of a closed leave; it stays 0 for open leaves.
        Dim ZWdias As Integer

        ' Running total of ZWdias over all printed closed leaves, shown in the footer.
        Dim ZWacum As Integer = 0
        '
        Dim xPRINTx As String
        '
        Dim W0 As Integer
        ' Holds the doctor name from an op2 101/201 record until a 102/203 record prints it. It is
        ' cleared for each employee.
        Dim xMedicoAuxiliar As String = ""
        '
        Dim I As Integer
        Dim I1 As Integer
        Dim I2 As Integer
        '
        ELLocal += 1
        ' Pushes a trace entry. Both exit paths, the early exit and the normal end, pop it again
        ' and clamp the counter at zero.
        LocalPro(ELLocal) = "SR_Imprimir = Imprimir_Afastamentos"
        '
        Dim xDataINI As String = ""           'LIMITE DA FOLHA DE ACORDO COM OS DIAS FORMULADOS
        ' Emission period taken from wwsNew(1)/wwsNew(2) and compared against datagravacao.
        Dim xDataFIM As String = ""           'LIMITE DA FOLHA DE ACORDO COM OS DIAS FORMULADOS
        ' Reference period from lbl404b in YYYYMMDD form, used to test the start and end dates of
        ' each leave.
        Dim xEntreDataINI As String = ""
        Dim xEntreDataFIM As String = ""
        '
        Dim xDiasEnter1 As String = ""
        ' Same reference period, rebuilt for each record and tested only against data1i.
        Dim xDiasEnter2 As String = ""
        ' Formatted start and end columns of the current leave line.
        Dim xAfastaCOR As String = ""
        Dim xAfastaFIM As String = ""
        '
        Cabec0 = 0
        ELmLinhas = 0
        ' os of the last printed leave. Detail records (op2 of 99 or more) print only when their
        ' os matches it.
        Dim ELOS As Integer = 0
        '
        Cabec1 = "Listagem dos Afastamentos  "
        If Trim(Frm400x.lbl404b.Text) <> "" Then Cabec1 = Cabec1 & Frm400x.lbl404b.Text
        '
        Cabec2 = "Registro  NOME                                     --------D A T A--------  DIAS  --------MOTIVO------------------------------------"
        ' For client 694 the header is cut at column 105 and Admissao/PIS are appended, matching
        ' the columns written at the end of each record.
        If F10Cliente = 694 Then
            Cabec2 = Mid(Cabec2, 1, 105) & "   Admissao      PIS"
        End If
        '              1234567890  1234567890123456789012345678901234567890  12/12/1999  12/12/1999   12  1234567890123456789012345678901234567890
        Cabec3 = Space(51) & "AFASTAMENTO    RETORNO"
        '
        ELmLinhas = 0
        '
        uCC = ""
        uLT = 0
        uTomador = ""
        uFilial = ""
        ' lbl404b carries two dates, one in chars 1-10 and one in chars 14-23. The digits in
        ' CampoNumero are taken as day, month, year and reordered to year, month, day, so text and
        ' Val comparisons follow date order.
        w1s = Mid(Frm400x.lbl404b.Text, 1, 10)
        Texto_Numero(w1s)
        xEntreDataINI = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
        w2s = Mid(Frm400x.lbl404b.Text, 14, 10)
        Texto_Numero(w2s)
        xEntreDataFIM = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
        '
        db_Flag = 1
        ' Shows the busy notice with Cabec1. Mode 2 closes it on both exit paths.
        Call EvitaDUP_Aviso_em_Processamento(1, Cabec1)
        Call EvitaDUP_Frm400_Linha30()
        ' wwsNew(1)/wwsNew(2) are read right after EvitaDUP_Frm400_Linha30 fills them. The pair is
        ' read again before the main loop.
        xDataINI = wwsNew(1)
        xDataFIM = wwsNew(2)
        ' Fills xTabCAD, the employee rows walked by the main loop.
        Call SQLTexto_Frm400_TabCAD()
        '
        TabTab = 503 '10 OCORRENCIAS
        '
        If Frm400x.lbl413b.Text = "TODOS" Or Trim(Frm400x.lbl413b.Text) = "" Then ELww = 0
        Call Leitura_TabTABx("", "", "")
        '
        xPRINTx = Mid(Frm400x.lbl401b.Text, 1, 2)
        ' With no employees the message is added but processing goes on, so the loop does nothing
        ' and the footer shows zeros.
        If xTabCAD.Rows.Count = 0 Then
            Call Nova_Linha()
            mLinhas(ELmLinhas) = ""
            Call Nova_Linha()
            mLinhas(ELmLinhas) = "NENHUM FUNCIONARIO ENCONTRADO"
        End If
        '
        If 1 = 1 Then
            ' Blank bounds are replaced by the fixed defaults below, so Verifica_AFASTAMENTO
            ' always receives a full range.
            Texto_NumeroTotal(Mid(Frm400x.lbl404b.Text, 1, 10))
            w1s = CampoNumero
            Texto_NumeroTotal(Mid(Frm400x.lbl404b.Text, 14, 10))
            w2s = CampoNumero
            If Trim(w1s) = "" Then
                w1s = "01011999"    'DIA MES ANO
            End If
            If Trim(w2s) = "" Then
                w2s = "02042054"
            End If
            '
            'TODOS os AFASTADOS
            w3s = "NN"
            '
            Acesso_TabCAD = 0
            ' Fills mselREG_AFASTA/ELselREG_AFASTA, the list of registers with leaves that the
            ' loop checks. With chk405 set and an empty list the listing ends early: a message
            ' line is added, the databases and busy notice are closed, and the print form is
            ' shown.
            Verifica_AFASTAMENTO(w1s, w2s, w3s)
            If Frm400x.chk405.Checked = True Then
                'SO ATIVO QUE NAO FOI AFASTADO NO MES EM AFASTAMENTO
                If ELselREG_AFASTA = 0 Then
                    Call Nova_Linha()
                    mLinhas(ELmLinhas) = "    >>>>  Não encontramos AFASTADOS nas condições solicitadas"
                    Call ACCESS_DATABASE_ABRIR_FECHAR("FECHAR")
                    Call BANCODADOS_FECHAR_2022("S", "S", "N")
                    Call EvitaDUP_Aviso_em_Processamento(2, "")
                    Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
                    FrmPRINTx.Text = "Lannelor - Listagem dos Salários"
                    ELLocal -= 1
                    If ELLocal < 0 Then ELLocal = 0
                    Exit Sub
                End If
            End If
            '
        End If
        '
        Call EvitaDUP_Frm400_Linha30()
        xDataINI = wwsNew(1)
        xDataFIM = wwsNew(2)
        ' Progress bar is sized to the last row index and advanced once per employee.
        Call Pbar1_Prepara(xTabCAD.Rows.Count - 1)
        For I = 0 To xTabCAD.Rows.Count - 1
            Call Pbar1_Rotina()
            '
            xRow_CAD = xTabCAD.Rows(I)
            ZWimprime = 0
            ' Acesso_TabCAD carries the current register into Preenche_1Reg_Afastamentos below.
            Acesso_TabCAD = xRow_CAD("registro")
            '
            ZWmotivo = 1
            If ELselREG > 0 Then
                ZWmotivo = 0
                For I1 = 1 To ELselREG
                    If mselREG(I1) = xRow_CAD("registro") Then
                        ZWmotivo = 1
                        Exit For
                    End If
                Next I1
            End If
            'SO ATIVO E TODA A FOLHA CANCELADA
            If xRow_CAD("situacao") = "D" And Val(Mid(xRow_CAD("datademissao"), 1, 6)) <= FolhaUSU Then
            End If
            ' When a cost-center list exists it recomputes ZWmotivo from the cost center alone.
            ' With both lists filled, the cost-center test decides.
            If ELselCC > 0 Then
                ZWmotivo = 0
                For I1 = 1 To ELselCC
                    If Trim(xRow_CAD("centrocustow")) = Trim(mselCC(I1)) Then
                        ZWmotivo = 1    'pode
                        Exit For
                    End If
                Next I1
            End If
            '
            If ZWmotivo = 1 Then
                '
                If xPRINTx <> "01" And xPRINTx <> "02" Then
                    'CC, LT OU TOMADOR
                    OK = 0
                    '
                    If Trim(uCC) <> "" And (xPRINTx = "03" Or xPRINTx = "04") Then
                        ' uCC/uLT/uFilial hold the previous row's values, set at the end of the
                        ' loop. They are empty on the first row, so no break is written before the
                        ' first group; after that a break line is written whenever the value
                        ' changes.
                        If RTrim(uCC) <> RTrim(xRow_CAD("centrocustow")) Then
                            Call EvitaDUP_LinhaCC_LinhaLT("", uCC, uLT, uTomador, 0)
                        End If
                    ElseIf Trim(uLT) <> "" And (xPRINTx = "05" Or xPRINTx = "06") Then
                        If uLT <> xRow_CAD("localtrabalhow") Then
                            Call EvitaDUP_LinhaCC_LinhaLT("", uCC, uLT, uTomador, 0)
                        End If
                        '
                    ElseIf Trim(uFilial) <> "" And (xPRINTx = "07" Or xPRINTx = "08") Then
                        If uFilial <> xRow_CAD("filialw") Then
                            Call EvitaDUP_LinhaFilial(uFilial)
                        End If
                    End If
                End If
                '
                w1 = xRow_CAD("registro")
                ' From here ZWmotivo means "employee has a leave", found by searching
                ' mselREG_AFASTA.
                ZWmotivo = 0
                '
                'SE DEVE IMPRIMIR AFASTAMENTOS ORDINARIOS
                W0 = 0
                For I1 = 1 To ELselREG_AFASTA
                    If mselREG_AFASTA(I1) = xRow_CAD("registro") Then
                        ZWmotivo = 1
                        Exit For
                    End If
                Next I1
                ' With chk405 the list test is replaced by AfastaAtivo, computed by
                ' Preenche_1Reg_Afastamentos over a range from "19800101" to FolhaUSU_DataF.
                If Frm400x.chk405.Checked = True Then
                    ZWmotivo = 0
                    Call Preenche_1Reg_Afastamentos(Acesso_TabCAD, "19800101", FolhaUSU_DataF, "NN")
                    Call Preenche_1Reg_Afastamentos(xRow_CAD("registro"), "19800101", FolhaUSU_DataF, "NN")
                    ZWmotivo = AfastaAtivo 'SE É:
                End If
            End If
            '
            xMedicoAuxiliar = ""
            If ZWmotivo = 1 Then
                ZeroAntes(xRow_CAD("registro"), 6)
                ' With chk406 off, records come newest first and the loop exits after the first
                ' record that passes the filters, so only the latest leave is listed. With chk406
                ' on, all leaves are listed oldest first.
                If Frm400x.chk406.Checked = False Then
                    Call Leitura_TabREG(xRow_CAD("registro"), "6", "0", "", "", "0", "0", "0", "0", "0", "0", "", "data1i DESC, op2, acesso")
                Else
                    '
                    Call Leitura_TabREG(xRow_CAD("registro"), "6", "0", "", "", "0", "0", "0", "0", "0", "0", "", "data1i ASC, op2, acesso")
                End If
                '
                If xTabREG.Rows.Count = 0 Then
                Else
                    '
                    For I2 = 0 To xTabREG.Rows.Count - 1
                        xRow_REG = xTabREG.Rows(I2)
                        ' op2 below 99 is a leave record. Higher op2 values go to the detail
                        ' branch below.
                        If xRow_REG("op2") < 99 Then

                            'imprime e analisa associação de reposição com afastamento
                            '
                            If Val(xRow_REG("data1f")) > 0 Then
                                '
                                'FIM DO AFASTAMENTO
                                'ENTRE DATAS
                                If Val(xEntreDataINI) = 0 And Val(xEntreDataFIM) = 0 Then
                                    ' For a closed leave, Resultado is DENTRO when no reference
                                    ' range was typed; otherwise EntreDatas tests data1i against
                                    ' it. An open leave (data1f 0) does not set Resultado here.
                                    Resultado = "DENTRO"
                                Else
                                    Resultado = "III"
                                    Call EntreDatas(xRow_REG("data1i"), xEntreDataINI, xEntreDataFIM)
                                End If
                            End If
                            'FICA 01011999 E 02042054
                            OK = 1
                            ' The emission filter tests datagravacao and applies only when
                            ' xDataINI is filled. This EntreDatas call and the reference check
                            ' below overwrite Resultado, so the later test sees the result of the
                            ' last call made.
                            If Trim(xDataINI) <> "" Then
                                'PERIODO DE EMISSAO
                                OK = 0
                                Resultado = "III"
                                Call EntreDatas(xRow_REG("datagravacao"), xDataINI, xDataFIM)
                                If Resultado = "DENTRO" Then OK = 1
                            Else
                                OK = 1
                            End If
                            '
                            'PERIODO DE REFERENCIA
                            If OK = 1 And Trim(Frm400x.lbl404b.Text) <> "" Then
                                ' The reference filter tests only the start date data1i against
                                ' lbl404b.
                                OK = 0
                                Call Texto_NumeroTotal(Mid(Frm400x.lbl404b.Text, 1, 10))
                                xDiasEnter1 = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
                                Call Texto_NumeroTotal(Mid(Frm400x.lbl404b.Text, 14, 10))
                                xDiasEnter2 = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
                                Resultado = "III"
                                Call EntreDatas(xRow_REG("data1i"), xDiasEnter1, xDiasEnter2)
                                If Resultado = "DENTRO" Then OK = 1
                            End If
                            '
                            '
                            '408 - Impressao dos inicios de afastamento
                            '409 - Impressao dos retornos de afastamento
                            '410 - Faz os dois, dos dois lados
                            If OK = 1 Then
                                ' FolhaUSU is compared with the year-month (first 6 chars) of the
                                ' dates. chk410 accepts a leave whose start or end falls in that
                                ' month. Otherwise chk408 tests the start and chk409 the end; when
                                ' both are checked, the chk409 result replaces the chk408 one.
                                If Frm400x.chk410.Checked = True Then
                                    'impressao dos afastamentos dentro da competencia (INICIO ou FIM)
                                    OK = 0
                                    If Val(Mid(xRow_REG("data1i"), 1, 6)) = FolhaUSU Or Val(Mid(xRow_REG("data1f"), 1, 6)) = FolhaUSU Then OK = 1
                                Else
                                    'IMPRESSAO SOMENTE DO inicio ou do fim
                                    If Frm400x.chk408.Checked = True Then
                                        OK = 0
                                        If Val(Mid(xRow_REG("data1i"), 1, 6)) = FolhaUSU Then OK = 1
                                    End If
                                    If Frm400x.chk409.Checked = True Then
                                        OK = 0
                                        If Val(Mid(xRow_REG("data1f"), 1, 6)) = FolhaUSU Then OK = 1
                                    End If
                                End If
                            End If
                            If OK = 1 Then
                                'IMPRIME A PAGINA
                                If Resultado <> "DENTRO" Then
                                    ' If the start date fell outside the range, an open leave
                                    ' still counts as DENTRO. A closed leave gets a second test of
                                    ' its end date against the reference range.
                                    If Val(xRow_REG("data1f")) = 0 Then
                                        Resultado = "DENTRO"
                                    Else
                                        If Resultado <> "DENTRO" Then
                                            Resultado = "III"
                                            Call EntreDatas(xRow_REG("data1f"), xEntreDataINI, xEntreDataFIM)
                                        End If
                                    End If
                                End If
                                '
                                If ELww > 0 Then
                                    ' The reason filter compares the first two chars of campotxt16
                                    ' with each trimmed mWW entry.
                                    If Frm400x.lbl413b.Text = "TODOS" Or Trim(Frm400x.lbl413b.Text) = "" Then ELww = 0
                                    If OK = 1 And ELww > 0 Then
                                        OK = 0
                                        For I1 = 1 To ELww
                                            If Trim(mWW(I1)) = Trim(Mid(xRow_REG("campotxt16"), 1, 2)) Then
                                                OK = 1
                                                Exit For
                                            End If
                                        Next I1
                                    End If
                                End If
                                '
                                If OK = 1 Then
                                    ' Only DENTRO records print. The exit below is still reached
                                    ' for any record with OK = 1, even when it was not printed.
                                    If Resultado = "DENTRO" Then
                                        '
                                        ELOS = xRow_REG("os")
                                        '
                                        '01234567890123456789012345678901234567890
                                        '                                         --------D A T A--------  DIAS  --------MOTIVO------------------------------------
                                        '                                         25/02/1999  25/02/1999    1
                                        '                                                                >DE 15 DIAS
                                        wd = xRow_REG("data1i")
                                        ' BarraData leaves the formatted date in wd, which is
                                        ' copied before wd is reused.
                                        Call BarraData(wd, "I")
                                        xAfastaCOR = wd
                                        '
                                        wd = xRow_REG("data1f")
                                        '
                                        '
                                        ZWdias = 0
                                        ' w1 is the age of an open leave, counted inclusively.
                                        w1 = 0
                                        If Val(xRow_REG("data1f")) > 0 Then
                                            ' Data_Juliana returns a day number in WW1(0). It is
                                            ' copied into WW1(11)/WW1(12) before the next call
                                            ' overwrites it.
                                            Call Data_Juliana(xRow_REG("data1i"), "I")
                                            '
                                            WW1(11) = WW1(0)
                                            Call Data_Juliana(xRow_REG("data1f"), "I")
                                            WW1(12) = WW1(0)
                                            ' End minus start with no +1, so day numbers 100 and
                                            ' 109 give 9 days.
                                            ZWdias = WW1(12) - WW1(11)
                                        Else
                                            '
                                            'DT FIN
                                            Call Data_Juliana(xRow_REG("data1i"), "I")
                                            WW1(11) = WW1(0)
                                            Call Data_Juliana(HojeInvertido, "I")
                                            WW1(12) = WW1(0)
                                            ' Today minus start plus 1, so day numbers 100 and 116
                                            ' give 17, and the "> 15 dias" marker is shown.
                                            w1 = WW1(12) - WW1(11) + 1
                                        End If
                                        '
                                        If Val(wd) > 0 Then
                                            Call BarraData(wd, "I")
                                            ' The end column is always 13 chars: 3 spaces plus the
                                            ' date, 13 blanks, or the 13-char marker.
                                            xAfastaFIM = "   " & wd
                                        Else
                                            xAfastaFIM = Space(13)
                                            ' The marker is shown only when an open leave has run
                                            ' more than 15 days.
                                            If w1 > 15 Then xAfastaFIM = " > 15 dias   "
                                        End If
                                        '
                                        If ZWdias = 0 Then
                                            ' Days are right-aligned in 5 chars. Str adds a
                                            ' leading sign space, so 9 becomes " 9" and then "
                                            ' 9". Open leaves add nothing to ZWacum.
                                            ww3s = Space(5)
                                        Else
                                            ww3s = Space(5 - Len(Str(ZWdias))) & Str(ZWdias)
                                            ZWacum = ZWacum + ZWdias
                                        End If
                                        '
                                        Call Nova_Linha()
                                        ' Marks the employee so the footer count includes it.
                                        ZWimprime = 1
                                        '
                                        wwsNew(31) = RTrim(Mid(xRow_REG("comentario"), 1, 60))
                                        If RTrim(wwsNew(1)) = "" Or RTrim(wwsNew(1)) = "0" Then
                                            wwsNew(31) = RTrim(xRow_REG("campotxt24")) & "/" & RTrim(xRow_REG("campotxt16")) & " - ???"
                                            wwsNew(31) = ""
                                            '
                                            'DIAS DI MOTIVO DE AFASTAMENTO
                                            If xTabTabx.Rows.Count > 0 Then
                                                '
                                                For z = 0 To xTabTabx.Rows.Count - 1
                                                    xRow_TABTABx = xTabTabx.Rows(z)
                                                    '
                                                    If Trim(xRow_TABTABx("codigo")) = Trim(xRow_REG("campotxt16")) Then
                                                        wwsNew(31) = RTrim(xRow_REG("campotxt24")) + "/" + RTrim(xRow_TABTABx("codigo")) + " - " + xRow_TABTABx("textomemo")
                                                    End If
                                                Next
                                                '
                                            End If
                                        End If
                                        '
                                        If Len(wwsNew(31)) > 50 Then wwsNew(31) = Mid(wwsNew(31), 1, 50)
                                        ' The first line is the 6-digit register, " - " and the
                                        ' name padded to 42 chars, which ends at column 51. That
                                        ' is why later lines start with Space(51).
                                        If W0 = 0 Then
                                            ZeroAntes(xRow_CAD("registro"), 6)
                                            W0 = 1
                                            mLinhas(ELmLinhas) = CampoZero & " - " & RTrim(xRow_CAD("nome")) & Space(42 - Len(RTrim(xRow_CAD("nome")))) & xAfastaCOR & xAfastaFIM & ww3s & "   " & wwsNew(31)
                                        Else
                                            mLinhas(ELmLinhas) = Space(51) & xAfastaCOR & xAfastaFIM & ww3s & "   " & wwsNew(31)
                                        End If
                                    End If
                                    '
                                    If Frm400x.chk406.Checked = False Then
                                        ' Stops at the first record that passes the filters when
                                        ' all leaves were not requested.
                                        Exit For
                                    End If
                                End If
                            End If
                        Else
                            ' Detail records print only with chk407, and only for the os of the
                            ' last printed leave.
                            If Frm400x.chk407.Checked = True Then
                                'impressão dos motivos
                                If ELOS = xRow_REG("os") Then
                                    ' op2 101/201 supply the doctor name. 102/203 print chars 4-7
                                    ' of campotxt16 as CID with that name. Within one data1i the
                                    ' op2 ordering reads the name record first.
                                    If xRow_REG("op2") = 101 Or xRow_REG("op2") = 201 Then xMedicoAuxiliar = RTrim(Mid(xRow_REG("comentario"), 1, 40))
                                    If xRow_REG("op2") = 102 Or xRow_REG("op2") = 203 Then
                                        Call Nova_Linha()
                                        mLinhas(ELmLinhas) = Space(50) & " CID: " & RTrim(Mid(xRow_REG("campotxt16"), 4, 4)) & "  Medico: " & xMedicoAuxiliar & Space(41 - Len(xMedicoAuxiliar))
                                    End If
                                End If
                            End If
                        End If
                        '
                        If F10Cliente = 694 Then
                            'Data Admissao
                            Call BarraData(xRow_CAD("dataadmissao"), "I")
                            ' For client 694 the current last line is cut to 105 chars, padded to
                            ' column 107, and the admission date (left in wd by BarraData) and PIS
                            ' are appended. This runs for every record read.
                            mLinhas(ELmLinhas) = RTrim(Mid(mLinhas(ELmLinhas), 1, 105)) + Space(107 - Len(RTrim(Mid(mLinhas(ELmLinhas), 1, 105)))) + wd + " " + xRow_CAD("pis")
                        End If
                        '
                    Next I2
                End If
            End If
            '
            uCC = xRow_CAD("centrocustow")
            uLT = xRow_CAD("localtrabalhow")
            uTomador = xRow_CAD("tomadorw_cnpj")
            uFilial = xRow_CAD("filialw")
            ' An employee counts once, however many leave lines were printed for them.
            If ZWimprime = 1 Then ZWregistro = ZWregistro + 1
        Next I
        '
        Call Nova_Linha()
        ' Footer with the total of closed-leave days and the number of employees listed.
        mLinhas(ELmLinhas) = Linha_Tracos
        Call Nova_Linha()
        mLinhas(ELmLinhas) = "Total de Dias Afastados .................: " & Str(ZWacum)
        Call Nova_Linha()
        mLinhas(ELmLinhas) = Linha_Tracos
        Call Nova_Linha()
        mLinhas(ELmLinhas) = "Quantidade de Funcionários dessa Listagem: " & Str(ZWregistro)
        '
        Call ACCESS_DATABASE_ABRIR_FECHAR("FECHAR")
        Call BANCODADOS_FECHAR_2022("S", "S", "N")
        '
        Call EvitaDUP_Aviso_em_Processamento(2, "")
        '
        FrmPRINTx.Text = "Lannelor - Listagem dos AFASTAMENTOS"
        ' Preferences are applied and Frm001 is sent to the back before the print form is filled.
        Call Imprimir_Frm400_Menu_Preferencias()
        '
        Frm001.SendToBack()
        Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
        ' Pops the trace entry pushed on entry.
        ELLocal -= 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub
End Module
