' Computes two payroll values and optionally writes a step-by-step memory trace of each.
' Calculo_Formula reads a formula of 5-character items and sums them with signs into
' Valor_Base_Pensao. Calculo_Idade turns two YYYYMMDD dates into completed years and stores the
' result in wIdade and ww1(0). Both methods push their name onto LocalPro at entry and pop it on
' exit. When Memo is positive, each output line is added with Nova_Linha and then written to
' mLinhas(ELmLinhas).
Partial Module SR_Calculo

    Public Sub Calculo_Formula(ByVal wFormula As String)

        ' Pushes this procedure's name onto the LocalPro stack; the matching decrement at the end
        ' pops it.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Calculo = Calculo_Formula"

        Valor_Base_Pensao = 0

        Dim wy As Integer
        ' Trailing spaces are trimmed, so "+TT01-0015  " gives 10 / 5 = 2 items.
        wy = Len(RTrim(wFormula)) / 5

        If Memo > 0 Then
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos_Antes36Brancos
            MemoID = 122094
            Call ZeroAntes(MemoID, 6)
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Space(18) & "Memória: " & CampoZero & " = Calculo de uma Fórmula"
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Space(36) & "Fórmula = " & wFormula
        End If

        Dim wItem As String
        Dim wValor As Integer
        Dim wMais As String
        Dim X As Int16
        Dim Z As Int16

        For X = 1 To wy
            ' Each item is a sign character followed by a 4-character code.
            wItem = Mid(wFormula, ((X - 1) * 5) + 1, 5)
            wMais = Mid(wItem, 1, 1)
            wValor = 0

            ' "TT" plus a two-digit code selects one of the running totals; an unlisted code
            ' leaves the value at 0.
            If Mid(wItem, 2, 2) = "TT" Then
                If Mid(wItem, 4, 2) = "01" Then
                    wValor = Valor_Liquido
                ElseIf Mid(wItem, 4, 2) = "02" Then
                    wValor = Valor_TotalProventos
                ElseIf Mid(wItem, 4, 2) = "03" Then
                    wValor = Valor_TotalDescontos
                ElseIf Mid(wItem, 4, 2) = "04" Then
                    wValor = Valor_Base_INSS_Limite
                ElseIf Mid(wItem, 4, 2) = "05" Then
                    wValor = Valor_Base_INSS_semLimite
                ElseIf Mid(wItem, 4, 2) = "06" Then
                    wValor = Valor_Base_FGTS
                End If
            Else
                ' Any other code is read as a row number of MMOVV, and the item's value is the sum
                ' of that row's columns 0 through 9. For example, "-0015" sums MMOVV(15, 0..9).
                For Z = 0 To 9
                    wValor = wValor + MMOVV(Val(Mid(wItem, 2, 4)), Z)
                Next Z
            End If

            ' A sign other than "+" or "-" still shows the item in the trace but does not change
            ' the total.
            If wMais = "+" Then
                Valor_Base_Pensao = Valor_Base_Pensao + wValor
            ElseIf wMais = "-" Then
                Valor_Base_Pensao = Valor_Base_Pensao - wValor
            End If

            If Memo > 0 Then
                Call PONTUA(wValor, 2)
                wwsNew(21) = wwsNew(1)
                Call ZeroAntes(X, 2)
                Call Nova_Linha()
                ' The text from PONTUA is taken out of wwsNew(1) and padded on the left to 14
                ' columns, so the values line up under each other.
                mLinhas(ELmLinhas) = Space(36) & "Calculando Item " & CampoZero & " da Formula: " & wItem & " = " & Space(14 - Len(wwsNew(21))) & wwsNew(21) & wMais
            End If

        Next X

        If Memo > 0 Then
            Call PONTUA(Valor_Base_Pensao, 2)
            wwsNew(21) = wwsNew(1)
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Space(76) & "   ----------"
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Space(36) & ">>> Total Base para Calculo da Pensão: " & Space(14 - Len(wwsNew(21))) & wwsNew(21)
        End If

        ' Pops the name pushed at entry, with a floor of zero so the stack index never goes
        ' negative.
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
        Exit Sub

    End Sub
    Public Sub Calculo_Idade(ByVal wQualData As String, ByVal deQuem As String)

        Dim xAnoN As Int16 = 0
        Dim xMesN As Int16 = 0
        Dim xAnoR As Int16 = 0
        Dim xMesR As Int16 = 0
        Dim xDiaN As Int16 = 0
        Dim xDiaR As Int16 = 0
        Dim wAnos As Int16 = 0

        ' Uses the same LocalPro push and pop as Calculo_Formula.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Calculo = Calculo_IDADE"

        If Memo > 0 Then
            MemoID = 122020
            Call ZeroAntes(MemoID, 6)
            If UCase(wQualData) = "HOJE" Then ww1s = "a HOJE " & Hoje_com_Barras
            If UCase(wQualData) = "FOLHA" Then ww1s = "ao Final desta Folha " & FolhaUSU_DataF_Barras
            Call Nova_Linha()
            If deQuem = "FUNCIONARIO" Then mLinhas(ELmLinhas) = Space(18) & "Memória: " & CampoZero & " = Calculo da Idade em relação " & ww1s
            If deQuem = "DEPENDENTE" Then mLinhas(ELmLinhas) = Space(18) + "Memória: " + CampoZero + " = Calculo Idade Dependente " + xRow_DEP("nome") + " em relação " + ww1s
        End If

        'Calculo do Funcional
        If deQuem = "FUNCIONARIO" Then
            ' Dates are read as YYYYMMDD text: year from positions 1–4, month from 5–6, day from
            ' 7–8.
            xAnoN = Val(Mid(xRow_CAD("datanascimento"), 1, 4))
            xMesN = Val(Mid(xRow_CAD("datanascimento"), 5, 2))
            xDiaN = Val(Mid(xRow_CAD("datanascimento"), 7, 2))
        ElseIf deQuem = "DEPENDENTE" Then
            xAnoN = Val(Mid(xRow_DEP("datanasc"), 1, 4))
            xMesN = Val(Mid(xRow_DEP("datanasc"), 5, 2))
            xDiaN = Val(Mid(xRow_DEP("datanasc"), 7, 2))
        ElseIf deQuem = "DATALIVRE" Then
            ' For "DATALIVRE" the birth date comes from whatever is in wd at the time of the call.
            xAnoN = Val(Mid(wd, 1, 4))
            xMesN = Val(Mid(wd, 5, 2))
            xDiaN = Val(Mid(wd, 7, 2))
        End If

        ' The reference date is either today or the end date of the current payroll.
        If UCase(wQualData) = "HOJE" Then
            xAnoR = Val(Mid(HojeInvertido, 1, 4))
            xMesR = Val(Mid(HojeInvertido, 5, 2))
            xDiaR = Val(Mid(HojeInvertido, 7, 2))
        ElseIf UCase(wQualData) = "FOLHA" Then
            xAnoR = Val(Mid(FolhaUSU_DataF, 1, 4))
            xMesR = Val(Mid(FolhaUSU_DataF, 5, 2))
            xDiaR = Val(Mid(FolhaUSU_DataF, 7, 2))
        Else
            MsgBox("Lannelor - Erro 04929 - Sistema será Fechado", MsgBoxStyle.Critical, "Avisar Suporte Técnico - 00-0000-0000")
        End If

        ' Starts from the year difference and subtracts one if the birthday has not yet arrived in
        ' the reference year. For birth 20000515 and reference 20240510: 24, same month, day 15 >
        ' 10, so the age is 23.
        wAnos = xAnoR - xAnoN

        ' The correction is applied only when the year difference is positive.
        If wAnos > 0 Then
            If xMesN > xMesR Then
                wAnos = wAnos - 1
            ElseIf xMesN = xMesR Then
                If xDiaN > xDiaR Then
                    wAnos = wAnos - 1
                End If
            End If
        End If

        If Memo > 0 Then
            If deQuem = "DEPENDENTE" Then
                Call BarraData(xRow_DEP("datanasc"), "I")
            Else
                call BarraData(xRow_CAD("datanascimento"), "I")
            End If
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Space(36) & "Data Nascimento =  " & wd & "   Idade =" & Str(wAnos) & " anos"
            If Memo > 0 Then Call Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos_Antes18Brancos
        End If

        ' The age is also copied into ww1(0), so callers can read it from either place.
        wIdade = wAnos
        ww1(0) = wAnos
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
        Exit Sub

    End Sub
End Module
