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

    ''' <summary>
    ''' 3-6-1: the service taker chosen in FrmList (CNPJ in its first 14 columns) in FrmFun5, where
    ''' the value of its invoice for this payroll (tabreg 27, shown when already typed) is typed
    ''' and recorded by Gravar.
    ''' </summary>
    Public Sub Preenche_FrmFun5_NF_Tomador(ByVal wTomador As String)
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_FrmFun5_NF_Tomador"

        Call Limpa_FrmFun5()
        Call LOAD_FrmFun5()
        FrmFun5x.Text = "Lannelor:  NF de Tomadores - Valor da Nota Fiscal"
        FrmFun5x.lblListREG.Text = "Tomador de Serviço"
        FrmFun5x.ListREG.Items.Add(wTomador)
        FrmFun5x.lblNova1.Text = "Valor da Nota Fiscal nesta Folha"
        FrmFun5x.lblNova1.Visible = True
        FrmFun5x.txtNovo.Visible = True
        Call ACCESS_DATASET("SELECT * FROM tabreg WHERE op1 = 27 AND registro = 0 AND folha = ? AND campotxt16 = ?", "tabreg", "FOLHAnnn", FolhaUSU, RTrim(Mid(wTomador, 1, 14)))
        If xTabREG.Rows.Count > 0 Then
            Call PONTUA(Val(xTabREG.Rows(0)("ref1") & ""), 2)
            FrmFun5x.txtNovo.Text = wwsNew(1)
        End If
        FrmFun5x.Show()
        FrmFun5x.txtNovo.Focus()

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' The layout of the movement import (tabreg 31/1: campotxt16 company, month and year,
    ''' campotxt24 registration, verba and quantity, each as first and last column "XXYY" one space
    ''' apart) as six "XX a YY"; without the row, the standard: company 1-2, month 3-4, year 5-8,
    ''' registration 9-14, verba 15-18, quantity 19-26.
    ''' </summary>
    Public Function Preenche_Layout_Importacao() As String
        Dim wCampos As String = "0102 0304 0508 0914 1518 1926"
        Call Leitura_TabREG("0", "031", "001", "", "", "", "", "", "", "", "", "", "acesso")
        If xTabREG.Rows.Count > 0 Then wCampos = Mid(RTrim(xTabREG.Rows(0)("campotxt16") & "") & Space(14), 1, 14) & " " & RTrim(xTabREG.Rows(0)("campotxt24") & "")
        w1s = ""
        For z9 As Integer = 1 To 26 Step 5
            w1s = w1s & Mid(wCampos, z9, 2) & " a " & Mid(wCampos, z9 + 2, 2)
        Next
        Return w1s
    End Function

End Module
