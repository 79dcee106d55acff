''' <summary>
''' Iniciar of the Eventuais part 2 options of the preferences screen (Frm400): the records of the
''' period that an operation acts on, ticked in FrmList (their key at column 201).
''' </summary>
Partial Public Class Frm400

    ''' <summary>
    ''' 2-Q-2-2: the EPI deliveries (TABREG 250) of the period of line 4 not yet returned, of the
    ''' employees chosen (lines 2 and 3, or all), offered in FrmList; those ticked are cancelled
    ''' (deleted) when the list returns.
    ''' </summary>
    Private Sub Frm400_EPI_Cancelar_Entrega()
        Dim wDataI As String = FolhaUSU_DataI
        Dim wDataF As String = FolhaUSU_DataF
        If Len(RTrim(lbl404b.Text)) >= 23 Then
            Call Texto_Numero(Mid(lbl404b.Text, 1, 10))
            wDataI = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
            Call Texto_Numero(Mid(lbl404b.Text, 14, 10))
            wDataF = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
        End If
        Call Frm400_Lista_TabREG("SELECT * FROM tabreg WHERE op1 = 250 AND data1i >= ? AND data1i <= ? AND (data2f = '0' OR data2f = '') ORDER BY registro, data1i", "Escolher Entrega(s) de EPI para CANCELAR", "EPIs ENTREGUES", wDataI, wDataF)
    End Sub

    ''' <summary>
    ''' 2-L-2: the exposures to harmful agents still open (TABREG 301/10) of the employees chosen;
    ''' those ticked end on the date of line 10 when the list returns.
    ''' </summary>
    Private Sub Frm400_Agentes_Nocivos_Fechar()
        Call Texto_NumeroTotal(lbl410b.Text)
        ERRO = "" : Call Data_Teste(CampoNumero, "DDMMAAAA")
        If ERRO = "E" Then Exit Sub
        Call Frm400_Lista_TabREG("SELECT * FROM tabreg WHERE op1 = 301 AND op2 = 10 AND (data1f = '0' OR data1f = '') ORDER BY registro, data1i", "Escolher Agente(s) Nocivo(s) para FECHAR", "AGENTES NOCIVOS EM ABERTO")
    End Sub

    ''' <summary>
    ''' The TABREG rows of wSQL of the employees chosen (mselREG, or all) in FrmList, ticked for the
    ''' operation of Opcao (FrmList.Eventos).
    ''' </summary>
    Private Sub Frm400_Lista_TabREG(ByVal wSQL As String, ByVal wTitulo As String, ByVal wLista As String, ParamArray wValores() As Object)
        nTabREG = 0
        Call ACCESS_DATASET(wSQL, "tabreg", "FOLHAnnn", wValores)
        For z1 = xTabREG.Rows.Count - 1 To 0 Step -1
            Dim wOK As Boolean = (ELselREG = 0)
            For z2 = 1 To ELselREG
                If mselREG(z2) = Val(xTabREG.Rows(z1)("registro")) Then wOK = True : Exit For
            Next
            If Not wOK Then xTabREG.Rows.RemoveAt(z1)
        Next
        mParaForm(1) = "CENTRO"
        mParaForm(2) = "800"
        mParaForm(3) = "050"
        mParaForm(4) = "440"
        mParaForm(11) = "Lannelor - " & wTitulo
        mParaForm(12) = wLista
        mParaForm(20) = "*"
        mParaForm(41) = "LISTSELE"
        mParaForm(80) = ""
        Call LOAD_FrmLIST()
        If ERRO = "E" Then Exit Sub
        Frm400x.Hide()
        FrmListx.Show()
        FrmListx.Focus()
    End Sub

End Class
