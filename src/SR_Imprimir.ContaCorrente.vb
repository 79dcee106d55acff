' Prints an analytic loan current-account report: for each selected employee it shows an opening
' balance, the month's discounts, the month's new amounts and a closing balance, built from tabmov
' movements, tabfix rows and the employee's records read by Leitura_TabREG with type 201.
' Employees are filtered by dismissal, registro list, branch and cost centre; report lines go into
' mLinhas through Nova_Linha, and grand totals build up in wMyTot. Shared globals link the
' helpers: ZeroAntes leaves its padded result in CampoZero, PONTUA leaves its formatted value in
' wwsNew(1), and wwsNew slots carry text between steps. On the no-loan-verba path both databases
' are closed and Frm200 is reloaded; otherwise the lines go to FrmPrint at the end.
Partial Module SR_Imprimir
    ''' <summary>
    ''' Reads FolhaUSU, FolhaUSU_DataF, FolhaUSU_DataI, the Frm400x labels and the mselREG, mselCC
    ''' and mselVERBA selection arrays as already set, and changes wwsNew, wd, uCC and uLT as a side
    ''' effect.
    ''' </summary>
    Public Sub Imprimir_Relato_ContaCorrente_Analitico()

        ' Pushes this routine's name onto the LocalPro stack. Both exits pop it again and clamp
        ' ELLocal at zero.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Imprimir = Imprimir_Relato_ContaCorrente_Analitico"

        Dim wk As String = ""
        Dim i As Integer
        Dim ih As String
        Dim wQtdListados As Short = 0
        Dim wTotReg As Short = 0
        Dim wAchei As Short = 0
        Dim wSelecionado As Short = 0
        Dim wCritCAD As String = ""
        Dim wTotVB1 As Integer = 0
        Dim wToTal1 As Integer = 0
        Dim wdev As Integer = 0
        Dim WTOTAL2 As Integer = 0
        Dim WTOTAL3 As Integer = 0
        Dim wTot13 As Integer = 0
        Dim wMyTot() As Integer
        ReDim wMyTot(4)

        Dim wTemEmprestimo As Short = 0

        Dim w11 As String = ""
        Dim w12() As String
        ReDim w12(999)
        Dim StLinha12 As Short = 0

        Dim wnomeEmp As String = ""

        Dim wLTAtual As String = ""

        Dim wVerbaAnt As Short = 0
        Dim wTipoBuscaD13 As Short = 0

        Dim wInd As Integer = 0
        Dim j As Short = 0
        Dim CmdX As Integer = 0
        Dim wIndREG As Integer = 0

        Dim wLaco As String


        ' The year and month of FolhaUSU_DataF are stepped back one month to get the "saldo em"
        ' date. Month 1 becomes month 12 of the year before, and month 5 becomes month 4 with day
        ' 30.
        Ano = Val(Mid(FolhaUSU_DataF, 1, 4))
        Mes = Val(Mid(FolhaUSU_DataF, 5, 2))

        Mes = Mes - 1
        If Mes = 0 Then
            Mes = 12
            Ano = Ano - 1
        End If

        ' Day is 31, or 30 for months 4, 6, 9 and 11; February always gets 28.
        Dia = 31
        If Mes = 4 Or Mes = 6 Or Mes = 9 Or Mes = 11 Then
            Dia = 30
        End If
        If Mes = 2 Then
            Dia = 28
        End If

        ' Each ZeroAntes call pads its value, and the text is read from CampoZero. This builds
        ' dd/mm/yyyy in wwsNew(11) for the third header line.
        ZeroAntes(Dia, 2)
        wwsNew(11) = CampoZero & "/"
        ZeroAntes(Mes, 2)
        wwsNew(11) = wwsNew(11) & CampoZero & "/"
        ZeroAntes(Ano, 4)
        wwsNew(11) = wwsNew(11) & CampoZero

        BarraData(FolhaUSU_DataF, "I")

        db_Flag = 1
        EvitaDUP_Aviso_em_Processamento(1, "Aguarde:  Localizando Todos os Emprestimos")

        ' PESQUISA OS REGISTROS COM EMPRESTIMO
        Leitura_TabREG("0", "201", "", "", "", "", "", "", "", "", "", "", "")
        If xTabREG.Rows.Count > 0 Then
            wTemEmprestimo = 1
        End If

        ' Fills xTabVerba, which is tested after the filter is built. Verbas 17 and 18 are then
        ' appended to the mselVERBA list, so the list always holds at least these two extra
        ' entries.
        Leitura_TabVerba_IndicadorT("18", "1", "S", "")
        ELselVerbas = ELselVerbas + 1
        mselVERBA(ELselVerbas) = mselVERBA(ELselVerbas) + "0017"

        ELselVerbas = ELselVerbas + 1
        mselVERBA(ELselVerbas) = mselVERBA(ELselVerbas) + "0018"

        ' Builds an SQL fragment from the verba list, each padded to four digits. With codes 17
        ' and 18 only, the result is " (verba = 0017 or verba = 0018) ", and both tabmov queries
        ' use it.
        wwsNew(20) = " ("
        For wInd = 1 To ELselVerbas
            ZeroAntes(mselVERBA(wInd), 4)
            wwsNew(20) = wwsNew(20) + "verba = " + CampoZero
            If wInd < ELselVerbas Then
                wwsNew(20) = wwsNew(20) + " or "
            Else
                If wInd = ELselVerbas Then
                    wwsNew(20) = wwsNew(20) + ") "
                End If
            End If
        Next wInd

        ' When no verba is marked as a loan (indicator 18), the report stops here. It closes both
        ' databases, pops ELLocal and returns to Frm200.
        If xTabVerba.Rows.Count = 0 Then
            MsgBox("Nenhuma Verba Marcada como Emprestimos", vbInformation, "AVISO 10544: Verifique o Cadastro de Verbas")
            ACCESS_DATABASE_ABRIR_FECHAR("FECHAR")
            BANCODADOS_FECHAR_2022("S", "S", "N")
            ELLocal = ELLocal - 1
            If ELLocal < 0 Then
                ELLocal = 0
            End If
            Frm400x.Visible = False
            Load_Frm200()
            Exit Sub
        End If

        ' Loads every tabfix row once, sorted by registro. The per-employee loop below depends on
        ' this order to stop early.
        SQLTEXTO = "SELECT * FROM tabfix WHERE registro > " & Str(0) & " ORDER BY registro "
        ACCESS_DATASET(SQLTEXTO, "tabfix", "FOLHAnnn")

        Frm200_Mensagem1("Aguarde:  Preparando o Relatório")
        Preenche_Matriz_TabVERBA()

        Cabec0 = 0
        ELmLinhas = 0

        ' Cabec3 uses wwsNew(11) from the date step. wd is whatever the shared variable holds now,
        ' because this routine assigns it only later, inside the loops.
        Cabec1 = "Relação da Conta Corrente Analítica em " & Frm200x.LBLFolhaAtual.Text
        Cabec2 = "Registro   NOME" + Space(48) + "SALDO EM             MOVIMENTO NO MES            SALDO EM"

        Cabec3 = Space(62) + wwsNew(11) + Space(8) + "DESCONTOS    EMPRESTIMOS" + Space(7) + wd

        i = Val(Mid(Frm400x.lbl405b.Text, 1, 1))
        ih = Mid(Frm400x.lbl406b.Text, 1, 1)

        ' xTabCAD is read right after this call, so the call is expected to fill it with the
        ' candidate employees.
        SQLTexto_Frm400_TabCAD()

        ' Grouping mode: "01" and "02" give no group counts, "03" and "04" break on cost centre,
        ' and "05" and "06" break on work location.
        wCritCAD = Mid(Frm400x.lbl401b.Text, 1, 2)

        Pbar1_Prepara(xTabCAD.Rows.Count)
        'SELECIONA O ARQUIVO TABCAD COM OS CRITERIOS ACIMA
        wLaco = ""

        For wInd = 0 To xTabCAD.Rows.Count - 1
            Pbar1_Rotina()
            xRow_CAD = xTabCAD.Rows(wInd)

            wSelecionado = 0

            ' The name line for the employee is read from wwsNew(1). wnomeEmp is cleared after its
            ' first use, so the name shows only on the employee's first printed line.
            EvitaDUP_Linha_Matricula_Situacao_Nome("S", "N")
            wnomeEmp = wwsNew(1)

            ' Keeps employees whose situation is not "D", and dismissed ones only when the first
            ' six characters of their dismissal date match those of FolhaUSU_DataI.
            If xRow_CAD("situacao") <> "D" Or (xRow_CAD("situacao") = "D" And Mid(xRow_CAD("datademissao"), 1, 6) = Mid(FolhaUSU_DataI, 1, 6)) Then
            Else
                GoTo proximo
            End If

            wSelecionado = 1
            wTipoBuscaD13 = 0

            Acesso_TabCAD = xRow_CAD("registro")

            ' Three filters are applied in turn, each one only when the one before it passed.
            ' First the registro list when mselREG has entries, then the branch when chk415 is
            ' ticked (numeric compare of the first six label characters), then the cost centres
            ' when mselCC has entries (first 16 characters, right-trimmed).
            If ELselREG > 0 Then
                wSelecionado = 0
                For j = 1 To ELselREG
                    If xRow_CAD("registro") = mselREG(j) Then
                        wSelecionado = 1
                    End If
                Next
            End If

            If wSelecionado = 1 And Frm400x.chk415.Checked = True Then
                wSelecionado = 0
                If Val(xRow_CAD("filialw")) = Val(Mid(Frm400x.lbl415b.Text, 1, 6)) Then
                    wSelecionado = 1
                End If
            End If

            If wSelecionado = 1 And ELselCC > 0 Then
                wSelecionado = 0
                For j = 1 To ELselCC
                    If RTrim(xRow_CAD("centrocustow")) = RTrim(Mid(mselCC(j), 1, 16)) Then
                        wSelecionado = 1
                        Exit For
                    End If
                Next
            End If

            If wSelecionado = 1 Then
            Else
                GoTo proximo
            End If

            wToTal1 = 0
            WTOTAL3 = 0
            wTot13 = 0
            WTOTAL2 = 0


            ' Group break. A "Quantidade" line with the running count is written when the cost
            ' centre or work location differs from the last printed employee's uCC or uLT, and the
            ' count restarts.
            If wCritCAD <> "01" And wCritCAD <> "02" Then
                OK = 0
                If wCritCAD = "03" Or wCritCAD = "04" Then
                    If RTrim(uCC) <> RTrim(xRow_CAD("centrocustow")) And wTotReg > 0 Then
                        Nova_Linha()
                        mLinhas(ELmLinhas) = "Quantidade = " + Str(wTotReg)
                        wTotReg = 0
                    End If
                Else
                    If wCritCAD = "05" Or wCritCAD = "06" Then
                        If uLT <> xRow_CAD("localtrabalhow") Then
                            Nova_Linha()
                            mLinhas(ELmLinhas) = "Quantidade = " + Str(wTotReg)
                            wTotReg = 0
                        End If
                    End If
                End If
            End If

            wTotReg = wTotReg + 1

            EvitaDUP_LinhaCC_LinhaLT("", uCC, uLT, uTomador, 1)

            wTotVB1 = 0

            ' First pass covers only verbas 17 and 18, active rows of folhatipo "N", in verba
            ' order. wTotVB1 carries the running balance of these movements.
            SQLTEXTO = "SELECT * FROM tabmov WHERE registro = " & Str(xRow_CAD("registro")) & " AND situacao = 'A' AND " & wwsNew(20) & " AND folhatipo = 'N' AND (verba = " & Str(17) & " OR verba = " & Str(18) & ") ORDER BY verba  "
            ACCESS_DATASET(SQLTEXTO, "tabmov", "FOLHAnnn")

            For z3 = 0 To xTabMOV.Rows.Count - 1
                xRow_MOV = xTabMOV.Rows(z3)
                ' Keeps only movements from the same first four digits as FolhaUSU. Str puts a
                ' leading space before a positive number, so for a folha of 123456, Str gives "
                ' 123456" and characters 2 to 5 are "1234".
                If Val(Mid(Str(FolhaUSU), 2, 4)) = Val(Mid(Str(xRow_MOV("folha")), 2, 4)) Then
                Else
                    Continue For
                End If

                ZeroAntes(xRow_MOV("folha"), 6)
                wd = Mid(CampoZero, 5, 2) & "/" & Mid(CampoZero, 1, 4)

                PONTUA(xRow_MOV("valor"), 2)
                wwsNew(11) = wwsNew(1)

                ' Current-month verba 17 is right-aligned at column 48 and added to the balance
                ' and to wMyTot(3). Verba 18 sits at column 33, is subtracted and goes to
                ' wMyTot(2).
                If xRow_MOV("folha") = FolhaUSU Then

                    PONTUA(xRow_MOV("valor"), 2)
                    If xRow_MOV("verba") = 17 Then
                        wwsNew(100) = Space(48 - Len(wwsNew(11))) + wwsNew(11)
                        wTotVB1 = wTotVB1 + xRow_MOV("valor")
                        wMyTot(3) = wMyTot(3) + xRow_MOV("valor")
                        wMyTot(4) = wMyTot(4) + xRow_MOV("valor")
                    Else
                        ' desconto + emprestimo
                        wwsNew(100) = Space(33 - Len(wwsNew(11))) + wwsNew(11) + Space(15)
                        wTotVB1 = wTotVB1 - xRow_MOV("valor")
                        wMyTot(2) = wMyTot(2) + xRow_MOV("valor")
                        wMyTot(4) = wMyTot(4) - xRow_MOV("valor")
                    End If
                Else
                    ' Earlier months feed the opening balance wToTal1 and wMyTot(1). Verba 17 adds
                    ' to it and verba 18 subtracts from it.
                    If xRow_MOV("folha") < FolhaUSU Then
                        If xRow_MOV("verba") = 17 Then
                            wTotVB1 = wTotVB1 + xRow_MOV("valor")
                            wwsNew(100) = Space(16 - Len(wwsNew(11))) + wwsNew(11) + Space(32)
                            wToTal1 = wToTal1 + xRow_MOV("valor")
                            wMyTot(1) = wMyTot(1) + xRow_MOV("valor")
                            wMyTot(4) = wMyTot(4) + xRow_MOV("valor")
                        Else
                            ' desconto + emprestimo
                            wTotVB1 = wTotVB1 - xRow_MOV("valor")
                            wwsNew(100) = Space(33 - Len(wwsNew(11))) + wwsNew(11) + Space(15)
                            wToTal1 = wToTal1 - xRow_MOV("valor")
                            wMyTot(2) = wMyTot(2) + xRow_MOV("valor")
                            wMyTot(4) = wMyTot(4) - xRow_MOV("valor")
                        End If
                    Else
                        ' A movement dated after FolhaUSU is not counted. Only a warning line with
                        ' its month and value is printed.
                        If xRow_MOV("folha") > FolhaUSU Then
                            ZeroAntes(xRow_MOV("folha"), 6)

                            PONTUA(xRow_MOV("valor"), 2)

                            If xRow_MOV("verba") = 17 Then
                                wwsNew(11) = "AVISO: Localizei Adiantamento Futuro de 13Sal em " & Mid(CampoZero, 5, 2) & "/" & Mid(CampoZero, 1, 4) & " R$ " & wwsNew(1)
                                wwsNew(100) = wwsNew(11)
                            Else
                                wwsNew(11) = "AVISO: Localizei Desconto Futuro de Adiantamento 13Sal em " & Mid(CampoZero, 5, 2) & "/" & Mid(CampoZero, 1, 4) & " R$ " & wwsNew(1)
                                wwsNew(100) = wwsNew(11)
                            End If

                            wTipoBuscaD13 = 1
                            Nova_Linha()
                            mLinhas(ELmLinhas) = Trim(Mid(wnomeEmp, 1, 40)) + Space(42 - Len(Trim(Mid(wnomeEmp, 1, 40)))) + "13Sal: --------------> " + wwsNew(100)

                            wnomeEmp = ""
                        End If
                    End If
                End If

                ' A negative running balance prints as blank. Otherwise PONTUA formats it into
                ' wwsNew(1) for the detail line below.
                If wTotVB1 < 0 Then
                    wwsNew(1) = ""
                Else
                    PONTUA(wTotVB1, 2)
                End If

                If xRow_MOV("folha") <= FolhaUSU Then
                    wTipoBuscaD13 = 1
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Trim(Mid(wnomeEmp, 1, 40)) + Space(42 - Len(Trim(Mid(wnomeEmp, 1, 40)))) + "13o. Salário  " + wwsNew(100) & Space(17 - Len(wwsNew(1))) & wwsNew(1)
                End If
                wnomeEmp = ""
                OK = 0

            Next

            If wTotVB1 > 0 Then
                wQtdListados = wQtdListados + 1
            End If

            wToTal1 = 0
            WTOTAL3 = 0
            wTot13 = 0
            WTOTAL2 = 0
            StLinha12 = 0
            wwsNew(54) = ""
            wVerbaAnt = 0

            ' tabfix is sorted by registro, so rows before this employee are skipped and the loop
            ' exits at the first higher registro. For example, with registros 5, 7, 7, 9 and an
            ' employee of 7, row 5 is skipped, both 7s are used, and 9 ends the loop.
            For j = 0 To xTabFIX.Rows.Count - 1

                xRow_FIX = xTabFIX.Rows(j)
                If xRow_FIX("registro") = xRow_CAD("registro") Then
                Else
                    If xRow_FIX("registro") > xRow_CAD("registro") Then
                        Exit For
                    Else
                        Continue For
                    End If
                End If
                ' Only verbas whose mVerbas entry has "S" at character 218 are counted.
                If Mid(mVerbas(xRow_FIX("verba")), 218, 1) = "S" Then
                Else
                    Continue For
                End If

                ' A loan started before FolhaUSU adds to the opening balance (one started in
                ' FolhaUSU is the month's new loan, below). Its key is stored in w12 as verba (4
                ' digits) plus the first payroll, folhai (8 digits), one per row, in slots 1 to 999.
                If xRow_FIX("folhai") <= FolhaUSU Then

                    ' Principal is valor times qtd. Only loans started before FolhaUSU add to the
                    ' opening balance.
                    If xRow_FIX("folhai") < FolhaUSU Then wToTal1 = wToTal1 + xRow_FIX("valor") * xRow_FIX("qtd")
                    If xRow_FIX("folhai") < FolhaUSU Then wMyTot(1) = wMyTot(1) + xRow_FIX("valor") * xRow_FIX("qtd")

                    ZeroAntes(xRow_FIX("verba"), 4)
                    StLinha12 = StLinha12 + 1
                    w12(StLinha12) = CampoZero
                    ZeroAntes(xRow_FIX("folhai"), 8)
                    w12(StLinha12) = w12(StLinha12) + CampoZero
                End If
                ' A loan starting in FolhaUSU goes to the month's new-loan column wTot13 and to
                ' wMyTot(3).
                If xRow_FIX("folhai") = FolhaUSU Then
                    wTot13 = wTot13 + xRow_FIX("valor") * xRow_FIX("qtd")
                    wMyTot(3) = wMyTot(3) + (+xRow_FIX("valor")) * xRow_FIX("qtd")
                End If

                ZeroAntes(xRow_FIX("verba"), 4)
                w11 = w11 + CampoZero + "-"

            Next

            ' Second pass takes the other verbas in the same filter. These are instalments on the
            ' tabfix loans keyed in w12.
            SQLTEXTO = "SELECT * FROM tabmov WHERE registro = " & Str(xRow_CAD("registro")) & " AND situacao = 'A' AND " & wwsNew(20) & " AND folhatipo = 'N' AND (verba <> " & Str(17) & " AND verba <> " & Str(18) & ") ORDER BY verba  "
            ACCESS_DATASET(SQLTEXTO, "tabmov", "FOLHAnnn")

            For z3 = 0 To xTabMOV.Rows.Count - 1

                xRow_MOV = xTabMOV.Rows(z3)

                If Mid(mVerbas(xRow_MOV("verba")), 218, 1) = "S" Then
                Else
                    Continue For
                End If
                OK = 0
                ' A movement is used only when its verba is one of the w12 keys stored for this
                ' employee and its payroll is not before that loan's first one.
                For z = 1 To StLinha12

                    If xRow_MOV("verba") = Val(Mid(w12(z), 1, 4)) Then

                        If xRow_MOV("folha") >= Val(Mid(w12(z), 5, 8)) Then
                            OK = 1
                        End If
                    End If

                Next z

                ' Builds the printed verba list, such as "V=0012-0034". Rows are in verba order,
                ' so wVerbaAnt skips repeats and each verba appears once.
                If OK = 1 Then
                    If wVerbaAnt <> xRow_MOV("verba") Then
                        ZeroAntes(xRow_MOV("verba"), 4)
                        If Trim(wwsNew(54)) <> "" Then
                            wwsNew(54) = wwsNew(54) + "-" + CampoZero
                        Else
                            wwsNew(54) = "V=" + CampoZero
                        End If
                    End If

                    ZeroAntes(xRow_MOV("folha"), 6)
                    wd = Mid(CampoZero, 5, 2) & "/" & Mid(CampoZero, 1, 4)

                    PONTUA(xRow_MOV("valor"), 2)
                    wwsNew(11) = wwsNew(1)

                    ' An instalment in the current month goes to the discount column WTOTAL3. An
                    ' earlier one lowers the opening balance wToTal1 and wMyTot(1).
                    If xRow_MOV("folha") = FolhaUSU Then

                        PONTUA(xRow_MOV("valor"), 2)
                        wwsNew(100) = Space(48 - Len(wwsNew(11))) + wwsNew(11)

                        wMyTot(2) = wMyTot(2) + xRow_MOV("valor")
                        wMyTot(4) = wMyTot(4) + xRow_MOV("valor")
                        WTOTAL3 = WTOTAL3 + xRow_MOV("valor")

                    Else
                        If xRow_MOV("folha") < FolhaUSU Then

                            wToTal1 = wToTal1 - xRow_MOV("valor")
                            wwsNew(100) = Space(16 - Len(wwsNew(11))) + wwsNew(11) + Space(32)
                            wMyTot(1) = wMyTot(1) - xRow_MOV("valor")
                            wMyTot(4) = wMyTot(4) - xRow_MOV("valor")
                        End If
                    End If

                    wVerbaAnt = xRow_MOV("verba")

                End If

                OK = 0
            Next

            If wTotVB1 <> 0 Then
            Else
                wQtdListados = wQtdListados + 1
            End If

            PONTUA(wToTal1, 2)
            wwsNew(11) = wwsNew(1)

            PONTUA(WTOTAL3, 2)
            wwsNew(12) = wwsNew(1)

            PONTUA(wTot13, 2)
            wwsNew(13) = wwsNew(1)

            ' Closing balance is wTotVB1 + wToTal1 + wTot13 − WTOTAL3. For example, with an
            ' opening balance of 1000, new loans of 0, discounts of 200 and wTotVB1 of 0, the
            ' closing balance is 800.
            PONTUA(wTotVB1 + wToTal1 + wTot13 - WTOTAL3, 2)
            wwsNew(14) = wwsNew(1)

            If WTOTAL3 > 0 Or wTot13 > 0 Then
                wTipoBuscaD13 = 1
            End If

            ' The verba list is cut or padded to exactly 16 characters to keep the amount columns
            ' aligned.
            If Len(wwsNew(54)) > 16 Then
                wwsNew(54) = Mid(wwsNew(54), 1, 16)
            Else
                wwsNew(54) = Trim(wwsNew(54)) + Space(16 - Len(Trim(wwsNew(54))))
            End If

            Nova_Linha()
            ' Layout: name padded to 42, verba list of 16, then amounts right-aligned in fields of
            ' 14, 17, 15 and 17.
            mLinhas(ELmLinhas) = Trim(Mid(wnomeEmp, 1, 40)) + Space(42 - Len(Trim(Mid(wnomeEmp, 1, 40)))) + wwsNew(54) + Space(14 - Len(wwsNew(11))) + wwsNew(11) + Space(17 - Len(wwsNew(12))) + wwsNew(12) + Space(15 - Len(wwsNew(13))) + wwsNew(13) + Space(17 - Len(wwsNew(14))) + wwsNew(14)
            wnomeEmp = ""
            wVerbaAnt = 0

            ' EMPRESTIMOS

            Leitura_TabREG(xRow_CAD("registro"), "201", "", "", "", "", "", "", "", "", "", "", "folha")
            ' Records read for this employee are ordered by folha. A row is used when ref1 is 0 or
            ' not before FolhaUSU, and ref2 is its amount.
            If xTabREG.Rows.Count > 0 Then
                wToTal1 = 0
                wTot13 = 0
                WTOTAL3 = 0
                For wIndREG = 0 To xTabREG.Rows.Count - 1
                    xRow_REG = xTabREG.Rows(wIndREG)
                    If xRow_REG("ref1") = 0 Or xRow_REG("ref1") >= FolhaUSU Then
                    Else
                        Continue For
                    End If

                    PONTUA(xRow_REG("ref2"), 2)
                    wwsNew(5) = Space(5)

                    If wTotVB1 <> 0 Then
                    Else
                        wQtdListados = wQtdListados + 1
                    End If

                    ZeroAntes(xRow_REG("folha"), 6)
                    wd = Mid(CampoZero, 5, 2) & "/" & Mid(CampoZero, 1, 4)

                    Nova_Linha()
                    mLinhas(ELmLinhas) = wnomeEmp & Space(42 - Len(RTrim(Mid(wnomeEmp, 1, 40))))
                    wnomeEmp = ""

                    wMyTot(4) = wMyTot(4) + xRow_REG("ref2")

                    ' Folha before FolhaUSU counts as opening balance, folha equal to FolhaUSU as
                    ' a new loan, and ref1 equal to FolhaUSU as this month's discount. The totals
                    ' run across rows, so each line shows cumulative figures.
                    If xRow_REG("folha") < FolhaUSU Then
                        wToTal1 = wToTal1 + xRow_REG("ref2")
                        wMyTot(1) = wMyTot(1) + xRow_REG("ref2")
                        wMyTot(4) = wMyTot(4) + xRow_REG("ref2")
                    End If
                    If xRow_REG("folha") = FolhaUSU Then
                        wTot13 = wTot13 + xRow_REG("ref2")
                        wMyTot(3) = wMyTot(3) + xRow_REG("ref2")
                        wMyTot(4) = wMyTot(4) + xRow_REG("ref2")
                    End If
                    If xRow_REG("ref1") = FolhaUSU Then
                        WTOTAL3 = WTOTAL3 + xRow_REG("ref2")
                        wMyTot(2) = wMyTot(2) + xRow_REG("ref2")
                        wMyTot(4) = wMyTot(4) - xRow_REG("ref2")
                    End If

                    ' A record dated after FolhaUSU is not added to the columns. Only a warning
                    ' with its month and amount is appended.
                    If xRow_REG("folha") > FolhaUSU Then
                        wMyTot(4) = wMyTot(4) - xRow_REG("ref2")
                        mLinhas(ELmLinhas) = mLinhas(ELmLinhas) + "AVISO:Localizei Adiantamento Futuro por Conta de Férias em " & Mid(CampoZero, 5, 2) & "/" & Mid(CampoZero, 1, 4) & " R$ " & Space(9 - Len(Trim(wwsNew(1)))) & wwsNew(1)
                    Else
                        wwsNew(11) = ""
                        wwsNew(13) = ""

                        If xRow_REG("folha") < FolhaUSU Then
                            wwsNew(11) = wwsNew(1)
                        Else
                            If xRow_REG("folha") = FolhaUSU Then
                                wwsNew(13) = wwsNew(1)
                            End If
                        End If

                        PONTUA(wToTal1, 2)
                        wwsNew(11) = wwsNew(1)

                        PONTUA(WTOTAL3, 2)
                        wwsNew(12) = wwsNew(1)

                        PONTUA(wTot13, 2)
                        wwsNew(13) = wwsNew(1)

                        PONTUA(wToTal1 + wTot13 - WTOTAL3, 2)
                        wwsNew(14) = wwsNew(1)

                        mLinhas(ELmLinhas) = mLinhas(ELmLinhas) + "Emprestimo Férias" & Space(13 - Len(wwsNew(11))) & wwsNew(11) & Space(17 - Len(wwsNew(12))) & wwsNew(12) & Space(15 - Len(wwsNew(13))) & wwsNew(13) & Space(17 - Len(wwsNew(14))) & wwsNew(14)
                    End If
                    If wToTal1 > 0 Or WTOTAL3 > 0 Or wTot13 > 0 Then
                        wTipoBuscaD13 = 1
                    End If
                Next
            End If

            ' When no step set wTipoBuscaD13, the most recent line is withdrawn by moving both
            ' ELmLinhas and Linha_Atual_Pagina back one.
            If wTipoBuscaD13 = 0 Then
                ELmLinhas = ELmLinhas - 1
                Linha_Atual_Pagina = Linha_Atual_Pagina - 1
            End If

            ' Only employees that reach this point update uCC and uLT. Skipped employees never
            ' trigger a group break.
            uCC = xRow_CAD("centrocustow")
            uLT = xRow_CAD("localtrabalhow")

proximo:

        Next

        ' Writes the count of the last group, which the break test inside the loop never reaches.
        If wCritCAD <> "01" And wCritCAD <> "02" Then
            Nova_Linha()
            mLinhas(ELmLinhas) = "Quantidade = " + Str(wTotReg)
        End If

        Nova_Linha()
        mLinhas(ELmLinhas) = Linha_Tracos
        Nova_Linha()
        mLinhas(ELmLinhas) = "Quantidade Total de Registros Listados: " & Str(wQtdListados)

        PONTUA(wMyTot(1), 2)
        wwsNew(11) = wwsNew(1)

        PONTUA(wMyTot(2), 2)
        wwsNew(12) = wwsNew(1)

        PONTUA(wMyTot(3), 2)
        wwsNew(13) = wwsNew(1)

        ' Grand closing balance is opening − discounts + new: wMyTot(1) − wMyTot(2) + wMyTot(3).
        PONTUA(wMyTot(1) - wMyTot(2) + wMyTot(3), 2)
        wwsNew(14) = wwsNew(1)

        ' The total line is padded to 57 characters, then the four sums are right-aligned in
        ' fields of 15, 17, 15 and 17.
        mLinhas(ELmLinhas) = mLinhas(ELmLinhas) + Space(57 - Len(mLinhas(ELmLinhas)))
        mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(15 - Len(wwsNew(11))) & wwsNew(11)
        mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(17 - Len(wwsNew(12))) & wwsNew(12)
        mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(15 - Len(wwsNew(13))) & wwsNew(13)
        mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(17 - Len(wwsNew(14))) & wwsNew(14)

        EvitaDUP_Aviso_em_Processamento(2, "")

        ACCESS_DATABASE_ABRIR_FECHAR("FECHAR")
        BANCODADOS_FECHAR_2022("S", "S", "N")

        ' Closes the databases and hands the lines to the print form, then pops ELLocal, as in the
        ' early-exit path.
        Preenche_FrmPrint(0, 0, "", "", "", "", "")
        FrmPRINTx.Text = "Lannelor - Listagem da Conta Corrente Analítica"

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then
            ELLocal = 0
        End If

    End Sub
End Module
