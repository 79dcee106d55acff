Partial Module SR_Imprimir

    ''' <summary>
    ''' G-3-2 (Remessas de 1 Layout) e o botão Posição 2220/2240: cada funcionário (os escolhidos nas
    ''' linhas 2 e 3, ou todos) com as suas remessas do leiaute da linha 5 (data, folha, lote e a
    ''' situação: recibo, pendente, erro) ou "SEM REMESSA"; com "Apenas as Remessas Pendentes" na
    ''' linha 6, só as remessas ainda sem recibo deste ambiente.
    ''' </summary>
    Public Sub Imprimir_eSocial_Remessas_1Layout()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_eSocial_Remessas_1Layout"

        Call eSocial_Leitura_Tabreg_op1_101()
        Dim wLayout As String = Mid(Frm400x.lbl405b.Text, 1, 4)
        Dim wPendentes As Boolean = (Mid(Frm400x.lbl406b.Text, 1, 6) = "Apenas")
        Dim wQtd As Integer = 0
        Cabec0 = 0
        Cabec1 = "eSocial - Remessas do Layout " & RTrim(Frm400x.lbl405b.Text) & " - " & RTrim(Frm200x.LBLEmpresa.Text)
        Cabec2 = "REGISTRO NOME                                DATA        FOLHA    LOTE    SITUAÇÃO"
        Cabec3 = "*"
        ELmLinhas = 0
        Linha_Atual_Pagina = 999
        Pagina = 0

        SQLTEXTO = "SELECT * FROM tabcad WHERE situacao <> 'D' OR datademissao >= ? ORDER BY registro"
        Call ACCESS_DATASET(SQLTEXTO, "tabcad", "FOLHAnnn", FolhaUSU_DataI)
        For Each wFuncionario As DataRow In xTabCAD.Rows.Cast(Of DataRow).ToList()
            If ELselREG > 0 AndAlso Not mselREG.Take(ELselREG + 1).Skip(1).Contains(CLng(wFuncionario("registro"))) Then Continue For
            Call ZeroAntes(wFuncionario("registro"), 6)
            Dim wNome As String = CampoZero & "   " & Mid(RTrim(wFuncionario("nome") & "") & Space(34), 1, 34)
            Call Leitura_TabeSocial("", wLayout, wFuncionario("registro"), "", "", 0, "acesso")
            Dim wLinhas As Integer = 0
            For Each xRow_eSocial In xTabeSocial.Rows
                Call eSocial_Verifica_Pendencias_Testando(xRow_eSocial("resultado"))
                If wPendentes And Mid(eSocial_Recibo, 5, 6) = "RECIBO" Then Continue For
                Call EvitaDUP_Listagem_eSocial()
                Call ZeroAntes(xRow_eSocial("lote"), 6)
                Call Nova_Linha()
                mLinhas(ELmLinhas) = wNome & "  " & Mid(wd & Space(10), 1, 10) & "  " & w1s & "  " & CampoZero & "  " & LTrim(eSocial_Recibo)
                wLinhas += 1
            Next
            If wLinhas = 0 And Not wPendentes Then
                Call Nova_Linha()
                mLinhas(ELmLinhas) = wNome & "  SEM REMESSA do Layout " & wLayout
            End If
            If wLinhas > 0 Or Not wPendentes Then wQtd += 1
        Next
        Call Nova_Linha()
        mLinhas(ELmLinhas) = ""
        Call Nova_Linha()
        mLinhas(ELmLinhas) = ">>>  Quantidade de Funcionários: " & Str(wQtd)

        Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
        FrmPRINTx.Text = "Lannelor - " & Cabec1
        FrmPRINTx.Show()

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' G-9-L (Localiza XML): os arquivos das remessas do leiaute da linha 5 (1200 ou 1210) da folha
    ''' atual com um evento de cada funcionário escolhido (ou de todos), pelo CPF
    ''' (Funcao_XML_IDs_Obter): o ID do evento, a resposta do lote e a do evento, o protocolo, o recibo
    ''' e as ocorrências.
    ''' </summary>
    Public Sub Imprimir_eSocial_Localiza_XML()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_eSocial_Localiza_XML"

        Call eSocial_Leitura_Tabreg_op1_101()
        Dim wLayout As String = Mid(Frm400x.lbl405b.Text, 1, 4)
        Dim wQtd As Integer = 0
        Cabec0 = 0
        Cabec1 = "eSocial - Localiza XML do Layout " & wLayout & " - " & RTrim(Frm200x.LBLFolhaAtual.Text)
        Cabec2 = "*"
        Cabec3 = "*"
        ELmLinhas = 0
        Linha_Atual_Pagina = 999
        Pagina = 0

        SQLTEXTO = "SELECT * FROM tabcad ORDER BY registro"
        Call ACCESS_DATASET(SQLTEXTO, "tabcad", "FOLHAnnn")
        For Each wFuncionario As DataRow In xTabCAD.Rows.Cast(Of DataRow).ToList()
            If ELselREG > 0 AndAlso Not mselREG.Take(ELselREG + 1).Skip(1).Contains(CLng(wFuncionario("registro"))) Then Continue For
            Dim wEventos As Collection = Funcao_XML_IDs_Obter(eSocial_Path, Val(Mid(FolhaUSU_DataI, 1, 4)), Val(Mid(FolhaUSU_DataI, 5, 2)), wLayout, wFuncionario("registro"), Trim(wFuncionario("cpf") & ""))
            If wEventos.Count = 0 Then Continue For
            Call ZeroAntes(wFuncionario("registro"), 6)
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos
            Call Nova_Linha()
            mLinhas(ELmLinhas) = CampoZero & " - " & RTrim(wFuncionario("nome") & "") & "   CPF: " & Trim(wFuncionario("cpf") & "")
            For Each wEvento As eSocial_Classe_ID In wEventos
                wQtd += 1
                Call Nova_Linha()
                mLinhas(ELmLinhas) = Space(6) & "Evento: " & wEvento.id & "   Lote: " & wEvento.xml5_resposta & "   Evento: " & RTrim(wEvento.xml5x_resposta)
                Call Nova_Linha()
                mLinhas(ELmLinhas) = Space(6) & "Protocolo: " & wEvento.protocolo & "   Recepção: " & wEvento.dhRecepcao & "   Recibo: " & wEvento.recibo
                If wEvento.ocorrencias <> "" Then
                    Call Nova_Linha()
                    mLinhas(ELmLinhas) = Space(6) & Mid(wEvento.ocorrencias, 1, 180)
                End If
                Call Nova_Linha()
                mLinhas(ELmLinhas) = Space(6) & "Arquivo: " & System.IO.Path.GetFileName(Replace(wEvento.xml1_filename, "\", "/"))
            Next
        Next
        Call Nova_Linha()
        mLinhas(ELmLinhas) = ""
        Call Nova_Linha()
        mLinhas(ELmLinhas) = ">>>  Quantidade de Eventos Localizados: " & Str(wQtd)

        Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
        FrmPRINTx.Text = "Lannelor - " & Cabec1
        FrmPRINTx.Show()

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
