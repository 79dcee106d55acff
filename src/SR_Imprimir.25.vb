Partial Module SR_Imprimir

    '==============================================================================================
    ' Relatórios da folha do menu 6 que o Frm400 prepara (Opcao) e o Iniciar imprime: as guias
    ' DARF, o mapa de custo, as provisões, o resumo anual, o extrato da conta corrente, os recibos
    ' de pensão e o arquivo do terminal de autoatendimento. Cada um monta as linhas de SR_Print
    ' (Cabec, mLinhas, Nova_Linha) e as mostra na janela de impressão.
    '==============================================================================================

    ''' <summary>
    ''' Começo de um relatório: os cabeçalhos, as linhas e a página zerados, as verbas carregadas.
    ''' </summary>
    Private Sub Relato_Inicio(ByVal wCabec1 As String, ByVal wCabec2 As String)
        Cabec0 = 0
        Cabec1 = wCabec1
        Cabec2 = wCabec2
        Cabec3 = "*"
        ELmLinhas = 0
        Linha_Atual_Pagina = 999
        Pagina = 0
        If RTrim(mVerbas(1)) = "" Then Call Preenche_Matriz_TabVERBA()
    End Sub

    ''' <summary>
    ''' Fim de um relatório: as preferências do Frm400, as linhas na janela de impressão e o título.
    ''' </summary>
    Private Sub Relato_Fim(ByVal wTitulo As String)
        Call Imprimir_Frm400_Menu_Preferencias()
        Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
        FrmPRINTx.Text = "Lannelor - " & wTitulo
        FrmPRINTx.Show()
    End Sub

    ''' <summary>
    ''' True para o funcionário escolhido nas linhas 2 ou 3 do Frm400 (todos quando nenhum foi).
    ''' </summary>
    Private Function Relato_Escolhido(ByVal wRegistro As Object) As Boolean
        If ELselREG = 0 Then Return True
        For z9 As Integer = 1 To ELselREG
            If mselREG(z9) = Val(wRegistro & "") Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' O período da linha 4 do Frm400 ("dd/mm/aaaa a dd/mm/aaaa") em AAAAMMDD; sem ele, o da folha.
    ''' </summary>
    Private Sub Relato_Periodo(ByRef wDataI As String, ByRef wDataF As String)
        wDataI = FolhaUSU_DataI
        wDataF = FolhaUSU_DataF
        If Len(RTrim(Frm400x.lbl404b.Text)) >= 23 Then
            Call Texto_Numero(Mid(Frm400x.lbl404b.Text, 1, 10))
            wDataI = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
            Call Texto_Numero(Mid(Frm400x.lbl404b.Text, 14, 10))
            wDataF = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
        End If
    End Sub

    ''' <summary>
    ''' Uma linha "rótulo ........ valor" com o valor PONTUA(wValor, 2) alinhado à direita.
    ''' </summary>
    Private Sub Relato_Linha_Valor(ByVal wRotulo As String, ByVal wValor As Long)
        Call PONTUA(wValor, 2)
        Call Nova_Linha()
        mLinhas(ELmLinhas) = Space(10) & Mid(wRotulo & " " & New String("."c, 50), 1, 50) & " R$ " & Space(15 - Len(wwsNew(1))) & wwsNew(1)
    End Sub

    ''' <summary>
    ''' Alíquota dos encargos da empresa sobre a folha, em centésimos de porcento: o FPAS, o RAT
    ''' (ajustado pelo FAP) e os terceiros, como o resumo os calcula.
    ''' </summary>
    Private Function Relato_Taxa_INSS_Empresa() As Double
        Dim wRisco As Double = xRow_EMP("risco")
        If xRow_EMP("fap_codigo") <> 10000 And xRow_EMP("fap_codigo") > 0 Then wRisco = wRisco * xRow_EMP("fap_codigo") / 10000
        Call Calculo_Total_Terceiros()
        Return xRow_EMP("gps_fpasper") + wRisco + Total_Terceiros
    End Function

    ''' <summary>
    ''' DARF do mês da folha aberta (6-1-D-P e 6-1-D-I): o PIS sobre a folha (código 8301: a
    ''' alíquota da empresa, tabempresas.pis em centésimos, sobre as verbas com incidência de PIS)
    ''' ou o IRRF retido dos funcionários (código 0561: as verbas de IRRF retido), com a composição
    ''' por funcionário. Vence no dia 25 (PIS) ou 20 (IRRF) do mês seguinte, antecipado para a
    ''' sexta-feira quando cai num fim de semana.
    ''' </summary>
    Public Sub Imprimir_Relato_DARF()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Relato_DARF"

        Dim wPIS As Boolean = (Opcao = "RELATO_DARF_PIS")
        Dim wPorFuncionario As New SortedDictionary(Of Long, Long)
        Dim wVerba As Integer
        Dim wBase As Long = 0
        Dim wTotal As Long
        Dim wVence As Date

        Call Relato_Inicio(IIf(wPIS, "DARF - PIS SOBRE A FOLHA DE PAGAMENTO", "DARF - IRRF RETIDO DOS FUNCIONÁRIOS") & " - " & RTrim(Mid(Frm200x.LBLFolhaAtual.Text, 15, 40)),
                           "REGISTRO NOME" & Space(41) & IIf(wPIS, "      BASE DO PIS", "      IRRF RETIDO"))

        Call ACCESS_DATASET("SELECT * FROM tabmov WHERE situacao = 'A' AND folha = ? ORDER BY registro", "tabmov", "FOLHAnnn", FolhaUSU)
        For Each wRow As DataRow In xTabMOV.Rows
            wVerba = Val(wRow("verba") & "")
            If wVerba < 1 Or wVerba > 9999 Then Continue For
            If wPIS And Mid(mVerbas(wVerba), 75, 1) = "S" Or Not wPIS And Mid(mVerbas(wVerba), 106, 1) = "S" Then
                If Not wPorFuncionario.ContainsKey(wRow("registro")) Then wPorFuncionario(wRow("registro")) = 0
                ' A discount with PIS incidence reduces the base.
                If wPIS And Mid(mVerbas(wVerba), 66, 1) = "-" Then wPorFuncionario(wRow("registro")) -= wRow("valor") Else wPorFuncionario(wRow("registro")) += wRow("valor")
            End If
        Next

        For Each wItem In wPorFuncionario
            Call Leitura_TABCAD_1REG(wItem.Key)
            If ERRO = "E" Then ERRO = "" : Continue For
            Call EvitaDUP_Linha_Matricula_Situacao_Nome("S")
            Call Nova_Linha()
            mLinhas(ELmLinhas) = wwsNew(1)
            Call PONTUA(wItem.Value, 2)
            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(18 - Len(wwsNew(1))) & wwsNew(1)
            wBase += wItem.Value
        Next
        wTotal = wBase
        If wPIS Then wTotal = Int(wBase * Val(xRow_EMP("pis") & "") / 10000)

        wVence = New Date(Val(Mid(FolhaUSU_DataF, 1, 4)), Val(Mid(FolhaUSU_DataF, 5, 2)), 1).AddMonths(1).AddDays(IIf(wPIS, 24, 19))
        Do While wVence.DayOfWeek = DayOfWeek.Saturday Or wVence.DayOfWeek = DayOfWeek.Sunday
            wVence = wVence.AddDays(-1)
        Loop

        Call Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos
        Call Nova_Linha() : mLinhas(ELmLinhas) = Space(10) & "DOCUMENTO DE ARRECADAÇÃO DE RECEITAS FEDERAIS - DARF"
        Call Nova_Linha() : mLinhas(ELmLinhas) = ""
        Call Nova_Linha() : mLinhas(ELmLinhas) = Space(10) & "01 NOME / TELEFONE ............................ " & RTrim(xRow_EMP("razaosocial")) & "  (" & RTrim(xRow_EMP("ddd") & "") & ") " & RTrim(xRow_EMP("telefone") & "")
        Call BarraData(FolhaUSU_DataF, "I")
        Call Nova_Linha() : mLinhas(ELmLinhas) = Space(10) & "02 PERÍODO DE APURAÇÃO ....................... " & wd
        Call Pontua_CNPJ_CEI_CPF_PIS(xRow_EMP("cnpj"), "CNPJ")
        Call Nova_Linha() : mLinhas(ELmLinhas) = Space(10) & "03 NÚMERO DO CPF OU CNPJ ..................... " & wwsNew(1)
        Call Nova_Linha() : mLinhas(ELmLinhas) = Space(10) & "04 CÓDIGO DA RECEITA .......................... " & IIf(wPIS, "8301", "0561")
        Call Nova_Linha() : mLinhas(ELmLinhas) = Space(10) & "05 NÚMERO DE REFERÊNCIA ......................"
        Call Nova_Linha() : mLinhas(ELmLinhas) = Space(10) & "06 DATA DE VENCIMENTO ........................ " & wVence.ToString("dd/MM/yyyy")
        If wPIS Then
            Call Relato_Linha_Valor("   Base do PIS", wBase)
            Call PONTUA(Val(xRow_EMP("pis") & ""), 2)
            Call Nova_Linha() : mLinhas(ELmLinhas) = Space(10) & "   Alíquota do PIS (Cadastro da Empresa) ...... " & wwsNew(1) & "%"
        End If
        Call Relato_Linha_Valor("07 VALOR DO PRINCIPAL", wTotal)
        Call Relato_Linha_Valor("08 VALOR DA MULTA", 0)
        Call Relato_Linha_Valor("09 VALOR DOS JUROS E/OU ENCARGOS", 0)
        Call Relato_Linha_Valor("10 VALOR TOTAL", wTotal)

        Call Relato_Fim(IIf(wPIS, "DARF PIS", "DARF IRRF"))
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
