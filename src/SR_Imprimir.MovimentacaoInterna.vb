' Builds a text listing of internal movements (branch, cost-center, LT and function changes) that
' fall inside a date range chosen on Frm400x, then closes the data sources and hands the listing
' to the print form. SQLTexto_Frm400_TabCAD must run first to fill xTabCAD; each of its rows is
' matched to its movement rows through Leitura_TabREG, which fills xTabREG. Report lines are
' appended to mLinhas at the slot Nova_Linha advances ELmLinhas to. Shared globals such as
' CampoNumero, CampoZero, Resultado, wwsNew and the x* tables carry results between the helper
' calls, so their order matters.
Partial Module SR_Imprimir

    Public Sub Imprimir_Movimentacao_Interna()
        ' Raises the call depth and records this procedure's name in that slot of LocalPro; the
        ' matching decrement at the end of the Sub undoes it.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Imprimir = Imprimir_Movimentacao_Interna"

        Dim wa As String = ""
        Dim k As Integer
        Dim w1 As String = ""
        Dim w2 As String = ""
        Dim Flag As Short = 0
        Dim wSituacao As String
        Dim wCont As Short = 0
        Dim wCont1 As Short = 0
        Dim wAno As String = ""


        '******************************************
        ' VARIAVEIS (ERRO) 
        '******************************************
        db_Flag = 1
        ' Opens the in-progress notice; the call with mode 2 after the databases close ends it.
        EvitaDUP_Aviso_em_Processamento(1, "Preparando Listagem da Movimentação Interna")

        Cabec0 = 0
        ' lbl404b holds the period; the same text is sliced into the two range bounds inside the
        ' loop.
        Cabec1 = "Relação da Movimentação Interna entre " & Frm400x.lbl404b.Text
        Cabec2 = "Registro   NOME" & Space(40) & "---------------------------MOVIMENTAÇÃO----------------------------"
        Cabec3 = "*"

        ' Only the first character of each label is used; wSituacao is compared against "T", "A"
        ' and "D" below.
        k = CInt(Val(Mid(Frm400x.lbl405b.Text, 1, 1)))
        wSituacao = Mid(Frm400x.lbl406b.Text, 1, 1)

        '******************************************
        ' VARIAVEIS (400) 
        '******************************************
        ' CAD
        Call SQLTexto_Frm400_TabCAD()
        wAno = Mid(Frm400x.lbl401b.Text, 1, 2)

        'REG

        nTabREG = 0


        '******************************************
        ' IMPRIMIR DADOS EM TESTE 
        '******************************************
        Pbar1_Prepara(xTabCAD.Rows.Count)
        ' One progress-bar step per CAD row, matching the total given to Pbar1_Prepara.
        For z1 = 0 To xTabCAD.Rows.Count - 1
            Pbar1_Rotina()
            xRow_CAD = xTabCAD.Rows(z1)
            '******************************************
            ' EMPRESAS  
            '******************************************
            wCont1 = 0
            Flag = 0
            If wSituacao = "T" Then wCont1 = 1
            If wSituacao = "A" And xRow_CAD("situacao") <> "D" Then wCont1 = 1
            If wSituacao = "D" And xRow_CAD("situacao") = "D" Then wCont1 = 1
            wCont1 = 1
            ' Extra check for rows whose situacao is "D", applied only while lblTunelTempo1 is
            ' visible on Frm200x.
            If xRow_CAD("situacao") = "D" Then
                If Frm200x.lblTunelTempo1.Visible Then
                    Call Texto_NumeroTotal(Frm200x.lblTunelTempo2.Text)
                    ' Reorders the digits returned in CampoNumero from day-month-year to
                    ' year-month-day, e.g. 31122023 becomes 20231231, so the string comparison
                    ' with datademissao orders by date.
                    CampoNumero = Mid(CampoNumero, 5, 4) + Mid(CampoNumero, 3, 2) + Mid(CampoNumero, 1, 2)
                    If wSituacao = "D" Then
                        If xRow_CAD("datademissao") > CampoNumero Then wCont1 = 0
                    ElseIf wSituacao = "A" Then
                        If xRow_CAD("datademissao") > CampoNumero Then wCont1 = 1
                    End If
                End If
            End If
            ' Same string comparison on dataadmissao against FolhaUSU_DataF.
            If xRow_CAD("dataadmissao") > FolhaUSU_DataF Then wCont1 = 0

            ' Start date is characters 1-10 of lbl404b and end date characters 14-23; both are
            ' reordered to year-month-day like the date above, e.g. "01/01/2023 a 31/12/2023"
            ' yields 20230101 and 20231231.
            Call Texto_NumeroTotal(Mid(Frm400x.lbl404b.Text, 1, 10))
            w1 = Mid(CampoNumero, 5, 4) + Mid(CampoNumero, 3, 2) + Mid(CampoNumero, 1, 2)
            Call Texto_NumeroTotal(Mid(Frm400x.lbl404b.Text, 14, 10))
            w2 = Mid(CampoNumero, 5, 4) + Mid(CampoNumero, 3, 2) + Mid(CampoNumero, 1, 2)

            ' Loads this employee's movement rows into xTabREG, keyed by registro, with "data1i"
            ' as the final argument.
            Call Leitura_TabREG(xRow_CAD("registro"), "", "", "", "", "", "", "", "", "", "", "", "data1i")
            If xTabREG.Rows.Count > 0 Then
                Dim z2 As Short
                ' Reset per employee so only the first printed movement carries the registration
                ' and name.
                Flag = 0
                For z2 = 0 To xTabREG.Rows.Count - 1
                    xRow_REG = xTabREG.Rows(z2)

                    ' Each of the four checkboxes enables one movement kind, picked by op1 = 1
                    ' plus an op2 code: 111 branch, 11 cost center, 21 LT, 1 function. A single
                    ' movement row can print under each box whose code it matches.
                    If Frm400x.chk405.Checked = True Then
                        If xRow_REG("op1") = 1 And xRow_REG("op2") = 111 Then
                            ' Resultado is global; presetting it means only this EntreDatas call
                            ' can make it read "DENTRO".
                            Resultado = "III"
                            Call EntreDatas(xRow_REG("data1i"), w1, w2)
                            If Resultado = "DENTRO" Then
                                ' First line for the employee: 6-digit zero-padded registration, "
                                ' - ", then the name padded or cut to 41, giving 6 + 3 + 41 = 50
                                ' characters. Later lines use Space(50) so the movement columns
                                ' stay aligned.
                                If Flag = 0 Then
                                    Call ZeroAntes(xRow_CAD("registro"), 6)
                                    wwsNew(80) = CampoZero & " - " & Mid(RTrim(xRow_CAD("nome")) & Space(41), 1, 41)
                                    Flag = 1
                                Else
                                    Flag = 1
                                    wwsNew(80) = Space(50)
                                End If
                                Call BarraData(xRow_REG("data1i"), "I")
                                Call BarraData(xRow_REG("datagravacao"), "I")
                                ' The from/to values are forced to exactly 25 characters: longer
                                ' text is cut, shorter text is padded, e.g. a 6-character value
                                ' gets 19 trailing spaces.
                                wwsNew(11) = RTrim(xRow_REG("campotxt16"))
                                If Len(RTrim(wwsNew(11))) > 25 Then
                                    wwsNew(11) = Mid(wwsNew(11), 1, 25)
                                Else
                                    wwsNew(11) = RTrim(wwsNew(11)) & Space(25 - Len(RTrim(wwsNew(11))))
                                End If
                                wwsNew(12) = RTrim(xRow_REG("campotxt24"))
                                If Len(RTrim(wwsNew(12))) > 25 Then
                                    wwsNew(12) = Mid(wwsNew(12), 1, 25)
                                Else
                                    wwsNew(12) = RTrim(wwsNew(12)) & Space(25 - Len(RTrim(wwsNew(12))))
                                End If
                                Call Nova_Linha()
                                ' Nova_Linha advances ELmLinhas first, so this assignment fills
                                ' the newly opened line.
                                mLinhas(ELmLinhas) = wwsNew(80) & wd & "  Filial =  " & wwsNew(11) & "  para  " & wwsNew(12)
                                ' wCont counts every printed movement line across all employees
                                ' and all four kinds, and feeds the total at the end.
                                wCont += 1
                            End If
                        End If
                    End If

                    If Frm400x.chk406.Checked = True Then
                        If xRow_REG("op1") = 1 And xRow_REG("op2") = 11 Then
                            Resultado = "III"
                            Call EntreDatas(xRow_REG("data1i"), w1, w2)

                            If Resultado = "DENTRO" Then
                                If Flag = 0 Then
                                    Call ZeroAntes(xRow_CAD("registro"), 6)
                                    wwsNew(80) = CampoZero & " - " & Mid(RTrim(xRow_CAD("nome")) & Space(41), 1, 41)
                                    Flag = 1
                                Else
                                    Flag = 1
                                    wwsNew(80) = Space(50)
                                End If

                                Call BarraData(xRow_REG("data1i"), "I")
                                Call BarraData(xRow_REG("datagravacao"), "I")

                                ' Only the leading part of campotxt16 is used as the cost-center
                                ' code, as long as RTrim(mPara1(12)), then looked up in the CC
                                ' table.
                                wwsNew(11) = Mid(xRow_REG("campotxt16"), 1, Len(RTrim(mPara1(12))))
                                Call Leitura_TabCC("", wwsNew(11), "")
                                ' When no CC row is found, the raw code slice is printed as is,
                                ' without the 25-character padding.
                                If xTabCC.Rows.Count > 0 Then
                                    xRow_CC = xTabCC.Rows(0)
                                    wwsNew(11) = RTrim(xRow_CC("codigo")) & "-" & RTrim(xRow_CC("nome"))
                                    If Len(RTrim(wwsNew(11))) > 25 Then
                                        wwsNew(11) = Mid(wwsNew(11), 1, 25)
                                    Else
                                        wwsNew(11) = RTrim(wwsNew(11)) & Space(25 - Len(RTrim(wwsNew(11))))
                                    End If
                                End If
                                ' Same prefix length and lookup for the destination cost center
                                ' taken from campotxt24.
                                wwsNew(12) = Mid(CType(xRow_REG("campotxt24"), String), 1, Len(RTrim(mPara1(12))))
                                Call Leitura_TabCC("", wwsNew(12), "")
                                If xTabCC.Rows.Count > 0 Then
                                    xRow_CC = xTabCC.Rows(0)
                                    wwsNew(12) = RTrim(xRow_CC("codigo")) & "-" & RTrim(xRow_CC("nome"))
                                    If Len(RTrim(wwsNew(12))) > 25 Then
                                        wwsNew(12) = Mid(wwsNew(12), 1, 25)
                                    Else
                                        wwsNew(12) = RTrim(wwsNew(12)) & Space(25 - Len(RTrim(wwsNew(12))))
                                    End If
                                End If
                                Call Nova_Linha()
                                mLinhas(ELmLinhas) = wwsNew(80) & wd & "  CC =      " & wwsNew(11) & "  para  " & wwsNew(12)
                                wCont += 1
                            End If
                        End If
                    End If

                    If Frm400x.chk407.Checked = True Then
                        If xRow_REG("op1") = 1 And xRow_REG("op2") = 21 Then
                            If xRow_REG("op1") > 0 Then
                                Resultado = "III"
                                Call EntreDatas(xRow_REG("data1i"), w1, w2)
                                If Resultado = "DENTRO" Then
                                    If Flag = 0 Then
                                        Call ZeroAntes(xRow_CAD("registro"), 6)
                                        wwsNew(80) = CampoZero & " - " & Mid(RTrim(xRow_CAD("nome")) & Space(41), 1, 41)
                                        Flag = 1
                                    Else
                                        Flag = 1
                                        wwsNew(80) = Space(50)
                                    End If
                                    Call BarraData(xRow_REG("data1i"), "I")
                                    Call BarraData(xRow_REG("datagravacao"), "I")

                                    ' Defaults to 25 blanks so the column keeps its width when the
                                    ' TABTAB lookup finds nothing.
                                    wwsNew(11) = Space(25)
                                    ' Leitura_TABTAB takes its key from the global Acesso_TABTAB,
                                    ' so it must be set before each call; ref1 is the origin and
                                    ' ref2 the destination.
                                    Acesso_TABTAB = xRow_REG("ref1")
                                    Call Leitura_TABTAB("", "")
                                    If xTabTab.Rows.Count > 0 Then
                                        xRow_TABTAB = xTabTab.Rows(0)
                                        ' The printed code is the zero-padded lookup key followed
                                        ' by the table's name.
                                        Call ZeroAntes(Acesso_TABTAB, 6)
                                        wwsNew(11) = CampoZero & "-" & RTrim(xRow_TABTAB("nome"))
                                        If Len(RTrim(wwsNew(11))) > 25 Then
                                            wwsNew(11) = Mid(wwsNew(11), 1, 25)
                                        Else
                                            wwsNew(11) = RTrim(wwsNew(11)) & Space(25 - Len(RTrim(wwsNew(11))))
                                        End If
                                    End If
                                    wwsNew(12) = Space(25)
                                    Acesso_TABTAB = xRow_REG("ref2")
                                    Call Leitura_TABTAB("", "")
                                    If xTabTab.Rows.Count > 0 Then
                                        xRow_TABTAB = xTabTab.Rows(0)
                                        Call ZeroAntes(Acesso_TABTAB, 6)
                                        wwsNew(12) = CampoZero & "-" & RTrim(xRow_TABTAB("nome"))
                                        If Len(RTrim(wwsNew(12))) > 25 Then
                                            wwsNew(12) = Mid(wwsNew(12), 1, 25)
                                        Else
                                            wwsNew(12) = RTrim(wwsNew(12)) & Space(25 - Len(RTrim(wwsNew(12))))
                                        End If
                                    End If
                                    Call Nova_Linha()
                                    mLinhas(ELmLinhas) = wwsNew(80) & wd & "  LT =      " & wwsNew(11) & "  para  " & wwsNew(12)
                                    wCont += 1
                                End If
                            End If
                        End If
                    End If

                    If Frm400x.chk408.Checked = True Then
                        If xRow_REG("op1") = 1 And xRow_REG("op2") = 1 Then
                            If xRow_REG("op1") > 0 Then
                                Resultado = "III"
                                Call EntreDatas(xRow_REG("data1i"), w1, w2)
                                If Resultado = "DENTRO" Then
                                    If Flag = 0 Then
                                        Call ZeroAntes(xRow_CAD("registro"), 6)
                                        wwsNew(80) = CampoZero & " - " & Mid(RTrim(xRow_CAD("nome")) & Space(41), 1, 41)
                                        Flag = 1
                                    Else
                                        Flag = 1
                                        wwsNew(80) = Space(50)
                                    End If
                                    Call BarraData(xRow_REG("data1i"), "I")
                                    Call BarraData(xRow_REG("datagravacao"), "I")

                                    ' As with LT, the column defaults to 25 blanks when the
                                    ' function lookup returns no row.
                                    wwsNew(11) = Space(25)
                                    ' Function lookup by ref1 (origin) and ref2 (destination); the
                                    ' code shown is ref zero-padded to 6 digits.
                                    Call Leitura_TabFuncao(xRow_REG("ref1"))
                                    If xtabFuncao.Rows.Count > 0 Then
                                        Call ZeroAntes(xRow_REG("ref1"), 6)
                                        xRow_Funcao = xtabFuncao.Rows(0)
                                        wwsNew(11) = CampoZero & "-" & RTrim(xRow_Funcao("nome"))
                                        If Len(RTrim(wwsNew(11))) > 25 Then
                                            wwsNew(11) = Mid(wwsNew(11), 1, 25)
                                        Else
                                            wwsNew(11) = RTrim(wwsNew(11)) & Space(25 - Len(RTrim(wwsNew(11))))
                                        End If
                                    End If
                                    wwsNew(12) = Space(25)
                                    Call Leitura_TabFuncao(xRow_REG("ref2"))
                                    If xtabFuncao.Rows.Count > 0 Then
                                        Call ZeroAntes(xRow_REG("ref2"), 6)
                                        xRow_Funcao = xtabFuncao.Rows(0)
                                        wwsNew(12) = CampoZero & "-" & RTrim(xRow_Funcao("nome"))
                                        If Len(RTrim(wwsNew(12))) > 25 Then
                                            wwsNew(12) = Mid(wwsNew(12), 1, 25)
                                        Else
                                            wwsNew(12) = RTrim(wwsNew(12)) & Space(25 - Len(RTrim(wwsNew(12))))
                                        End If
                                    End If
                                    Call Nova_Linha()
                                    mLinhas(ELmLinhas) = wwsNew(80) & wd & "  FUNÇÃO =  " & wwsNew(11) & "  para  " & wwsNew(12)
                                    wCont += 1
                                End If
                            End If
                        End If
                    End If

                Next
            End If
        Next

        ' A dash line closes the listing, followed by the movement total; Str puts a leading space
        ' before a non-negative count.
        Call Nova_Linha()
        mLinhas(ELmLinhas) = Linha_Tracos
        Call Nova_Linha()
        mLinhas(ELmLinhas) = "Quantidade Movimentações Listadas: " & Str(wCont)

        ' Cleared once listing is done, matching the db_Flag = 1 set before preparation.
        db_Flag = 0
        '**************************
        ' FECHAR TABELAS
        '**************************
        Call ACCESS_DATABASE_ABRIR_FECHAR("FECHAR")

        '**************************
        ' FECHAR BANCODADOS
        '**************************
        Call BANCODADOS_FECHAR_2022("S", "S", "N")

        Call EvitaDUP_Aviso_em_Processamento(2, "")

        FrmPRINTx.Text = "Lannelor - Listagem da Movimentação Interna"
        ' With a single company the print form is filled right away. With all companies it is
        ' filled only when wwsNew(100) holds "FIM".
        If Frm400x.chkTodasEmpresas.Checked = False Then
            Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
        Else
            If wwsNew(100) = "FIM" Then
                Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
            End If
        End If

        ' Undoes the depth increment from the start, clamped so ELLocal never drops below zero.
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then
            ELLocal = 0
        End If
    End Sub

End Module
