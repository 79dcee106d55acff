' Builds the printable rescission statement for the employee loaded in xRow_CAD. It writes one
' text line at a time into the shared mLinhas buffer through Nova_Linha, then may open the print
' preview form. The routine reads, in order, the company or branch data, the employee record, the
' rescission totals and the type R payroll movements, and lays them out as fixed-width bordered
' blocks. Many helpers return results through shared globals (wwsNew, wd, CampoZero, the xTab
' tables and xRow rows), so each value has to be read right after the call that produced it and
' before the next call overwrites it. Selected lines get a tag past column 200 holding a code, a
' colour word and a RET number.
Partial Module SR_Rescisao


    ''' <summary>
    ''' Entry point for printing one rescission. Besides filling mLinhas, it changes shared state:
    ''' db_Flag is 1 while it runs, ELLocal is pushed and popped, the database is closed at the end,
    ''' and many wwsNew slots keep the last values written here. The early exit taken when the user
    ''' declines a rescission without totals undoes the same flags as the normal end, so any new
    ''' exit path must do the same.
    ''' </summary>
    Sub Rescisao2016_Imprimir()
        ' ELLocal is a depth counter for LocalPro, which records the name of the running routine;
        ' both exits of this routine decrement it again.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Rescisao: Rescisao2017_Imprimir"
        Dim C1, C2, C3, C4 As String
        Dim mVerba_Print(99), mVerba_Print2(99) As String
        Dim tEmpresa As String
        Dim i1 As Integer
        Dim x1, x2, x3, x4, x5 As Integer
        ' mImprimeVerba holds amounts indexed by printed field number (first index) and by up to
        ' three entries of the same field (second index); mImprimeVerbaHora holds the matching
        ' quantities. Rows 50 to 71 and 100 to 114 are fixed fields, 72 to 99 are free slots for
        ' other earnings, and 115 to 149 are free slots for other deductions.
        Dim mImprimeVerba(200, 3) As Integer
        Dim mImprimeVerbaHora(200, 3) As Integer
        ' IMP_VbrHOR keeps the percentage read from characters 67 to 69 of a verb's mVerbas
        ' record; it is filled for fields 55 and 56.
        Dim IMP_VbrHOR(200, 3) As Integer
        ' imp_Linha holds the ready-made label (slot number, description and sometimes quantity)
        ' for the free slots, since those fields have no fixed caption on the form.
        Dim imp_Linha(200, 3) As String
        ' Separado_Flag marks deduction slots whose verb has unit D at character 65 of mVerbas;
        ' for those slots the deductions section prints the raw quantity instead of the
        ' PONTUA-formatted one.
        Dim Separado_Flag(200) As Short
        ' wTotalProvento sums earnings from the FolhaCALC totals and becomes field 23. It must be
        ' computed before xTabTOTAL is reloaded with the rescission totals further down.
        Dim wTotalProvento As Long
        Dim wFLAG As Short = 0
        Dim iC1, iC2 As Short
        Dim ContIdent As String = ""
        Dim tProv As String = ""
        Dim tDESC As String = ""

        ' Shows the in-progress notice and raises db_Flag; both are lowered again at the normal
        ' end and on the early exit.
        Call EvitaDUP_Aviso_em_Processamento(1, "Montando a Rescisão na Tela")
        db_Flag = 1
        ' Unless ww1(77) is 77 or the chk405 box is ticked, this reminds the user that the
        ' separate settlement term is printed from menu 2-3-7.
        If ww1(77) <> 77 And Frm400x.chk405.Checked = False Then
            MsgBox("Imprima THRCT ou TQRCT indo no Menu 2-3-7", vbInformation, "Mensagem 10228:  NÃO esqueça do Termo de Quitação/Homologação")
        End If
        Memo = 0
        ' mVerbas is a fixed-width text record per verb code and is read by character position
        ' throughout the movement loop, so it is loaded on first use, when entry 1 is blank.
        If RTrim(mVerbas(1)) = "" Then
            Call Preenche_Matriz_TabVERBA()
        End If
        FolhaUSU_Rewind_Forward(-1)
        ' Reads the FolhaCALC totals for this employee, ordered by folhaseq. Only rows of
        ' folhatipo N or F add to wTotalProvento; for example, rows N with 1000, F with 500 and R
        ' with 300 give 1500.
        Leitura_TabTotal(xRow_CAD.Item("registro"), FolhaCALC, 0, "", "folhaseq")
        wTotalProvento = 0
        If xTabTOTAL.Rows.Count > 0 Then
            For i1 = 0 To xTabTOTAL.Rows.Count - 1
                xRow_TOTAL = xTabTOTAL.Rows(i1)
                If xRow_TOTAL.Item("folhatipo") = "N" Or xRow_TOTAL.Item("folhatipo") = "F" Then
                    wTotalProvento = wTotalProvento + xRow_TOTAL.Item("valor_proventos")
                End If
            Next i1
        End If
        ' The neighbourhood and city tables are filled once, while their counters are still zero.
        If ELBairros = 0 Then
            Call Preenche_Matriz_Bairros()
        End If
        If ELCidades = 0 Then
            Call Preenche_Matriz_Cidades()
        End If
        ' wFLAG 1 marks a complementary rescission: the first six characters of the dismissal
        ' date, read as a number, fall before the current period FolhaUSU. wFLAG chooses the title
        ' and the period from which the type R totals are read.
        If Val(Mid(xRow_CAD.Item("datademissao"), 1, 6)) < FolhaUSU Then
            wFLAG = 1 ' Rescisão Complementar
        End If
10:     Cabec0 = 999
        Cabec1 = "*"
        Cabec1 = "*"
        Cabec1 = "*"
20:     ContIdent = Chr(151) & Chr(151) & Chr(151) & Chr(151) & Chr(151)
        ' tProv, tDESC and ContIdent are runs of 9, 10 and 5 Chr(151) characters used to build the
        ' separator strings. C3, placed between rows of the identification blocks, has 1 + 12×10 +
        ' 5 + 1 + 1 = 128 characters including both borders.
        tProv = Chr(151) & Chr(151) & Chr(151) & Chr(151) & Chr(151) & Chr(151) & Chr(151) & Chr(151) & Chr(151)
        tDESC = Chr(151) & Chr(151) & Chr(151) & Chr(151) & Chr(151) & Chr(151) & Chr(151) & Chr(151) & Chr(151) & Chr(151)
25:     C1 = "|" & Space(28) & "|" & Space(97) & "|"
        C2 = "|" & Space(16) & "|" & tDESC & tDESC & ContIdent & Chr(151) & Chr(151) & Chr(151) & "|" & tDESC & tDESC & tDESC & tDESC & tDESC & tDESC & tDESC & tDESC & Chr(151) & "|"
30:     C3 = "|" & tDESC & tDESC & tDESC & tDESC & tDESC & tDESC & tDESC & tDESC & tDESC & tDESC & tDESC & tDESC & ContIdent & Chr(151) & "|"
        C4 = "|" & Space(58) & "|" & Space(71) & "|"
        ' Sets up the print settings for the rescission layout before any line is built. The same
        ' call is made again after the optional THTQ print at the end.
        Call Print_LineRetTXT_Rescisao()
37:     Print_RET = 0
40:     If mPara1(1) <> "S" Then
50:         wwsNew(90) = xRow_EMP.Item("cnpj")
        Else
60:         Acesso_TabFilial = xRow_CAD.Item("filialw")
            ' When mPara1(1) is S, the employer data comes from the employee's branch.
            ' Localiza_FILIAL uses Acesso_TabFilial to set ELselFilial, the index into the
            ' fixed-width mFilial records read below.
            Call Localiza_FILIAL()
            ' The branch number is the first 8 characters of the company CNPJ plus the first 6
            ' characters of the branch record, giving 14 characters.
            wwsNew(90) = Mid(xRow_EMP.Item("cnpj"), 1, 8) & Mid(mFilial(ELselFilial), 1, 6)
        End If
65:     If xRow_EMP.Item("cnpj_tipo") = "1" Then ww2s = "CNPJ"
        If xRow_EMP.Item("cnpj_tipo") = "2" Then ww2s = "CEI"
        If xRow_EMP.Item("cnpj_tipo") = "3" Then ww2s = "CPF"
70:     Call Pontua_CNPJ_CEI_CPF_PIS(wwsNew(90), ww2s)
        ' Pontua_CNPJ_CEI_CPF_PIS leaves the punctuated number in wwsNew(1), formatted according
        ' to ww2s (CNPJ, CEI or CPF, from cnpj_tipo). It is padded to 18 characters so the company
        ' name column starts at a fixed place.
        tEmpresa = wwsNew(1)
        If Len(tEmpresa) <> 18 Then
            tEmpresa = tEmpresa & Space(18 - Len(tEmpresa))
        End If
80:     If wFLAG = 0 Then
            ' The title depends on wFLAG: a normal or a complementary rescission.
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Space(38) & "TERMO DE RESCISAO DO CONTRATO DE TRABALHO"
        Else
85:         Call Nova_Linha()
            mLinhas(ELmLinhas) = Space(31) & "TERMO DE RESCISAO COMPLEMENTAR DO CONTRATO DE TRABALHO"
        End If
        ' Pads the title to 200 characters and appends a tag (code 09, the colour word, RET=102
        ' and CONTROL) past column 200. Space with a negative count raises an error, so any line
        ' tagged this way must stay under 200 characters after RTrim.
        mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) & Space(200 - Len(RTrim(mLinhas(ELmLinhas)))) & "09" & "BLACK" & Space(3) & "RET=" & "102" & Space(5) & "CONTROL"
90:     Call Nova_Linha()
        mLinhas(ELmLinhas) = ""
100:    Call Nova_Linha()
        mLinhas(ELmLinhas) = Linha_Tracos_II_126
110:    Call Nova_Linha()
120:    mLinhas(ELmLinhas) = "|" & Space(44) & "IDENTIFICAÇÃO  DO  EMPREGADOR" & Space(53) & "|"
        ' Each block header gets its own RET number in the same tag pattern: 103 for the employer,
        ' 104 for the worker, 105 for the contract and 106 for the amounts.
        mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) & Space(200 - Len(RTrim(mLinhas(ELmLinhas)))) & "  " & "BLACK" & Space(3) & "RET=103" & Space(5) & "CONTROL"
130:    Call Nova_Linha()
        mLinhas(ELmLinhas) = C3
140:    Call Nova_Linha()
150:    mLinhas(ELmLinhas) = "|  01-CNPJ/CEI                  02-Razao Social/Nome" & Space(75) & "|"
160:    Call Nova_Linha()
170:    mLinhas(ELmLinhas) = Linha_Tracos_II_126
180:    Call Nova_Linha()
190:    mLinhas(ELmLinhas) = "|     " & tEmpresa & Space(6) & "     " & RTrim(xRow_EMP.Item("razaosocial")) & Space(60 - Len(RTrim(xRow_EMP.Item("razaosocial")))) & Space(32) & "|"
200:    Call Nova_Linha()
210:    mLinhas(ELmLinhas) = C3
        ' This tag uses code 07 and RET=101 and, unlike the block header tags, has no CONTROL
        ' word.
        mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) & Space(200 - Len(RTrim(mLinhas(ELmLinhas)))) & "07" & "BLACK" & Space(3) & "RET=" & "101"
        ' Address fields 03 to 09 come from the company row when mPara1(1) is not S, and from
        ' fixed positions of the branch record otherwise. Both paths end with the city in
        ' wwsNew(1), padded for a 31-character column, and the CEP in wwsNew(2) as 9 characters.
        If mPara1(1) <> "S" Then
            wwsNew(1) = RTrim(xRow_EMP.Item("endereco")) + " " + xRow_EMP.Item("numero")
            ' A null complement is skipped, and the values 0 and . are also treated as empty.
            If xRow_EMP.IsNull("complemento") Then
            Else
                If RTrim(xRow_EMP.Item("complemento")) <> "0" And RTrim(xRow_EMP.Item("complemento")) <> "." Then
                    wwsNew(1) = wwsNew(1) & " " & RTrim(xRow_EMP.Item("complemento"))
                End If
            End If
220:        wwsNew(2) = ""
230:        Acesso_TABTAB = xRow_EMP.Item("bairro") ' Bairro
            ' Leitura_TABTAB looks up the code placed in Acesso_TABTAB and returns rows in
            ' xTabTab; the bairro name stays blank when nothing is found.
            Call Leitura_TABTAB("", "")
            If xTabTab.Rows.Count > 0 Then
                xRow_TABTAB = xTabTab.Rows(0)
                wwsNew(2) = xRow_TABTAB.Item("nome")
            End If
240:        Call Nova_Linha()
250:        mLinhas(ELmLinhas) = "|  03-Endereço: " & RTrim(wwsNew(1)) & Space(79 - Len(RTrim(wwsNew(1)))) & "04-Bairro: " & RTrim(Mid(wwsNew(2), 1, 20)) & Space(21 - Len(RTrim(Mid(wwsNew(2), 1, 20)))) & "|"
260:        Call Nova_Linha()
270:        mLinhas(ELmLinhas) = C3
280:        Call Nova_Linha()
290:        mLinhas(ELmLinhas) = "|  05-Municipio:                          06-UF     07-CEP           08-CNAE         09-CNPJ/CEI Tomador/Obra                  |"
            wwsNew(1) = ""
            ' Same lookup, this time for the city code of the company row.
            Acesso_TABTAB = xRow_EMP.Item("cidade") ' municipio, conforme o EMP
            Call Leitura_TABTAB("", "")
            If xTabTab.Rows.Count > 0 Then
                xRow_TABTAB = xTabTab.Rows(0)
                wwsNew(1) = xRow_TABTAB.Item("nome")
            End If
            wwsNew(1) = wwsNew(1) & Space(31 - Len(RTrim(wwsNew(1))))
            wwsNew(2) = Space(9)
            ' The CEP is printed as five characters, a hyphen and three characters only when it is
            ' longer than one character; otherwise nine blanks keep the column. For example,
            ' 12345678 becomes 12345-678.
            If Len(RTrim(xRow_EMP.Item("cep"))) > 1 Then
                wwsNew(2) = Mid(xRow_EMP.Item("cep"), 1, 5) & "-" & Mid(xRow_EMP.Item("cep"), 6, 3)
            End If
        Else
300:        wwsNew(1) = RTrim(Mid(mFilial(ELselFilial), 40, 40)) & " " & RTrim(Mid(mFilial(ELselFilial), 80, 6)) & " " & RTrim(Mid(mFilial(ELselFilial), 86, 20))
310:        wwsNew(2) = ""
320:        Acesso_TABTAB = Val(Mid(mFilial(ELselFilial), 106, 6))
            ' In the branch record, characters 40 to 79, 80 to 85 and 86 to 105 form the street
            ' line, 106 to 111 hold the bairro code, 112 to 117 the city code and 120 to 127 the
            ' CEP.
            Call Leitura_TABTAB("", "")
            If xTabTab.Rows.Count > 0 Then
                xRow_TABTAB = xTabTab.Rows(0)
                wwsNew(2) = (xRow_TABTAB.Item("nome"))
            End If
            ' The branch layout has no separate bairro column, so the bairro name is appended to
            ' the street line, which is then padded to 111 characters before the closing border.
            wwsNew(1) = wwsNew(1) & "  " & wwsNew(2)
            wwsNew(1) = wwsNew(1) & Space(111 - Len(RTrim(wwsNew(1)))) & "|"
330:        Call Nova_Linha()
340:        mLinhas(ELmLinhas) = "|  03-Endereço: " & wwsNew(1)
350:        Call Nova_Linha()
360:        mLinhas(ELmLinhas) = C3
370:        Call Nova_Linha()
380:        mLinhas(ELmLinhas) = "|  05-Municipio:                           06-UF     07-CEP           08-CNAE         09-CNPJ/CEI Tomador/Obra                  |"
            wwsNew(1) = ""
            Acesso_TABTAB = Val(Mid(mFilial(ELselFilial), 112, 6))
            Call Leitura_TABTAB("", "")
            If xTabTab.Rows.Count > 0 Then
                xRow_TABTAB = xTabTab.Rows(0)
                wwsNew(1) = (xRow_TABTAB.Item("nome"))
            End If
            wwsNew(1) = wwsNew(1) & Space(31 - Len(RTrim(wwsNew(1))))
            wwsNew(2) = Space(9)
            ' The CEP is formatted only when the numeric value of characters 120 to 127 has more
            ' than one character, so a value such as 0 leaves the nine blanks.
            If Len(RTrim(Val(Mid(mFilial(ELselFilial), 120, 8)))) > 1 Then
                wwsNew(2) = Mid(mFilial(ELselFilial), 120, 5) & "-" & Mid(mFilial(ELselFilial), 125, 3)
            End If
        End If
        ' CNAE is printed as 5 characters, a hyphen and 2 characters, padded to 8; it stays as
        ' eight blanks when it is one character long or empty.
        wwsNew(3) = Space(8)
        If Len(RTrim(xRow_EMP.Item("cnae"))) > 1 Then
390:        wwsNew(3) = Mid(xRow_EMP.Item("cnae"), 1, 5) & "-" & Mid(xRow_EMP.Item("cnae"), 6, 2)
400:        If Len(RTrim(wwsNew(3))) < 8 Then
                wwsNew(3) = RTrim(wwsNew(3)) & Space(8 - Len(RTrim(wwsNew(3))))
            End If
        End If
        ' wwsNew(4) will hold the tomador, field 09, taken from the totals row read below.
        wwsNew(4) = ""
410:    If wFLAG = 0 Then
415:        Leitura_TabTotal(xRow_CAD.Item("registro"), Val(Mid(xRow_CAD.Item("datademissao"), 1, 6)), 0, "R", "")
        End If
        ' Reloads xTabTOTAL with the type R rescission totals, from the dismissal period or from
        ' FolhaUSU for a complementary rescission. This replaces the FolhaCALC rows read at the
        ' start; xRow_TOTAL then points at row 0 and supplies valor01, valor02 and the three
        ' totals printed later.
        If wFLAG = 1 Then
416:        Leitura_TabTotal(xRow_CAD.Item("registro"), FolhaUSU, 0, "R", "")
        End If
417:    wwsNew(166) = ""
420:    If xTabTOTAL.Rows.Count > 0 Then
430:        xRow_TOTAL = xTabTOTAL.Rows(0)
440:        wwsNew(4) = RTrim(xRow_TOTAL.Item("tomador"))
442:        If F10CliN = 689 Then
                ' When F10CliN is 689, a text with lacre_numero and, if present, autenticacao is
                ' prepared in wwsNew(166); it is later appended past the border of the last footer
                ' line.
                If xRow_TOTAL.IsNull("autenticacao") Then
443:                wwsNew(166) = "Lacre = " & Str(xRow_TOTAL.Item("lacre_numero")) & " Autenticação: "
                Else
444:                wwsNew(166) = "Lacre=" + Str(xRow_TOTAL.Item("lacre_numero")) + " Autenticação:" + xRow_TOTAL.Item("autenticacao")
                End If
            End If
446:        If RTrim(wwsNew(4)) = "0" Then wwsNew(4) = ""
450:    Else
455:        Resposta = MsgBox("Registro " + Str(xRow_CAD.Item("registro")) + "-" + xRow_CAD.Item("nome") + Chr(10) + Chr(10) + "Rescisão Judicial sem Valores - Você deseja Imprimir assim?" + Space(20), vbQuestion + vbYesNo + vbDefaultButton2, "Mensagem 10123: Cálculo do Valores desta Rescisão NÃO encontrados")
            ' Without rescission totals the user may still print. The question defaults to No
            ' (vbDefaultButton2), and Resposta 6 is the Yes button.
            wwsNew(99) = "VALOR EM BRANCO"
460:        If Resposta = 6 Then
            Else
470:            ELmLinhas = 0
                ' Declining discards the lines built so far by setting ELmLinhas to 0, and undoes
                ' the notice, db_Flag and ELLocal just as the normal end does.
                Call EvitaDUP_Aviso_em_Processamento(0, "")
                db_Flag = 0
                ELLocal = ELLocal - 1
                Exit Sub
            End If
        End If
        ' The tomador is padded to 27 characters; a value of 0 was blanked above.
        wwsNew(4) = RTrim(wwsNew(4)) & Space(27 - Len(RTrim(wwsNew(4))))
510:    Call Nova_Linha()
        ' The employer data line holds, in order, city, UF, CEP, CNAE and tomador, separated by
        ' eight spaces. The UF always comes from the company row, even in branch mode.
        mLinhas(ELmLinhas) = "|     " + wwsNew(1) + "        " + xRow_EMP.Item("estado") + "        " + wwsNew(2) + "        " + wwsNew(3) + "        " + wwsNew(4) + Space(12) + "|"c
520:    Call Nova_Linha()
530:    mLinhas(ELmLinhas) = Linha_Tracos_II_126
540:    Call Nova_Linha()
550:    mLinhas(ELmLinhas) = "|" & Space(44) & "IDENTIFICAÇÃO  DO  TRABALHADOR" & Space(52) & "|"
        mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) & Space(200 - Len(RTrim(mLinhas(ELmLinhas)))) & "  " & "BLACK" & Space(3) & "RET=" & "104" & Space(5) & "CONTROL"
560:    Call Nova_Linha()
570:    mLinhas(ELmLinhas) = Linha_Tracos_II_126
580:    Call Nova_Linha()
        mLinhas(ELmLinhas) = "|  10-PIS/PASEP                  11-Registro/Nome" & Space(78) & "|"
590:    Call ZeroAntes(xRow_CAD.Item("registro"), 6)
600:    Call EvitaDUP_Nome_40_Posicoes()
        ' When wwsNew(1) is empty after EvitaDUP_Nome_40_Posicoes, the full name from xRow_CAD is
        ' used.
        If wwsNew(1) = "" Then
            wwsNew(1) = xRow_CAD.Item("nome")
        End If
        ' Field 11 is the registration zero-padded to six digits by ZeroAntes (read from
        ' CampoZero), a dash and the name, padded to 91 characters.
        wwsNew(2) = CampoZero & " - " & wwsNew(1)
        wwsNew(2) = wwsNew(2) & Space(91 - Len(RTrim(wwsNew(2))))
610:    Call Pontua_CNPJ_CEI_CPF_PIS(xRow_CAD.Item("pis"), "PIS")
        ' The PIS formatted into wwsNew(1) goes in a 23-character column. For F10CliN 1555 the
        ' line uses 3 instead of 7 spaces before field 11 and adds 22 spaces at the end.
        If F10CliN <> 1555 Then
620:        Call Nova_Linha()
630:        mLinhas(ELmLinhas) = "|" & Space(5) & RTrim(wwsNew(1)) & Space(23 - Len(wwsNew(1))) & Space(7) & wwsNew(2) & "|"
        Else
            Call Nova_Linha()
            mLinhas(ELmLinhas) = "|" & Space(5) & RTrim(wwsNew(1)) & Space(23 - Len(wwsNew(1))) & Space(3) & wwsNew(2) & Space(22) & "|"
        End If
640:    Call Nova_Linha()
650:    mLinhas(ELmLinhas) = C3
        ' Linha_Endereco_Tabreg reads the employee address through register table 6 and fills
        ' wwsNew slots. As used below, 91, 2 and 3 form the street line, 4 the bairro, 5 the city,
        ' 7 the UF and 6 the CEP. nTabREG is 6 only for this call and is then put back to 0.
        nTabREG = 6
        Leitura_Unica_TABREG6 = 2
        Call Linha_Endereco_Tabreg(0)
        nTabREG = 0
        ' Street, number and complement are joined by single spaces; only the first 80 characters
        ' are printed.
        wwsNew(1) = RTrim(wwsNew(91)) & " " & RTrim(wwsNew(2)) & " " & RTrim(wwsNew(3))
670:    Call Nova_Linha()
680:    mLinhas(ELmLinhas) = "|  12-Endereço: " & RTrim(Mid(wwsNew(1), 1, 80)) & Space(80 - Len(RTrim(wwsNew(1)))) & "13-Bairro: " & Mid(RTrim(wwsNew(4)), 1, 20) & Space(20 - Len(Mid(RTrim(wwsNew(4)), 1, 20))) & "|"
690:    Call Nova_Linha()
700:    mLinhas(ELmLinhas) = C3
710:    Call Nova_Linha()
720:    mLinhas(ELmLinhas) = "|  14-Municipio:                     15-UF    16-CEP           17-CTPS (Número/Serie/UF" & Space(8) & "18-CPF" & Space(26) & "|"
730:    Call ZeroAntes(xRow_CAD.Item("ctps_numero"), 7)
        ' The CTPS number is zero-padded to 7 and the series to 5, then both are joined with the
        ' CTPS UF as number / series / UF.
        wwsNew(11) = CampoZero
740:    Call ZeroAntes(xRow_CAD.Item("ctps_serie"), 5)
        wwsNew(11) = wwsNew(11) + " / " + CampoZero + " / " + xRow_CAD.Item("ctps_uf")
750:    Call Pontua_CNPJ_CEI_CPF_PIS(xRow_CAD.Item("cpf"), "CPF")
760:    wwsNew(12) = wwsNew(1)
        ' Builds the row under fields 14 to 18. The CPF formatted by the previous call was copied
        ' to wwsNew(12) first, because wwsNew(1) is reused to build this line.
        wwsNew(1) = "|     " & RTrim(wwsNew(5)) & Space(30 - Len(RTrim(wwsNew(5)))) & "    " & wwsNew(7) & "       " & wwsNew(6) & "         " & RTrim(wwsNew(11)) & Space(31 - Len(RTrim(wwsNew(11)))) & RTrim(wwsNew(12)) & Space(29 - Len(RTrim(wwsNew(12)))) & "|"
770:    Call Nova_Linha()
780:    mLinhas(ELmLinhas) = wwsNew(1)
790:    Call Nova_Linha()
800:    mLinhas(ELmLinhas) = C3
810:    Call Pontua_CNPJ_CEI_CPF_PIS(xRow_CAD.Item("cpf"), "CPF")
820:    Call BarraData(xRow_CAD.Item("datanascimento"), "|")
830:    Call Nova_Linha()
840:    mLinhas(ELmLinhas) = "|  19-Data Nascimento                20-Nome da Mae" & Space(76) & "|"
850:    Call Nova_Linha()
860:    mLinhas(ELmLinhas) = "|     " & wd & Space(21 - Len(wd)) & Space(13) & RTrim(xRow_CAD.Item("nomemae")) & Space(87 - Len(RTrim(xRow_CAD.Item("nomemae")))) & "|"
870:    Call Nova_Linha()
880:    mLinhas(ELmLinhas) = Linha_Tracos_II_126
890:    Call Nova_Linha()
900:    mLinhas(ELmLinhas) = "|" & Space(49) & "DADOS  DO  CONTRATO" & Space(58) & "|"
        mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) & Space(200 - Len(RTrim(mLinhas(ELmLinhas)))) & "  " & "BLACK" & Space(3) & "RET=" & "105" & Space(5) & "CONTROL"
910:    Call Nova_Linha()
920:    mLinhas(ELmLinhas) = Linha_Tracos_II_126
930:    If xRow_CAD.Item("motivodemissao") <> 12 And xRow_CAD.Item("motivodemissao") <> 13 And xRow_CAD.Item("motivodemissao") <> 14 Then
            ' Field 21: dismissal reasons 12, 13 and 14 print as fixed-term contracts; every other
            ' reason prints as indeterminate.
            wwsNew(21) = "1 - Contrato de Trabalho por Prazo Indeterminado"
        Else
            wwsNew(21) = "2 - Contrato de Trabalho por Prazo Determinado com possibilidade de Antecipação"
        End If
        wwsNew(21) = "21-Tipo do Contrato:       " & wwsNew(21)
        Call Nova_Linha()
        ' Full-width field rows are padded to 124 characters after two leading spaces, which with
        ' both borders makes 128.
        mLinhas(ELmLinhas) = "|  " & RTrim(wwsNew(21)) & Space(124 - Len(RTrim(wwsNew(21)))) & "|"
        Call Nova_Linha()
        mLinhas(ELmLinhas) = Linha_Tracos_II_126
940:    Call ZeroAntes(xRow_CAD.Item("motivodemissao"), 2)
        ' The field 22 text comes from memo table 508, keyed by the two-digit reason code in
        ' CampoZero. When no row exists, the text stays empty and ERRO is set to E.
        TabTab = 508
        Acesso_TABTAB = 0
        Call Leitura_TabTABx("", CampoZero, "")
        If xTabTabx.Rows.Count > 0 Then
            xRow_TABTABx = xTabTabx.Rows(0)
            wwsNew(22) = (xRow_TABTABx.Item("textomemo"))
        Else
            wwsNew(22) = ""
950:        ERRO = "E"
        End If
        wwsNew(22) = "22-Causa do Afastamento:  " & wwsNew(22)
        ' For vinculo 102 the whole field, caption included, is replaced by the internship text.
        If xRow_CAD.Item("vinculo") = 102 Then
            wwsNew(22) = "RESCISAO ESTAGIÁRIO"
        End If
960:    Call Nova_Linha()
        mLinhas(ELmLinhas) = "|  " & RTrim(wwsNew(22)) & Space(124 - Len(RTrim(wwsNew(22)))) & "|"
        ' Memo is reset to 0 after the memo lookup, as at the start of the routine.
        Memo = 0
970:    Call Nova_Linha()
980:    mLinhas(ELmLinhas) = Linha_Tracos_II_126
990:    Call Nova_Linha()
1000:   mLinhas(ELmLinhas) = "|  23-Remuneração Mes Anterior      24-Data Admissão     25-Data Aviso Prévio   26-Data Afastamento     27-Cód Afastamento" & Space(5) & "|"
        ' Field 23: PONTUA leaves the formatted wTotalProvento in wwsNew(1), which the date row
        ' prints right-aligned in 20 characters.
        Call PONTUA(wTotalProvento, 2)
1010:   Call BarraData(xRow_CAD.Item("dataadmissao"), "|")
1020:   wwsNew(2) = wd
1022:   Call BarraData(xRow_CAD.Item("dataavisoprevio"), "|")
1026:   wwsNew(3) = wd
        ' Field 25, the notice date, is blank for reasons 12, 13 and 14.
        If xRow_CAD.Item("motivodemissao") = 12 Or xRow_CAD.Item("motivodemissao") = 13 Or xRow_CAD.Item("motivodemissao") = 14 Then
            wwsNew(3) = ""
        End If
1030:   If xRow_CAD.Item("motivodemissao") = 14 Or xRow_CAD.Item("motivodemissao") = 21 Then
1040:       Call Leitura_TabREG(xRow_CAD.Item("registro"), "009", "001", "", "", "", "", "", "", "", "", "", "")
            ' For reasons 14 and 21, register group 009/001 is read; when character 7 of
            ' campotxt16 is 3, field 25 prints DISPENSADO.
            If xTabREG.Rows.Count > 0 Then
                xRow_REG = xTabREG.Rows(0)
                If Mid(xRow_REG.Item("campotxt16"), 7, 1) = "3" Then
                    wwsNew(3) = "DISPENSADO"
                End If
            End If
        End If
        If RTrim(wwsNew(3)) = "" Then
            Call BarraData(xRow_CAD.Item("datademissao"), "I")
            wwsNew(3) = wd
        End If
1028:   If F10Cliente = 616 And (xRow_CAD.Item("motivodemissao") = 13 Or xRow_CAD.Item("motivodemissao") = 14) Then wwsNew(3) = ""
        ' Fixed exceptions for F10Cliente 616 that leave field 25 blank.
        If F10Cliente = 616 And Empresa_Numero = 60 And xRow_CAD.Item("registro") = 168 Then wwsNew(3) = ""
        Call BarraData(xRow_CAD.Item("datademissao"), "I")
        wwsNew(4) = wd
        ' Field 26 is the dismissal date in wwsNew(4). EvitaDUP_DataAfastamento_Rescisao_TRTQ runs
        ' after it is set and before the code and date overrides below.
        Call EvitaDUP_DataAfastamento_Rescisao_TRTQ()
1110:   wwsNew(21) = "L"
        ' The field 27 code starts as L and is replaced by the code of the matching dismissal
        ' reason. Each test is independent, so the last matching test sets the code.
        If xRow_CAD.Item("motivodemissao") = 10 Then
            wwsNew(21) = "JC2"
        End If
        If xRow_CAD.Item("motivodemissao") = 11 Then
            wwsNew(21) = "SJ2"
        End If
        If xRow_CAD.Item("motivodemissao") = 12 Then
            wwsNew(21) = "PDO"
        End If
        If xRow_CAD.Item("motivodemissao") = 13 Then
            wwsNew(21) = "RA2"
        End If
        If xRow_CAD.Item("motivodemissao") = 14 Then
            wwsNew(21) = "RA1"
        End If
        If xRow_CAD.Item("motivodemissao") = 17 Then
            wwsNew(21) = "CRO"
        End If
        If xRow_CAD.Item("motivodemissao") = 21 Then
            wwsNew(21) = "SJ1"
        End If
1120:   If xRow_CAD.Item("motivodemissao") = 20 Then
            wwsNew(21) = "I5"
        End If
        If xRow_CAD.Item("motivodemissao") = 30 Then
            wwsNew(21) = "N2"
        End If
        If xRow_CAD.Item("motivodemissao") = 30 Then
            wwsNew(21) = "N3"
        End If
1130:   If xRow_CAD.Item("motivodemissao") = 60 Or xRow_CAD.Item("motivodemissao") = 62 Or xRow_CAD.Item("motivodemissao") = 64 Then
1135:       wwsNew(21) = "S2"
        End If
1140:   If xRow_CAD.Item("motivodemissao") = 70 Or xRow_CAD.Item("motivodemissao") = 72 Then
1150:       wwsNew(21) = "U1"
        End If
        If xRow_CAD.Item("motivodemissao") = 73 Or xRow_CAD.Item("motivodemissao") = 74 Then
            wwsNew(21) = "U3"
        End If
1160:   If F10CliN = 316 And Val(Mid(Empresa_Codigo, 1, 4)) = 1 And xRow_CAD.Item("registro") = 514 Then wwsNew(4) = "08/05/2019"
        ' Replacements of the printed dismissal date for specific F10CliN, company and
        ' registration combinations. Empresa_Codigo is compared by its first four characters, read
        ' as a number.
        If F10CliN = 689 And Val(Mid(Empresa_Codigo, 1, 4)) = 1 And xRow_CAD.Item("registro") = 3081 Then wwsNew(4) = "27/09/2020"
        If F10CliN = 184 And Val(Mid(Empresa_Codigo, 1, 4)) = 1 And xRow_CAD.Item("registro") = 196 Then wwsNew(4) = "16/12/2021"
        If F10CliN = 1622 And Val(Mid(Empresa_Codigo, 1, 4)) = 2 And xRow_CAD.Item("registro") = 106 Then
            wwsNew(4) = "13/10/2022"
        End If
        If F10CliN = 1566 And Val(Mid(Empresa_Codigo, 1, 4)) = 2 And xRow_CAD.Item("registro") = 21 Then
            wwsNew(4) = "16/11/2022"
        End If
        ' Reasons 10 and 60 print ten blanks in field 25. This comes after the DISPENSADO and
        ' fallback steps, so it has the last word.
        If xRow_CAD.Item("motivodemissao") = 10 Then
            wwsNew(3) = Space(10)
        End If
        If xRow_CAD.Item("motivodemissao") = 60 Then
            wwsNew(3) = Space(10)
        End If
1170:   Call Nova_Linha()
        ' In the date row the remuneration is right-aligned in 20 characters, field 25 in 21, and
        ' the field 27 code is padded to 18. A value wider than its column makes Space negative
        ' and raises an error.
        mLinhas(ELmLinhas) = "|" & Space(20 - Len(wwsNew(1))) & wwsNew(1) & Space(18) & wwsNew(2) & Space(21 - Len(wwsNew(3))) & wwsNew(3) & Space(13) & wwsNew(4) & Space(16) & wwsNew(21) & Space(18 - Len(RTrim(wwsNew(21)))) & "|"
1180:   Call Nova_Linha()
1190:   mLinhas(ELmLinhas) = Linha_Tracos_II_126
1200:   Call Nova_Linha()
1210:   mLinhas(ELmLinhas) = "|  28-Pensão Alimentícia(%)      29-Pensão Alimenticia(%)FGTS     30-Categoria Trabalhador" & Space(37) & "|"
1215:   Call EvitaDUP_Checando_Pensao_Alimenticia()
        ' The pension text is cut to 27 characters because it is printed in a 28-character column,
        ' Space(28 - Len).
        If Len(wwsNew(22)) > 27 Then
            wwsNew(22) = Mid(wwsNew(22), 1, 27)
        End If
1220:   If xRow_CAD.Item("vinculo") = 114 Then
1230:       wwsNew(1) = "??"
        Else
            Call EvitaDUP_Qual_Categoria()
        End If
1240:   wwsNew(24) = wwsNew(1)
        ' Field 30: vinculo 114 prints ?? and vinculo 102 prints ESTAGIÁRIO; otherwise
        ' EvitaDUP_Qual_Categoria supplies the category in wwsNew(1).
        If xRow_CAD.Item("vinculo") = 102 Then
            wwsNew(24) = "ESTAGIÁRIO"
        End If
        ' Field 29 starts as a copy of field 28. It is then replaced for specific F10CliN, company
        ' and registration combinations, some of which also change field 28.
        wwsNew(23) = wwsNew(22)
        If F10CliN = 1 Then wwsNew(23) = " NÃO "
        If F10CliN = 689 Then wwsNew(23) = " NÃO "
1247:   If (F10CliN = 698 And Val(Empresa_Atual) = 11) And xRow_CAD.Item("registro") = 243 Then wwsNew(23) = " SIM "
        If (F10CliN = 698 And Val(Empresa_Atual) = 11) And xRow_CAD.Item("registro") = 243 Then wwsNew(22) = " 26% "
1245:   If F10CliN = 318 Then wwsNew(23) = "     "
1420:   If (F10CliN = 690) And xRow_CAD.Item("registro") = 27767 Then wwsNew(23) = "     "
1425:   If (F10CliN = 690) And xRow_CAD.Item("registro") = 27664 Then wwsNew(23) = "     "
        If (F10CliN = 690) And xRow_CAD.Item("registro") = 27525 Then wwsNew(23) = "     "
        If (F10CliN = 690) And xRow_CAD.Item("registro") = 27664 Then wwsNew(23) = "     "
        If (F10CliN = 616) And Val(Empresa_Atual) = 39 And xRow_CAD.Item("registro") = 44 Then
            wwsNew(22) = " 30% "
            wwsNew(23) = " 30% "
        End If
        If (F10CliN = 616) And Val(Empresa_Atual) = 33 And xRow_CAD.Item("registro") = 7 Then
            wwsNew(22) = " 15% "
            wwsNew(23) = " SIM "
        End If
1250:   Call Nova_Linha()
        ' Fields 28, 29 and 30 are printed in columns of 28, 28 and 52 characters.
        mLinhas(ELmLinhas) = "|" & Space(8) & wwsNew(22) & Space(28 - Len(wwsNew(22))) & Space(1) & wwsNew(23) & Space(28 - Len(wwsNew(23))) & Space(9) & wwsNew(24) & Space(52 - Len(wwsNew(24))) & "|"
1260:   Call Nova_Linha()
1270:   mLinhas(ELmLinhas) = Linha_Tracos_II_126
1280:   Call Nova_Linha()
        mLinhas(ELmLinhas) = "|  31-Código Sindical                32-CNPJ e Nome da Entidade Sindical Laborial    " & Space(42) & "|"
1290:   Call Leitura_TABSIND(xRow_CAD.Item("sindicatow"), "")
        ' Union data comes from the employee's sindicatow; Pontua_CNPJ_CEI_CPF_PIS leaves the
        ' union CNPJ in wwsNew(1).
        If xTabSIND.Rows.Count > 0 Then
            xRow_SIND = xTabSIND.Rows(0)
            Call Pontua_CNPJ_CEI_CPF_PIS(xRow_SIND.Item("cnpj"), "CNPJ")
            wwsNew(2) = RTrim(xRow_SIND.Item("nome"))
            ' Union codes up to 12 characters long go through ZeroAntes with width 12; longer ones
            ' use width 16.
            If Len(RTrim(xRow_SIND.Item("codigo"))) <= 12 Then
                Call ZeroAntes(Val(xRow_SIND.Item("codigo")), 12)
            Else
                Call ZeroAntes(Val(xRow_SIND.Item("codigo")), 16)
            End If
            wwsNew(3) = CampoZero
        Else
            ' Without a union, 18 blanks keep the width of the CNPJ column.
            wwsNew(1) = Space(18)
            wwsNew(2) = ""
            wwsNew(3) = ""
        End If
1300:   Call Nova_Linha()
        mLinhas(ELmLinhas) = "|" & Space(5) & RTrim(wwsNew(3)) & Space(28 - Len(RTrim(wwsNew(3)))) & "      " & wwsNew(1) & "    " & RTrim(Mid(wwsNew(2), 1, 65)) & Space(80 - Len(RTrim(wwsNew(2)))) & "|"
1310:   Call Nova_Linha()
1320:   mLinhas(ELmLinhas) = Linha_Tracos_II_126
        ' The special information lines use valor01 and valor02 of the rescission totals row; both
        ' print blank when no totals were found.
        If xTabTOTAL.Rows.Count > 0 Then
            Call PONTUA(xRow_TOTAL.Item("valor01"), 2)
        Else
            wwsNew(1) = ""
        End If

        ' F10CliN 1651, and F10CliN 1004 with company code 1, get two empty lines in place of the
        ' two special information lines, so the line count stays the same.
        If F10CliN = 1651 Then
            Call Nova_Linha()
            mLinhas(ELmLinhas) = ""
            Call Nova_Linha()
            mLinhas(ELmLinhas) = ""
        ElseIf F10CliN = 1004 And xRow_EMP.Item("codigo") = 1 Then
            Call Nova_Linha()
            mLinhas(ELmLinhas) = ""
            Call Nova_Linha()
            mLinhas(ELmLinhas) = ""
        Else
            Call Nova_Linha()
            mLinhas(ELmLinhas) = "|" & Space(5) & "Informações Especiais:  Maior Remuneração para Calculo de Férias:     " & Space(12 - Len(RTrim(wwsNew(1)))) & wwsNew(1) & "  >> Cálculo pelos últimos 12 meses" & Space(4) & "|"
            If xTabTOTAL.Rows.Count > 0 Then
                Call PONTUA(xRow_TOTAL.Item("valor02"), 2)
            Else
                wwsNew(1) = ""
            End If
            Call Nova_Linha()
            mLinhas(ELmLinhas) = "|" & Space(5) & "                        Maior Remuneração para Calculo do 13.Salário: " & Space(12 - Len(RTrim(wwsNew(1)))) & wwsNew(1) & "  >> Cálculo pelos meses deste Ano" & Space(5) & "|"
        End If
1330:   Call Nova_Linha()
1340:   mLinhas(ELmLinhas) = Linha_Tracos_II_126
1350:   Call Nova_Linha()
1360:   mLinhas(ELmLinhas) = "|" & Space(42) & "DISCRIMINAÇÃO DAS VERBAS RESCISORIAS" & Space(48) & "|"
1370:   mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) & Space(200 - Len(RTrim(mLinhas(ELmLinhas)))) & "  " & "BLACK" & Space(3) & "RET=" & "106" & Space(5) & "CONTROL"
1380:   Call Nova_Linha()
1390:   mLinhas(ELmLinhas) = Linha_Tracos_II_126
        ' p1 is set just before the test that picks the detailed field-by-field layout. Afterwards
        ' p1 is reused as 0 or 783 to choose the RET codes of the totals lines.
        p1 = 15092010
        If p1 = 15092010 Then
            ' Reads the type R movements of FolhaUSU for this employee, ordered by verb code.
            Call Leitura_TABMOV(0, 0, xRow_CAD.Item("registro"), FolhaUSU, FolhaUSU, 0, "R", 0, "", -1, "verba")
            wwsNew(91) = ""
            ' Places each movement in a printed field. The ElseIf chain is ordered, so a verb that
            ' matches several tests goes to the first one. Fixed verb codes and the flag
            ' characters 203 to 216 of its mVerbas record are checked before the generic earnings
            ' and deductions at the end, which use character 66 as the sign.
            For i1 = 0 To xTabMOV.Rows.Count - 1
                xRow_MOV = xTabMOV.Rows(i1)
                ' Verbs 10, 6 and 7 go to field 50.
                If xRow_MOV.Item("verba") = 10 Or xRow_MOV.Item("verba") = 6 Or xRow_MOV.Item("verba") = 7 Then
                    mImprimeVerba(50, 1) = xRow_MOV.Item("valor")
                    mImprimeVerbaHora(50, 1) = xRow_MOV.Item("qtd")
                ElseIf Mid(mVerbas(xRow_MOV.Item("verba")), 204, 1) = "S" Then
                    ' Flags at characters 204 to 207 send a verb to fields 51 to 54, adding its
                    ' value.
                    mImprimeVerba(51, 1) = mImprimeVerba(51, 1) + xRow_MOV.Item("valor")
                    mImprimeVerbaHora(51, 1) = xRow_MOV.Item("qtd")
                ElseIf Mid(mVerbas(xRow_MOV.Item("verba")), 205, 1) = "S" Then
                    mImprimeVerba(52, 1) = mImprimeVerba(52, 1) + xRow_MOV.Item("valor")
                    mImprimeVerbaHora(52, 1) = xRow_MOV.Item("qtd")
                ElseIf Mid(mVerbas(xRow_MOV.Item("verba")), 206, 1) = "S" Then
                    mImprimeVerba(53, 1) = mImprimeVerba(53, 1) + xRow_MOV.Item("valor")
                    mImprimeVerbaHora(53, 1) = xRow_MOV.Item("qtd")
                ElseIf Mid(mVerbas(xRow_MOV.Item("verba")), 207, 1) = "S" Then
                    mImprimeVerba(54, 1) = mImprimeVerba(54, 1) + xRow_MOV.Item("valor")
                    mImprimeVerbaHora(54, 1) = xRow_MOV.Item("qtd")
                ElseIf Mid(mVerbas(xRow_MOV.Item("verba")), 211, 1) = "S" Then
                    mImprimeVerba(55, 1) = mImprimeVerba(55, 1) + xRow_MOV.Item("valor")
                    mImprimeVerbaHora(55, 1) = mImprimeVerbaHora(55, 1) + xRow_MOV.Item("qtd")
                    ' Field 55 adds up both value and quantity, and keeps the percentage from
                    ' characters 67 to 69.
                    IMP_VbrHOR(55, 1) = Val(Mid(mVerbas(xRow_MOV.Item("verba")), 67, 3))

                    'Horas Extras
                ElseIf Mid(mVerbas(xRow_MOV.Item("verba")), 212, 1) = "S" And mImprimeVerba(56, 1) = 0 And Mid(mVerbas(xRow_MOV.Item("verba")), 66, 1) = "+" Then
                    ' Overtime verbs (flag 212, sign +) fill the first of the three columns of
                    ' field 56 whose value is still 0, and keep their percentage per column. For
                    ' example, verbs at 50, 60 and 100 percent land in columns 1, 2 and 3.
                    mImprimeVerba(56, 1) = mImprimeVerba(56, 1) + xRow_MOV.Item("valor")
                    mImprimeVerbaHora(56, 1) = mImprimeVerbaHora(56, 1) + xRow_MOV.Item("qtd")
                    IMP_VbrHOR(56, 1) = Val(Mid(mVerbas(xRow_MOV.Item("verba")), 67, 3))

                ElseIf Mid(mVerbas(xRow_MOV.Item("verba")), 212, 1) = "S" And mImprimeVerba(56, 2) = 0 And Mid(mVerbas(xRow_MOV.Item("verba")), 66, 1) = "+" Then
                    mImprimeVerba(56, 2) = mImprimeVerba(56, 2) + xRow_MOV.Item("valor")
                    mImprimeVerbaHora(56, 2) = mImprimeVerbaHora(56, 2) + xRow_MOV.Item("qtd")
                    IMP_VbrHOR(56, 2) = Val(Mid(mVerbas(xRow_MOV.Item("verba")), 67, 3))

                ElseIf Mid(mVerbas(xRow_MOV.Item("verba")), 212, 1) = "S" And mImprimeVerba(56, 3) = 0 And Mid(mVerbas(xRow_MOV.Item("verba")), 66, 1) = "+" Then
                    mImprimeVerba(56, 3) = mImprimeVerba(56, 3) + xRow_MOV.Item("valor")
                    mImprimeVerbaHora(56, 3) = mImprimeVerbaHora(56, 3) + xRow_MOV.Item("qtd")
                    IMP_VbrHOR(56, 3) = Val(Mid(mVerbas(xRow_MOV.Item("verba")), 67, 3))
                ElseIf Mid(mVerbas(xRow_MOV.Item("verba")), 212, 1) = "S" And mImprimeVerba(56, 1) > 0 And mImprimeVerba(56, 2) > 0 And mImprimeVerba(56, 3) > 0 Then
                    ' A fourth overtime verb is not stored; only this message is shown.
                    Call MsgBox("Máximo de 3 Verbas de Horas Extras na Rescisão.  Entre em contato com o Suporte", vbQuestion + vbYesNo, "Mensagem 10225 - Na Rescisão só tem espaço para 3 Verba de Horas Extras")

                ElseIf Mid(mVerbas(xRow_MOV.Item("verba")), 208, 1) = "S" And Mid(mVerbas(xRow_MOV.Item("verba")), 66, 1) = "+" Then
                    ' Flags 208 and 209 with sign + go to fields 57 and 58.
                    mImprimeVerba(57, 1) = mImprimeVerba(57, 1) + xRow_MOV.Item("valor")
                    mImprimeVerbaHora(57, 1) = mImprimeVerbaHora(57, 1) + xRow_MOV.Item("qtd")
                ElseIf Mid(mVerbas(xRow_MOV.Item("verba")), 209, 1) = "S" And Mid(mVerbas(xRow_MOV.Item("verba")), 66, 1) = "+" Then
                    mImprimeVerba(58, 1) = mImprimeVerba(58, 1) + xRow_MOV.Item("valor")
                    mImprimeVerbaHora(58, 1) = xRow_MOV.Item("qtd")
                ElseIf xRow_MOV.Item("verba") = 62 Then
                    ' From here on, fixed verb codes map to their own fields: 62 to 60, 91 to 62,
                    ' 63 to 61, 12 to 63, 49 to 65, 43 to 66, 42 to 68, 61 to 69, 13 to 70 and 44
                    ' to 71.
                    mImprimeVerba(60, 1) = mImprimeVerba(60, 1) + xRow_MOV.Item("valor")
                    mImprimeVerbaHora(60, 1) = xRow_MOV.Item("qtd")
                ElseIf xRow_MOV.Item("verba") = 91 Then
                    mImprimeVerba(62, 1) = mImprimeVerba(62, 1) + xRow_MOV.Item("valor")
                    mImprimeVerbaHora(62, 1) = xRow_MOV.Item("qtd")
                ElseIf xRow_MOV.Item("verba") = 63 Then
                    mImprimeVerba(61, 1) = mImprimeVerba(61, 1) + xRow_MOV.Item("valor")
                    mImprimeVerbaHora(61, 1) = xRow_MOV.Item("qtd")
                ElseIf xRow_MOV.Item("verba") = 12 Then
                    mImprimeVerba(63, 1) = mImprimeVerba(63, 1) + xRow_MOV.Item("valor")
                    mImprimeVerbaHora(63, 1) = xRow_MOV.Item("qtd")
                ElseIf xRow_MOV.Item("verba") = 49 Then
                    mImprimeVerba(65, 1) = mImprimeVerba(65, 1) + xRow_MOV.Item("valor")
                    mImprimeVerbaHora(65, 1) = xRow_MOV.Item("qtd")
                ElseIf xRow_MOV.Item("verba") = 43 Then
                    mImprimeVerba(66, 1) = mImprimeVerba(66, 1) + xRow_MOV.Item("valor")
                    mImprimeVerbaHora(66, 1) = xRow_MOV.Item("qtd")
                ElseIf xRow_MOV.Item("verba") = 42 Then
                    mImprimeVerba(68, 1) = mImprimeVerba(68, 1) + xRow_MOV.Item("valor")
                    mImprimeVerbaHora(68, 1) = xRow_MOV.Item("qtd")
                ElseIf xRow_MOV.Item("verba") = 61 Then
                    mImprimeVerba(69, 1) = mImprimeVerba(69, 1) + xRow_MOV.Item("valor")
                    mImprimeVerbaHora(69, 1) = xRow_MOV.Item("qtd")
                ElseIf xRow_MOV.Item("verba") = 13 Then
                    mImprimeVerba(70, 1) = mImprimeVerba(70, 1) + xRow_MOV.Item("valor")
                    mImprimeVerbaHora(70, 1) = xRow_MOV.Item("qtd")
                ElseIf xRow_MOV.Item("verba") = 44 Then
                    mImprimeVerba(71, 1) = mImprimeVerba(71, 1) + xRow_MOV.Item("valor")
                    mImprimeVerbaHora(71, 1) = 0
                ElseIf xRow_MOV.Item("verba") >= 281 And xRow_MOV.Item("verba") <= 289 Then
                    ' Verbs 281 to 289 are summed into field 100. Flag 203 goes to 101, verb 18 to
                    ' 102, 60 to 103, 64 to 104 and flag 216 to 105.
                    mImprimeVerba(100, 1) = mImprimeVerba(100, 1) + xRow_MOV.Item("valor")
                    mImprimeVerbaHora(100, 1) = 0
                ElseIf Mid(mVerbas(xRow_MOV.Item("verba")), 203, 1) = "S" Then
                    mImprimeVerba(101, 1) = mImprimeVerba(101, 1) + xRow_MOV.Item("valor")
                    mImprimeVerbaHora(101, 1) = xRow_MOV.Item("qtd")
                ElseIf xRow_MOV.Item("verba") = 18 Then
                    mImprimeVerba(102, 1) = mImprimeVerba(102, 1) + xRow_MOV.Item("valor")
                    mImprimeVerbaHora(102, 1) = xRow_MOV.Item("qtd")
                ElseIf xRow_MOV.Item("verba") = 60 Then
                    mImprimeVerba(103, 1) = mImprimeVerba(103, 1) + xRow_MOV.Item("valor")
                    mImprimeVerbaHora(103, 1) = 0
                ElseIf xRow_MOV.Item("verba") = 64 Then
                    mImprimeVerba(104, 1) = mImprimeVerba(104, 1) + xRow_MOV.Item("valor")
                    mImprimeVerbaHora(104, 1) = 0
                ElseIf Mid(mVerbas(xRow_MOV.Item("verba")), 216, 1) = "S" Then
                    mImprimeVerba(105, 1) = mImprimeVerba(105, 1) + xRow_MOV.Item("valor")
                    mImprimeVerbaHora(105, 1) = 0
                ElseIf xRow_MOV.Item("verba") = 101 Then
                    ' Verbs 101 and 104 fill the two columns of field 112; verbs 120 and 122 fill
                    ' those of field 114.
                    mImprimeVerba(112, 1) = mImprimeVerba(112, 1) + xRow_MOV.Item("valor")
                    mImprimeVerbaHora(112, 1) = xRow_MOV.Item("qtd")
                ElseIf xRow_MOV.Item("verba") = 104 Then
                    mImprimeVerba(112, 2) = mImprimeVerba(112, 2) + xRow_MOV.Item("valor")
                    mImprimeVerbaHora(112, 2) = xRow_MOV.Item("qtd")
                ElseIf xRow_MOV.Item("verba") = 120 Then
                    mImprimeVerba(114, 1) = mImprimeVerba(114, 1) + xRow_MOV.Item("valor")
                    mImprimeVerbaHora(114, 1) = xRow_MOV.Item("qtd")
                ElseIf xRow_MOV.Item("verba") = 122 Then
                    mImprimeVerba(114, 2) = mImprimeVerba(114, 2) + xRow_MOV.Item("valor")
                    mImprimeVerbaHora(114, 2) = xRow_MOV.Item("qtd")
                ElseIf Mid(mVerbas(xRow_MOV.Item("verba")), 66, 1) = "+" Then
                    ' Any other earning takes the first slot from 72 to 99 whose value is 0, so a
                    ' slot counts as free while its amount is zero. When all 28 slots hold values,
                    ' the movement is not placed.
                    For iC1 = 72 To 99
                        If mImprimeVerba(iC1, 1) = 0 Then
                            mImprimeVerba(iC1, 1) = mImprimeVerba(iC1, 1) + xRow_MOV.Item("valor")
                            mImprimeVerbaHora(iC1, 1) = xRow_MOV.Item("qtd")
                            ' Default label: a space, Str of the slot number (which itself starts
                            ' with a space for positive numbers), a dash and the 20-character
                            ' description from characters 45 to 64, padded to 23. Slot 72 thus
                            ' starts with two spaces and 72-.
                            imp_Linha(iC1, 1) = " " & Str(iC1) & "-" & RTrim(Mid(mVerbas(xRow_MOV.Item("verba")), 45, 20)) & Space(23 - Len(RTrim(Mid(mVerbas(xRow_MOV.Item("verba")), 45, 20))))
                            If xRow_MOV.Item("qtd") > 0 Then
                                ' When there is a quantity, the label is rebuilt to include it. A
                                ' quantity whose Str text is longer than five characters goes
                                ' through Texto_NumeroTotal and CampoNumero before PONTUA; a
                                ' shorter one is right-aligned in 5 and passed to PONTUA directly.
                                wwsNew(1) = Str(xRow_MOV.Item("qtd"))
                                If Len(wwsNew(1)) > 5 Then
                                    wwsNew(1) = Mid(wwsNew(1), 1, 5) & " "
                                    Call Texto_NumeroTotal(Str(xRow_MOV.Item("qtd")))
                                    Call PONTUA(Val(CampoNumero), 2)
                                    wwsNew(1) = Trim(wwsNew(1))
                                Else
                                    wwsNew(1) = Space(5 - Len(RTrim(wwsNew(1)))) & wwsNew(1) & " "
                                    Call PONTUA(Val(wwsNew(1)), 2)
                                End If
                                ' k is the padding target for the rebuilt label: 17, or 16 when
                                ' the formatted quantity, before its leading space is added, is
                                ' longer than six characters.
                                k = 17
                                Y = 14
                                If Len(wwsNew(1)) > 6 Then
                                    wwsNew(1) = " " & wwsNew(1)
                                    k = 16
                                    Y = 13
                                Else
                                    wwsNew(1) = " " & wwsNew(1)
                                End If
                                ' Rebuilt label: slot number, the first 13 description characters,
                                ' the formatted quantity, and padding computed from the length of
                                ' the first 14 description characters.
                                imp_Linha(iC1, 1) = " " & Str(iC1) & "-" & RTrim(Mid(mVerbas(xRow_MOV.Item("verba")), 45, 13)) & wwsNew(1) & Space(k - Len(RTrim(Mid(mVerbas(xRow_MOV.Item("verba")), 45, 14))))
                                ' When the verb code in characters 1 to 4 is 69, the label instead
                                ' names the additional notice days, using the raw quantity.
                                If Val(Mid(mVerbas(xRow_MOV.Item("verba")), 1, 4)) = 69 Then ' A.P. Indeniz e 13.Sal
                                    wwsNew(1) = Str(xRow_MOV.Item("qtd"))
                                    imp_Linha(iC1, 1) = " " & Str(iC1) & "-" & "Av.Prev Adic de " & LTrim(wwsNew(1)) & "dias "
                                End If
                                ' Quantities from 1 to 9 replace the label once more: 14
                                ' description characters followed by the CampoZero form of the
                                ' quantity in parentheses, with padding based on 20.
                                If xRow_MOV.Item("qtd") <= 9 And Mid(mVerbas(xRow_MOV.Item("verba")), 66, 1) = "+" Then
                                    wwsNew(1) = ""
                                    If xRow_MOV.Item("qtd") > 0 Then
                                        Call ZeroAntes(xRow_MOV.Item("qtd"), 1)
                                        wwsNew(1) = "(" & CampoZero & ")"
                                    End If
                                    imp_Linha(iC1, 1) = " " & Str(iC1) & "-" & RTrim(Mid(mVerbas(xRow_MOV.Item("verba")), 45, 14)) & LTrim(wwsNew(1)) & Space(20 - Len(RTrim(Mid(mVerbas(xRow_MOV.Item("verba")), 45, 14))))
                                End If
                            End If
                            Exit For
                        End If
                    Next iC1
                ElseIf Mid(mVerbas(xRow_MOV.Item("verba")), 66, 1) = "-" Then
                    ' Any other deduction takes the first free slot from 115 to 149, under the
                    ' same value-is-zero rule; when all 35 slots are taken, the movement is not
                    ' placed.
                    For iC2 = 115 To 149
                        If mImprimeVerba(iC2, 1) = 0 Then
                            mImprimeVerba(iC2, 1) = mImprimeVerba(iC2, 1) + xRow_MOV.Item("valor")
                            mImprimeVerbaHora(iC2, 1) = xRow_MOV.Item("qtd")
                            ' A quantity of 999999 is stored as 0 so that it is not printed.
                            If mImprimeVerbaHora(iC2, 1) = 999999 Then
                                mImprimeVerbaHora(iC2, 1) = 0
                            End If
                            imp_Linha(iC2, 1) = " " & Str(iC2) & "-" & RTrim(Mid(mVerbas(xRow_MOV.Item("verba")), 45, 20)) & Space(23 - Len(RTrim(Mid(mVerbas(xRow_MOV.Item("verba")), 45, 20))))
                            ' Unit D at character 65 sets Separado_Flag, which makes the quantity
                            ' print raw in the deductions section.
                            If Mid(mVerbas(xRow_MOV.Item("verba")), 65, 1) = "D" Then
                                Separado_Flag(iC2) = 1
                            End If
                            Exit For
                        End If
                    Next iC2
                End If
            Next i1
            ' The earnings table has three cells per row: an inner width of 42 for the first cell
            ' and 41 for the other two, each closed by a | border.
            Call Nova_Linha()
            mLinhas(ELmLinhas) = "|" & Space(10) & "VERBAS RESCISORIAS" & Space(98) & "|"
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos_II_126
            Call Nova_Linha()
            mLinhas(ELmLinhas) = "|     Rubrica" & Space(9) & "    Qtd     Valor    |     Rubrica" & Space(9) & "   Qtd     Valor    |     Rubrica" & Space(9) & "    Qtd    Valor    |"
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos_II_126
            wwsNew(11) = ""
            wwsNew(21) = ""
            ' Field 50 shows its quantity only when it is positive. PONTUA formats the value,
            ' which is read from wwsNew(1) right after the call, as after every PONTUA below.
            If mImprimeVerbaHora(50, 1) > 0 Then wwsNew(11) = CStr(mImprimeVerbaHora(50, 1))
            Call PONTUA(mImprimeVerba(50, 1), 2)
            wwsNew(21) = wwsNew(1)
            wwsNew(12) = ""
            wwsNew(22) = ""
            If mImprimeVerba(51, 1) > 0 Then
                Call PONTUA(mImprimeVerba(51, 1), 2)
                wwsNew(22) = wwsNew(1)
            End If
            wwsNew(13) = ""
            wwsNew(23) = ""
            If mImprimeVerba(52, 1) > 0 Then
                Call PONTUA(mImprimeVerba(52, 1), 2)
                wwsNew(23) = wwsNew(1)
            End If
            ' All field 50 captions are 16 characters long, so the columns stay aligned whichever
            ' one vinculo 102 or 80/81 selects.
            wwsNew(1) = "Saldo do Salário"
            If xRow_CAD.Item("vinculo") = 102 Then
                wwsNew(1) = "Bolsa Estágio   "
            End If
            If xRow_CAD.Item("vinculo") = 80 Or xRow_CAD.Item("vinculo") = 81 Then
                wwsNew(1) = "Prolabore       "
            End If
            Call Nova_Linha()
            mLinhas(ELmLinhas) = "|  50-" & wwsNew(1) & " " & Space(6 - Len(RTrim(wwsNew(11)))) & wwsNew(11) & Space(12 - Len(RTrim(wwsNew(21)))) & wwsNew(21) & "  |"
            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "  51-Comissões........" & Space(6 - Len(RTrim(wwsNew(12)))) & wwsNew(12) & Space(11 - Len(RTrim(wwsNew(22)))) & wwsNew(22) & "  |"
            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "  52-Gratificações...." & Space(6 - Len(RTrim(wwsNew(13)))) & wwsNew(13) & Space(11 - Len(RTrim(wwsNew(23)))) & wwsNew(23) & "  |"
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos_II_126
            wwsNew(11) = ""
            ' Fields 53 and 54 store the percentage times ten as their quantity. It is divided by
            ' 10 and formatted with one decimal, so a stored 200 prints as 20 with one decimal and
            ' a % sign.
            If mImprimeVerbaHora(53, 1) > 0 Then
                Call PONTUA(mImprimeVerbaHora(53, 1) / 10, 1)
                wwsNew(11) = wwsNew(1) & "%"
            End If
            Call PONTUA(mImprimeVerba(53, 1), 2)
            wwsNew(21) = wwsNew(1)
            ' A field 53 percentage text longer than 6 characters does not fit its column and is
            ' shown as ---.
            If Len(RTrim(wwsNew(11))) > 6 Then
                wwsNew(11) = "---"
            End If
            wwsNew(12) = ""
            If mImprimeVerbaHora(54, 1) > 0 Then
                Call PONTUA(mImprimeVerbaHora(54, 1) / 10, 1)
                wwsNew(12) = wwsNew(1) & "%"
            End If
            Call PONTUA(mImprimeVerba(54, 1), 2)
            wwsNew(22) = wwsNew(1)
            wwsNew(13) = ""
            wwsNew(23) = ""
            If mImprimeVerbaHora(55, 1) > 0 Or mImprimeVerba(55, 1) > 0 Then
                ' Field 55 prints its quantity as stored; a quantity of 0 is blanked just below.
                wwsNew(13) = mImprimeVerbaHora(55, 1)
                Call PONTUA(mImprimeVerba(55, 1), 2)
                wwsNew(23) = wwsNew(1)
            End If
            If wwsNew(13) = "0" Then wwsNew(13) = ""
            Call Nova_Linha()
            mLinhas(ELmLinhas) = "|  53-Insalubridade...." & Space(6 - Len(RTrim(wwsNew(11)))) & wwsNew(11) & Space(12 - Len(RTrim(wwsNew(21)))) & wwsNew(21) & "  |"
            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "  54-Periculosidade..." & Space(6 - Len(RTrim(wwsNew(12)))) & wwsNew(12) & Space(11 - Len(RTrim(wwsNew(22)))) & wwsNew(22) & "  |"
            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "  55-Adicional Noturno" & Space(6 - Len(RTrim(wwsNew(13)))) & wwsNew(13) & Space(11 - Len(RTrim(wwsNew(23)))) & wwsNew(23) & "  |"
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos_II_126
            'Horas Extras
            If mImprimeVerba(56, 1) > 0 Then
                ' Pontua_Hora formats the overtime quantity into wwsNew(1), which is copied before
                ' PONTUA overwrites it with the value.
                Call Pontua_Hora(mImprimeVerbaHora(56, 1))
                wwsNew(11) = wwsNew(1)
                Call PONTUA(mImprimeVerba(56, 1), 2)
                wwsNew(21) = wwsNew(1)
                ' Percentage text for the column caption; for example, IMP_VbrHOR 50 gives 50%.
                wwsNew(31) = LTrim(Str(IMP_VbrHOR(56, 1))) & "%"
            Else
                wwsNew(11) = ""
                wwsNew(21) = ""
                wwsNew(31) = ""
            End If
            If mImprimeVerba(56, 2) > 0 Then
                Call Pontua_Hora(mImprimeVerbaHora(56, 2))
                wwsNew(12) = wwsNew(1)
                Call PONTUA(mImprimeVerba(56, 2), 2)
                wwsNew(22) = wwsNew(1)
                wwsNew(32) = LTrim(Str(IMP_VbrHOR(56, 2))) & "%"
            Else
                wwsNew(12) = ""
                wwsNew(22) = ""
                wwsNew(32) = ""
            End If
            If mImprimeVerba(56, 3) > 0 Then
                Call Pontua_Hora(mImprimeVerbaHora(56, 3))
                wwsNew(13) = wwsNew(1)
                Call PONTUA(mImprimeVerba(56, 3), 2)
                wwsNew(23) = wwsNew(1)
                wwsNew(33) = LTrim(Str(IMP_VbrHOR(56, 3))) & "%"
            Else
                wwsNew(13) = ""
                wwsNew(23) = ""
                wwsNew(33) = ""
            End If
            Call Nova_Linha()
            ' The first overtime cell allows 6 characters for the percentage and the other two
            ' allow 4; the first cell's value column is 12 wide and the others are 11.
            mLinhas(ELmLinhas) = "|  56-Hora Extra " & wwsNew(31) & Space(6 - Len(LTrim(wwsNew(31)))) & Space(6 - Len(RTrim(wwsNew(11)))) & wwsNew(11) & Space(12 - Len(RTrim(wwsNew(21)))) & wwsNew(21) & "  |"
            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "  56.1-Hora Extra " & wwsNew(32) & Space(4 - Len(LTrim(wwsNew(32)))) & Space(6 - Len(RTrim(wwsNew(12)))) & wwsNew(12) & Space(11 - Len(RTrim(wwsNew(22)))) & wwsNew(22) & "  |"
            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "  56.2-Hora Extra " & wwsNew(33) & Space(4 - Len(LTrim(wwsNew(33)))) & Space(6 - Len(RTrim(wwsNew(13)))) & wwsNew(13) & Space(11 - Len(RTrim(wwsNew(23)))) & wwsNew(23) & "  |"
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos_II_126

            ' Each of these rows prints three fixed fields by value only, with an empty quantity
            ' column.
            wwsNew(11) = ""
            Call PONTUA(mImprimeVerba(57, 1), 2)
            wwsNew(21) = wwsNew(1)
            wwsNew(12) = ""
            Call PONTUA(mImprimeVerba(58, 1), 2)
            wwsNew(22) = wwsNew(1)
            wwsNew(13) = ""
            Call PONTUA(mImprimeVerba(59, 1), 2)
            wwsNew(23) = wwsNew(1)
            Call Nova_Linha()
            mLinhas(ELmLinhas) = "|  57-Gorjetas........ " & Space(6 - Len(RTrim(wwsNew(11)))) & wwsNew(11) & Space(12 - Len(RTrim(wwsNew(21)))) & wwsNew(21) & "  |"
            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "  58-Desc.Sem.Rem(DSR)" & Space(6 - Len(RTrim(wwsNew(12)))) & wwsNew(12) & Space(11 - Len(RTrim(wwsNew(22)))) & wwsNew(22) & "  |"
            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "  59-Reflexo DSR......" & Space(6 - Len(RTrim(wwsNew(13)))) & wwsNew(13) & Space(11 - Len(RTrim(wwsNew(23)))) & wwsNew(23) & "  |"
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos_II_126
            wwsNew(11) = ""
            Call PONTUA(mImprimeVerba(60, 1), 2)
            wwsNew(21) = wwsNew(1)
            wwsNew(12) = ""
            Call PONTUA(mImprimeVerba(61, 1), 2)
            wwsNew(22) = wwsNew(1)
            wwsNew(13) = ""
            Call PONTUA(mImprimeVerba(62, 1), 2)
            wwsNew(23) = wwsNew(1)
            Call Nova_Linha()
            mLinhas(ELmLinhas) = "|  60-Multa Art.477/CLT" & Space(6 - Len(RTrim(wwsNew(11)))) & wwsNew(11) & Space(12 - Len(RTrim(wwsNew(21)))) & wwsNew(21) & "  |"
            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "  61-Multa Art.479/CLT" & Space(6 - Len(RTrim(wwsNew(11)))) & wwsNew(11) & Space(11 - Len(RTrim(wwsNew(22)))) & wwsNew(22) & "  |"
            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "  62-Salario Familia.." & Space(6 - Len(RTrim(wwsNew(13)))) & wwsNew(13) & Space(11 - Len(RTrim(wwsNew(23)))) & wwsNew(23) & "  |"
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos_II_126
            ' Field 63 prints its quantity as twelfths; quantity 5 prints as 5/12, preceded by the
            ' space Str adds.
            If mImprimeVerbaHora(63, 1) = 0 Then wwsNew(11) = "" Else wwsNew(11) = Str(mImprimeVerbaHora(63, 1)) & "/12"
            Call PONTUA(mImprimeVerba(63, 1), 2)
            wwsNew(21) = wwsNew(1)
            wwsNew(12) = ""
            Call PONTUA(mImprimeVerba(64, 1), 2)
            wwsNew(22) = wwsNew(1)
            wwsNew(13) = ""
            wwsNew(23) = ""
            Call Nova_Linha()
            mLinhas(ELmLinhas) = "|  63-13.SAL Proporc..." & Space(6 - Len(RTrim(wwsNew(11)))) & wwsNew(11) & Space(12 - Len(RTrim(wwsNew(21)))) & wwsNew(21) & "  |"
            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "  64-13.SAL Exercicio " & Space(6 - Len(RTrim(wwsNew(12)))) & wwsNew(12) & Space(11 - Len(RTrim(wwsNew(22)))) & wwsNew(22) & "  |"
            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "                      " & Space(6 - Len(RTrim(wwsNew(13)))) & wwsNew(13) & Space(11 - Len(RTrim(wwsNew(23)))) & wwsNew(23) & "  |"
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos_II_126
            If mImprimeVerba(65, 1) = 0 Then
                wwsNew(11) = ""
                wwsNew(21) = ""
            Else
                ' Fields 65 and 66 show quantity and value only when the value is non-zero; field
                ' 65 adds /12 to its quantity.
                wwsNew(11) = Str(mImprimeVerbaHora(65, 1)) & "/12"
                Call PONTUA(mImprimeVerba(65, 1), 2)
                wwsNew(21) = wwsNew(1)
            End If
            If mImprimeVerbaHora(65, 1) = 0 Then wwsNew(11) = ""
            If mImprimeVerbaHora(66, 1) = 0 Then wwsNew(12) = ""
            If mImprimeVerba(66, 1) = 0 Then
                wwsNew(12) = ""
                wwsNew(22) = ""
            Else
                wwsNew(12) = Str(mImprimeVerbaHora(66, 1))
                Call PONTUA(mImprimeVerba(66, 1), 2)
                wwsNew(22) = wwsNew(1)
            End If
            wwsNew(13) = ""
            wwsNew(23) = ""
            Call Nova_Linha()
            mLinhas(ELmLinhas) = "|  65-Ferias Prop      " & Space(6 - Len(RTrim(wwsNew(11)))) & wwsNew(11) & Space(12 - Len(RTrim(wwsNew(21)))) & wwsNew(21) & "  |"
            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "  66-Ferias Venc      " & wwsNew(12) & Space(6 - Len(RTrim(wwsNew(12)))) & Space(11 - Len(RTrim(wwsNew(22)))) & wwsNew(22) & "  |"
            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "                      " & Space(6 - Len(RTrim(wwsNew(13)))) & wwsNew(13) & Space(11 - Len(RTrim(wwsNew(23)))) & wwsNew(23) & "  |"
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos_II_126
            wwsNew(11) = ""
            Call PONTUA(mImprimeVerba(68, 1), 2)
            wwsNew(21) = wwsNew(1)
            ' Field 69 prints its quantity followed by d; both are blanked below when the quantity
            ' or the value is zero.
            wwsNew(12) = Str(mImprimeVerbaHora(69, 1)) & "d"
            Call PONTUA(mImprimeVerba(69, 1), 2)
            wwsNew(22) = wwsNew(1)
            wwsNew(13) = ""
            Call PONTUA(mImprimeVerba(70, 1), 2)
            wwsNew(23) = wwsNew(1)
            Call Nova_Linha()
            mLinhas(ELmLinhas) = "|  68-Terço de Férias.." & Space(6 - Len(RTrim(wwsNew(11)))) & wwsNew(11) & Space(12 - Len(RTrim(wwsNew(21)))) & wwsNew(21) & "  |"
            If mImprimeVerbaHora(69, 1) = 0 Then wwsNew(12) = ""
            If mImprimeVerba(69, 1) = 0 Then
                wwsNew(12) = ""
                wwsNew(22) = ""
            End If
            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "  69-Av.Previo Indeniz" & wwsNew(12) & Space(6 - Len(RTrim(wwsNew(12)))) & Space(11 - Len(RTrim(wwsNew(22)))) & wwsNew(22) & "  |"
            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "  70-13.SAL(Aviso Prev)     " & Space(11 - Len(RTrim(wwsNew(23)))) & wwsNew(23) & "  |"
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos_II_126
            wwsNew(11) = ""
            Call PONTUA(mImprimeVerba(71, 1), 2)
            wwsNew(21) = wwsNew(1)
            wwsNew(12) = ""
            wwsNew(22) = ""
            wwsNew(13) = ""
            wwsNew(23) = ""
            Call Nova_Linha()
            ' Field 71 fills the first cell. The other two cells take free slots 72 and 73 with
            ' their stored labels, or blanks when empty; slot 73 is considered only when 72 holds
            ' a value.
            mLinhas(ELmLinhas) = "|  71-Férias(Av.Previo)" & Space(18 - Len(RTrim(wwsNew(21)))) & wwsNew(21) & "  |"
            If mImprimeVerba(72, 1) > 0 Then
                wwsNew(12) = ""
                Call PONTUA(mImprimeVerba(72, 1), 2)
                wwsNew(22) = wwsNew(1)
                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & imp_Linha(72, 1) & Space(11 - Len(RTrim(wwsNew(22)))) & wwsNew(22) & "  |"
                If mImprimeVerba(73, 1) > 0 Then
                    wwsNew(13) = ""
                    Call PONTUA(mImprimeVerba(73, 1), 2)
                    wwsNew(23) = wwsNew(1)
                    mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & imp_Linha(73, 1) & Space(11 - Len(RTrim(wwsNew(23)))) & wwsNew(23) & "  |"
                Else
                    ' 41 spaces plus the border fill one empty cell.
                    mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(41) & "|"
                End If
            Else
                ' 83 = 41 + 1 + 41, so two empty cells are filled with blanks, including the
                ' position of the border between them, followed by the closing |.
                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(83) & "|"
            End If
            wwsNew(11) = ""
            Call PONTUA(mImprimeVerba(74, 1), 2)
            wwsNew(21) = wwsNew(1)
            wwsNew(12) = ""
            Call PONTUA(mImprimeVerba(75, 1), 2)
            wwsNew(22) = wwsNew(1)
            wwsNew(13) = ""
            Call PONTUA(mImprimeVerba(76, 1), 2)
            wwsNew(23) = wwsNew(1)
            ' Slots 74 to 76 get a row only when 74 holds a value; the same pattern follows for 77
            ' to 79 and 80 to 82. The PONTUA calls made before each test are repeated inside it.
            If mImprimeVerba(74, 1) > 0 Then
                Call Nova_Linha()
                mLinhas(ELmLinhas) = Linha_Tracos_II_126
                wwsNew(11) = ""
                Call PONTUA(mImprimeVerba(74, 1), 2)
                wwsNew(21) = wwsNew(1)
                Call Nova_Linha()
                mLinhas(ELmLinhas) = "|" & imp_Linha(74, 1) & Space(12 - Len(RTrim(wwsNew(21)))) & wwsNew(21) & "  |"
                If mImprimeVerba(75, 1) > 0 Then
                    wwsNew(12) = ""
                    Call PONTUA(mImprimeVerba(75, 1), 2)
                    wwsNew(22) = wwsNew(1)
                    mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & imp_Linha(75, 1) & Space(11 - Len(RTrim(wwsNew(22)))) & wwsNew(22) & "  |"
                    If mImprimeVerba(76, 1) > 0 Then
                        wwsNew(13) = ""
                        Call PONTUA(mImprimeVerba(76, 1), 2)
                        wwsNew(23) = wwsNew(1)
                        mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & imp_Linha(76, 1) & Space(11 - Len(RTrim(wwsNew(23)))) & wwsNew(23) & "  |"
                    Else
                        mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(41) & "|"
                    End If
                Else
                    mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(83) & "|"
                End If
            End If
            wwsNew(11) = ""
            Call PONTUA(mImprimeVerba(77, 1), 2)
            wwsNew(21) = wwsNew(1)
            wwsNew(12) = ""
            Call PONTUA(mImprimeVerba(78, 1), 2)
            wwsNew(22) = wwsNew(1)
            wwsNew(13) = ""
            Call PONTUA(mImprimeVerba(79, 1), 2)
            wwsNew(23) = wwsNew(1)
            ' This separator uses Linha_Tracos_II, not the 126 variant used elsewhere.
            If mImprimeVerba(77, 1) > 0 Then
                Call Nova_Linha()
                mLinhas(ELmLinhas) = Linha_Tracos_II
                wwsNew(11) = ""
                Call PONTUA(mImprimeVerba(77, 1), 2)
                wwsNew(21) = wwsNew(1)
                Call Nova_Linha()
                mLinhas(ELmLinhas) = "|" & imp_Linha(77, 1) & Space(12 - Len(RTrim(wwsNew(21)))) & wwsNew(21) & "  |"
                If mImprimeVerba(78, 1) > 0 Then
                    wwsNew(12) = ""
                    Call PONTUA(mImprimeVerba(78, 1), 2)
                    wwsNew(22) = wwsNew(1)
                    mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & imp_Linha(78, 1) & Space(11 - Len(RTrim(wwsNew(22)))) & wwsNew(22) & "  |"
                    If mImprimeVerba(79, 1) > 0 Then
                        wwsNew(13) = ""
                        Call PONTUA(mImprimeVerba(79, 1), 2)
                        wwsNew(23) = wwsNew(1)
                        mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & imp_Linha(79, 1) & Space(11 - Len(RTrim(wwsNew(23)))) & wwsNew(23) & "  |"
                    Else
                        mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(41) & "|"
                    End If
                Else
                    mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(83) & "|"
                End If
            End If
            wwsNew(11) = ""
            Call PONTUA(mImprimeVerba(80, 1), 2)
            wwsNew(21) = wwsNew(1)
            wwsNew(12) = ""
            Call PONTUA(mImprimeVerba(81, 1), 2)
            wwsNew(22) = wwsNew(1)
            wwsNew(13) = ""
            Call PONTUA(mImprimeVerba(82, 1), 2)
            wwsNew(23) = wwsNew(1)
            If mImprimeVerba(80, 1) > 0 Then
                Call Nova_Linha()
                mLinhas(ELmLinhas) = Linha_Tracos_II_126
                wwsNew(11) = ""
                Call PONTUA(mImprimeVerba(80, 1), 2)
                wwsNew(21) = wwsNew(1)
                Call Nova_Linha()
                mLinhas(ELmLinhas) = "|" & imp_Linha(80, 1) & Space(12 - Len(RTrim(wwsNew(21)))) & wwsNew(21) & "  |"
                If mImprimeVerba(81, 1) > 0 Then
                    wwsNew(12) = ""
                    Call PONTUA(mImprimeVerba(81, 1), 2)
                    wwsNew(22) = wwsNew(1)
                    mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & imp_Linha(81, 1) & Space(11 - Len(RTrim(wwsNew(22)))) & wwsNew(22) & "  |"
                    If mImprimeVerba(82, 1) > 0 Then
                        wwsNew(13) = ""
                        Call PONTUA(mImprimeVerba(82, 1), 2)
                        wwsNew(23) = wwsNew(1)
                        mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & imp_Linha(82, 1) & Space(11 - Len(RTrim(wwsNew(23)))) & wwsNew(23) & "  |"
                    Else
                        mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(41) & "|"
                    End If
                Else
                    mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(83) & "|"
                End If
            End If
            ' When slot 74 or slot 77 is empty, a blank bordered row takes its place, so the
            ' earnings table keeps at least these two rows.
            If mImprimeVerba(74, 1) = 0 Then
                Call Nova_Linha()
                mLinhas(ELmLinhas) = Linha_Tracos_II_126
                Call Nova_Linha()
                mLinhas(ELmLinhas) = "|" & Space(42) & "|" & Space(41) & "|" & Space(41) & "|"
            End If
            ' p1 records whether slot 77 printed. 0 selects RET 107, 108 and 109 for the three
            ' totals lines; 783 selects 157, 158 and 159.
            If mImprimeVerba(77, 1) = 0 Then
                p1 = 0
                Call Nova_Linha()
                mLinhas(ELmLinhas) = Linha_Tracos_II_126
                Call Nova_Linha()
                mLinhas(ELmLinhas) = "|" & Space(42) & "|" & Space(41) & "|" & Space(41) & "|"
            Else
                p1 = 783
            End If
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos_II_126
            ' The gross total comes from valor_proventos of the totals row, not from the sum of
            ' the printed fields.
            If xTabTOTAL.Rows.Count > 0 Then
                Call PONTUA(xRow_TOTAL.Item("valor_proventos"), 2)
            Else
                wwsNew(1) = ""
            End If
            ' F10CliN 1622 puts a caption at the left of the gross total line. Its 27 characters
            ' plus 54 spaces equal the 1 + 80 of the normal line, so the total stays in the same
            ' column.
            If F10CliN = 1622 Then
                Call Nova_Linha()
                mLinhas(ELmLinhas) = "| 99- Ajuste Saldo Devedor:" & Space(54) & "TOTAL RESCISÓRIO BRUTO .... " & Space(16 - Len(RTrim(wwsNew(1)))) & wwsNew(1) & "  |"
            Else
                Call Nova_Linha()
                mLinhas(ELmLinhas) = "|" & Space(80) & "TOTAL RESCISÓRIO BRUTO .... " & Space(16 - Len(RTrim(wwsNew(1)))) & wwsNew(1) & "  |"
            End If
            If p1 = 0 Then
                mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) & Space(200 - Len(RTrim(mLinhas(ELmLinhas)))) & "  " & "BLACK" & Space(3) & "RET=" & "107" & Space(5) & "CONTROL"
            ElseIf p1 = 783 Then
                mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) & Space(200 - Len(RTrim(mLinhas(ELmLinhas)))) & "  " & "BLACK" & Space(3) & "RET=" & "157" & Space(5) & "CONTROL"
            End If
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos_II_126
            Call Nova_Linha()
            mLinhas(ELmLinhas) = "|" & Space(10) & "D E D U Ç Õ E S" & Space(101) & "|"
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos_II_126
            Call Nova_Linha()
            ' Deductions table: each cell has a 29-character caption area and a value
            ' right-aligned in 12.
            mLinhas(ELmLinhas) = "|      Desconto" & Space(15) & "    Valor    |      Desconto" & Space(15) & "   Valor    |      Desconto" & Space(15) & "   Valor    |"
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos_II_126
            ' Fields 100 to 105 print values only; they have no quantity column.
            wwsNew(11) = ""
            Call PONTUA(mImprimeVerba(100, 1), 2)
            wwsNew(21) = wwsNew(1)
            wwsNew(12) = ""
            Call PONTUA(mImprimeVerba(101, 1), 2)
            wwsNew(22) = wwsNew(1)
            wwsNew(13) = ""
            Call PONTUA(mImprimeVerba(102, 1), 2)
            wwsNew(23) = wwsNew(1)
            Call Nova_Linha()
            mLinhas(ELmLinhas) = "|  100-Pensão Alimenticia    " & Space(12 - Len(RTrim(wwsNew(21)))) & wwsNew(21) & "  |"
            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "  101-Adiantamento Salarial" & Space(12 - Len(RTrim(wwsNew(22)))) & wwsNew(22) & "  |"
            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "  102-Adiantamento 13.Sal. " & Space(12 - Len(RTrim(wwsNew(23)))) & wwsNew(23) & "  |"
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos_II_126

            wwsNew(11) = ""
            Call PONTUA(mImprimeVerba(103, 1), 2)
            wwsNew(21) = wwsNew(1)
            wwsNew(12) = ""
            Call PONTUA(mImprimeVerba(104, 1), 2)
            wwsNew(22) = wwsNew(1)
            wwsNew(13) = ""
            Call PONTUA(mImprimeVerba(105, 1), 2)
            wwsNew(23) = wwsNew(1)
            Call Nova_Linha()
            mLinhas(ELmLinhas) = "|  103-Aviso Previo Indeniz. " & Space(12 - Len(RTrim(wwsNew(21)))) & wwsNew(21) & "  |"
            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "  104-Multa Art.480/CLT ..." & Space(12 - Len(RTrim(wwsNew(22)))) & wwsNew(22) & "  |"
            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "  105-Empréstimo Consignado" & Space(12 - Len(RTrim(wwsNew(23)))) & wwsNew(23) & "  |"
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos_II_126
            wwsNew(11) = Str(mImprimeVerbaHora(112, 1))
            Call PONTUA(mImprimeVerba(112, 1), 2)
            wwsNew(21) = wwsNew(1)
            wwsNew(12) = Str(mImprimeVerbaHora(112, 2))
            Call PONTUA(mImprimeVerba(112, 2), 2)
            wwsNew(22) = wwsNew(1)
            wwsNew(13) = Str(mImprimeVerbaHora(114, 1))
            Call PONTUA(mImprimeVerba(114, 1), 2)
            wwsNew(23) = wwsNew(1)
            Call Nova_Linha()
            mLinhas(ELmLinhas) = "|  112.1-Previdencia Social  " & Space(12 - Len(RTrim(wwsNew(21)))) & wwsNew(21) & "  |"
            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "  112.2-Prev Social 13.SAL " & Space(12 - Len(RTrim(wwsNew(22)))) & wwsNew(22) & "  |"
            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "  114.1-IRRF .............." & Space(12 - Len(RTrim(wwsNew(23)))) & wwsNew(23) & "  |"
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos_II_126
            wwsNew(11) = ""
            Call PONTUA(mImprimeVerba(114, 2), 2)
            wwsNew(21) = wwsNew(1)
            wwsNew(12) = ""
            wwsNew(22) = ""
            wwsNew(13) = ""
            wwsNew(23) = ""
            Call Nova_Linha()
            mLinhas(ELmLinhas) = "|  114.2-IRRF sobre 13.SAL   " & Space(12 - Len(RTrim(wwsNew(21)))) & wwsNew(21) & "  |"
            ' Field 114.2 fills the first cell, and free deduction slots 115 and 116 fill the
            ' other two, as in the earnings section.
            If mImprimeVerba(115, 1) > 0 Then
                If mImprimeVerbaHora(115, 1) > 0 Then
                    If Len(RTrim(imp_Linha(115, 1))) < 22 Then
                        Call PONTUA(mImprimeVerbaHora(115, 1), 2)
                        ' With Separado_Flag 1, the raw Str of the quantity replaces the text
                        ' formatted by PONTUA.
                        If Separado_Flag(115) = "1" Then wwsNew(1) = Str(mImprimeVerbaHora(115, 1)) ' Separado_Flag = 1 eh pq imprimir Horas Mes
                        ' When the label is shorter than 22 characters, the quantity is
                        ' right-aligned so the label ends at column 29. For example, a
                        ' 20-character label and a 5-character quantity get 4 spaces between them:
                        ' 20 + 4 + 5 = 29.
                        imp_Linha(115, 1) = RTrim(imp_Linha(115, 1)) & Space(29 - Len(wwsNew(1)) - Len(RTrim(imp_Linha(115, 1)))) & wwsNew(1)
                    End If
                End If
                wwsNew(12) = ""
                Call PONTUA(mImprimeVerba(115, 1), 2)
                wwsNew(22) = wwsNew(1)
                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & imp_Linha(115, 1) & Space(10 - Len(RTrim(wwsNew(22)))) & wwsNew(22) & "  |"
                If mImprimeVerba(116, 1) > 0 Then
                    If mImprimeVerbaHora(116, 1) > 0 Then
                        If Len(RTrim(imp_Linha(116, 1))) < 22 Then
                            Call PONTUA(mImprimeVerbaHora(116, 1), 2)
                            If Separado_Flag(116) = "1" Then wwsNew(1) = Str(mImprimeVerbaHora(116, 1)) ' Separado_Flag = 1 eh pq imprimir Horas Mes
                            imp_Linha(116, 1) = RTrim(imp_Linha(116, 1)) & Space(29 - Len(wwsNew(1)) - Len(RTrim(imp_Linha(116, 1)))) & wwsNew(1)
                        End If
                    End If
                    wwsNew(13) = ""
                    Call PONTUA(mImprimeVerba(116, 1), 2)
                    wwsNew(23) = wwsNew(1)
                    mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & imp_Linha(116, 1) & Space(10 - Len(RTrim(wwsNew(23)))) & wwsNew(23) & "  |"
                Else
                    mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(41) & "|"
                End If
            Else
                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(83) & "|"
            End If
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos_II_126
            wwsNew(11) = ""
            Call PONTUA(mImprimeVerba(117, 1), 2)
            wwsNew(21) = wwsNew(1)
            wwsNew(12) = ""
            Call PONTUA(mImprimeVerba(118, 1), 2)
            wwsNew(22) = wwsNew(1)
            wwsNew(13) = ""
            Call PONTUA(mImprimeVerba(119, 1), 2)
            wwsNew(23) = wwsNew(1)
            ' ww1(117), ww1(120) and ww1(123) are cleared here; 120 and 123 are then set to 20
            ' when their rows print.
            ww1(117) = 0
            ww1(120) = 0
            ww1(123) = 0
            ' Slot groups 117 to 119, 120 to 122 and 123 to 125 each print a row, followed by a
            ' separator, only when the first slot of the group holds a value.
            If mImprimeVerba(117, 1) > 0 Then
                wwsNew(11) = ""
                Call PONTUA(mImprimeVerba(117, 1), 2)
                wwsNew(21) = wwsNew(1)
                If mImprimeVerbaHora(117, 1) > 0 Then
                    If Len(RTrim(imp_Linha(117, 1))) < 22 Then
                        Call PONTUA(mImprimeVerbaHora(117, 1), 2)
                        If Separado_Flag(117) = "1" Then wwsNew(1) = Str(mImprimeVerbaHora(117, 1)) ' Separado_Flag = 1 eh pq imprimir Horas Mes
                        imp_Linha(117, 1) = RTrim(imp_Linha(117, 1)) & Space(29 - Len(wwsNew(1)) - Len(RTrim(imp_Linha(117, 1)))) & wwsNew(1)
                    End If
                End If
                Call Nova_Linha()
                mLinhas(ELmLinhas) = "|" & imp_Linha(117, 1) & Space(11 - Len(RTrim(wwsNew(21)))) & wwsNew(21) & "  |"
                If mImprimeVerba(118, 1) > 0 Then
                    wwsNew(12) = ""
                    Call PONTUA(mImprimeVerba(118, 1), 2)
                    wwsNew(22) = wwsNew(1)
                    mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & imp_Linha(118, 1) & Space(10 - Len(RTrim(wwsNew(22)))) & wwsNew(22) & "  |"
                    If mImprimeVerba(119, 1) > 0 Then
                        wwsNew(13) = ""
                        Call PONTUA(mImprimeVerba(119, 1), 2)
                        wwsNew(23) = wwsNew(1)
                        mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & imp_Linha(119, 1) & Space(10 - Len(RTrim(wwsNew(23)))) & wwsNew(23) & "  |"
                    Else
                        mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(41) & "|"
                    End If
                Else
                    mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(83) & "|"
                End If
                Call Nova_Linha()
                mLinhas(ELmLinhas) = Linha_Tracos_II_126
            End If
            wwsNew(11) = ""
            Call PONTUA(mImprimeVerba(120, 1), 2)
            wwsNew(21) = wwsNew(1)
            wwsNew(12) = ""
            Call PONTUA(mImprimeVerba(121, 1), 2)
            wwsNew(22) = wwsNew(1)
            wwsNew(13) = ""
            Call PONTUA(mImprimeVerba(122, 1), 2)
            wwsNew(23) = wwsNew(1)
            If mImprimeVerba(120, 1) > 0 Then
                ww1(120) = 20
                wwsNew(11) = ""
                Call PONTUA(mImprimeVerba(120, 1), 2)
                wwsNew(21) = wwsNew(1)
                Call Nova_Linha()
                mLinhas(ELmLinhas) = "|" & imp_Linha(120, 1) & Space(11 - Len(RTrim(wwsNew(21)))) & wwsNew(21) & "  |"
                If mImprimeVerba(121, 1) > 0 Then
                    wwsNew(12) = ""
                    Call PONTUA(mImprimeVerba(121, 1), 2)
                    wwsNew(22) = wwsNew(1)
                    mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & imp_Linha(121, 1) & Space(10 - Len(RTrim(wwsNew(22)))) & wwsNew(22) & "  |"
                    If mImprimeVerba(122, 1) > 0 Then
                        wwsNew(13) = ""
                        Call PONTUA(mImprimeVerba(122, 1), 2)
                        wwsNew(23) = wwsNew(1)
                        mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & imp_Linha(122, 1) & Space(10 - Len(RTrim(wwsNew(23)))) & wwsNew(23) & "  |"
                    Else
                        mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(41) & "|"
                    End If
                Else
                    mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(83) & "|"
                End If
                Call Nova_Linha()
                mLinhas(ELmLinhas) = Linha_Tracos_II_126
            End If
            wwsNew(11) = ""
            Call PONTUA(mImprimeVerba(123, 1), 2)
            wwsNew(21) = wwsNew(1)
            wwsNew(12) = ""
            Call PONTUA(mImprimeVerba(124, 1), 2)
            wwsNew(22) = wwsNew(1)
            wwsNew(13) = ""
            Call PONTUA(mImprimeVerba(125, 1), 2)
            wwsNew(23) = wwsNew(1)
            If mImprimeVerba(123, 1) > 0 Then
                ww1(123) = 20
                wwsNew(11) = ""
                Call PONTUA(mImprimeVerba(123, 1), 2)
                wwsNew(21) = wwsNew(1)
                Call Nova_Linha()
                mLinhas(ELmLinhas) = "|" & imp_Linha(123, 1) & Space(11 - Len(RTrim(wwsNew(21)))) & wwsNew(21) & "  |"
                If mImprimeVerba(124, 1) > 0 Then
                    wwsNew(12) = ""
                    Call PONTUA(mImprimeVerba(124, 1), 2)
                    wwsNew(22) = wwsNew(1)
                    mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & imp_Linha(124, 1) & Space(10 - Len(RTrim(wwsNew(22)))) & wwsNew(22) & "  |"
                    If mImprimeVerba(125, 1) > 0 Then
                        wwsNew(13) = ""
                        Call PONTUA(mImprimeVerba(125, 1), 2)
                        wwsNew(23) = wwsNew(1)
                        mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & imp_Linha(125, 1) & Space(10 - Len(RTrim(wwsNew(23)))) & wwsNew(23) & "  |"
                    Else
                        mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(41) & "|"
                    End If
                Else
                    mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(83) & "|"
                End If
                Call Nova_Linha()
                mLinhas(ELmLinhas) = Linha_Tracos_II_126
            End If
            ' When slot 117 is empty, a blank bordered row and a separator keep the height of the
            ' deductions table.
            If mImprimeVerba(117, 1) = 0 Then
                Call Nova_Linha()
                mLinhas(ELmLinhas) = "|" & Space(42) & "|" & Space(41) & "|" & Space(41) & "|"
                Call Nova_Linha()
                mLinhas(ELmLinhas) = Linha_Tracos_II_126
            End If
            ' The deductions and net totals come from valor_descontos and valor_liquido of the
            ' totals row, and use the same RET choice through p1.
            If xTabTOTAL.Rows.Count > 0 Then
                Call PONTUA(xRow_TOTAL.Item("valor_descontos"), 2)
            Else
                wwsNew(1) = ""
            End If
            Call Nova_Linha()
            mLinhas(ELmLinhas) = "|" & Space(80) & "TOTAL DAS DEDUÇÕES........... " & Space(14 - Len(RTrim(wwsNew(1)))) & wwsNew(1) & "  |"
            If p1 = 0 Then
                mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) & Space(200 - Len(RTrim(mLinhas(ELmLinhas)))) & "  " & "BLACK" & Space(3) & "RET=" & "108" & Space(5) & "CONTROL"
            ElseIf p1 = 783 Then
                mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) & Space(200 - Len(RTrim(mLinhas(ELmLinhas)))) & "  " & "BLACK" & Space(3) & "RET=" & "158" & Space(5) & "CONTROL"
            End If
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos_II_126   'Total das Deduções
            If xTabTOTAL.Rows.Count > 0 Then
                Call PONTUA(xRow_TOTAL.Item("valor_liquido"), 2)
            Else
                wwsNew(1) = ""
            End If
            Call Nova_Linha()
            mLinhas(ELmLinhas) = "|" & Space(80) & "TOTAL RESCISÓRIO LIQUIDO .... " & Space(14 - Len(RTrim(wwsNew(1)))) & wwsNew(1) & "  |"
            If p1 = 0 Then
                mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) & Space(200 - Len(RTrim(mLinhas(ELmLinhas)))) & "  " & "BLACK" & Space(3) & "RET=" & "109" & Space(5) & "CONTROL"
            ElseIf p1 = 783 Then
                mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) & Space(200 - Len(RTrim(mLinhas(ELmLinhas)))) & "  " & "BLACK" & Space(3) & "RET=" & "159" & Space(5) & "CONTROL"
            End If
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos_II_126
        Else

            ' Alternative layout: every movement is listed with its own code and description,
            ' earnings on the left and deductions on the right.
            Call Nova_Linha()
            mLinhas(ELmLinhas) = "|" & Space(5) & "Verbas Rescisórias" & Space(68) & "Deduções" & Space(37) & "|"
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos_II_126

            Call Leitura_TABMOV(0, 0, xRow_CAD.Item("registro"), FolhaUSU, FolhaUSU, 0, "R", 0, "", -1, "verba")

            wwsNew(91) = ""

            If xTabMOV.Rows.Count > 0 Then
                x3 = 0
                x4 = 0
                x2 = 0
                x1 = 0
                ' Two passes over the same movements: pass 1 collects verbs with sign + into
                ' mVerba_Print, and pass 2 those with sign - into mVerba_Print2; x2 and x4 count
                ' them. Index 99 holds the totals line, so each side takes entries from 1 to 98.
                For i1 = 1 To 2
                    For x5 = 0 To xTabMOV.Rows.Count - 1
                        xRow_MOV = xTabMOV.Rows(x5)
                        If Mid(mVerbas(xRow_MOV.Item("verba")), 66, 1) = "+" And i1 = 1 Or Mid(mVerbas(xRow_MOV.Item("verba")), 66, 1) = "-" And i1 = 2 Then
                            Call ZeroAntes(xRow_MOV.Item("verba"), 4)
                            ' Entry text: the four-digit code, a dash and the description, padded
                            ' to 25.
                            wwsNew(11) = CampoZero & "-" & Mid(mVerbas(xRow_MOV.Item("verba")), 45, 20)
                            wwsNew(11) = RTrim(wwsNew(11)) & Space(25 - Len(RTrim(wwsNew(11))))
                            wwsNew(21) = Space(6)
                            If xRow_MOV.Item("qtd") > 0 Then
                                ' Hour quantities (unit H) replace the decimal separator with h:
                                ' all but the last three characters are kept, then h, then the
                                ' last two digits, so a formatted 7,50 becomes 7h50.
                                If Mid(mVerbas(xRow_MOV.Item("verba")), 65, 1) = "H" Then
                                    Call PONTUA(xRow_MOV.Item("qtd"), 2)
                                    wwsNew(21) = Mid(wwsNew(1), 1, Len(wwsNew(1)) - 3) & "h" & Mid(wwsNew(1), Len(wwsNew(1)) - 1, 2)
                                ElseIf xRow_Verba.Item("unidade") = "D" Then
                                    wwsNew(21) = Str(xRow_MOV.Item("qtd"))
                                End If
                            End If
                            ' The quantity column is 8 wide: longer text becomes asterisks, and
                            ' shorter text is right-aligned.
                            If Len(RTrim(wwsNew(21))) > 8 Then
                                wwsNew(21) = "********"
                            ElseIf Len(RTrim(wwsNew(21))) < 8 Then
                                wwsNew(21) = Space(8 - Len(wwsNew(21))) & wwsNew(21)
                            End If
                            Call PONTUA(xRow_MOV.Item("valor"), 2)
                            ' The value is right-aligned in 14 characters.
                            wwsNew(22) = Space(14 - Len(wwsNew(1))) & wwsNew(1)
                            If Mid(mVerbas(xRow_MOV.Item("verba")), 66, 1) = "+" And i1 = 1 Then
                                x2 = x2 + 1
                                mVerba_Print(x2) = wwsNew(11) & "  " & wwsNew(21) & "  " & wwsNew(22)
                            ElseIf Mid(mVerbas(xRow_MOV.Item("verba")), 66, 1) = "-" And i1 = 2 Then
                                x4 = x4 + 1
                                mVerba_Print2(x4) = wwsNew(11) & "  " & wwsNew(21) & "  " & wwsNew(22)
                            End If
                        End If
                    Next x5
                Next i1
                ' x3 is the larger of the two counts, so rows run to the length of the longer
                ' side; entries never filled print as blanks.
                If x2 > x4 Then x3 = x2
                If x2 <= x4 Then x3 = x4
                For x1 = 1 To x3
                    Call Nova_Linha()
                    ' Each side is padded to 59 characters.
                    mLinhas(ELmLinhas) = "I     " & mVerba_Print(x1) & Space(59 - Len(mVerba_Print(x1))) & "  " & mVerba_Print2(x1) & Space(59 - Len(mVerba_Print2(x1))) & " |"
                Next x1
                If xTabTOTAL.Rows.Count > 0 Then
                    Call PONTUA(xRow_TOTAL.Item("valor_proventos"), 2)
                    wwsNew(51) = wwsNew(1)
                    Call PONTUA(xRow_TOTAL.Item("valor_descontos"), 2)
                    wwsNew(52) = wwsNew(1)
                    Call PONTUA(xRow_TOTAL.Item("valor_liquido"), 2)
                    wwsNew(53) = wwsNew(1)
                Else
                    wwsNew(51) = ""
                    wwsNew(52) = ""
                    wwsNew(53) = ""
                End If
                ' Totals line: proventos on the left and descontos on the right, each amount
                ' right-aligned in 27 characters after its caption.
                mVerba_Print(99) = ">>>> TOTAL DOS PROVENTOS"
                mVerba_Print(99) = mVerba_Print(99) & Space(27 - Len(wwsNew(51))) & wwsNew(51) & " **"
                mVerba_Print2(99) = ">>>> TOTAL DOS DESCONTOS"
                mVerba_Print2(99) = mVerba_Print2(99) & Space(27 - Len(wwsNew(52))) & wwsNew(52) & " **"
                Call Nova_Linha()
                mLinhas(ELmLinhas) = "I     " & mVerba_Print(99) & Space(59 - Len(mVerba_Print(99))) & Space(2) & mVerba_Print2(99) & Space(59 - Len(mVerba_Print2(99))) & " |"
                Call Nova_Linha()
                mLinhas(ELmLinhas) = C3
                Call PONTUA(xRow_TOTAL.Item("valor_liquido"), 2)
                ' Net amount line under the two columns.
                wwsNew(1) = "***** LIQUIDO A RECEBER =    " & wwsNew(1)
                Call Nova_Linha()
                mLinhas(ELmLinhas) = "|" & Space(5) & wwsNew(1) & Space(121 - Len(wwsNew(1))) & "|"

            End If
        End If
        ' The footer is skipped for F10CliN 1651.
        If F10CliN = 1651 Then
        Else

            ' The cost center and function line is added only when both the cost center of
            ' centrocustow and the function of funcaow are found.
            Call Leitura_TabCC("A", xRow_CAD.Item("centrocustow"), "")
            If xTabCC.Rows.Count > 0 Then
                xRow_CC = xTabCC.Rows(0)
                Call Leitura_TabFuncao(xRow_CAD.Item("funcaow"))
                If xTabFuncao.Rows.Count > 0 Then
                    Call Nova_Linha()
                    mLinhas(ELmLinhas) = "|" + Space(5) + "CENTRO DE CUSTO: " + xRow_CC.Item("codigo") + "   " + xRow_CC.Item("nome") + "     Função: " + xRow_Funcao.Item("nome")
                End If
            End If

            ' For F10CliN 316, the phone left in wwsNew(10) by Linha_Endereco_Tabreg is appended
            ' to the current last line.
            If F10CliN = 316 Then
                Call Linha_Endereco_Tabreg(0)
                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(10) & "Telefone: " & wwsNew(10)
            End If
            ' The current last line is trimmed, padded and closed with a border. The padding is
            ' based on at most its first 127 characters, so Space never gets a negative count.
            mLinhas(ELmLinhas) = Trim(mLinhas(ELmLinhas)) & Space(127 - Len(Trim(Mid(mLinhas(ELmLinhas), 1, 127)))) & "|"
            If F10CliN = 689 Then
                ' Segunda via autenticada para o cliente.
                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(2) & wwsNew(166)
            End If
        End If
3000:   If xRow_CAD.Item("datademissao") = xRow_CAD.Item("dataavisoprevio") Then  'Aqui é para imprimir Aviso Previo indenizado
3010:       Call Verifica_DataFinal_AvisoPrevio()
3020:       Call BarraData(wwsNew(109), "I")
            ' When the dismissal and notice dates are equal, Verifica_DataFinal_AvisoPrevio puts
            ' the projected notice date in wwsNew(109) and BarraData formats it into wd. One
            ' F10Cliente, company and registration combination gets a fixed date instead.
            If F10Cliente = 1666 And Val(Empresa_Atual) = 27 And xRow_CAD.Item("registro") = 547 Then wd = "23/02/2021"
            Call Nova_Linha()
            mLinhas(ELmLinhas) = "|" & Space(5) & "Data Projetada do Aviso Prévio = " & wd & Space(78) & "|"
        End If
        ' Reason 27 adds a fixed legal note line.
        If xRow_CAD.Item("motivodemissao") = 27 Then
            Call Nova_Linha()
            mLinhas(ELmLinhas) = "|" & Space(5) & "Face Dec.Legislativo n6/2020,MP927/2020,Dec./PE48.833/2020, Dec/PE48.884/2020 e art 501 CLT, aplicamos art 502 da CLT" & Space(4) & "|"
        End If
        If xRow_CAD.Item("motivodemissao") = 10 Then
            ' For reason 10, the comment of register group 99 is printed. nTabREG is set to 6 for
            ' the read, which returns xTabREG6, and is restored from k afterwards.
            k = nTabREG
            nTabREG = 6
            Call Leitura_TabREG(xRow_CAD.Item("registro"), "99", "", "", "", "", "", "", "", "", "", "", "")
            If xTabREG6.Rows.Count > 0 Then
                xRow_REG6 = xTabREG6.Rows(0)
                Call Nova_Linha()
                mLinhas(ELmLinhas) = "|" & Space(5) & "Motivo da Justa Causa: " & Trim(xRow_REG6.Item("comentario")) & Space(98 - Len(Trim(xRow_REG6.Item("comentario")))) & "|"
            End If
            nTabREG = k
        End If
        ' When RespostaTHTQ is 6 (Yes), the THTQ term is produced after the rescission lines.
        ' ww1(129) keeps Print_LINE, Opcao and the print settings are switched for Rescisao_THTQ,
        ' and then both are set back to the rescission values.
        If RespostaTHTQ = 6 Then
            ww1(129) = Print_LINE
            Opcao = "RESCISAO_TQ_TH"
            Call Print_LineRetTXT_TRTQ()
            Call Rescisao_THTQ()
            Call Print_LineRetTXT_Rescisao()
            Opcao = "RESCISAO_IMPRIMIR"
        End If
        ' Normal end: clears the notice and db_Flag and closes the database.
        Call EvitaDUP_Aviso_em_Processamento(0, "")
        db_Flag = 0
        Call ACCESS_DATABASE_ABRIR_FECHAR("FECHAR")
        ' The preview form opens unless ww1(77) is 77 or the PDF box is ticked; mParaForm(400) is
        ' set to N before it is shown.
        If ww1(77) <> 77 And Frm400x.chkPDF.Checked = False Then
            Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
            mParaForm(400) = "N"
            FrmPRINTx.Show()
            FrmPRINTx.Activate()
            FrmPRINTx.Focus()
        End If
5000:   ELLocal = ELLocal - 1
        ' ELLocal is popped and kept from going below zero.
        If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
