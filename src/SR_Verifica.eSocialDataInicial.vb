' Warns with a Yes/No box when a remittance start month is later than the current month, tracking
' call depth through the shared ELLocal and LocalPro stack.
Partial Module SR_Verifica

    Public Sub Verifica_eSocial_DataINI(ByVal wDataINI As String)

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Verifica: Verifica_AFASTAMENTO"

        Call Texto_NumeroTotal(wDataINI)
        ' String comparison with HojeInvertido's first six characters, so 202506 against 202505
        ' warns.
        If CampoNumero > Mid(HojeInvertido, 1, 6) Then
            ' 202506 becomes 06/2025.
            w1s = Mid(CampoNumero, 5, 2) & "/" & Mid(CampoNumero, 1, 4)
            Resposta = MsgBox("Data Inicial desta Remessa = " & w1s & " NÃO vai ser aceita" & vbCrLf &
                              "no eSocial porque este mês ainda NÃO começou" & vbCrLf & vbCrLf &
                              "Aguarde o Mes Começar para fazer o envio" & vbCrLf &
                              "ou faça uma geração numa Folha de um mes Anterior", vbQuestion + vbDefaultButton2 + vbYesNo, "Mensagem 14101: ATENÇÃO com a Data da Remessa")
        End If

        ' Pops the entry pushed at the start, never below zero.
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    Public Sub Verifica_Ferias_com_Gozo_Parcial()


    End Sub


End Module
