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
    ''' Fim de um relatório: as preferências do Frm400, as linhas na janela de impressão (que a
    ''' mostra) e o título.
    ''' </summary>
    Private Sub Relato_Fim(ByVal wTitulo As String)
        Call Imprimir_Frm400_Menu_Preferencias()
        Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
        FrmPRINTx.Text = "Lannelor - " & wTitulo
    End Sub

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

    ''' <summary>
    ''' Mapa de Custo da Folha (6-1-G-1): por centro de custo, os funcionários, os proventos, o INSS
    ''' da empresa (a alíquota do FPAS, do RAT e dos terceiros sobre a base do INSS), o FGTS (8% da
    ''' base do FGTS) e o custo total, dos totais da folha aberta, com o total geral.
    ''' </summary>
    Public Sub Imprimir_Relato_Mapa_Custo()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Relato_Mapa_Custo"

        Dim wTaxa As Double = Relato_Taxa_INSS_Empresa()
        Dim wCustos As New SortedDictionary(Of String, Long())
        Dim wQuem As New HashSet(Of String)
        Dim wCC As String
        Dim wGeral(4) As Long
        Dim wValores() As Long

        Call Relato_Inicio("MAPA DE CUSTO DA FOLHA - " & RTrim(Mid(Frm200x.LBLFolhaAtual.Text, 15, 40)),
                           "CENTRO DE CUSTO" & Space(27) & "FUNC.       PROVENTOS    INSS EMPRESA            FGTS     CUSTO TOTAL")
        Call ACCESS_DATASET("SELECT * FROM tabtotal WHERE folha = ? AND folhaseq = ? ORDER BY centrocusto, registro", "tabtotal", "FOLHAnnn", FolhaUSU, FolhaUSU_SEQ)
        For Each wRow As DataRow In xTabTOTAL.Rows
            wCC = RTrim(wRow("centrocusto") & "")
            If Not wCustos.ContainsKey(wCC) Then wCustos(wCC) = New Long(4) {}
            wValores = wCustos(wCC)
            If wQuem.Add(wCC & "|" & wRow("registro")) Then wValores(0) += 1
            wValores(1) += wRow("valor_proventos")
            wValores(2) += Int(wRow("valor_base_inss2") * wTaxa / 10000)
            wValores(3) += Int(wRow("valor_base_fgts") * 0.08)
        Next

        For Each wItem In wCustos
            wValores = wItem.Value
            wValores(4) = wValores(1) + wValores(2) + wValores(3)
            w1s = "SEM CENTRO DE CUSTO"
            If wItem.Key <> "" And wItem.Key <> "0" Then
                Call Leitura_TabCC("", wItem.Key, "")
                w1s = wItem.Key
                If xTabCC.Rows.Count > 0 Then w1s = w1s & " - " & RTrim(xTabCC.Rows(0)("nome") & "")
            End If
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Mid(w1s & Space(40), 1, 40) & Space(8 - Len(CStr(wValores(0)))) & CStr(wValores(0))
            For z9 As Integer = 1 To 4
                Call PONTUA(wValores(z9), 2)
                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(16 - Len(wwsNew(1))) & wwsNew(1)
                wGeral(z9) += wValores(z9)
            Next
            wGeral(0) += wValores(0)
        Next

        Call Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos
        Call Nova_Linha()
        mLinhas(ELmLinhas) = Mid("TOTAL GERAL" & Space(40), 1, 40) & Space(8 - Len(CStr(wGeral(0)))) & CStr(wGeral(0))
        For z9 As Integer = 1 To 4
            Call PONTUA(wGeral(z9), 2)
            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(16 - Len(wwsNew(1))) & wwsNew(1)
        Next
        Call PONTUA(CLng(wTaxa), 2)
        Call Nova_Linha()
        mLinhas(ELmLinhas) = "INSS da Empresa: " & wwsNew(1) & "% (FPAS + RAT x FAP + Terceiros) sobre a Base do INSS;  FGTS: 8,00% sobre a Base do FGTS"

        Call Relato_Fim("Mapa de Custo da Folha")
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Salário do mês do funcionário de xRow_CAD (em centavos): o mensal, ou o da hora pelas horas
    ''' do mês, ou o do dia por 30 dias.
    ''' </summary>
    Private Function Relato_Salario_Mes() As Long
        Select Case Trim(xRow_CAD("tiposalw") & "")
            Case "H" : Return Int(Val(xRow_CAD("salariow") & "") * Val(xRow_CAD("horastrabw") & ""))
            Case "D" : Return Int(Val(xRow_CAD("salariow") & "") * 30)
            Case Else : Return Int(Val(xRow_CAD("salariow") & ""))
        End Select
    End Function

    ''' <summary>
    ''' Avos (meses, o último contado com 15 dias ou mais) de wInicio a wFim.
    ''' </summary>
    Private Function Relato_Avos(ByVal wInicio As Date, ByVal wFim As Date) As Integer
        Dim wAvos As Integer = 0
        Do While wInicio.AddMonths(1).AddDays(-1) <= wFim
            wAvos += 1
            wInicio = wInicio.AddMonths(1)
        Loop
        If wInicio <= wFim AndAlso (wFim - wInicio).Days + 1 >= 15 Then wAvos += 1
        Return wAvos
    End Function

    ''' <summary>
    ''' Provisão de Férias (6-P-1) e do 13º Salário (6-P-2) no fim da folha aberta, dos funcionários
    ''' ativos admitidos até lá (ou os escolhidos nas linhas 2 e 3). Férias: cada período aquisitivo
    ''' completo sem férias gozadas (tabreg 3 pelo início do período) vale 30 dias, o período em
    ''' curso os avos até o fim da folha, e mais o terço; 13º: os avos do ano. Os encargos são o
    ''' FGTS (8%) e o INSS da empresa. Linha 6: só os totais por centro de custo; linha 7: sem o
    ''' nome; linha 8 (férias): incluir os afastados há mais de 6 meses.
    ''' </summary>
    Public Sub Imprimir_Relato_Provisao()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Relato_Provisao"

        Dim wFerias As Boolean = (Opcao = "RELATO_PROVISAO_FERIAS")
        Dim wTaxa As Double = Relato_Taxa_INSS_Empresa()
        Dim wFim As Date = Date.ParseExact(FolhaUSU_DataF, "yyyyMMdd", Nothing)
        Dim wTabCAD As DataTable
        Dim wPorCC As New SortedDictionary(Of String, Long())
        Dim wGeral(5) As Long
        Dim wInicio As Date
        Dim wVencidos As Integer
        Dim wAvos As Integer
        Dim wSalario As Long
        Dim wV(5) As Long

        If wFerias Then
            Call Relato_Inicio("PROVISÃO DE FÉRIAS EM " & FolhaUSU_DataF_Barras, "REGISTRO NOME" & Space(38) & "ADMISSÃO   VENC AVOS         FÉRIAS     1/3 FÉRIAS           FGTS   INSS EMPRESA           TOTAL")
        Else
            Call Relato_Inicio("PROVISÃO DO 13o. SALÁRIO EM " & FolhaUSU_DataF_Barras, "REGISTRO NOME" & Space(38) & "ADMISSÃO        AVOS 13o. SALÁRIO           FGTS   INSS EMPRESA           TOTAL")
        End If

        Call SQLTexto_Frm400_TabCAD()
        wTabCAD = xTabCAD
        For Each wRowCAD As DataRow In wTabCAD.Rows
            xRow_CAD = wRowCAD
            If xRow_CAD("situacao") = "D" Or Val(xRow_CAD("dataadmissao") & "") = 0 Or xRow_CAD("dataadmissao") > FolhaUSU_DataF Then Continue For
            If Not EvitaDUP_Registro_Escolhido(xRow_CAD("registro")) Then Continue For
            If wFerias And Mid(Frm400x.lbl408b.Text, 1, 1) <> "S" Then
                ' Away (tabreg 6) for more than six months and not back: no vacation provision.
                Call Data_Xmeses_Data(FolhaUSU_DataF, -6, "I")
                Call ACCESS_DATASET("SELECT * FROM tabreg WHERE registro = ? AND op1 = 6 AND data1i <= ? AND (data1f = '0' OR data1f = '' OR data1f > ?)", "tabreg", "FOLHAnnn", xRow_CAD("registro"), wd, FolhaUSU_DataF)
                If xTabREG.Rows.Count > 0 Then Continue For
            End If
            wSalario = Relato_Salario_Mes()
            wInicio = Date.ParseExact(xRow_CAD("dataadmissao"), "yyyyMMdd", Nothing)
            wVencidos = 0
            Array.Clear(wV, 0, wV.Length)
            If wFerias Then
                Do While wInicio.AddYears(1).AddDays(-1) <= wFim
                    Call ACCESS_DATASET("SELECT * FROM tabreg WHERE registro = ? AND op1 = 3 AND data2i = ?", "tabreg", "FOLHAnnn", xRow_CAD("registro"), wInicio.ToString("yyyyMMdd"))
                    If xTabREG.Rows.Count = 0 Then wVencidos += 30
                    wInicio = wInicio.AddYears(1)
                Loop
                wAvos = Relato_Avos(wInicio, wFim)
                wV(1) = Int(wSalario * wVencidos / 30) + Int(wSalario * wAvos / 12)
                wV(2) = Int(wV(1) / 3)
            Else
                If wInicio < New Date(wFim.Year, 1, 1) Then wInicio = New Date(wFim.Year, 1, 1)
                wAvos = Relato_Avos(wInicio, wFim)
                wV(1) = Int(wSalario * wAvos / 12)
            End If
            wV(3) = Int((wV(1) + wV(2)) * 0.08)
            wV(4) = Int((wV(1) + wV(2)) * wTaxa / 10000)
            wV(5) = wV(1) + wV(2) + wV(3) + wV(4)

            w1s = RTrim(xRow_CAD("centrocustow") & "")
            If Not wPorCC.ContainsKey(w1s) Then wPorCC(w1s) = New Long(5) {}
            For z9 As Integer = 1 To 5
                wPorCC(w1s)(z9) += wV(z9)
                wGeral(z9) += wV(z9)
            Next
            wPorCC(w1s)(0) += 1
            wGeral(0) += 1
            If Mid(Frm400x.lbl406b.Text, 1, 3) = "SIM" Then Continue For

            Call EvitaDUP_Linha_Matricula_Situacao_Nome("S")
            If Mid(Frm400x.lbl407b.Text, 1, 7) = "Mostrar" Then wwsNew(1) = Mid(wwsNew(1), 1, 10) & "****" & Space(37)
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Mid(wwsNew(1), 1, 50)
            Call BarraData(xRow_CAD("dataadmissao"), "I")
            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & " " & wd & Space(7 - Len(CStr(wVencidos))) & IIf(wFerias, CStr(wVencidos), "")
            If Not wFerias Then mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(Len(CStr(wVencidos)))
            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(5 - Len(CStr(wAvos))) & CStr(wAvos)
            For z9 As Integer = 1 To 5
                If z9 = 2 And Not wFerias Then Continue For
                Call PONTUA(wV(z9), 2)
                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(15 - Len(wwsNew(1))) & wwsNew(1)
            Next
        Next

        Call Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos
        For Each wItem In wPorCC
            Call Relato_Provisao_Total(IIf(wItem.Key = "" Or wItem.Key = "0", "SEM CENTRO DE CUSTO", "CENTRO DE CUSTO " & wItem.Key), wItem.Value, wFerias)
        Next
        Call Relato_Provisao_Total("TOTAL GERAL", wGeral, wFerias)

        Call Relato_Fim(IIf(wFerias, "Provisão de Férias", "Provisão do 13o. Salário"))
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ' One total line of the provision: the title and the values of the columns printed.
    Private Sub Relato_Provisao_Total(ByVal wTitulo As String, ByVal wV() As Long, ByVal wFerias As Boolean)
        Call Nova_Linha()
        mLinhas(ELmLinhas) = Mid(wTitulo & " (" & CStr(wV(0)) & " Funcionários)" & Space(72), 1, 72)
        For z9 As Integer = 1 To 5
            If z9 = 2 And Not wFerias Then Continue For
            Call PONTUA(wV(z9), 2)
            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(15 - Len(wwsNew(1))) & wwsNew(1)
        Next
    End Sub

    ' A line of twelve months (and the 13th salary in slot 13) in the layout of the Ficha
    ' Financeira: months 1 to 6 and the 13th on the first line, 7 to 12 and the total below.
    Private Sub Relato_Linha_Meses(ByVal wTitulo As String, ByVal wMeses() As Long)
        Dim wTotal As Long = 0
        Call Nova_Linha()
        mLinhas(ELmLinhas) = Mid(wTitulo & Space(26), 1, 26)
        For z9 As Integer = 1 To 13
            wTotal += wMeses(z9)
            Call PONTUA(wMeses(z9), 2)
            If wMeses(z9) = 0 Then wwsNew(1) = ""
            If z9 = 7 Then Call Nova_Linha() : mLinhas(ELmLinhas) = Space(26)
            If z9 = 13 Then
                mLinhas(ELmLinhas - 1) = mLinhas(ELmLinhas - 1) & Space(26 - Len(wwsNew(1))) & wwsNew(1)
                Call PONTUA(wTotal, 2)
            End If
            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(13 - Len(wwsNew(1))) & wwsNew(1)
        Next
    End Sub

    ''' <summary>
    ''' Resumo Anual (6-E-3): as verbas do ano da linha 5 mês a mês (a folha de 13º na coluna 13),
    ''' somadas de todos os funcionários (ou os escolhidos, ou os dos centros de custo da linha 7),
    ''' dos tipos de folha da linha 6, com os totais de proventos, descontos e o líquido.
    ''' </summary>
    Public Sub Imprimir_Relato_Resumo_Anual()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Relato_Resumo_Anual"

        Dim wAno As Integer = Val(Frm400x.lbl405b.Text)
        Dim wTipos As String = UCase(RTrim(Frm400x.lbl406b.Text))
        Dim wVerbas As New SortedDictionary(Of Integer, Long())
        Dim wCC As New Dictionary(Of Long, String)
        Dim wProv(13) As Long
        Dim wDesc(13) As Long
        Dim wLiq(13) As Long
        Dim wVerba As Integer
        Dim wMes As Integer
        Dim wOK As Boolean

        If wAno < 1900 Then wAno = Val(Mid(FolhaUSU_DataF, 1, 4))
        Call Relato_Inicio("RESUMO ANUAL - ANO: " & CStr(wAno), "VERBA--------------------       JANEIRO    FEVEREIRO        MARCO        ABRIL         MAIO        JUNHO        TOTAL    13Salario")
        Cabec3 = "                                  JULHO       AGOSTO     SETEMBRO      OUTUBRO     NOVEMBRO     DEZEMBRO"

        Call ACCESS_DATASET("SELECT * FROM tabcad", "tabcad", "FOLHAnnn")
        For Each wRow As DataRow In xTabCAD.Rows
            wCC(wRow("registro")) = RTrim(wRow("centrocustow") & "")
        Next
        Call ACCESS_DATASET("SELECT * FROM tabmov WHERE situacao = 'A' AND folha >= ? AND folha <= ? ORDER BY verba", "tabmov", "FOLHAnnn", wAno * 100 + 1, wAno * 100 + 12)
        For Each wRow As DataRow In xTabMOV.Rows
            wVerba = Val(wRow("verba") & "")
            If wVerba < 1 Or wVerba > 9999 Or Not EvitaDUP_Registro_Escolhido(wRow("registro")) Then Continue For
            If wTipos <> "TODOS" And InStr(wTipos, UCase(RTrim(wRow("folhatipo") & ""))) = 0 Then Continue For
            If ELselCC > 0 Then
                wOK = False
                For z9 As Integer = 1 To ELselCC
                    If wCC.ContainsKey(wRow("registro")) AndAlso wCC(wRow("registro")) = RTrim(Mid(mselCC(z9), 1, 16)) Then wOK = True
                Next
                If Not wOK Then Continue For
            End If
            wMes = Val(wRow("folha")) Mod 100
            If wRow("folhatipo") = "1" Then wMes = 13
            If Not wVerbas.ContainsKey(wVerba) Then wVerbas(wVerba) = New Long(13) {}
            wVerbas(wVerba)(wMes) += wRow("valor")
            If Mid(mVerbas(wVerba), 66, 1) = "+" Then wProv(wMes) += wRow("valor")
            If Mid(mVerbas(wVerba), 66, 1) = "-" Then wDesc(wMes) += wRow("valor")
        Next

        For Each wItem In wVerbas
            Call ZeroAntes(wItem.Key, 4)
            Call Relato_Linha_Meses(CampoZero & "-" & RTrim(Mid(mVerbas(wItem.Key), 45, 20)), wItem.Value)
            Call Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos
        Next
        For z9 As Integer = 1 To 13
            wLiq(z9) = wProv(z9) - wDesc(z9)
        Next
        Call Relato_Linha_Meses("TOTAL DOS PROVENTOS", wProv)
        Call Relato_Linha_Meses("TOTAL DOS DESCONTOS", wDesc)
        Call Relato_Linha_Meses("LIQUIDO", wLiq)

        Call Relato_Fim("Resumo Anual")
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Extrato da Conta Corrente de empréstimo interno (6-1-9-1-2): para cada funcionário (ou os
    ''' escolhidos), cada empréstimo lançado no movimento fixo com uma verba de empréstimo
    ''' (indicador 18 da verba) - parcelas, valor e total - e os descontos dessa verba nas folhas
    ''' desde o seu início até a folha aberta, com o saldo depois de cada um.
    ''' </summary>
    Public Sub Imprimir_Relato_ContaCorrente_Extrato()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Relato_ContaCorrente_Extrato"

        Dim wTabFIX As DataTable
        Dim wSaldo As Long
        Dim wVerba As Integer
        Dim wQtd As Integer = 0

        Call Relato_Inicio("EXTRATO DA CONTA CORRENTE (EMPRÉSTIMO INTERNO) ATÉ " & RTrim(Mid(Frm200x.LBLFolhaAtual.Text, 15, 40)), "REGISTRO NOME / VERBA                                        FOLHA          EMPRÉSTIMO       DESCONTO          SALDO")
        Call ACCESS_DATASET("SELECT * FROM tabfix WHERE registro > 0 AND folhai <= ? ORDER BY registro, folhai, acesso", "tabfix", "FOLHAnnn", FolhaUSU)
        wTabFIX = xTabFIX
        For Each wFix As DataRow In wTabFIX.Rows
            wVerba = Val(wFix("verba") & "")
            If wVerba < 1 Or wVerba > 9999 OrElse Mid(mVerbas(wVerba), 218, 1) <> "S" Then Continue For
            If Not EvitaDUP_Registro_Escolhido(wFix("registro")) Then Continue For
            Call Leitura_TABCAD_1REG(wFix("registro"))
            If ERRO = "E" Then ERRO = "" : Continue For
            wQtd += 1
            Call EvitaDUP_Linha_Matricula_Situacao_Nome("S")
            Call Nova_Linha() : mLinhas(ELmLinhas) = ""
            Call Nova_Linha() : mLinhas(ELmLinhas) = wwsNew(1)
            wSaldo = wFix("valor") * IIf(wFix("qtd") > 0, wFix("qtd"), 1)
            Call ZeroAntes(wVerba, 4)
            w1s = Space(9) & CampoZero & "-" & RTrim(Mid(mVerbas(wVerba), 45, 20)) & "  (" & CStr(wFix("qtd")) & " parcelas)"
            Call PONTUA(wSaldo, 2)
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Mid(w1s & Space(61), 1, 61) & Mid(CStr(wFix("folhai")), 5, 2) & "/" & Mid(CStr(wFix("folhai")), 1, 4) & Space(20 - Len(wwsNew(1))) & wwsNew(1) & Space(30 - Len(wwsNew(1))) & wwsNew(1)
            Call ACCESS_DATASET("SELECT * FROM tabmov WHERE registro = ? AND verba = ? AND situacao = 'A' AND folha >= ? AND folha <= ? ORDER BY folha", "tabmov", "FOLHAnnn", wFix("registro"), wVerba, wFix("folhai"), FolhaUSU)
            For Each wMov As DataRow In xTabMOV.Rows
                wSaldo -= wMov("valor")
                Call PONTUA(wMov("valor"), 2)
                Call Nova_Linha()
                mLinhas(ELmLinhas) = Space(61) & Mid(CStr(wMov("folha")), 5, 2) & "/" & Mid(CStr(wMov("folha")), 1, 4) & Space(35 - Len(wwsNew(1))) & wwsNew(1)
                Call PONTUA(wSaldo, 2)
                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(15 - Len(wwsNew(1))) & wwsNew(1)
            Next
            Call PONTUA(wSaldo, 2)
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Space(9) & Mid("SALDO DEVEDOR EM " & FolhaUSU_DataF_Barras & Space(102), 1, 102) & Space(15 - Len(wwsNew(1))) & wwsNew(1)
        Next
        Call Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos
        Call Nova_Linha() : mLinhas(ELmLinhas) = Space(10) & ">>  Empréstimos Listados: " & CStr(wQtd)

        Call Relato_Fim("Conta Corrente: Extrato")
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Pensionistas (6-1-P): as pensões alimentícias ativas com o valor descontado na folha aberta
    ''' (a n-ésima pensão do funcionário, pela ordem do código do pensionista, é a verba 280 + n,
    ''' como o cálculo a grava). Linha 6 SIM: um recibo por pensionista para assinatura; linha 7
    ''' SIM: os dados bancários do pensionista.
    ''' </summary>
    Public Sub Imprimir_Relato_Recibo_Pensao()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Relato_Recibo_Pensao"

        Dim wTabPensao As DataTable
        Dim wOrdem As New Dictionary(Of Long, Integer)
        Dim wValor As Long
        Dim wTotal As Long = 0
        Dim wRecibo As Boolean = (Mid(Frm400x.lbl406b.Text, 1, 3) = "SIM")
        Dim wFuncionario As String

        Call Relato_Inicio(IIf(wRecibo, "RECIBO DE PENSÃO ALIMENTÍCIA - ", "PENSIONISTAS - ") & RTrim(Mid(Frm200x.LBLFolhaAtual.Text, 15, 40)), IIf(wRecibo, "*", "PENSIONISTA                              CPF             FUNCIONÁRIO                                       VALOR"))
        Acesso_TabCAD = 0
        Call Leitura_TabPensao("ATIVA")
        wTabPensao = xTabPensao
        For Each wPensao As DataRow In wTabPensao.Rows
            If Not wOrdem.ContainsKey(wPensao("registro")) Then wOrdem(wPensao("registro")) = 0
            wOrdem(wPensao("registro")) += 1
            If Not EvitaDUP_Registro_Escolhido(wPensao("registro")) Then Continue For
            Call ACCESS_DATASET("SELECT * FROM tabmov WHERE registro = ? AND verba = ? AND folha = ? AND situacao = 'A'", "tabmov", "FOLHAnnn", wPensao("registro"), 280 + wOrdem(wPensao("registro")), FolhaUSU)
            wValor = 0
            For Each wMov As DataRow In xTabMOV.Rows
                wValor += wMov("valor")
            Next
            wTotal += wValor
            Call Leitura_TABCAD_1REG(wPensao("registro"))
            wFuncionario = ""
            If ERRO <> "E" Then Call ZeroAntes(xRow_CAD("registro"), 6) : wFuncionario = CampoZero & " - " & RTrim(xRow_CAD("nome"))
            ERRO = ""
            Call Pontua_CNPJ_CEI_CPF_PIS(wPensao("cpf"), "CPF")
            w1s = wwsNew(1)
            Call PONTUA(wValor, 2)
            If wRecibo Then
                Call Nova_Linha() : mLinhas(ELmLinhas) = ""
                Call Nova_Linha() : mLinhas(ELmLinhas) = Space(10) & "Eu, " & RTrim(wPensao("nome") & "") & ", CPF " & w1s & ", recebi de " & RTrim(xRow_EMP("razaosocial")) & " a importância de R$ " & wwsNew(1)
                Call Nova_Linha() : mLinhas(ELmLinhas) = Space(10) & "referente à pensão alimentícia descontada de " & wFuncionario
                Call Nova_Linha() : mLinhas(ELmLinhas) = Space(10) & "na folha de " & RTrim(Mid(Frm200x.LBLFolhaAtual.Text, 15, 40)) & "."
                Call Linha_Assinatura(RTrim(wPensao("nome") & ""), 2, 60, "S", "N", 132)
                Call Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos
            Else
                Call Nova_Linha()
                mLinhas(ELmLinhas) = Mid(RTrim(wPensao("nome") & "") & Space(40), 1, 40) & " " & Mid(w1s & Space(15), 1, 15)
                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & " " & Mid(wFuncionario & Space(40), 1, 40) & Space(15 - Len(wwsNew(1))) & wwsNew(1)
            End If
            If Mid(Frm400x.lbl407b.Text, 1, 3) = "SIM" Then
                Call Nova_Linha()
                mLinhas(ELmLinhas) = Space(10) & "Banco: " & RTrim(wPensao("banco") & "") & "   Agência: " & RTrim(wPensao("agencia") & "") & "   Conta: " & RTrim(wPensao("conta") & "")
            End If
        Next
        Call PONTUA(wTotal, 2)
        Call Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos
        Call Nova_Linha() : mLinhas(ELmLinhas) = Space(10) & ">>  Total das Pensões: R$ " & wwsNew(1)

        Call Relato_Fim("Pensionistas")
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Contracheque do terminal de autoatendimento (6-1-T): o arquivo do banco da linha 5 (999 =
    ''' todos) com a data de disponibilidade da linha 6 e a remessa da linha 7, em
    ''' C:\Lannelor\ARQUIVOS\BANCOS\: um registro 0 da empresa, para cada funcionário do banco com a
    ''' folha calculada um registro 1 (CPF, registro, nome, conta, proventos, descontos e líquido) e
    ''' um 2 por verba (código, nome, quantidade e valor com o sinal), e o registro 9 com as
    ''' quantidades e o total dos líquidos. A relação do que foi gravado vai à janela de impressão.
    ''' </summary>
    Public Sub Gravacao_ContraCheque_Terminal()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Gravacao_ContraCheque_Terminal"

        Dim wBanco As Integer = Val(Mid(Frm400x.lbl405b.Text, 1, 3))
        Dim wPasta As String = "C:\Lannelor\ARQUIVOS\BANCOS\"
        Dim wRemessa As String
        Dim wTabCAD As DataTable
        Dim wLinhas As New List(Of String)
        Dim wQtd As Integer = 0
        Dim wTotal As Long = 0
        Dim wVerba As Integer
        Dim wConta As String

        Call Texto_Numero(Frm400x.lbl407b.Text)
        Call ZeroAntes(Val(CampoNumero), 6)
        wRemessa = CampoZero
        Call Texto_Numero(Frm400x.lbl406b.Text)
        If Len(CampoNumero) <> 8 Then CampoNumero = Mid(HojeInvertido, 7, 2) & Mid(HojeInvertido, 5, 2) & Mid(HojeInvertido, 1, 4)
        If Not System.IO.Directory.Exists(wPasta) Then System.IO.Directory.CreateDirectory(wPasta)
        Call ZeroAntes(wBanco, 3)
        Arquivo = wPasta & "CONTRACHEQUE_TERMINAL_" & Empresa_Codigo & "_" & CampoZero & "_" & wRemessa & ".TXT"

        Call Relato_Inicio("CONTRACHEQUE TERMINAL DE AUTOATENDIMENTO - " & RTrim(Mid(Frm200x.LBLFolhaAtual.Text, 15, 40)) & "   Remessa " & wRemessa, "REGISTRO NOME" & Space(41) & "BANCO AGÊNCIA CONTA                LÍQUIDO")
        w1s = CampoNumero
        Call Texto_NumeroTotal(xRow_EMP("cnpj"))
        wLinhas.Add("0" & Mid(CampoNumero.PadLeft(14, "0"c), 1, 14) & Mid(RTrim(xRow_EMP("razaosocial")) & Space(40), 1, 40) & Mid(FolhaUSU_DataI, 1, 6) & w1s & wRemessa)

        Call SQLTexto_Frm400_TabCAD()
        wTabCAD = xTabCAD
        For Each wRowCAD As DataRow In wTabCAD.Rows
            xRow_CAD = wRowCAD
            If wBanco <> 999 And Val(xRow_CAD("banco_numerow") & "") <> wBanco Then Continue For
            If Not EvitaDUP_Registro_Escolhido(xRow_CAD("registro")) Then Continue For
            Call ACCESS_DATASET("SELECT * FROM tabtotal WHERE registro = ? AND folha = ? AND folhatipo = ? AND folhaseq = ?", "tabtotal", "FOLHAnnn", xRow_CAD("registro"), FolhaUSU, FolhaUSU_Tipo, FolhaUSU_SEQ)
            If xTabTOTAL.Rows.Count = 0 Then Continue For
            xRow_TOTAL = xTabTOTAL.Rows(0)
            wQtd += 1
            wTotal += xRow_TOTAL("valor_liquido")
            Call Texto_NumeroTotal(xRow_CAD("cpf"))
            Call ZeroAntes(xRow_CAD("registro"), 8)
            w1s = "1" & CampoNumero.PadLeft(11, "0"c) & CampoZero & Mid(RTrim(xRow_CAD("nome")) & Space(40), 1, 40)
            w1s = w1s & CStr(Val(xRow_CAD("banco_numerow") & "")).PadLeft(3, "0"c) & Mid(RTrim(xRow_CAD("banco_agenciaw") & "") & Space(5), 1, 5) & Mid(RTrim(xRow_CAD("banco_contaw") & "") & Space(15), 1, 15)
            For Each wCampo As String In {"valor_proventos", "valor_descontos", "valor_liquido"}
                w1s = w1s & CStr(CLng(xRow_TOTAL(wCampo))).PadLeft(15, "0"c)
            Next
            wLinhas.Add(w1s)
            Call ACCESS_DATASET("SELECT * FROM tabmov WHERE registro = ? AND folha = ? AND folhatipo = ? AND folhaseq = ? AND situacao = 'A' ORDER BY verba", "tabmov", "FOLHAnnn", xRow_CAD("registro"), FolhaUSU, FolhaUSU_Tipo, FolhaUSU_SEQ)
            For Each wMov As DataRow In xTabMOV.Rows
                wVerba = Val(wMov("verba") & "")
                If wVerba < 1 Or wVerba > 9999 OrElse (Mid(mVerbas(wVerba), 66, 1) <> "+" And Mid(mVerbas(wVerba), 66, 1) <> "-") Then Continue For
                Call ZeroAntes(wVerba, 4)
                wLinhas.Add("2" & CampoZero & Mid(RTrim(Mid(mVerbas(wVerba), 45, 20)) & Space(20), 1, 20) & CStr(CLng(Val(wMov("qtd") & "") * 100)).PadLeft(7, "0"c) & Mid(mVerbas(wVerba), 66, 1) & CStr(CLng(wMov("valor"))).PadLeft(15, "0"c))
            Next
            wConta = Mid(w1s, 61, 3) & "   " & Mid(w1s, 64, 5) & "   " & Mid(w1s, 69, 15)
            Call EvitaDUP_Linha_Matricula_Situacao_Nome("S")
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Mid(wwsNew(1), 1, 54) & wConta
            Call PONTUA(xRow_TOTAL("valor_liquido"), 2)
            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(15 - Len(wwsNew(1))) & wwsNew(1)
        Next
        wLinhas.Add("9" & CStr(wQtd).PadLeft(6, "0"c) & CStr(wLinhas.Count + 1).PadLeft(6, "0"c) & CStr(wTotal).PadLeft(15, "0"c))
        System.IO.File.WriteAllLines(Arquivo, wLinhas.ToArray())

        Call PONTUA(wTotal, 2)
        Call Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos
        Call Nova_Linha() : mLinhas(ELmLinhas) = Space(10) & ">>  Contracheques Gravados: " & CStr(wQtd) & "    Total dos Líquidos: R$ " & wwsNew(1)
        Call Nova_Linha() : mLinhas(ELmLinhas) = Space(10) & ">>  Arquivo: " & Arquivo
        Call Gravacao_LOG(wwTimer3x, 0, "Contracheque Terminal: " & CStr(wQtd) & " Funcionário(s) em " & Arquivo)

        Call Relato_Fim("Contracheque Terminal de AutoAtendimento")
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
