' Reconciles a payroll closing between eSocial and Lannelor: once a closing row with the current
' payroll type and a resultado starting with "1.1." is found, it reads fixed-column eSocial text
' records from mWW, picks each by the three-digit code in columns 1-3, and sums them for six
' sections in order: INSS base, family salary, maternity salary, INSS withheld, FGTS base and
' IRRF. Each eSocial sum is set against the shared Lannelor slots ww1(101) to ww1(107), plus the
' valor_irrf column of xTabTOTAL for IRRF. Lines go into mLinhas after each Nova_Linha call,
' amounts are formatted by PONTUA into wwsNew(1), and the print form shows the result.
Partial Module SR_EvitaDUP

    ''' <summary>
    ''' Compares the eSocial s1299 closing totals with the Lannelor totals section by section,
    ''' building the report in mLinhas. It runs only when a matching closing row exists.
    ''' </summary>
    Sub EvitaDUP_eSocial_Verifica_Botao_Laranja()
        ' Shows the processing notice with "1"; both the early ERRO exit and the normal end of the
        ' method clear it again with a 0 call.
        EvitaDUP_Aviso_em_Processamento("1", "Processando a Verificação do Fechamento do eSocial")
        mParaForm(400) = "200"

        ' The scan below reads xTabeSocial after this load for event "1299" and payroll FolhaUSU;
        ' with no rows, mFind stays 0 and only the information message is shown.
        Call Leitura_TabeSocial("", "1299", 0, "", "", FolhaUSU, "codigo1,acesso")
        Dim xIndice As Int16 = 0
        ' mFind turns 1 when any row matches and then stays 1; it picks the report branch below
        ' and decides at the end whether the print form opens.
        Dim mFind As Int16 = 0
        Dim mFind2 As Int16 = 0
        Dim xFind1 As Int16

        If xTabeSocial.Rows.Count = 0 Then

        Else
            ' ELww is zeroed before the summary routine further down is called; the section loops
            ' later walk mWW from 1 to ELww, so if it is still 0 then every eSocial sum stays
            ' zero.
            ELww = 0
            ' The loop does not stop at the first match, so several matching rows have the same
            ' effect as one.
            For xFind1 = 0 To xTabeSocial.Rows.Count - 1
                xRow_eSocial = xTabeSocial.Rows(xFind1)
                ' Both tests must hold on the same row: folhatipo equal to FolhaUSU_Tipo and the
                ' first four characters of resultado equal to "1.1."; rows of another payroll type
                ' or another result prefix are ignored.
                If FolhaUSU_Tipo = xRow_eSocial.Item("folhatipo") _
                    And Mid(xRow_eSocial.Item("resultado"), 1, 4) = "1.1." Then

                    mFind = 1
                End If
            Next
        End If

        If mFind = 0 Then
            ' Reached when the table is empty or no row matched; no report is built, but the
            ' notice is still cleared at the end.
            MsgBox("Esta Rotina Compara os Valores no Lannelor com o retorno do s1299 do eSocial", vbInformation, "Mensagem 16444: Fechamento s1299 NÂO ENCONTRADO")
        Else

            p1 = 120905

            Opcao = "RELATO_RESUMO"
            Flag_Resuminho_Imprimir = 0
            Imprimir_Resuminho_eSocial("TODOS", "TODOS", 0, "TODOS")

            ' Derives the response folder from Base_Local by keeping all but the last 14
            ' characters of its right-trimmed length and appending the eSocial subfolders.
            ' Example: a trimmed Base_Local of 30 characters keeps its first 16. A trimmed length
            ' under 14 makes the Mid length negative, and Mid throws an ArgumentException.
            eSocial_Path = Mid(Base_Local, 1, Len(RTrim(Base_Local)) - 14) + "eSocial\Arquivos\XML_Transmissao_Consulta_Respostas\"
            ' ERRO is blanked first so the "E" test below can only see a value set by the call on
            ' the next line.
            ERRO = ""
            ' The company number passed is the numeric value of the first four characters of
            ' Empresa_Atual; Val stops at the first character that cannot be part of a number.
            Dim wk_CPF_Valores As Collection = Funcao_CPF_Valores_Obter_S1299(eSocial_Path, Val(Mid(Empresa_Atual, 1, 4)))
            ' ws1 holds each record's type code from columns 1-3 of an mWW line, which decides the
            ' section a record belongs to.
            Dim ws1 As Int16 = 0

            ' eSocial-side sums: wwBaseINSS for the INSS base, ww2 family salary, ww3 maternity
            ' salary, ww4 INSS withheld, ww5 FGTS base and ww6 IRRF. They are Int32, so the values
            ' read through Val become whole numbers when added.
            Dim wwBaseINSS As Int32 = 0
            Dim ww2 As Int32 = 0
            Dim ww3 As Int32 = 0
            Dim ww4 As Int32 = 0
            Dim ww5 As Int32 = 0
            Dim ww6 As Int32 = 0
            Dim ww7 As Int32 = 0

            ' Each ws flag starts at 1 and drops to 0 once its section header is written, so a
            ' header appears only above the first matching record, and not at all when a section
            ' has no records.
            Dim ws2 As Int16 = 1
            Dim ws3 As Int16 = 1
            Dim ws4 As Int16 = 1
            Dim ws5 As Int16 = 1
            Dim ws6 As Int16 = 1
            Dim ws7 As Int16 = 1
            Dim ws8 As Int16 = 1
            Dim vlr_inss_maternidade As Int32

            ' This clears the processing notice and leaves, so no report form is
            ' opened.
            If ERRO = "E" Then
                EvitaDUP_Aviso_em_Processamento(0, "")
                Exit Sub
            End If

            ' Resetting ELmLinhas starts the report buffer from its first slot; each line is then
            ' stored at mLinhas(ELmLinhas) right after a Nova_Linha call.
            ELmLinhas = 0
            Cabec0 = 0
            ' Cabec1 carries the current payroll label and is reused at the end as the print
            ' window title.
            Cabec1 = "Lannelor - eSocial:   Conferencia do Fechamento (s1299) entre o eSocial X Lannelor - " + Frm200x.LBLFolhaAtual.Text
            Cabec2 = "*"
            Cabec3 = "*"

            ' This label prefixes the INSS base detail lines; each later section sets its own.
            wwsNew(101) = "Valor Base INSS no eSocial"

            ww3 = 0
            For z1 = 1 To ELww
                ws1 = Val(Mid(mWW(z1), 1, 3))
                If ws1 = 3 Then
                    Call Texto_NumeroTotal(Mid(mWW(z1), 67, 16))
                    ww3 = ww3 + Val(CampoNumero)
                End If
            Next

            For z1 = 1 To ELww
                ws1 = Val(Mid(mWW(z1), 1, 3))
                ' Type-1 records hold the INSS base by category. The running total takes the value
                ' at columns 67-82, while the detail line prints the value at columns 63-78 of the
                ' same record.
                If ws1 = 1 Then
                    Call Texto_NumeroTotal(Mid(mWW(z1), 67, 16))
                    wwBaseINSS = wwBaseINSS + Val(CampoNumero) + vlr_inss_maternidade
                    Call PONTUA(wwBaseINSS, 2)
                    If ws2 = 1 Then
                        Call Nova_Linha()
                        mLinhas(ELmLinhas) = ">>>  BASE do INSS por Categoria retornado pelo eSocial"
                        Call Nova_Linha()
                        mLinhas(ELmLinhas) = ""
                        Call Nova_Linha()
                        mLinhas(ELmLinhas) = Space(35) + "Filial            Centro Custo       Categoria            Valor"
                        ws2 = 0
                    End If
                    Call Texto_NumeroTotal(Mid(mWW(z1), 63, 16))
                    Call PONTUA(Val(CampoNumero), 2)
                    Call Nova_Linha()
                    ' Detail layout: label, six spaces, branch from columns 7-20, eight spaces,
                    ' cost center from columns 21-30 padded to 20, trimmed category from columns
                    ' 4-6, then the amount right-aligned in 22 characters. Example: an 8-character
                    ' amount gets 14 leading spaces.
                    mLinhas(ELmLinhas) = wwsNew(101) + "      " + Mid(mWW(z1), 7, 14) + Space(8) &
                 Trim(Mid(mWW(z1), 21, 10)) & Space(20 - Len(Trim(Mid(mWW(z1), 21, 10)))) & Trim(Mid(mWW(z1), 4, 3)) & Space(22 - Len(wwsNew(1))) + wwsNew(1)
                End If
            Next

            Call PONTUA(wwBaseINSS, 2)
            ' Each result is copied out of wwsNew(1) before the next PONTUA call, because the
            ' total and difference lines all read that same slot; wwsNew(11) holds the eSocial
            ' text and wwsNew(12) the Lannelor text.
            wwsNew(11) = wwsNew(1)
            ' ww1(101) is the Lannelor INSS base; ww1 is filled outside this method and is only
            ' read here.
            Call PONTUA(ww1(101), 2)
            wwsNew(12) = wwsNew(1)

            Call Nova_Linha()
            ' The dashed rule starts at column 86 and underlines the amount column above the
            ' totals.
            mLinhas(ELmLinhas) = Space(85) + StrDup(15, "-")
            Call Nova_Linha()
            mLinhas(ELmLinhas) = "Base TOTAL do INSS da EMPRESA no eSocial" + StrDup(39, ".") + Space(20 - Len(wwsNew(11))) + wwsNew(11)
            Call Nova_Linha()
            mLinhas(ELmLinhas) = "Base TOTAL do INSS da EMPRESA no Lannelor" + StrDup(39, ".") + Space(20 - Len(wwsNew(12))) + wwsNew(12)

            ' The difference is eSocial minus Lannelor, so a positive value means eSocial reported
            ' more. Totals are Int32 and compared exactly, so a difference of one unit prints
            ' ERRO.
            Call PONTUA(wwBaseINSS - ww1(101), 2)
            If wwBaseINSS - ww1(101) = 0 Then
                ' The two-space prefix separates the verdict from the difference amount it is
                ' appended to.
                wwsNew(2) = "  OK"
            Else
                wwsNew(2) = "  ERRO"
            End If

            Call Nova_Linha()
            mLinhas(ELmLinhas) = "DIFERENÇA Base TOTAL do INSS da EMPRESA no eSocial - Lannelor" + StrDup(20, ".") + Space(19 - Len(wwsNew(1))) + wwsNew(1) + wwsNew(2)

            'SALARIO FAMILIA
            'SALARIO FAMILIA

            wwBaseINSS = 0
            ' The label is reassigned for each section because the shared detail-line format
            ' begins with wwsNew(101).
            wwsNew(101) = "Valor Sal.Familia no eSocial"

            Call Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos_Duplos

            For z1 = 1 To ELww
                ws1 = Val(Mid(mWW(z1), 1, 3))
                ' Type-2 records hold family salary; as in the INSS base section, the sum uses
                ' columns 67-82 and the listing uses columns 63-78.
                If ws1 = 2 Then
                    Call Texto_NumeroTotal(Mid(mWW(z1), 67, 16))
                    ww2 = ww2 + Val(CampoNumero)
                    If ws3 = 1 Then
                        Call Nova_Linha()
                        mLinhas(ELmLinhas) = ">>>  SALARIO FAMILIA por Categoria retornado pelo eSocial"
                        Call Nova_Linha()
                        mLinhas(ELmLinhas) = ""
                        Call Nova_Linha()
                        mLinhas(ELmLinhas) = Space(35) + "Filial            Centro Custo       Categoria            Valor"
                        ws3 = 0
                    End If
                    Call Texto_NumeroTotal(Mid(mWW(z1), 63, 16))
                    Call PONTUA(Val(CampoNumero), 2)
                    Call Nova_Linha()
                    mLinhas(ELmLinhas) = wwsNew(101) + "      " + Mid(mWW(z1), 7, 14) + Space(8) &
                 Trim(Mid(mWW(z1), 21, 10)) & Space(20 - Len(Trim(Mid(mWW(z1), 21, 10)))) & Trim(Mid(mWW(z1), 4, 3)) & Space(22 - Len(wwsNew(1))) + wwsNew(1)
                End If
            Next

            Call PONTUA(ww2, 2)
            wwsNew(11) = wwsNew(1)
            ' ww1(103) is the Lannelor family salary total.
            Call PONTUA(ww1(103), 2)
            wwsNew(12) = wwsNew(1)

            Call Nova_Linha()
            mLinhas(ELmLinhas) = Space(85) + StrDup(15, "-")
            Call Nova_Linha()
            ' From here the total fields are 14 characters wide, and 13 in the FGTS and IRRF
            ' sections; a longer formatted amount gives Space a negative count, which throws an
            ' ArgumentException.
            mLinhas(ELmLinhas) = "VALOR do SALARIO FAMILIA da EMPRESA no eSocial" + StrDup(39, ".") + Space(14 - Len(wwsNew(11))) + wwsNew(11)
            Call Nova_Linha()
            mLinhas(ELmLinhas) = "VALOR do SALARIO FAMILIA da EMPRESA no Lannelor" + StrDup(39, ".") + Space(14 - Len(wwsNew(12))) + wwsNew(12)

            Call PONTUA(ww2 - ww1(103), 2)
            If ww2 - ww1(103) = 0 Then
                wwsNew(2) = "  OK"
            Else
                wwsNew(2) = "  ERRO"
            End If

            Call Nova_Linha()
            mLinhas(ELmLinhas) = "DIFERENÇA do SALARIO FAMILIA da EMPRESA no eSocial - Lannelor" + StrDup(25, ".") + Space(14 - Len(wwsNew(1))) + wwsNew(1) + wwsNew(2)

            'SALARIO MATERNIDADE
            'SALARIO MATERNIDADE

            ww2 = 0
            ' Resetting ww3 discards the type-3 sum taken right after the headings were set, so
            ' the maternity total below counts each type-3 record once.
            ww3 = 0
            wwsNew(101) = "Valor Sal.Matern. no eSocial"

            Call Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos_Duplos

            For z1 = 1 To ELww
                ws1 = Val(Mid(mWW(z1), 1, 3))
                ' Type-3 records hold maternity salary, summed from columns 67-82 and listed from
                ' columns 63-78.
                If ws1 = 3 Then
                    Call Texto_NumeroTotal(Mid(mWW(z1), 67, 16))
                    ww3 = ww3 + Val(CampoNumero)
                    If ws4 = 1 Then
                        Call Nova_Linha()
                        mLinhas(ELmLinhas) = ">>>  SALARIO MATERNIDADE por Categoria retornado pelo eSocial"
                        Call Nova_Linha()
                        mLinhas(ELmLinhas) = ""
                        Call Nova_Linha()
                        mLinhas(ELmLinhas) = Space(35) + "Filial            Centro Custo       Categoria            Valor"
                        ws4 = 0
                    End If
                    Call Texto_NumeroTotal(Mid(mWW(z1), 63, 16))
                    Call PONTUA(Val(CampoNumero), 2)
                    Call Nova_Linha()
                    mLinhas(ELmLinhas) = wwsNew(101) + "      " + Mid(mWW(z1), 7, 14) + Space(8) &
                 Trim(Mid(mWW(z1), 21, 10)) & Space(20 - Len(Trim(Mid(mWW(z1), 21, 10)))) & Trim(Mid(mWW(z1), 4, 3)) & Space(22 - Len(wwsNew(1))) + wwsNew(1)
                End If
            Next

            Call PONTUA(ww3, 2)
            wwsNew(11) = wwsNew(1)
            ' ww1(104) is the Lannelor maternity salary total.
            Call PONTUA(ww1(104), 2)
            wwsNew(12) = wwsNew(1)

            Call Nova_Linha()
            mLinhas(ELmLinhas) = Space(85) + StrDup(15, "-")
            Call Nova_Linha()
            mLinhas(ELmLinhas) = "VALOR do SALARIO MATERNIDADE da EMPRESA no eSocial" + StrDup(35, ".") + Space(14 - Len(wwsNew(11))) + wwsNew(11)
            Call Nova_Linha()
            mLinhas(ELmLinhas) = "VALOR do SALARIO MATERNIDADE da EMPRESA no Lannelor" + StrDup(35, ".") + Space(14 - Len(wwsNew(12))) + wwsNew(12)

            Call PONTUA(ww3 - ww1(104), 2)
            If ww3 - ww1(104) = 0 Then
                wwsNew(2) = "  OK"
            Else
                wwsNew(2) = "  ERRO"
            End If

            Call Nova_Linha()
            mLinhas(ELmLinhas) = "DIFERENÇA do SALARIO MATERNIDADE da EMPRESA no eSocial - Lannelor" + StrDup(21, ".") + Space(14 - Len(wwsNew(1))) + wwsNew(1) + wwsNew(2)

            'INSS
            'INSS

            ww3 = 0

            Call Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos_Duplos
            Call Nova_Linha()
            ' INSS withheld has no per-record listing: type-991 records are only summed.
            mLinhas(ELmLinhas) = ">>>  INSS DESCONTADO "
            Call Nova_Linha()
            mLinhas(ELmLinhas) = ""
            For z1 = 1 To ELww
                ws1 = Val(Mid(mWW(z1), 1, 3))
                If ws1 = 991 Then
                    ' Unlike the category sections, this sum takes the value at columns 63-78.
                    ' Example: two 991 records whose values come out as 150 and 250 give ww4 =
                    ' 400, which is compared with ww1(102).
                    Call Texto_NumeroTotal(Mid(mWW(z1), 63, 16))
                    ww4 = ww4 + Val(CampoNumero)
                End If
            Next

            Call PONTUA(ww4, 2)
            wwsNew(11) = wwsNew(1)
            Call PONTUA(ww1(102), 2)
            wwsNew(12) = wwsNew(1)

            Call Nova_Linha()
            mLinhas(ELmLinhas) = "VALOR INSS DESCONTADO no eSocial" + StrDup(53, ".") + Space(14 - Len(wwsNew(11))) + wwsNew(11)
            Call Nova_Linha()
            mLinhas(ELmLinhas) = "VALOR INSS DESCONTADO no Lannelor" + StrDup(53, ".") + Space(14 - Len(wwsNew(12))) + wwsNew(12)

            Call PONTUA(ww4 - ww1(102), 2)
            If ww4 - ww1(102) = 0 Then
                wwsNew(2) = "  OK"
            Else
                wwsNew(2) = "  ERRO"
            End If

            Call Nova_Linha()
            mLinhas(ELmLinhas) = "DIFERENÇA INSS DESCONTADO no eSocial - Lannelor" + StrDup(39, ".") + Space(14 - Len(wwsNew(1))) + wwsNew(1) + wwsNew(2)

            'BASE FGTS
            'BASE FGTS

            ww4 = 0
            wwsNew(101) = "Valor Base FGTS no eSocial"

            Call Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos_Duplos
            Call Nova_Linha()
            mLinhas(ELmLinhas) = ">>>  BASE FGTS "
            Call Nova_Linha()
            mLinhas(ELmLinhas) = ""
            For z1 = 1 To ELww
                ws1 = Val(Mid(mWW(z1), 1, 3))
                ' Type-993 records hold the FGTS base by type, and their columns 4-6 are printed
                ' under the Tipo heading; the sum uses columns 67-82 and the listing uses columns
                ' 63-78.
                If ws1 = 993 Then
                    Call Texto_NumeroTotal(Mid(mWW(z1), 67, 16))
                    ww5 = ww5 + Val(CampoNumero)
                    If ws6 = 1 Then
                        Call Nova_Linha()
                        mLinhas(ELmLinhas) = ">>>  BASE FGTS por Tipo retornado pelo eSocial"
                        Call Nova_Linha()
                        mLinhas(ELmLinhas) = ""
                        Call Nova_Linha()
                        mLinhas(ELmLinhas) = Space(35) + "Filial            Centro Custo        Tipo                Valor"
                        ws6 = 0
                    End If
                    Call Texto_NumeroTotal(Mid(mWW(z1), 63, 16))
                    Call PONTUA(Val(CampoNumero), 2)
                    Call Nova_Linha()
                    ' The amount field here is 23 characters wide, one more than in the category
                    ' sections.
                    mLinhas(ELmLinhas) = wwsNew(101) + "      " + Mid(mWW(z1), 7, 14) + Space(8) &
                 Trim(Mid(mWW(z1), 21, 10)) & Space(20 - Len(Trim(Mid(mWW(z1), 21, 10)))) & Trim(Mid(mWW(z1), 4, 3)) & Space(23 - Len(wwsNew(1))) + wwsNew(1)
                End If
            Next

            Call Nova_Linha()
            mLinhas(ELmLinhas) = Space(85) + StrDup(15, "-")

            Call PONTUA(ww5, 2)
            wwsNew(11) = wwsNew(1)
            ' The Lannelor side of the FGTS base is the sum of two slots. Example: eSocial 1000
            ' against 700 + 300 gives 0 and OK.
            Call PONTUA(ww1(105) + ww1(106), 2)
            wwsNew(12) = wwsNew(1)

            Call Nova_Linha()
            mLinhas(ELmLinhas) = "BASE FGTS no eSocial" + StrDup(66, ".") + Space(13 - Len(wwsNew(11))) + wwsNew(11)
            Call Nova_Linha()
            mLinhas(ELmLinhas) = "BASE FGTS no Lannelor" + StrDup(66, ".") + Space(13 - Len(wwsNew(12))) + wwsNew(12)

            ' The two Lannelor slots are subtracted one at a time, which gives the same result as
            ' subtracting their sum.
            Call PONTUA(ww5 - ww1(105) - ww1(106), 2)
            If ww5 - ww1(105) - ww1(106) = 0 Then
                wwsNew(2) = "  OK"
            Else
                wwsNew(2) = "  ERRO"
            End If

            Call Nova_Linha()
            mLinhas(ELmLinhas) = "DIFERENÇA FGTS no eSocial - Lannelor" + StrDup(51, ".") + Space(13 - Len(wwsNew(1))) + wwsNew(1) + wwsNew(2)

            'IRRF
            'IRRF

            If FolhaUSU_Tipo = "1" Then
                ' With payroll type "1" the IRRF comparison is skipped: only a notice line is
                ' written, without the double rule that opens the other sections, and no OK or
                ' ERRO is produced.
                Call Nova_Linha()
                mLinhas(ELmLinhas) = ">>>  DESCONTO IRRF - Folha 13o.Final - IRRF será enviado junto com a Folha de Dezembro"
            Else

                Call Nova_Linha()
                mLinhas(ELmLinhas) = Linha_Tracos_Duplos
                Call Nova_Linha()
                mLinhas(ELmLinhas) = ">>>  DESCONTO IRRF "
                Call Nova_Linha()
                mLinhas(ELmLinhas) = ""

                wwsNew(101) = "Valor IRRF no eSocial"

                Dim wTotalIRRF_13 As Int32 = 0

                ' The loop below reads xTabTOTAL after this load; if it has no rows, the 13th
                ' salary sum stays 0, its lines are not printed and nothing extra is subtracted.
                Call Leitura_TabTotal(0, FolhaUSU, 0, "1", "")

                For z1 = 0 To xTabTOTAL.Rows.Count - 1
                    xRow_TOTAL = xTabTOTAL.Rows(z1)
                    ' This sum is reported and subtracted as the 13th salary IRRF on the Lannelor
                    ' side.
                    wTotalIRRF_13 = wTotalIRRF_13 + xRow_TOTAL.Item("valor_irrf")
                Next

                For z1 = 1 To ELww
                    ws1 = Val(Mid(mWW(z1), 1, 3))
                    ' Type-995 records hold IRRF; the sum and the listing both use columns 63-78.
                    ' The listing has no category column, and the amount sits in a 15-character
                    ' field after the cost center.
                    If ws1 = 995 Then
                        Call Texto_NumeroTotal(Mid(mWW(z1), 63, 16))
                        ww6 = ww6 + Val(CampoNumero)
                        If ws7 = 1 Then
                            Call Nova_Linha()
                            mLinhas(ELmLinhas) = ">>>  IRRF por Tipo retornado pelo eSocial"
                            Call Nova_Linha()
                            mLinhas(ELmLinhas) = ""
                            Call Nova_Linha()
                            mLinhas(ELmLinhas) = Space(35) + "Filial            Centro Custo                             Valor"
                            ws7 = 0
                        End If
                        Call Texto_NumeroTotal(Mid(mWW(z1), 63, 16))
                        Call PONTUA(Val(CampoNumero), 2)
                        Call Nova_Linha()
                        mLinhas(ELmLinhas) = wwsNew(101) + "      " + Mid(mWW(z1), 7, 14) + Space(8) &
                     Trim(Mid(mWW(z1), 21, 10)) & Space(20 - Len(Trim(Mid(mWW(z1), 21, 10)))) & Space(15 - Len(wwsNew(1))) + wwsNew(1)
                    End If
                Next

                Call PONTUA(ww6, 2)
                wwsNew(11) = wwsNew(1)

                Call PONTUA(ww6, 2)
                wwsNew(11) = wwsNew(1)
                ' ww1(107) is the Lannelor IRRF total before the 13th salary sum is added.
                Call PONTUA(ww1(107), 2)
                wwsNew(12) = wwsNew(1)

                Call Nova_Linha()
                mLinhas(ELmLinhas) = "IRRF no eSocial - Total" + StrDup(66, ".") + Space(13 - Len(wwsNew(11))) + wwsNew(11)
                Call Nova_Linha()
                mLinhas(ELmLinhas) = "IRRF no Lannelor" + StrDup(56, ".") + Space(13 - Len(wwsNew(12))) + wwsNew(12)

                If wTotalIRRF_13 > 0 Then

                    Call PONTUA(wTotalIRRF_13, 2)
                    wwsNew(13) = wwsNew(1)

                    Call Nova_Linha()
                    mLinhas(ELmLinhas) = "IRRF no Lannelor - 13o.Salário" + StrDup(42, ".") + Space(13 - Len(wwsNew(13))) + wwsNew(13)

                    ' The combined line replaces wwsNew(12) with ww1(107) plus the 13th salary
                    ' sum, the same amount the difference below takes off the eSocial total.
                    Call PONTUA(ww1(107) + wTotalIRRF_13, 2)
                    wwsNew(12) = wwsNew(1)

                    Call Nova_Linha()
                    mLinhas(ELmLinhas) = "IRRF no Lannelor - Total" + StrDup(66, ".") + Space(13 - Len(wwsNew(12))) + wwsNew(12)

                End If

                ' The 13th salary IRRF is always subtracted, but it is only printed when positive.
                ' Example: eSocial 1500, Lannelor 1200, 13th 300 gives a difference of 0 and OK.
                Call PONTUA(ww6 - ww1(107) - wTotalIRRF_13, 2)
                If ww6 - ww1(107) - wTotalIRRF_13 = 0 Then
                    wwsNew(2) = "  OK"
                Else
                    wwsNew(2) = "  ERRO"
                End If

                Call Nova_Linha()
                mLinhas(ELmLinhas) = "DIFERENÇA IRRF no eSocial - Lannelor" + StrDup(54, ".") + Space(13 - Len(wwsNew(1))) + wwsNew(1) + wwsNew(2)

                ww6 = 0
            End If
        End If

        ' This runs on both branches, so the notice is cleared even when no closing was found;
        ' the print form opens only when one was found.
        EvitaDUP_Aviso_em_Processamento(0, "")
        ' mFind is 1 only on the branch that built the report; the early ERRO exit returns before
        ' reaching this point, so no form opens there.
        If mFind = 1 Then
            Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
            ' The title is set after Preenche_FrmPrint returns and uses the same Cabec1 heading
            ' built before the sections.
            FrmPRINTx.Text = Cabec1
        End If
    End Sub

End Module
