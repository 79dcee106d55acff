' Builds a printable listing of eSocial remittance rows from tabesocial, grouped by layout, each
' listed row ending with the status text that eSocial_Verifica_Pendencias_Testando leaves in
' eSocial_Recibo. Filters come from the Frm400x labels and check box. Rows are loaded into the
' shared xTabeSocial, and report lines go into the shared mLinhas at index ELmLinhas. The company
' receipt is checked first, and the layout sections run only when it passes. When p1 is 2233 one
' query of today's rows is loaded at the start and every section filters that table instead of
' reading its own.
Partial Module SR_Imprimir

    Sub Imprimir_eSocial_Posicao_Remessas()
        ' ELLocal and LocalPro work as a stack of routine names: entry pushes this routine's name,
        ' and each exit path (the three early Exit Sub branches and the normal end) decrements
        ' ELLocal again, so any new early return must do the same.
        ELLocal += 1
        LocalPro(ELLocal) = "SR_Imprimir = Imprimir_eSocial_Posicao_Remessas"

        ' Soma_Data_Paga and Soma_Data_Desc hold the start and end of the optional period as
        ' YYYYMMDD text; while both stay empty Val gives 0 and every section skips its date
        ' filter.
        Dim Soma_Data_Paga As String = ""
        Dim Soma_Data_Desc As String = ""
        Dim wid As Short
        Dim wReg_2230_2240 As Int32 = 0
        ' wOpcao is the per-row keep flag: each row starts at 1, any failing filter sets it to 0,
        ' and only rows still at 1 reach the status check, the lookups and the printed line.
        Dim wOpcao As Short = 0
        ' wReg counts the listed rows for the Quantidade totals and is reset at the start of the
        ' 1200, 1210, 1299 and 2200 sections.
        Dim wReg As Integer = 0
        ' wDetalhe is the extra column of the 22xx lines: the formatted CPF, or for 2230 absences
        ' the start or return date read from tabreg.
        Dim wDetalhe As String = ""
        Dim wLayout As String = ""
        ' wTodos_Layouts records whether the current section listed at least one row; in today
        ' mode a section that ends with it at 0 moves ELmLinhas back so the next section writes
        ' over its header.
        Dim wTodos_Layouts As Short = 0
        Dim wRecibo As String = ""
        Dim wI As Int32 = 0
        ' wCrit selects the row filter: 0 applies the date period, 1 keeps only rows whose
        ' resultado begins with "1.1.", and 2 (today mode) skips both of those; in the 22xx
        ' sections it drops rows with that prefix instead.
        Dim wCrit As Short = 0
        ' wP1 copies p1 at entry, and the sections test p1 in some places and wP1 in others for
        ' today mode, so both must carry 2233 for that mode to behave the same throughout.
        Dim wP1 As Integer = p1
        ' wLayout_Folha is set to 1 for the payroll-related layouts checked further down; it
        ' changes the report heading and, in the 22xx lines, replaces the registration date with
        ' the payroll month.
        Dim wLayout_Folha As Short = 0

        db_Flag = 1

        ' The environment the receipts are compared with (eSocial_Ambiente) and the XML folder.
        Call eSocial_Leitura_Tabreg_op1_101()
        nTABeSocial = 0

        ' wid is the first character of lbl419b as a number; it is only passed on to
        ' Linhas_Entre_Registros after each listed row in some sections.
        wid = Val(Mid(Frm400x.lbl419b.Text, 1, 1))

        ' wLayout stays empty, which makes every section run, unless chk405 is checked; then it is
        ' the four-character layout code at the start of lbl405b and only that section runs.
        wLayout = ""
        wwsNew(177) = ""
        If Frm400x.chk405.Checked = True Then wLayout = Mid(Frm400x.lbl405b.Text, 1, 4)

        Dim wFolhaNum As Integer = 0

        If Trim(Frm400x.lbl407b.Text) <> "" Then
            ' lbl407b carries the payroll: its first four characters are the year and the text
            ' from position 8 is turned by Mes_Numero into the month number read back from
            ' wwsNew(1). With year YYYY and month MM, wFolhaNum becomes the number YYYYMM and
            ' wwsNew(177) the text MM/YYYY used in the cancel message. With lbl407b blank,
            ' wFolhaNum stays 0, which the reads treat as no payroll filter.
            w1s = Mid(Frm400x.lbl407b.Text, 8, 11)
            Mes_Numero(Trim(w1s))
            wFolhaNum = Val(Mid(Frm400x.lbl407b.Text, 1, 4) & wwsNew(1))
            wwsNew(177) = wwsNew(1) & "/" & Mid(Frm400x.lbl407b.Text, 1, 4)
        End If

        Dim wFolhaMes As String = ""
        If Trim(Frm400x.lbl407b.Text) <> "" Then
            If Trim(Frm400x.lbl407b.Text) = "RP" Then

            Else
                wFolhaMes = Mid(Frm400x.lbl407b.Text, 1, 1)
            End If
        End If

        ' In today mode the layout filter is cleared, the period label shows today to today, and
        ' one query loads every row registered today whose resultado does not contain
        ' eSocial_Ambiente between dots. The later sections skip their own reads in this mode, so
        ' they all filter this one table. That is why each section loop also checks the row's
        ' layout column.
        If wP1 = 2233 Then
            Frm400x.lbl405b.Text = ""
            Frm400x.lbl404b.Text = HojeInvertido & " a " & HojeInvertido
            wLayout = ""
            SQLTEXTO = "SELECT * FROM tabesocial WHERE datacad = '" & HojeInvertido & "'" &
                       " AND resultado NOT LIKE '%." & eSocial_Ambiente & ".%'" &
                       " order by layout, codigo1, codigo2"
            ACCESS_DATASET(SQLTEXTO, "tabesocial", "FOLHAnnn")
            ' An empty result cancels the report before any header exists, popping the ELLocal
            ' entry before leaving.
            If xTabeSocial.Rows.Count = 0 Then
                MsgBox("Nenhuma Remessa Cadastrada HOJE", MsgBoxStyle.Information, "AVISO 14403: Relatório CANCELADO")
                ELLocal -= 1
                Exit Sub
            End If
        Else
            ' In normal mode this first read, with the chosen layout and payroll, only decides
            ' whether there is anything to report; the sections reload xTabeSocial with their own
            ' criteria afterwards.
            nTABeSocial = 0
            If p1 <> 2233 Then Call Leitura_TabeSocial("", wLayout, 0, "", "", wFolhaNum, "datacad, acesso")
            If xTabeSocial.Rows.Count = 0 Then
                If wLayout = "" Then
                    wLayout = "TODOS"
                End If
                If wFolhaNum = 0 Then
                    wwsNew(177) = "TODAS"
                End If
                MsgBox("Nenhuma Remessa Encontrada." & vbCrLf & vbCrLf & "Folha: " & wwsNew(177) & "   Layout: " & wLayout, MsgBoxStyle.Information, "AVISO 14403: Relatório CANCELADO")
                ELLocal -= 1
                Exit Sub
            End If
        End If

        ' The buffer index, page and header counters are reset before the first report line is
        ' written into mLinhas.
        ELmLinhas = 0
        w1 = 0
        Cabec0 = 0
        Pagina = 0
        Cabec1 = "eSocial - Listagem da Posição dos Registro das Remessas"
        ' The SEM RECIBO option, or a report type in lbl406b starting with R, restricts the
        ' listing to rows with the "1.1." result prefix; today mode then overrides wCrit with 2.
        If Opcao = "ESOCIAL_REGISTROS_SEM_RECIBOS" Then
            Cabec1 = "eSocial - Listagem da Posição dos Registro das Remessas SEM RECIBO"
            wCrit = 1
        Else
            If Mid(Frm400x.lbl406b.Text, 1, 1) = "R" Then
                wCrit = 1
            End If
        End If
        If p1 = 2233 Then wCrit = 2

        ' The first 20 characters of the payroll label are appended to the main heading.
        Cabec1 += " - " & Trim(Mid(Frm400x.lbl407b.Text, 1, 20))

        Cabec2 = "LAYOUT--DATA-    Protocolo  FOLHA"
        Cabec3 = ""

        ' For these layouts the heading shows wwsNew(100) and the current payroll from Frm200x
        ' instead of a period, and both column heading lines are left blank.
        If wLayout = "1200" Or wLayout = "1210" Or wLayout = "1295" Or wLayout = "1299" Or wLayout = "2230" Or wLayout = "2299" Then
            wLayout_Folha = 1
        End If

        If wLayout_Folha = 1 Then
            Cabec1 = "eSocial - Listagem da Posição dos Registro das Remessas Layout " & wwsNew(100) & " - " & Frm200x.LBLFolhaAtual.Text
            Cabec2 = ""
            Cabec3 = ""
        Else
            If Trim(Frm400x.lbl405b.Text) <> "" Then
                Cabec1 = Cabec1 & " Período: " & RTrim(Frm400x.lbl404b.Text)
                ' A period is parsed only when lbl405b has text. The positions read from
                ' CampoNumero treat it as DDMMYYYY and reorder it to YYYYMMDD, the form passed to
                ' EntreDatas with each row's datacad. The end date is taken from position 14 of
                ' the period label.
                Texto_NumeroTotal(Mid(Frm400x.lbl404b.Text, 1, 10))
                Soma_Data_Paga = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
                Texto_NumeroTotal(Mid(Frm400x.lbl404b.Text, 14, 10))
                Soma_Data_Desc = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
            End If
        End If

        Dim wFolhaMesAno As String = "PENDENCIA DE REMESSA"

        If wLayout = "" Then
            ' When every layout is listed, the progress bar is prepared for a fixed number of
            ' steps, and each section advances it once as it starts.
            Pbar1_Prepara(15)
        End If

        ' Mode 1 opens the processing notice with the heading; the sections update it with their
        ' own titles and mode 2 closes it once the report is built.
        EvitaDUP_Aviso_em_Processamento(1, Cabec1)

        '1000 - EMPRESA
        wRecibo = xRow_EMP.Item("esocial_recibo")

        eSocial_Verifica_Pendencias_Testando(wRecibo)

        If Mid(eSocial_Recibo, 5, 6) <> "RECIBO" Then
            mLinhas(ELmLinhas) += eSocial_Recibo
            Nova_Linha()
            Nova_Linha()
            mLinhas(ELmLinhas) = "Aviso:  A remessa da Empresa é a primeira.  Os outros layouts serão listadas apenas quando a empresa foi remetida."
        Else
            mLinhas(ELmLinhas) += eSocial_Recibo
            If RTrim(wLayout) <> "" Then
                ' With a single layout selected, the index steps back four lines, only when it is
                ' above four, before that section writes its own lines.
                If ELmLinhas > 4 Then ELmLinhas -= 4
            End If

            '----- 1005
            eTry = 8010
            ' Section 1005 lists branches. It reads rows newest first (acesso DESC) and then
            ' applies the result-prefix, date and layout filters. A flag1 of C switches the line
            ' to the service-taker wording.
            If RTrim(wLayout) = "" Or RTrim(wLayout) = "1005" Then
                If wLayout = "" Then Pbar1_Rotina()
                wTodos_Layouts = 0
                Nova_Linha()
                mLinhas(ELmLinhas) = Linha_Tracos_Duplos

                Nova_Linha()
                mLinhas(ELmLinhas) = "Layout 1005 = Cadastro de ESTABELECIMENTOS (Filiais)"
                Nova_Linha()
                mLinhas(ELmLinhas) = Linha_Tracos

                If p1 <> 2233 Then
                    nTABeSocial = 0
                    Call Leitura_TabeSocial("0", "1005", 0, "0", "", 0, "acesso DESC")
                End If
                If xTabeSocial.Rows.Count > 0 Then
                    For wI = 0 To xTabeSocial.Rows.Count - 1
                        xRow_eSocial = xTabeSocial.Rows(wI)

                        wOpcao = 1

                        ' With wCrit 1 a row stays only when its resultado begins with "1.1.".
                        If wCrit = 1 Then
                            If Mid(xRow_eSocial("resultado"), 1, 4) <> "1.1." Then
                                wOpcao = 0
                            End If
                        End If

                        ' The date filter runs only with wCrit 0 and a period set. Resultado is
                        ' primed with a value other than DENTRO, so a row stays only when
                        ' EntreDatas sets DENTRO for a datacad inside
                        ' Soma_Data_Paga..Soma_Data_Desc.
                        If wCrit = 0 And ((Val(Soma_Data_Paga) > 0 Or Val(Soma_Data_Desc) > 0)) Then
                            Resultado = "III"
                            EntreDatas(xRow_eSocial("datacad"), Soma_Data_Paga, Soma_Data_Desc)
                            If Resultado <> "DENTRO" Then
                                wOpcao = 0
                            End If
                        End If

                        ' The layout check is what separates the rows in today mode, where
                        ' xTabeSocial holds rows of every layout.
                        If xRow_eSocial("layout") <> "1005" Then
                            wOpcao = 0
                        End If

                        If wOpcao = 1 Then

                            ' The status check runs for each kept row; ww1(100) = 1 decides
                            ' whether the row is printed, and eSocial_Recibo becomes the line's
                            ' last column.
                            eSocial_Verifica_Pendencias_Testando(xRow_eSocial("resultado"))
                            If ww1(100) = 1 Then
                                BarraData(xRow_eSocial("datacad"), "I")
                                ' BarraData leaves the formatted date in wd, and the time is
                                ' appended from horacad, so a horacad of 1430 adds 14:30.
                                wd = wd & " " & Mid(xRow_eSocial("horacad"), 1, 2) & ":" & Mid(xRow_eSocial("horacad"), 3, 2)
                                If xRow_eSocial("flag1") <> "C" Then
                                    Nova_Linha()
                                    ' The branch code is padded to 14 columns so the status text
                                    ' starts at the same column on every branch line.
                                    mLinhas(ELmLinhas) = "Estabelecimento ...: em " & wd & "  Filial: " & RTrim(xRow_eSocial("codigo2")) & Space(14 - Len(RTrim(xRow_eSocial("codigo2")))) & LTrim(eSocial_Recibo)
                                Else
                                    Nova_Linha()
                                    mLinhas(ELmLinhas) = "Tomador de Serviço:  em " & wd & "  Tomador:" & RTrim(xRow_eSocial("codigo2")) & Space(14 - Len(RTrim(xRow_eSocial("codigo2")))) & LTrim(eSocial_Recibo)
                                End If
                                wTodos_Layouts = 1
                            End If
                        End If
                    Next
                End If

                ' In today mode with nothing listed, stepping back three lines lets the next
                ' section write over this section's double rule, title and rule.
                If wP1 = 2233 And wTodos_Layouts = 0 Then
                    ELmLinhas -= 3
                End If
            End If

            '----- 1010
            eTry = 8100
            ' Section 1010 lists pay items. mVerbas is filled by Preenche_Matriz_TabVERBA only
            ' when ELselVerbas is 0 and is then indexed by the row's codigo1.
            If RTrim(wLayout) = "" Or RTrim(wLayout) = "1010" Then
                wTodos_Layouts = 0
                If wLayout = "" Then Pbar1_Rotina()
                Nova_Linha()
                mLinhas(ELmLinhas) = Linha_Tracos_Duplos
                Nova_Linha()
                mLinhas(ELmLinhas) = "Layout 1010 = Cadastro de VERBAS "
                EvitaDUP_Aviso_em_Processamento(1, Cabec1 & " " & mLinhas(ELmLinhas))
                Nova_Linha()
                mLinhas(ELmLinhas) = Linha_Tracos

                If ELselVerbas = 0 Then Preenche_Matriz_TabVERBA()
                z = 0
                If p1 <> 2233 Then
                    nTABeSocial = 0
                    ' Outside today mode, rows of the chosen payroll are read sorted by codigo1,
                    ' codigo2 and newest acesso first.
                    Call Leitura_TabeSocial("0", "1010", 0, "0", "", wFolhaNum, "codigo1, codigo2, acesso DESC")
                End If
                If xTabeSocial.Rows.Count > 0 Then
                    For wI = 0 To xTabeSocial.Rows.Count - 1

                        xRow_eSocial = xTabeSocial.Rows(wI)

                        wOpcao = 1

                        If wCrit = 1 Then
                            If Mid(xRow_eSocial("resultado"), 1, 4) <> "1.1." Then
                                wOpcao = 0
                            End If
                        End If

                        If wCrit = 0 And ((Val(Soma_Data_Paga) > 0 Or Val(Soma_Data_Desc) > 0)) Then
                            Resultado = "III"
                            EntreDatas(xRow_eSocial("datacad"), Soma_Data_Paga, Soma_Data_Desc)
                            If Resultado <> "DENTRO" Then
                                wOpcao = 0
                            End If
                        End If

                        If xRow_eSocial("layout") <> "1010" Then
                            wOpcao = 0
                        End If

                        If wOpcao = 1 Then

                            eSocial_Verifica_Pendencias_Testando(xRow_eSocial("resultado"))
                            If ww1(100) = 1 Then

                                ' The item name is characters 5 to 24 of the mVerbas entry, padded
                                ' to 26 after codigo2 and " = ". Anything beyond 40 characters is
                                ' cut so the status column stays aligned.
                                EvitaDUP_Listagem_eSocial()
                                wwsNew(1) = xRow_eSocial("codigo2") + " = " + RTrim(Mid(mVerbas(xRow_eSocial("codigo1")), 5, 20)) + Space(26 - Len(RTrim(Mid(mVerbas(xRow_eSocial("codigo1")), 5, 20))))
                                If Len(wwsNew(1)) > 40 Then
                                    wwsNew(1) = Mid(wwsNew(1), 1, 40)
                                End If
                                ' CampoZero starts as six spaces and is replaced only when lote is
                                ' not null and above zero, so a null or zero lote prints as
                                ' blanks. ZeroAntes leaves its result in CampoZero; for example, a
                                ' lote of 42 gives 000042.
                                CampoZero = Space(6)
                                If xRow_eSocial.IsNull("lote") = True Then
                                Else
                                    If xRow_eSocial("lote") > 0 Then
                                        ZeroAntes(xRow_eSocial("lote"), 6)
                                    End If
                                End If

                                Nova_Linha()
                                ' w1s is not assigned in this section, so its column shows
                                ' whatever w1s last held, which is the payroll month text when
                                ' lbl407b was filled.
                                mLinhas(ELmLinhas) = "1010 = VERBAS         " & wd & Space(3) & w1s & Space(3) & CampoZero & Space(3) & RTrim(wwsNew(1)) & Space(40 - Len(RTrim(wwsNew(1)))) & LTrim(eSocial_Recibo)
                                wTodos_Layouts = 1
                            End If
                        End If
                    Next
                End If
                ' In today mode with nothing listed, this section steps back four lines, and only
                ' when the index is above four.
                If wP1 = 2233 And wTodos_Layouts = 0 Then
                    If ELmLinhas > 4 Then
                        ELmLinhas -= 4
                    End If
                End If
            End If

            '1020 = CENTRO CUSTOS
            eTry = 8200
            ' Section 1020 lists cost centres, looked up in the cost-centre table by the row's
            ' codigo2.
            If RTrim(wLayout) = "" Or RTrim(wLayout) = "1020" Then
                wTodos_Layouts = 0
                If wLayout = "" Then Pbar1_Rotina()
                Nova_Linha()
                mLinhas(ELmLinhas) = Linha_Tracos_Duplos
                Nova_Linha()
                mLinhas(ELmLinhas) = "Layout 1020 = Cadastro de CENTROS DE CUSTO"
                EvitaDUP_Aviso_em_Processamento(1, Cabec1 & " " & mLinhas(ELmLinhas))
                Nova_Linha()
                mLinhas(ELmLinhas) = Linha_Tracos

                If p1 <> 2233 Then
                    nTABeSocial = 0
                    Call Leitura_TabeSocial("0", "1020", 0, "0", "", wFolhaNum, "acesso DESC")
                End If
                If xTabeSocial.Rows.Count > 0 Then
                    For wI = 0 To xTabeSocial.Rows.Count - 1

                        xRow_eSocial = xTabeSocial.Rows(wI)

                        wOpcao = 1

                        If wCrit = 1 Then
                            If Mid(xRow_eSocial("resultado"), 1, 4) <> "1.1." Then
                                wOpcao = 0
                            End If
                        End If

                        If wCrit = 0 And ((Val(Soma_Data_Paga) > 0 Or Val(Soma_Data_Desc) > 0)) Then
                            Resultado = "III"
                            EntreDatas(xRow_eSocial("datacad"), Soma_Data_Paga, Soma_Data_Desc)
                            If Resultado <> "DENTRO" Then
                                wOpcao = 0
                            End If
                        End If

                        If xRow_eSocial("layout") <> "1020" Then
                            wOpcao = 0
                        End If

                        If wOpcao = 1 Then

                            eSocial_Verifica_Pendencias_Testando(xRow_eSocial("resultado"))
                            If ww1(100) = 1 Then
                                Leitura_TabCC("", xRow_eSocial("codigo2"), "codigo")
                                ' ???? stays in the text when no cost centre matches. Otherwise
                                ' the code and name are joined, cut to 44 characters and padded to
                                ' 48 so the status column lines up.
                                wwsNew(1) = "????"
                                If xTabCC.Rows.Count > 0 Then
                                    xRow_CC = xTabCC.Rows(0)
                                    wwsNew(1) = RTrim(xRow_CC("codigo")) + " - " + xRow_CC("nome")
                                End If

                                EvitaDUP_Listagem_eSocial()
                                If Len(wwsNew(1)) > 44 Then
                                    wwsNew(1) = Mid(wwsNew(1), 1, 44)
                                End If
                                CampoZero = Space(6)
                                If xRow_eSocial.IsNull("lote") = True Then
                                Else
                                    If xRow_eSocial("lote") > 0 Then
                                        ZeroAntes(xRow_eSocial("lote"), 6)
                                    End If
                                End If
                                Nova_Linha()
                                mLinhas(ELmLinhas) = "1020 = Centro Custo   " & wd & Space(3) & w1s & Space(3) & CampoZero & Space(3) & RTrim(wwsNew(1)) & Space(48 - Len(RTrim(wwsNew(1)))) & LTrim(eSocial_Recibo)
                                wTodos_Layouts = 1
                            End If
                        End If
                    Next
                End If
                If wP1 = 2233 And wTodos_Layouts = 0 Then
                    ELmLinhas -= 3
                End If
            End If

            eTry = 8300
            ' Sections 1030 and 1040 both look up codigo1 through Leitura_TabFuncao. They show the
            ' zero-padded acesso and the name, or ???? when nothing matches.
            If RTrim(wLayout) = "" Or RTrim(wLayout) = "1030" Then
                If wLayout = "" Then Pbar1_Rotina()
                Nova_Linha()
                mLinhas(ELmLinhas) = Linha_Tracos_Duplos
                Nova_Linha()
                mLinhas(ELmLinhas) = "Layout 1030 = Cadastro de CARGOS"
                EvitaDUP_Aviso_em_Processamento(1, Cabec1 & " " & mLinhas(ELmLinhas))
                Nova_Linha()
                mLinhas(ELmLinhas) = Linha_Tracos

                If p1 <> 2233 Then
                    nTABeSocial = 0
                    ' Outside today mode, 1030 rows are read with no payroll filter, in acesso
                    ' order.
                    Call Leitura_TabeSocial("0", "1030", 0, "0", "", 0, "acesso")
                End If
                wTodos_Layouts = 0
                If xTabeSocial.Rows.Count > 0 Then
                    For wI = 0 To xTabeSocial.Rows.Count - 1

                        xRow_eSocial = xTabeSocial.Rows(wI)

                        wOpcao = 1

                        If wCrit = 1 Then
                            If Mid(xRow_eSocial("resultado"), 1, 4) <> "1.1." Then
                                wOpcao = 0
                            End If
                        End If

                        If wCrit = 0 And ((Val(Soma_Data_Paga) > 0 Or Val(Soma_Data_Desc) > 0)) Then
                            Resultado = "III"
                            EntreDatas(xRow_eSocial("datacad"), Soma_Data_Paga, Soma_Data_Desc)
                            If Resultado <> "DENTRO" Then
                                wOpcao = 0
                            End If
                        End If

                        If xRow_eSocial("layout") <> "1030" Then
                            wOpcao = 0
                        End If

                        If wOpcao = 1 Then

                            eSocial_Verifica_Pendencias_Testando(xRow_eSocial("resultado"))
                            If ww1(100) = 1 Then

                                Leitura_TabFuncao(xRow_eSocial("codigo1"))
                                wwsNew(1) = "????"
                                If xtabFuncao.Rows.Count > 0 Then
                                    xRow_Funcao = xtabFuncao.Rows(0)
                                    ZeroAntes(xRow_Funcao("acesso"), 6)
                                    wwsNew(1) = CampoZero & "-" & Trim(xRow_Funcao("nome"))
                                End If

                                EvitaDUP_Listagem_eSocial()
                                ' Text longer than 40 characters is cut to 36. A 45-character
                                ' entry therefore prints 36 characters, while one of exactly 40 is
                                ' kept whole. Padding to 44 leaves room in both cases.
                                If Len(wwsNew(1)) > 40 Then
                                    wwsNew(1) = Mid(wwsNew(1), 1, 36)
                                End If
                                CampoZero = Space(6)
                                If xRow_eSocial.IsNull("lote") = True Then
                                Else
                                    If xRow_eSocial("lote") > 0 Then
                                        ZeroAntes(xRow_eSocial("lote"), 6)
                                    End If
                                End If

                                Nova_Linha()
                                mLinhas(ELmLinhas) = "1030 = CARGO          " & wd & Space(3) & w1s & Space(3) & CampoZero & Space(3) & RTrim(wwsNew(1)) & Space(44 - Len(RTrim(wwsNew(1)))) & LTrim(eSocial_Recibo)
                                wTodos_Layouts = 1
                            End If
                        End If
                    Next
                End If
                If wP1 = 2233 And wTodos_Layouts = 0 Then
                    ELmLinhas -= 3
                End If
            End If

            eTry = 8300
            If RTrim(wLayout) = "" Or RTrim(wLayout) = "1040" Then
                If wLayout = "" Then Pbar1_Rotina()
                Nova_Linha()
                mLinhas(ELmLinhas) = Linha_Tracos_Duplos
                Nova_Linha()
                mLinhas(ELmLinhas) = "Layout 1040 = Cadastro de FUNÇÕES"
                EvitaDUP_Aviso_em_Processamento(1, Cabec1 & " " & mLinhas(ELmLinhas))
                Nova_Linha()
                mLinhas(ELmLinhas) = Linha_Tracos

                ' Unlike the neighbouring sections, 1040 does not reset nTABeSocial before its
                ' read; the line is then built like the 1030 line.
                If p1 <> 2233 Then Call Leitura_TabeSocial("0", "1040", 0, "0", "", 0, "acesso")
                wTodos_Layouts = 0
                If xTabeSocial.Rows.Count > 0 Then
                    For wI = 0 To xTabeSocial.Rows.Count - 1

                        xRow_eSocial = xTabeSocial.Rows(wI)

                        wOpcao = 1

                        If wCrit = 1 Then
                            If Mid(xRow_eSocial("resultado"), 1, 4) <> "1.1." Then
                                wOpcao = 0
                            End If
                        End If

                        If wCrit = 0 And ((Val(Soma_Data_Paga) > 0 Or Val(Soma_Data_Desc) > 0)) Then
                            Resultado = "III"
                            EntreDatas(xRow_eSocial("datacad"), Soma_Data_Paga, Soma_Data_Desc)
                            If Resultado <> "DENTRO" Then
                                wOpcao = 0
                            End If
                        End If

                        If xRow_eSocial("layout") <> "1040" Then
                            wOpcao = 0
                        End If

                        If wOpcao = 1 Then
                            eSocial_Verifica_Pendencias_Testando(xRow_eSocial("resultado"))
                            If ww1(100) = 1 Then

                                Leitura_TabFuncao(xRow_eSocial("codigo1"))
                                wwsNew(1) = "????"
                                If xtabFuncao.Rows.Count > 0 Then
                                    xRow_Funcao = xtabFuncao.Rows(0)
                                    ZeroAntes(xRow_Funcao("acesso"), 6)
                                    wwsNew(1) = CampoZero + "-" + xRow_Funcao("nome")
                                End If

                                EvitaDUP_Listagem_eSocial()
                                If Len(wwsNew(1)) > 40 Then
                                    wwsNew(1) = Mid(wwsNew(1), 1, 36)
                                End If
                                CampoZero = Space(6)
                                If xRow_eSocial.IsNull("lote") = True Then
                                Else
                                    If xRow_eSocial("lote") > 0 Then
                                        ZeroAntes(xRow_eSocial("lote"), 6)
                                    End If
                                End If
                                wTodos_Layouts = 1
                                Nova_Linha()
                                mLinhas(ELmLinhas) = "1040 = FUNÇÃO         " & wd & Space(3) & w1s & Space(3) & CampoZero & Space(3) & RTrim(wwsNew(1)) & Space(44 - Len(RTrim(wwsNew(1)))) & LTrim(eSocial_Recibo)
                            End If
                        End If
                    Next
                End If
                If wP1 = 2233 And wTodos_Layouts = 0 Then
                    ELmLinhas -= 3
                End If
            End If

            eTry = 8400
            ' Section 1050 lists schedules. It looks up codigo1 in the schedule table first and,
            ' when that finds nothing, in TABTAB with the same code; ???? remains when neither
            ' matches.
            If RTrim(wLayout) = "" Or RTrim(wLayout) = "1050" Then
                If wLayout = "" Then Pbar1_Rotina()
                Nova_Linha()
                mLinhas(ELmLinhas) = Linha_Tracos_Duplos
                Nova_Linha()
                mLinhas(ELmLinhas) = "Layout 1050 = Cadastro de HORÁRIOS"
                EvitaDUP_Aviso_em_Processamento(1, Cabec1 & " " & mLinhas(ELmLinhas))
                Nova_Linha()
                mLinhas(ELmLinhas) = Linha_Tracos
                If ELselVerbas = 0 Then Preenche_Matriz_TabVERBA()
                z = 0
                wTodos_Layouts = 0
                If p1 <> 2233 Then Call Leitura_TabeSocial("0", "1050", 0, "0", "", 0, "codigo1, acesso")
                If xTabeSocial.Rows.Count > 0 Then
                    For wI = 0 To xTabeSocial.Rows.Count - 1

                        xRow_eSocial = xTabeSocial.Rows(wI)

                        wOpcao = 1

                        If wCrit = 1 Then
                            If Mid(xRow_eSocial("resultado"), 1, 4) <> "1.1." Then
                                wOpcao = 0
                            End If
                        End If

                        If wCrit = 0 And ((Val(Soma_Data_Paga) > 0 Or Val(Soma_Data_Desc) > 0)) Then
                            Resultado = "III"
                            EntreDatas(xRow_eSocial("datacad"), Soma_Data_Paga, Soma_Data_Desc)
                            If Resultado <> "DENTRO" Then
                                wOpcao = 0
                            End If
                        End If

                        If xRow_eSocial("layout") <> "1050" Then
                            wOpcao = 0
                        End If

                        If wOpcao = 1 Then

                            eSocial_Verifica_Pendencias_Testando(xRow_eSocial("resultado"))
                            wwsNew(1) = "????"

                            ' Acesso_TabHORA is the key Leitura_TabHora reads by, so it is set
                            ' before the status test and the lookup.
                            Acesso_TabHORA = xRow_eSocial("codigo1")

                            If ww1(100) = 1 Then
                                Leitura_TabHora()
                                If xTabHora.Rows.Count > 0 Then
                                    xRow_Hora = xTabHora.Rows(0)
                                    ZeroAntes(xRow_Hora("acesso"), 6)
                                    wwsNew(1) = CampoZero + " - " + xRow_Hora("nome")
                                Else
                                    ' The TABTAB fallback uses the same codigo1 through
                                    ' Acesso_TABTAB before Leitura_TABTAB is called.
                                    Acesso_TABTAB = xRow_eSocial("codigo1")
                                    Leitura_TABTAB("", "")
                                    If xTabTab.Rows.Count > 0 Then
                                        xRow_TABTAB = xTabTab.Rows(0)
                                        ZeroAntes(xRow_TABTAB("acesso"), 6)
                                        wwsNew(1) = CampoZero + " - " + xRow_TABTAB("nome")
                                    End If
                                End If

                                EvitaDUP_Listagem_eSocial()
                                ' CampoZero is reused here for the lote after holding the schedule
                                ' code, but the 1050 line prints only the name text and the
                                ' status, not the lote.
                                CampoZero = Space(6)
                                If xRow_eSocial.IsNull("lote") = True Then
                                Else
                                    If xRow_eSocial("lote") > 0 Then
                                        ZeroAntes(xRow_eSocial("lote"), 6)
                                    End If
                                End If
                                If Len(wwsNew(1)) > 40 Then
                                    wwsNew(1) = Mid(wwsNew(1), 1, 36)
                                End If

                                Nova_Linha()
                                mLinhas(ELmLinhas) = "1050 = HORÁRIO       " & wd & Space(3) & w1s & Space(5) & RTrim(wwsNew(1)) & Space(44 - Len(RTrim(wwsNew(1)))) & LTrim(eSocial_Recibo)
                                wTodos_Layouts = 1
                            End If
                        End If
                    Next
                End If
                If wP1 = 2233 And wTodos_Layouts = 0 Then
                    ELmLinhas -= 3
                End If
            End If

            eTry = 8700
            ' The 1200 and 1210 sections run only outside today mode, so today's rows of those two
            ' layouts never appear in that listing.
            If p1 <> 2233 Then

                ' Section 1200 keeps rows of the current payroll type FolhaUSU_Tipo and payroll
                ' number FolhaUSU. The register selection applies only to rows whose flag1 is not
                ' C.
                If RTrim(wLayout) = "" Or RTrim(wLayout) = "1200" Then
                    wReg = 0
                    If wLayout = "" Then Pbar1_Rotina()

                    eTry = 8702

                    Nova_Linha()
                    mLinhas(ELmLinhas) = Linha_Tracos_Duplos

                    eTry = 8703
                    Nova_Linha()
                    mLinhas(ELmLinhas) = "Layout 1200 = Movimento Folha  - Registros da Folha: " & Frm400x.lbl407b.Text
                    eTry = 8710
                    EvitaDUP_Aviso_em_Processamento(1, Cabec1 & " " & mLinhas(ELmLinhas))
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Linha_Tracos
                    z = 0
                    wTodos_Layouts = 0
                    eTry = 8720
                    If p1 <> 2233 Then Call Leitura_TabeSocial("", "1200", 0, "0", "", wFolhaNum, "codigo1, acesso DESC")
                    eTry = 3000
                    If xTabeSocial.Rows.Count > 0 Then
                        For wI = 0 To xTabeSocial.Rows.Count - 1
                            xRow_eSocial = xTabeSocial.Rows(wI)

                            wOpcao = 1

                            If xRow_eSocial("folhatipo") <> FolhaUSU_Tipo Then wOpcao = 0

                            If wOpcao = 1 And wCrit = 1 Then
                                If Mid(xRow_eSocial("resultado"), 1, 4) <> "1.1." Then
                                    wOpcao = 0
                                End If
                            End If

                            If xRow_eSocial("layout") <> "1200" Then
                                wOpcao = 0
                            End If

                            If wOpcao = 1 Then
                                If xRow_eSocial("folha") <> FolhaUSU Then
                                    wOpcao = 0
                                End If
                                If xRow_eSocial("flag1") <> "C" Then
                                    ' When ELselREG is above 0, a row survives only if codigo1
                                    ' equals one of mselREG(1) to mselREG(ELselREG); with no
                                    ' selection every row passes.
                                    If wOpcao = 1 And ELselREG > 0 Then
                                        wOpcao = 0
                                        For z2 = 1 To ELselREG
                                            If xRow_eSocial("codigo1") = mselREG(z2) Then
                                                wOpcao = 1
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If
                            End If

                            eTry = 3100
                            If wOpcao = 1 Then
                                ' Type 1 payrolls and all other types are kept apart: with
                                ' FolhaUSU_Tipo 1 only rows of type 1 stay, otherwise rows of type
                                ' 1 are dropped.
                                If FolhaUSU_Tipo = "1" And xRow_eSocial("folhatipo") <> "1" Then
                                    wOpcao = 0
                                End If

                                If FolhaUSU_Tipo <> "1" And xRow_eSocial("folhatipo") = "1" Then
                                    wOpcao = 0
                                End If
                            End If

                            If wOpcao = 1 Then
                                eSocial_Verifica_Pendencias_Testando(xRow_eSocial("resultado"))
                                wwsNew(1) = "????"
                                If ww1(100) = 1 Then
                                    wTodos_Layouts = 1
                                    wwsNew(11) = ""
                                    wwsNew(1) = ""
                                    eTry = 3120
                                    ' Rows with flag1 C are looked up in tabci by codigo1. Other
                                    ' rows are looked up by registration through
                                    ' Leitura_TABCAD_1REG, whose result the code reads from
                                    ' xTabCAD and xRow_CAD.
                                    If xRow_eSocial("flag1") = "C" Then
                                        eTry = 3130

                                        Leitura_tabci(xRow_eSocial("codigo1"))
                                        If xtabci.Rows.Count > 0 Then
                                            eTry = 3150

                                            xRow_CI = xtabci.Rows(0)
                                            ZeroAntes(xRow_CI("acesso"), 6)

                                            eTry = 3180

                                            wwsNew(11) = CampoZero & " - CI = " & RTrim(Mid(xRow_CI("nome"), 1, 34))
                                            wwsNew(1) = "CPF:" + xRow_CI("cpf")
                                        End If
                                    Else
                                        Acesso_TabCAD = xRow_eSocial("codigo1")
                                        Leitura_TABCAD_1REG(Acesso_TabCAD)
                                        If xTabCAD.Rows.Count > 0 Then
                                            ' EvitaDUP_Linha_Matricula_Situacao_Nome builds the
                                            ' registration, situation and name in wwsNew(1). The
                                            ' trimmed text minus its last four characters becomes
                                            ' the name column, and wwsNew(1) is then reused for
                                            ' the CPF.
                                            EvitaDUP_Linha_Matricula_Situacao_Nome("S", "N")
                                            wwsNew(11) = Trim(wwsNew(1))
                                            wwsNew(11) = Mid(wwsNew(11), 1, Len(wwsNew(11)) - 4)
                                            wwsNew(1) = "CPF:" + xRow_CAD("cpf")
                                        Else
                                            ' A registration not found prints as question marks in
                                            ' the name column with an empty CPF column.
                                            wwsNew(11) = "?????????????"
                                        End If
                                    End If

                                    eTry = 3200
                                    ' A null lote prints as 000000. An id beginning with ID puts
                                    ' an ID marker before the lote; otherwise three spaces keep
                                    ' the same width.
                                    If xRow_eSocial.IsNull("lote") = True Then
                                        wwsNew(2) = " Lote:000000"
                                    Else
                                        ZeroAntes(xRow_eSocial("lote"), 6)
                                        wwsNew(2) = " Lote:" & CampoZero
                                    End If

                                    If Mid(xRow_eSocial("id"), 1, 2) = "ID" Then
                                        wwsNew(2) = " ID" & wwsNew(2)
                                    Else
                                        wwsNew(2) = "   " & wwsNew(2)
                                    End If

                                    eTry = 3300
                                    wReg += 1
                                    Nova_Linha()
                                    ' The name column is cut or padded to 50 characters, followed
                                    ' by CPF, lote and the status text.
                                    mLinhas(ELmLinhas) = "1200=Movimento:  " & RTrim(wwsNew(11)) & Space(50 - Len(RTrim(Mid(wwsNew(11), 1, 50)))) & Mid(wwsNew(1), 1, 50) & wwsNew(2) & " = " & LTrim(eSocial_Recibo)
                                    Linhas_Entre_Registros(wid)
                                End If
                            End If
                            eTry = 3900
                        Next

                        eTry = 3910
                        ' The count line is written only when the read returned rows; in that case
                        ' it is printed even when every row was filtered out, showing 0.
                        Nova_Linha()
                        Nova_Linha()
                        mLinhas(ELmLinhas) = "Quantidade s1200 = " & Str(wReg)
                        Linhas_Entre_Registros(wid)
                        eTry = 3914
                    End If
                    If wP1 = 2233 And wTodos_Layouts = 0 Then
                        If ELmLinhas > 4 Then
                            ELmLinhas -= 4
                        End If
                    End If
                End If

                ' Section 1210 re-prepares the progress bar for its own row count and advances it
                ' once per row. The register selection here applies to every row, including flag1
                ' C.
                If RTrim(wLayout) = "" Or RTrim(wLayout) = "1210" Then
                    wReg = 0
                    eTry = 8800
                    If wLayout = "" Then Pbar1_Rotina()

                    Nova_Linha()
                    mLinhas(ELmLinhas) = Linha_Tracos_Duplos

                    Nova_Linha()
                    mLinhas(ELmLinhas) = "Layout 1210 = Remuneração - Registros da Folha: " & Frm400x.lbl407b.Text
                    EvitaDUP_Aviso_em_Processamento(1, Cabec1 & " " & mLinhas(ELmLinhas))
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Linha_Tracos
                    z = 0
                    eTry = 8810
                    wTodos_Layouts = 0
                    If p1 <> 2233 Then Call Leitura_TabeSocial("", "1210", 0, "0", "", wFolhaNum, "codigo1, acesso DESC")
                    If xTabeSocial.Rows.Count > 0 Then
                        Pbar1_Prepara(xTabeSocial.Rows.Count - 1)
                        For wI = 0 To xTabeSocial.Rows.Count - 1
                            Pbar1_Rotina()
                            xRow_eSocial = xTabeSocial.Rows(wI)

                            wOpcao = 1

                            If wCrit = 1 Then
                                If Mid(xRow_eSocial("resultado"), 1, 4) <> "1.1." Then
                                    wOpcao = 0
                                End If
                            End If

                            If wOpcao = 1 And ELselREG > 0 Then
                                wOpcao = 0
                                For z2 = 1 To ELselREG
                                    If xRow_eSocial("codigo1") = mselREG(z2) Then
                                        wOpcao = 1
                                        Exit For
                                    End If
                                Next
                            End If

                            If wOpcao = 1 Then
                                If FolhaUSU_Tipo = "1" And xRow_eSocial("folhatipo") <> "1" Then
                                    wOpcao = 0
                                End If

                                If FolhaUSU_Tipo <> "1" And xRow_eSocial("folhatipo") = "1" Then
                                    wOpcao = 0
                                End If
                            End If

                            If xRow_eSocial("layout") <> "1210" Then
                                wOpcao = 0
                            End If

                            If wOpcao = 1 Then

                                eSocial_Verifica_Pendencias_Testando(xRow_eSocial("resultado"))
                                wTodos_Layouts = 1
                                wwsNew(1) = "????"
                                If ww1(100) = 1 Then
                                    wwsNew(11) = ""
                                    wwsNew(1) = ""
                                    If xRow_eSocial("flag1") = "C" Then
                                        Leitura_tabci(xRow_eSocial("codigo1"))
                                        If xtabci.Rows.Count > 0 Then
                                            xRow_CI = xtabci.Rows(0)
                                            ZeroAntes(xRow_CI("acesso"), 6)
                                            wwsNew(11) = CampoZero & " - CI = " & RTrim(xRow_CI("nome"))
                                            wwsNew(1) = "CPF:" + xRow_CI("cpf")
                                        End If
                                    Else
                                        Acesso_TabCAD = xRow_eSocial("codigo1")
                                        Leitura_TABCAD_1REG(Acesso_TabCAD)
                                        If xTabCAD.Rows.Count > 0 Then
                                            ' The situation column shows D only when the person is
                                            ' dismissed (situacao D) on or before the payroll end
                                            ' date FolhaUSU_DataF; otherwise it is a space.
                                            ZeroAntes(xRow_CAD("registro"), 6)
                                            wwsNew(1) = " "
                                            If xRow_CAD("situacao") = "D" Then
                                                If xRow_CAD("datademissao") <= FolhaUSU_DataF Then
                                                    wwsNew(1) = "D"
                                                End If
                                            End If
                                            wwsNew(11) = CampoZero & "-" & wwsNew(1) & "-" & RTrim(xRow_CAD("nome"))
                                            wwsNew(1) = "CPF:" + xRow_CAD("cpf")
                                        End If

                                        If xRow_eSocial.IsNull("lote") = True Then
                                            wwsNew(2) = " Lote:000000"
                                        Else
                                            ZeroAntes(xRow_eSocial("lote"), 6)
                                            wwsNew(2) = " Lote:" & CampoZero
                                        End If
                                    End If

                                    ' Cutting the name to 49 characters keeps the padding to 50 at
                                    ' one space or more, so the CPF column starts at the same
                                    ' place on every line.
                                    If Len(RTrim(wwsNew(11))) > 49 Then
                                        wwsNew(11) = Mid(wwsNew(11), 1, 49)
                                    End If

                                    wReg += 1
                                    Nova_Linha()
                                    mLinhas(ELmLinhas) = "1210=Remuneração:" & RTrim(wwsNew(11)) & Space(50 - Len(RTrim(wwsNew(11)))) & wwsNew(1) & wwsNew(2) & " = " & LTrim(eSocial_Recibo)
                                End If
                            End If
                        Next

                        Nova_Linha()
                        Nova_Linha()
                        mLinhas(ELmLinhas) = "Quantidade s1210 = " & Str(wReg)
                    End If
                    If wP1 = 2233 And wTodos_Layouts = 0 Then
                        If ELmLinhas > 4 Then
                            ELmLinhas -= 4
                        End If
                    End If
                End If
            End If

            ' Section 1299 runs in both modes, with the label Fechamento kept in wwsNew(99) for
            ' the title and each line.
            If RTrim(wLayout) = "" Or RTrim(wLayout) = "1299" Then

                wwsNew(99) = "Fechamento"
                wReg = 0
                eTry = 8800
                wTodos_Layouts = 0
                If wLayout = "" Then Pbar1_Rotina()
                Nova_Linha()
                mLinhas(ELmLinhas) = Linha_Tracos_Duplos
                Nova_Linha()
                mLinhas(ELmLinhas) = "Layout " & wLayout & " = " & wwsNew(99) & Frm400x.lbl407b.Text
                EvitaDUP_Aviso_em_Processamento(1, Cabec1 & " " & mLinhas(ELmLinhas))
                Nova_Linha()
                mLinhas(ELmLinhas) = Linha_Tracos
                z = 0
                eTry = 8810

                ' This query replaces xTabeSocial with today's 1299 rows only. In this mode
                ' today's rows of every layout are put back after this section for the
                ' sections that follow.
                Dim wTab_Hoje As System.Data.DataTable = xTabeSocial
                ' In today mode this section queries today's 1299 rows directly, ordered by date
                ' and time, instead of filtering the table of all layouts.
                If p1 = 2233 Then
                    w1s = "1299"
                    SQLTEXTO = "SELECT * FROM tabesocial WHERE datacad = '" & HojeInvertido & "'" &
                               " AND layout = '" & w1s & "'" &
                               " order by datacad, horacad"
                    ACCESS_DATASET(SQLTEXTO, "tabesocial", "FOLHAnnn")

                Else
                    Call Leitura_TabeSocial("", "1299", 0, "0", "", wFolhaNum, "acesso")
                End If

                If xTabeSocial.Rows.Count > 0 Then
                    ' The progress bar is re-prepared for this section's row count and advanced
                    ' once per row.
                    Pbar1_Prepara(xTabeSocial.Rows.Count - 1)
                    For wI = 0 To xTabeSocial.Rows.Count - 1
                        Pbar1_Rotina()
                        xRow_eSocial = xTabeSocial.Rows(wI)
                        wOpcao = 1

                        ' When a payroll is selected, rows pass only if FolhaUSU equals the YYYYMM
                        ' number rebuilt from lbl407b. This test does not read the row, so it
                        ' keeps or drops all rows of the section together.
                        If Trim(Frm400x.lbl407b.Text) = "" Then
                        Else
                            Mes_Numero(Trim(Mid(Frm400x.lbl407b.Text, 8, 12)))
                            w1s = Trim(Mid(Frm400x.lbl407b.Text, 1, 4)) & wwsNew(1)
                            If FolhaUSU <> Val(w1s) Then
                                wOpcao = 0
                            End If
                        End If

                        If wOpcao = 1 Then
                            If wCrit = 1 Then
                                If Mid(xRow_eSocial("resultado"), 1, 4) <> "1.1." Then
                                    wOpcao = 0
                                End If
                            End If
                        End If

                        If wOpcao = 1 Then

                            wTodos_Layouts = 1

                            eSocial_Verifica_Pendencias_Testando(xRow_eSocial("resultado"))

                            wwsNew(1) = "????"

                            If ww1(100) = 1 Then

                                wwsNew(11) = ""
                                wwsNew(1) = ""

                                wReg += 1
                                BarraData(xRow_eSocial("datacad"), "I")
                                ' The row's folha, zero-padded to six digits, reads YYYYMM and is
                                ' shown as MM/YYYY.
                                ZeroAntes(xRow_eSocial("folha"), 6)
                                wwsNew(11) = "   Mes/Ano = " & Mid(CampoZero, 5, 2) & "/" & Mid(CampoZero, 1, 4)
                                Nova_Linha()
                                mLinhas(ELmLinhas) = wd & " - " & wLayout & "=" & wwsNew(99) & RTrim(wwsNew(11)) & Space(50 - Len(RTrim(wwsNew(11)))) & wwsNew(1) & wwsNew(2) & " = " & LTrim(eSocial_Recibo)

                            End If
                        End If
                    Next

                    Nova_Linha()
                    Nova_Linha()
                    mLinhas(ELmLinhas) = "Quantidade do Layout " & wLayout & " = " & Str(wReg)
                End If

                If p1 = 2233 Then xTabeSocial = wTab_Hoje

                If wP1 = 2233 And wTodos_Layouts = 0 Then
                    If ELmLinhas > 4 Then
                        ELmLinhas -= 4
                    End If
                End If
            End If

            ' Section 2190 uses the date period when wCrit is 0 and a period is set. Otherwise it
            ' keeps only rows whose folha equals the current payroll FolhaUSU.
            If RTrim(wLayout) = "" Or RTrim(wLayout) = "2190" Then
                If wLayout = "" Then Pbar1_Rotina()
                Nova_Linha()
                mLinhas(ELmLinhas) = Linha_Tracos_Duplos
                Nova_Linha()
                mLinhas(ELmLinhas) = "Layout 2190 = Cadastro PRELIMINAR de FUNCIONÁRIOS"
                EvitaDUP_Aviso_em_Processamento(1, Cabec1 & " " & mLinhas(ELmLinhas))
                Nova_Linha()

                mLinhas(ELmLinhas) = Linha_Tracos
                z = 0

                wTodos_Layouts = 0
                If p1 <> 2233 Then Call Leitura_TabeSocial("", "2190", 0, "0", "", 0, "acesso DESC")
                If xTabeSocial.Rows.Count > 0 Then
                    Pbar1_Prepara(xTabeSocial.Rows.Count - 1)
                    For wI = 0 To xTabeSocial.Rows.Count - 1
                        Pbar1_Rotina()
                        xRow_eSocial = xTabeSocial.Rows(wI)

                        wOpcao = 1

                        If wCrit = 1 Then
                            If Mid(xRow_eSocial("resultado"), 1, 4) <> "1.1." Then
                                wOpcao = 0
                            End If
                        End If

                        If wCrit = 0 And ((Val(Soma_Data_Paga) > 0 Or Val(Soma_Data_Desc) > 0)) Then
                            Resultado = "III"
                            EntreDatas(xRow_eSocial("datacad"), Soma_Data_Paga, Soma_Data_Desc)
                            If Resultado <> "DENTRO" Then
                                wOpcao = 0
                            End If
                        Else
                            If xRow_eSocial("folha") <> FolhaUSU Then
                                wOpcao = 0
                            End If
                        End If

                        If wOpcao = 1 And ELselREG > 0 Then
                            wOpcao = 0
                            For z2 = 1 To ELselREG
                                If xRow_eSocial("codigo1") = mselREG(z2) Then
                                    wOpcao = 1
                                    Exit For
                                End If
                            Next
                        End If

                        If xRow_eSocial("layout") <> "2190" Then
                            wOpcao = 0
                        End If

                        If wOpcao = 1 Then
                            wTodos_Layouts = 1
                            eSocial_Verifica_Pendencias_Testando(xRow_eSocial("resultado"))
                            wwsNew(1) = "????"
                            If ww1(100) = 1 Then

                                Acesso_TabCAD = xRow_eSocial("codigo1")
                                Leitura_TABCAD_1REG(Acesso_TabCAD)

                                If xTabCAD.Rows.Count > 0 Then
                                    ZeroAntes(xRow_CAD("registro"), 6)
                                    wwsNew(11) = CampoZero & "-" & RTrim(xRow_CAD("nome"))
                                    wwsNew(1) = xRow_CAD("cpf")
                                Else
                                    wwsNew(11) = "?????????????"
                                End If

                                If xRow_eSocial.IsNull("lote") = True Then
                                    wwsNew(2) = " Lote:000000"
                                Else
                                    ZeroAntes(xRow_eSocial("lote"), 6)
                                    wwsNew(2) = " Lote:" & CampoZero
                                End If

                                BarraData(xRow_eSocial("datacad"), "I")

                                ' The time from horacad is appended as HH:MM, so 0905 adds 09:05.
                                wd = wd & " " & Mid(xRow_eSocial("horacad"), 1, 2) & ":" & Mid(xRow_eSocial("horacad"), 3, 2)

                                Nova_Linha()
                                mLinhas(ELmLinhas) = "2190=Preliminar: em " & wd & RTrim(wwsNew(11)) & Space(50 - Len(RTrim(wwsNew(11)))) & wwsNew(1) & wwsNew(2) & " = " & LTrim(eSocial_Recibo)

                                Linhas_Entre_Registros(wid)
                            End If
                        End If
                    Next
                End If
                If wP1 = 2233 And wTodos_Layouts = 0 Then
                    If ELmLinhas > 4 Then
                        ELmLinhas -= 4
                    End If
                End If
            End If

            ' Section 2200 applies the optional date filter first. It then asks
            ' Folha_Pertence_Folha whether the row's folha belongs to the payroll in the label
            ' before the register selection.
            If RTrim(wLayout) = "" Or RTrim(wLayout) = "2200" Then
                wReg = 0
                If wLayout = "" Then Pbar1_Rotina()
                Nova_Linha()
                mLinhas(ELmLinhas) = Linha_Tracos_Duplos
                Nova_Linha()
                mLinhas(ELmLinhas) = "Layout 2200 = Cadastro de FUNCIONÁRIOS"
                EvitaDUP_Aviso_em_Processamento(1, Cabec1 & " " & mLinhas(ELmLinhas))
                Nova_Linha()

                mLinhas(ELmLinhas) = Linha_Tracos
                z = 0

                wTodos_Layouts = 0

                If p1 <> 2233 Then Call Leitura_TabeSocial("", "2200", 0, "0", "", wFolhaNum, "codigo1")
                If xTabeSocial.Rows.Count > 0 Then
                    Pbar1_Prepara(xTabeSocial.Rows.Count - 1)
                    For wI = 0 To xTabeSocial.Rows.Count - 1
                        Pbar1_Rotina()
                        xRow_eSocial = xTabeSocial.Rows(wI)

                        wOpcao = 1

                        If wCrit = 1 Then
                            If Mid(xRow_eSocial("resultado"), 1, 4) <> "1.1." Then
                                wOpcao = 0
                            End If
                        End If

                        If wCrit = 0 And ((Val(Soma_Data_Paga) > 0 Or Val(Soma_Data_Desc) > 0)) Then
                            Resultado = "III"
                            EntreDatas(xRow_eSocial("datacad"), Soma_Data_Paga, Soma_Data_Desc)
                            If Resultado <> "DENTRO" Then
                                wOpcao = 0
                            End If
                        Else

                        End If

                        If wOpcao = 1 Then
                            ' Str puts a leading space before a positive number, so the folha is
                            ' trimmed before it is passed as text.
                            If Folha_Pertence_Folha(Trim(Str(xRow_eSocial("folha"))), "A", Mid(Frm400x.lbl407b.Text, 1, 20)) = False Then wOpcao = 0
                        End If

                        If wOpcao = 1 And ELselREG > 0 Then
                            wOpcao = 0
                            For z2 = 1 To ELselREG
                                If xRow_eSocial("codigo1") = mselREG(z2) Then
                                    wOpcao = 1
                                    Exit For
                                End If
                            Next
                        End If

                        If xRow_eSocial("layout") <> "2200" Then
                            wOpcao = 0
                        End If

                        If wOpcao = 1 Then
                            wTodos_Layouts = 1
                            eSocial_Verifica_Pendencias_Testando(xRow_eSocial("resultado"))
                            wwsNew(1) = "????"
                            If ww1(100) = 1 Then

                                Acesso_TabCAD = xRow_eSocial("codigo1")
                                Leitura_TABCAD_1REG(Acesso_TabCAD)

                                If xTabCAD.Rows.Count > 0 Then
                                    ZeroAntes(xRow_CAD("registro"), 6)
                                    wwsNew(1) = " "
                                    wd = ""
                                    wwsNew(2) = xRow_CAD("nome")
                                    ' For a dismissed person the situation shows D and the name is
                                    ' prefixed with the dismissal date. The combined text is cut
                                    ' to 29 characters and padded to 30.
                                    If xRow_CAD("situacao") = "D" Then
                                        wwsNew(1) = "D"
                                        BarraData(xRow_CAD("datademissao"), "I")
                                        wwsNew(2) = wd + " " + xRow_CAD("nome")
                                    End If
                                    wwsNew(2) = Mid(wwsNew(2), 1, 29)
                                    wwsNew(11) = CampoZero & "-" & wwsNew(1) & "-" & RTrim(wwsNew(2)) & Space(30 - Len(RTrim(wwsNew(2))))
                                    wwsNew(1) = xRow_CAD("cpf")
                                Else
                                    wwsNew(11) = "?????????????"
                                End If
                                If xRow_eSocial.IsNull("lote") = True Then
                                    wwsNew(2) = " Lote:000000"
                                Else
                                    ZeroAntes(xRow_eSocial("lote"), 6)
                                    wwsNew(2) = " Lote:" & CampoZero
                                End If
                                wReg += 1
                                ZeroAntes(xRow_eSocial("folha"), 6)
                                ' wd, used above for the dismissal date, now receives the row's
                                ' payroll as MM/YYYY, taken from the six-digit YYYYMM in
                                ' CampoZero.
                                wd = Mid(CampoZero, 5, 2) & "/" & Mid(CampoZero, 1, 4)
                                Nova_Linha()
                                mLinhas(ELmLinhas) = "2200 na Folha " & wd & " = " & RTrim(wwsNew(11)) & Space(44 - Len(RTrim(wwsNew(11)))) & wwsNew(1) & wwsNew(2) & " = " & LTrim(eSocial_Recibo)

                                Linhas_Entre_Registros(wid)
                            End If
                        End If
                    Next
                    Nova_Linha()
                    Nova_Linha()
                    mLinhas(ELmLinhas) = "Quantidade s2200 = " & Str(wReg)

                End If

                If wP1 = 2233 And wTodos_Layouts = 0 Then
                    If ELmLinhas > 4 Then
                        ELmLinhas -= 4
                    End If
                End If
            End If

            ' Layouts 2205 to 2399 share one loop: wSel numbers them 1 to 13 and wSel1..wSel2
            ' narrows the loop to the requested one. With every layout selected, wSel runs from 0
            ' to 13, and 0 matches no layout, so that pass prints nothing.
            If wLayout = "" Or wLayout = "2205" Or wLayout = "2206" Or wLayout = "2210" Or wLayout = "2220" Or wLayout = "2230" Or wLayout = "2240" Or wLayout = "2250" Or wLayout = "2298" Or wLayout = "2299" Or wLayout = "2300" Or wLayout = "2306" Or wLayout = "2399" Then

                Dim wSel As Short = 0
                Dim wSel1 As Short = 0
                Dim wSel2 As Short = 13

                ' For example, wLayout 2250 sets both bounds to 5, so the loop makes a single pass
                ' with wSel 5.
                If wLayout = "2205" Then
                    wSel1 = 1
                    wSel2 = 1
                End If
                If wLayout = "2206" Then
                    wSel1 = 2
                    wSel2 = 2
                End If
                ' 2230 maps to two passes: wSel 3 lists the rows whose flag1 is not F and wSel 4
                ' those whose flag1 is F, each under its own title.
                If wLayout = "2230" Then
                    wSel1 = 3
                    wSel2 = 4
                End If
                If wLayout = "2250" Then
                    wSel1 = 5
                    wSel2 = 5
                End If
                If wLayout = "2299" Then
                    wSel1 = 6
                    wSel2 = 6
                End If
                If wLayout = "2300" Then
                    wSel1 = 7
                    wSel2 = 7
                End If
                If wLayout = "2306" Then
                    wSel1 = 8
                    wSel2 = 8
                End If
                If wLayout = "2399" Then
                    wSel1 = 9
                    wSel2 = 9
                End If
                If wLayout = "2210" Then
                    wSel1 = 10
                    wSel2 = 10
                End If

                If wLayout = "2220" Then
                    wSel1 = 11
                    wSel2 = 11
                End If

                If wLayout = "2240" Then
                    wSel1 = 12
                    wSel2 = 12
                End If
                If wLayout = "2298" Then
                    wSel1 = 13
                    wSel2 = 13
                End If

                For wSel = wSel1 To wSel2

                    ' wOpcao first decides whether this pass runs at all. wwsNew(200) receives the
                    ' layout code used for the read and for matching each row's layout.
                    wOpcao = 0
                    If wSel = 1 And (RTrim(wLayout) = "" Or RTrim(wLayout) = "2205") Then
                        wOpcao = 1
                        wwsNew(200) = "2205"
                    End If
                    If wSel = 2 And (RTrim(wLayout) = "" Or RTrim(wLayout) = "2206") Then
                        wOpcao = 1
                        wwsNew(200) = "2206"
                    End If
                    If wSel = 3 And (RTrim(wLayout) = "" Or RTrim(wLayout) = "2230") Then
                        wOpcao = 1
                        wwsNew(200) = "2230"
                    End If
                    If wSel = 4 And (RTrim(wLayout) = "" Or RTrim(wLayout) = "2230") Then
                        wOpcao = 1
                        wwsNew(200) = "2230"
                    End If
                    If wSel = 5 And (RTrim(wLayout) = "" Or RTrim(wLayout) = "2250") Then
                        wOpcao = 1
                        wwsNew(200) = "2250"
                    End If
                    If wSel = 6 And (RTrim(wLayout) = "" Or RTrim(wLayout) = "2299") Then
                        wOpcao = 1
                        wwsNew(200) = "2299"
                    End If
                    If wSel = 7 And (RTrim(wLayout) = "" Or RTrim(wLayout) = "2300") Then
                        wOpcao = 1
                        wwsNew(200) = "2300"
                    End If
                    If wSel = 8 And (RTrim(wLayout) = "" Or RTrim(wLayout) = "2306") Then
                        wOpcao = 1
                        wwsNew(200) = "2306"
                    End If
                    If wSel = 9 And (RTrim(wLayout) = "" Or RTrim(wLayout) = "2399") Then
                        wOpcao = 1
                        wwsNew(200) = "2399"
                    End If
                    If wSel = 10 And (RTrim(wLayout) = "" Or RTrim(wLayout) = "2210") Then
                        wOpcao = 1
                        wwsNew(200) = "2210"
                    End If
                    If wSel = 11 And (RTrim(wLayout) = "" Or RTrim(wLayout) = "2220") Then
                        wOpcao = 1
                        wwsNew(200) = "2220"
                    End If
                    If wSel = 12 And (RTrim(wLayout) = "" Or RTrim(wLayout) = "2240") Then
                        wOpcao = 1
                        wwsNew(200) = "2240"
                    End If
                    If wSel = 13 And (RTrim(wLayout) = "" Or RTrim(wLayout) = "2298") Then
                        wOpcao = 1
                        wwsNew(200) = "2298"
                    End If

                    If wOpcao = 1 Then
                        If wLayout = "" Then Pbar1_Rotina()
                        Nova_Linha()
                        mLinhas(ELmLinhas) = Linha_Tracos_Duplos
                        Nova_Linha()
                        If wSel = 1 And wLayout = "" Or wLayout = "2205" Then mLinhas(ELmLinhas) = "Layout 2205 = Alteração nos Dados Cadastrais do Funcionário"
                        If wSel = 2 And wLayout = "" Or wLayout = "2206" Then mLinhas(ELmLinhas) = "Layout 2206 = Alteração Contrato de Trabalho do Funcionário"
                        If wSel = 3 And (wLayout = "" Or wLayout = "2230") Then mLinhas(ELmLinhas) = "Layout 2230 = Afastamentos/Férias"
                        If wSel = 4 And (wLayout = "" Or wLayout = "2230") Then mLinhas(ELmLinhas) = "Layout 2230 = Férias/Afastamentos"
                        If wSel = 5 And wLayout = "" Or wLayout = "2250" Then mLinhas(ELmLinhas) = "Layout 2250 = Aviso Prévio"
                        If wSel = 6 And wLayout = "" Or wLayout = "2299" Then mLinhas(ELmLinhas) = "Layout 2299 = Desligamento"
                        If wSel = 7 And wLayout = "" Or wLayout = "2300" Then mLinhas(ELmLinhas) = "Layout 2300 = Trabalhador sem Vínculo Empregaticio"
                        If wSel = 8 And wLayout = "" Or wLayout = "2306" Then mLinhas(ELmLinhas) = "Layout 2306 = Trabalhador sem Vínculo Empregaticio - Alteração"
                        If wSel = 9 And wLayout = "" Or wLayout = "2399" Then mLinhas(ELmLinhas) = "Layout 2399 = Desligamento Estagiário ou Contribuinte Individual"
                        If wSel = 10 And wLayout = "" Or wLayout = "2210" Then mLinhas(ELmLinhas) = "Layout 2210 = CAT - Comunicação de Acidente de Trabalho"
                        If wSel = 11 And wLayout = "" Or wLayout = "2220" Then mLinhas(ELmLinhas) = "Layout 2220 = Monitoramento da Saude"
                        If wSel = 12 And wLayout = "" Or wLayout = "2240" Then mLinhas(ELmLinhas) = "Layout 2240 = Agente Nocivo"
                        If wSel = 13 And wLayout = "" Or wLayout = "2298" Then mLinhas(ELmLinhas) = "Layout 2298 = Reintegração"

                        EvitaDUP_Aviso_em_Processamento(1, Cabec1 & " " & mLinhas(ELmLinhas))
                        Nova_Linha()

                        mLinhas(ELmLinhas) = Linha_Tracos
                        z = 0

                        wTodos_Layouts = 0

                        ' Outside today mode each pass reloads xTabeSocial for its layout and the
                        ' chosen payroll; in today mode it filters the table of today's rows.
                        If wP1 <> 2233 Then Call Leitura_TabeSocial("", wwsNew(200), 0, "0", "", wFolhaNum, "codigo1, acesso")

                        wDetalhe = ""

                        If xTabeSocial.Rows.Count > 0 Then
                            For wI = 0 To xTabeSocial.Rows.Count - 1
                                xRow_eSocial = xTabeSocial.Rows(wI)

                                wOpcao = 1
                                If wCrit = 1 Then
                                    If Mid(xRow_eSocial("resultado"), 1, 4) <> "1.1." Then
                                        wOpcao = 0
                                    End If
                                End If
                                ' wCrit 2, and today mode in general, drop rows carrying the
                                ' "1.1." result prefix in these passes.
                                If wCrit = 2 Then
                                    If Mid(xRow_eSocial("resultado"), 1, 4) = "1.1." Then
                                        wOpcao = 0
                                    End If
                                End If

                                If wP1 = 2233 And Mid(xRow_eSocial("resultado"), 1, 4) = "1.1." Then
                                    wOpcao = 0
                                End If

                                ' The period filter is skipped when 2230, 2240 or 2299 is the
                                ' chosen layout. With every layout selected, it applies to each
                                ' pass whenever a period is set.
                                If wOpcao = 1 And wLayout <> "2230" And wLayout <> "2240" And wLayout <> "2299" Then
                                    If Val(Soma_Data_Paga) > 0 Or Val(Soma_Data_Desc) > 0 Then
                                        Resultado = "III"
                                        EntreDatas(xRow_eSocial("datacad"), Soma_Data_Paga, Soma_Data_Desc)
                                        If Resultado <> "DENTRO" Then
                                            wOpcao = 0
                                        End If
                                    End If
                                End If

                                ' Outside today mode the row's folha must belong to the labelled
                                ' payroll through Folha_Pertence_Folha, as in the 2200 section.
                                If wOpcao = 1 And wP1 <> 2233 Then
                                    If Folha_Pertence_Folha(Trim(Str(xRow_eSocial("folha"))), "A", Mid(Frm400x.lbl407b.Text, 1, 20)) = False Then wOpcao = 0
                                End If

                                If wOpcao = 1 And ELselREG > 0 Then
                                    wOpcao = 0
                                    For z2 = 1 To ELselREG
                                        If xRow_eSocial("codigo1") = mselREG(z2) Then
                                            wOpcao = 1
                                            Exit For
                                        End If
                                    Next
                                End If

                                ' A non-zero wFolhaNum further requires the row's folha to equal
                                ' it exactly.
                                If wOpcao = 1 And wP1 <> 2233 Then
                                    If xRow_eSocial("folha") <> wFolhaNum And wFolhaNum <> 0 Then
                                        wOpcao = 0
                                    End If
                                End If

                                If wOpcao = 1 Then
                                    ' This split sends each 2230 row to exactly one of its two
                                    ' passes, so no row is listed twice.
                                    If wSel = 3 And xRow_eSocial("flag1") = "F" Then wOpcao = 0
                                    If wSel = 4 And xRow_eSocial("flag1") <> "F" Then wOpcao = 0
                                End If

                                If xRow_eSocial("layout") <> wwsNew(200) Then wOpcao = 0
                                If wOpcao = 1 Then
                                    wTodos_Layouts = 1
                                    eSocial_Verifica_Pendencias_Testando(xRow_eSocial("resultado"))
                                    wwsNew(1) = "????"
                                    If ww1(100) = 1 Then

                                        Acesso_TabCAD = xRow_eSocial("codigo1")

                                        ' Passes 7 and 8 (2300 and 2306) with flag1 C take the
                                        ' person from tabci; every other row is read from the
                                        ' registration table. Pontua_CNPJ_CEI_CPF_PIS formats the
                                        ' CPF into wwsNew(1), which then becomes wDetalhe.
                                        If (wSel <> 7 And wSel <> 8) Or (wSel = 7 And xRow_eSocial("flag1") <> "C") Or (wSel = 8 And xRow_eSocial("flag1") <> "C") Then
                                            Leitura_TABCAD_1REG(Acesso_TabCAD)
                                            If xTabCAD.Rows.Count > 0 Then
                                                ZeroAntes(xRow_CAD("registro"), 6)
                                                w1s = xRow_CAD("cpf")
                                                Pontua_CNPJ_CEI_CPF_PIS(w1s, "CPF")
                                                wDetalhe = wwsNew(1)
                                                wwsNew(7) = " "
                                                If xRow_CAD("situacao") = "D" Then
                                                    wwsNew(7) = "D"
                                                End If
                                                ' For 2230 the name is cut to 14 characters, padded
                                                ' to 24 and followed by FÉRIAS, or by AFASTA or
                                                ' RETORNA according to flag1. ?????? stays when none
                                                ' applies.
                                                If wSel = 3 Or wSel = 4 Then
                                                    wwsNew(11) = CampoZero & "-" & wwsNew(7) & "-" & RTrim(Mid(xRow_CAD("nome"), 1, 14))
                                                    wwsNew(2) = "??????"
                                                    If wSel = 4 Then
                                                        wwsNew(2) = "FÉRIAS"
                                                    End If
                                                    If wSel = 3 Then
                                                        If xRow_eSocial("flag1") = "1" Then
                                                            wwsNew(2) = "AFASTA"
                                                        End If
                                                        If xRow_eSocial("flag1") = "2" Then
                                                            wwsNew(2) = "RETORNA"
                                                        End If

                                                        ' nTabREG is switched to 6 around the query so the
                                                        ' result is read from xTabREG6, and is restored from
                                                        ' k right afterwards.
                                                        k = nTabREG
                                                        nTabREG = 6
                                                        ' The query looks for the tabreg record with op1 6
                                                        ' for the same registration whose os equals the
                                                        ' row's codigo2.
                                                        SQLTEXTO = "SELECT * FROM tabreg" &
                                                                   " where registro = " & Str(xRow_CAD("registro")) &
                                                                   " and op1 = " & Str(6) &
                                                                   " and os = " & Str(xRow_eSocial("codigo2")) &
                                                                   " ORDER BY acesso"
                                                        ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")

                                                        nTabREG = k

                                                        If xTabREG6.Rows.Count > 0 Then
                                                            xRow_REG6 = xTabREG6.Rows(0)
                                                            ZeroAntes(xRow_REG6("os"), 8)

                                                            ' flag1 1 shows the record's data1i and flag1 2 its
                                                            ' data1f. When no record is found, the detail shows
                                                            ' the os number padded to eight digits followed by
                                                            ' ??.
                                                            If xRow_eSocial("flag1") = "1" Then
                                                                BarraData(xRow_REG6("data1i"), "I")
                                                                wDetalhe = "em " & wd & " "

                                                            ElseIf xRow_eSocial("flag1") = "2" Then
                                                                BarraData(xRow_REG6("data1f"), "I")
                                                                wDetalhe = "em " & wd & " "
                                                            End If
                                                        Else
                                                            ZeroAntes(Val(xRow_eSocial("codigo2")), 8)
                                                            wDetalhe = "OS=" & CampoZero & " ??"
                                                        End If
                                                    End If
                                                    wwsNew(11) = RTrim(wwsNew(11)) & Space(24 - Len(RTrim(wwsNew(11)))) & "= " & wwsNew(2)
                                                Else
                                                    wwsNew(11) = CampoZero & "-" & wwsNew(7) & "-" & RTrim(Mid(xRow_CAD("nome"), 1, 30))
                                                End If
                                            End If
                                        Else
                                            wwsNew(11) = "????"
                                            Leitura_tabci(xRow_eSocial("codigo1"))
                                            If xtabci.Rows.Count > 0 Then
                                                xRow_CI = xtabci.Rows(0)
                                                ZeroAntes(xRow_CI("acesso"), 6)
                                                wwsNew(11) = CampoZero & " - " & RTrim(Mid(xRow_CI("nome"), 1, 30))
                                                w1s = xRow_CI("cpf")
                                                Pontua_CNPJ_CEI_CPF_PIS(w1s, "CPF")
                                                wDetalhe = wwsNew(1)
                                            End If
                                        End If

                                        ' A null lote leaves six blanks after Lote: here, where
                                        ' other sections print zeros.
                                        If xRow_eSocial.IsNull("lote") = True Then
                                            wwsNew(2) = " Lote:      "
                                        Else
                                            ZeroAntes(xRow_eSocial("lote"), 6)
                                            wwsNew(2) = " Lote:" & CampoZero
                                        End If

                                        BarraData(xRow_eSocial("datacad"), "I")
                                        ' With wd in DD/MM/YYYY form, this keeps DD/MM and the
                                        ' last two digits of the year, giving DD/MM/YY.
                                        wd = Mid(wd, 1, 5) & "/" & Mid(wd, 9, 2)
                                        wwsNew(7) = "         "
                                        ' Prot=SIM is shown when id_origem starts with P=1.1;
                                        ' otherwise nine spaces keep the column width.
                                        If Mid(xRow_eSocial("id_origem"), 1, 5) = "P=1.1" Then
                                            wwsNew(7) = " Prot=SIM"
                                        End If

                                        ' For payroll layouts the date column shows the payroll
                                        ' month, characters 4 to 10 of FolhaUSU_DataF_Barras
                                        ' (MM/YYYY), or 13/YYYY for a type 1 payroll.
                                        If wLayout_Folha = 1 Then
                                            wd = Mid(FolhaUSU_DataF_Barras, 4, 7)
                                            If FolhaUSU_Tipo = "1" Then
                                                wd = "13/" & Mid(FolhaUSU_DataF_Barras, 7, 4)
                                            End If
                                            wd = "    Folha:" & wd
                                        Else
                                            wd = " em " & wd
                                        End If

                                        ' Str of a positive folha YYYYMM gives " YYYYMM" with a
                                        ' leading space. Characters 2 to 5 are therefore the year
                                        ' and 6 to 7 the month, giving MM/YYYY.
                                        wwsNew(30) = Mid(Str(xRow_eSocial("folha")), 6, 2) & "/" & Mid(Str(xRow_eSocial("folha")), 2, 4)
                                        wReg += 1
                                        Nova_Linha()

                                        ' The name is cut to 36 characters and padded to 38 before
                                        ' the detail, lote and status text.
                                        mLinhas(ELmLinhas) = xRow_eSocial("layout") + wd + wwsNew(7) + "  " + wwsNew(30) + "  " +
                                                RTrim(Mid(wwsNew(11), 1, 36)) + Space(38 - Len(RTrim(Mid(wwsNew(11), 1, 36)))) + wDetalhe + RTrim(wwsNew(2)) + " = " + LTrim(eSocial_Recibo)

                                        Linhas_Entre_Registros(wid)
                                    End If
                                End If
                            Next
                        End If

                        ' In today mode with nothing listed, stepping back three lines lets the
                        ' next pass write over this pass's header.
                        If wP1 = 2233 And wTodos_Layouts = 0 Then
                            ELmLinhas -= 3
                        End If
                    End If
                Next

                ' One total is printed after all passes, and only when wReg is above zero.
                If wReg > 0 Then
                    Nova_Linha()
                    mLinhas(ELmLinhas) = ">>>  Quantidade de Registros: " & Str(wReg)
                End If
            End If

            ' Section 3000 lists exclusions. Rows are read for FolhaUSU rather than wFolhaNum.
            ' Only the layout check and the status check decide what is printed, with no
            ' result-prefix, date or register filter.
            If RTrim(wLayout) = "" Or RTrim(wLayout) = "3000" Then
                If wLayout = "" Then Pbar1_Rotina()
                Nova_Linha()
                mLinhas(ELmLinhas) = Linha_Tracos_Duplos
                Nova_Linha()
                mLinhas(ELmLinhas) = "Layout 3000 = EXCLUSÃO"
                Nova_Linha()

                mLinhas(ELmLinhas) = Linha_Tracos
                z = 0

                wTodos_Layouts = 0

                If p1 <> 2233 Then Call Leitura_TabeSocial("", "3000", 0, "0", "", FolhaUSU, "acesso")
                If xTabeSocial.Rows.Count > 0 Then
                    For wI = 0 To xTabeSocial.Rows.Count - 1
                        xRow_eSocial = xTabeSocial.Rows(wI)

                        If xRow_eSocial("layout") = "3000" Then
                            eSocial_Verifica_Pendencias_Testando(xRow_eSocial("resultado"))
                            wwsNew(1) = "????"
                            If ww1(100) = 1 Then

                                ' The row's own acesso is shown padded to eight digits.
                                ZeroAntes(xRow_eSocial("acesso"), 8)

                                BarraData(xRow_eSocial("datacad"), "I")
                                ' The time is shown as HHhMM, so a horacad of 1430 prints 14h30.
                                wd = wd & "  " & Mid(xRow_eSocial("horacad"), 1, 2) & "h" & Mid(xRow_eSocial("horacad"), 3, 2)
                                Nova_Linha()
                                ' codigo2 is printed as the layout to be excluded, and the raw
                                ' resultado text is appended instead of eSocial_Recibo.
                                mLinhas(ELmLinhas) = ("Acesso: " & CampoZero & " " & wd & "   Layout 3000:  .....: Layout a Excluir = " & RTrim(xRow_eSocial("codigo2")) & "  Recibo = ") + xRow_eSocial("resultado")
                                wTodos_Layouts = 1
                            End If
                        End If
                    Next
                End If

                If wP1 = 2233 And wTodos_Layouts = 0 Then
                    ELmLinhas -= 3
                End If
            End If
        End If

        wP1 = 0
        ' The data connections and the processing notice are closed first. Preenche_FrmPrint then
        ' runs, and FrmPRINTx is titled, shown and brought to the front.
        ACCESS_DATABASE_ABRIR_FECHAR("FECHAR")
        BANCODADOS_FECHAR_2022("S", "S", "N")
        EvitaDUP_Aviso_em_Processamento(2, "")
        Preenche_FrmPrint(0, 0, "", "", "", "", "")
        FrmPRINTx.Text = "Lannelor - eSocial - Listagem da Posição das Remessas"
        FrmPRINTx.Show()
        FrmPRINTx.Activate()
        FrmPRINTx.Focus()

        ' Pops this routine's entry from the ELLocal stack on the normal exit.
        ELLocal -= 1
        ' The clamp keeps ELLocal from going below zero.
        If ELLocal < 0 Then ELLocal = 0

    End Sub

End Module
