' Lists an apprentice's absence periods for the termination, appending start date, end date and
' CampoZero to mWW, with ELww as the count. If a record of type "3" exists, yearly periods start
' the day after its data2f and stop at wDataProjetadaAP. Otherwise one period covers admission to
' dismissal.
Partial Module SR_Rescisao
    Public Sub Rescisao_Mirim_Faltas_Ferias(ByVal wDataProjetadaAP As String)

        Dim wDataAdmissao As String
        Dim wDataAdmissao2 As String
        wDataAdmissao = CStr(xRow_CAD("dataadmissao"))

        'Rotina Para Gerar FALTAS PARA O APRENDIZ

        k = nTabREG
        ' nTabREG is kept in k and restored before each Verifica_FALTAS call and at nSAI.
        nTabREG = 6
        ELww = 0

        ' Sorted by data2i descending, so row 0 is the latest record.
        Leitura_TabREG(CStr(xRow_CAD("registro")), "3", "", "", "", "", "", "", "", "", "", "", "data2i DESC")

        If xTabREG6.Rows.Count > 0 Then

            xRow_REG6 = xTabREG6.Rows(0)

            wDataAdmissao = CStr(xRow_REG6("data2f"))

            ' The start is the day after data2f, and the end is 12 months later minus one day.
            Data_Xdias_Data(wDataAdmissao, 1, "I")
            wDataAdmissao = wd
            Data_Xmeses_Data(wDataAdmissao, 12, "I")
            Data_Xdias_Data(wd, -1, "I")
            wDataAdmissao2 = wd

            ' Dates are compared as strings.
            If wDataAdmissao2 > wDataProjetadaAP Then
                wDataAdmissao2 = wDataProjetadaAP
            End If

nLOOP:
            nTabREG = k
            Verifica_FALTAS(wDataAdmissao, wDataAdmissao2, "II")

            ' Periods without absences add no entry.
            If QtdDiasFaltas > 0 Then
                ZeroAntes(QtdDiasFaltas, 3)
                ELww = ELww + 1
                mWW(ELww) = wDataAdmissao & wDataAdmissao2 & CampoZero
            End If

            ' Both bounds move forward one year. The loop ends once the start passes
            ' wDataProjetadaAP.
            Data_Xmeses_Data(wDataAdmissao, 12, "I")
            wDataAdmissao = wd
            Data_Xmeses_Data(wDataAdmissao2, 12, "I")
            wDataAdmissao2 = wd

            If wDataAdmissao > wDataProjetadaAP Then
                GoTo nSAI
            End If

            If wDataAdmissao2 > wDataProjetadaAP Then
                wDataAdmissao2 = wDataProjetadaAP
            End If

            GoTo nLOOP

        Else

            nTabREG = k

            ' This single period is not capped at wDataProjetadaAP.
            Verifica_FALTAS(CStr(xRow_CAD("dataadmissao")), CStr(xRow_CAD("datademissao")), "II")

            If QtdDiasFaltas > 0 Then
                ZeroAntes(QtdDiasFaltas, 3)
                ELww = ELww + 1
                mWW(ELww) = xRow_CAD("dataadmissao") + xRow_CAD("datademissao") + CampoZero
            End If

        End If

nSAI:
        nTabREG = k

    End Sub

    Public Sub Rescisao2016_Imprimir_Antiga() 'Usada para imprimir a antiga


    End Sub


End Module
