' Builds the yearly financial sheet for one selected item: for each employee it sums the year's
' values per month into MMOVV, formats them as fixed-width text lines in mLinhas, then appends
' grand-total lines and passes the lines to the print form. Form labels choose one of two sources:
' movement rows for one verba code (lbl408b) or payroll total rows for a summary kind such as net,
' earnings or deductions (lbl409b). Both sources are read ordered by "registro, folha", and the
' employee loop relies on that order to stop scanning early. Per-employee slots are cleared for
' each employee. MMOVV2, totalProv and totalDesc keep growing across the whole run and feed the
' closing subtotal lines.
Partial Module SR_Imprimir
    ''' <summary>
    ''' Chooses a layout from lbl411b, a source from lbl408b or lbl409b, and the year from the first
    ''' four characters of lbl405b. If neither lbl408b nor lbl409b starts with a positive number, no
    ''' source is read and no employee line is printed.
    ''' </summary>
    Public Sub Imprimir_Relato_FF_1verba()
        Dim wDataInicio As String = ""
        Dim wDataFinal As String = ""
        Dim wsDataInicio As String = ""
        Dim wTem As Short = 0
        Dim wVerba As Short = 0
        Dim wTabela As String = ""
        Dim wSequencia As String = ""
        Dim YY As Integer = 0
        Dim JJ As Integer = 0
        Dim K0 As Integer = 0
        ' MMOVV1 and MMOVV2 use slots 1 to 12 for the months, 13 for folhatipo "1" and 14 for
        ' folhatipo "A". They are never cleared inside the employee loop, so they hold totals over
        ' all printed employees.
        Dim MMOVV1(14) As Integer
        Dim MMOVV2(14) As Integer

        ' Pushes this routine's name on the LocalPro stack; the matching pop is at the end of the
        ' routine.
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Relato_FF_1Verba"

        '/// Ficha: 1 só com a coluna da verba selecionada.

        Frm200_Mensagem1("Aguarde:  Preparando para a Ficha Financeira de 1 verba")

        ' Resets the line counter so that Nova_Linha starts filling mLinhas from the beginning for
        ' this report.
        Memo = 0 : Cabec0 = 0 : ELmLinhas = 0 'linha corrente no relato
        Pagina = 0

        Cabec1 = "FICHA FINANCEIRA - ANO: " +
                 Frm400x.lbl405b.Text

        wsDataInicio = Cabec1

        ' Layout "1" prints one line per employee, with all months on it. Layout "2" uses a dash
        ' line, a name line and a value line, which is why its header is split over Cabec2 and
        ' Cabec3.
        If RTrim(Frm400x.lbl411b.Text) = "1" Then
            Cabec2 = "------ FUNCIONÁRIO ------    " +
                     "JAN     FEV     MAR     ABR     MAI     JUN     JUL     AGO     SET     OUT     NOV     DEZ     " +
                     "13SAL"
            Cabec3 = ""
        ElseIf RTrim(Frm400x.lbl411b.Text) = "2" Then
            Cabec2 = "---------------- FUNCIONÁRIO ----------------"
            Cabec3 = "       JAN      FEV      MAR      ABR      MAI      JUN      JUL      AGO      SET      OUT      NOV      DEZ       TOTAL    13SAL"
        End If

        '///////////////////////////////////////////////////////
        '////PREPARAR PROCESSO DA IMPRESSAO
        '///////////////////////////////////////////////////////
        'Tabela da verba selecionada
        'por exemplo - 0099 preparar para imprimir todos (neste caso na tabela tem de ser TODOS)
        'por exemplo - 0808 proventos

        wDataInicio = Mid(Frm400x.lbl405b.Text, 1, 4) + "01"
        ' With lbl405b starting "2024", the range is "202401" to "202412". This is the same
        ' year-plus-month form that is later cut out of folha.
        wDataFinal = Mid(Frm400x.lbl405b.Text, 1, 4) + "12"

        ' Must run before Pbar1_Prepara and the employee loop, which both read xTabCAD.
        SQLTexto_Frm400_TabCAD()

        ' A positive verba code in the first four characters of lbl408b selects the movement
        ' source. Only when that code is absent is lbl409b consulted.
        If Val(Mid(Frm400x.lbl408b.Text, 1, 4)) > 0 Then ' tem verba específica que sera selecionada
            ' Loads mVerbas only when no verbas are loaded yet, because the header line below
            ' indexes mVerbas by the verba code.
            If ELselVerbas = 0 Then Preenche_Matriz_TabVERBA() 'traz todas as verbas!!
            wVerba = Val(Mid(Frm400x.lbl408b.Text, 1, 4))

            ' The mVerbas entry holds the 4-character code followed by up to 40 characters of
            ' description, starting at position 5.
            Cabec1 = Cabec1 + "   " + "Verba: " + Mid(mVerbas(wVerba), 1, 4) + "-" +
                     Mid(mVerbas(wVerba), 5, 40)

            'le os movimentos da verba no ano
            Leitura_TABMOV(0, 0, 0, Val(wDataInicio), Val(wDataFinal), wVerba, "", 0, "", -1, "registro, folha")

        Else
            ' In totals mode, wVerba becomes the summary kind from lbl409b. The code handles 1 to
            ' 9 and 11, and each picks a different column of xTabTOTAL.
            If Val(Mid(Frm400x.lbl409b.Text, 1, 2)) > 0 Then
                wVerba = Val(Mid(Frm400x.lbl409b.Text, 1, 2))

                Cabec1 = Cabec1 + "   " + Mid(Frm400x.lbl409b.Text, 4, 40)

                '2. FICHA FINANCEIRA Proventos, Descontos, Liquido e algumas Bases
                Leitura_TabTotal(0, 0, 0, "", "registro, folha")
            End If
        End If

        ' Sizes the progress bar to the employee count; Pbar1_Rotina advances it once per
        ' employee.
        Pbar1_Prepara(xTabCAD.Rows.Count)

        Dim totalLiq, totalProv, totalDesc As Integer
        Dim wColuna As Short

        For YY = 0 To xTabCAD.Rows.Count - 1
            Pbar1_Rotina()
            xRow_CAD = xTabCAD.Rows(YY)
            'zerar totais de cada trabalhador!!!!
            For JJ = 1 To 14
                ' Clears only column 0 of slots 1 to 14, so each employee starts from zero while
                ' the run-wide arrays keep accumulating.
                MMOVV(JJ, 0) = 0
                MMOVq(JJ, 0) = 0
            Next
            ' totalLiq is reset for each employee, but totalProv and totalDesc are not. They keep
            ' the sum over all employees printed so far.
            totalLiq = 0
            'Reporta só os trabalhadores selecionados!
            OK = 1 : wTem = 0

            ' When ELselREG is above 0, only registros listed in mselREG(1..ELselREG) are
            ' reported. At 0, every employee passes.
            If ELselREG > 0 Then
                OK = 0
                For K0 = 1 To ELselREG
                    If mselREG(K0) = xRow_CAD("registro") Then
                        OK = 1
                        Exit For
                    End If
                Next K0
            End If

            If OK = 1 And Val(Mid(Frm400x.lbl408b.Text, 1, 4)) > 0 Then 'IMPRIME APENAS UMA VERBA!!

                ' Scans xTabMOV from its first row for each employee. Rows of lower registros fail
                ' the registro match and are skipped.
                For JJ = 0 To xTabMOV.Rows.Count - 1
                    xRow_MOV = xTabMOV.Rows(JJ)

                    ' With a folhatipo filter, the characters at positions 1, 3, 5 and 7 of
                    ' lbl442b are the accepted folha types. For example, "R 1 A" accepts R, 1 and
                    ' A. OK is reset for each movement, so a rejected row does not block the next
                    ' one.
                    If Trim(Frm400x.lbl442b.Text) <> "TODOS" And Trim(Frm400x.lbl442b.Text) <> "" Then
                        OK = 0
                        For K0 = 1 To 4 'numero de folhatipo selecionados para imprimir
                            If xRow_MOV("folhatipo") =
                               Mid(Frm400x.lbl442b.Text, (K0 - 1) * 2 + 1, 1) Then
                                OK = 1
                                Exit For
                            End If
                        Next
                    End If

                    If OK = 1 Then

                        If xRow_MOV("registro") = xRow_CAD("registro") Then

                            ' Str gives a positive number a leading space. For folha 202403, Str
                            ' returns " 202403", so position 2 gives year 2024 and position 6
                            ' gives month 03.
                            Mes = Val(Mid(Str(xRow_MOV("folha")), 6, 2))
                            Ano = Val(Mid(Str(xRow_MOV("folha")), 2, 4))

                            'Para cada registo
                            If Ano = Val(Mid(Frm400x.lbl405b.Text, 1, 4)) Then
                                'ha uma so verba para imprimir
                                'folhas 1 e A vao para as colunas proprias
                                If (xRow_MOV("folhatipo") <> "1") And (xRow_MOV("folhatipo") <> "A") Then
                                    MMOVV(Mes, 0) = MMOVV(Mes, 0) + xRow_MOV("valor")
                                    MMOVq(Mes, 0) = MMOVq(Mes, 0) +
                                                    xRow_MOV("qtd")

                                    MMOVV1(Mes) = MMOVV1(Mes) + xRow_MOV("valor")
                                    MMOVV2(Mes) =
                                        MMOVV2(Mes) + xRow_MOV("valor")
                                    wTem = 1
                                ElseIf xRow_MOV("folhatipo") = "1" _
                                   Then 'totais de todas as folhas 13 (caso o programa receba a opção f-todas as folhas)
                                    MMOVV(13, 0) = MMOVV(13, 0) + xRow_MOV("valor")
                                    MMOVq(13, 0) = MMOVq(13, 0) +
                                                   xRow_MOV("qtd")

                                    MMOVV1(13) = MMOVV1(13) + xRow_MOV("valor")
                                    MMOVV2(13) =
                                        MMOVV2(13) + xRow_MOV("valor")
                                    wTem = 1


                                ElseIf xRow_MOV("folhatipo") = "A" Then
                                    MMOVV(14, 0) = MMOVV(14, 0) + xRow_MOV("valor")
                                    MMOVq(14, 0) = MMOVq(14, 0) +
                                                   xRow_MOV("qtd")

                                    MMOVV1(14) = MMOVV1(14) + xRow_MOV("valor")
                                    MMOVV2(14) =
                                        MMOVV2(14) + xRow_MOV("valor")
                                    wTem = 1
                                End If
                            End If
                        ElseIf xRow_MOV("registro") > xRow_CAD("registro") Then
                            ' The movements are sorted by registro, so once a higher registro
                            ' appears, no later row can belong to this employee.
                            Exit For
                        End If
                    End If

                Next JJ
            ElseIf OK = 1 And Val(Mid(Frm400x.lbl409b.Text, 1, 2)) > 0 Then

                'IMPRIME TOTAIS GERAIS (liquido+proventos+descontos)

                For JJ = 0 To xTabTOTAL.Rows.Count - 1
                    xRow_TOTAL = xTabTOTAL.Rows(JJ)
                    ' Keeps only total rows whose folha lies between the first and last month of
                    ' the selected year. The year is then checked again after it is cut out of
                    ' folha.
                    If xRow_TOTAL("folha") >= wDataInicio And xRow_TOTAL("folha") <= wDataFinal Then

                        If xRow_TOTAL("registro") = xRow_CAD("registro") Then

                            Mes = Val(Mid(Str(xRow_TOTAL("folha")), 6, 2))
                            Ano = Val(Mid(Str(xRow_TOTAL("folha")), 2, 4))

                            'folhas 1 e A vao para as colunas proprias
                            If Ano = Val(Mid(Frm400x.lbl405b.Text, 1, 4)) Then

                                ' Summary kind 11 takes the net value of folhatipo "R" rows only,
                                ' and always into the month slot. Rows of other types are ignored
                                ' for this kind.
                                If wVerba = 11 Then
                                    If xRow_TOTAL("folhatipo") = "R" Then
                                        If wVerba = 11 Then
                                            MMOVV(Mes, 0) = MMOVV(Mes, 0) +
                                                            xRow_TOTAL("valor_liquido")

                                            MMOVV1(Mes) = MMOVV1(Mes) + xRow_TOTAL("valor_liquido")
                                            MMOVV2(Mes) = MMOVV2(Mes) +
                                                          xRow_TOTAL("valor_liquido")
                                        End If

                                        wTem = 1
                                    End If
                                Else

                                    ' For kinds 1 to 3, the chosen column goes into the month slot
                                    ' and also into MMOVV1 and MMOVV2. For kinds 4 to 9, it goes
                                    ' only into the employee's slot, so these kinds never reach
                                    ' the closing subtotals.
                                    If xRow_TOTAL("folhatipo") <> "1" And xRow_TOTAL("folhatipo") <> "A" Then
                                        If wVerba = 1 Then
                                            MMOVV(Mes, 0) = MMOVV(Mes, 0) +
                                                            xRow_TOTAL("valor_liquido")

                                            MMOVV1(Mes) = MMOVV1(Mes) + xRow_TOTAL("valor_liquido")
                                            MMOVV2(Mes) = MMOVV2(Mes) +
                                                          xRow_TOTAL("valor_liquido")
                                        End If
                                        If wVerba = 2 Then
                                            MMOVV(Mes, 0) = MMOVV(Mes, 0) +
                                                            xRow_TOTAL("valor_proventos")

                                            MMOVV1(Mes) = MMOVV1(Mes) + xRow_TOTAL("valor_proventos")
                                            MMOVV2(Mes) = MMOVV2(Mes) +
                                                          xRow_TOTAL("valor_proventos")
                                        End If
                                        If wVerba = 3 Then
                                            MMOVV(Mes, 0) = MMOVV(Mes, 0) +
                                                            xRow_TOTAL("valor_descontos")

                                            MMOVV1(Mes) = MMOVV1(Mes) + xRow_TOTAL("valor_descontos")
                                            MMOVV2(Mes) = MMOVV2(Mes) +
                                                          xRow_TOTAL("valor_descontos")
                                        End If
                                        If wVerba = 4 Then
                                            MMOVV(Mes, 0) = MMOVV(Mes, 0) +
                                                            xRow_TOTAL("valor_base_inss1")
                                        End If
                                        If wVerba = 5 Then
                                            MMOVV(Mes, 0) = MMOVV(Mes, 0) +
                                                            xRow_TOTAL("valor_base_inss2")
                                        End If
                                        If wVerba = 6 Then
                                            MMOVV(Mes, 0) = MMOVV(Mes, 0) +
                                                            xRow_TOTAL("valor_base_fgts")
                                        End If
                                        If wVerba = 7 Then
                                            MMOVV(Mes, 0) = MMOVV(Mes, 0) +
                                                            xRow_TOTAL("valor_fgts")
                                        End If
                                        If wVerba = 8 Then
                                            MMOVV(Mes, 0) = MMOVV(Mes, 0) +
                                                            xRow_TOTAL("valor01")
                                        End If
                                        If wVerba = 9 Then
                                            MMOVV(Mes, 0) = MMOVV(Mes, 0) +
                                                            xRow_TOTAL("valor02")
                                        End If

                                        wTem = 1
                                    ElseIf xRow_TOTAL("folhatipo") = "1" Then
                                        If wVerba = 1 Then
                                            ' Type "1" rows add the chosen column to slot 13 for
                                            ' kinds 1 to 9. Unlike the month case, the run-wide
                                            ' arrays are left unchanged here.
                                            MMOVV(13, 0) = MMOVV(13, 0) +
                                                           xRow_TOTAL("valor_liquido")
                                        End If
                                        If wVerba = 2 Then
                                            MMOVV(13, 0) = MMOVV(13, 0) +
                                                           xRow_TOTAL("valor_proventos")
                                        End If
                                        If wVerba = 3 Then
                                            MMOVV(13, 0) = MMOVV(13, 0) +
                                                           xRow_TOTAL("valor_descontos")
                                        End If
                                        If wVerba = 4 Then
                                            MMOVV(13, 0) = MMOVV(13, 0) +
                                                           xRow_TOTAL("valor_base_inss1")
                                        End If
                                        If wVerba = 5 Then
                                            MMOVV(13, 0) = MMOVV(13, 0) +
                                                           xRow_TOTAL("valor_base_inss2")
                                        End If
                                        If wVerba = 6 Then
                                            MMOVV(13, 0) = MMOVV(13, 0) +
                                                           xRow_TOTAL("valor_base_fgts")
                                        End If
                                        If wVerba = 7 Then
                                            MMOVV(13, 0) = MMOVV(13, 0) +
                                                           xRow_TOTAL("valor_fgts")
                                        End If
                                        If wVerba = 8 Then
                                            MMOVV(13, 0) = MMOVV(13, 0) +
                                                           xRow_TOTAL("valor01")
                                        End If
                                        If wVerba = 9 Then
                                            MMOVV(13, 0) = MMOVV(13, 0) +
                                                           xRow_TOTAL("valor02")
                                        End If

                                        wTem = 1

                                    ElseIf (xRow_TOTAL("folhatipo") = "A") Then
                                        If wVerba = 1 Then
                                            ' Type "A" rows fill slot 14 in the same way. This
                                            ' slot is kept per employee, but the employee line
                                            ' prints only slots 1 to 13.
                                            MMOVV(14, 0) = MMOVV(14, 0) +
                                                           xRow_TOTAL("valor_liquido")
                                        End If
                                        If wVerba = 2 Then
                                            MMOVV(14, 0) = MMOVV(14, 0) +
                                                           xRow_TOTAL("valor_proventos")
                                        End If
                                        If wVerba = 3 Then
                                            MMOVV(14, 0) = MMOVV(14, 0) +
                                                           xRow_TOTAL("valor_descontos")
                                        End If
                                        If wVerba = 4 Then
                                            MMOVV(14, 0) = MMOVV(14, 0) +
                                                           xRow_TOTAL("valor_base_inss1")
                                        End If
                                        If wVerba = 5 Then
                                            MMOVV(14, 0) = MMOVV(14, 0) +
                                                           xRow_TOTAL("valor_base_inss2")
                                        End If
                                        If wVerba = 6 Then
                                            MMOVV(14, 0) = MMOVV(14, 0) +
                                                           xRow_TOTAL("valor_base_fgts")
                                        End If
                                        If wVerba = 7 Then
                                            MMOVV(14, 0) = MMOVV(14, 0) +
                                                           xRow_TOTAL("valor_fgts")
                                        End If
                                        If wVerba = 8 Then
                                            MMOVV(14, 0) = MMOVV(14, 0) +
                                                           xRow_TOTAL("valor01")
                                        End If
                                        If wVerba = 9 Then
                                            MMOVV(14, 0) = MMOVV(14, 0) +
                                                           xRow_TOTAL("valor02")
                                        End If

                                        wTem = 1
                                    End If
                                End If
                            End If
                        ElseIf xRow_TOTAL("registro") > xRow_CAD("registro") Then
                            ' Same early exit as in the movement scan, relying on the "registro,
                            ' folha" order of xTabTOTAL.
                            Exit For
                        End If
                    End If

                Next JJ
            End If

            ' wTem is 1 only when at least one row of this employee matched the year and folha
            ' type. Employees without matches get no line at all.
            If wTem = 1 Then
                'imprimir o cabecalho para cada trabalhador

                For K0 = 1 To 14
                    wws(K0) = ""
                    ' Only positive slots are formatted; zero or negative slots stay blank in
                    ' their column. PONTUA leaves its text in wwsNew(1).
                    If MMOVV(K0, 0) > 0 Then
                        PONTUA(MMOVV(K0, 0), 2) : wws(K0) = wwsNew(1)
                        ' Drops one character so the text fits the narrow column. A text of length
                        ' 8 keeps character 1 plus characters 3 to 8, giving 7 characters. Length
                        ' 9 drops character 3 and length 10 drops character 4. Length 12 drops
                        ' characters 2 and 6, and other lengths are kept as they are.
                        If Len(RTrim(wws(K0))) = 8 Then wws(K0) = Mid(wws(K0), 1, 1) +
                                                                  Mid(wws(K0), 3, 6)
                        If Len(RTrim(wws(K0))) = 9 Then wws(K0) = Mid(wws(K0), 1, 2) +
                                                                  Mid(wws(K0), 4, 6)
                        If Len(RTrim(wws(K0))) = 10 Then wws(K0) = Mid(wws(K0), 1, 3) +
                                                                   Mid(wws(K0), 5, 6)
                        If Len(RTrim(wws(K0))) = 12 Then
                            wws(K0) = Mid(wws(K0), 1, 1) +
                                      Mid(wws(K0), 3, 3) +
                                      Mid(wws(K0), 7, 6)
                        End If
                    End If
                Next
                ' Adds a dash line before each employee when the separator option is ticked.
                If Frm400x.chk412.Checked = True Then 'imprimir linhas separadoras!!
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Linha_Tracos
                End If

                'Nome do trabalhador
                ZeroAntes(xRow_CAD("registro"), 6)

                If RTrim(Frm400x.lbl411b.Text) = "1" Then

                    ' The name line reads the CPF text from wwsNew(1). That is why this call sits
                    ' after the month formatting, which also writes wwsNew(1), and right before
                    ' the line is built.
                    Pontua_CNPJ_CEI_CPF_PIS(xRow_CAD("cpf"), "CPF")

                    ' Truncates the name to 18 characters and pads it to 19, so the CPF and month
                    ' columns line up under Cabec2.
                    Nova_Linha()
                    'Apenas so so 18 primeiras letras do nome do trabalhador
                    mLinhas(ELmLinhas) = CampoZero + "-" +
                                         RTrim(Mid(RTrim(xRow_CAD("nome")), 1, 18)) +
                                         Space(19 -
                                               Len(RTrim(Mid(RTrim(xRow_CAD("nome")), 1, 18)))) +
                                         "   CPF=" + wwsNew(1)

                    For K0 = 1 To 12
                        ' Each month is right-aligned in an 8-character field, matching the 8-wide
                        ' spacing of the "JAN     FEV" header.
                        mLinhas(ELmLinhas) = mLinhas(ELmLinhas) + Space(8 - Len(wws(K0))) + wws(K0)
                        ' All three totals add the same monthly sums. With monthly sums of 100 and
                        ' 200, totalLiq becomes 300. If the next employee has 50, totalLiq
                        ' restarts at 50, while totalDesc grows to 350.
                        totalLiq += MMOVV(K0, 0)
                        totalProv += MMOVV(K0, 0)
                        totalDesc += MMOVV(K0, 0)
                    Next

                    ' Formats the employee's yearly total and shortens it with the same length
                    ' rules used for the month columns.
                    PONTUA(totalLiq, 2)
                    If Len(RTrim(wwsNew(1))) = 8 Then wwsNew(1) = Mid(wwsNew(1), 1, 1) +
                                                                  Mid(wwsNew(1), 3, 6)
                    If Len(RTrim(wwsNew(1))) = 9 Then wwsNew(1) = Mid(wwsNew(1), 1, 2) +
                                                                  Mid(wwsNew(1), 4, 6)
                    If Len(RTrim(wwsNew(1))) = 10 Then wwsNew(1) = Mid(wwsNew(1), 1, 3) +
                                                                   Mid(wwsNew(1), 5, 6)
                    If Len(RTrim(wwsNew(1))) = 12 Then
                        wwsNew(1) = Mid(wwsNew(1), 1,
                                        1) + Mid(wwsNew(1), 3, 3) +
                                    Mid(wwsNew(1), 7, 6)
                    End If

                    ' The yearly total takes an 11-character field, followed by slot 13 in an
                    ' 8-character field under the 13SAL header.
                    mLinhas(ELmLinhas) = mLinhas(ELmLinhas) + Space(11 - Len(wwsNew(1))) + wwsNew(1)

                    'coluna do salário 13
                    mLinhas(ELmLinhas) = mLinhas(ELmLinhas) + Space(8 - Len(wws(13))) + wws(13)

                ElseIf RTrim(Frm400x.lbl411b.Text) = "2" Then
                    Pontua_CNPJ_CEI_CPF_PIS(xRow_CAD("cpf"), "CPF")

                    Nova_Linha()
                    ' Layout 2 always opens each employee with a dash line, whether or not the
                    ' separator option is ticked.
                    mLinhas(ELmLinhas) = Linha_Tracos

                    Nova_Linha()
                    ' In this layout the full trimmed name is padded to 45 characters before the
                    ' CPF.
                    mLinhas(ELmLinhas) = CampoZero + "-" + Trim(xRow_CAD("nome")) + Space(45 - Len(Trim(xRow_CAD("nome")))) +
                                         "   CPF= " + wwsNew(1)

                    Nova_Linha()
                    ' The two leading spaces and the 9-character fields align the values under the
                    ' Cabec3 header.
                    mLinhas(ELmLinhas) = "  "
                    For K0 = 1 To 12
                        mLinhas(ELmLinhas) = mLinhas(ELmLinhas) + Space(9 - Len(wws(K0))) + wws(K0)
                        totalLiq += MMOVV(K0, 0)
                        totalProv += MMOVV(K0, 0)
                        totalDesc += MMOVV(K0, 0)
                    Next

                    PONTUA(totalLiq, 2)
                    If Len(RTrim(wwsNew(1))) = 8 Then wwsNew(1) = Mid(wwsNew(1), 1, 1) +
                                                                  Mid(wwsNew(1), 3, 6)
                    If Len(RTrim(wwsNew(1))) = 9 Then wwsNew(1) = Mid(wwsNew(1), 1, 2) +
                                                                  Mid(wwsNew(1), 4, 6)
                    If Len(RTrim(wwsNew(1))) = 10 Then wwsNew(1) = Mid(wwsNew(1), 1, 3) +
                                                                   Mid(wwsNew(1), 5, 6)
                    If Len(RTrim(wwsNew(1))) = 12 Then
                        wwsNew(1) = Mid(wwsNew(1), 1,
                                        1) + Mid(wwsNew(1), 3, 3) +
                                    Mid(wwsNew(1), 7, 6)
                    End If

                    ' Yearly total and slot 13 are printed in 11- and 9-character fields,
                    ' following the same order as the layout 1 line.
                    mLinhas(ELmLinhas) = mLinhas(ELmLinhas) + Space(11 - Len(wwsNew(1))) + wwsNew(1)

                    'coluna do salário 13
                    mLinhas(ELmLinhas) = mLinhas(ELmLinhas) + Space(9 - Len(wws(13))) + wws(13)

                End If

                If Frm400x.chk406.Checked = True Then

                    For K0 = 1 To 12

                    Next

                End If
            End If
        Next YY

        'SUBTOTAIS
        OK = 0
        ' The subtotal block is printed only if some run-wide slot ended above zero. This requires
        ' kinds 1 to 3, 11, or the movement source.
        For YY = 1 To 14
            If MMOVV2(YY) > 0 Then
                OK = 1 : Exit For
            End If
        Next

        If OK = 1 Then

            Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos
            Nova_Linha()
            mLinhas(ELmLinhas) = ""

            wColuna = 0
            ' The first subtotal line takes odd slots 1, 3, 5, 7, 9 and 11. At position 13 it
            ' prints totalDesc instead of MMOVV2(13), preceded by two extra spaces. Each value is
            ' right-aligned in 12 characters and followed by 7 spaces.
            For K0 = 1 To 14 Step 2
                If K0 = 13 Then
                    PONTUA(totalDesc, 2)
                    mLinhas(ELmLinhas) = mLinhas(ELmLinhas) + Space(2)
                Else
                    PONTUA(MMOVV2(K0), 2)
                End If

                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) + Space((15 - 3) - Len(wwsNew(1))) + wwsNew(1) + Space(7)
            Next

            Nova_Linha()
            ' The second line is shifted by 9 spaces so its values fall between those of the first
            ' line.
            mLinhas(ELmLinhas) = Space(9)
            ' Takes even slots 2 to 12 in fields 10 characters wide. At position 14, PONTUA is
            ' called again with MMOVV2(13), so the last field shows slot 13 rather than slot 14.
            For K0 = 2 To 15 Step 2
                PONTUA(MMOVV2(K0), 2)
                If K0 = 14 Then mLinhas(ELmLinhas) = mLinhas(ELmLinhas) + Space(2) : PONTUA(MMOVV2(13), 2)
                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) + Space((15 - 5) - Len(wwsNew(1))) + wwsNew(1) + Space(7)
            Next
        End If

        '///////////////////////////////////////////////////////

        Frm200_Mensagem2()

        Timer3x = 1
        wwTimer3x = "4-3"

        ' The report lines are complete at this point; the print form is filled with the "FICHA
        ' FINANCEIRA" title and its option flags.
        Preenche_FrmPrint(0, 0, "S", "N", "N", "FICHA FINANCEIRA ", "SSNNNNS")

        FrmPRINTx.Text = "Lannelor - Ficha Financeira"

        ' Pops this routine from the LocalPro stack. The counter is clamped so an unbalanced pop
        ' can never drive it below zero.
        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub
End Module
