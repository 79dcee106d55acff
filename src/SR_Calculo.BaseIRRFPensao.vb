' Computes two payroll figures into shared module state: the income-tax base for the current
' calculation, and a pension amount for the current pension row. Calculo_Base_IRRF walks every
' verba and launch column of MMOVV, filters each entry by flag characters in its mVerbas record
' and by the current mode, and sums signed amounts into Valor_Base_IRRF and
' Valor_Base_IRRF_sem_Deducao. Calculo_Pensao_Alimenticia reads xRow_Pensao and writes its result
' into MMOVV (and, for percentage pensions, MMOVq) at row 280 + ElselPENSAO, column 0. Both
' routines push their name onto LocalPro on entry and pop it on exit. When Memo is positive, both
' append explanation lines to mLinhas. The wwsNew slots serve as both scratch text and flags, so
' the pension memo overwrites wwsNew(13), which the tax routine compares with "13".
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Module SR_Calculo

    ''' <summary>
    ''' Both totals start at zero on every call, so the result depends only on MMOVV, mVerbas and
    ''' the mode variables as they stand when it is called.
    ''' </summary>
    Public Sub Calculo_Base_IRRF()

        ' Pushes this routine's name onto the LocalPro stack; the decrement at the end pops it,
        ' floored at zero.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Calculo = Calculo_Base_IRRF"

        'Desenvolvido para determinar a base para o IRRF (Incidencia Salarial)

        'Desenvolvido para calcular as BASES 

        Valor_Base_IRRF = 0
        Valor_Base_IRRF_sem_Deducao = 0

        If Memo > 0 Then
            MemoID = 102022
            ZeroAntes(MemoID, 6)
            Nova_Linha()
            mLinhas(ELmLinhas) = Space(18) + "Memória: " + CampoZero + " = Calculo da Base para o IRRF"
            If wwsNew(13) = "13" Then
                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) + " - 13o. SALÁRIO RESCISÃO"
            End If

        End If

        'AQUI VAI O CALCULO DA BASE REFERENTE A CADA DAS BASES PARA IMPOSTOS

        If MaiorVerba = 0 Then MaiorVerba = 9900

        Dim wI As Short
        Dim wComplemento As Short

        Dim wk As Integer
        Dim wTipoLanc As Integer

        ' Sets the last launch column the loop reads. It defaults to MaiorComplemento, is forced
        ' to 11 when IndiceSAL is positive, and becomes 5 for FolhaUSU_Tipo "1" when it would
        ' otherwise be 0. Columns above this value are never summed. A MaiorVerba of zero has
        ' already been widened to 9900 above.
        wComplemento = MaiorComplemento
        If IndiceSAL > 0 Then
            wComplemento = 11
        End If
        If FolhaUSU_Tipo = "1" And wComplemento = 0 Then
            wComplemento = 5
        End If

        ' Visits every verba and column pair, but only positive amounts go on; zero or negative
        ' entries add nothing to either total.
        For wk = 1 To MaiorVerba
            For wTipoLanc = 0 To wComplemento
                If MMOVV(wk, wTipoLanc) > 0 Then
                    ' wI marks inclusion. In 13th mode (wwsNew(13) = "13"), only verbas with "S"
                    ' at record position 213 count. Otherwise only those without that "S" count,
                    ' except that FolhaUSU_Tipo "1" admits all of them.
                    wI = 0
                    If wwsNew(13) = "13" Then
                        If VB.Mid(mVerbas(wk), 213, 1) = "S" Then
                            wI = 1
                        End If
                    Else
                        If wwsNew(13) <> "13" Then
                            If VB.Mid(mVerbas(wk), 213, 1) <> "S" Then
                                wI = 1
                            End If
                            If FolhaUSU_Tipo = "1" Then
                                wI = 1
                            End If
                        End If
                    End If
                    ' In both rescission options, an "S" at position 214 overrides the earlier
                    ' choice and excludes the verba. The memo then logs it with its amount, even
                    ' though it adds nothing.
                    If Opcao = "RESCISAO_CALCULAR" Or Opcao = "RESCISAO_COMPLEMENTAR" Then
                        If VB.Mid(mVerbas(wk), 214, 1) = "S" Then
                            wI = 0
                            If Memo > 0 Then
                                PONTUA(MMOVV(wk, wTipoLanc), 2)
                                wwsNew(12) = wwsNew(1)
                                ZeroAntes(wk, 4)
                                Nova_Linha()
                                mLinhas(ELmLinhas) = Space(36) + "Verba: " + CampoZero + " - " + RTrim(Mid(mVerbas(wk), 5, 40)) + Space(40 - Len(RTrim(VB.Mid(mVerbas(wk), 5, 40)))) + " Férias na Rescisão NAO incide no IRRF"
                            End If
                        End If
                    End If

                    ' Even an admitted verba contributes only if position 72 or position 101 holds
                    ' "S". The sign character at position 66 then decides whether it adds or
                    ' subtracts.
                    If wI = 1 And (Mid(mVerbas(wk), 72, 1) = "S" Or Mid(mVerbas(wk), 101, 1) = "S") Then

                        ' A "+" verba raises both totals by the same amount, so the two totals
                        ' differ only through "-" verbas.
                        If Mid(mVerbas(wk), 66, 1) = "+" Then
                            Valor_Base_IRRF = Valor_Base_IRRF + MMOVV(wk, wTipoLanc)
                        End If

                        If Mid(mVerbas(wk), 66, 1) = "+" Then
                            Valor_Base_IRRF_sem_Deducao = Valor_Base_IRRF_sem_Deducao + MMOVV(wk, wTipoLanc)
                        End If

                        ' "-" verbas reduce Valor_Base_IRRF; those that are no deduction (receita
                        ' 101 to 104: official and private pension, alimony), such as absences,
                        ' reduce Valor_Base_IRRF_sem_Deducao too.
                        If Mid(mVerbas(wk), 66, 1) = "-" Then
                            Valor_Base_IRRF = Valor_Base_IRRF - MMOVV(wk, wTipoLanc)
                            If InStr(Mid(mVerbas(wk), 101, 4), "S") = 0 Then Valor_Base_IRRF_sem_Deducao = Valor_Base_IRRF_sem_Deducao - MMOVV(wk, wTipoLanc)
                        End If

                        ' For FolhaUSU_Tipo "1", verbas coded 281 to 289 with a positive column 13
                        ' are corrected after the sign step. For a "-" verba holding 300 in the
                        ' current column and 100 in column 13, the base nets -300 + 300 - 100 =
                        ' -100.
                        If FolhaUSU_Tipo = "1" And (Val(Mid(mVerbas(wk), 1, 4)) >= 281 And Val(Mid(mVerbas(wk), 1, 4)) <= 289) And MMOVV(wk, 13) > 0 Then
                            Valor_Base_IRRF = Valor_Base_IRRF + MMOVV(wk, wTipoLanc)
                            Valor_Base_IRRF_sem_Deducao = Valor_Base_IRRF_sem_Deducao + MMOVV(wk, wTipoLanc)
                            Valor_Base_IRRF = Valor_Base_IRRF - MMOVV(wk, 13)
                        End If

                        ' The memo line shows the verba code, its name padded to 40 characters,
                        ' the right-aligned amount and the sign. The amount comes from wwsNew(1)
                        ' after PONTUA. wwsNew(99) is cleared first so the advance note appears
                        ' only for the 281-289 case.
                        If Memo > 0 Then
                            wwsNew(99) = ""
                            PONTUA(MMOVV(wk, wTipoLanc), 2)
                            wwsNew(12) = wwsNew(1)
                            If FolhaUSU_Tipo = "1" And (Val(Mid(mVerbas(wk), 1, 4)) >= 281 And Val(Mid(mVerbas(wk), 1, 4)) <= 289) And MMOVV(wk, 13) > 0 Then
                                PONTUA(MMOVV(wk, 13), 2)
                                wwsNew(99) = " SEM O ADIANTAMENTO"
                            End If

                            ZeroAntes(wk, 4)
                            Nova_Linha()
                            mLinhas(ELmLinhas) = Space(36) + "Verba: " + CampoZero + " - " + RTrim(Mid(mVerbas(wk), 5, 40)) + Space(40 - Len(RTrim(VB.Mid(mVerbas(wk), 5, 40)))) + Space(12 - Len(wwsNew(1))) + wwsNew(1) + Mid(mVerbas(wk), 66, 1) + "  " + wwsNew(99)
                        End If

                    End If

                End If
            Next
        Next

        ' A negative base is reset to zero, and the memo records that this was done.
        If Valor_Base_IRRF < 0 Then
            If Memo > 0 Then
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(36) + "Aviso:  Valor Base do IRRF ficou NEGATIVO:  Deixei = Zero"
            End If
            Valor_Base_IRRF = 0
        End If


        ' The total without deductions is clamped the same way, but without a memo warning.
        If Valor_Base_IRRF_sem_Deducao < 0 Then Valor_Base_IRRF_sem_Deducao = 0
        If Memo > 0 Then
            PONTUA(Valor_Base_IRRF, 2)
            wwsNew(12) = wwsNew(1)
            Nova_Linha()
            mLinhas(ELmLinhas) = Space(32) + "********* Valor da Base para o IRRF" + Space(35 - Len(wwsNew(1))) + wwsNew(1)

            Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos_Antes36Brancos
        End If

        ' Pops the LocalPro entry pushed on entry; flooring at zero keeps the counter from going
        ' negative.
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    '----------------------------------------------------------------------------------------------------------------------------------------------------------

    Public Sub Calculo_Pensao_Alimenticia(wFormula As String)

        ' Pushes this routine's name; every exit path jumps to Final, where the matching pop
        ' happens.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Calculo = Calculo_Pensao_Alimenticia"

        'Desenvolvido para calcular o valor de uma Pensão Alimenticia

        Dim wi As Integer
        Dim wLocal As String

        Dim wK As Integer
        Dim wForm As Integer
        Dim wFormx As String
        Dim wvtValor As Double

        Dim wtitulo As String
        wtitulo = ""

        If Memo > 0 Then
            MemoID = 102046
            ZeroAntes(MemoID, 6)
            Nova_Linha()
            mLinhas(ELmLinhas) = Space(18) + "Memória: " + CampoZero + " = Calculo da Pensão Alimenticia"
        End If

        wi = 0
        Valor_Base_Pensao = 0
        Dim wForm1 As Integer

        ' The first six characters of each date are compared numerically with FolhaUSU. A pension
        ' starting after this payroll leaves MMOVV untouched and exits.
        If Val(Mid(xRow_Pensao("datainicial"), 1, 6)) > FolhaUSU Then
            If Memo > 0 Then
                BarraData(xRow_Pensao("datainicial"), "I")
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(24) + "Pensão NÃO considerada porque o INICIO (" + wd + ") é depois desta Folha"
                Nova_Linha()
                mLinhas(ELmLinhas) = Linha_Tracos_Antes36Brancos
            End If
            GoTo Final
        End If

        ' A zero end date counts as open-ended. Otherwise the pension is skipped only when its end
        ' falls before FolhaUSU.
        If Not (Val(Mid(xRow_Pensao("datafinal"), 1, 6)) = 0 Or Val(Mid(xRow_Pensao("datafinal"), 1, 6)) >= FolhaUSU) Then
            If Memo > 0 Then
                BarraData(xRow_Pensao("datafinal"), "I")
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(24) + "Pensão NÃO considerada porque foi ENCERRADA em " + wd
                Nova_Linha()
                mLinhas(ELmLinhas) = Linha_Tracos_Antes36Brancos

            End If
            GoTo Final

        End If


        ' The three methods are tried in a fixed order: percentage, then minimum-wage quantity,
        ' then fixed value. The first positive field wins, and the others are ignored through GoTo
        ' Final.
        If xRow_Pensao("perdesconto") > 0 Then

            ' wFormula is read as 5-character tokens: a sign character, then either a "TT" total
            ' code or a 4-digit verba number. For example, "+0001-0050" adds verba 1 and subtracts
            ' verba 50.
            wK = Len(RTrim(wFormula)) / 5

            For wForm = 1 To wK

                wFormx = VB.Mid(wFormula, (wForm - 1) * 5 + 1, 5)

                wLocal = Mid(wFormx, 1, 1)

                ' "TT" tokens take a whole-payroll total, adding the rescission counterpart for
                ' TT02 and TT03. A sign other than "+" or "-" leaves the base unchanged.
                If Mid(wFormx, 2, 2) = "TT" Then

                    If Mid(wFormx, 2, 4) = "TT02" Then
                        wvtValor = Valor_TotalProventos + RescTotalPROV
                        wtitulo = "Total dos Proventos"
                    End If

                    If Mid(wFormx, 2, 4) = "TT03" Then
                        wvtValor = Valor_TotalDescontos + RescTotalDESC
                        wtitulo = "Total dos Descontos"
                    End If

                    If Mid(wFormx, 2, 4) = "TT08" Then
                        wvtValor = RescMaiorREM
                        wtitulo = "Maior Remuneração"
                    End If

                    If wLocal = "+" Then Valor_Base_Pensao = Valor_Base_Pensao + wvtValor
                    If wLocal = "-" Then Valor_Base_Pensao = Valor_Base_Pensao - wvtValor

                    If Memo > 0 Then
                        ZeroAntes(wForm1, 4)
                        PONTUA(wvtValor, 2)
                        wwsNew(11) = wwsNew(1) + wLocal
                        Nova_Linha()
                        mLinhas(ELmLinhas) = Space(24) + "Total: 0000 - " + wtitulo + Space(40 - Len(wtitulo)) + Space(12 - Len(wwsNew(11))) + wwsNew(11)
                    End If

                Else
                    ' Verba tokens read only column 0 of MMOVV, unlike the tax base, which sums
                    ' across launch columns.
                    wForm1 = Val(Mid(wFormx, 2, 4))

                    If wLocal = "+" Then Valor_Base_Pensao = Valor_Base_Pensao + MMOVV(wForm1, 0)
                    If wLocal = "-" Then Valor_Base_Pensao = Valor_Base_Pensao - MMOVV(wForm1, 0)

                    If Memo > 0 Then
                        ZeroAntes(wForm1, 4)
                        PONTUA(MMOVV(wForm1, 0), 2)
                        wwsNew(11) = wwsNew(1)
                        If wLocal = "+" Then wwsNew(11) = wwsNew(11) + "(+)"
                        If wLocal = "-" Then wwsNew(11) = wwsNew(11) + "(-)"
                        Nova_Linha()
                        mLinhas(ELmLinhas) = Space(24) + "Verba: " + CampoZero + " - " + RTrim(Mid(mVerbas(wForm1), 5, 40)) + Space(40 - Len(RTrim(VB.Mid(mVerbas(wForm1), 5, 40)))) + Space(12 - Len(wwsNew(11))) + wwsNew(11)
                    End If

                End If

            Next

            'Esta parte faz o cálculo do valor da pensão em função da Porcentagem de Desconto

            MMOVV(280 + ElselPENSAO, 0) = Int(Valor_Base_Pensao * xRow_Pensao("perdesconto") / 10000 + 0.5)
            ' The line above computes the amount as base × perdesconto / 10000, rounded half up;
            ' for example, 500000 × 3000 / 10000 gives 150000. The raw percentage is stored beside
            ' it in MMOVq.
            MMOVq(280 + ElselPENSAO, 0) = xRow_Pensao("perdesconto")

            If Memo > 0 Then

                PONTUA(Valor_Base_Pensao, 2)
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(77) + "------------"

                Nova_Linha()
                mLinhas(ELmLinhas) = Space(24) + "**** Valor Base para Cálculo da Pensão ........... = " + Space(12 - Len(wwsNew(1))) + wwsNew(1)

                PONTUA(xRow_Pensao("perdesconto"), 2)

                Nova_Linha()
                mLinhas(ELmLinhas) = Space(24) + "     Percentual de Desconto ...................... = " + Space(12 - Len(wwsNew(1))) + wwsNew(1) + " %"
                PONTUA(MMOVV(280 + ElselPENSAO, 0), 2)

                Nova_Linha()
                mLinhas(ELmLinhas) = Space(24) + "     Valor do Desconto da Pensão ................. = " + Space(12 - Len(wwsNew(1))) + wwsNew(1)
            End If
            GoTo Final

        End If

        'Esta parte faz o cálculo do valor da Pensão em Salários Mínimos

        If xRow_Pensao("qtdsm") > 0 Then
            ' Minimum-wage quantity is divided by 100: with Tabela_SM 1000 and qtdsm 150, the
            ' pension starts at 1500 before proration.
            MMOVV(280 + ElselPENSAO, 0) = (Tabela_SM * xRow_Pensao("qtdsm")) / 100
            If Memo > 0 Then
                PONTUA(xRow_Pensao("qtdsm"), 2)
                wwsNew(13) = wwsNew(1)
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(24) + ">>>> Pensão definida em quantidade de Salários Mínimos: " + wwsNew(1)
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(24) + "Valor da Pensão = (Salário Mínimo) X (Quantidade)    "

                PONTUA(MMOVV(280 + ElselPENSAO, 0), 2)
                wwsNew(11) = Space(3) + "R$ " + wwsNew(1)
                wwsNew(11) = Space(15 - Len(wwsNew(11))) + wwsNew(11)

                PONTUA(Tabela_SM, 2)
                wwsNew(12) = Space(3) + "R$ " + wwsNew(1)

                wwsNew(12) = Space(14 - Len(wwsNew(12))) + wwsNew(12) + Space(2)

                Nova_Linha()
                mLinhas(ELmLinhas) = Space(24) + wwsNew(11) + " = " + wwsNew(12) + " X    " + wwsNew(13)
            End If

            ' wwsNew(12) holds the full amount before the next statement overwrites MMOVV, so the
            ' memo can show both values. Proration multiplies by the day in RescData positions
            ' 7-8, divides by the day in FolhaUSU_DataF positions 7-8, and rounds half up: 1500 ×
            ' 15 / 30 gives 750.
            PONTUA(MMOVV(280 + ElselPENSAO, 0), 2)
            wwsNew(12) = Space(3) + "R$ " + wwsNew(1)
            wwsNew(12) = Space(15 - Len(wwsNew(12))) + wwsNew(12) + "  "

            'Implementada a proporcionalidade
            MMOVV(280 + ElselPENSAO, 0) = Int(MMOVV(280 + ElselPENSAO, 0) * Val(Mid(RescData, 7, 2)) / Val(Mid(FolhaUSU_DataF, 7, 2)) + 0.5)

            If Memo > 0 Then

                Nova_Linha()
                mLinhas(ELmLinhas) = Space(24) + ">>>> Calculando a Pensão Proporcional aos dias Trabalhados"

                Nova_Linha()
                mLinhas(ELmLinhas) = Space(24) + "Valor da Pensão = (Valor da Pensão) X (Dias Trabalhados) / (Dias do Mes)"

                PONTUA(MMOVV(280 + ElselPENSAO, 0), 2)

                wwsNew(11) = Space(3) + "R$ " + wwsNew(1)
                wwsNew(11) = Space(15 - Len(wwsNew(11))) + wwsNew(11)

                ZeroAntes(Val(Mid(RescData, 7, 2)), 2)
                wwsNew(13) = Space(4) + CampoZero + " dias" + Space(7)
                ZeroAntes(Val(Mid(FolhaUSU_DataF, 7, 2)), 2)
                wwsNew(14) = Space(2) + CampoZero + " dias"

                Nova_Linha()
                mLinhas(ELmLinhas) = Space(24) + wwsNew(11) + " = " + wwsNew(12) + " X " + wwsNew(13) + " / " + wwsNew(14)

            End If

            GoTo Final

        End If

        'Esta parte faz o cálculo do valor da Pensão em VALOR FIXO

        If xRow_Pensao("valorfixo") > 0 Then
            ' A fixed value is prorated by the same day ratio as the minimum-wage case, so 900
            ' over 10 of 30 days becomes 300.
            MMOVV(280 + ElselPENSAO, 0) = xRow_Pensao("valorfixo")

            If Memo > 0 Then
                PONTUA(xRow_Pensao("valorfixo"), 2)
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(24) + ">>>> Pensão em Valor Fixo: " + wwsNew(1)
            End If

            PONTUA(MMOVV(280 + ElselPENSAO, 0), 2)
            wwsNew(12) = Space(3) + "R$ " + wwsNew(1)
            wwsNew(12) = Space(15 - Len(wwsNew(12))) + wwsNew(12) + "  "

            'Implementada a proporcionalidade
            MMOVV(280 + ElselPENSAO, 0) = Int(MMOVV(280 + ElselPENSAO, 0) * Val(Mid(RescData, 7, 2)) / Val(Mid(FolhaUSU_DataF, 7, 2)) + 0.5)

            If Memo > 0 Then

                Nova_Linha()
                mLinhas(ELmLinhas) = Space(24) + ">>>> Calculando a Pensão Proporcional aos dias Trabalhados"

                Nova_Linha()
                mLinhas(ELmLinhas) = Space(24) + "Valor da Pensão = (Valor da Pensão) X (Dias Trabalhados) / (Dias do Mes)"

                PONTUA(MMOVV(280 + ElselPENSAO, 0), 2)
                wwsNew(11) = Space(3) + "R$ " + wwsNew(1)
                wwsNew(11) = Space(15 - Len(wwsNew(11))) + wwsNew(11)

                ZeroAntes(Val(Mid(RescData, 7, 2)), 2)
                wwsNew(13) = Space(4) + CampoZero + " dias" + Space(7)

                ZeroAntes(Val(Mid(FolhaUSU_DataF, 7, 2)), 2)
                wwsNew(14) = Space(2) + CampoZero + " dias"

                Nova_Linha()
                mLinhas(ELmLinhas) = Space(24) + wwsNew(11) + " = " + wwsNew(12) + " X " + wwsNew(13) + " / " + wwsNew(14)

            End If


        End If

' Shared exit for every branch, including the skipped-pension cases, so the LocalPro stack is
' always popped.
Final:

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

End Module
