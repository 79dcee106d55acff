' Works out which recurring payroll entries (the rows already loaded in xTabFIX) apply to the
' employee in xRow_CAD for the current run, and writes each accepted entry's quantity, value and
' origin flag into the per-verba slots of MMOVq, MMOVV and MMOVo. Each row starts accepted and
' passes through a series of filters that can clear the flag `ok`: installment counts, period
' limits, employee attributes, salary band, and vacation rules. An accepted row's amount is then
' priced by its lote and scaled for vacation days, leave, admission month, 13th-salary months,
' termination or the 13th advance percentage, depending on Opcao and FolhaUSU_Tipo. Every table,
' counter and result is a shared module-level variable that this routine reads or overwrites; it
' loads none of its inputs itself. When Memo is positive, each decision is also appended to
' mLinhas through Nova_Linha as a readable diagnostic trace.
Partial Module SR_Calculo


    Public Sub Calculo_Mov_Fixo(ByVal wPbar As String)

        Dim DiasFev As Short
        Dim wUsada As Short
        Dim Tem As Short
        Dim wTemp As Integer
        Dim wUsadas As Short
        Dim wDataADM As String
        Dim wContador As Integer
        Dim ok As Short
        Dim z0 As Integer

        ' Pushes this routine's name onto the LocalPro trace stack. Both exits, the early return
        ' on a salary-base error and the normal end, decrement ELLocal and clamp it at zero, so
        ' any new exit path must do the same.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Calculo = Calculo_Mov_Fixo"

        ' DiasFev is the divisor for vacation proration. It is 30 except for February payrolls,
        ' which use 28, or 29 in leap years. FolhaUSU_DataI is read as YYYYMMDD.
        DiasFev = 30 'Macete para resolver o Dia 29 quando for FEVEREIRO e for Tipo E
        If Mid$(FolhaUSU_DataI, 5, 2) = "02" Then
            DiasFev = 28
            If Date.IsLeapYear(Val(Mid$(FolhaUSU_DataI, 1, 4))) Then
                DiasFev = 29
            End If
        End If

        ' Tem becomes 1 as soon as any row is accepted. After the loop it decides whether the "no
        ' recurring entry fits this employee" message is written.
        Tem = 0

        ' The vacation-provision report runs with Memo forced to 0, so none of the diagnostic
        ' branches below write lines for it. Because Memo is shared, it is still 0 when this
        ' routine returns.
        If Opcao = "RELATO_PROVISAO_FERIAS" Then
            Memo = 0
        End If
        ' Writes the section header line. ZeroAntes leaves the padded MemoID in CampoZero, which
        ' the header text then reads.
        If Memo > 0 Then 'Este codigo de if Memo apenas registra no Diagnostico
            MemoID = 52150
            Call ZeroAntes(MemoID, 6)
            Call Nova_Linha()
            mLinhas(ELmLinhas) = "Memória: " & CampoZero & " = Verificando Movimento Fixo"
        End If

        ' On an empty table the loop is skipped, and the "table is empty" note is appended to the
        ' header line written above.
        If xTabFIX.Rows.Count > 0 Then
            For z0 = 0 To xTabFIX.Rows.Count - 1
                ' Each row is assumed applicable until a check clears ok. The first group of
                ' checks runs unconditionally; the second group runs only if ok is still 1 after
                ' the installment test.
                ok = 1
                xRow_FIX = xTabFIX.Rows(z0)

                ' Rows with nas_ferias 9 are only used by the vacation calculation and the
                ' vacation-provision report. Every other Opcao drops them here.
                If xRow_FIX("nas_ferias") = 9 And (Opcao <> "RELATO_PROVISAO_FERIAS" And Opcao <> "FERIAS_CALCULO") Then
                    ok = 0
                End If

                If xRow_FIX("situacao") = "D" Then
                    ok = 0
                End If

                ' A registro of 0 means the row is not tied to one employee. A positive registro
                ' keeps the row only for that employee.
                If xRow_FIX("registro") > 0 And xRow_FIX("registro") <> xRow_CAD("registro") Then
                    ok = 0
                End If

                ' A positive folhaparada acts as a stop period: once FolhaUSU is equal to or later
                ' than it, the row is skipped.
                If Val(xRow_FIX("folhaparada")) > 0 Then
                    If xRow_FIX("folhaparada") <= FolhaUSU And ok = 1 Then
                        ok = 0
                    End If
                End If

                ' Installment handling applies only when both qtd and valor are positive. The
                ' limit then comes from qtd or valor depending on the verba type, and ww1(10)
                ' keeps that limit for the diagnostic text.
                If ok = 1 And xRow_FIX("qtd") > 0 And xRow_FIX("valor") > 0 Then 'VERIFICA SE ESTE MOV FIXO NAO TEM UMA PARCELA
                    ' A null parcelas_before counts as zero installments already taken.
                    If xRow_FIX.IsNull("parcelas_before") Then
                        wUsadas = 0
                    Else
                        wUsadas = xRow_FIX("parcelas_before")
                    End If
                    ' Adds the installments found in mselCIm to those recorded before Lannelor. An
                    ' entry matches on registro (chars 1-6), verba (chars 7-10) and acesso (chars
                    ' 31-38). Example: parcelas_before 2 plus 3 matches gives wUsadas 5.
                    For wContador = 1 To ELselCIM
                        If (Val(Mid(mselCIm(wContador), 1, 6)) = xRow_FIX("registro")) And (Val(Mid(mselCIm(wContador), 7, 4)) = xRow_FIX("verba")) And (Mid(mselCIm(wContador), 31, 8) = xRow_FIX("acesso")) Then
                            wUsadas = wUsadas + 1
                        End If
                    Next wContador

                    ' mVerbas holds one fixed-width text record per verba code. Character 65 is
                    ' the type flag ("V" or "H" elsewhere in this routine), and characters 45 to
                    ' 64 are the name. For a "V" verba, qtd is the number of installments;
                    ' otherwise valor is. Example: qtd 10 with wUsadas 10 gives ok = 0, because
                    ' every installment is already used.
                    If Mid(mVerbas(xRow_FIX("verba")), 65, 1) = "V" Then
                        If wUsadas >= xRow_FIX("qtd") Then
                            ok = 0
                        End If
                        ww1(10) = xRow_FIX("qtd")
                    Else
                        If wUsadas >= xRow_FIX("valor") Then
                            ok = 0
                        End If
                        ww1(10) = xRow_FIX("valor")
                    End If

                    ' Installment diagnostics are written only when Memo is exactly 1 and the run
                    ' is not a termination calculation.
                    If Memo = 1 Then
                        If Opcao <> "RESCISAO_CALCULAR" Then
                            Call ZeroAntes(xRow_FIX("verba"), 4)
                            Call Nova_Linha()
                            ' The verba code and its name are padded to a 21-column field so the
                            ' installment text lines up across rows.
                            mLinhas(ELmLinhas) = Space(18) & CampoZero & "-" & RTrim(Mid$(mVerbas(xRow_FIX("verba")), 45, 20)) & Space(21 - Len(RTrim(Mid$(mVerbas(xRow_FIX("verba")), 45, 20))))

                            If ok = 0 Then
                                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "  Parcelas Previstas =" & Str(ww1(10)) & " mas todas já processadas em Folhas Anteriores"
                            Else
                                ' Shows the installment about to be taken. Example: wUsadas 5 and
                                ' a limit of 10 prints "Parcela 6 de 10".
                                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "  Parcela " & Str(wUsadas + 1) & " de" & Str(ww1(10))
                                ' The empty Then branch means a null parcelas_before adds no extra
                                ' note.
                                If xRow_FIX.IsNull("parcelas_before") Then
                                Else
                                    If xRow_FIX("parcelas_before") > 0 Then
                                        mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & " (Esta contagem inclui" & Str(xRow_FIX("parcelas_before")) & " parcelas processadas antes do Lannelor)"
                                    End If
                                End If
                            End If
                        End If
                    End If

                End If
                If ok = 1 Then
                    Acesso_TabVerba = xRow_FIX("verba")
                    ' The service-time reference date is the admission date, replaced by dataats
                    ' when dataats is set and differs from it. This reference date feeds the
                    ' admission-range filter and the 13th-salary year test further down.
                    wDataADM = xRow_CAD("dataadmissao")
                    If wDataADM <> xRow_CAD("dataats") And Val(xRow_CAD("dataats")) > 0 Then
                        wDataADM = xRow_CAD("dataats")
                    End If
                    ' Characters 91-93 of the verba record block the verba in FolhaUSU_Tipo "A"
                    ' runs, and characters 94-96 block it in FolhaUSU_Tipo "1" runs, whenever they
                    ' read "NAO".
                    If (FolhaUSU_Tipo = "A" And Mid(mVerbas(xRow_FIX("verba")), 91, 3) = "NAO") Or (FolhaUSU_Tipo = "1" And Mid(mVerbas(xRow_FIX("verba")), 94, 3) = "NAO") Then
                        ok = 0
                    End If
                    ' Within this ElseIf chain, the first restriction that fails clears ok and the
                    ' rest are not tested. A zero, or "0" for the text fields, means "no
                    ' restriction". The ranges are inclusive and reject only values strictly
                    ' outside them. Example: idade1 18 and idade2 60 keep an employee whose wIdade
                    ' is 60. The registro here is compared with Acesso_TabCAD rather than
                    ' xRow_CAD.
                    If xRow_FIX("registro") > 0 And xRow_FIX("registro") <> Acesso_TabCAD Then
                        ok = 0
                    ElseIf Val(xRow_FIX("filial")) > 0 And xRow_FIX("filial") <> xRow_CAD("filialw") Then
                        ok = 0
                    ElseIf xRow_FIX("sindicato") > 0 And xRow_FIX("sindicato") <> xRow_CAD("sindicatow") Then
                        ok = 0
                    ElseIf xRow_FIX("funcao") > 0 And xRow_FIX("funcao") <> xRow_CAD("funcaow") Then
                        ok = 0
                    ElseIf RTrim(xRow_FIX("centrocusto")) <> "0" And RTrim(xRow_FIX("centrocusto")) <> RTrim(xRow_CAD("centrocustow")) Then
                        ok = 0
                    ElseIf RTrim(xRow_FIX("localtrabalho")) <> "0" And RTrim(xRow_FIX("localtrabalho")) <> RTrim(xRow_CAD("localtrabalhow")) Then
                        ok = 0
                    ElseIf xRow_FIX("vinculo") > 0 And xRow_FIX("vinculo") <> xRow_CAD("vinculo") Then
                        ok = 0
                    ElseIf Val(xRow_FIX("datanascimento1")) > 0 And xRow_CAD("datanascimento") < xRow_FIX("datanascimento1") Then
                        ok = 0
                    ElseIf Val(xRow_FIX("datanascimento2")) > 0 And xRow_CAD("datanascimento") > xRow_FIX("datanascimento2") Then
                        ok = 0
                    ElseIf Val(xRow_FIX("dataadmissao1")) > 0 And wDataADM < xRow_FIX("dataadmissao1") Then
                        ok = 0
                    ElseIf Val(xRow_FIX("dataadmissao2")) > 0 And wDataADM > xRow_FIX("dataadmissao2") Then
                        ok = 0
                    ElseIf Val(xRow_FIX("idade1")) > 0 And wIdade < xRow_FIX("idade1") Then
                        ok = 0
                    ElseIf Val(xRow_FIX("idade2")) > 0 And wIdade > xRow_FIX("idade2") Then
                        ok = 0
                    ElseIf Val(xRow_FIX("temposervico1")) > 0 And wTempoServico < xRow_FIX("temposervico1") Then
                        ok = 0
                    ElseIf Val(xRow_FIX("temposervico2")) > 0 And wTempoServico > xRow_FIX("temposervico2") Then
                        ok = 0
                    End If

                    If F10CliN = 690 Then
                        If xRow_FIX("verba") = 118 And (xRow_CAD("peradiantaw") = 0 Or xRow_CAD("vinculo") <> 10) Then
                            ok = 0
                        End If
                    End If

                    ' In the vacation calculation, a verba whose record has "NÃO" or "NAO" at
                    ' characters 111-113 is refused even when the row would otherwise apply. Rows
                    ' with nas_ferias 9 skip this refusal.
                    If ok = 1 And Opcao = "FERIAS_CALCULO" Then 'Se estiver rodando em FERIAS.
                        If xRow_FIX("nas_ferias") <> 9 Then 'Se é 9 não entra aqui que o processamento é feito lá mais a baixo.
                            If Mid$(mVerbas(Acesso_TabVerba), 111, 3) = "NÃO" Or Mid$(mVerbas(Acesso_TabVerba), 111, 3) = "NAO" Then 'Se a Verba NÃo incide em Ferias, não permitir que o Mov fixo seja calculado (Independentemente do que esta no Movimento Fixo)
                                If Memo = 1 Then
                                    Call ZeroAntes(xRow_FIX("verba"), 4)
                                    Call Nova_Linha()
                                    mLinhas(ELmLinhas) = Space(18) & CampoZero & "-" & RTrim(Mid$(mVerbas(Acesso_TabVerba), 45, 20)) & Space(21 - Len(RTrim(Mid$(mVerbas(Acesso_TabVerba), 45, 20)))) & "  ATENÇÃO: No Cadastro da Verba Indica que NÂO incide sobre Ferias"
                                End If
                                ok = 0
                            End If
                        End If
                    End If
                    If ok > 0 Then
                        ' Salary-band check. Memo is saved in ww1(199) and set to 0 so
                        ' Calculo_SalarioBase writes no trace lines. The monthly salary is
                        ' computed only if Valor_Salario_Mes is still 0, so the first banded row
                        ' fills it for every later row.
                        If xRow_FIX("salariobase1") > 0 Or xRow_FIX("salariobase2") > 0 Then
                            ww1(199) = Memo
                            Memo = 0
                            If Valor_Salario_Mes = 0 Then Call Calculo_SalarioBase(Valor_Salario_Mes)
                            ' If the salary-base calculation flagged an error, Memo is restored,
                            ' the trace stack is popped, and the whole routine returns, so the
                            ' remaining rows are not processed.
                            If ERRO = "E" Then
                                Memo = ww1(199)
                                ELLocal = ELLocal - 1
                                If ELLocal < 0 Then ELLocal = 0
                                Exit Sub
                            Else
                                ' Hourly employees are compared on salariow times 220. Example: an
                                ' hourly rate of 15 is compared as 3300. ww1(198) saves the real
                                ' monthly value and it is restored afterwards, so the conversion
                                ' only affects this comparison. Employee salary types other than
                                ' "M" and "H" always pass the band.
                                ww1(198) = Valor_Salario_Mes
                                If xRow_CAD("tiposalw") = "H" Then
                                    Valor_Salario_Mes = xRow_CAD("salariow") * 220
                                End If
                                Memo = ww1(199)
                                If xRow_CAD("tiposalw") = "M" Or xRow_CAD("tiposalw") = "H" Then 'SE FOR MENSALISTA
                                    If xRow_FIX("salariobase1") > 0 And xRow_FIX("salariobase1") > Valor_Salario_Mes Then
                                        ok = 0
                                    End If
                                    If xRow_FIX("salariobase2") > 0 And xRow_FIX("salariobase2") < Valor_Salario_Mes Then
                                        ok = 0
                                    End If
                                End If
                                Valor_Salario_Mes = ww1(198)
                            End If
                        End If
                    End If
                End If

                ' In either vacation mode, nas_ferias "0" or "1" excludes the row. These two codes
                ' control payroll behaviour only, in the CALCULO_FOLHA section below.
                If ok = 1 And (Opcao = "FERIAS_CALCULO" Or Opcao = "RELATO_PROVISAO_FERIAS") Then
                    If xRow_FIX("nas_ferias") = "0" Or xRow_FIX("nas_ferias") = "1" Then
                        ok = 0 'Neste mod, não calcular em Ferias
                        If Memo > 0 Then
                            Call ZeroAntes(xRow_FIX("verba"), 4)
                            Call Nova_Linha()
                            mLinhas(ELmLinhas) = Space(18) & CampoZero & "-" & RTrim(Mid$(mVerbas(Acesso_TabVerba), 45, 20)) & Space(21 - Len(RTrim(Mid$(mVerbas(Acesso_TabVerba), 45, 20)))) & "  Mov Fixo Indica para NAO calcular nas FERIAS"
                        End If
                    End If
                End If

                If ok = 1 And (Opcao = "FERIAS_CALCULO" Or Opcao = "RELATO_PROVISAO_FERIAS") Then 'Rotina DUPLOD - Mesmo Momento existe um Movimento Fixo lançado para Ferias(300.01) e o Mov.Fixo programado para Folha
                    ' A positive mselMovAcesso entry for the same verba means a movement was
                    ' entered by hand, and that entry takes precedence over this recurring row.
                    If mselMovAcesso(xRow_FIX("verba"), 0) > 0 Then
                        ok = 0
                        If Memo > 0 Then
                            Call ZeroAntes(xRow_FIX("verba"), 4)
                            Call Nova_Linha()
                            mLinhas(ELmLinhas) = Space(18) & CampoZero & "-" & RTrim(Mid$(mVerbas(Acesso_TabVerba), 45, 20)) & Space(21 - Len(RTrim(Mid$(mVerbas(Acesso_TabVerba), 45, 20)))) & "  Mov Fixo foi substituido pelo Movimento Digitado para estas Férias"
                        End If
                    End If
                End If

                If ok = 1 Then 'Verifica o campo "FOLHA FINAL" do Cadastro de Mov.Fixo
                    ' The end period folhaf is enforced only for rows with qtd 0. Installment rows
                    ' end by count instead. A folhaf earlier than FolhaUSU drops the row.
                    If xRow_FIX("qtd") = 0 Then
                        If xRow_FIX("folhaf") < FolhaUSU Then
                            ok = 0
                            If Memo > 0 Then
                                Call ZeroAntes(xRow_FIX("folhaf"), 6)
                                ' folhaf is padded to six digits and shown as MM/YYYY, taken from
                                ' characters 5-6 and 1-4.
                                wd = Mid$(CampoZero, 5, 2) & "/" & Mid$(CampoZero, 1, 4)
                                Call ZeroAntes(xRow_FIX("verba"), 4)
                                Call Nova_Linha()
                                mLinhas(ELmLinhas) = Space(18) & CampoZero & "-" & RTrim(Mid$(mVerbas(Acesso_TabVerba), 45, 20)) & Space(21 - Len(RTrim(Mid$(mVerbas(Acesso_TabVerba), 45, 20)))) & "  Mov Fixo com Data Final " & wd & " ANTERIOR a esta Folha - NÃO CONSIDERADO"
                            End If
                        End If
                    End If
                End If

                If ok = 1 Then 'MONTAGEM DAS VERBAS PARA LISTAR NA TELA
                    ' Accepted verbas are listed in mCALC only for the payroll calculation, for
                    ' the on-screen list.
                    If Opcao = "CALCULO_FOLHA" Then
                        ELCalc = ELCalc + 1
                        mCALC(ELCalc) = xRow_FIX("verba")
                    End If
                    Tem = 1
                    ' For "V" verbas the lote selects the base that valor is applied to, computed
                    ' as Int(base × valor / 10000). Example: a base of 250000 with valor 3000
                    ' gives Int(250000 × 3000 / 10000) = 75000. Any other lote copies valor
                    ' unchanged. wwsNew(39) receives the formula text for the trace.
                    If Mid$(mVerbas(Acesso_TabVerba), 65, 1) = "V" Then
                        wwsNew(39) = ""
                        If xRow_FIX("lote") = 1954 And xRow_FIX("valor") > 0 Then 'Periculosidade
                            If xRow_CAD("tiposalw") = "H" Then
                                ww1(198) = Valor_Salario_Mes
                                MMOVV(xRow_FIX("verba"), 0) = Int(Valor_Salario_Mes * xRow_FIX("valor") / 10000)
                                Valor_Salario_Mes = ww1(198)
                            Else
                                MMOVV(xRow_FIX("verba"), 0) = Int(Valor_Salario_Mes * xRow_FIX("valor") / 10000)
                            End If
                            ' PONTUA formats its argument into wwsNew(1), so each result is copied
                            ' into wwsNew(11) to wwsNew(13) before the next call overwrites it.
                            Call PONTUA(MMOVV(xRow_FIX("verba"), 0), 2)
                            wwsNew(11) = wwsNew(1)
                            Call PONTUA(Valor_Salario_Mes, 2)
                            wwsNew(12) = wwsNew(1)
                            Call PONTUA(xRow_FIX("valor"), 2)
                            wwsNew(13) = wwsNew(1)
                            wwsNew(39) = "% do Salário Base: " & wwsNew(11) & " = " & wwsNew(12) & " X " & wwsNew(13) & "%"
                        Else
                            If xRow_FIX("lote") = 1959 And xRow_FIX("valor") > 0 Then 'Insalubridade Calculada sobre o Salario Minimo
                                MMOVV(xRow_FIX("verba"), 0) = Int(Tabela_SM * xRow_FIX("valor") / 10000)
                                Call PONTUA(MMOVV(xRow_FIX("verba"), 0), 2)
                                wwsNew(11) = wwsNew(1)
                                Call PONTUA(Tabela_SM, 2)
                                wwsNew(12) = wwsNew(1)
                                Call PONTUA(xRow_FIX("valor"), 2)
                                wwsNew(13) = wwsNew(1)
                                wwsNew(39) = "% do Salário Mínimo: " & wwsNew(11) & " = " & wwsNew(12) & " X " & wwsNew(13) & "%"
                            Else
                                If xRow_FIX("lote") = 1980 And xRow_FIX("valor") > 0 Then 'Verba de Adiantamento com Periculosidade
                                    ' The base is the monthly salary plus whatever MMOVV(31, 0)
                                    ' holds at this point. The result therefore depends on verba
                                    ' 31 having been filled earlier in this run.
                                    MMOVV(xRow_FIX("verba"), 0) = Int((Valor_Salario_Mes + MMOVV(31, 0)) * xRow_FIX("valor") / 10000)
                                    Call PONTUA(MMOVV(xRow_FIX("verba"), 0), 2)
                                    wwsNew(11) = wwsNew(1)
                                    Call PONTUA(Valor_Salario_Mes + MMOVV(31, 0), 2)
                                    wwsNew(12) = wwsNew(1)
                                    Call PONTUA(xRow_FIX("valor"), 2)
                                    wwsNew(13) = wwsNew(1)
                                    wwsNew(39) = "% do (Salário Base+Periculosidade): " & wwsNew(11) & " = " & wwsNew(12) & " X " & wwsNew(13) & "%"
                                Else
                                    If xRow_FIX("lote") = 1983 And xRow_FIX("valor") > 0 Then 'Verba de Ajuda de Custo com Insalubridade
                                        ' The same pattern as the previous lote, but adding
                                        ' MMOVV(30, 0), which must already hold its value for the
                                        ' sum to include it.
                                        MMOVV(xRow_FIX("verba"), 0) = Int((Valor_Salario_Mes + MMOVV(30, 0)) * xRow_FIX("valor") / 10000)
                                        Call PONTUA(MMOVV(xRow_FIX("verba"), 0), 2)
                                        wwsNew(11) = wwsNew(1)
                                        Call PONTUA(Valor_Salario_Mes + MMOVV(30, 0), 2)
                                        wwsNew(12) = wwsNew(1)
                                        Call PONTUA(xRow_FIX("valor"), 2)
                                        wwsNew(13) = wwsNew(1)
                                        wwsNew(39) = "% do (Salário Base+Insalubridade): " & wwsNew(11) & " = " & wwsNew(12) & " X " & wwsNew(13) & "%"
                                    Else
                                        If xRow_FIX("lote") = 1982 And xRow_FIX("valor") > 0 Then 'Verba de Ajuda de Custo com Insalubridade
                                            ' This lote uses MMOVV(2, 0) as the base when it is
                                            ' positive. Otherwise it falls back to the monthly
                                            ' salary.
                                            If MMOVV(2, 0) > 0 Then
                                                MMOVV(xRow_FIX("verba"), 0) = Int(MMOVV(2, 0) * xRow_FIX("valor") / 10000)
                                                Call PONTUA(MMOVV(xRow_FIX("verba"), 0), 2)
                                                wwsNew(11) = wwsNew(1)
                                                Call PONTUA(MMOVV(2, 0), 2)
                                                wwsNew(12) = wwsNew(1)
                                                Call PONTUA(xRow_FIX("valor"), 2)
                                                wwsNew(13) = wwsNew(1)
                                                wwsNew(39) = "% do (Salário Proporcional): " & wwsNew(11) & " = " & wwsNew(12) & " X " & wwsNew(13) & "%"
                                            Else
                                                MMOVV(xRow_FIX("verba"), 0) = Int(Valor_Salario_Mes * xRow_FIX("valor") / 10000)
                                                Call PONTUA(MMOVV(xRow_FIX("verba"), 0), 2)
                                                wwsNew(11) = wwsNew(1)
                                                Call PONTUA(Valor_Salario_Mes, 2)
                                                wwsNew(12) = wwsNew(1)
                                                Call PONTUA(xRow_FIX("valor"), 2)
                                                wwsNew(13) = wwsNew(1)
                                                wwsNew(39) = "% do (Salário Base+Insalubridade): " & wwsNew(11) & " = " & wwsNew(12) & " X " & wwsNew(13) & "%"
                                            End If
                                        Else
                                            MMOVV(xRow_FIX("verba"), 0) = xRow_FIX("valor")
                                        End If
                                    End If
                                End If
                            End If
                        End If
                        ' For "V" rows the quantity slot is not a quantity. A folhaf of 999999 is
                        ' copied as-is, and a folhaf of 201000 or more is stored as the period.
                        ' Below 201000 the slot is left untouched.
                        If xRow_FIX("folhaf") = 999999 Then 'Verificar Mov Fixo de Desconto de Vales Funcionario. Se existe valores lancado e nao descontado
                            MMOVq(xRow_FIX("verba"), 0) = 999999
                        Else
                            If xRow_FIX("folhaf") >= 201000 Then
                                MMOVq(xRow_FIX("verba"), 0) = xRow_FIX("folhaf")
                            End If
                        End If
                    Else
                        ' For non-"V" rows the quantity comes from qtd, and the value slot is not
                        ' set here.
                        MMOVq(xRow_FIX("verba"), 0) = xRow_FIX("qtd")
                    End If
                    'Rotina para proporcionalizar a verba quando for FERIAS
                    If Opcao = "FERIAS_CALCULO" Or Opcao = "RELATO_PROVISAO_FERIAS" Then
                        If xRow_FIX("nas_ferias") = 9 Then 'É feito aqui pois no inicio quando for Ferias(9) já foi colocado "ok=1"
                            'Este comando faz que LANCE SEMPRE que começar FERIAS no mes
                            MMOVq(xRow_FIX("verba"), 0) = 0
                            ' In vacation modes a nas_ferias 9 row ignores the lote pricing above:
                            ' the quantity is cleared and the raw valor is used.
                            MMOVV(xRow_FIX("verba"), 0) = xRow_FIX("valor")
                            If Memo > 0 Then
                                Call Nova_Linha()
                                mLinhas(ELmLinhas) = Space(18) & "Férias Iniciando no Mes:  Parametro do Mov Fixo = 9"
                                Call Nova_Linha()
                                mLinhas(ELmLinhas) = Space(18) & "Indica que DESCONTO para ser lançado nas próximas Férias"
                            End If
                        End If
                        ' nas_ferias "4" prorates the value to the vacation days over DiasFev,
                        ' rounding half up. Example: 90000 × 15 / 30 + 0.5 gives 45000. In a
                        ' non-leap February, 14 days give 90000 × 14 / 28 = 45000.
                        If xRow_FIX("nas_ferias") = "4" Then 'Saiu do Modulo em 27/04/21 a Proporcao para Férias
                            If Memo > 0 Then
                                Call ZeroAntes(xRow_FIX("verba"), 4)
                                Call Nova_Linha()
                                mLinhas(ELmLinhas) = Space(18) & CampoZero & "-" & RTrim(Mid$(mVerbas(Acesso_TabVerba), 45, 20)) & Space(21 - Len(RTrim(Mid$(mVerbas(Acesso_TabVerba), 45, 20)))) & "  Mov Fixo Indica para calcular PROPORCIONAL aos DIAS DE FÉRIAS"
                                Call PONTUA(MMOVV(xRow_FIX("verba"), 0), 2)
                                wwsNew(12) = wwsNew(1)
                            End If
                            MMOVV(xRow_FIX("verba"), 0) = Int((MMOVV(xRow_FIX("verba"), 0) * (QtdDiasFerias + QtdDiasFerias_Fev_Mar)) / DiasFev + 0.5)
                            If Memo > 0 Then
                                Call PONTUA(MMOVV(xRow_FIX("verba"), 0), 2)
                                wwsNew(11) = wwsNew(1)
                                wwsNew(13) = Str((QtdDiasFerias + QtdDiasFerias_Fev_Mar))
                                wwsNew(14) = Str((DiasFev))
                                Call ZeroAntes(xRow_FIX("verba"), 4)
                                Call Nova_Linha()
                                mLinhas(ELmLinhas) = Space(36) & "VALOR VERBA = VALOR ORIGINAL X Dias Ferias / Dias Mes"
                                Call Nova_Linha()
                                mLinhas(ELmLinhas) = Space(36) & Space(10 - Len(wwsNew(11))) & wwsNew(11) & " = " & Space(13 - Len(wwsNew(12))) & wwsNew(12) & "   X  " & Space(6 - Len(wwsNew(13))) & wwsNew(13) & "     / " & Space(5 - Len(wwsNew(14))) & wwsNew(14)
                                Call PONTUA(MMOVV(xRow_FIX("verba"), 0), 2)
                                wwsNew(12) = wwsNew(1)
                            End If
                        End If
                    End If

                    ' The origin flag is "F" in payroll runs and "C" in both vacation modes.
                    MMOVo(xRow_FIX("verba"), 0) = "F"
                    If Opcao = "FERIAS_CALCULO" Or Opcao = "RELATO_PROVISAO_FERIAS" Then
                        MMOVo(xRow_FIX("verba"), 0) = "C" 'Colocado abri 18/10/19 pois deve lançar em FERIAS SOMENTE NOS MODULOS de INIDIVIDUAL 8. A principio vão ser VERBAS PROVENETE D ECADASTRO DE FERIAS
                    End If
                    If Memo > 0 Then
                        ' wwsNew(50) to wwsNew(61) are cleared and then filled with one phrase per
                        ' active restriction. Only the first non-empty phrase, in slot order 51 to
                        ' 61, is appended to the trace line, so the branch phrase in slot 61
                        ' appears only when no other restriction is set.
                        For z3 = 51 To 61
                            wwsNew(z3) = ""
                        Next z3
                        ' Str puts a leading space before a positive number, so for a six-digit
                        ' folhai, characters 2-5 give the year and characters 6-7 the month.
                        wwsNew(50) = " desde " & Mid$(Str(xRow_FIX("folhai")), 6, 2) & "/" & Mid$(Str(xRow_FIX("folhai")), 2, 4)
                        If xRow_FIX("registro") > 0 Then
                            wwsNew(51) = "Mov Fixo vinculado ao Registro do Funcionário"
                        End If
                        If Val(xRow_FIX("filial")) > 0 Then
                            wwsNew(61) = " Filial: " & Str(xRow_FIX("filial"))
                        End If
                        If xRow_FIX("sindicato") > 0 Then
                            wwsNew(52) = " Sindicato: " & Str(xRow_FIX("sindicato"))
                        End If
                        If xRow_FIX("funcao") > 0 Then
                            wwsNew(53) = " Função: " & Str(xRow_FIX("funcao"))
                        End If
                        If xRow_FIX("centrocusto") <> "0" Then
                            wwsNew(54) = " Centro de Custo: " + xRow_FIX("centrocusto")
                        End If
                        If xRow_FIX("vinculo") > 0 Then
                            wwsNew(55) = " Vinculo: " & Str(xRow_FIX("vinculo"))
                        End If
                        ' The range text is written only when a bound differs from 11111111 or
                        ' 99999999. BarraData formats each bound into wd, which is copied into
                        ' wwsNew(1) or wwsNew(2) before the next call.
                        If Val(xRow_FIX("datanascimento1")) <> 11111111 Or Val(xRow_FIX("datanascimento2")) <> 99999999 Then
                            Call BarraData(xRow_FIX("datanascimento1"), "I")
                            wwsNew(1) = wd
                            Call BarraData(xRow_FIX("datanascimento2"), "I")
                            wwsNew(2) = wd
                            wwsNew(56) = " Data Nascimento entre " & wwsNew(1) & " a " & wwsNew(2)
                        End If
                        If Val(xRow_FIX("dataadmissao1")) <> 11111111 Or Val(xRow_FIX("dataadmissao2")) <> 99999999 Then
                            Call BarraData(xRow_FIX("dataadmissao1"), "I")
                            wwsNew(1) = wd
                            Call BarraData(xRow_FIX("dataadmissao2"), "I")
                            wwsNew(2) = wd
                            wwsNew(57) = " Data Admissão entre " & wwsNew(1) & " a " & wwsNew(2)
                        End If
                        ' For age and service time, 0 and 999 are the bounds treated as
                        ' unrestricted, and each bound is shown as two padded digits.
                        If Val(xRow_FIX("idade1")) > 0 Or Val(xRow_FIX("idade2")) <> 999 Then
                            Call ZeroAntes(Val(xRow_FIX("idade1")), 2)
                            wwsNew(1) = CampoZero
                            Call ZeroAntes(Val(xRow_FIX("idade2")), 2)
                            wwsNew(2) = CampoZero
                            wwsNew(58) = " Idade entre " & wwsNew(1) & " a " & wwsNew(2)
                        End If
                        If Val(xRow_FIX("temposervico1")) > 0 Or Val(xRow_FIX("temposervico2")) <> 999 Then
                            Call ZeroAntes(Val(xRow_FIX("temposervico1")), 2)
                            wwsNew(1) = CampoZero
                            Call ZeroAntes(Val(xRow_FIX("temposervico2")), 2)
                            wwsNew(2) = CampoZero
                            wwsNew(59) = " Tempo de Serviço entre " & wwsNew(1) & " a " & wwsNew(2)
                        End If
                    End If

                    ' Acesso_TabVerba is set again to this row's verba before the type dispatch.
                    ' wwsNew(1) is cleared so the trace line shows an empty amount unless PONTUA
                    ' or Pontua_Hora fills it.
                    Acesso_TabVerba = xRow_FIX("verba")
                    Call ZeroAntes(Acesso_TabVerba, 4)
                    wwsNew(1) = ""
                    If Mid$(mVerbas(Acesso_TabVerba), 65, 1) = "V" Then
                        If Memo > 0 Then
                            Call PONTUA(MMOVV(xRow_FIX("verba"), 0), 2)
                        End If
                    Else
                        If Mid$(mVerbas(Acesso_TabVerba), 65, 1) = "H" Then
                            If Memo > 0 Then
                                Call Pontua_Hora(MMOVq(xRow_FIX("verba"), 0))
                            End If
                            ' For "H" verbas, Calculo_Verba_em_Horas runs only when there are
                            ' hours, and ww1(99) is zeroed before each call.
                            If MMOVq(xRow_FIX("verba"), 0) > 0 Then
                                ww1(99) = 0
                                Call Calculo_Verba_em_Horas(60)
                            End If
                        End If
                    End If
                    If Memo > 0 Then
                        Call ZeroAntes(xRow_FIX("verba"), 4)
                        Call Nova_Linha()
                        mLinhas(ELmLinhas) = Space(18) & CampoZero & "-" & RTrim(Mid$(mVerbas(Acesso_TabVerba), 45, 20)) & Space(21 - Len(RTrim(Mid$(mVerbas(Acesso_TabVerba), 45, 20)))) & Space(14 - Len(wwsNew(1))) & wwsNew(1) & " = " & wwsNew(39)

                        For z3 = 51 To 61
                            If RTrim(wwsNew(z3)) <> "" Then
                                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & wwsNew(z3) & wwsNew(50)
                                Exit For
                            End If
                        Next z3
                    End If

                    ' When a normal payroll has vacation days in it, nas_ferias decides what
                    ' happens. 0 zeroes the entry. 1 keeps it whole. 2 zeroes it only if some
                    ' mFeriasDatas entry starts in the same year and month as FolhaUSU_DataI. 3
                    ' and 4 (with a vacation flag set) zero it for a full 30-day vacation and
                    ' prorate it otherwise.
                    If Opcao = "CALCULO_FOLHA" Then 'LANCANDO EM FERIAS DIA 9 DEVE FAZER SOMENTE O PARAMETRO 9
                        If QtdDiasFerias > 0 And FolhaUSU_Tipo = "N" Then
                            If xRow_FIX("nas_ferias") = 0 Then 'Neste mod, não calcular em Ferias
                                MMOVq(xRow_FIX("verba"), 0) = 0
                                MMOVV(xRow_FIX("verba"), 0) = 0
                                If Memo > 0 Then
                                    Call Nova_Linha()
                                    mLinhas(ELmLinhas) = Space(18) & "Férias Iniciando no Mes:  Parametro do Mov Fixo = 0"
                                    Call Nova_Linha()
                                    mLinhas(ELmLinhas) = Space(18) & "Indica que NÃO deve ser lançado nem nas FÉRIAS nem na FOLHA quando houver férias iniciando na FOLHA"
                                End If
                            End If
                            If xRow_FIX("nas_ferias") = 1 Then
                                If Memo > 0 Then
                                    Call Nova_Linha()
                                    mLinhas(ELmLinhas) = Space(18) & "Férias Iniciando no Mes:  Parametro do Mov Fixo = 1"
                                    Call Nova_Linha()
                                    mLinhas(ELmLinhas) = Space(18) & "Indica que deve ser lançado TODO na FOLHA quando houver FÉRIAS iniciando na Folha"
                                End If
                            End If
                            If xRow_FIX("nas_ferias") = 2 Then
                                wUsada = 0
                                For z1 = 1 To ELFerias
                                    ' Only the first six characters (year and month) are compared,
                                    ' so any vacation period starting in the payroll month
                                    ' triggers zeroing.
                                    If Mid$(mFeriasDatas(z1), 1, 6) = Mid$(FolhaUSU_DataI, 1, 6) Then
                                        wUsada = 1
                                    End If
                                Next z1
                                If wUsada = 1 Then
                                    MMOVq(xRow_FIX("verba"), 0) = 0
                                    MMOVV(xRow_FIX("verba"), 0) = 0
                                    If Memo > 0 Then
                                        Call Nova_Linha()
                                        mLinhas(ELmLinhas) = Space(18) & "Férias Iniciando no Mes:  Parametro do Mov Fixo = 2"
                                        Call Nova_Linha()
                                        mLinhas(ELmLinhas) = Space(18) & "Indica que NÃO deve ser lançado na FOLHA quando houver FÉRIAS iniciando na Folha - Valor ZERADO"
                                    End If
                                End If
                            End If
                            If xRow_FIX("nas_ferias") = 3 Or xRow_FIX("nas_ferias") = 4 Then
                                If Flag_Ferias1 = 1 Or Flag_Ferias2 = 1 Then
                                    If QtdDiasFerias = 30 Then
                                        MMOVq(xRow_FIX("verba"), 0) = 0
                                        MMOVV(xRow_FIX("verba"), 0) = 0
                                        If Memo > 0 Then
                                            If xRow_FIX("nas_ferias") = 3 Then
                                                Call Nova_Linha()
                                                mLinhas(ELmLinhas) = Space(18) & "Férias Iniciando Mes: Parametro do Mov Fixo = 3: Lançar Mov Fixo TODO nas FÉRIAS.  Zerado nesta Folha"
                                            End If
                                            If xRow_FIX("nas_ferias") = 4 Then
                                                Call Nova_Linha()
                                                mLinhas(ELmLinhas) = Space(18) & "Férias Iniciando Mes: Parametro do Mov Fixo = 4: Valor zerado. Férias foram de 30 dias e toda neste mes."
                                            End If
                                        End If
                                    Else
                                        If Memo > 0 Then
                                            Call PONTUA(MMOVq(xRow_FIX("verba"), 0), 2)
                                            wwsNew(31) = wwsNew(1)
                                            Call PONTUA(MMOVV(xRow_FIX("verba"), 0), 2)
                                            wwsNew(32) = wwsNew(1)
                                        End If
                                        ' When days crossing February/March are counted, both
                                        ' value and hours are scaled by (DiasFev − QtdDiasFerias +
                                        ' QtdDiasFerias_Fev_Mar) / DiasFev. Example: DiasFev 28,
                                        ' 20 vacation days and 2 extra days give 10, so 56000 × 10
                                        ' / 28 = 20000.
                                        If QtdDiasFerias_Fev_Mar > 0 Then
                                            If Mid$(mVerbas(xRow_FIX("verba")), 65, 1) = "H" Then
                                                MMOVq(xRow_FIX("verba"), 0) = Int((MMOVq(xRow_FIX("verba"), 0) * (DiasFev - QtdDiasFerias + QtdDiasFerias_Fev_Mar)) / DiasFev + 0.5)
                                            Else
                                                MMOVq(xRow_FIX("verba"), 0) = MMOVq(xRow_FIX("verba"), 0)
                                            End If
                                            MMOVV(xRow_FIX("verba"), 0) = Int((MMOVV(xRow_FIX("verba"), 0) * (DiasFev - QtdDiasFerias + QtdDiasFerias_Fev_Mar)) / DiasFev + 0.5)
                                            ww1(2) = DiasFev - QtdDiasFerias + QtdDiasFerias_Fev_Mar
                                        Else
                                            If Mid$(mVerbas(xRow_FIX("verba")), 65, 1) = "H" Then
                                                MMOVq(xRow_FIX("verba"), 0) = Int((MMOVq(xRow_FIX("verba"), 0) * (DiasFev - QtdDiasFerias + QtdDiasFerias_Fev_Mar)) / DiasFev + 0.5)
                                            Else
                                                MMOVq(xRow_FIX("verba"), 0) = MMOVq(xRow_FIX("verba"), 0)
                                            End If
                                            ' Without cross-month days, the value uses
                                            ' QtdDiasBaseMes − QtdDiasFerias over DiasFev.
                                            ' Example: 30 − 10 = 20, so 90000 × 20 / 30 = 60000.
                                            ' ww1(2) keeps the day count for the trace text.
                                            MMOVV(xRow_FIX("verba"), 0) = Int((MMOVV(xRow_FIX("verba"), 0) * (QtdDiasBaseMes - QtdDiasFerias)) / DiasFev + 0.5)
                                            ww1(2) = QtdDiasBaseMes - QtdDiasFerias
                                        End If
                                        If Memo > 0 Then
                                            Call PONTUA(MMOVq(xRow_FIX("verba"), 0), 2)
                                            wwsNew(33) = wwsNew(1)
                                            Call PONTUA(MMOVV(xRow_FIX("verba"), 0), 2)
                                            wwsNew(34) = wwsNew(1)
                                            Call Nova_Linha()
                                            mLinhas(ELmLinhas) = Space(36) & "Dias de Férias neste mes =" & Str(ww1(2)) & ".  Pagando apenas os dias trabalhados conforme indicado no Mov Fixo"
                                            If Mid$(mVerbas(Acesso_TabVerba), 65, 1) = "V" Then
                                                Call Nova_Linha()
                                                mLinhas(ELmLinhas) = Space(36) & Space(16 - Len(wwsNew(34))) & wwsNew(34) & " = " & Space(16 - Len(wwsNew(32))) & wwsNew(32) & " X " & Str(ww1(2)) & " / " & Str(DiasFev)
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                        ' Leave days count only when the total exceeds maternity plus
                        ' medical-certificate days, and only in normal payrolls. se_afastado 5
                        ' keeps the entry, 6 zeroes it, and 7 prorates it.
                        If QtdDiasAfastaTotal - QtdDiasAfastaMater - QtdDiasAfastaAtestado > 0 And FolhaUSU_Tipo = "N" Then
                            If xRow_FIX("se_afastado") = 5 Then
                                If Memo > 0 Then
                                    Call Nova_Linha()
                                    mLinhas(ELmLinhas) = Space(18) & "Localizamos Afastamento no Mes:  Parametro do Mov Fixo = 5"
                                    Call Nova_Linha()
                                    mLinhas(ELmLinhas) = Space(18) & "Indica que este Mov Fixo deve continuar normalmente"
                                End If
                            End If
                            If xRow_FIX("se_afastado") = 6 Then
                                MMOVq(xRow_FIX("verba"), 0) = 0
                                MMOVV(xRow_FIX("verba"), 0) = 0
                                If Memo > 0 Then
                                    Call Nova_Linha()
                                    mLinhas(ELmLinhas) = Space(18) & "Localizamos Afastamento no Mes:  Parametro do Mov Fixo = 6"
                                    Call Nova_Linha()
                                    mLinhas(ELmLinhas) = Space(18) & "Indica que este Mov Fixo NÃO deve ser processado.  Valor será Zerado."
                                End If
                            End If
                            If xRow_FIX("se_afastado") = 7 Then
                                If Memo > 0 Then
                                    Call PONTUA(MMOVq(xRow_FIX("verba"), 0), 2)
                                    wwsNew(31) = wwsNew(1)
                                    Call PONTUA(MMOVV(xRow_FIX("verba"), 0), 2)
                                    wwsNew(32) = wwsNew(1)
                                    Call Nova_Linha()
                                    mLinhas(ELmLinhas) = Space(18) & "Localizamos Afastamento no Mes:  Parametro do Mov Fixo = 7"
                                    Call Nova_Linha()
                                    mLinhas(ELmLinhas) = Space(18) & "Indica que este Mov Fixo deve ser processado PROPORCIONAL aos dias Trabalhados"
                                End If
                                Dim wInd3 As Short
                                ' wInd3 is the number of days paid: the calendar days of
                                ' FolhaUSU_DataF's month minus leave days, with certificate and
                                ' maternity days added back. Example: a 31-day month with 10 leave
                                ' days, 4 of them certificate days, gives 25, so 62000 × 25 / 31 =
                                ' 50000. The result is truncated, not rounded.
                                wInd3 = QtdDiasMes(Val(Mid$(FolhaUSU_DataF, 5, 2))) - QtdDiasAfastaTotal + QtdDiasAfastaAtestado + QtdDiasAfastaMater
                                MMOVq(xRow_FIX("verba"), 0) = Int((MMOVq(xRow_FIX("verba"), 0) * wInd3) / QtdDiasMes(Val(Mid$(FolhaUSU_DataF, 5, 2))))
                                ' The prorated hours are passed through Hora_Decimal_para_Hora,
                                ' and the result is read back from wwsNew(1).
                                Call Hora_Decimal_para_Hora(Str(MMOVq(xRow_FIX("verba"), 0)))
                                MMOVq(xRow_FIX("verba"), 0) = Val(wwsNew(1))
                                MMOVV(xRow_FIX("verba"), 0) = Int((MMOVV(xRow_FIX("verba"), 0) * wInd3) / QtdDiasMes(Val(Mid$(FolhaUSU_DataF, 5, 2))))
                                If Memo > 0 Then
                                    Call PONTUA(MMOVq(xRow_FIX("verba"), 0), 2)
                                    wwsNew(33) = wwsNew(1)
                                    Call PONTUA(MMOVV(xRow_FIX("verba"), 0), 2)
                                    wwsNew(34) = wwsNew(1)
                                    Call Nova_Linha()
                                    mLinhas(ELmLinhas) = Space(36) & "Afastamento neste no Mes: Dias de Afastamentos = " & Str(QtdDiasAfastaTotal - QtdDiasAfastaAtestado) & " Mov Fixo indicando para pagar dias trabalhados"
                                    If QtdDiasAfastaAtestado > 0 Then
                                        Call Nova_Linha()
                                        mLinhas(ELmLinhas) = Space(36) & "Afastamento Total =" & Str(QtdDiasAfastaTotal) & " - Dias de Atestado(Max 15 dias)" & Str(QtdDiasAfastaAtestado) & " = " & Str(QtdDiasAfastaTotal - QtdDiasAfastaAtestado) & " dias"
                                    End If
                                    If Mid$(mVerbas(Acesso_TabVerba), 65, 1) = "V" Then
                                        Call Nova_Linha()
                                        mLinhas(ELmLinhas) = Space(36) & Space(16 - Len(wwsNew(34))) & wwsNew(34) & " = " & Space(16) & Space(16 - Len(wwsNew(32))) & wwsNew(32) & " X " & Str(wInd3) & " / " & Str(QtdDiasMes(Val(Mid$(FolhaUSU_DataF, 5, 2))))
                                    End If
                                End If
                            End If
                        End If
                        If FolhaUSU_Tipo <> "1" And FolhaUSU_Tipo <> "A" Then
                            ' The empty Then branch exempts this one F10CliN and verba pair from
                            ' admission-month proration.
                            If F10CliN = 312 And xRow_FIX("verba") = 1043 Then
                            Else
                                ' Admission in the same year and month as FolhaUSU prorates "V"
                                ' values to days worked, rounding half up, unless no_mes_admissao
                                ' is "N". Example: 90000 × 12 / 30 gives 36000.
                                If Mid$(xRow_CAD("dataadmissao"), 1, 6) = FolhaUSU Then 'Se o funcionario foi ADMITIDO Neste mesmo Mes, então, ver qtd de dias trabalhados
                                    If Memo > 0 Then
                                        Call Nova_Linha()
                                        mLinhas(ELmLinhas) = Space(18) & "Funcionário ADMITIDO no mes da Folha. Dias Trabalhados =" & Str(QtdDiasTrabMes)
                                    End If
                                    If xRow_FIX("no_mes_admissao") = "N" Then
                                        If Memo > 0 Then mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & " mas foi programado para não olhar a Data da Admissão"
                                    Else
                                        If Mid$(mVerbas(Acesso_TabVerba), 65, 1) = "V" Then
                                            If Memo > 0 Then
                                                Call PONTUA(MMOVV(xRow_FIX("verba"), 0), 2)
                                                wwsNew(32) = wwsNew(1)
                                            End If
                                            MMOVV(xRow_FIX("verba"), 0) = Int((MMOVV(xRow_FIX("verba"), 0) * QtdDiasTrabMes) / QtdDiasBaseMes + 0.5)
                                            If Memo > 0 Then
                                                Call PONTUA(MMOVV(xRow_FIX("verba"), 0), 2)
                                                wwsNew(31) = wwsNew(1)
                                                wwsNew(33) = Str(QtdDiasTrabMes)
                                                wwsNew(34) = Str(QtdDiasBaseMes)
                                                Call Nova_Linha()
                                                mLinhas(ELmLinhas) = Space(36) & "Novo Valor  =  Valor Anterior X Dias Trabalhados / Dias do Mes"
                                                Call Nova_Linha()
                                                mLinhas(ELmLinhas) = Space(36) & Space(11 - Len(wwsNew(31))) & wwsNew(31) & " = " & Space(15 - Len(wwsNew(32))) & wwsNew(32) & " X " & Space(7) & wwsNew(33) & Space(10 - Len(wwsNew(33))) & " / " & Space(7) & wwsNew(34)
                                            End If
                                        Else
                                            If Mid$(mVerbas(Acesso_TabVerba), 65, 1) = "H" Then
                                                If Memo > 0 Then
                                                    Call Pontua_Hora(MMOVq(xRow_FIX("verba"), 0))
                                                End If
                                                If MMOVq(xRow_FIX("verba"), 0) > 0 Then
                                                    ww1(99) = 0
                                                    Call Calculo_Verba_em_Horas(60)
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            ' In 13th-salary runs, an employee whose reference date falls in the
                            ' same year as FolhaUSU_DataF has QtdDiasTrabMes used as months
                            ' worked. The divisor is 12 for type "1" and the payroll month
                            ' otherwise. Example: 120000 × 5 / 12 truncates to 50000.
                            If Mid$(wDataADM, 1, 4) = Mid$(FolhaUSU_DataF, 1, 4) Then 'ficha Financeira 13. Verificar proporcionalidade nos MesesTrabalhados. 
                                If Memo > 0 Then
                                    'Se o funcionario for ADMITIDO no Ano do 13. Salario então vamos ter que ver os Meses Trabalhados. Se ele foi ADMITIDO Neste mesmo Mes, então, ver qtd de dias trabalhados
                                    Call Nova_Linha()
                                    mLinhas(ELmLinhas) = Space(18) & "Funcionário ADMITIDO no ANO deste 13.Salário.  Meses Trabalhados = " & Str(QtdDiasTrabMes)
                                End If
                                If FolhaUSU_Tipo = "1" Then
                                    Mes = 12
                                Else
                                    Mes = Val(Mid$(FolhaUSU_DataF, 5, 2))
                                End If
                                If Mid$(mVerbas(Acesso_TabVerba), 65, 1) = "V" Then
                                    If Memo > 0 Then
                                        Call PONTUA(MMOVV(xRow_FIX("verba"), 0), 2)
                                        wwsNew(32) = wwsNew(1)
                                    End If
                                    MMOVV(xRow_FIX("verba"), 0) = Int((MMOVV(xRow_FIX("verba"), 0) * QtdDiasTrabMes) / Mes)
                                    If Memo > 0 Then
                                        Call PONTUA(MMOVV(xRow_FIX("verba"), 0), 2)
                                        wwsNew(31) = wwsNew(1)
                                        wwsNew(33) = Str(QtdDiasTrabMes)
                                        wwsNew(34) = Str(Mes)
                                        Call Nova_Linha()
                                        mLinhas(ELmLinhas) = Space(36) & "Novo Valor  =  Valor Anterior X Dias Trabalhados / Dias do Mes"
                                        Call Nova_Linha()
                                        mLinhas(ELmLinhas) = Space(36) & Space(11 - Len(wwsNew(31))) & wwsNew(31) & " = " & Space(15 - Len(wwsNew(32))) & wwsNew(32) & " X " & Space(7) & wwsNew(33) & Space(10 - Len(wwsNew(33))) & " / " & Space(7) & wwsNew(34)
                                    End If
                                Else
                                    If Mid$(mVerbas(Acesso_TabVerba), 65, 1) = "H" Then
                                        If Memo > 0 Then
                                            Call Pontua_Hora(MMOVq(xRow_FIX("verba"), 0))
                                        End If
                                        If MMOVq(xRow_FIX("verba"), 0) > 0 Then
                                            ww1(99) = 0
                                            Call Calculo_Verba_em_Horas(60)
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If

                    If Opcao = "RESCISAO_CALCULAR" Or Opcao = "RESCISAO_SIMULACAO" Then
                        ' ww1(0) becomes non-zero when the verba must be paid in full at
                        ' termination. Zero sends it through
                        ' EvitaDUP_Rescisao_Proporcional_DiasTrab instead.
                        ww1(0) = 0
                        'Verificar se este Movimento Fixo não esta duplicando com outra Verba da Rescisão
                        If F10CliN = 316 Then
                            y = xRow_FIX("verba")
                            If y = 321 Or y = 1035 Or y = 1070 Or y = 1104 Or y = 1202 Or y = 1204 Or y = 1216 Or y = 1217 Then
                                ww1(0) = 316
                            End If
                        End If
                        If F10CliN = 690 Then
                            y = xRow_FIX("verba")
                            If y = 1203 Or y = 1204 Or y = 1209 Then
                                ww1(0) = 690
                            End If
                        End If

                        ' A null na_rescisao clears ww1(0) even when it was set by one of the
                        ' client lists above. "N" sets it, so the value is kept whole.
                        If xRow_FIX.IsNull("na_rescisao") Then
                            ww1(0) = 0
                        Else
                            If xRow_FIX("na_rescisao") = "N" Then
                                ww1(0) = 316
                            End If
                        End If

                        ' For a verba marked "-" at character 66, the pending total is qtd ×
                        ' valor. Earlier discounts are then subtracted: tabmov rows for this verba
                        ' whose lote equals the row's acesso and whose folha is before FolhaUSU.
                        ' Example: 10 × 5000 = 50000, and three earlier discounts of 5000 leave
                        ' 35000. Any earlier discount also sets ww1(0), so the remainder is
                        ' charged in full.
                        If Mid$(mVerbas(xRow_FIX("verba")), 66, 1) = "-" Then 'Verbas Sempre Negativa nunca vai ter Quantidades
                            If xRow_FIX("qtd") > 0 Then
                                Call ZeroAntes(xRow_FIX("verba"), 4)
                                MMOVV(xRow_FIX("verba"), 0) = xRow_FIX("qtd") * xRow_FIX("valor")
                                If Memo > 0 Then
                                    ' ww1(54) saves the trace line count. If nothing remains to
                                    ' discount, ELmLinhas is reset to it, which discards the lines
                                    ' written for this verba.
                                    ww1(54) = ELmLinhas
                                    Call PONTUA(MMOVV(xRow_FIX("verba"), 0), 2)
                                    wwsNew(10) = wwsNew(1)
                                    Call Nova_Linha()
                                    mLinhas(ELmLinhas) = Space(18) & "Rescisão:  Verba " & CampoZero & " Mov Fixo com Quantidades Pendentes - Valor Total = R$ " & wwsNew(10)
                                End If
                                'VEFIRICAR VALOR JA DESCONTADO ANTE IRA NAO PERMITIR DESCONTAR DEMAIS DESTA VERBA
                                SQLTEXTO = "SELECT * FROM tabmov WHERE verba = " & Str(xRow_FIX("verba")) & " and lote = " & Str(xRow_FIX("acesso"))
                                Call ACCESS_DATASET(SQLTEXTO, "tabmov", "FOLHAnnn")
                                wTemp = 0
                                If xTabMOV.Rows.Count > 0 Then
                                    For z1 = 0 To xTabMOV.Rows.Count - 1
                                        xRow_MOV = xTabMOV.Rows(z1)
                                        If xRow_MOV("folha") < FolhaUSU Then
                                            wTemp = wTemp + xRow_MOV("valor")
                                            If Memo > 0 Then
                                                Call PONTUA(xRow_MOV("valor"), 2)
                                                wwsNew(11) = wwsNew(1)
                                                Call PONTUA(wTemp, 2)
                                                wwsNew(12) = wwsNew(1)
                                                Call ZeroAntes(xRow_MOV("folha"), 4)
                                                Call Nova_Linha()
                                                mLinhas(ELmLinhas) = Space(36) & "Descontado no Mes: " & Mid$(CampoZero, 5, 2) & "/" & Mid$(CampoZero, 1, 4) & "  Valor: R$ " & Space(10 - Len(wwsNew(11))) & wwsNew(11) & "   Acumulado: " & Space(10 - Len(wwsNew(12))) & wwsNew(12)
                                            End If
                                            ww1(0) = xRow_FIX("verba")
                                        End If
                                    Next z1
                                End If
                                MMOVV(xRow_FIX("verba"), 0) = MMOVV(xRow_FIX("verba"), 0) - wTemp
                                If MMOVV(xRow_FIX("verba"), 0) > 0 Then
                                    If Memo > 0 Then
                                        Call PONTUA(MMOVV(xRow_FIX("verba"), 0), 2)
                                        wwsNew(11) = wwsNew(1)
                                        Call PONTUA(wTemp, 2)
                                        wwsNew(12) = wwsNew(1)
                                        Call Nova_Linha()
                                        mLinhas(ELmLinhas) = Space(36) & "Valor para Descontar =  Valor Total - Valor ja Descontado"
                                        Call Nova_Linha()
                                        mLinhas(ELmLinhas) = Space(36) & Space(20 - Len(wwsNew(11))) & wwsNew(11) & " = " & Space(12 - Len(wwsNew(10))) & wwsNew(10) & " - " & Space(12 - Len(wwsNew(12))) & wwsNew(12)
                                    End If
                                    ' The message box is modal, so the calculation pauses until
                                    ' the user closes it.
                                    MsgBox("Movimento Fixo de desconto com Parcelas a Descontar" & vbLf & vbLf & "TODAS as PARCELAS restantes serão descontadas neste cálculo", MsgBoxStyle.Information, "Mensagem 10460:  Verba: " & Str(xRow_FIX("verba")) & "-" & Mid$(mVerbas(xRow_FIX("verba")), 45, 20))
                                Else
                                    If Memo > 0 Then ELmLinhas = ww1(54)
                                End If
                            End If
                        End If
                        If ww1(0) = 0 Then
                            Call EvitaDUP_Rescisao_Proporcional_DiasTrab(xRow_FIX("verba"))
                        Else
                            Call ZeroAntes(xRow_FIX("verba"), 4)
                            If Memo > 0 Then
                                Call Nova_Linha()
                                mLinhas(ELmLinhas) = Space(36) & "ATENÇÃO:  Verba " & CampoZero & " com valor integral sem fazer proporcional aos dias Trabalhados"
                            End If
                        End If
                        ' After termination handling, "V" verbas have their quantity slot cleared.
                        ' This includes any period that was stored there earlier in this routine.
                        If Mid$(mVerbas(Acesso_TabVerba), 65, 1) = "V" Then
                            MMOVq(Acesso_TabVerba, 0) = 0
                        End If
                    End If

                    If FolhaUSU_Tipo = "A" Then
                        If Memo > 0 Then
                            Call PONTUA(MMOVV(xRow_FIX("verba"), 0), 2)
                            wwsNew(31) = wwsNew(1)
                        End If
                        ' Advance 13th-salary runs keep only per13a percent of the value, rounding
                        ' half up. Example: 80000 × 50 / 100 + 0.5 gives 40000.
                        MMOVV(xRow_FIX("verba"), 0) = Int(MMOVV(xRow_FIX("verba"), 0) * xRow_EMP("per13a") / 100 + 0.5)
                        If Memo > 0 Then
                            wwsNew(32) = Str(xRow_EMP("per13a"))
                            Call PONTUA(MMOVV(xRow_FIX("verba"), 0), 2)
                            wwsNew(33) = wwsNew(1)
                            Call Nova_Linha()
                            mLinhas(ELmLinhas) = Space(36) & "Valor Adianta =   Valor Cheio  X  % do Adianta 13Salario"
                            Call Nova_Linha()
                            mLinhas(ELmLinhas) = Space(36) & Space(13 - Len(wwsNew(33))) & wwsNew(33) & " = " & Space(14 - Len(wwsNew(31))) & wwsNew(31) & " X " & Space(7 - Len(wwsNew(32))) & wwsNew(32) & "%"
                        End If
                    End If
                    ' For installment rows, slot 13 receives the row's acesso, and slot 12 packs
                    ' the current installment and the total as two two-digit fields. Example:
                    ' installment 6 of 10 gives "06" & "10" = 610. wUsadas comes from the
                    ' installment count for this same row earlier in the loop.
                    If xRow_FIX("qtd") > 0 And xRow_FIX("valor") > 0 Then 'VERIFICA SE ESTE MOV FIXO NAO TEM UMA PARCELA
                        MMOVV(xRow_FIX("verba"), 13) = xRow_FIX("acesso")
                        Call ZeroAntes(wUsadas + 1, 2)
                        wwsNew(1) = CampoZero
                        If Mid$(mVerbas(xRow_FIX("verba")), 65, 1) = "V" Then
                            ww1(10) = xRow_FIX("qtd")
                        Else
                            ww1(10) = xRow_FIX("valor")
                        End If
                        Call ZeroAntes(ww1(10), 2)
                        wwsNew(2) = CampoZero
                        MMOVV(xRow_FIX("verba"), 12) = Val(wwsNew(1) & wwsNew(2))
                    End If
                End If
                If MMOVV(xRow_FIX("verba"), 0) > 0 Then
                End If
                If F10CliN = 690 And xRow_FIX("verba") = 163 And FolhaUSU = 202309 Then
                    MMOVo(xRow_FIX("verba"), 0) = "M" 'TODAS AS PARCELAS RESTANTES SERÃO DESCONTADAS NESTE MES DE SETEMBRO/23
                    MMOVq(xRow_FIX("verba"), 0) = "0"
                End If

            Next z0

            ' In a termination calculation the message replaces the text of the last trace line.
            ' In other runs it is appended to that line.
            If Tem = 0 Then
                If Memo > 0 Then
                    If Opcao = "RESCISAO_CALCULAR" Then
                        mLinhas(ELmLinhas) = Space(36) & "Nenhum Movimento Fixo se encaixa neste funcionário"
                    Else
                        mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & ":  Nenhum Movimento Fixo se encaixa neste funcionário"
                    End If
                End If
            End If
        Else
            If Memo > 0 Then
                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & ":  Tabela de Movimento Fixo esta vazia."
            End If
        End If

        ' The closing separator line is written only when tracing is on.
        If Memo > 0 Then
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos_Antes18Brancos
        End If

        ' Pops this routine from the trace stack, matching the push at the start.
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
