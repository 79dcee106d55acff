' Sums the pay lines held in MMOVV into total earnings, total deductions and net pay, and with
' Memo above zero also writes a trace report into mLinhas. Character 66 of each mVerbas entry
' decides whether a line adds or subtracts, and each column KK of MMOVV is a complement of that
' line.
Partial Module SR_Calculo

    Public Sub Calculo_Total_Liquido()
        ELLocal += 1 : LocalPro(ELLocal) = "Sr_Calculo: Calculo_Total_Liquido"

        If Memo > 0 Then
            MemoID = 102100
            ZeroAntes(MemoID, 6)
            Nova_Linha()
            mLinhas(ELmLinhas) = Space(18) & "Memória: " & CampoZero & " = Calculo dos Totais de Proventos, dos Descontos e do Liquido"
        End If

        Valor_TotalProventos = 0
        Valor_TotalDescontos = 0
        Valor_Liquido = 0

        Dim I As Short
        Dim KK As Short

        ' Lado is the last MMOVV column scanned. An IndiceSAL forces 11, and FERIAS_CALCULO caps
        ' it at 10.
        Dim Lado As Short : Lado = MaiorComplemento
        If IndiceSAL > 0 Then Lado = 11
        If FolhaUSU_Tipo = "1" And Lado = 0 Then Lado = 5
        If Opcao = "FERIAS_CALCULO" Then
            If Lado > 10 Then
                Lado = 10
            End If
        End If

        ' For client 614 with company 1001, column 0 of these lines is zeroed, so it stays out of
        ' both totals.
        If F10CliN = 614 And Empresa_Numero = 1001 Then
            MMOVV(101, 0) = 0
            MMOVV(102, 0) = 0
            MMOVV(103, 0) = 0
            MMOVV(104, 0) = 0
            MMOVV(120, 0) = 0
            MMOVV(121, 0) = 0
            MMOVV(122, 0) = 0
        End If

        For I = 1 To MaiorVerba
            For KK = 0 To Lado

                If MMOVV(I, KK) <> 0 Then

                    If Mid(mVerbas(I), 66, 1) = "+" Then
                        k = 0
                        ' Int truncates the running sum each time, so fractions are dropped.
                        Valor_TotalProventos = Int(Valor_TotalProventos + MMOVV(I, KK))
                    End If
                    If Mid(mVerbas(I), 66, 1) = "-" Then
                        ' k moves deductions 12 columns to the right of earnings in the report.
                        ' For an 8-character value, earnings get 4 padding spaces and deductions
                        ' get 16.
                        k = 12
                        ' Only positive values are added as deductions.
                        If MMOVV(I, KK) > 0 Then
                            'UPDATE 13-7-2007
                            Valor_TotalDescontos = Int(Valor_TotalDescontos + MMOVV(I, KK))
                        End If
                    End If

                    If Memo > 0 Then
                        ' PONTUA leaves its text in wwsNew(1), and CampoZero holds the padded line
                        ' number.
                        PONTUA(MMOVV(I, KK), 2) : wwsNew(12) = wwsNew(1) : ZeroAntes(I, 4)
                        If KK = 0 Then
                            Nova_Linha()
                            mLinhas(ELmLinhas) = Space(24) & "Verba: " & CampoZero & " - " & RTrim(Mid(mVerbas(I), 5, 40)) & Space(41 - Len(RTrim(Mid(mVerbas(I), 5, 40)))) & Space(CInt(12 + k - Len(wwsNew(1)))) & wwsNew(1)
                        Else
                            ' Complement columns are labelled with characters 45–64 of the line
                            ' plus characters 10–29 of the complement name.
                            y = Len(RTrim(Mid(mVerbas(I), 45, 20))) + Len(RTrim(Mid(mVerbasComplemento(KK), 10, 20))) + 1
                            Nova_Linha()
                            mLinhas(ELmLinhas) = Space(24) & "Verba: " & CampoZero & " - " & RTrim(Mid(mVerbas(I), 45, 20)) & " " & RTrim(Mid(mVerbasComplemento(KK), 10, 20)) & Space(CInt(41 - y)) & Space(CInt(12 + k - Len(wwsNew(1)))) & wwsNew(1)
                        End If
                    End If
                End If

            Next KK
        Next I

        ' Net pay is earnings minus deductions, truncated by Int.
        Valor_Liquido = Int(Valor_TotalProventos - Valor_TotalDescontos)

        If Memo > 0 Then
            PONTUA(Valor_Liquido, 2) : wwsNew(21) = wwsNew(1)
            PONTUA(Valor_TotalProventos, 2) : wwsNew(22) = wwsNew(1)
            PONTUA(Valor_TotalDescontos, 2) : wwsNew(23) = wwsNew(1)
            Nova_Linha()
            mLinhas(ELmLinhas) = Space(79) & "  ----------  ----------"
            Nova_Linha()
            mLinhas(ELmLinhas) = Space(79) & Space(12 - Len(wwsNew(22))) & wwsNew(22) & Space(12 - Len(wwsNew(23))) & wwsNew(23) & "     Liquido: " & wwsNew(21)
            Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos_Antes18Brancos
        End If

        ELLocal -= 1
        ' The floor at zero keeps the trace index from going negative.
        If ELLocal < 0 Then ELLocal = 0
    End Sub
End Module
