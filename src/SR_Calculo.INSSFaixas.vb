' Computes an INSS contribution from an integer base amount that every PONTUA call formats with
' two decimals. It writes the result to shared Declara fields and, when Memo is on, appends a
' step-by-step explanation to mLinhas. The one procedure first checks the type code and caps the
' base at the highest nonzero bracket limit. It then applies either one flat rate or a sum of
' progressive slices over four brackets. Each slice's truncated value is kept locally so the memo
' can show the total as a sum of parts. PONTUA's result is read from Declara.wwsNew(1), so the
' code copies each result to another slot before the next call.
Option Strict Off
Option Explicit On
Partial Module SR_Calculo
    Sub Calculo_INSS_2020_03(ByVal ValorBaseINSS As Int64, ByVal Tipo As String)
        ' Pushes a depth counter and records this routine's name at that depth. The matching
        ' decrement after label 1000 must run on every exit, which is why the error case jumps
        ' there rather than leaving with Exit Sub.
        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "SR_Calculo = Calculo_INSS"
        Dim IE As String
        Dim ValorCalculoINSS As Int64
        IE = UCase(Tipo)

        ' Both outputs start at 0, so a T call or a rejected Tipo leaves no value from an earlier
        ' call in the shared fields.
        Declara.rINSSv = 0
        ' Calculo1_1 to Calculo4_4 hold each bracket's truncated slice; they are read only by the
        ' memo sum line at the end.
        Dim Calculo1_1 As Int32
        Dim Calculo2_2 As Int32
        Dim Calculo3_3 As Int32
        Dim Calculo4_4 As Int32
        Calculo1_1 = 0 : Calculo2_2 = 0 : Calculo3_3 = 0 : Calculo4_4 = 0
        Declara.rINSSf = 0

        ' Memo > 0 turns on the explanatory listing; each text line is written to
        ' mLinhas(ELmLinhas) right after a Nova_Linha call.
        If Memo > 0 Then
            MemoID = 102019
            ' Pads the memo id to six digits; the padded text is read back from Declara.CampoZero
            ' when the heading is built.
            ZeroAntes(MemoID, 6)
            PONTUA(ValorBaseINSS, 2)
            Nova_Linha()
            mLinhas(ELmLinhas) = Space(18) & "Memória: " & Declara.CampoZero & " = Calculo do INSS"
            ' p1 = 1313 only adds text to the heading; the calculation is unchanged.
            If Declara.p1 = 1313 Then
                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & " para 13o. Salário"
            End If
            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & " -  Valor Base = " & Declara.wwsNew(1)
        End If

        ' Only "N" or "I" in Tipo, in either case, reaches a calculation below. Any other accepted value,
        ' such as "T", leaves rINSSv and rINSSf at 0.
        If IE <> "N" And
            IE <> "I" And
            IE <> "T" Then
            MsgBox("Erro Interno: 90001", MsgBoxStyle.Critical, "Avise em 00-5555-0100")
            GoTo 1000
        End If

        ValorCalculoINSS = ValorBaseINSS

        'Redefine teto
        If Declara.Tabela_Inss6 > 0 Then
            ' The first nonzero limit, scanning from Tabela_Inss6 down, becomes the ceiling, so
            ' unused upper brackets must hold 0. With limits 1 to 4 set and 5 and 6 at 0, the
            ' ceiling is Tabela_Inss4. If all six are 0, ValorTetoInss keeps whatever value it
            ' already had.
            Declara.ValorTetoInss = Declara.Tabela_Inss6
        ElseIf Declara.Tabela_Inss5 > 0 Then
            Declara.ValorTetoInss = Declara.Tabela_Inss5
        ElseIf Declara.Tabela_Inss4 > 0 Then
            Declara.ValorTetoInss = Declara.Tabela_Inss4
        ElseIf Declara.Tabela_Inss3 > 0 Then
            Declara.ValorTetoInss = Declara.Tabela_Inss3
        ElseIf Declara.Tabela_Inss2 > 0 Then
            Declara.ValorTetoInss = Declara.Tabela_Inss2
        ElseIf Declara.Tabela_Inss1 > 0 Then
            Declara.ValorTetoInss = Declara.Tabela_Inss1
        End If

        ' A base above the ceiling is replaced by the ceiling. Valor_Base_INSS_Limite records the
        ' base actually used in both branches.
        If ValorCalculoINSS > Declara.ValorTetoInss Then
            If Memo > 0 Then
                PONTUA(Declara.ValorTetoInss, 2)
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(36) & "Valor Base > Ultima Faixa (Teto) INSS (" & Declara.wwsNew(1) & ")"
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(36) & "Base de Calculo foi reduzida para o valor do Teto INSS"
            End If
            ValorCalculoINSS = Declara.ValorTetoInss
            Declara.Valor_Base_INSS_Limite = Declara.ValorTetoInss
        Else
            Declara.Valor_Base_INSS_Limite = ValorCalculoINSS
        End If

        If IE = "I" Then
            ' Rates are scaled so that dividing by 10000 gives the fraction. For example, a rate
            ' of 1400 on a base of 500000 gives Int(500000 * 1400 / 10000) = 70000.
            Declara.rINSSv = Int(ValorCalculoINSS * Declara.Tabela_Inss4Perc / 10000)
            Declara.rINSSf = 4
        End If

        If IE = "N" Then
            ' Set to 1 once the bracket holding the base has been charged, so the later bracket
            ' tests stop adding their own slices.
            Dim MarcaINSS As Int16

            MarcaINSS = 0
            ' Limits and rate labels are formatted once into wwsNew(41..44) and wwsNew(51..54) for
            ' the memo lines below. The rate labels are fixed text and are not built from the
            ' Tabela_Inss*Perc values.
            PONTUA(Declara.Tabela_Inss1, 2)
            Declara.wwsNew(41) = Declara.wwsNew(1)
            PONTUA(Declara.Tabela_Inss2, 2)
            Declara.wwsNew(42) = Declara.wwsNew(1)
            PONTUA(Declara.Tabela_Inss3, 2)
            Declara.wwsNew(43) = Declara.wwsNew(1)
            PONTUA(Declara.Tabela_Inss4, 2)
            Declara.wwsNew(44) = Declara.wwsNew(1)

            Declara.wwsNew(51) = "7,50%"
            Declara.wwsNew(52) = "9,00%"
            Declara.wwsNew(53) = "12,00%"
            Declara.wwsNew(54) = "14,00%"

            'Para calcular o INSS: Faixa até X %a + Faixa até Y %a +...
            If ValorCalculoINSS <= Declara.Tabela_Inss1 Then
                ' A base at or under the first limit is taxed whole at the first rate, and
                ' MarcaINSS keeps every other bracket from contributing.
                Declara.rINSSv = Int(ValorCalculoINSS * Declara.Tabela_Inss1Perc / 10000)
                Calculo1_1 = Declara.rINSSv
                Declara.rINSSf = 1
                If Memo > 0 Then
                    PONTUA(ValorCalculoINSS, 2)
                    Declara.wwsNew(11) = Declara.wwsNew(1)
                    PONTUA(Declara.Tabela_Inss1, 2)
                    Declara.wwsNew(21) = Declara.wwsNew(1)
                    PONTUA(Declara.Tabela_Inss1Perc, 2)
                    Declara.wwsNew(31) = Declara.wwsNew(1)
                    PONTUA(Declara.rINSSv, 2)
                    Declara.wwsNew(61) = Declara.wwsNew(1)
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(32) & "A 1a Faixa do INSS vai até R$  " & Declara.wwsNew(41) & "  Observe que a Base (R$ " & Declara.wwsNew(11) & ") é MENOR"
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(32) & "Então o Cálculo vai só até esta faixa. R$ " & Declara.wwsNew(11) & " X " & Declara.wwsNew(51) & " = R$ " & Space(10 - Len(Trim(Declara.wwsNew(61)))) & Trim(Declara.wwsNew(61))
                End If
                MarcaINSS = 1
            Else
                If ValorCalculoINSS > Declara.Tabela_Inss1 Then
                    ' Otherwise the full first bracket is charged. Each slice is truncated by Int
                    ' on its own, so the total is a sum of truncated parts and can come out up to
                    ' three units below truncating the combined amount.
                    Declara.rINSSv = Declara.rINSSv + Int(Declara.Tabela_Inss1 * Declara.Tabela_Inss1Perc / 10000)
                    Calculo1_1 = Int(Declara.Tabela_Inss1 * Declara.Tabela_Inss1Perc / 10000)
                    Declara.rINSSf = 1
                    If Memo > 0 Then
                        PONTUA(ValorCalculoINSS, 2)
                        Declara.wwsNew(11) = Declara.wwsNew(1)
                        PONTUA(Declara.Tabela_Inss1, 2)
                        Declara.wwsNew(21) = Declara.wwsNew(1)
                        PONTUA(Declara.Tabela_Inss1Perc, 2)
                        Declara.wwsNew(31) = Declara.wwsNew(1)
                        PONTUA(Declara.rINSSv, 2)
                        Declara.wwsNew(61) = Declara.wwsNew(1)
                        Nova_Linha()
                        mLinhas(ELmLinhas) = Space(32) & "A 1a Faixa do INSS vai até R$  " & Declara.wwsNew(41) & "  Observe que a Base (R$ " & Declara.wwsNew(11) & ") é MAIOR"

                        Declara.wwsNew(99) = "Então vamos ACUMULAR esta Faixa...........................:   R$ " & Declara.wwsNew(21) & " X " & Declara.wwsNew(51) & " = R$ "
                        Nova_Linha()
                        ' Pads the label to 94 columns and the amount to 8 so the amounts line up.
                        ' Space rejects a negative count, so the label must stay within 94
                        ' characters and the formatted amount within 8.
                        mLinhas(ELmLinhas) = Space(32) & Trim(Declara.wwsNew(99)) & Space(94 - Len(Trim(Declara.wwsNew(99)))) & Space(8 - Len(Trim(Declara.wwsNew(61)))) & Trim(Declara.wwsNew(61))
                    End If
                End If
            End If

            ' Runs only while MarcaINSS = 0, that is, when the base lies above the first limit;
            ' the slice is the part of the base above Tabela_Inss1. When MarcaINSS is already 1
            ' the Else runs instead, its base > Tabela_Inss2 test fails, and nothing is added.
            If ValorCalculoINSS <= Declara.Tabela_Inss2 And MarcaINSS = 0 Then
                Declara.rINSSv = Declara.rINSSv + Int((ValorCalculoINSS - Declara.Tabela_Inss1) * Declara.Tabela_Inss2Perc / 10000)
                Calculo2_2 = Int((ValorCalculoINSS - Declara.Tabela_Inss1) * Declara.Tabela_Inss2Perc / 10000)
                Declara.rINSSf = 2
                If Memo > 0 Then
                    PONTUA(ValorCalculoINSS, 2)
                    Declara.wwsNew(11) = Declara.wwsNew(1)
                    PONTUA(Declara.Tabela_Inss1, 2)
                    Declara.wwsNew(21) = Declara.wwsNew(1)
                    PONTUA(ValorCalculoINSS, 2)
                    Declara.wwsNew(22) = Declara.wwsNew(1)
                    PONTUA(ValorCalculoINSS - Declara.Tabela_Inss1, 2)
                    Declara.wwsNew(23) = Declara.wwsNew(1)
                    PONTUA(Declara.Tabela_Inss2Perc, 2)
                    Declara.wwsNew(31) = Declara.wwsNew(1)
                    PONTUA(Calculo2_2, 2)
                    Declara.wwsNew(62) = Declara.wwsNew(1)
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(32) & "A 2a Faixa do INSS: até R$ " & Declara.wwsNew(42) & "  Observe que a Base (R$ " & Declara.wwsNew(11) & ") é MENOR"

                    Declara.wwsNew(99) = "Então o Cálculo vai só até esta faixa (R$ " & Declara.wwsNew(22) & " - R$ " & Declara.wwsNew(21) & ") -> R$" & Declara.wwsNew(23) & " X " & Declara.wwsNew(52) & " = R$ "
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(32) & Trim(Declara.wwsNew(99)) & Space(94 - Len(Trim(Declara.wwsNew(99)))) & Space(8 - Len(Trim(Declara.wwsNew(62)))) & Trim(Declara.wwsNew(62))
                End If
                MarcaINSS = 1
            Else
                If ValorCalculoINSS > Declara.Tabela_Inss2 Then
                    ' A base beyond the second limit pays the whole width Tabela_Inss2 -
                    ' Tabela_Inss1 at the second rate.
                    Declara.rINSSv = Declara.rINSSv + Int((Declara.Tabela_Inss2 - Declara.Tabela_Inss1) * Declara.Tabela_Inss2Perc / 10000)
                    Calculo2_2 = Int((Declara.Tabela_Inss2 - Declara.Tabela_Inss1) * Declara.Tabela_Inss2Perc / 10000)
                    Declara.rINSSf = 2
                    If Memo > 0 Then
                        PONTUA(ValorCalculoINSS, 2)
                        Declara.wwsNew(11) = Declara.wwsNew(1)
                        PONTUA(Declara.Tabela_Inss1, 2)
                        Declara.wwsNew(21) = Declara.wwsNew(1)
                        PONTUA(Declara.Tabela_Inss2, 2)
                        Declara.wwsNew(22) = Declara.wwsNew(1)
                        PONTUA(Declara.Tabela_Inss2 - Declara.Tabela_Inss1, 2)
                        Declara.wwsNew(23) = Declara.wwsNew(1)
                        PONTUA(Declara.Tabela_Inss2Perc, 2)
                        Declara.wwsNew(31) = Declara.wwsNew(1)
                        PONTUA(Calculo2_2, 2)
                        Declara.wwsNew(62) = Declara.wwsNew(1)
                        Nova_Linha()
                        mLinhas(ELmLinhas) = Space(32) & "A 2a Faixa do INSS: até R$ " & Declara.wwsNew(42) & "  Observe que a Base (R$ " & Declara.wwsNew(11) & ") é MAIOR"

                        Declara.wwsNew(99) = "Então vamos ACUMULAR esta Faixa: (R$ " & Declara.wwsNew(22) & " - R$ " & Declara.wwsNew(21) & ") -> R$ " & Declara.wwsNew(23) & " X " & Declara.wwsNew(52) & " = R$ "
                        Nova_Linha()
                        mLinhas(ELmLinhas) = Space(32) & Trim(Declara.wwsNew(99)) & Space(94 - Len(Trim(Declara.wwsNew(99)))) & Space(8 - Len(Trim(Declara.wwsNew(62)))) & Trim(Declara.wwsNew(62))
                    End If
                End If
            End If

            ' Example with limits 100000, 200000, 300000 and 600000, rates 750, 900, 1200 and
            ' 1400, and a base of 250000. Bracket 1 adds 7500 and bracket 2 adds 9000. This branch
            ' adds (250000 - 200000) * 1200 / 10000 = 6000, giving rINSSv 22500 and rINSSf 3, and
            ' bracket 4 then adds nothing.
            If ValorCalculoINSS <= Declara.Tabela_Inss3 And MarcaINSS = 0 Then
                Declara.rINSSv = Declara.rINSSv + Int((ValorCalculoINSS - Declara.Tabela_Inss2) * Declara.Tabela_Inss3Perc / 10000)
                Declara.rINSSf = 3
                Calculo3_3 = Int((ValorCalculoINSS - Declara.Tabela_Inss2) * Declara.Tabela_Inss3Perc / 10000)
                If Memo > 0 Then
                    PONTUA(ValorCalculoINSS, 2)
                    Declara.wwsNew(11) = Declara.wwsNew(1)
                    PONTUA(Declara.Tabela_Inss2, 2)
                    Declara.wwsNew(21) = Declara.wwsNew(1)
                    PONTUA(ValorCalculoINSS, 2)
                    Declara.wwsNew(22) = Declara.wwsNew(1)
                    PONTUA(ValorCalculoINSS - Declara.Tabela_Inss2, 2)
                    Declara.wwsNew(23) = Declara.wwsNew(1)
                    PONTUA(Declara.Tabela_Inss3Perc, 2)
                    Declara.wwsNew(31) = Declara.wwsNew(1)
                    PONTUA(Calculo3_3, 2)
                    Declara.wwsNew(63) = Declara.wwsNew(1)
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(32) & "A 3a Faixa do INSS: até R$ " & Declara.wwsNew(43) & "  Observe que a Base (R$ " & Declara.wwsNew(11) & ") é MENOR"

                    Declara.wwsNew(99) = "Então o Cálculo vai só até esta faixa (R$ " & Declara.wwsNew(22) & " - R$ " & Declara.wwsNew(21) & ") -> R$" & Declara.wwsNew(23) & " X " & Declara.wwsNew(53) & " = R$ "
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(32) & Trim(Declara.wwsNew(99)) & Space(94 - Len(Trim(Declara.wwsNew(99)))) & Space(8 - Len(Trim(Declara.wwsNew(63)))) & Trim(Declara.wwsNew(63))
                End If
                MarcaINSS = 1
            Else
                If ValorCalculoINSS > Declara.Tabela_Inss3 Then
                    Declara.rINSSv = Declara.rINSSv + Int((Declara.Tabela_Inss3 - Declara.Tabela_Inss2) * Declara.Tabela_Inss3Perc / 10000)
                    Declara.rINSSf = 3
                    Calculo3_3 = Int((Declara.Tabela_Inss3 - Declara.Tabela_Inss2) * Declara.Tabela_Inss3Perc / 10000)
                    If Memo > 0 Then
                        PONTUA(ValorCalculoINSS, 2)
                        Declara.wwsNew(11) = Declara.wwsNew(1)
                        PONTUA(Declara.Tabela_Inss2, 2)
                        Declara.wwsNew(21) = Declara.wwsNew(1)
                        PONTUA(Declara.Tabela_Inss3, 2)
                        Declara.wwsNew(22) = Declara.wwsNew(1)
                        PONTUA(Declara.Tabela_Inss3 - Declara.Tabela_Inss2, 2)
                        Declara.wwsNew(23) = Declara.wwsNew(1)
                        PONTUA(Declara.Tabela_Inss3Perc, 2)
                        Declara.wwsNew(31) = Declara.wwsNew(1)
                        PONTUA(Calculo3_3, 2)
                        Declara.wwsNew(63) = Declara.wwsNew(1)
                        Nova_Linha()
                        mLinhas(ELmLinhas) = Space(32) & "A 3a Faixa do INSS: até R$ " & Declara.wwsNew(43) & "  Observe que a Base (R$ " & Declara.wwsNew(11) & ") é MAIOR"

                        Declara.wwsNew(99) = "Então vamos ACUMULAR esta Faixa: (R$ " & Declara.wwsNew(22) & " - R$ " & Declara.wwsNew(21) & ") -> R$ " & Declara.wwsNew(23) & " X " & Declara.wwsNew(53) & " = R$ "
                        Nova_Linha()
                        mLinhas(ELmLinhas) = Space(32) & Trim(Declara.wwsNew(99)) & Space(94 - Len(Trim(Declara.wwsNew(99)))) & Space(8 - Len(Trim(Declara.wwsNew(63)))) & Trim(Declara.wwsNew(63))
                    End If
                End If
            End If

            ' Uses < here and >= in the Else, unlike the <= tests above. A base exactly equal to
            ' Tabela_Inss4 goes to the Else, which charges Tabela_Inss4 - Tabela_Inss3, the same
            ' amount this branch would give.
            If ValorCalculoINSS < Declara.Tabela_Inss4 And MarcaINSS = 0 Then
                Declara.rINSSv = Declara.rINSSv + Int((ValorCalculoINSS - Declara.Tabela_Inss3) * Declara.Tabela_Inss4Perc / 10000)
                Calculo4_4 = Int((ValorCalculoINSS - Declara.Tabela_Inss3) * Declara.Tabela_Inss4Perc / 10000)
                Declara.rINSSf = 4
                If Memo > 0 Then
                    PONTUA(ValorCalculoINSS, 2)
                    Declara.wwsNew(11) = Declara.wwsNew(1)
                    PONTUA(Declara.Tabela_Inss3, 2)
                    Declara.wwsNew(21) = Declara.wwsNew(1)
                    PONTUA(ValorCalculoINSS, 2)
                    Declara.wwsNew(22) = Declara.wwsNew(1)
                    PONTUA(ValorCalculoINSS - Declara.Tabela_Inss3, 2)
                    Declara.wwsNew(23) = Declara.wwsNew(1)
                    PONTUA(Declara.Tabela_Inss4Perc, 2)
                    Declara.wwsNew(31) = Declara.wwsNew(1)
                    PONTUA(Calculo4_4, 2)
                    Declara.wwsNew(64) = Declara.wwsNew(1)
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(32) & "A 4a Faixa do INSS: até R$ " & Declara.wwsNew(44) & "  Observe que a Base (R$ " & Declara.wwsNew(11) & ") é MENOR"

                    Declara.wwsNew(99) = "Então o Cálculo vai até esta faixa (R$ " & Declara.wwsNew(22) & " - R$ " & Declara.wwsNew(21) & ") -> R$ " & Declara.wwsNew(23) & " X " & Declara.wwsNew(54) & " = R$ "
                    Nova_Linha()
                    mLinhas(ELmLinhas) = Space(32) & Trim(Declara.wwsNew(99)) & Space(94 - Len(Trim(Declara.wwsNew(99)))) & Space(8 - Len(Trim(Declara.wwsNew(64)))) & Trim(Declara.wwsNew(64))
                End If
            Else
                If ValorCalculoINSS >= Declara.Tabela_Inss4 Then
                    ' A base at or above the fourth limit pays the full fourth-bracket width.
                    ' After the cap, this happens when the base equals the ceiling and limits 5
                    ' and 6 are 0.
                    Declara.rINSSv = Declara.rINSSv + Int((Declara.Tabela_Inss4 - Declara.Tabela_Inss3) * Declara.Tabela_Inss4Perc / 10000)
                    Declara.rINSSf = 4
                    Calculo4_4 = Int((Declara.Tabela_Inss4 - Declara.Tabela_Inss3) * Declara.Tabela_Inss4Perc / 10000)
                    If Memo > 0 Then
                        PONTUA(ValorCalculoINSS, 2)
                        Declara.wwsNew(11) = Declara.wwsNew(1)
                        PONTUA(Declara.Tabela_Inss3, 2)
                        Declara.wwsNew(21) = Declara.wwsNew(1)
                        PONTUA(Declara.Tabela_Inss4, 2)
                        Declara.wwsNew(22) = Declara.wwsNew(1)
                        PONTUA(Declara.Tabela_Inss4 - Declara.Tabela_Inss3, 2)
                        Declara.wwsNew(23) = Declara.wwsNew(1)
                        PONTUA(Declara.Tabela_Inss4Perc, 2)
                        Declara.wwsNew(31) = Declara.wwsNew(1)
                        PONTUA(Calculo4_4, 2)
                        Declara.wwsNew(64) = Declara.wwsNew(1)
                        Nova_Linha()
                        mLinhas(ELmLinhas) = Space(32) & "A 4a Faixa do INSS: até R$ " & Declara.wwsNew(44) & "  Observe que a Base (R$ " & Declara.wwsNew(11) & ") é o LIMITE"

                        Declara.wwsNew(99) = "Então vamos ACUMULAR até o limite: (R$ " & Declara.wwsNew(22) & " - R$ " & Declara.wwsNew(21) & ") -> R$ " & Declara.wwsNew(23) & " X " & Declara.wwsNew(54) & " = R$ "
                        Nova_Linha()
                        mLinhas(ELmLinhas) = Space(32) & Trim(Declara.wwsNew(99)) & Space(94 - Len(Trim(Declara.wwsNew(99)))) & Space(8 - Len(Trim(Declara.wwsNew(64)))) & Trim(Declara.wwsNew(64))
                    End If
                End If
            End If
        End If

        If Declara.ww1(2) = 1 Then Declara.ww1(2) = 750
        If Declara.ww1(2) = 2 Then Declara.ww1(2) = 900
        If Declara.ww1(2) = 3 Then Declara.ww1(2) = 1200
        If Declara.ww1(2) = 4 Then Declara.ww1(2) = 1400
        'Adicionando Campo Indicador de Faixa Utilizada
        Declara.ww1(1) = Declara.rINSSv
        Declara.ww1(2) = Declara.rINSSf

        If Memo > 0 Then

            ' In memo mode, ww1(99) takes the limit of the last bracket used and is formatted into
            ' wwsNew(99). With rINSSf 0 it keeps its prior value.
            If Declara.rINSSf = 1 Then Declara.ww1(99) = Declara.Tabela_Inss1
            If Declara.rINSSf = 2 Then Declara.ww1(99) = Declara.Tabela_Inss2
            If Declara.rINSSf = 3 Then Declara.ww1(99) = Declara.Tabela_Inss3
            If Declara.rINSSf = 4 Then Declara.ww1(99) = Declara.Tabela_Inss4
            If Declara.rINSSf = 5 Then Declara.ww1(99) = Declara.Tabela_Inss5
            If Declara.rINSSf = 6 Then Declara.ww1(99) = Declara.Tabela_Inss6

            PONTUA(Declara.ww1(99), 2)
            Declara.wwsNew(99) = Declara.wwsNew(1)
            PONTUA(Declara.rINSSv, 2)
            Declara.wwsNew(2) = Declara.wwsNew(1)
            If Declara.rINSSf = 1 Then PONTUA(Declara.Tabela_Inss1Perc, 2)
            If Declara.rINSSf = 2 Then PONTUA(Declara.Tabela_Inss2Perc, 2)
            If Declara.rINSSf = 3 Then PONTUA(Declara.Tabela_Inss3Perc, 2)
            If Declara.rINSSf = 4 Then PONTUA(Declara.Tabela_Inss4Perc, 2)
            If Declara.rINSSf = 5 Then PONTUA(Declara.Tabela_Inss5Perc, 2)
            If Declara.rINSSf = 6 Then PONTUA(Declara.Tabela_Inss6Perc, 2)
            ZeroAntes(Declara.rINSSf, 1)
            ' A nonzero second slice means the base crossed the first limit, so the memo shows the
            ' total as a sum of slices. Otherwise it prints only the first-bracket amount.
            If Calculo2_2 > 0 Then
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(32) & "Somando as Parcelas de Cada Faixa do INSS: "

                For z1 = 1 To 4
                    ' Clearing slots 11 to 14 leaves zero slices blank, so the joining loop skips
                    ' them instead of showing the base that the bracket memo lines left in slot
                    ' 11.
                    Declara.wwsNew(z1 + 10) = ""
                    If z1 = 1 Then Declara.w1 = Calculo1_1
                    If z1 = 2 Then Declara.w1 = Calculo2_2
                    If z1 = 3 Then Declara.w1 = Calculo3_3
                    If z1 = 4 Then Declara.w1 = Calculo4_4
                    If Declara.w1 > 0 Then
                        PONTUA(Declara.w1, 2)
                        Declara.wwsNew(z1 + 10) = Declara.wwsNew(1)
                    End If
                Next

                PONTUA(Declara.rINSSv, 2)
                ' Appends to the heading line just written: the total, then its slices joined with
                ' +. The example above yields 22500 = 7500 + 9000 + 6000 before PONTUA formatting.
                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Declara.wwsNew(1) & " = "

                For z1 = 1 To 4
                    If Trim(Declara.wwsNew(10 + z1)) <> "" Then
                        ' The separator goes before each listed slice taken from a slot after the
                        ' first.
                        If z1 > 1 Then mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & " + "
                        mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Declara.wwsNew(10 + z1)
                    End If
                Next
            Else
                ' Single-bracket case: the line shows Calculo1_1, which equals rINSSv whenever the
                ' N path stopped in the first bracket.
                PONTUA(Calculo1_1, 2)
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(32) & "Base se enquadra na 1a Faixa:   INSS = R$ " & Declara.wwsNew(1)
            End If
            Declara.ww1(1) = Declara.rINSSv

            If Declara.Opcao = "CALCULO_FOLHA" Then
                If Declara.QtdDiasFerias > 0 Then
                End If
            End If
        End If
1000:

        ' Every path ends here, including the jump for an invalid Tipo, so the depth pushed at
        ' entry is always popped; the clamp below keeps the counter from going negative.
        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
    End Sub

End Module
