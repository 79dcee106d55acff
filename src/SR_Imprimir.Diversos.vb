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

End Module
