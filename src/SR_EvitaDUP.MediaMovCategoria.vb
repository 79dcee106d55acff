' Turns a payroll item's accumulated value and quantity into an average with explanatory memo
' lines, and maps an employee's vinculo to a two-digit category code. Both routines push their
' name onto LocalPro through ELLocal on entry and pop it on exit. The averaging routine reads the
' item's layout from fixed positions in mVerbas and passes data through shared buffers (wwsNew,
' ww1, w1..w3) that helpers such as PONTUA and Hora_DIVIDE fill. It writes its results back into
' MMOVV, MMOVq and MMOVo, and appends memo lines to mLinhas only while Memo is positive.
Partial Module SR_EvitaDUP


    ''' <summary>
    ''' Works only on entries with a positive value or quantity. flag becomes 1 for code "12U" or
    ''' "ULT" at position 91 (FolhaUSU_Tipo "A") or 94 (type "1"), or "12U"/"PAQ" at 111 (type "N"
    ''' under the two vacation options). Unflagged entries stay unchanged.
    ''' </summary>
    Public Sub EvitaDUP_Calculo_MediaMov(ByVal wUverba As Short, ByVal wComplemento As Short)

        Dim k As Integer = 0
        Dim flag As Short
        Dim peradicnot As Double = 0

        ' The pop at the end must be reached on every exit path, or LocalPro's depth drifts.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_EvitaDUP = EvitaDUP_Calculo_MediaMov"
        If MMOVV(wUverba, wComplemento) > 0 Or MMOVq(wUverba, wComplemento) > 0 Then

            ' This "12U" test is case-sensitive, while the "ULT" test below uses UCase.
            If (FolhaUSU_Tipo = "A" And Mid(mVerbas(wUverba), 91, 3) = "12U") Or (FolhaUSU_Tipo = "1" And Mid(mVerbas(wUverba), 94, 3) = "12U") Then
                flag = 1
            End If
            If (FolhaUSU_Tipo = "A" And UCase(Mid(mVerbas(wUverba), 91, 3)) = "ULT") Or (FolhaUSU_Tipo = "1" And UCase(Mid(mVerbas(wUverba), 94, 3)) = "ULT") Then
                flag = 1 ' 20/03/2020 - Como para todas as outras verbas de media MES a ultima eh pela folha normal, tambem a ferias,
            End If

            If FolhaUSU_Tipo = "N" Then
                If (Opcao = "FERIAS_CALCULO" Or Opcao = "RELATO_PROVISAO_FERIAS") And Mid(mVerbas(wUverba), 111, 3) = "12U" Then flag = 1
                If (Opcao = "FERIAS_CALCULO" Or Opcao = "RELATO_PROVISAO_FERIAS") And Mid(mVerbas(wUverba), 111, 3) = "PAQ" Then flag = 1
            End If

            If flag = 1 Then
                If FolhaUSU_Tipo = "N" Then
                    ' The divisor is kept as text and read back with Val. For "A" it is characters
                    ' 5-6 of FolhaUSU_DataF, so "07" divides by 7. For "1" it is 12.
                    wwsNew(13) = Str(QtdFolhas)
                End If
                If FolhaUSU_Tipo = "A" Then
                    wwsNew(13) = Mid(FolhaUSU_DataF, 5, 2)                        'Mes
                End If
                If FolhaUSU_Tipo = "1" Then
                    wwsNew(13) = "12"
                End If

                If Mid(mVerbas(wUverba), 65, 1) = "V" Then
                    Call PONTUA(MMOVV(wUverba, wComplemento), 2)
                    wwsNew(14) = wwsNew(1)
                    If (FolhaUSU_Tipo = "A" And UCase(Mid(mVerbas(wUverba), 91, 3)) = "ULT") Or (FolhaUSU_Tipo = "1" And UCase(Mid(mVerbas(wUverba), 94, 3)) = "ULT") Then
                        ' deixa o ultimo mes sem fazer o calculo de media 20/03/2020 - Como todas as verbas de media, a ultima eh pela folha normal, deixa tb ferias
                    Else
                        ' This test checks all three code positions whatever the type, and rounds
                        ' half up. For example, a total of 100000 over 12 gives Int(8333.33 + 0.5)
                        ' = 8333. A "ULT" item keeps its full total.
                        If UCase(Mid(mVerbas(wUverba), 91, 3)) = "12U" Or UCase(Mid(mVerbas(wUverba), 94, 3)) = "12U" _
                       Or UCase(Mid(mVerbas(wUverba), 111, 3)) = "12U" Or UCase(Mid(mVerbas(wUverba), 111, 3)) = "PAQ" Then
                            MMOVV(wUverba, wComplemento) = Int(MMOVV(wUverba, wComplemento) / Val(wwsNew(13)) + 0.5)
                        End If
                    End If
                    Call PONTUA(MMOVV(wUverba, wComplemento), 2)
                    wwsNew(15) = wwsNew(1)

                End If
                peradicnot = 0
                If Mid(mVerbas(wUverba), 65, 1) = "H" Then

                    Call PONTUA(MMOVq(wUverba, wComplemento), 2)
                    w1 = MMOVq(wUverba, wComplemento)
                    Call Pontua_Hora(w1)
                    wwsNew(14) = wwsNew(1)

                    ' Memo is parked in Flag_Compras and zeroed during the hour division and
                    ' conversion, then restored before the base value is computed.
                    Flag_Compras = Memo
                    Memo = 0
                    If (FolhaUSU_Tipo = "A" And UCase(Mid(mVerbas(wUverba), 91, 3)) = "ULT") Or (FolhaUSU_Tipo = "1" And UCase(Mid(mVerbas(wUverba), 94, 3)) = "ULT") Then
                        ' deixa o ultimo mes sem fazer o calculo de media 20/03/2020 - Como todas as verbas de media, a ultima eh pela folha normal, deixa tb ferias
                    Else
                        ' The divided hours come back in wwsNew(1) and replace MMOVq.
                        Call Hora_DIVIDE(Str(MMOVq(wUverba, wComplemento)), Val(wwsNew(13)))
                        MMOVq(wUverba, wComplemento) = Val(wwsNew(1))
                        w3 = Val(wwsNew(1))
                        Call Pontua_Hora(w3)
                        wwsNew(15) = wwsNew(1)
                    End If
                    ' Positions 67-69 hold the item's percentage. When position 211 is "S", only
                    ' the percentage is applied (20 becomes 0.20), and peradicnot keeps that
                    ' fraction for the memo. Otherwise the full hour plus the percentage is
                    ' applied (50 becomes 1.5).
                    w2 = Val(Mid(mVerbas(wUverba), 67, 3))
                    wwsNew(70) = ""
                    If Mid(mVerbas(wUverba), 211, 1) = "S" Then
                        If xTabSIND.Rows.Count > 0 Then
                            If xRow_SIND.IsNull("peradicnot") Then
                            Else

                                ' The union percentage replaces the item's only when the item's is
                                ' exactly 20 and the union's is nonzero and different. The note is
                                ' printed under the formula line.
                                If (w2 <> xRow_SIND("peradicnot") And xRow_SIND("peradicnot") <> 0 And w2 = 20) Then
                                    w2 = xRow_SIND("peradicnot")
                                    wwsNew(70) = "Observação:  % do Adicional Noturno Calculado pelo o do Sindicato"
                                End If
                            End If
                        End If
                        w2 = w2 / 100
                        peradicnot = w2
                    Else
                        w2 = 1 + w2 / 100
                    End If
                    Call Hora_Hora_para_Decimal(Str(MMOVq(wUverba, wComplemento)))
                    Memo = Flag_Compras
                    wwsNew(100) = wwsNew(1)
                    ' Acesso_TabVerba must point at this item before
                    ' EvitaDUP_Calculo_ValorBaseOutros runs, because the code then reads the ww1
                    ' values.
                    Acesso_TabVerba = wUverba
                    Call EvitaDUP_Calculo_ValorBaseOutros()
                    ' k is an Integer, so ww1(0) over horastrabw is rounded to a whole number. For
                    ' example, an hourly salary of 2000 with k 0, ww1(1) 1050 and w2 1.5 gives
                    ' Int(2000 * 1050 / 100 * 1.5 + 0.5) = 31500.
                    k = ww1(0) / xRow_CAD("horastrabw")
                    MMOVV(wUverba, wComplemento) = Int((Valor_Salario_Hora + k) * ww1(1) / 100 * w2 + 0.5)

                End If

                ' The day count is averaged without rounding, but the value is rounded. For
                ' example, 30 days over 12 at a day salary of 5000 gives 2.5 days and 12500.
                If Mid(mVerbas(wUverba), 65, 1) = "D" Then                     ' Ponto dias
                    w1 = MMOVq(wUverba, wComplemento)
                    wwsNew(14) = Str(w1)
                    MMOVq(wUverba, wComplemento) = w1 / Val(wwsNew(13))
                    MMOVV(wUverba, wComplemento) = Int(Valor_Salario_Dia * w1 / Val(wwsNew(13)) + 0.5)
                End If
                MMOVo(wUverba, wComplemento) = "C"
                If Memo > 0 Then
                    ' Each memo line goes into mLinhas(ELmLinhas) right after a Nova_Linha call.
                    ' The Total line shows the total over the divisor, plus the average except for
                    ' days. For "ULT" items it is rewritten to show only the total.
                    Call Nova_Linha()
                    mLinhas(ELmLinhas) = Space(18) + Space(29) + "Total......:    =  " + Space(12 - Len(wwsNew(14))) + wwsNew(14) + " / " + wwsNew(13)

                    If Mid(mVerbas(wUverba), 65, 1) <> "D" Then
                        mLinhas(ELmLinhas) = mLinhas(ELmLinhas) + " meses = " + wwsNew(15)
                    Else
                        mLinhas(ELmLinhas) = mLinhas(ELmLinhas) + " meses"
                    End If
                    If (FolhaUSU_Tipo = "A" And UCase(Mid(mVerbas(wUverba), 91, 3)) = "ULT") Or (FolhaUSU_Tipo = "1" And UCase(Mid(mVerbas(wUverba), 94, 3)) = "ULT") Then
                        ' deixa o ultimo mes sem fazer o calculo de media 20/03/2020 - Como todas as verbas de media, a ultima eh pela folha normal, deixa tb ferias
                        mLinhas(ELmLinhas) = Space(18) + Space(29) + "Total......:    =  " + Space(12 - Len(wwsNew(14))) + wwsNew(14)
                    End If
                    If Mid(mVerbas(wUverba), 65, 1) = "H" Then
                        Call Nova_Linha()
                        mLinhas(ELmLinhas) = Linha_Tracos_Antes36Brancos
                        Call Nova_Linha()
                        mLinhas(ELmLinhas) = Space(18) + Space(29) + "Total Valor     =   ValorBase Hora X Qtd Horas X % da Verba "

                        ' wwsNew slots 11-15 are reused from here, so the divisor text in
                        ' wwsNew(13) is gone afterwards. The hourly base is scaled by 100 and
                        ' formatted with four decimals.
                        Call PONTUA(MMOVV(wUverba, wComplemento), 2)
                        wwsNew(11) = wwsNew(1)
                        Call PONTUA(Int((Valor_Salario_Hora + k) * 100), 4)
                        wwsNew(12) = wwsNew(1)
                        Call Pontua_Hora(MMOVq(wUverba, wComplemento))
                        wwsNew(13) = wwsNew(1)
                        wwsNew(15) = wwsNew(100)
                        Call PONTUA(Val(Mid(mVerbas(wUverba), 67, 3)) * 100, 2)
                        wwsNew(14) = wwsNew(1)
                        ' For a position-211 item, the stored fraction is scaled back the same way
                        ' as the configured percentage. For example, 0.25 becomes 2500, matching
                        ' 25 * 100.
                        If peradicnot > 0 Then
                            Call PONTUA(peradicnot * 10000, 2)
                            wwsNew(14) = wwsNew(1)
                        End If
                        Call Nova_Linha()
                        mLinhas(ELmLinhas) = Space(18) + Space(29) + Space(11 - Len(wwsNew(11))) + wwsNew(11) + "     =  " + Space(12 - Len(wwsNew(12))) + wwsNew(12) + Space(11 - Len(wwsNew(15))) + wwsNew(15) + "  X   " + wwsNew(14) + "%"
                        If wwsNew(70) <> "" Then
                            Call Nova_Linha()
                            mLinhas(ELmLinhas) = Space(18) + Space(29) + wwsNew(70)
                        End If
                    End If
                    If Mid(mVerbas(wUverba), 65, 1) = "D" Then

                        Call Nova_Linha()
                        mLinhas(ELmLinhas) = Linha_Tracos_Antes36Brancos

                        Call Nova_Linha()
                        mLinhas(ELmLinhas) = Space(18) + Space(29) + "Total Valor     =  Salario Dia X Qtd Dias"
                        ' The divisor is appended only when its text is not "1".
                        If wwsNew(13) <> "1" Then
                            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) + " / " + wwsNew(13)
                        End If

                        Call PONTUA(MMOVV(wUverba, wComplemento), 2)
                        wwsNew(11) = wwsNew(1)
                        Call PONTUA(Valor_Salario_Dia, 2)
                        wwsNew(12) = wwsNew(1)
                        wwsNew(13) = Str(MMOVq(wUverba, wComplemento))

                        Call Nova_Linha()
                        mLinhas(ELmLinhas) = Space(18) + Space(29) + Space(11 - Len(wwsNew(11))) + wwsNew(11) + "     =  " + Space(11 - Len(wwsNew(12))) + wwsNew(12) + " X     " + wwsNew(13)

                    End If
                    ' For type "A", the closing dash line is written after the advance lines
                    ' instead.
                    If FolhaUSU_Tipo <> "A" Then
                        Call Nova_Linha()
                        mLinhas(ELmLinhas) = Linha_Tracos_Antes18Brancos
                    End If

                End If

                If FolhaUSU_Tipo = "A" Then
                    If Memo > 0 Then
                        Call PONTUA(MMOVV(wUverba, wComplemento), 2)
                        wwsNew(31) = wwsNew(1)
                    End If

                    ' Type "A" applies the company percentage per13a with half-up rounding. For
                    ' example, 8333 at 50 gives Int(4166.5 + 0.5) = 4167. The memo shows the full
                    ' value and the reduced one.
                    MMOVV(wUverba, wComplemento) = Int(MMOVV(wUverba, wComplemento) * xRow_EMP("per13a") / 100 + 0.5)
                    If Memo > 0 Then
                        wwsNew(32) = Str(xRow_EMP("per13a"))
                        Call PONTUA(MMOVV(wUverba, wComplemento), 2)
                        wwsNew(33) = wwsNew(1)
                        Call Nova_Linha()
                        mLinhas(ELmLinhas) = Space(36) + "Valor Adiant13 =   Valor Cheio  X  % do Adianta 13Salario"
                        Call Nova_Linha()
                        mLinhas(ELmLinhas) = Space(36) + Space(14 - Len(wwsNew(33))) + wwsNew(33) + " = " + Space(14 - Len(wwsNew(31))) + wwsNew(31) + " X " + Space(7 - Len(wwsNew(32))) + wwsNew(32) + "%"
                        Call Nova_Linha()
                        mLinhas(ELmLinhas) = Linha_Tracos_Antes18Brancos
                    End If
                End If
            End If

        End If


        ELLocal = ELLocal - 1
        ' The clamp keeps ELLocal from going negative if pushes and pops fall out of step.
        If ELLocal < 0 Then ELLocal = 0

    End Sub
    ''' <summary>
    ''' Puts the category code for xRow_CAD("vinculo") into wwsNew(1), which is cleared first so
    ''' that an unmatched vinculo shows up as empty. Vinculo 13, and any vinculo left unmapped,
    ''' shows a critical message and ends the program with End.
    ''' </summary>
    Public Sub EvitaDUP_Qual_Categoria()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_EvitaDUP = EvitaDUP_Qual_Categoria"
        wwsNew(1) = ""

        ' Branches are tested in order. Vinculo 50 already matches here and yields "01", so the
        ' later branch yields "20" only for 60.
        If xRow_CAD("vinculo") = 10 Or xRow_CAD("vinculo") = 15 Or xRow_CAD("vinculo") = 50 Or xRow_CAD("vinculo") = 102 Then
            wwsNew(1) = "01"
        ElseIf xRow_CAD("vinculo") = 12 Then
            wwsNew(1) = "07"
        ElseIf xRow_CAD("vinculo") = 13 Then
            wwsNew(1) = "??"
            MsgBox("Categoria NAO definida para Contrato Verde/Amarelo", MsgBoxStyle.Critical, "Mensagem 12899: Lannelor vai ser Fechado")
            End
        ElseIf xRow_CAD("vinculo") = 14 Then
            wwsNew(1) = "06"
        ElseIf xRow_CAD("vinculo") = 20 Then
            wwsNew(1) = "01"
        ElseIf xRow_CAD("vinculo") = 25 Then
            wwsNew(1) = "01"
        ElseIf xRow_CAD("vinculo") = 30 Then
            wwsNew(1) = "21"
        ElseIf xRow_CAD("vinculo") = 35 Then
            wwsNew(1) = "20"
        ElseIf xRow_CAD("vinculo") = 40 Then
            wwsNew(1) = "02"
        ElseIf xRow_CAD("vinculo") = 80 Then
            wwsNew(1) = "05"
        ElseIf xRow_CAD("vinculo") = 81 Then
            wwsNew(1) = "11"
        ElseIf xRow_CAD("vinculo") = 38 Then
            wwsNew(1) = "12"
        ElseIf xRow_CAD("vinculo") = 50 Or xRow_CAD("vinculo") = 60 Then
            wwsNew(1) = "20"
        ElseIf xRow_CAD("vinculo") = 103 Then
            wwsNew(1) = "11"
        ElseIf xRow_CAD("vinculo") = 104 Then
            wwsNew(1) = "20"
        End If

        If wwsNew(1) = "" Then
            ' The message shows registro and vinculo so the unmapped record can be found. End
            ' leaves the ELLocal pop unreached.
            MsgBox("Lannelorn - Mensagem Provisoria - Vinculo/Categoria NAO encontrado" + Chr(10) + "Registro = " + Str(xRow_CAD("registro")) + "   Vínculo = " + Str(xRow_CAD("vinculo")), MsgBoxStyle.Critical, "Erro 29182 - Sistema Finalizado - Informe pelo suporte@fornecedor.example")
            End
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
