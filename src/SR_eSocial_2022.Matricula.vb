Partial Module SR_eSocial_2022

    ''' <summary>
    ''' The matricula sent to eSocial: the callers leave the 6-digit registro in CampoZero; an
    ''' employee with a special eSocial matricula (menu 1-2-4-X-2, tabreg op1 190 / op2 1,
    ''' campotxt24) is sent under that one instead. Zero cancels a special matricula.
    ''' </summary>
    Public Sub Cliente_999999_Codigo_Especial()
        Dim wRegistro As String = CampoZero
        Dim wTabREG As DataTable = xTabREG
        Call Leitura_TabREG(Val(wRegistro), 190, 1, "", "", "", "", "", "", "", "", "", "acesso")
        For Each wRow As DataRow In xTabREG.Rows
            If RTrim(wRow("campotxt24") & "") <> "" And Val(wRow("campotxt24") & "") <> 0 Then wRegistro = RTrim(wRow("campotxt24"))
        Next
        xTabREG = wTabREG
        CampoZero = wRegistro
    End Sub

    ''' <summary>Client 806 registers its special matriculas the same way (tabreg 190/1).</summary>
    Public Sub Cliente_000806_Codigo_Especial()
        Call Cliente_999999_Codigo_Especial()
    End Sub
End Module
