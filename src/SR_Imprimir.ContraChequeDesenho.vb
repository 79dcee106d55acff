' Lays out one payslip page for the current employee in xRow_CAD by appending rectangles to
' mRetangulos and text entries to the mPrt* arrays, advancing the shared counters Print_RET and
' Print_TXT; nothing is sent to a printer in this method. Up to two identical copies share the
' page, with the second shifted 600 units down through the shared offset y. The frame is laid out
' first, then the header from xRow_EMP and xRow_CAD, pay lines from xTabMOV, totals and bases from
' xTabTOTAL, and finally notes (bank, absences or leave, vacation, message, other income) and a
' rotated signature block. Many helpers hand back results through shared fields such as wwsNew(1),
' CampoZero, wd and the xTab* tables. Each helper call must therefore come directly before the
' line that reads that field, and the order of the steps matters.
Imports System.Drawing.Printing
Imports System.Data.SqlClient


Partial Module SR_Imprimir

    '''<summary>
    ''' 29/04/2020
    ''' </summary>
    Sub Imprimir_ContraCheque2016_Desenho()
        ' Pushes this method's name onto the LocalPro stack. ELLocal is decremented again at the
        ' end of the method.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Imprimir: Imprimir_ContraCheque2016_Desenho"

        ' linhaInicial..linhaFinal select which copy slots are laid out (1 = top half, 2 = bottom
        ' half, 600 units lower). Every copy loop below runs over this same range.
        Dim linhaInicial As Short = 1 ' Linha Inicial para Impresão
        Dim qtdAfastados As Integer = 0
        Dim qtdFerias As Integer = 0
        Dim achouAfastamento As Short = 0
        Dim achouFerias As Short = 0
        Dim linhaFinal As Short = 1 ' Linha Final para Impressão
        Dim marcaT As Short = 0
        Dim marcaU As Short = 0
        Dim linhaVerba As Short = 0
        Dim deslocamento As Short = 0
        Dim indiceComplemento As Short = 0

        ' ww1(137) and ww1(138) are taken as the number of used entries in mselREG_AFASTA and
        ' mselREG_Ferias. The leave and vacation scans further down run from 1 to these counts.
        qtdAfastados = ww1(137)
        qtdFerias = ww1(138)

        ' Checking chk407 asks for two copies on the page. The block below may narrow that to a
        ' single slot.
        If Frm400x.chk407.Checked = True Then linhaFinal = 2

        ' The verba table is loaded on demand when its first entry is blank. The code below reads
        ' fixed character columns of mVerbas entries (sign at 66, names at 5 and 45, "ULT" flags
        ' at 91 and 94).
        If RTrim(mVerbas(1)) = "" Then Preenche_Matriz_TabVERBA()

        ' Runs for the calculation period FolhaCALC_DataI to FolhaCALC_DataF before any drawing.
        ' The leave data read near the end (mAFastaMotivo, ELafasta, QtdDiasAfastaTotal) come
        ' after this call.
        Verifica_AFASTAMENTO(FolhaCALC_DataI, FolhaCALC_DataF, "II")

        ' y is a shared field and stays 600 after any loop that ends on slot 2. That is why every
        ' copy loop below first sets it back to 0.
        y = 0
        ' With chk407 on and chk408 off, only the slot held in ww1(90) is laid out. Counters reset
        ' only when that slot is 1, so a slot-2 call appends to the entries already built for slot
        ' 1, and both halves end up in the same arrays. Example: ww1(90) = 2 gives linhaInicial =
        ' linhaFinal = 2, Print_RET and Print_TXT keep their values, and everything is placed 600
        ' units lower. In every other case both arrays start empty.
        If Frm400x.chk407.Checked = True And Frm400x.chk408.Checked = False Then
            linhaInicial = ww1(90)
            linhaFinal = ww1(90)
            If linhaInicial = 1 Then
                Print_RET = 0
                Print_TXT = 0
            End If
        Else
            Print_RET = 0
            Print_TXT = 0
        End If

        ' Frame pass: eleven rectangles per copy, each stored as left, top, width, height. Example
        ' for slot 2: the first box spans x 45 to 643 and y 634 to 700.
        For z1 = linhaInicial To linhaFinal

            deslocamento = 0

            ' Set inside the pass, so a loop that starts at slot 2 gets 600 on its first and only
            ' pass.
            If z1 = 2 Then y = 600

            ' Header box for company name, CNPJ/CEI, address and admission date, whose texts sit
            ' between y 33 and 83.
            Print_RET = Print_RET + 1
            mRetangulos(Print_RET, 1) = 45
            mRetangulos(Print_RET, 2) = 34 + y
            mRetangulos(Print_RET, 3) = 598
            mRetangulos(Print_RET, 4) = 66

            ' Employee box, y 100 to 135, holding the registration, name, function and CBO lines.
            Print_RET = Print_RET + 1
            mRetangulos(Print_RET, 1) = 45
            mRetangulos(Print_RET, 2) = 100 + y
            mRetangulos(Print_RET, 3) = 598
            mRetangulos(Print_RET, 4) = 35

            ' Thin strip at y 151 under the column headings of the pay lines.
            Print_RET = Print_RET + 1
            mRetangulos(Print_RET, 1) = 45
            mRetangulos(Print_RET, 2) = 151 + y
            mRetangulos(Print_RET, 3) = 598
            mRetangulos(Print_RET, 4) = 16

            ' Pay-line area, y 167 to 417. Pay lines are stacked in it 11 units apart.
            Print_RET = Print_RET + 1
            mRetangulos(Print_RET, 1) = 45
            mRetangulos(Print_RET, 2) = 167 + y
            mRetangulos(Print_RET, 3) = 598
            mRetangulos(Print_RET, 4) = 250

            ' This box and the next share the pay area's height and only add vertical rules. One
            ' spans x 77 to 408 and the other x 340 to 527, separating code/description,
            ' reference, proventos and descontos.
            Print_RET = Print_RET + 1
            mRetangulos(Print_RET, 1) = 77
            mRetangulos(Print_RET, 2) = 167 + y
            mRetangulos(Print_RET, 3) = 331
            mRetangulos(Print_RET, 4) = 250

            Print_RET = Print_RET + 1
            mRetangulos(Print_RET, 1) = 340
            mRetangulos(Print_RET, 2) = 167 + y
            mRetangulos(Print_RET, 3) = 187
            mRetangulos(Print_RET, 4) = 250

            ' Totals area, y 417 to 477. The left part receives the bank, absence, leave,
            ' vacation, message and observation lines; the right part from x 408 holds the totals.
            Print_RET = Print_RET + 1
            mRetangulos(Print_RET, 1) = 45
            mRetangulos(Print_RET, 2) = 417 + y
            mRetangulos(Print_RET, 3) = 598
            mRetangulos(Print_RET, 4) = 60

            ' Right-hand boxes: a 32-high strip for the proventos/descontos totals, and a
            ' 119-wide, 60-high box that splits the two total columns down to the net value line
            ' at y 458.
            Print_RET = Print_RET + 1
            mRetangulos(Print_RET, 1) = 408
            mRetangulos(Print_RET, 2) = 417 + y
            mRetangulos(Print_RET, 3) = 235
            mRetangulos(Print_RET, 4) = 32

            Print_RET = Print_RET + 1
            mRetangulos(Print_RET, 1) = 408
            mRetangulos(Print_RET, 2) = 417 + y
            mRetangulos(Print_RET, 3) = 119
            mRetangulos(Print_RET, 4) = 60

            ' Row for the salary, INSS, FGTS and IRRF bases, whose values are drawn at y 492.
            Print_RET = Print_RET + 1
            mRetangulos(Print_RET, 1) = 45
            mRetangulos(Print_RET, 2) = 477 + y
            mRetangulos(Print_RET, 3) = 598
            mRetangulos(Print_RET, 4) = 32

            ' Narrow box to the right of the slip (x 650 to 714, y 34 to 509), beside the rotated
            ' signature text added at the end.
            Print_RET = Print_RET + 1
            mRetangulos(Print_RET, 1) = 650
            mRetangulos(Print_RET, 2) = 34 + y
            mRetangulos(Print_RET, 3) = 64
            mRetangulos(Print_RET, 4) = 475

        Next z1

        ' wwsNew(101) and wwsNew(102) are the header lines shared by both copies, so they are
        ' built once, outside the copy loops.
        wwsNew(101) = RTrim(xRow_EMP("razaosocial"))
        wwsNew(102) = ""
        ' In branch mode the number shown is the branch's: the first 8 characters of the company
        ' CNPJ followed by the first 6 of the selected mFilial entry. The code reads the formatted
        ' number back from wwsNew(1).
        If mPara1(1) = "S" Then
            Acesso_TabFilial = xRow_CAD("filialw") 'vem em Localiza_CAD
            If xRow_CAD("filialw") = "999901" Then Acesso_TabFilial = 140
            Localiza_FILIAL() 'ATIVADA EM 18/12/2017
            wwsNew(2) = "CNPJ"
            ww1s = Mid(xRow_EMP("cnpj"), 1, 8) + Mid(mFilial(ELselFilial), 1, 6) ' Pode conter 2, CEI
            Pontua_CNPJ_CEI_CPF_PIS(ww1s, wwsNew(2))
            wwsNew(102) = wwsNew(2) & ": " & wwsNew(1)
        Else
            ' Outside branch mode the type code picks the label: "1" gives CNPJ and "2" gives CEI.
            ' Any other value leaves wwsNew(102) empty, and the second header line prints blank.
            If xRow_EMP("cnpj_tipo") = "1" Then
                wwsNew(2) = "CNPJ"
                Pontua_CNPJ_CEI_CPF_PIS(xRow_EMP("cnpj"), wwsNew(2))
                wwsNew(102) = wwsNew(2) & ": " & wwsNew(1)
            End If
            If xRow_EMP("cnpj_tipo") = "2" Then
                wwsNew(2) = "CEI"
                Pontua_CNPJ_CEI_CPF_PIS(xRow_EMP("cnpj"), wwsNew(2))
                wwsNew(102) = wwsNew(2) & ": " & wwsNew(1)
            End If
        End If

        Pontua_CNPJ_CEI_CPF_PIS(ww1s, ww2s)

        ' ww1(112) and ww1(113) are only ever added to in the totals pass, so they must start at
        ' zero for each slip.
        y = 0

        ww1(110) = 0
        ww1(112) = 0
        ww1(113) = 0
        ww1(115) = 0
        ww1(120) = 0

        ' Text pass for each copy slot: header, headings and pay lines. Every entry fills
        ' direction, position, color, font size and text at the same Print_TXT index, so a skipped
        ' field would keep whatever an earlier slip left there.
        For z1 = linhaInicial To linhaFinal

            If z1 = 2 Then y = 600

            Print_TXT = Print_TXT + 1
            mPrtSentido(Print_TXT) = "H"
            mPrtXY(Print_TXT, 1) = 367
            mPrtXY(Print_TXT, 2) = 33 + y
            mPrtColor(Print_TXT) = "BLACK"
            mPrtFonteTAM(Print_TXT) = 10
            ' wwsNew(103) is not assigned in this method. It is printed as the larger title at the
            ' top right of the header.
            mPrtTexto(Print_TXT) = wwsNew(103)


            Print_TXT = Print_TXT + 1
            mPrtSentido(Print_TXT) = "H"
            mPrtXY(Print_TXT, 1) = 55
            mPrtXY(Print_TXT, 2) = 36 + y
            mPrtColor(Print_TXT) = "BLACK"
            mPrtFonteTAM(Print_TXT) = 8
            mPrtTexto(Print_TXT) = wwsNew(101)

            Print_TXT = Print_TXT + 1
            mPrtSentido(Print_TXT) = "H"
            mPrtXY(Print_TXT, 1) = 55
            mPrtXY(Print_TXT, 2) = 54 + y
            mPrtColor(Print_TXT) = "BLACK"
            mPrtFonteTAM(Print_TXT) = 8
            mPrtTexto(Print_TXT) = wwsNew(102)

            Print_TXT = Print_TXT + 1
            mPrtSentido(Print_TXT) = "H"
            mPrtXY(Print_TXT, 1) = 358
            mPrtXY(Print_TXT, 2) = 54 + y
            mPrtColor(Print_TXT) = "BLACK"
            mPrtFonteTAM(Print_TXT) = 8
            ' The month text is rebuilt from the label: characters from position 6 come first,
            ' then "/" and characters 1 to 4. For a label laid out as "YYYY Name", this gives
            ' "Name/YYYY".
            mPrtTexto(Print_TXT) = RTrim(Mid(Frm400x.lbl405b.Text, 6, 12)) & "/" & RTrim(Mid(Frm400x.lbl405b.Text, 1, 4))

            Print_TXT = Print_TXT + 1
            mPrtSentido(Print_TXT) = "H"
            mPrtXY(Print_TXT, 1) = 465
            mPrtXY(Print_TXT, 2) = 57 + y
            mPrtColor(Print_TXT) = "BLACK"
            mPrtFonteTAM(Print_TXT) = 6
            mPrtTexto(Print_TXT) = "Período:" & FolhaUSU_DataI_Barras & " a " & FolhaUSU_DataF_Barras

            ' Address line. In branch mode the branch row is used when Leitura_TabFilial finds
            ' one, and the company address is the fallback. Either way, the line printed next is
            ' read from wwsNew(1).
            If mPara1(1) = "S" Then
                Acesso_TabFilial = 0
                Leitura_TabFilial(xRow_CAD("filialw")) 'ATIVADA EM 18/12/2017

                If xTabFilial.Rows.Count > 0 Then
                    xRow_Filial = xTabFilial.Rows(0)
                    Linha_Endereco_Filial()
                Else
                    Linha_Endereco_Empresa()
                End If
            Else
                Linha_Endereco_Empresa()
            End If

            Print_TXT = Print_TXT + 1
            mPrtSentido(Print_TXT) = "H"
            mPrtXY(Print_TXT, 1) = 55
            mPrtXY(Print_TXT, 2) = 70 + y
            mPrtColor(Print_TXT) = "BLACK"
            mPrtFonteTAM(Print_TXT) = 6
            mPrtTexto(Print_TXT) = wwsNew(1)
            ' BarraData leaves the formatted admission date in wd, which the next entry reads.
            BarraData(xRow_CAD("dataadmissao"), "I")

            Print_TXT = Print_TXT + 1
            mPrtSentido(Print_TXT) = "H"
            mPrtXY(Print_TXT, 1) = 55
            mPrtXY(Print_TXT, 2) = 83 + y
            mPrtColor(Print_TXT) = "BLACK"
            mPrtFonteTAM(Print_TXT) = 6
            mPrtTexto(Print_TXT) = "Data Admissão: " & wd

            ' The cost centre is shown only when mPara1(2) is "S" and the lookup returns a row.
            ' Otherwise the right side of the admission line stays blank.
            If mPara1(2) = "S" Then 'ATIVADO EM 29/04/2020
                Leitura_TabCC("", xRow_CAD("centrocustow"), "") 'ATIVADA EM 18/12/2017

                If xTabCC.Rows.Count > 0 Then
                    xRow_CC = xTabCC.Rows(0)

                    Print_TXT = Print_TXT + 1
                    mPrtSentido(Print_TXT) = "H"
                    mPrtXY(Print_TXT, 1) = 200
                    mPrtXY(Print_TXT, 2) = 83 + y
                    mPrtColor(Print_TXT) = "BLACK"
                    mPrtFonteTAM(Print_TXT) = 6
                    mPrtTexto(Print_TXT) = "Centro de Custo: " & RTrim(xRow_CC("codigo")) & " - " + xRow_CC("nome")

                End If
            End If

            Print_TXT = Print_TXT + 1
            mPrtSentido(Print_TXT) = "H"
            mPrtXY(Print_TXT, 1) = 55
            mPrtXY(Print_TXT, 2) = 101 + y
            mPrtColor(Print_TXT) = "BLACK"
            mPrtFonteTAM(Print_TXT) = 6
            mPrtTexto(Print_TXT) = "Matricula    Nome Funcionário                                                    Função                    CBO"
            ' ZeroAntes leaves the registration, formatted to 6 places, in CampoZero for the name
            ' line that follows.
            ZeroAntes(xRow_CAD("registro"), 6)

            Print_TXT = Print_TXT + 1
            mPrtSentido(Print_TXT) = "H"
            mPrtXY(Print_TXT, 1) = 53
            mPrtXY(Print_TXT, 2) = 120 + y
            mPrtColor(Print_TXT) = "BLACK"
            mPrtFonteTAM(Print_TXT) = 10
            mPrtTexto(Print_TXT) = CampoZero & Space(2) & RTrim(xRow_CAD("nome"))
            ' When no function row is found, the function and CBO text is left out and the rest of
            ' the line is unaffected.
            Leitura_TabFuncao(xRow_CAD("funcaow")) 'vem em Localiza_CAD : ATIVADA EM 18/12/2017

            If xtabFuncao.Rows.Count > 0 Then
                xRow_Funcao = xtabFuncao.Rows(0)
                Print_TXT = Print_TXT + 1
                mPrtSentido(Print_TXT) = "H"
                mPrtXY(Print_TXT, 1) = 470
                mPrtXY(Print_TXT, 2) = 122 + y
                mPrtColor(Print_TXT) = "BLACK"
                mPrtFonteTAM(Print_TXT) = 6
                ' The function name is padded to 26 characters so the CBO lines up. Names longer
                ' than 26 characters after trimming get no padding.
                mPrtTexto(Print_TXT) = RTrim(xRow_Funcao("nome")) & Space(Math.Max(0, 26 - Len(RTrim(xRow_Funcao("nome"))))) & RTrim(xRow_Funcao("cbo"))
            End If

            Print_TXT = Print_TXT + 1
            mPrtSentido(Print_TXT) = "H"
            mPrtXY(Print_TXT, 1) = 52
            mPrtXY(Print_TXT, 2) = 153 + y
            mPrtColor(Print_TXT) = "BLACK"
            mPrtFonteTAM(Print_TXT) = 6
            mPrtTexto(Print_TXT) = "Cod                    Descrição                         Referencia         Proventos              Descontos"

            Print_TXT = Print_TXT + 1
            mPrtSentido(Print_TXT) = "H"
            mPrtXY(Print_TXT, 1) = 420
            mPrtXY(Print_TXT, 2) = 418 + y
            mPrtColor(Print_TXT) = "BLACK"
            mPrtFonteTAM(Print_TXT) = 6
            mPrtTexto(Print_TXT) = "Total Proventos         Total Descontos"

            Print_TXT = Print_TXT + 1
            mPrtSentido(Print_TXT) = "H"
            mPrtXY(Print_TXT, 1) = 410
            mPrtXY(Print_TXT, 2) = 458 + y
            mPrtColor(Print_TXT) = "BLACK"
            mPrtFonteTAM(Print_TXT) = 8
            mPrtTexto(Print_TXT) = "VALOR LIQUIDO ->"

            Print_TXT = Print_TXT + 1
            mPrtSentido(Print_TXT) = "H"
            mPrtXY(Print_TXT, 1) = 75
            mPrtXY(Print_TXT, 2) = 478 + y
            mPrtColor(Print_TXT) = "BLACK"
            mPrtFonteTAM(Print_TXT) = 6
            mPrtTexto(Print_TXT) = "   Salário Base     Sal.Contr.INSS      Base Calc.FGTS      FGTS mes           Base Calc IRRF"
            ' The formatted calculo_qtd in CampoZero is shown as "NC=" at the bottom right. Unlike
            ' the other entries, this one sets mPrtColor to an empty string.
            ZeroAntes(xRow_Folha("calculo_qtd"), 4)

            Print_TXT = Print_TXT + 1
            mPrtSentido(Print_TXT) = "H"
            mPrtXY(Print_TXT, 1) = 590
            mPrtXY(Print_TXT, 2) = 512 + y
            mPrtColor(Print_TXT) = ""
            mPrtFonteTAM(Print_TXT) = 6
            mPrtTexto(Print_TXT) = "   NC=" & CampoZero

            linhaVerba = 0

            p1 = 9900 'vem em Localiza_CAD : ATIVADO EM 29/05/2017 : Used in Leitura_TabMOV
            Leitura_TABMOV(0, 0, 0, FolhaCALC, FolhaCALC, 0, "", 0, "", -1, "registro, verba, complemento") 'ATIVADO EM 29/05/2017
            Dim filtroVerba As Short = 0
            ' For the advance receipt filtroVerba is 161; every other option passes 0 to the
            ' employee read below.
            If Opcao = "CALC_ADIANTA_RECIBO" Then filtroVerba = 161
            Acesso_TabCAD = xRow_CAD("registro") 'vem em Localiza_CAD : ATIVADO EM 29/05/2017

            If ELselVerbas = 0 Then Preenche_Matriz_TabVERBA()

            ' Movements for this employee and calculation month, ordered by registro, verba and
            ' complemento. That order is the order of the printed lines.
            Leitura_TABMOV(0, 0, xRow_CAD("registro"), FolhaCALC, FolhaCALC, filtroVerba, "", 0, "", -1, "registro, verba, complemento") 'ATIVADO EM 28/11/2019 : vem em Localiza_CAD : ATIVADO EM 29/05/2017
            If xTabMOV.Rows.Count > 0 Then
                ' Row filter, traced: on an N payroll, rows of type A or 1 are dropped and others
                ' such as N or F are kept. On an A or 1 payroll, only rows of exactly that type
                ' are kept. Rows from another folhaseq, or with a value of zero or less, are never
                ' printed.
                For z2 = 0 To xTabMOV.Rows.Count - 1
                    xRow_MOV = xTabMOV.Rows(z2)
                    OK = 1
                    If (xRow_MOV("folhatipo") = "A" Or xRow_MOV("folhatipo") = "1") And FolhaUSU_Tipo = "N" Then OK = 0
                    If (FolhaUSU_Tipo = "1" Or FolhaUSU_Tipo = "A") And xRow_MOV("folhatipo") = "N" Then OK = 0
                    If (FolhaUSU_Tipo = "1" Or FolhaUSU_Tipo = "A") And xRow_MOV("folhatipo") <> FolhaUSU_Tipo Then OK = 0
                    If xRow_MOV("folhaseq") <> FolhaUSU_SEQ Then OK = 0
                    If xRow_MOV("valor") > 0 And OK = 1 Then
                        linhaVerba = linhaVerba + 1
                        ' The 25th kept line shows the error and ends the application with End, so
                        ' nothing after this point runs for any employee.
                        If linhaVerba > 24 Then
                            MsgBox("Problema:  Contracheque com mais de 24 Verbas", vbCritical, "ERRO 12838: Impressão Interrompida") 'Feito em 17/12/2018
                            End
                        End If
                        ZeroAntes(xRow_MOV("verba"), 4)
                        PONTUA(xRow_MOV("valor"), 2)
                        ' Column 66 of the verba's mVerbas entry is its sign. "+" puts the
                        ' formatted value, right-aligned in 20 characters, in the proventos column
                        ' wwsNew(11); "-" puts it in the descontos column wwsNew(12); the other
                        ' column becomes 20 spaces.
                        If Mid(mVerbas(xRow_MOV("verba")), 66, 1) = "+" Then
                            wwsNew(11) = Space(20 - Len(RTrim(wwsNew(1)))) & RTrim(wwsNew(1))
                            wwsNew(12) = Space(20)
                        ElseIf Mid(mVerbas(xRow_MOV("verba")), 66, 1) = "-" Then
                            wwsNew(11) = Space(20)
                            wwsNew(12) = Space(20 - Len(RTrim(wwsNew(1)))) & RTrim(wwsNew(1))
                        End If
                        If xRow_MOV("valor") > 0 Then
                            ' The reference text is read from wwsNew(1) after this call. A
                            ' reference shorter than 10 characters is right-aligned in 10 and
                            ' drawn at x 328 in every copy slot; a longer one is not drawn.
                            EvitaDUP_Imprimir_QTD_do_TABMOV() 'ATIVADO EM 09/03/2020
                            wwsNew(10) = wwsNew(1)
                            If Len(wwsNew(10)) < 10 Then
                                wwsNew(10) = Space(10 - Len(RTrim(wwsNew(10)))) & wwsNew(10)
                                y = 0
                                For z3 = linhaInicial To linhaFinal
                                    If z3 = 2 Then y = 600
                                    Print_TXT = Print_TXT + 1
                                    mPrtSentido(Print_TXT) = "H"
                                    mPrtXY(Print_TXT, 1) = 328
                                    mPrtXY(Print_TXT, 2) = 168 + y + ((linhaVerba - 1) * 10) + linhaVerba
                                    mPrtColor(Print_TXT) = "BLACK"
                                    mPrtFonteTAM(Print_TXT) = 6
                                    mPrtTexto(Print_TXT) = wwsNew(10)
                                Next z3
                            Else
                                wwsNew(10) = Space(10)
                            End If

                            ' wwsNew(31) becomes the description. A row with origem "F" and a
                            ' positive usuario is an instalment: mVerbas characters 5 to 24 padded
                            ' to 21, then usuario in 4 digits read as current and total. Example:
                            ' CampoZero "0312" gives "Parcela: 03/12"; a leading "00" appends 14
                            ' spaces instead.
                            wwsNew(31) = ""
                            If xRow_MOV("origem") = "F" And xRow_MOV("usuario") > 0 Then
                                wwsNew(31) = RTrim(Mid(mVerbas(xRow_MOV("verba")), 5, 20)) & Space(21 - Len(RTrim(Mid(mVerbas(xRow_MOV("verba")), 5, 20))))
                                ZeroAntes(xRow_MOV("usuario"), 4)
                                If Mid(CampoZero, 1, 2) = "00" Then
                                    wwsNew(31) = wwsNew(31) & Space(14)
                                Else
                                    wwsNew(31) = wwsNew(31) & "Parcela: " & Mid(CampoZero, 1, 2) & "/" & Mid(CampoZero, 3, 2)
                                End If
                                If Mid(mVerbas(xRow_MOV("verba")), 65, 1) = "V" Then wwsNew(10) = Space(10)
                            Else
                                ' complemento 0 uses the 40-character name from column 5. A
                                ' vacation (F) row on a normal (N) payroll uses the short name at
                                ' columns 45 to 64 followed by " (Férias)".
                                If xRow_MOV("complemento") = 0 Then
                                    wwsNew(31) = RTrim(Mid(mVerbas(xRow_MOV("verba")), 5, 40))
                                    If FolhaUSU_Tipo = "N" And xRow_MOV("folhatipo") = "F" Then wwsNew(31) = RTrim((Mid(mVerbas(xRow_MOV("verba")), 45, 20))) & " (Férias)"
                                Else
                                    ' Verba 18 on a type-1 payroll gets fixed texts for
                                    ' complemento 1, 3 and 4.
                                    If FolhaUSU_Tipo = "1" And xRow_MOV("verba") = 18 And xRow_MOV("complemento") = 1 Then
                                        wwsNew(31) = "Pensão Alimenticia do Adiantamento"
                                    ElseIf FolhaUSU_Tipo = "1" And xRow_MOV("verba") = 18 And xRow_MOV("complemento") = 3 Then
                                        wwsNew(31) = "Emprestimo por Conta 13.Salário"
                                    ElseIf FolhaUSU_Tipo = "1" And xRow_MOV("verba") = 18 And xRow_MOV("complemento") = 4 Then
                                        wwsNew(31) = "Emprestimo por Conta 13.Salário em Dezembro"
                                    Else
                                        ' Other complementos are matched against the numeric value
                                        ' of the first 6 characters of each mVerbasComplemento
                                        ' entry. On a match, its label at columns 10 to 29
                                        ' precedes the short verba name. The test for complemento
                                        ' 11 sits inside the loop, so it applies only when
                                        ' ELselVerbasComplemento is at least 1. Without any match
                                        ' wwsNew(31) stays empty, and the fallback before printing
                                        ' supplies the name.
                                        For indiceComplemento = 1 To ELselVerbasComplemento
                                            If xRow_MOV("complemento") = 11 Then
                                                wwsNew(31) = RTrim("Compl.Ferias") & " " & RTrim(Mid(mVerbas(xRow_MOV("verba")), 45, 20))
                                                Exit For
                                            ElseIf Val(Mid(mVerbasComplemento(indiceComplemento), 1, 6)) = xRow_MOV("complemento") Then
                                                wwsNew(31) = RTrim(Mid(mVerbasComplemento(indiceComplemento), 10, 20)) & " " & RTrim(Mid(mVerbas(xRow_MOV("verba")), 45, 20))
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If
                            End If

                            ' CampoZero is recomputed from the verba because the instalment branch
                            ' above replaced it with the usuario digits, and the exclusion test
                            ' below compares against verba codes.
                            ZeroAntes(xRow_MOV("verba"), 4)
                            ' On an A payroll, or a type-1 payroll with a row of the same type,
                            ' verbas outside the listed codes are prefixed "(MEDIA)" with no space
                            ' in between. The prefix is dropped when columns 91 to 93 (type A) or
                            ' 94 to 96 (type 1) of the mVerbas entry read "ULT". Verba 12 is left
                            ' as is when F10CliN is 430.
                            If FolhaUSU_Tipo = "A" Or (FolhaUSU_Tipo = "1" And xRow_MOV("folhatipo") = FolhaUSU_Tipo) Then
                                If Val(CampoZero) <> 4 And Val(CampoZero) <> 11 And Val(CampoZero) <> 17 And Val(CampoZero) <> 18 And Val(CampoZero) <> 101 And Val(CampoZero) <> 120 And Val(CampoZero) <> 281 And Val(CampoZero) <> 282 And Val(CampoZero) <> 283 And Val(CampoZero) <> 1220 Then
                                    'ATIVADO EM 17/12/2018 : Feito em 23/11/2018
                                    If xRow_MOV("verba") = 12 And F10CliN = 430 Then
                                        'NÃO IMPRIMIR
                                    Else
                                        w1s = "(MEDIA)"
                                        If FolhaUSU_Tipo = "A" And Mid(mVerbas(xRow_MOV("verba")), 91, 3) = "ULT" Then w1s = ""
                                        If FolhaUSU_Tipo = "1" And Mid(mVerbas(xRow_MOV("verba")), 94, 3) = "ULT" Then w1s = ""
                                        wwsNew(31) = w1s & wwsNew(31)
                                    End If
                                End If
                            End If

                        End If
                        y = 0
                        ' Any row still without a description falls back to the 40-character name
                        ' from column 5.
                        If wwsNew(31) = "" Then wwsNew(31) = RTrim(Mid(mVerbas(xRow_MOV("verba")), 5, 40))
                        ' Each kept line is drawn in every copy slot: code and description at x
                        ' 48, proventos at 410, descontos at 525, all at the same computed height.
                        For z3 = linhaInicial To linhaFinal
                            If z3 = 2 Then y = 600
                            ZeroAntes(xRow_MOV("verba"), 4)
                            Print_TXT = Print_TXT + 1
                            mPrtSentido(Print_TXT) = "H"
                            mPrtXY(Print_TXT, 1) = 48
                            mPrtXY(Print_TXT, 2) = 168 + y + ((linhaVerba - 1) * 10) + linhaVerba
                            mPrtColor(Print_TXT) = "BLACK"
                            mPrtFonteTAM(Print_TXT) = 6
                            mPrtTexto(Print_TXT) = CampoZero & "   " & wwsNew(31)
                            Print_TXT = Print_TXT + 1
                            mPrtSentido(Print_TXT) = "H"
                            mPrtXY(Print_TXT, 1) = 410
                            mPrtXY(Print_TXT, 2) = 168 + y + ((linhaVerba - 1) * 10) + linhaVerba
                            mPrtColor(Print_TXT) = "BLACK"
                            mPrtFonteTAM(Print_TXT) = 6
                            mPrtTexto(Print_TXT) = wwsNew(11)
                            Print_TXT = Print_TXT + 1
                            mPrtSentido(Print_TXT) = "H"
                            mPrtXY(Print_TXT, 1) = 525
                            mPrtXY(Print_TXT, 2) = 168 + y + ((linhaVerba - 1) * 10) + linhaVerba
                            mPrtColor(Print_TXT) = "BLACK"
                            mPrtFonteTAM(Print_TXT) = 6
                            mPrtTexto(Print_TXT) = wwsNew(12)
                        Next z3

                    End If
                Next z2
            End If

            ' Totals are read for slot 1, and for slot 2 only when chk408 is off. When both slots
            ' are laid out (chk408 on), the slot-2 pass skips this and reuses the accumulators
            ' filled for slot 1.
            If z1 = 1 Then
                Leitura_TabTotal(xRow_CAD("registro"), FolhaCALC, FolhaUSU_SEQ, "", "") 'vem em Localiza_CAD : ATIVADA EM 18/12/2018 : Feito em 23/11/2018
            ElseIf z1 = 2 And Frm400x.chk408.Checked = False Then
                Leitura_TabTotal(xRow_CAD("registro"), FolhaCALC, FolhaUSU_SEQ, "", "") 'vem em Localiza_CAD
            End If

            If z1 = 1 Or (z1 = 2 And Frm400x.chk408.Checked = False) Then

                ' Net, descontos and the F and R nets restart at zero for this totals pass.
                ' ww1(112) was reset once before the copy loop.
                ww1(110) = 0
                ww1(120) = 0
                ww1(111) = 0
                ww1(113) = 0

                For z2 = 0 To xTabTOTAL.Rows.Count - 1

                    xRow_TOTAL = xTabTOTAL.Rows(z2)
                    ' Rows kept under RELATO_CONTRACHEQUE: the payroll's own type, plus F and R
                    ' rows when the payroll is neither A nor 1. Under RELATO_CONTRACHEQUE_FERIAS
                    ' only F rows are kept. Under any other Opcao no row is kept, and the totals
                    ' print as formatted zeros.
                    If (Opcao = "RELATO_CONTRACHEQUE" And (xRow_TOTAL("folhatipo") = FolhaUSU_Tipo Or ((xRow_TOTAL("folhatipo") = "F" Or xRow_TOTAL("folhatipo") = "R") And FolhaUSU_Tipo <> "A" And FolhaUSU_Tipo <> "1"))) Or (Opcao = "RELATO_CONTRACHEQUE_FERIAS" And xRow_TOTAL("folhatipo") = "F") Then

                        ' The net comes only from a row whose type equals the payroll type; if
                        ' several match, the last one read wins.
                        If xRow_TOTAL("folhatipo") = FolhaUSU_Tipo Then ww1(111) = xRow_TOTAL("valor_liquido")
                        ' On the normal slip a vacation total adds a pay line coded 9999, "Valor
                        ' Liquido Pago nas Férias", in the descontos column after the last pay
                        ' line. Its net is also added to ww1(113).
                        If Opcao = "RELATO_CONTRACHEQUE" And xRow_TOTAL("folhatipo") = "F" Then

                            ZeroAntes(9999, 4)
                            PONTUA(xRow_TOTAL("valor_liquido"), 2)
                            ww1(113) = ww1(113) + xRow_TOTAL("valor_liquido")
                            wwsNew(11) = Space(20)
                            wwsNew(12) = Space(20 - Len(RTrim(wwsNew(1)))) & RTrim(wwsNew(1))
                            y = 0
                            linhaVerba = linhaVerba + 1
                            For z3 = linhaInicial To linhaFinal
                                If z3 = 2 Then y = 600
                                Print_TXT = Print_TXT + 1
                                mPrtSentido(Print_TXT) = "H"
                                mPrtXY(Print_TXT, 1) = 48
                                mPrtXY(Print_TXT, 2) = 168 + y + ((linhaVerba - 1) * 10) + linhaVerba
                                mPrtColor(Print_TXT) = "BLACK"
                                mPrtFonteTAM(Print_TXT) = 6
                                mPrtTexto(Print_TXT) = CampoZero & "   Valor Liquido Pago nas Férias"
                                Print_TXT = Print_TXT + 1
                                mPrtSentido(Print_TXT) = "H"
                                mPrtXY(Print_TXT, 1) = 410
                                mPrtXY(Print_TXT, 2) = 168 + y + ((linhaVerba - 1) * 10) + linhaVerba
                                mPrtColor(Print_TXT) = "BLACK"
                                mPrtFonteTAM(Print_TXT) = 6
                                mPrtTexto(Print_TXT) = wwsNew(11)
                                Print_TXT = Print_TXT + 1
                                mPrtSentido(Print_TXT) = "H"
                                mPrtXY(Print_TXT, 1) = 525
                                mPrtXY(Print_TXT, 2) = 168 + y + ((linhaVerba - 1) * 10) + linhaVerba
                                mPrtColor(Print_TXT) = "BLACK"
                                mPrtFonteTAM(Print_TXT) = 6
                                mPrtTexto(Print_TXT) = wwsNew(12)
                            Next z3
                        End If
                        ' Bases in ww1(121) to ww1(125) are overwritten by each kept row, so the
                        ' last kept row supplies the printed values.
                        ww1(121) = xRow_TOTAL("valor_salario") 'Sal Base
                        ' For A and 1 payrolls whose start date begins with the year tested here,
                        ' the base salary may come from the newest type-19 register row. nTabREG
                        ' is switched to 6 so the read fills xTabREG6, then restored from k. ref1
                        ' replaces the salary only when data1f is zero.
                        If (FolhaUSU_Tipo = "A" Or FolhaUSU_Tipo = "1") And Mid(FolhaUSU_DataI, 1, 4) = "2020" Then
                            k = nTabREG : nTabREG = 6
                            Leitura_TabREG(xRow_CAD("registro"), "19", "", "", "", "", "", "", "", "", "", "", "acesso DESC") 'ATIVADO EM 081/02/2020
                            If xTabREG6.Rows.Count > 0 Then
                                xRow_REG6 = xTabREG6.Rows(0)
                                If Val(xRow_REG6("data1f")) = 0 Then ww1(121) = xRow_REG6("ref1") 'Sal Base
                            End If
                            nTabREG = k
                        End If
                        ww1(122) = xRow_TOTAL("valor_base_inss2")
                        ' The FGTS base printed is the sum of the normal and accident FGTS bases.
                        ww1(123) = xRow_TOTAL("valor_base_fgts") + xRow_TOTAL("valor_base_fgts_acidente")
                        ww1(124) = xRow_TOTAL("valor_fgts")
                        ww1(125) = xRow_TOTAL("valor_base_irrf") ' Consulta TABTOTAL campo valor_base_irrf :Não pode : SOMA TODO ANO

                        ' On payrolls other than A and 1, F and R rows feed separate accumulators:
                        ' ww1(110) takes the vacation net, ww1(120) the R net, and ww1(115) the
                        ' vacation FGTS base. ww1(114) and ww1(116) are running sums that are not
                        ' reset in this method.
                        If FolhaUSU_Tipo <> "1" And FolhaUSU_Tipo <> "A" Then
                            If Opcao = "RELATO_CONTRACHEQUE" And (xRow_TOTAL("folhatipo") = "F" Or xRow_TOTAL("folhatipo") = "R") Then
                                If xRow_TOTAL("folhatipo") = "F" Then ww1(110) = ww1(110) + xRow_TOTAL("valor_liquido")
                                If xRow_TOTAL("folhatipo") = "R" Then ww1(120) = ww1(120) + xRow_TOTAL("valor_liquido")
                                'ABAIXO (view consulta TABTOTAL campo valor_base_irrf :Não pode : SOMA TODO ANO
                                ww1(114) = ww1(114) + xRow_TOTAL("valor_base_irrf")
                                If xRow_TOTAL("folhatipo") = "F" Then ww1(115) = ww1(115) + xRow_TOTAL("valor_base_fgts")
                                ww1(116) = ww1(116) + xRow_TOTAL("valor_fgts")
                            End If
                        End If

                        ' Proventos and descontos totals add every row of an N or F payroll except
                        ' A and 1 rows, while A and 1 payrolls add only their own type. Example:
                        ' an N row with proventos 3000 and descontos 500, plus an F row with 1000,
                        ' 200 and net 800, gives 4000 proventos and 500 + 800 + 200 = 1500
                        ' descontos.
                        If Opcao = "RELATO_CONTRACHEQUE" Then
                            If ((FolhaUSU_Tipo = "N" Or FolhaUSU_Tipo = "F") And xRow_TOTAL("folhatipo") <> "1" And xRow_TOTAL("folhatipo") <> "A") Or ((FolhaUSU_Tipo = "A") And xRow_TOTAL("folhatipo") = "A") Or (FolhaUSU_Tipo = "1" And xRow_TOTAL("folhatipo") = "1") Then
                                ww1(112) = ww1(112) + xRow_TOTAL("valor_proventos") ' : Não pode : SOMA TODO ANO
                                ww1(113) = ww1(113) + xRow_TOTAL("valor_descontos") ' : Não pode : SOMA TODO ANO
                            End If
                        End If

                    End If
                    ' For A and 1 payrolls the scan stops at the first row of the payroll's own
                    ' type, so later rows add nothing.
                    If Opcao = "RELATO_CONTRACHEQUE" Then
                        If FolhaUSU_Tipo = "A" Or FolhaUSU_Tipo = "1" Then
                            If FolhaUSU_Tipo = xRow_TOTAL("folhatipo") Then Exit For 'ULTIMO FOR
                        End If
                    End If

                Next z2

                ' When no R net was found and there are at least two rows, xRow_TOTAL is left on
                ' the first N row, or on the last row if none is N.
                If FolhaUSU_Tipo <> "1" And FolhaUSU_Tipo <> "A" Then
                    If Opcao = "RELATO_CONTRACHEQUE" And ww1(120) = 0 Then
                        If xTabTOTAL.Rows.Count > 1 Then
                            For z2 = 0 To xTabTOTAL.Rows.Count - 1
                                xRow_TOTAL = xTabTOTAL.Rows(z2)
                                If xRow_TOTAL("folhatipo") = "N" Then Exit For 'ULTIMO FOR
                            Next z2
                        End If
                    End If
                End If

            End If

        Next z1

        ' For the advance receipt, both proventos and net take the value of xRow_MOV. That is the
        ' last row the movement loop read, whether or not it passed the filter.
        If Opcao = "CALC_ADIANTA_RECIBO" Then
            ww1(112) = xRow_MOV("valor")
            ww1(111) = xRow_MOV("valor")
        End If
        ' PONTUA leaves each formatted total in wwsNew(1), which is copied right-aligned into 25
        ' characters. Net goes to wwsNew(111), proventos to wwsNew(112) and descontos to
        ' wwsNew(113).
        PONTUA(ww1(111), 2)
        wwsNew(111) = Space(25 - Len(RTrim(wwsNew(1)))) & RTrim(wwsNew(1))
        PONTUA(ww1(112), 2)
        wwsNew(112) = Space(25 - Len(RTrim(wwsNew(1)))) & RTrim(wwsNew(1))
        PONTUA(ww1(113), 2)
        wwsNew(113) = Space(25 - Len(RTrim(wwsNew(1)))) & RTrim(wwsNew(1))

        y = 0
        ' Totals are drawn once per copy after the copy loop. The net sits under the descontos
        ' total at y 458, beside "VALOR LIQUIDO ->".
        For z3 = linhaInicial To linhaFinal
            If z3 = 2 Then y = 600
            Print_TXT = Print_TXT + 1
            mPrtSentido(Print_TXT) = "H"
            mPrtXY(Print_TXT, 1) = 330
            mPrtXY(Print_TXT, 2) = 432 + y
            mPrtColor(Print_TXT) = "BLACK"
            mPrtFonteTAM(Print_TXT) = 8
            mPrtTexto(Print_TXT) = wwsNew(112)
            Print_TXT = Print_TXT + 1
            mPrtSentido(Print_TXT) = "H"
            mPrtXY(Print_TXT, 1) = 450
            mPrtXY(Print_TXT, 2) = 432 + y
            mPrtColor(Print_TXT) = "BLACK"
            mPrtFonteTAM(Print_TXT) = 8
            mPrtTexto(Print_TXT) = wwsNew(113)
            Print_TXT = Print_TXT + 1
            mPrtSentido(Print_TXT) = "H"
            mPrtXY(Print_TXT, 1) = 450
            mPrtXY(Print_TXT, 2) = 458 + y
            mPrtColor(Print_TXT) = "BLACK"
            mPrtFonteTAM(Print_TXT) = 8
            mPrtTexto(Print_TXT) = wwsNew(111)
        Next z3

        ' Bases are formatted once into wwsNew(121) to wwsNew(125), right-aligned in 20
        ' characters. They must be drawn before wwsNew(121) is reused as the buffer for the leave
        ' and vacation notes further down.
        For z2 = 121 To 125
            PONTUA(ww1(z2), 2)
            wwsNew(z2) = wwsNew(1)
            wwsNew(z2) = Space(20 - Len(RTrim(wwsNew(z2)))) & RTrim(wwsNew(z2))
        Next z2

        y = 0
        For z3 = linhaInicial To linhaFinal
            If z3 = 2 Then y = 600

            Print_TXT = Print_TXT + 1
            mPrtSentido(Print_TXT) = "H"
            mPrtXY(Print_TXT, 1) = 46
            mPrtXY(Print_TXT, 2) = 492 + y
            mPrtColor(Print_TXT) = "BLACK"
            mPrtFonteTAM(Print_TXT) = 6
            mPrtTexto(Print_TXT) = wwsNew(121) 'Sal Base
            Print_TXT = Print_TXT + 1
            mPrtSentido(Print_TXT) = "H"
            mPrtXY(Print_TXT, 1) = 140
            mPrtXY(Print_TXT, 2) = 492 + y
            mPrtColor(Print_TXT) = "BLACK"
            mPrtFonteTAM(Print_TXT) = 6
            mPrtTexto(Print_TXT) = wwsNew(122)
            Print_TXT = Print_TXT + 1
            mPrtSentido(Print_TXT) = "H"
            mPrtXY(Print_TXT, 1) = 246
            mPrtXY(Print_TXT, 2) = 492 + y
            mPrtColor(Print_TXT) = "BLACK"
            mPrtFonteTAM(Print_TXT) = 6
            mPrtTexto(Print_TXT) = wwsNew(123)
            Print_TXT = Print_TXT + 1
            mPrtSentido(Print_TXT) = "H"
            mPrtXY(Print_TXT, 1) = 318
            mPrtXY(Print_TXT, 2) = 492 + y
            mPrtColor(Print_TXT) = "BLACK"
            mPrtFonteTAM(Print_TXT) = 6
            mPrtTexto(Print_TXT) = wwsNew(124)
            Print_TXT = Print_TXT + 1
            mPrtSentido(Print_TXT) = "H"
            mPrtXY(Print_TXT, 1) = 444
            mPrtXY(Print_TXT, 2) = 492 + y
            mPrtColor(Print_TXT) = "BLACK"
            mPrtFonteTAM(Print_TXT) = 6
            mPrtTexto(Print_TXT) = wwsNew(125)

        Next z3

        ' With chk406 on, the payment line goes first at y 420. The note lines that follow start
        ' at 430 and move down 10 units each, tracked by deslocamento.
        If Frm400x.chk406.Checked = True Then

            ' banco_numerow 0 means no bank account. A fixed text, chosen by F10CliN, replaces the
            ' account details.
            If xRow_CAD("banco_numerow") = 0 Then
                Nova_Linha()
                If F10CliN = 1018 Then
                    'ATIVADO EM 01/02/2018
                    wwsNew(131) = "Depósito Conta Corrente Bradesco"
                Else
                    wwsNew(131) = "Recebimento no caixa da empresa"
                End If
            Else
                ' Only table rows whose banco_numero equals the employee's bank number build the
                ' text. ww1s takes the account-type label for codes 1, 2 and 3.
                Leitura_TABBANCO(xRow_CAD("banco_numerow")) 'ATIVADO EM 29/05/2017
                If xTabBanco.Rows.Count > 0 Then
                    For z4 = 0 To xTabBanco.Rows.Count - 1 ' Se não é multipla tem apenas 1 linha (fazer tabela temp com 1 linha que aqui não repetirá)
                        xRow_Banco = xTabBanco.Rows(z4)
                        If xRow_Banco("banco_numero") = xRow_CAD("banco_numerow") Then
                            If xRow_CAD("banco_tipocontaw") = "1" Then ww1s = "Conta Corrente"
                            If xRow_CAD("banco_tipocontaw") = "2" Then ww1s = "Conta Salario"
                            If xRow_CAD("banco_tipocontaw") = "3" Then ww1s = "Conta Poupança"
                            ZeroAntes(xRow_CAD("banco_numerow"), 3)
                            wwsNew(131) = "Banco: " + CampoZero + "  Agencia:" + xRow_CAD("banco_agenciaw") + "-" + xRow_CAD("banco_agenciaDVw") + " " + ww1s + ": " + xRow_CAD("banco_contaw") + "-" + xRow_CAD("banco_contadac")
                        End If
                    Next z4
                End If
            End If
            y = 0
            For z3 = linhaInicial To linhaFinal
                If z3 = 2 Then y = 600
                Print_TXT = Print_TXT + 1
                mPrtSentido(Print_TXT) = "H"
                mPrtXY(Print_TXT, 1) = 50
                mPrtXY(Print_TXT, 2) = 420 + y
                mPrtColor(Print_TXT) = "BLACK"
                mPrtFonteTAM(Print_TXT) = 6
                mPrtTexto(Print_TXT) = wwsNew(131)
            Next z3
            ' For F10CliN 430 the notes show absence days instead of leave lines. Each type-21
            ' register row whose folha equals FolhaUSU counts one day in k, which is read again by
            ' the message condition near the end. Str puts a leading space before positive
            ' numbers, so 3 days prints "FALTAS =  3 DIAS", padded to 20.
            If F10CliN = 430 Then
                Dim textoFaltas As String = ""
                If F10CliN = 430 Then
                    k = 0
                    Leitura_TabREG(xRow_CAD("registro"), 21, 1, "", "", "", "", "", "", "", "", "", "") '21-> 1,30
                    If xTabREG.Rows.Count > 0 Then
                        For z3 = 0 To xTabREG.Rows.Count - 1
                            xRow_REG = xTabREG.Rows(z3)
                            If xRow_REG("folha") = FolhaUSU Then
                                k = k + 1
                            End If
                        Next z3
                    End If
                    If k > 0 Then
                        textoFaltas = "FALTAS = " & Str(k) & " DIAS"
                        If Len(wwsNew(11)) > 20 Then
                            textoFaltas = Mid(textoFaltas, 1, 20)
                        Else
                            textoFaltas = RTrim(textoFaltas) & Space(20 - Len(textoFaltas))
                        End If
                    End If
                End If
                ' A line is drawn only when absences were found, and drawing it moves the next
                ' note 10 units down.
                If textoFaltas = "" Then
                    textoFaltas = Space(20)
                Else
                    y = 0
                    For z3 = linhaInicial To linhaFinal
                        If z3 = 2 Then y = 600
                        Print_TXT = Print_TXT + 1
                        mPrtSentido(Print_TXT) = "H"
                        mPrtXY(Print_TXT, 1) = 50
                        mPrtXY(Print_TXT, 2) = 430 + y + deslocamento
                        mPrtColor(Print_TXT) = "BLACK"
                        mPrtFonteTAM(Print_TXT) = 6
                        mPrtTexto(Print_TXT) = textoFaltas
                    Next z3
                    deslocamento = deslocamento + 10
                End If
            Else
                ' Leave lines: mselREG_AFASTA is scanned in order, and the scan stops once an
                ' entry exceeds the registration. The list must therefore be sorted ascending for
                ' a match to be found.
                deslocamento = 0
                Acesso_TabCAD = xRow_CAD("registro") 'vem em Localiza_CAD : ATIVADO EM 29/05/2017
                If qtdAfastados > 0 Then     'Afastamento.
                    achouAfastamento = 0
                    For z3 = 1 To qtdAfastados
                        If mselREG_AFASTA(z3) = xRow_CAD("registro") Then
                            achouAfastamento = 1
                            Exit For
                        ElseIf mselREG_AFASTA(z3) > xRow_CAD("registro") Then
                            Exit For
                        End If
                    Next z3
                    If achouAfastamento = 1 Then
                        Leitura_Unica_TABREG = 0
                        ' For an employee on leave, each of the ELafasta entries of mAFastaMotivo
                        ' gives one line. Characters 4 to 11 hold the start date and 12 to 19 the
                        ' return date; a formatted return of 99/99/9999 is worded as no return
                        ' registered.
                        If QtdDiasAfastaTotal > 0 Then
                            For z2 = 1 To ELafasta
                                Nova_Linha()
                                BarraData(Mid(mAFastaMotivo(z2), 4, 8), "I")
                                wwsNew(11) = wd
                                BarraData(Mid(mAFastaMotivo(z2), 12, 8), "I")
                                wwsNew(12) = wd
                                If wd = "99/99/9999" Then
                                    wwsNew(121) = "**** AFASTAMENTO: " & wwsNew(11) & " e sem retorno registrado"
                                Else
                                    wwsNew(121) = "**** AFASTAMENTO: " & wwsNew(11) & " e retornou em " & wwsNew(12)
                                End If
                                ' ww1(14) counts the leave lines written. It is not reset in this
                                ' method.
                                ww1(14) = ww1(14) + 1

                                linhaVerba = 0
                                y = 0
                                For z3 = linhaInicial To linhaFinal

                                    If z3 = 2 Then y = 600
                                    Print_TXT = Print_TXT + 1
                                    mPrtSentido(Print_TXT) = "H"
                                    mPrtXY(Print_TXT, 1) = 50
                                    mPrtXY(Print_TXT, 2) = 430 + y + deslocamento
                                    mPrtColor(Print_TXT) = "BLACK"
                                    mPrtFonteTAM(Print_TXT) = 6
                                    mPrtTexto(Print_TXT) = wwsNew(121)
                                Next z3

                                deslocamento = deslocamento + 10
                            Next z2
                        End If
                    End If
                End If
            End If
        End If
        ' Vacation note, skipped for A and 1 payrolls. The sorted mselREG_Ferias list is scanned
        ' the same way as for leave, and only the first matching entry prints.
        Leitura_Unica_TABREG = 0
        If FolhaUSU_Tipo <> "1" And FolhaUSU_Tipo <> "A" Then
            If qtdFerias > 0 Then
                achouFerias = 0
                For z2 = 1 To qtdFerias
                    If mselREG_Ferias(z2) = xRow_CAD("registro") Then
                        achouFerias = 1
                        Nova_Linha()
                        Qtd_Linhas_Esta_Pagina = Qtd_Linhas_Esta_Pagina + 1  'ATIVADO EM 03/09/2018 : F10CliN = 1077
                        BarraData(Mid(mFeriasDatas(z2), 1, 8), "I")
                        wwsNew(11) = wd
                        BarraData(Mid(mFeriasDatas(z2), 9, 8), "I")
                        wwsNew(12) = wd
                        wwsNew(13) = ""
                        ' Characters 45 and 46 hold days lost to absences. The end date is moved
                        ' that many days earlier through Data_Xdias_Data, whose result is read
                        ' from wd. Example: "02" gives the stored end date minus two days and
                        ' appends ". Perda de 02 dias devido a Faltas".
                        If Val(Mid(mFeriasDatas(z2), 45, 2)) > 0 Then
                            Data_Xdias_Data(Mid(mFeriasDatas(z2), 9, 8), Val(Mid(mFeriasDatas(z2), 45, 2)) * -1, "I")
                            BarraData(wd, "I")
                            wwsNew(12) = wd
                            wwsNew(13) = ". Perda de " & Mid(mFeriasDatas(z2), 45, 2) & " dias devido a Faltas" 'ATIVADO EM 10/07/2019
                        End If
                        wwsNew(121) = "**** FERIAS: " & wwsNew(11) & " a " & wwsNew(12) & RTrim(wwsNew(13))
                        y = 0
                        For z3 = linhaInicial To linhaFinal

                            If z3 = 2 Then y = 600
                            Print_TXT = Print_TXT + 1
                            mPrtSentido(Print_TXT) = "H"
                            mPrtXY(Print_TXT, 1) = 50
                            mPrtXY(Print_TXT, 2) = 430 + y + deslocamento
                            mPrtColor(Print_TXT) = "BLACK"
                            mPrtFonteTAM(Print_TXT) = 6
                            mPrtTexto(Print_TXT) = wwsNew(121)
                        Next z3
                        deslocamento = deslocamento + 10
                        Exit For
                    ElseIf mselREG_Ferias(z2) > xRow_CAD("registro") Then
                        Exit For
                    End If
                Next z2
            End If
        End If
        EvitaDUP_ContraCheque_Mensagens()

        ' The message prints when F10CliN is 614, or when k, marcaT and marcaU are all 1. It is
        ' limited to 69 characters: the "Mensagem: " prefix is dropped first, then the comment is
        ' cut. Example: a 65-character comment becomes 75 with the prefix, so only the bare 65
        ' characters print.
        If (k = 1 And marcaT = 1 And marcaU = 1) Or F10CliN = 614 Then
            y = 0
            For z3 = linhaInicial To linhaFinal
                If z3 = 2 Then y = 600
                wwsNew(1) = "Mensagem: " & RTrim(xRow_REG2("comentario"))
                If Len(wwsNew(1)) > 69 Then
                    wwsNew(1) = RTrim(xRow_REG2("comentario"))
                    If Len(wwsNew(1)) > 69 Then
                        wwsNew(1) = Mid(RTrim(xRow_REG2("comentario")), 1, 69)
                    End If
                End If
                Print_TXT = Print_TXT + 1
                mPrtSentido(Print_TXT) = "H"
                mPrtXY(Print_TXT, 1) = 50
                mPrtXY(Print_TXT, 2) = 430 + y + deslocamento
                mPrtColor(Print_TXT) = "BLACK"
                mPrtFonteTAM(Print_TXT) = 6
                mPrtTexto(Print_TXT) = wwsNew(1)
            Next z3
            deslocamento = deslocamento + 10
        End If

        ' The shared Total is tested right after this call. A positive amount adds an observation
        ' line with the value formatted by PONTUA, placed below any earlier notes.
        Verifica_Outras_Fontes()

        If Total > 0 Then
            PONTUA(Total, 2)
            y = 0
            For z3 = linhaInicial To linhaFinal
                If z3 = 2 Then y = 600
                Print_TXT = Print_TXT + 1
                mPrtSentido(Print_TXT) = "H"
                mPrtXY(Print_TXT, 1) = 50
                mPrtXY(Print_TXT, 2) = 430 + y + deslocamento
                mPrtColor(Print_TXT) = "BLACK"
                mPrtFonteTAM(Print_TXT) = 6
                mPrtTexto(Print_TXT) = "Observação: Funcionário com Outras Fontes neste mes no valor de R$ " & wwsNew(1)
            Next z3
            deslocamento = deslocamento + 10
        End If

        ' Signature block: three rotated ("V") entries per copy. Each carries the translation
        ' point (763, 300 + y) in mPrtTranslacao, which the horizontal entries never set.
        y = 0
        For z1 = linhaInicial To linhaFinal
            If z1 = 2 Then y = 600
            Print_TXT = Print_TXT + 1
            mPrtSentido(Print_TXT) = "V"
            mPrtXY(Print_TXT, 1) = 106
            mPrtXY(Print_TXT, 2) = 8 + y
            mPrtColor(Print_TXT) = "BLACK"
            mPrtFonteTAM(Print_TXT) = 6
            mPrtTexto(Print_TXT) = "Declaro ter recebido e importancia liquida discriminada neste recibo"
            mPrtTranslacao(Print_TXT, 1) = 763
            mPrtTranslacao(Print_TXT, 2) = 300 + y
            Print_TXT = Print_TXT + 1
            mPrtSentido(Print_TXT) = "V"
            mPrtXY(Print_TXT, 1) = 66
            mPrtXY(Print_TXT, 2) = 8 + y
            mPrtColor(Print_TXT) = "BLACK"
            mPrtFonteTAM(Print_TXT) = 6
            mPrtTexto(Print_TXT) = "________/_______/____________   _____________________________________________"
            mPrtTranslacao(Print_TXT, 1) = 763
            mPrtTranslacao(Print_TXT, 2) = 300 + y
            Print_TXT = Print_TXT + 1
            mPrtSentido(Print_TXT) = "V"
            mPrtXY(Print_TXT, 1) = 56
            mPrtXY(Print_TXT, 2) = 6 + y
            mPrtColor(Print_TXT) = "BLACK"
            mPrtFonteTAM(Print_TXT) = 6
            mPrtTexto(Print_TXT) = "  Data                            Assinatura do Funcionário"
            mPrtTranslacao(Print_TXT, 1) = 763
            mPrtTranslacao(Print_TXT, 2) = 300 + y
        Next z1

        ' Pops the LocalPro stack. The floor at 0 keeps ELLocal from going negative.
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

End Module
