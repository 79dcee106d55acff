Partial Module SR_Imprimir

    ''' <summary>
    ''' Name of the company's city (tabtab 1 of folhafix, the acesso kept in tabempresas.cidade).
    ''' </summary>
    Public Function Imprimir_Cidade_Empresa() As String
        nTABTAB = 0
        Call ACCESS_DATASET("SELECT * FROM tabtab WHERE acesso = ?", "tabtab", "folhafix", Val(xRow_EMP("cidade") & ""))
        If xTabTab.Rows.Count = 0 Then Return ""
        Return RTrim(xTabTab.Rows(0)("nome") & "")
    End Function

    ''' <summary>
    ''' The letter's end: the city and date, the employer's signature and the employee's.
    ''' </summary>
    Private Sub Imprimir_Carta_Assinaturas(ByVal wData As String)
        ELmLinhas += 1 : mLinhas(ELmLinhas) = ""
        ELmLinhas += 1 : mLinhas(ELmLinhas) = Imprimir_Cidade_Empresa() & ", " & wData
        ELmLinhas += 1 : mLinhas(ELmLinhas) = ""
        ELmLinhas += 1 : mLinhas(ELmLinhas) = ""
        ELmLinhas += 1 : mLinhas(ELmLinhas) = "_____________________________________" & Space(15) & "_____________________________________"
        ELmLinhas += 1 : mLinhas(ELmLinhas) = "             EMPREGADOR" & Space(38) & "CIENTE DO EMPREGADO"
    End Sub

    ''' <summary>
    ''' Notice of vacation (menu 2-1-2, art. 135 of the CLT) for each employee selected
    ''' (mselREG) whose vacation (tabreg 3) starts in the open payroll: the acquisition period, the
    ''' days of the gozo and the day of return, one per page; shown on the print window.
    ''' </summary>
    Public Sub Imprimir_Aviso_Ferias()

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Aviso_Ferias"

        Dim iR As Integer
        Dim wQtd As Integer = 0
        Dim wRow As DataRow

        Cabec0 = 999
        ELmLinhas = 0
        For iR = 1 To ELselREG
            Call Leitura_TABCAD_1REG(mselREG(iR))
            If ERRO = "E" Then ERRO = "" : Continue For
            nTabREG = 0
            Call ACCESS_DATASET("SELECT * FROM tabreg WHERE op1 = 3 AND registro = ? AND data1i >= ? AND data1i <= ? ORDER BY data1i", "tabreg", "FOLHAnnn", mselREG(iR), FolhaUSU_DataI, FolhaUSU_DataF)
            If xTabREG.Rows.Count = 0 Then Continue For
            wRow = xTabREG.Rows(0)
            wQtd += 1
            If wQtd > 1 Then ELmLinhas += 1 : mLinhas(ELmLinhas) = Space(120) & Marca_Nova_Pagina
            ELmLinhas += 1 : mLinhas(ELmLinhas) = RTrim(xRow_EMP("razaosocial"))
            ELmLinhas += 1 : mLinhas(ELmLinhas) = ""
            ELmLinhas += 1 : mLinhas(ELmLinhas) = Space(45) & "AVISO DE FÉRIAS"
            ELmLinhas += 1 : mLinhas(ELmLinhas) = ""
            Call ZeroAntes(xRow_CAD("registro"), 6)
            ELmLinhas += 1 : mLinhas(ELmLinhas) = "Ao(À) Sr(a). " & RTrim(xRow_CAD("nome")) & "   Registro: " & CampoZero & "   CTPS: " & RTrim(xRow_CAD("ctps_numero") & "") & " " & RTrim(xRow_CAD("ctps_serie") & "")
            ELmLinhas += 1 : mLinhas(ELmLinhas) = ""
            Call BarraData(wRow("data2i"), "I") : wwsNew(21) = wd
            Call BarraData(wRow("data2f"), "I") : wwsNew(22) = wd
            Call BarraData(wRow("data1i"), "I") : wwsNew(23) = wd
            Call BarraData(wRow("data1f"), "I") : wwsNew(24) = wd
            Call Data_Juliana(wRow("data1f"), "I") : w1 = ww1(0)
            Call Data_Juliana(wRow("data1i"), "I") : w1 = w1 - ww1(0) + 1
            Call Data_Xdias_Data(wRow("data1f"), 1, "I")
            Call BarraData(wd, "I")
            ELmLinhas += 1 : mLinhas(ELmLinhas) = "Nos termos do art. 135 da CLT, comunicamos que as suas férias relativas ao período aquisitivo"
            ELmLinhas += 1 : mLinhas(ELmLinhas) = "de " & wwsNew(21) & " a " & wwsNew(22) & " serão concedidas de " & wwsNew(23) & " a " & wwsNew(24) & " (" & CStr(w1) & " dias),"
            ELmLinhas += 1 : mLinhas(ELmLinhas) = "devendo V.Sa. retornar ao trabalho em " & wd & "."
            Call Imprimir_Carta_Assinaturas(Hoje_com_Barras)
        Next

        If wQtd = 0 Then
            Call MSGBOX_ROTINA("2051", "Aviso de Férias")
        Else
            Cabec1 = "AVISO DE FÉRIAS"
            Cabec2 = "*"
            Cabec3 = "*"
            Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
            FrmPRINTx.Text = "Lannelor - Aviso de Férias"
            FrmPRINTx.Show()
            FrmPRINTx.Focus()
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Letter of disciplinary suspension (menu 2-8-4) of the suspension (tabreg 23) wAcesso: the
    ''' days, the period, the day of return and the reason; shown on the print window.
    ''' </summary>
    Public Sub Imprimir_Suspensao(ByVal wAcesso As Long)

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Suspensao"

        Dim wRow As DataRow

        nTabREG = 0
        Call ACCESS_DATASET("SELECT * FROM tabreg WHERE acesso = ?", "tabreg", "FOLHAnnn", wAcesso)
        If xTabREG.Rows.Count > 0 Then
            wRow = xTabREG.Rows(0)
            Call Leitura_TABCAD_1REG(wRow("registro"))
            Cabec0 = 999
            ELmLinhas = 0
            ELmLinhas += 1 : mLinhas(ELmLinhas) = RTrim(xRow_EMP("razaosocial"))
            ELmLinhas += 1 : mLinhas(ELmLinhas) = ""
            ELmLinhas += 1 : mLinhas(ELmLinhas) = Space(40) & "SUSPENSÃO DISCIPLINAR"
            ELmLinhas += 1 : mLinhas(ELmLinhas) = ""
            Call ZeroAntes(xRow_CAD("registro"), 6)
            ELmLinhas += 1 : mLinhas(ELmLinhas) = "Ao(À) Sr(a). " & RTrim(xRow_CAD("nome")) & "   Registro: " & CampoZero
            ELmLinhas += 1 : mLinhas(ELmLinhas) = ""
            Call BarraData(wRow("data1i"), "I") : wwsNew(21) = wd
            Call BarraData(wRow("data1f"), "I") : wwsNew(22) = wd
            Call Data_Juliana(wRow("data1f"), "I") : w1 = ww1(0)
            Call Data_Juliana(wRow("data1i"), "I") : w1 = w1 - ww1(0) + 1
            Call Data_Xdias_Data(wRow("data1f"), 1, "I")
            Call BarraData(wd, "I")
            ELmLinhas += 1 : mLinhas(ELmLinhas) = "Pela presente fica V.Sa. suspenso(a) do trabalho por " & CStr(w1) & " dia(s), de " & wwsNew(21) & " a " & wwsNew(22) & ","
            ELmLinhas += 1 : mLinhas(ELmLinhas) = "devendo retornar em " & wd & ", pelo motivo abaixo:"
            ELmLinhas += 1 : mLinhas(ELmLinhas) = ""
            ELmLinhas += 1 : mLinhas(ELmLinhas) = "    " & RTrim(wRow("comentario") & "")
            ELmLinhas += 1 : mLinhas(ELmLinhas) = ""
            ELmLinhas += 1 : mLinhas(ELmLinhas) = "Os dias da suspensão serão descontados, com a perda do repouso remunerado."
            Call Imprimir_Carta_Assinaturas(wwsNew(21))
            Cabec1 = "SUSPENSÃO DISCIPLINAR"
            Cabec2 = "*"
            Cabec3 = "*"
            Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
            FrmPRINTx.Text = "Lannelor - Suspensão"
            FrmPRINTx.Show()
            FrmPRINTx.Focus()
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' 2-3-5: the TRCT (Rescisao2016_Imprimir) of each dismissed employee chosen in Frm400 (lines
    ''' 2 and 3), one after the other; line 5 adds the TQRCT/THRCT to each.
    ''' </summary>
    Public Sub Imprimir_Rescisoes()

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Rescisoes"

        Dim iR As Integer
        Dim wQtd As Integer = 0

        If ELselREG = 0 Then
            Call MSGBOX_ROTINA("2000", "Escolha os Funcionários na Linha 2 ou 3")
            GoTo Final_Rescisoes
        End If
        ELmLinhas = 0
        RespostaTHTQ = IIf(Frm400x.chk405.Checked, 6, 0)
        For iR = 1 To ELselREG
            Call Leitura_TABCAD_1REG(mselREG(iR))
            If ERRO = "E" Then ERRO = "" : Continue For
            If RTrim(xRow_CAD("situacao") & "") <> "D" Then Continue For
            If wQtd > 0 Then ELmLinhas += 1 : mLinhas(ELmLinhas) = Space(120) & Marca_Nova_Pagina
            wQtd += 1
            ww1(77) = 77
            Call Rescisao2016_Imprimir()
        Next
        ww1(77) = 0
        If wQtd = 0 Then
            Call MSGBOX_ROTINA("0500", "Rescisão dos Funcionários escolhidos")
        Else
            Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
            FrmPRINTx.Text = "Lannelor - Rescisões"
            FrmPRINTx.Show()
            FrmPRINTx.Focus()
        End If

Final_Rescisoes:
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
