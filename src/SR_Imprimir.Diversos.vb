Partial Module SR_Imprimir

    ''' <summary>
    ''' "INSS 2019/2020 - Comparativo" (button of the main menu): for each employee's INSS base of
    ''' the open payroll (tabtotal N), the INSS of the month's table, by bands (Calculo_INSS, from
    ''' 03/2020), and by the former rule, the rate of the band on the whole base (Calculo_INSS with
    ''' p1 = 101217), and their difference, on the print screen.
    ''' </summary>
    Public Sub Imprimir_INSS_2020_Comparativo()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Imprimir = Imprimir_INSS_2020_Comparativo"

        Dim wTabTotal As DataTable
        Dim wBase, wINSS2020, wINSS2019 As Long
        Dim wTotal(3) As Long

        Cabec0 = 0
        Cabec1 = "INSS 2019/2020 - Comparativo - " & RTrim(Frm200x.LBLEmpresa.Text) & "   Folha: " & Mid(FolhaUSU_DataI_Barras, 4, 7)
        Cabec2 = "REGISTRO  NOME                                          BASE INSS    INSS 2020    INSS 2019    DIFERENÇA"
        Cabec3 = "*"
        ELmLinhas = 0
        Linha_Atual_Pagina = 999
        Pagina = 0

        Call Preenche_INSS_IRRF(Val(Mid(FolhaUSU_DataI, 5, 2)), Val(Mid(FolhaUSU_DataI, 1, 4)))
        Call Leitura_TabTotal(0, FolhaUSU, 0, "N", "registro")
        wTabTotal = xTabTOTAL
        For Each wRow As DataRow In wTabTotal.Rows
            wBase = Val(wRow("valor_base_inss2") & "")
            p1 = 0
            Call Calculo_INSS(wBase, "N")
            wINSS2020 = rINSSv
            p1 = 101217
            Call Calculo_INSS(wBase, "N")
            wINSS2019 = rINSSv
            p1 = 0
            wTotal(0) += wBase : wTotal(1) += wINSS2020 : wTotal(2) += wINSS2019
            Call ZeroAntes(wRow("registro"), 8)
            w1s = CampoZero & "  " & Mid(Frm200.Menus_Nome(wRow("registro")) & Space(40), 1, 40)
            For Each wValor As Long In {wBase, wINSS2020, wINSS2019, wINSS2020 - wINSS2019}
                Call PONTUA(wValor, 2)
                w1s = w1s & Space(13 - Len(wwsNew(1))) & wwsNew(1)
            Next
            Call Nova_Linha()
            mLinhas(ELmLinhas) = w1s
        Next
        Call Nova_Linha()
        mLinhas(ELmLinhas) = Linha_Tracos
        w1s = Space(10) & Mid(">>  Total de Funcionários: " & Str(wTabTotal.Rows.Count) & Space(40), 1, 40)
        For Each wValor As Long In {wTotal(0), wTotal(1), wTotal(2), wTotal(1) - wTotal(2)}
            Call PONTUA(wValor, 2)
            w1s = w1s & Space(13 - Len(wwsNew(1))) & wwsNew(1)
        Next
        Call Nova_Linha()
        mLinhas(ELmLinhas) = w1s

        Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
        FrmPRINTx.Text = "Lannelor - INSS 2019/2020 - Comparativo"

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' 7-2-2 Emissão da GPS: the GPS of the open payroll's month on the print screen: the company
    ''' (1), its payment code (3), the month (4), its CNPJ (5), the INSS (6: what the employees'
    ''' totals retained, the company's part by FPAS and by the risk as the resumo reckons them), the
    ''' other entities (9: the third parties' rates) and the total (11), on the INSS base of the
    ''' month's payrolls (tabtotal).
    ''' </summary>
    Public Sub Imprimir_GPS()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Imprimir = Imprimir_GPS"

        Dim wBase, wRetido, wEmpresa, wRisco, wTerceiros As Long
        Dim wRAT As Double

        Call ACCESS_DATASET("SELECT * FROM tabtotal WHERE folha = ? AND folhatipo <> '1'", "tabtotal", "FOLHAnnn", FolhaUSU)
        For Each wRow As DataRow In xTabTOTAL.Rows
            wBase += Val(wRow("valor_base_inss2") & "")
            wRetido += Val(wRow("valor_inss_retido") & "")
        Next
        wEmpresa = Int(wBase * Val(xRow_EMP("gps_fpasper") & "") / 10000)
        wRAT = Val(xRow_EMP("risco") & "") / 100
        If Val(xRow_EMP("fap_codigo") & "") <> 10000 Then wRAT = wRAT * Val(xRow_EMP("fap_codigo") & "") / 10000
        wRisco = Int(wBase * wRAT / 100)
        Call Calculo_Total_Terceiros()
        wTerceiros = Int(wBase * Total_Terceiros / 10000)

        Cabec0 = 0
        Cabec1 = "GPS - GUIA DA PREVIDÊNCIA SOCIAL - " & RTrim(Frm200x.LBLEmpresa.Text)
        Cabec2 = "*"
        Cabec3 = "*"
        ELmLinhas = 0
        Linha_Atual_Pagina = 999
        Pagina = 0
        Call Linha_Endereco_Empresa()
        w2s = wwsNew(1)
        Call Pontua_CNPJ_CEI_CPF_PIS(xRow_EMP("cnpj"), "CNPJ")
        w1s = wwsNew(1)
        For Each wLinha As String In {
            "1 - NOME: " & RTrim(xRow_EMP("razaosocial") & "") & "   FONE: (" & RTrim(xRow_EMP("ddd") & "") & ") " & RTrim(xRow_EMP("telefone") & ""),
            "    ENDEREÇO: " & RTrim(w2s),
            "",
            "3 - CÓDIGO DE PAGAMENTO .............. " & CStr(Val(xRow_EMP("gps_cod_pg") & "")),
            "4 - COMPETÊNCIA ...................... " & Mid(FolhaUSU_DataI, 5, 2) & "/" & Mid(FolhaUSU_DataI, 1, 4),
            "5 - IDENTIFICADOR .................... " & w1s,
            "6 - VALOR DO INSS .................... " & GPS_Valor(wRetido + wEmpresa + wRisco),
            "      Segurados (Retido) ............. " & GPS_Valor(wRetido),
            "      Empresa (FPAS) ................. " & GPS_Valor(wEmpresa),
            "      Empresa (Risco) ................ " & GPS_Valor(wRisco),
            "9 - VALOR DE OUTRAS ENTIDADES ........ " & GPS_Valor(wTerceiros),
            "10- ATM, MULTA E JUROS ............... " & GPS_Valor(0),
            "11- TOTAL ............................ " & GPS_Valor(wRetido + wEmpresa + wRisco + wTerceiros),
            "",
            "    Base do INSS da Competência ...... " & GPS_Valor(wBase)}
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Space(10) & wLinha
        Next

        Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
        FrmPRINTx.Text = "Lannelor - GPS - Guia da Previdência Social"

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    Private Function GPS_Valor(ByVal wValor As Long) As String
        Call PONTUA(wValor, 2)
        Return Space(14 - Len(wwsNew(1))) & wwsNew(1)
    End Function

End Module
