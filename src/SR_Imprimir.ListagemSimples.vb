' Builds the simple employee listing as text lines in mLinhas from the rows that
' SQLTexto_Frm400_TabCAD leaves in xTabCAD. Each row passes through a chain of filters that share
' the iSit flag. The filters read Frm400x labels and the mselVINC, mselREG, mselCC and mselLT
' selection arrays. Once a filter clears iSit, later filters cannot set it again; only the
' dismissal-date check can re-admit a row. When the two-character ordering code is 03 to 08,
' accepted rows are grouped by cost centre, work location or branch, with a quantity line at each
' group change. The routine pushes its name onto LocalPro, closes the databases and then hands the
' lines to Preenche_FrmPrint.
Partial Module SR_Imprimir


    Public Sub Imprimir_Funcionarios_ListagemSimples()

        ' Pushes this routine's name onto the LocalPro stack; the decrement at the end pops it
        ' again.
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Imprimir = Imprimir_Funcionarios_ListagemSimples"

        Dim i As String = ""
        Dim j As Integer
        Dim tSql As String
        Dim xSit As String
        Dim iSit As Short = 0
        Dim xPagina As Short = 0
        Dim xQuantidade As Short = 0
        Dim x41 As Short = 0
        Dim tSit As String = ""
        Dim ii As Integer = 0
        Dim x40 As Short = 0
        Dim x222 As Integer = 0

        Cabec1 = "Relação dos Funcionários"
        Cabec2 = "Registro   NOME" & Space(43) & "DATA ADMISSAO"
        ' The extra header column appears only for this F10Cliente value, matching the cost centre
        ' text appended to each line further down.
        If F10Cliente = 801 Then
            Cabec2 = Cabec2 & Space(4) & "CENTRO DE CUSTO"
        End If

        Cabec3 = "*"
        ' The first line starts a page with its header.
        Cabec0 = 0
        Linha_Atual_Pagina = 999

        ' The first character of lbl405b is read as a number and later passed to
        ' Linhas_Entre_Registros; Val turns a non-digit into 0.
        j = Val(Mid(Frm400x.lbl405b.Text, 1, 1))

        ' One-character situation code: T accepts every row, A non-dismissed rows, D dismissed
        ' rows, and 1 to 4 non-dismissed rows subject to a leave check.
        xSit = Mid(Frm400x.lbl406b.Text, 1, 1)

        db_Flag = 1

        Call EvitaDUP_Aviso_em_Processamento(1, "Montando a Listagem Simples dos Funcionários")

        Call SQLTexto_Frm400_TabCAD()

        ' Two-character ordering code; 01 and 02 produce no grouping and no per-group quantity
        ' lines.
        tSit = Mid(Frm400x.lbl401b.Text, 1, 2)

        Call Pbar1_Prepara(xTabCAD.Rows.Count)

        For ii = 0 To xTabCAD.Rows.Count - 1
            Call Pbar1_Rotina()

            xRow_CAD = xTabCAD.Rows(ii)

            ' Reset for each row, so a situation code matching none of the cases below leaves the
            ' row excluded.
            iSit = 0

            If xSit = "T" Then
                iSit = 1
            End If

            If xSit = "A" And xRow_CAD.Item("situacao") <> "D" Then
                iSit = 1
            End If

            If xSit = "D" And xRow_CAD.Item("situacao") = "D" Then
                iSit = 1
            End If

            ' Codes 1 and 2 check leave on today's date, while 3 and 4 check it over
            ' FolhaUSU_DataI to FolhaUSU_DataF. Odd codes keep rows with no leave (ELafasta = 0)
            ' and even codes keep rows on leave. For example, code 4 with ELafasta 0 clears iSit.
            If xRow_CAD.Item("situacao") <> "D" And
         (xSit = "1" Or xSit = "2" Or xSit = "3" Or xSit = "4") Then
                iSit = 1
                Acesso_TabCAD = xRow_CAD.Item("registro")
                If xSit = "1" Or xSit = "2" Then
                    Call Verifica_AFASTAMENTO(HojeInvertido, HojeInvertido, "II")
                End If
                If xSit = "3" Or xSit = "4" Then
                    Call Verifica_AFASTAMENTO(FolhaUSU_DataI, FolhaUSU_DataF, "II")
                End If
                If ELafasta = 0 Then
                    If xSit = "2" Or xSit = "4" Then
                        iSit = 0
                    End If
                End If
                If ELafasta > 0 Then
                    If xSit = "1" Or xSit = "3" Then
                        iSit = 0
                    End If
                End If
            End If

            ' When lblTunelTempo1 is visible, CampoNumero is rearranged from day-month-year
            ' positions to year-month-day, so 15032021 becomes 20210315 and can be compared with
            ' datademissao. Under D, rows dismissed after that date are dropped; under A, they are
            ' listed as still employed.
            If xRow_CAD.Item("situacao") = "D" Then
                If Frm200x.lblTunelTempo1.Visible = True Then
                    Call Texto_NumeroTotal(Frm200x.lblTunelTempo2.Text)
                    CampoNumero = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
                    If xSit = "D" Then
                        If xRow_CAD.Item("datademissao") > CampoNumero Then
                            iSit = 0
                        End If
                    ElseIf xSit = "A" Then
                        If xRow_CAD.Item("datademissao") > CampoNumero Then
                            iSit = 1
                        End If
                    End If
                End If
            End If

            ' Anyone admitted after the payroll end date is excluded, whatever the earlier tests
            ' decided.
            If xRow_CAD.Item("dataadmissao") > FolhaUSU_DataF Then
                iSit = 0
            End If
            ' Each selection list narrows only when it has entries: iSit is cleared and set back
            ' only if the row matches one of the 1-based entries.
            If ELselVINC > 0 And iSit = 1 Then
                iSit = 0
                For x40 = 1 To ELselVINC
                    If xRow_CAD.Item("vinculo") = mselVINC(x40) Then
                        iSit = 1 : Exit For
                    End If
                Next x40
            End If

            If iSit = 1 And ELselREG > 0 Then
                iSit = 0
                For x40 = 1 To ELselREG
                    If mselREG(x40) = xRow_CAD.Item("registro") Then
                        iSit = 1 : Exit For
                    End If
                Next x40
            End If

            ' A blank first six characters of lbl432b means no branch filter; otherwise both sides
            ' go through Val, so "000012" matches 12.
            If iSit = 1 And RTrim(Mid(Frm400x.lbl432b.Text, 1, 6)) <> "" Then
                iSit = 0
                If Val(xRow_CAD.Item("filialw")) = Val(Mid(Frm400x.lbl432b.Text, 1, 6)) Then
                    iSit = 1
                End If
            End If

            If iSit = 1 And ELselCC > 0 Then
                iSit = 0
                For x40 = 1 To ELselCC
                    ' Only the first 16 characters of each selected cost centre entry are
                    ' compared, with trailing spaces trimmed on both sides.
                    If RTrim(xRow_CAD.Item("centrocustow")) = RTrim(Mid(mselCC(x40), 1, 16)) Then
                        iSit = 1 : Exit For
                    End If
                Next x40
            End If

            If iSit = 1 And ELselLT > 0 Then
                iSit = 0
                For x40 = 1 To ELselLT
                    ' Work location entries are matched on the numeric value of their first six
                    ' characters.
                    If xRow_CAD.Item("localtrabalhow") = Val(Mid(mselLT(x40), 1, 6)) Then
                        iSit = 1 : Exit For
                    End If
                Next x40
            End If

            If iSit = 1 Then

                ' On a change of group key, the previous group's count is written if non-zero and
                ' the counter is reset. Checking chk441 forces a new page.
                ' EvitaDUP_LinhaCC_LinhaLT is then called with the uFilial, uCC, uLT and uTomador
                ' values as they stand at that moment.
                If tSit <> "01" And tSit <> "02" Then
                    OK = 0
                    If tSit = "03" Or tSit = "04" Then
                        If RTrim(uCC) <> RTrim(xRow_CAD.Item("centrocustow")) Then
                            If xQuantidade > 0 Then
                                Call Nova_Linha()
                                mLinhas(ELmLinhas) = "Quantidade = " & Str(xQuantidade)
                            End If
                            xQuantidade = 0
                            If Frm400x.chk441.Checked = True Then
                                Linha_Atual_Pagina = 999
                            End If
                            Call EvitaDUP_LinhaCC_LinhaLT(uFilial, uCC, uLT, uTomador, 1)
                        End If
                    ElseIf tSit = "05" Or tSit = "06" Then
                        If uLT <> xRow_CAD.Item("localtrabalhow") Then
                            If xQuantidade > 0 Then
                                Call Nova_Linha()
                                mLinhas(ELmLinhas) = "Quantidade = " & Str(xQuantidade)
                            End If
                            xQuantidade = 0
                            If Frm400x.chk441.Checked = True Then
                                Linha_Atual_Pagina = 999
                            End If
                            Call EvitaDUP_LinhaCC_LinhaLT(uFilial, uCC, uLT, uTomador, 1)
                        End If
                    ElseIf tSit = "07" Or tSit = "08" Then
                        If uFilial <> xRow_CAD.Item("filialw") Then
                            If xQuantidade > 0 Then
                                Call Nova_Linha()
                                mLinhas(ELmLinhas) = "Quantidade = " & Str(xQuantidade)
                                xQuantidade = 0
                            End If
                            If Frm400x.chk441.Checked = True Then
                                Linha_Atual_Pagina = 999
                            End If
                            Call EvitaDUP_LinhaCC_LinhaLT(uFilial, uCC, uLT, uTomador, 1)
                        End If
                    End If
                    ' The last-seen key is updated only after the comparison, so the next row is
                    ' compared against this one.
                    If tSit = "03" Or tSit = "04" Then
                        uCC = xRow_CAD.Item("centrocustow")
                    End If
                    If tSit = "05" Or tSit = "06" Then
                        uLT = xRow_CAD.Item("localtrabalhow")
                    End If
                    If tSit = "07" Or tSit = "08" Then
                        uFilial = xRow_CAD.Item("filialw")
                    End If
                End If

                Call Nova_Linha()
                Call EvitaDUP_Linha_Matricula_Situacao_Nome("SIM", "N")
                Call BarraData(xRow_CAD.Item("dataadmissao"), "I")
                ' The name text is padded to column 60 before the admission date is added.
                mLinhas(ELmLinhas) = Trim(wwsNew(1)) & Space(60 - Len(Trim(wwsNew(1)))) & wd

                If xRow_CAD.Item("situacao") = "D" Then
                    Call BarraData(xRow_CAD.Item("datademissao"), "I")
                    ' Dismissed rows get their dismissal date placed after column 70.
                    mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) & Space(70 - Len(RTrim(mLinhas(ELmLinhas)))) & "   Demitido em " & wd
                Else
                    If xSit = "2" Or xSit = "4" Then
                        ' mAfastaDATAS(1) holds the leave start in characters 1 to 8 and the end
                        ' in 9 to 16. An end of 99999999 is printed as having no return. This text
                        ' is only added for codes 2 and 4, where the row was kept because of the
                        ' leave.
                        Call BarraData(Mid(mAfastaDATAS(1), 1, 8), "I")
                        wwsNew(31) = wd
                        If Mid(mAfastaDATAS(1), 9, 8) = "99999999" Then
                            wwsNew(32) = "   sem Retorno"
                        Else
                            Call BarraData(Mid(mAfastaDATAS(1), 9, 8), "I")
                            wwsNew(32) = " a " & wd
                        End If
                        mLinhas(ELmLinhas) = RTrim(mLinhas(ELmLinhas)) & Space(70 - Len(RTrim(mLinhas(ELmLinhas)))) & "Afastado: " & wwsNew(31) & wwsNew(32)
                    End If
                End If
                If F10Cliente = 801 Then
                    Call Leitura_TabCC("", xRow_CAD.Item("centrocusto"), "")
                    ' Row(0) is read only when the cost centre lookup returned a row.
                    If xTabCC.Rows.Count > 0 Then
                        xRow_CC = xTabCC.Rows(0)
                        mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "     " & Trim(xRow_CAD.Item("centrocusto")) & " - " + xRow_CC.Item("nome")
                    End If
                End If
                ' Adds the spacing chosen by j between records.
                Call Linhas_Entre_Registros(j)
                ' xPagina counts every listed row for the final total, while xQuantidade counts
                ' only the current group.
                xPagina = xPagina + 1
                xQuantidade = xQuantidade + 1
            End If
        Next

        ' Writes the count of the last group, which no key change ever closes.
        If tSit <> "01" And tSit <> "02" Then
            Call Nova_Linha()
            mLinhas(ELmLinhas) = "Quantidade = " & Str(xQuantidade)
        End If

        Call Nova_Linha()
        mLinhas(ELmLinhas) = Linha_Tracos

        Call Nova_Linha()
        mLinhas(ELmLinhas) = "Quantidade Total de Registros Listados: " & Str(xPagina)

        FrmPRINTx.Text = "Lannelor - Listagem Simples dos Funcionários"
        ' Cleared again after the loop; it was set to 1 before the rows were processed.
        db_Flag = 0

        Call EvitaDUP_Aviso_em_Processamento(2, "")

        Call ACCESS_DATABASE_ABRIR_FECHAR("FECHAR")
        Call BANCODADOS_FECHAR_2022("S", "S", "N")
        ' When all companies are being processed, the print form is filled only once wwsNew(100)
        ' holds "FIM".
        If Frm400x.chkTodasEmpresas.Checked = False Then
            Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
        Else
            If wwsNew(100) = "FIM" Then
                Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
            End If
        End If

        ' Pops this routine from the LocalPro stack, never letting the depth go below zero.
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

End Module
