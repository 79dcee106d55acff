Partial Module SR_Preenche

    ''' <summary>
    ''' A payroll chosen in FrmList's FOLHAS list ("MM/AAAA  Tipo T ...") as the transfer (3-3)
    ''' and the dissídio (3-D) read it: "AAAA - Mês", "AAAA - 13.Salário - Mês" (type 1) or
    ''' "AAAA - 13.Sal.Adianta - Mês" (type A).
    ''' </summary>
    Public Function Preenche_Folha_Origem(ByVal wItem As String) As String
        Dim wMes As Integer = Val(Mid(wItem, 1, 2))
        If wMes < 1 Or wMes > 12 Then wMes = 12
        w1s = Mid(wItem, 4, 4) & " - "
        If Mid(wItem, 15, 1) = "1" Then w1s = w1s & "13.Salário - "
        If Mid(wItem, 15, 1) = "A" Then w1s = w1s & "13.Sal.Adianta - "
        Return w1s & MesesNomes(wMes)
    End Function

    ''' <summary>
    ''' 3-3: the transfer screen, with its procedures for a movement that already exists in this
    ''' payroll (read by Gravacao_TabMOV_Transferencia in this order), factor 1 and lote 90001.
    ''' </summary>
    Public Sub Preenche_FrmMovT()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_FrmMovT"

        Call Limpa_FrmMovT()
        FrmMovTx.ListMovT.Items.Add("1 - Incluir, somando ao Movimento já existente")
        FrmMovTx.ListMovT.Items.Add("2 - Excluir antes todo o Movimento da Verba de Destino")
        FrmMovTx.ListMovT.Items.Add("3 - Manter o Movimento já existente (NÃO transferir)")
        FrmMovTx.ListMovT.Items.Add("4 - Substituir o Movimento já existente")
        FrmMovTx.lblFator.Text = "1"
        FrmMovTx.lblLote.Text = "90001"

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
