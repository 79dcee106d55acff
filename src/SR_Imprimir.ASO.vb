' Builds two text reports of occupational health exam (ASO) records, one listing each exam in a
' date range and one flagging exams that are overdue. Both fill the shared line array mLinhas
' through Nova_Linha and ELmLinhas, then hand it to Imprimir_Frm400_Menu_Preferencias and
' Preenche_FrmPrint. Each pushes its name onto the LocalPro/ELLocal stack at the start and pops it
' at the end. Each loads employees with SQLTexto_Frm400_TabCAD and exam rows from table 106 with
' Leitura_TabREG. Each closes the database before showing the form.
Partial Module SR_Imprimir

    ''' <summary>
    ''' Lists every exam of each selected employee whose data1i falls in the range typed in lbl404b.
    ''' A main row (op2 = 1) prints as a block, with its sub-procedures (op2 &gt; 1) appended. Empty
    ''' employee or exam tables jump to label 199, which still closes the database and prints the
    ''' total.
    ''' </summary>
    Public Sub Imprimir_Relato_Esocial_ASO()
        '========================================================================================================
        '
        ' Emitir Resumo com os ASO conforme SUB-Tipo de ASO 
        '
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        '

        Dim Vencido As Short = 0
        Dim Qtd_Funcionarios As Short = 0
        Dim DataInic As String = ""
        Dim DataFinal As String = ""
        Dim Contador As Integer = 0
        Dim xx As Short = 0

        ''=====================
        ELLocal = ELLocal + 1
        ' Pushed here and popped at the end, with ELLocal clamped at zero.
        LocalPro(ELLocal) = "SR_Imprimir = Imprimir_Relato_Esocial_ASO"
        Memo = 0
        '
        wwsNew(1) = Mid(Frm400x.lbl404b.Text, 1, 10)
        Call Texto_Numero(wwsNew(1))
        ' Treats CampoNumero as DDMMYYYY digits and reorders it to YYYYMMDD, e.g. 05032023 becomes
        ' 20230305, so that data1i can be range-checked by plain string comparison.
        DataInic = Mid(CampoNumero, 5, 4) + Mid(CampoNumero, 3, 2) + Mid(CampoNumero, 1, 2)

        ' The label holds two 10-character dates; the second starts at position 14, after a
        ' 3-character separator.
        wwsNew(2) = Mid(Frm400x.lbl404b.Text, 14, 10)
        Call Texto_Numero(wwsNew(2))
        DataFinal = Mid(CampoNumero, 5, 4) + Mid(CampoNumero, 3, 2) + Mid(CampoNumero, 1, 2)

        Cabec0 = 0
        Cabec1 = "Relacao dos Atestados de Saude Ocupacional a partir de 2022"
        Cabec2 = "Registro ----------------- NOME ------------------ -----FUNÇÃO----------"
        Cabec3 = "*"
        db_Flag = 1

        ' Loads the eSocial lookup tables used below; tables 96 and 104 are searched by their
        ' first character when decoding the exam type and result.
        Call Preenche_Matriz_eSocial(27)    ' Dependentes
        Call Preenche_Matriz_eSocial(96)    ' Tipo Exame  
        Call Preenche_Matriz_eSocial(97)    ' Resultado Exame  
        Call Preenche_Matriz_eSocial(102)    ' Tipo Procedimento  
        Call Preenche_Matriz_eSocial(103)    ' Indicativo
        Call Preenche_Matriz_eSocial(104)    ' Resultado Exame  

        ' Called with 1 here and with 2 and an empty title at the end of the routine.
        Call EvitaDUP_Aviso_em_Processamento(1, Cabec1)
        '
        '\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\
        '
        Call SQLTexto_Frm400_TabCAD()

        If TabEsocial = 7 Then
            ' A count of zero in ELeSocial means table 7 is not loaded yet, so it is filled only
            ' once.
            If ELeSocial(TabEsocial) = 0 Then Call Preenche_Matriz_eSocial(TabEsocial)
            Call Preenche_NomeTabela_eSocial(TabEsocial)
        End If
        '
        If xTabCAD.Rows.Count = 0 Then
            Call Nova_Linha()
            mLinhas(ELmLinhas) = ""
            Call Nova_Linha()
            mLinhas(ELmLinhas) = "NENHUM FUNCIONARIO ENCONTRADO"
            ' Skips the whole loop; the code after label 199 still adds the total line and closes
            ' the database.
            GoTo 199
        End If
        ContadorMAX = xTabCAD.Rows.Count
        Call Pbar1_Prepara(ContadorMAX)
        '
        Call Leitura_TabREG(0, 106, 0, "0", "0", "0", "0", "0", "0", "0", "0", "", "registro, data1i")
        '
        Acesso_TabCAD = 0
        '
        If xTabREG.Rows.Count = 0 Then
            Call MSGBOX_ROTINA("0500", "TABELA DE ASO-Atestado de Saude Ocupacional")
            GoTo 199
        End If
        '
        For Contador = 0 To xTabCAD.Rows.Count - 1
            Call Pbar1_Rotina()
            xRow_CAD = xTabCAD.Rows(Contador)
            ' Vencido = 1 here means the employee is included. When a selection list exists
            ' (ELselREG > 0), only registros found in mselREG(1..ELselREG) stay included.
            Vencido = 1
            If ELselREG > 0 Then
                Vencido = 0
                For xx = 1 To ELselREG
                    If mselREG(xx) = xRow_CAD("registro") Then
                        Vencido = 1
                        Exit For
                    End If
                Next xx
            End If
            '
            If Vencido = 1 Then
                '
                TabEsocial = 7
                If ELeSocial(TabEsocial) = 0 Then Call Preenche_Matriz_eSocial(TabEsocial)

                ' The rows are ordered by date and then op2 descending, so within one date the
                ' sub-procedure rows come before the op2 = 1 main row that prints them.
                Call Leitura_TabREG(xRow_CAD("registro"), 106, 0, "0", "0", "0", "0", "0", "0", "0", "0", "", "registro, data1i, op2 DESC")
                '
                ww1(54) = 0
                ' With an initializer, this Dim resets Qtd4 to zero for every employee.
                Dim Qtd4 As Short = 0
                For xx = 0 To xTabREG.Rows.Count - 1
                    xRow_REG = xTabREG.Rows(xx)
                    '
                    If xRow_REG("registro") = xRow_CAD("registro") Then
                        ' Both ends are inclusive because the dates are compared as YYYYMMDD
                        ' strings.
                        If xRow_REG("data1i") >= DataInic And xRow_REG("data1i") <= DataFinal Then
                            ww1(54) = ww1(54) + 1
                            '
                            wwsNew(11) = " "            'Demitido
                            If xRow_CAD("situacao") = "D" Then wwsNew(11) = "D"

                            ' Leaves the 6-digit zero-padded registro in CampoZero, which the name
                            ' line below reads.
                            Call ZeroAntes(xRow_CAD("registro"), 6)
                            Call BarraData(xRow_REG("data1i"), "I")
                            ' Kept in wwsNew(12) because wd is reused before the exam-date line is
                            ' built.
                            wwsNew(12) = wd
                            k = 0
                            '
                            If xRow_REG("op2") = 1 Then
                                '
                                '++++++++++++++++++++++++++++++++++++++++++++++++++++++
                                wwsNew(21) = ""
                                wwsNew(22) = ""
                                For z3 = 1 To ELeSocial(96)
                                    ' The first character of campotxt24 is matched against the
                                    ' first character of each table 96 entry; if nothing matches,
                                    ' the type prints empty.
                                    If Mid(mEsocial(96, z3), 1, 1) = Mid(xRow_REG("campotxt24"), 1, 1) Then
                                        wwsNew(21) = Trim(mEsocial(96, z3)) ' TIPO EXAME
                                        Exit For
                                    End If
                                Next
                                '
                                For z3 = 1 To ELeSocial(104)
                                    ' The result code is the 8th character of campotxt16, matched
                                    ' against the first character of each table 104 entry.
                                    If Mid(mEsocial(104, z3), 1, 1) = Mid(xRow_REG("campotxt16"), 8, 1) Then
                                        wwsNew(22) = Trim(mEsocial(104, z3)) 'Resultado EXAME
                                        Exit For
                                    End If
                                Next
                                '
                                Call Nova_Linha()
                                mLinhas(ELmLinhas) = Linha_Tracos_Duplos
                                '
                                Call Nova_Linha()
                                mLinhas(ELmLinhas) = CampoZero + "-" +
                                        wwsNew(11) + "-" +
                                        RTrim(Mid(xRow_CAD("nome"), 1, 40))

                                'Função
                                Call Leitura_TabFuncao(xRow_CAD("funcaow"))
                                ' Placeholder that stays when the employee's function is not
                                ' found.
                                wwsNew(1) = "?????????"
                                If xtabFuncao.Rows.Count > 0 Then
                                    xRow_Funcao = xtabFuncao.Rows(0)
                                    wwsNew(1) = xRow_Funcao("nome")
                                End If
                                '
                                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) + Space(9) + wwsNew(1)
                                '
                                Call ZeroAntes(xRow_REG("acesso"), 8)
                                Call Nova_Linha()
                                mLinhas(ELmLinhas) = Space(10) + "Numero Documento ...: " + CampoZero
                                '
                                Call Nova_Linha()
                                ' The type is cut to 44 characters and padded to 44, so
                                ' "Resultado" starts in the same column on every line.
                                mLinhas(ELmLinhas) =
                                    Space(10) + "Data Exame .........: " + wwsNew(12) + Space(3) +
                                    "Tipo: " + Trim(Mid(wwsNew(21), 1, 44)) + Space(44 - Len(Trim(Mid(wwsNew(21), 1, 44)))) +
                                    "    Resultado: " + wwsNew(22)
                                '
                                Call Nova_Linha()
                                ' Reads fixed positions in comentario: the doctor's name from
                                ' 1–40, then 51–58 and 71–72 joined by a dash after "CRM".
                                mLinhas(ELmLinhas) = Space(10) + "Médico .............: " + Trim(Mid(xRow_REG("comentario"), 1, 40)) +
                                    "   CRM: " + RTrim(Mid(xRow_REG("comentario"), 51, 8)) + "-" + RTrim(Mid(xRow_REG("comentario"), 71, 2))
                                '
                                Call Nova_Linha()
                                mLinhas(ELmLinhas) = Space(10) + "Procedimentos/Exames: " + RTrim(Mid(xRow_REG("campotxt16"), 1, 4))
                                'sub PROCEDIMENTO

                                For x = Qtd4 To 2 Step -1
                                    mLinhas(ELmLinhas) = mLinhas(ELmLinhas) + " / " + Trim(wwsNew(100 + x))
                                Next x
                                '
                                Qtd_Funcionarios = Qtd_Funcionarios + 1
                                Qtd4 = 0
                            Else
                                If xRow_REG("op2") > 1 Then
                                    ' Stores the sub-procedure code by its op2 number. Only the
                                    ' first op2 seen, which is the highest under the descending
                                    ' order, sets Qtd4.
                                    wwsNew(100 + xRow_REG("op2")) = RTrim(Mid(xRow_REG("campotxt16"), 1, 4))
                                    If Qtd4 = 0 Then Qtd4 = xRow_REG("op2")
                                End If
                            End If
                        End If
                    Else
                        ' Once rows for another registro appear, the employee's block is closed
                        ' with a dashed line and the scan stops.
                        If xRow_REG("registro") <> xRow_CAD("registro") Then
                            Call Nova_Linha()
                            mLinhas(ELmLinhas) = Linha_Tracos
                            Exit For
                        End If
                    End If
                Next xx
                '
            End If

        Next Contador
199:
        '
        db_Flag = 0
        ' The database is closed before the report is formatted and shown.
        Call ACCESS_DATABASE_ABRIR_FECHAR("FECHAR")
        Call BANCODADOS_FECHAR_2022("S", "S", "N")
        '
        Call Nova_Linha()
        mLinhas(ELmLinhas) = Linha_Tracos
        Call Nova_Linha()
        mLinhas(ELmLinhas) = "   Total de Funcionários neste Período.....:" + Str(Qtd_Funcionarios)

        Call Imprimir_Frm400_Menu_Preferencias()

        ' Reset so that later table 106 reads are not affected by this report.
        Leitura_Unica_TABREG = 0

        Call EvitaDUP_Aviso_em_Processamento(2, "")
        '
        Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
        FrmPRINTx.Text = "Lannelor - Listagem dos Exames Médicos até 2021 Registrados entre " + Frm400x.lbl404b.Text
        '
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
        '
    End Sub
    ''' <summary>
    ''' Lists selected employees with the date of their latest exam and flags it as overdue once the
    ''' elapsed interval reaches the allowed limit. Optional filters apply by exam-date range
    ''' (chk406) and by overdue only (chk405). Group break lines are inserted by cost center,
    ''' workplace or branch according to the code in lbl401b.
    ''' </summary>
    Public Sub Imprimir_Relato_Esocial_ASO_Vencimento()
        '========================================================================================================
        '
        ' Emitir Resumo com os ASO tabela 106
        '   Data da Validade = Tabela 106 / Para Titulo "1"- Admissional / Op1 = vencimento
        '       Objetivo: Listar com data a vencer/vencidos
        '
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        '
        Dim flag As Short = 0
        Dim Registros As Short = 0
        Dim Vencido As Short
        '
        Dim Resumo As String
        Dim Tipo_Exame As String = ""
        Dim DataInic As String = ""
        Dim DataFinal As String = ""
        Dim UltimoASO As String = ""
        Dim DataAfastInic As String = ""
        Dim DataAfastFinal As String = ""
        Dim Contador As Integer = 0
        Dim MesesASO As Short = 0
        Dim xx As Integer = 0
        Dim Contador_Tabela As Short = 0
        Dim Texto_ExameAdmissional As String = ""
        Dim DiasAfastamento As Integer = 0
        '
        ''================================================================================================
        '
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Imprimir = Imprimir_Relato_Esocial_ASO_Vencimento"
        '
        db_Flag = 1
        '
        If Frm400x.chk406.Checked = True Then
            ' Same DDMMYYYY to YYYYMMDD reordering as in the listing routine, applied to the
            ' optional range in lbl406b.
            Call Texto_NumeroTotal(Mid(Frm400x.lbl406b.Text, 1, 10))
            DataAfastInic = Mid(CampoNumero, 5, 4) + Mid(CampoNumero, 3, 2) + Mid(CampoNumero, 1, 2)
            Call Texto_NumeroTotal(Mid(Frm400x.lbl406b.Text, 14, 10))
            DataAfastFinal = Mid(CampoNumero, 5, 4) + Mid(CampoNumero, 3, 2) + Mid(CampoNumero, 1, 2)
        End If
        '
        Tipo_Exame = Mid(Frm400x.lbl401b.Text, 1, 2)
        '
        Cabec0 = 0
        Cabec1 = "Relacao dos Atestados de Saude Ocupacional - VENCIMENTOS"
        Cabec2 = "Registro --------------- NOME ---------------        FUNÇÃO------------  Data  Último   Mensagem"
        Cabec3 = "                                                                            Exame"
        '
        Call EvitaDUP_Aviso_em_Processamento(1, Cabec1)
        '
        '\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\
        '
        Call SQLTexto_Frm400_TabCAD()
        '
        ' Ver se DEMITIDOS saem tb
        p1 = 201408
        ' p1 holds 201408 only for the duration of this call and is set back to 0 afterwards. The
        ' leave arrays mselREG_AFASTA, mAfastaDATAS and mAfastaDIAS are scanned per employee after
        ' this call.
        Call Verifica_AFASTAMENTO("19900101", "29991231", "II")
        p1 = 0
        '
        If xTabCAD.Rows.Count = 0 Then
            Call Nova_Linha()
            mLinhas(ELmLinhas) = ""
            Call Nova_Linha()
            mLinhas(ELmLinhas) = "NENHUM FUNCIONARIO ENCONTRADO"
            GoTo 199
        End If
        ContadorMAX = xTabCAD.Rows.Count
        Call Pbar1_Prepara(ContadorMAX)
        '
        Call Leitura_TabREG(0, 106, "", "0", "0", "0", "0", "0", "0", "0", "0", "", "registro, data1i DESC")
        '
        Acesso_TabCAD = 0
        '
        If xTabREG.Rows.Count = 0 Then
            Call MSGBOX_ROTINA("0500", "TABELA DE ASO-Atestado de Saude Ocupacional")
            GoTo 199
        End If
        '
        For Contador = 0 To xTabCAD.Rows.Count - 1
            Call Pbar1_Rotina()
            xRow_CAD = xTabCAD.Rows(Contador)
            '
            Registros = 1
            ' DEMITIDO antes 
            If xRow_CAD("situacao") = "D" And Mid(xRow_CAD("datademissao"), 1, 6) < Mid(FolhaUSU_DataF, 1, 6) Then Registros = 0
            '
            If ELselREG > 0 And Registros = 1 Then
                Registros = 0
                For xx = 1 To ELselREG
                    If mselREG(xx) = xRow_CAD("registro") Then
                        Registros = 1
                        Exit For
                    End If
                Next xx
            End If
            '
            DiasAfastamento = 0
            '
            If Registros = 1 Then
                flag = 1
                DataInic = ""
                DataFinal = ""
                ' Assumes the leave list is sorted by registro, since it stops at the first larger
                ' one. When several entries match, the last one wins because the loop does not
                ' exit on a match. Each mAfastaDATAS entry packs the start date in characters 1–8
                ' and the end date in 9–16.
                For xx = 1 To ELselREG_AFASTA  'Procura Afastado
                    If xRow_CAD("registro") = Val(mselREG_AFASTA(xx)) Then
                        DataInic = Mid(mAfastaDATAS(xx), 1, 8)
                        DataFinal = Mid(mAfastaDATAS(xx), 9, 8)
                        DiasAfastamento = mAfastaDIAS(xx)
                        ELafasta = xx
                    Else
                        If Val(mselREG_AFASTA(xx)) > xRow_CAD("registro") Then
                            Exit For
                        End If
                    End If
                Next
                '
                ' Preparando
                ww1(54) = 0                 'Tem ADMISSIONAL = exame "1"
                Texto_ExameAdmissional = ""
                '
                For xx = 0 To xTabREG.Rows.Count - 1
                    xRow_REG = xTabREG.Rows(xx)
                    If xRow_REG("registro") = xRow_CAD("registro") Then
                        ww1(54) = 1
                        Texto_ExameAdmissional = xRow_REG("data1i")     'SR_Calculo/Calculo_Idade
                        Exit For
                    Else
                        If xRow_REG("registro") > xRow_CAD("registro") Then
                            Exit For
                        End If
                    End If
                Next
                If Frm400x.chk406.Checked = True Then
                    ' Resultado is preset before EntreDatas. Any outcome other than "DENTRO"
                    ' clears flag, which drops the employee entirely.
                    Resultado = "III"
                    Call EntreDatas(Texto_ExameAdmissional, DataAfastInic, DataAfastFinal)
                    If Resultado <> "DENTRO" Then flag = 0
                End If
                If flag = 1 Then
                    ' uCC, uLT and uFilial hold the last printed employee's values, so a break
                    ' line is inserted when the chosen grouping field changes.
                    If (Tipo_Exame = "01" Or Tipo_Exame = "02") Then
                    Else
                        OK = 0
                        If Tipo_Exame = "03" Or Tipo_Exame = "04" Then
                            If RTrim(uCC) <> RTrim(xRow_CAD("centrocustow")) Then Call EvitaDUP_LinhaCC_LinhaLT(uFilial, uCC, uLT, uTomador, 1)
                        Else
                            If Tipo_Exame = "05" Or Tipo_Exame = "06" Then
                                If (uLT <> xRow_CAD("localtrabalhow")) Then Call EvitaDUP_LinhaCC_LinhaLT(uFilial, uCC, uLT, uTomador, 1)
                            Else
                                If Tipo_Exame = "07" Or Tipo_Exame = "08" Then
                                    If uFilial <> xRow_CAD("filialw") Then Call EvitaDUP_LinhaCC_LinhaLT(uFilial, uCC, uLT, uTomador, 1)
                                End If
                            End If
                        End If
                    End If

                    Call ZeroAntes(xRow_CAD("registro"), 6)
                    wwsNew(11) = " "                                'Demitidos
                    If xRow_CAD("situacao") = "D" Then wwsNew(11) = "D"
                    Call Nova_Linha()
                    ' The name is cut to 40 characters and padded to 42 columns; the function is
                    ' then cut to 20 and padded to 22, which keeps the date column aligned.
                    mLinhas(ELmLinhas) = CampoZero + "-" +
                        wwsNew(11) + "-" +
                        RTrim(Mid(xRow_CAD("nome"), 1, 40)) + Space(42 - Len(RTrim(Mid(xRow_CAD("nome"), 1, 40))))
                    '
                    wwsNew(1) = "?????????"
                    Call Leitura_TabFuncao(xRow_CAD("funcaow"))
                    If xtabFuncao.Rows.Count > 0 Then
                        xRow_Funcao = xtabFuncao.Rows(0)
                        wwsNew(1) = xRow_Funcao("nome")
                    End If
                    mLinhas(ELmLinhas) = mLinhas(ELmLinhas) + Space(2) + Trim(Mid(wwsNew(1), 1, 20)) + Space(22 - Len(Trim(Mid(wwsNew(1), 1, 20))))
                    '
                    If ww1(54) = 0 Then ' Não tem ADMISSIONAL - Não tem Exame
                        mLinhas(ELmLinhas) = mLinhas(ELmLinhas) + Space(12) + ">>> NÃO ENCONTREI NEM O EXAME ADMISSIONAL <<<"
                    Else
                        '
                        Call BarraData(Texto_ExameAdmissional, "I")
                        ' Counted here. The overdue filter below takes it back off when it
                        ' removes the line.
                        Contador_Tabela = Contador_Tabela + 1
                        mLinhas(ELmLinhas) = mLinhas(ELmLinhas) + wd
                        If DiasAfastamento > 0 Then
                            ' An end date of zero or "99999999" marks an open leave, so only its
                            ' start date is shown.
                            If Val(Mid(mAfastaDATAS(ELafasta), 9, 8)) = 0 Or Mid(mAfastaDATAS(ELafasta), 9, 8) = "99999999" Then
                                Call BarraData(Mid(mAfastaDATAS(ELafasta), 1, 8), "I")
                                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) + Space(2) + "*** Afastado desde " + wd
                            End If
                        End If
                        ' The age check reads ww1(0) after this call. The limit is 2 by default
                        ' and drops to 1 when the age is below 18 or above 45, or when F10CliN is
                        ' 689.
                        Call Calculo_Idade("FOLHA", "FUNCIONARIO")
                        MesesASO = 2
                        wwsNew(18) = ""
                        If ww1(0) < 18 Or ww1(0) > 45 Then
                            MesesASO = 1
                            wwsNew(18) = ": Idade < 18 ou > 45 anos"
                        End If
                        If F10CliN = 689 Then MesesASO = 1
                        '
                        If RTrim(Texto_ExameAdmissional) = "" Then Texto_ExameAdmissional = xRow_CAD("dataadmissao")
                        '
                        Call Data_Qtd_AnoMes_Entre_2Datas(Texto_ExameAdmissional, HojeInvertido, "II", "S")
                        '
                        If Val(wwsNew(1)) >= MesesASO Then
                            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) + Space(2) + ">>> EXAME VENCIDO" + RTrim(wwsNew(18))
                        Else
                            If Frm400x.chk405.Checked = True Then   ' Se Vencidos nao incluir Trecho do relato
                                ' Only one line was added for this employee, so stepping back
                                ' ELmLinhas and the page line count by one removes it completely.
                                ELmLinhas = ELmLinhas - 1
                                Linha_Atual_Pagina = Linha_Atual_Pagina - 1
                                Contador_Tabela = Contador_Tabela - 1
                            End If
                        End If
                    End If
                    ' Linha de CC
                    uCC = xRow_CAD("centrocustow")
                    uLT = xRow_CAD("localtrabalhow")
                    uFilial = xRow_CAD("filialw")
                End If
            End If
        Next Contador
199:
        '
        Call Nova_Linha()
        mLinhas(ELmLinhas) = Linha_Tracos
        Call Nova_Linha()
        ' Contador_Tabela counts employees whose exam line stayed in the report.
        mLinhas(ELmLinhas) = "   Total de Exames neste Período.....:" + Str(Contador_Tabela)
        '
        Call EvitaDUP_Aviso_em_Processamento(2, "")
        '
        Call Imprimir_Frm400_Menu_Preferencias()

        ' Here the database is closed after the report is formatted, the reverse of the order used
        ' in the listing routine.
        Call ACCESS_DATABASE_ABRIR_FECHAR("FECHAR")
        Call BANCODADOS_FECHAR_2022("S", "S", "N")
        '
        Leitura_Unica_TABREG = 0
        '
        Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
        FrmPRINTx.Text = "Lannelor - Listagem das Estabilidades Registrados entre " + Frm400x.lbl404b.Text

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

End Module
