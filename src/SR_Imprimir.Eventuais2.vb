Partial Module SR_Imprimir

    ''' <summary>
    ''' 2-C-9: the text or contract of line 5 (TABTAB 200, its lines in order) for each employee
    ''' chosen (lines 2 and 3, or all the active ones): the company, the employee's data, the
    ''' text, the place and date and the signatures.
    ''' </summary>
    Public Sub Imprimir_Texto_Contrato()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Texto_Contrato"

        Dim wTexto As DataTable
        Dim wFuncionarios As DataTable
        Dim wQtd As Integer = 0

        If Val(Mid(Frm400x.lbl405b.Text, 1, 6)) = 0 Then
            MSGBOX_ROTINA("1001", "Texto/Contrato (Linha 5)")
            GoTo Sai_Imprimir_Texto_Contrato
        End If
        Call ZeroAntes(Val(Mid(Frm400x.lbl405b.Text, 1, 6)), 6)
        nTABTAB = 0
        Call ACCESS_DATASET("SELECT * FROM tabtab WHERE tabela = '200' AND codigo = ? AND nome <> '000000' ORDER BY nome", "tabtab", "folhafix", CampoZero)
        wTexto = xTabTab
        Call ACCESS_DATASET("SELECT * FROM tabcad WHERE situacao <> 'D' ORDER BY nome", "tabcad", "FOLHAnnn")
        wFuncionarios = xTabCAD

        Cabec0 = 999
        ELmLinhas = 0
        For Each xRow_CAD In wFuncionarios.Rows
            Dim wOK As Boolean = (ELselREG = 0)
            For z2 = 1 To ELselREG
                If mselREG(z2) = Val(xRow_CAD("registro")) Then wOK = True : Exit For
            Next
            If Not wOK Then Continue For
            wQtd += 1
            If wQtd > 1 Then
                ELmLinhas += 1 : mLinhas(ELmLinhas) = Space(120) & ". ."
            End If
            ELmLinhas += 1 : mLinhas(ELmLinhas) = RTrim(xRow_EMP("razaosocial")) & "   CNPJ: " & RTrim(xRow_EMP("cnpj"))
            ELmLinhas += 1 : mLinhas(ELmLinhas) = ""
            ELmLinhas += 1 : mLinhas(ELmLinhas) = Space(40) & RTrim(Mid(Frm400x.lbl405b.Text, 10))
            ELmLinhas += 1 : mLinhas(ELmLinhas) = ""
            Call ZeroAntes(xRow_CAD("registro"), 6)
            ELmLinhas += 1 : mLinhas(ELmLinhas) = "Funcionário: " & CampoZero & " - " & RTrim(xRow_CAD("nome"))
            Call Pontua_CNPJ_CEI_CPF_PIS(xRow_CAD("cpf"), "CPF")
            ELmLinhas += 1 : mLinhas(ELmLinhas) = "CPF: " & wwsNew(1)
            Call BarraData(xRow_CAD("dataadmissao"), "I")
            wwsNew(2) = wd
            Call Leitura_TabFuncao(xRow_CAD("funcaow"))
            wwsNew(3) = ""
            If xtabFuncao.Rows.Count > 0 Then wwsNew(3) = RTrim(xtabFuncao.Rows(0)("nome"))
            ELmLinhas += 1 : mLinhas(ELmLinhas) = "Admissão: " & wwsNew(2) & "   Função: " & wwsNew(3)
            ELmLinhas += 1 : mLinhas(ELmLinhas) = ""
            For Each wLinha As DataRow In wTexto.Rows
                ELmLinhas += 1 : mLinhas(ELmLinhas) = RTrim(wLinha("textomemo") & "")
            Next
            ELmLinhas += 1 : mLinhas(ELmLinhas) = ""
            ELmLinhas += 1 : mLinhas(ELmLinhas) = Imprimir_Cidade_Empresa() & ", " & Hoje_com_Barras
            ELmLinhas += 1 : mLinhas(ELmLinhas) = ""
            ELmLinhas += 1 : mLinhas(ELmLinhas) = ""
            ELmLinhas += 1 : mLinhas(ELmLinhas) = "_____________________________________" & Space(15) & "_____________________________________"
            ELmLinhas += 1 : mLinhas(ELmLinhas) = "             EMPREGADOR" & Space(38) & RTrim(xRow_CAD("nome"))
        Next

        If wQtd = 0 Then
            MSGBOX_ROTINA("0500", "FUNCIONÁRIOS")
        Else
            Cabec1 = RTrim(Mid(Frm400x.lbl405b.Text, 10))
            Cabec2 = "*"
            Cabec3 = "*"
            Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
            FrmPRINTx.Text = "Lannelor - Texto/Contrato"
            FrmPRINTx.Show()
            FrmPRINTx.Focus()
        End If

Sai_Imprimir_Texto_Contrato:
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
