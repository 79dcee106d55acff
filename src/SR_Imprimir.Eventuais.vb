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
    ''' 2-3-1-3: the letter of prior notice of each employee selected (mselREG) with a notice
    ''' recorded (tabreg 9/1, 2-3-1-1): given by the company or by the employee, worked (with the
    ''' reduction of type 1 or 2) or indemnified, from its date to its end (line 8's days, when
    ''' typed, instead of the length of service), and the homologation's date and place (lines 5
    ''' and 6) when given; one per page, shown on the print window.
    ''' </summary>
    Public Sub Imprimir_Aviso_Previo()

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Aviso_Previo"

        Dim iR As Integer
        Dim wQtd As Integer = 0
        Dim wRow As DataRow
        Dim wTipo As String

        Cabec0 = 999
        ELmLinhas = 0
        For iR = 1 To ELselREG
            Call Leitura_TABCAD_1REG(mselREG(iR))
            If ERRO = "E" Then ERRO = "" : Continue For
            nTabREG = 0
            Call ACCESS_DATASET("SELECT * FROM tabreg WHERE op1 = 9 AND op2 = 1 AND registro = ? ORDER BY data1i DESC", "tabreg", "FOLHAnnn", mselREG(iR))
            If xTabREG.Rows.Count = 0 Then Continue For
            wRow = xTabREG.Rows(0)
            wTipo = UCase(RTrim(wRow("campotxt16") & "")) & "   "
            wQtd += 1
            If wQtd > 1 Then ELmLinhas += 1 : mLinhas(ELmLinhas) = Space(120) & Marca_Nova_Pagina
            Call BarraData(wRow("data1i"), "I") : wwsNew(21) = wd
            If Val(Frm400x.lbl408b.Text) > 0 Then
                Call Data_Xdias_Data(wRow("data1i"), Val(Frm400x.lbl408b.Text) - 1, "I")
            Else
                wd = wRow("data1f")
            End If
            Call BarraData(wd, "I") : wwsNew(22) = wd
            ELmLinhas += 1 : mLinhas(ELmLinhas) = RTrim(xRow_EMP("razaosocial"))
            ELmLinhas += 1 : mLinhas(ELmLinhas) = ""
            ELmLinhas += 1 : mLinhas(ELmLinhas) = Space(45) & "AVISO PRÉVIO"
            ELmLinhas += 1 : mLinhas(ELmLinhas) = ""
            Call ZeroAntes(xRow_CAD("registro"), 6)
            If Mid(wTipo, 2, 1) = "F" Then
                ELmLinhas += 1 : mLinhas(ELmLinhas) = "À " & RTrim(xRow_EMP("razaosocial"))
                ELmLinhas += 1 : mLinhas(ELmLinhas) = ""
                ELmLinhas += 1 : mLinhas(ELmLinhas) = "Eu, " & RTrim(xRow_CAD("nome")) & ", registro " & CampoZero & ", comunico que a partir de " & wwsNew(21) & " deixarei"
                ELmLinhas += 1 : mLinhas(ELmLinhas) = "o emprego, cumprindo o aviso prévio até " & wwsNew(22) & "."
            Else
                ELmLinhas += 1 : mLinhas(ELmLinhas) = "Ao(À) Sr(a). " & RTrim(xRow_CAD("nome")) & "   Registro: " & CampoZero & "   CTPS: " & RTrim(xRow_CAD("ctps_numero") & "") & " " & RTrim(xRow_CAD("ctps_serie") & "")
                ELmLinhas += 1 : mLinhas(ELmLinhas) = ""
                ELmLinhas += 1 : mLinhas(ELmLinhas) = "Comunicamos que a partir de " & wwsNew(21) & " não mais necessitaremos dos seus serviços, e que o seu"
                If Mid(wTipo, 1, 1) = "T" Then
                    ELmLinhas += 1 : mLinhas(ELmLinhas) = "contrato de trabalho termina em " & wwsNew(22) & ", cumprindo o aviso prévio trabalhado"
                    If Mid(wTipo, 3, 1) = "2" Then
                        ELmLinhas += 1 : mLinhas(ELmLinhas) = "com a falta ao serviço de 7 (sete) dias corridos (art. 488 da CLT)."
                    Else
                        ELmLinhas += 1 : mLinhas(ELmLinhas) = "com a redução de 2 (duas) horas diárias na jornada (art. 488 da CLT)."
                    End If
                Else
                    ELmLinhas += 1 : mLinhas(ELmLinhas) = "contrato de trabalho termina nesta data, com o aviso prévio indenizado até " & wwsNew(22) & "."
                End If
            End If
            If RTrim(Frm400x.lbl405b.Text) <> "" And Mid(Frm400x.lbl405b.Text, 1, 6) <> "Aguard" Then
                ELmLinhas += 1 : mLinhas(ELmLinhas) = ""
                ELmLinhas += 1 : mLinhas(ELmLinhas) = "A homologação da rescisão será em " & RTrim(Frm400x.lbl405b.Text) & IIf(RTrim(Frm400x.lbl406b.Text) <> "", ", " & RTrim(Frm400x.lbl406b.Text), "") & "."
            End If
            Call Imprimir_Carta_Assinaturas(wwsNew(21))
        Next

        If wQtd = 0 Then
            Call MSGBOX_ROTINA("2051", "Aviso Prévio")
        Else
            Cabec1 = "AVISO PRÉVIO"
            Cabec2 = "*"
            Cabec3 = "*"
            Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
            FrmPRINTx.Text = "Lannelor - Aviso Prévio"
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
    ''' 2 and 3), one after the other; line 5 adds the TQRCT/THRCT to each (2-3-7: that alone).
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
        ' 2-3-7: only the Termo de Quitação / Homologação of each one.
        If Opcao = "RESCISAO_TQ_TH" Then
            If RTrim(mVerbas(1)) = "" Then Call Preenche_Matriz_TabVERBA()
            Call Print_LineRetTXT_TRTQ()
        End If
        For iR = 1 To ELselREG
            Call Leitura_TABCAD_1REG(mselREG(iR))
            If ERRO = "E" Then ERRO = "" : Continue For
            If RTrim(xRow_CAD("situacao") & "") <> "D" Then Continue For
            If Opcao = "RESCISAO_TQ_TH" Then
                wQtd += 1
                Call Rescisao_THTQ()
                Continue For
            End If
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

    ''' <summary>
    ''' 2-4-6: the salary of each employee (those chosen in lines 2 and 3, or all) and, unless line
    ''' 5 asks only for the current one, the changes of his salary (TABREG 5: date, from, to, the
    ''' reason), in the period of line 4 when it is ticked; shown on the print window.
    ''' </summary>
    Public Sub Imprimir_Relato_Salarios()

        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Relato_Salarios"

        Dim wTabCAD As DataTable
        Dim iC As Integer
        Dim iR As Integer
        Dim wDataI As String = "0"
        Dim wDataF As String = "99999999"
        Dim wLinha As String

        If Frm400x.chk404.Checked And Len(RTrim(Frm400x.lbl404b.Text)) >= 23 Then
            Call Texto_Numero(Mid(Frm400x.lbl404b.Text, 1, 10))
            wDataI = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
            Call Texto_Numero(Mid(Frm400x.lbl404b.Text, 14, 10))
            wDataF = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
        End If
        ELmLinhas = 0
        Cabec0 = 0
        Linha_Atual_Pagina = 999
        Pagina = 0
        Cabec1 = "LISTAGEM DOS SALÁRIOS - " & RTrim(Frm200x.LBLEmpresa.Text)
        Cabec2 = "REGISTRO  NOME" & Space(38) & "SALÁRIO ATUAL    ALTERAÇÃO         DE             PARA"
        Cabec3 = "*"
        nTabCAD = 0
        Call ACCESS_DATASET("SELECT * FROM tabcad ORDER BY registro", "tabcad", "FOLHAnnn")
        wTabCAD = xTabCAD
        For iC = 0 To wTabCAD.Rows.Count - 1
            xRow_CAD = wTabCAD.Rows(iC)
            If ELselREG > 0 AndAlso Array.IndexOf(mselREG, CLng(xRow_CAD("registro")), 1, ELselREG) < 0 Then Continue For
            Call ZeroAntes(xRow_CAD("registro"), 6)
            Call PONTUA(Val(xRow_CAD("salariow") & ""), 2)
            wLinha = CampoZero & "    " & Mid(RTrim(xRow_CAD("nome")) & Space(40), 1, 40) & Space(16 - Len(wwsNew(1))) & wwsNew(1)
            Call Nova_Linha()
            mLinhas(ELmLinhas) = wLinha
            If Not Frm400x.chk405.Checked Then
                nTabREG = 0
                Call ACCESS_DATASET("SELECT * FROM tabreg WHERE op1 = 5 AND op2 <> 7 AND registro = ? AND data1i >= ? AND data1i <= ? ORDER BY data1i", "tabreg", "FOLHAnnn", xRow_CAD("registro"), wDataI, wDataF)
                For iR = 0 To xTabREG.Rows.Count - 1
                    Call BarraData(xTabREG.Rows(iR)("data1i"), "I")
                    wLinha = Space(66) & wd
                    Call PONTUA(Val(xTabREG.Rows(iR)("ref1") & ""), 2)
                    wLinha = wLinha & Space(15 - Len(wwsNew(1))) & wwsNew(1)
                    Call PONTUA(Val(xTabREG.Rows(iR)("ref2") & ""), 2)
                    wLinha = wLinha & Space(15 - Len(wwsNew(1))) & wwsNew(1)
                    Call Nova_Linha()
                    mLinhas(ELmLinhas) = wLinha
                Next
            End If
        Next
        Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
        FrmPRINTx.Text = "Lannelor - Listagem dos Salários"
        FrmPRINTx.Show()
        FrmPRINTx.Focus()

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
