' Computes the transport-voucher discount, item 111 in MMOVV, for the employee being processed in
' a payroll run or a termination. A value already entered by movement is kept; otherwise the
' percentage comes from the union row if it has one, else from the company row. That percentage is
' applied to a salary base adjusted by the item codes listed in mPara1(203). The result is then
' prorated for absence or admission and capped at the cost of the passes. Everything runs on
' shared module state (MMOVV, ww1, wwsNew, the day counters), and mLinhas is filled with an
' explanatory memo only when Memo > 0.
Option Strict Off
Option Explicit On

Partial Module SR_Calculo

    Public Sub Calculo_Mov_Fixo_ContaCorrente()

    End Sub

    ''' <summary>
    ''' Every path that changes item 111 appends 111 to mCALC, so the item can appear there more
    ''' than once in one run.
    ''' </summary>
    Public Sub Calculo_Vale_Transporte()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Calculo = Calculo_Vale_Transporte"
        ' A simulation never writes the memo.
        If Simulacao = 1 Then Memo = 0
        If Memo > 0 Then MemoID = 52551 : ZeroAntes(MemoID, 6) : Nova_Linha() : mLinhas(ELmLinhas) = "Memória: " & CampoZero & " = Cálculo do Vale Transporte:  " : If xRow_EMP("pervalet") = 0 Then mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "Empresa NÃO usa VALE TRANSPORTE"
        If mselMovAcesso(111, 0) > 0 Then
            ELCalc = ELCalc + 1 : mCALC(ELCalc) = 111
            ' PONTUA leaves its formatted text in wwsNew(1), and the memo lines read it from
            ' there. Here the value entered by movement is only formatted and logged; the value
            ' itself is not changed.
            PONTUA(MMOVV(111, 0), 2)
            If Memo > 0 Then mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "Valor do Vale Transporte informado via Movimento = " & wwsNew(1)
        Else
            ww1(54) = xRow_EMP("pervalet")
            If xRow_EMP("pervalet") > 0 Then
                okFA = 0
                ' Vacation plus all leave, minus leave covered by a medical certificate, is
                ' compared with the base days of the month. For example, 10 vacation days plus 25
                ' leave days minus 5 certificate days gives 30, which is at least 30, so the
                ' voucher is zeroed and no register lookup happens.
                If QtdDiasFerias + QtdDiasAfastaTotal - QtdDiasAfastaAtestado >= QtdDiasBaseMes Then
                    okFA = 1
                    MMOVV(111, 0) = 0
                    If Memo > 0 Then
                        wwsNew(1) = "("
                        If QtdDiasFerias > 0 Then wwsNew(1) = wwsNew(1) & "Férias =" & Str(QtdDiasFerias) & " dias"
                        If QtdDiasAfastaTotal > 0 Then wwsNew(1) = wwsNew(1) & "  Afastamento =" & Str(QtdDiasAfastaTotal) & " dias"
                        wwsNew(1) = wwsNew(1) & ")"
                        Nova_Linha() : mLinhas(ELmLinhas) = Space(36) & "VALE TRANSPORTE = ZERADO.  " & wwsNew(1)
                    End If
                End If
                If okFA = 0 Then
                    ' Reads the employee's register rows for type 145, ordered by data1i. An empty
                    ' result means no voucher was ever registered.
                    Leitura_TabREG(Acesso_TabCAD, "1", "145", "", "", "", "", "", "", "", "", "", "data1i")
                    If xTabREG.Rows.Count = 0 Then
                        If Memo > 0 Then mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "Funcionário nunca teve Vale Transporte registrado"
                    Else
                        ' wwsNew(54) is cleared first so that a blank value after the lookup
                        ' reliably means that no vouchers are active this payroll.
                        wwsNew(54) = "" : EvitaDup_ValeTransporte_Localiza_Atual()
                        If RTrim(wwsNew(54)) = "" Then
                            If Memo > 0 Then mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "Funcionário NÃO tem Vales Transporte ativo nesta Folha"
                        Else
                            If Memo > 0 Then mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "Vales = " & wwsNew(54)
                            Leitura_TABSIND(xRow_CAD("sindicatow"), "")
                            If xTabSIND.Rows.Count > 0 Then
                                ' The union percentage overrides the company one only when it is
                                ' positive.
                                xRow_SIND = xTabSIND.Rows(ELselSIND)
                                If xRow_SIND("pervalet") > 0 Then
                                    ww1(54) = xRow_SIND("pervalet")
                                    If Memo > 0 Then PONTUA(xRow_SIND("pervalet"), 2) : Nova_Linha() : mLinhas(ELmLinhas) = Space(36) & "% de Desconto do Vale Transporte pelo padrão do Sindicato: " & wwsNew(1) & "% - " & Mid(xRow_SIND("nome"), 1, 20)
                                End If
                            End If
                            If ww1(54) = 0 Then
                                ww1(54) = xRow_EMP("pervalet")
                                If Memo > 0 Then PONTUA(xRow_EMP("pervalet"), 2) : Nova_Linha() : mLinhas(ELmLinhas) = Space(36) & "% de Desconto do Vale Transporte pela padrão da Empresa: " & wwsNew(1) & "%"
                                If xRow_EMP("pervalet") = 0 Then If Memo > 0 Then Nova_Linha() : mLinhas(ELmLinhas) = Space(36) & "ATENÇÃO:  % de Desconto do Vale Transporte pela padrão da Empresa esta = ZERO -> SEM DESCONTO"
                            End If
                            If Opcao = "CALCULO_FOLHA" Then
                                ' In payroll the base is the monthly salary. If any of items 519,
                                ' 525, 526 or 527 is positive, the base is instead item 2 plus
                                ' those four. Hourly employees ('H') override both with salary
                                ' times hours.
                                Valor_Base_VT = Valor_Salario_Mes
                                If MMOVV(519, 0) > 0 Or MMOVV(525, 0) > 0 Or MMOVV(526, 0) > 0 Or MMOVV(527, 0) > 0 Then
                                    Valor_Base_VT = MMOVV(2, 0) + MMOVV(519, 0) + MMOVV(525, 0) + MMOVV(526, 0) + MMOVV(527, 0)
                                End If
                                If xRow_CAD("tiposalw") = "H" Then Valor_Base_VT = xRow_CAD("salariow") * xRow_CAD("horastrabw")
                            End If
                            ' In a termination the base is item 10, the salary balance, no matter
                            ' what was set above.
                            If Opcao = "RESCISAO_CALCULAR" Then Valor_Base_VT = MMOVV(10, 0)
                            If Memo > 0 Then
                                PONTUA(Valor_Base_VT, 2)
                                If Opcao = "CALCULO_FOLHA" Then Nova_Linha() : mLinhas(ELmLinhas) = Space(36) & "Base de Calculo do VT + Salario Base Mes: " & Space(12 - Len(wwsNew(1))) & wwsNew(1) & " +"
                                If Opcao = "RESCISAO_CALCULAR" Then Nova_Linha() : mLinhas(ELmLinhas) = Space(36) & "Base de Calculo do VT + Saldo de Salário: " & Space(12 - Len(wwsNew(1))) & wwsNew(1) & " +"
                            End If
                            ' mPara1(203) is a run of 4-digit item codes, and "0000" means none.
                            ' For example, "00020150" gives items 2 and 150. Character 66 of each
                            ' item's mVerbas entry decides the sign: '+' adds the item's value,
                            ' '-' subtracts it, and any other character skips it.
                            If RTrim(mPara1(203)) <> "0000" Then
                                Dim Paran As Integer = Len(RTrim(mPara1(203))) / 4
                                For z2 = 1 To Paran
                                    ww1(1) = Val(Mid(mPara1(203), (z2 - 1) * 4 + 1, 4))
                                    If Mid(mVerbas(ww1(1)), 66, 1) = "+" Then
                                        Valor_Base_VT = Valor_Base_VT + MMOVV(ww1(1), 0)
                                        If Memo > 0 Then
                                            PONTUA(MMOVV(ww1(1), 0), 2)
                                            Nova_Linha() : mLinhas(ELmLinhas) = Space(36) & "Base de Calculo do VT + Verba " & Mid(mPara1(203), (z2 - 1) * 4 + 1, 4) & Space(20 - Len(wwsNew(1))) & wwsNew(1) & " +"
                                        End If
                                    Else
                                        If Mid(mVerbas(ww1(1)), 66, 1) = "-" Then
                                            Valor_Base_VT = Valor_Base_VT - MMOVV(ww1(1), 0)
                                            If Memo > 0 Then
                                                PONTUA(MMOVV(ww1(1), 0), 2)
                                                Nova_Linha() : mLinhas(ELmLinhas) = Space(36) & "Base de Calculo do VT - Verba " & Mid(mPara1(203), (z2 - 1) * 4 + 1, 4) & Space(20 - Len(wwsNew(1))) & wwsNew(1) & " -"
                                            End If
                                        End If
                                    End If
                                Next
                            End If
                            If Memo > 0 Then PONTUA(Valor_Base_VT, 2) : wwsNew(32) = wwsNew(1) : Nova_Linha() : mLinhas(ELmLinhas) = Space(36) & "Total Base de Calculo do VT ......... " & Space(16 - Len(wwsNew(32))) & wwsNew(32)
                            ' Adding 0.5 and taking Int rounds half up for positive amounts. For
                            ' example, a base of 150000 with ww1(54) = 600 gives Int(9000 + 0.5) =
                            ' 9000. The percentage is also stored as the quantity of item 111.
                            MMOVV(111, 0) = Int(Valor_Base_VT * ww1(54) / 10000 + 0.5)
                            MMOVq(111, 0) = ww1(54)
                            ELCalc = ELCalc + 1 : mCALC(ELCalc) = 111
                            k = Memo : Memo = k
                            If Memo > 0 Then
                                PONTUA(MMOVV(111, 0), 2) : wwsNew(31) = wwsNew(1) : PONTUA(ww1(54), 2) : wwsNew(33) = wwsNew(1)
                                Nova_Linha() : mLinhas(ELmLinhas) = Space(36) & "Vale Transporte = Valor Base  X  VT%"
                                Nova_Linha() : mLinhas(ELmLinhas) = Space(36) & Space(15 - Len(wwsNew(31))) & wwsNew(31) & " = " & Space(10 - Len(wwsNew(32))) & wwsNew(32) & "  X  " & wwsNew(33) & " %"
                                Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos_Antes36Brancos
                            End If
                            Dim z As Int16 = 0
                            If Opcao = "RESCISAO_CALCULAR" Then ww1(10) = QtdDiasAfastaTotal : QtdDiasAfastaTotal = 0
                            If QtdDiasFerias > 0 Or QtdDiasAfastaTotal > 0 Then
                                If xRow_CAD("situacao") = "D" Then z = QtdDiasFerias : QtdDiasFerias = 0
                                ' Prorates by days in the payroll's month, taken from characters 5
                                ' and 6 of FolhaUSU. For example, 9000 in a 30-day month with 10
                                ' vacation days gives Int(9000 * 20 / 30 + 0.5) = 6000.
                                MMOVV(111, 0) = Int((MMOVV(111, 0) * (QtdDiasMes(Val(Mid(FolhaUSU, 5, 2))) - (QtdDiasFerias + QtdDiasAfastaTotal - QtdDiasAfastaAtestado))) / QtdDiasMes(Val(Mid(FolhaUSU, 5, 2))) + 0.5)
                                ELCalc = ELCalc + 1 : mCALC(ELCalc) = 111
                                If Memo > 0 Then
                                    wwsNew(11) = "(" : If QtdDiasFerias > 0 Then wwsNew(11) = wwsNew(11) & "Férias =" & Str(QtdDiasFerias) & " dias"
                                    If QtdDiasAfastaTotal > 0 Then
                                        If QtdDiasFerias > 0 Then wwsNew(11) = wwsNew(11) & " + "
                                        wwsNew(11) = wwsNew(11) & "Afastamento =" & Str(QtdDiasAfastaTotal - QtdDiasAfastaAtestado) & " dias"
                                    End If
                                    wwsNew(11) = wwsNew(11) & ")" : PONTUA(MMOVV(111, 0), 2) : wwsNew(41) = wwsNew(1)
                                    Nova_Linha() : mLinhas(ELmLinhas) = Space(36) & "Redução no Vale Transporte devido a " & wwsNew(11)
                                    Nova_Linha() : mLinhas(ELmLinhas) = Space(36) & "Vale Transporte = Vale Transporte X  Dias Trab /  Dias Mes"
                                    Nova_Linha() : mLinhas(ELmLinhas) = Space(36) & Space(13 - Len(wwsNew(41))) & wwsNew(41) & " = " & Space(12 - Len(wwsNew(31))) & wwsNew(31) & "      X     " & Str(QtdDiasMes(Val(Mid(FolhaUSU, 5, 2))) - (QtdDiasFerias + QtdDiasAfastaTotal - QtdDiasAfastaAtestado)) & "    /  " & Str(QtdDiasMes(Val(Mid(FolhaUSU, 5, 2))))
                                End If
                                If xRow_CAD("situacao") = "D" Then QtdDiasFerias = z
                            End If
                            If Opcao = "RESCISAO_CALCULAR" Then QtdDiasAfastaTotal = ww1(10)
                        End If
                        ' This block and the cap below run for any employee with register rows,
                        ' even when no voucher is active. In that case they work on whatever
                        ' MMOVV(111, 0) already holds.
                        If Opcao = "CALCULO_FOLHA" Then
                            ' Admission in the payroll's month is detected by matching the first
                            ' six characters of both dates. The voucher is then scaled by worked
                            ' plus certificate days over base days. For example, 9000 with 14
                            ' worked days, 1 certificate day and 30 base days gives 4500.
                            If Mid(xRow_CAD("dataadmissao"), 1, 6) = Mid(FolhaUSU_DataF, 1, 6) Then
                                If Memo > 0 Then PONTUA(MMOVV(111, 0), 2) : wwsNew(32) = wwsNew(1)
                                MMOVV(111, 0) = Int((MMOVV(111, 0) * CShort(QtdDiasTrabMes + QtdDiasAfastaAtestado)) / QtdDiasBaseMes + 0.5)
                                If Memo > 0 Then
                                    PONTUA(MMOVV(111, 0), 2) : wwsNew(31) = wwsNew(1) : wwsNew(33) = Str(CShort(QtdDiasTrabMes + QtdDiasAfastaAtestado)) : wwsNew(34) = Str(QtdDiasBaseMes)
                                    Nova_Linha() : mLinhas(ELmLinhas) = Space(36) & "Redução no Vale Transporte devido a Admissão neste mes"
                                    Nova_Linha() : mLinhas(ELmLinhas) = Space(36) & "V.T. Prop =  V.T. Total  X  Dias Trab / Dias Mes"
                                    Nova_Linha() : mLinhas(ELmLinhas) = Space(36) & Space(9 - Len(wwsNew(31))) & wwsNew(31) & " = " & Space(10 - Len(wwsNew(32))) & wwsNew(32) & "  X  " & Space(8 - Len(wwsNew(33))) & wwsNew(33) & " /   " & wwsNew(34)
                                End If
                            End If
                        End If
                        If MMOVV(111, 0) > 0 Then
                            ww1(111) = 0
                            If Opcao = "CALCULO_FOLHA" Then
                                If QtdDiasTrabMes > 0 Then
                                    ' A copy of the active voucher list is kept in wwsNew(154)
                                    ' before the working-day count and the pass-value lookup run.
                                    wwsNew(154) = wwsNew(54)
                                    Calculo_Qtd_Dias_Uteis_Trabalhados_Mes()
                                    EvitaDup_ValorVT()
                                End If
                                If MMOVV(111, 0) > ww1(111) Then
                                    ' The discount is capped at the pass value, and the formatted
                                    ' cap is kept in wwsNew(22) for the memo lines.
                                    PONTUA(ww1(111), 2) : wwsNew(22) = wwsNew(1) : MMOVV(111, 0) = ww1(111)
                                    If Memo > 0 Then
                                        Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos_Antes36Brancos
                                        Nova_Linha() : mLinhas(ELmLinhas) = Space(36) & "Valor do Desconto do VT MAIOR que o valor das Passagens"
                                        Nova_Linha() : mLinhas(ELmLinhas) = Space(36) & "VT será reduzido para o Valor das Passagens: R$ " & wwsNew(22)
                                        Nova_Linha() : mLinhas(ELmLinhas) = Space(54) & "em " & Str(QtdDiasUteisTrabMes) & " Dias trabalhados no mes.  Vales diários:" & wwsNew(54)
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
        ' Closes the memo section with a separator line, whichever branch was taken.
        If Memo > 0 Then Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos_Antes18Brancos
        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
