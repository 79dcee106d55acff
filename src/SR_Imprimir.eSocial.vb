' Builds three eSocial text reports and shows each in the print form, following the same pattern
' in every procedure. The header fields, the line buffer and the page counters are reset first.
' Employees are then read into a data table and optionally filtered by the registration list in
' mselREG. Rows are appended through Nova_Linha into mLinhas, and a final count line closes the
' report. Each procedure pushes its name onto LocalPro on entry, pops it on exit, and reads its
' options from the Frm400x labels after eSocial_Leitura_Tabreg_op1_101 runs.
Partial Module SR_Imprimir

    ''' <summary>
    ''' G-3-2 (Remessas de 1 Layout) e o botão Posição 2220/2240: cada funcionário (os escolhidos nas
    ''' linhas 2 e 3, ou todos) com as suas remessas do leiaute da linha 5 (data, folha, lote e a
    ''' situação: recibo, pendente, erro) ou "SEM REMESSA"; com "Apenas as Remessas Pendentes" na
    ''' linha 6, só as remessas ainda sem recibo deste ambiente.
    ''' </summary>
    Public Sub Imprimir_eSocial_Remessas_1Layout()
        ' Pushes this procedure's name onto the LocalPro stack; the matching pop at the end clamps
        ' ELLocal at zero.
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_eSocial_Remessas_1Layout"

        Call eSocial_Leitura_Tabreg_op1_101()
        ' The layout code is the first four characters of the line-5 label, and it is passed to
        ' Leitura_TabeSocial for every employee.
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

        ' Keeps active employees, plus those whose situacao is 'D' but whose datademissao falls on
        ' or after FolhaUSU_DataI.
        SQLTEXTO = "SELECT * FROM tabcad WHERE situacao <> 'D' OR datademissao >= ? ORDER BY registro"
        Call ACCESS_DATASET(SQLTEXTO, "tabcad", "FOLHAnnn", FolhaUSU_DataI)
        For Each wFuncionario As DataRow In xTabCAD.Rows.Cast(Of DataRow).ToList()
            ' Only mselREG(1) through mselREG(ELselREG) are checked, so slot 0 is ignored. With
            ' ELselREG = 2, only the registrations in slots 1 and 2 pass; with ELselREG = 0, every
            ' employee passes.
            If ELselREG > 0 AndAlso Not mselREG.Take(ELselREG + 1).Skip(1).Contains(CLng(wFuncionario("registro"))) Then Continue For
            Call ZeroAntes(wFuncionario("registro"), 6)
            ' The name is padded or cut to exactly 34 characters so the date, folha and lote
            ' columns line up under Cabec2.
            Dim wNome As String = CampoZero & "   " & Mid(RTrim(wFuncionario("nome") & "") & Space(34), 1, 34)
            Call Leitura_TabeSocial("", wLayout, wFuncionario("registro"), "", "", 0, "acesso")
            Dim wLinhas As Integer = 0
            For Each xRow_eSocial In xTabeSocial.Rows
                ' Sets eSocial_Recibo for this row, and the pending filter and the situation
                ' column below both read it.
                Call eSocial_Verifica_Pendencias_Testando(xRow_eSocial("resultado"))
                ' In pending-only mode, a row whose eSocial_Recibo holds "RECIBO" at positions 5
                ' to 10 is skipped.
                If wPendentes And Mid(eSocial_Recibo, 5, 6) = "RECIBO" Then Continue For
                Call EvitaDUP_Listagem_eSocial()
                Call ZeroAntes(xRow_eSocial("lote"), 6)
                Call Nova_Linha()
                ' Takes wd and w1s as left by the calls above, together with the lote that
                ' ZeroAntes has just formatted into CampoZero.
                mLinhas(ELmLinhas) = wNome & "  " & Mid(wd & Space(10), 1, 10) & "  " & w1s & "  " & CampoZero & "  " & LTrim(eSocial_Recibo)
                wLinhas += 1
            Next
            ' "SEM REMESSA" is printed only in full mode. In pending-only mode, an employee with
            ' no pending rows produces no line at all.
            If wLinhas = 0 And Not wPendentes Then
                Call Nova_Linha()
                mLinhas(ELmLinhas) = wNome & "  SEM REMESSA do Layout " & wLayout
            End If
            ' The count covers every selected employee in full mode, but only employees with at
            ' least one listed row in pending-only mode.
            If wLinhas > 0 Or Not wPendentes Then wQtd += 1
        Next
        Call Nova_Linha()
        mLinhas(ELmLinhas) = ""
        Call Nova_Linha()
        mLinhas(ELmLinhas) = ">>>  Quantidade de Funcionários: " & Str(wQtd)

        ' The form is filled from the accumulated mLinhas and then shown, with Cabec1 as its
        ' title.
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

        ' Unlike the remittance list, this reads every employee and applies no situation or
        ' dismissal filter.
        SQLTEXTO = "SELECT * FROM tabcad ORDER BY registro"
        Call ACCESS_DATASET(SQLTEXTO, "tabcad", "FOLHAnnn")
        For Each wFuncionario As DataRow In xTabCAD.Rows.Cast(Of DataRow).ToList()
            If ELselREG > 0 AndAlso Not mselREG.Take(ELselREG + 1).Skip(1).Contains(CLng(wFuncionario("registro"))) Then Continue For
            ' The folha's year and month are taken from the first four and the next two characters
            ' of FolhaUSU_DataI. Events are matched by the trimmed CPF together with the
            ' registration.
            Dim wEventos As Collection = Funcao_XML_IDs_Obter(eSocial_Path, Val(Mid(FolhaUSU_DataI, 1, 4)), Val(Mid(FolhaUSU_DataI, 5, 2)), wLayout, wFuncionario("registro"), Trim(wFuncionario("cpf") & ""))
            ' An employee with no located event prints nothing, not even the dashed separator.
            If wEventos.Count = 0 Then Continue For
            Call ZeroAntes(wFuncionario("registro"), 6)
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Linha_Tracos
            Call Nova_Linha()
            mLinhas(ELmLinhas) = CampoZero & " - " & RTrim(wFuncionario("nome") & "") & "   CPF: " & Trim(wFuncionario("cpf") & "")
            For Each wEvento As eSocial_Classe_ID In wEventos
                ' wQtd counts events rather than employees, so one employee can add several.
                wQtd += 1
                Call Nova_Linha()
                mLinhas(ELmLinhas) = Space(6) & "Evento: " & wEvento.id & "   Lote: " & wEvento.xml5_resposta & "   Evento: " & RTrim(wEvento.xml5x_resposta)
                Call Nova_Linha()
                mLinhas(ELmLinhas) = Space(6) & "Protocolo: " & wEvento.protocolo & "   Recepção: " & wEvento.dhRecepcao & "   Recibo: " & wEvento.recibo
                If wEvento.ocorrencias <> "" Then
                    Call Nova_Linha()
                    ' Occurrences are cut to their first 180 characters on a single line.
                    mLinhas(ELmLinhas) = Space(6) & Mid(wEvento.ocorrencias, 1, 180)
                End If
                Call Nova_Linha()
                ' Backslashes are turned into forward slashes before GetFileName, so only the last
                ' path segment is shown whichever separator the stored path uses.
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

    ''' <summary>
    ''' G-C (Conferência F10 x eSocial): para cada funcionário calculado nesta folha (os escolhidos nas
    ''' linhas 2 e 3, ou todos), as bases do INSS e do FGTS da folha (tabtotal) e as que o eSocial
    ''' devolveu nos totalizadores das respostas do s1200 gravadas na pasta da folha
    ''' (Funcao_CPF_Valores_Obter: infoBaseCS mensal e infoBaseFGTS), com a diferença; com "Apenas os com
    ''' Diferença" na linha 5, só os diferentes.
    ''' </summary>
    Public Sub Imprimir_eSocial_Conferencia()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_eSocial_Conferencia"

        Call eSocial_Leitura_Tabreg_op1_101()
        ' Here the line-5 label is the "Apenas" filter, not a layout code.
        Dim wDiferentes As Boolean = (Mid(Frm400x.lbl405b.Text, 1, 6) = "Apenas")
        ' The eSocial totals for the whole folha are loaded once, before the loop. The company
        ' number comes from the first four characters of Empresa_Atual.
        Dim wTotais As Collection = Funcao_CPF_Valores_Obter(eSocial_Path, Val(Mid(Empresa_Atual, 1, 4)), Val(Mid(FolhaUSU_DataI, 1, 4)), Val(Mid(FolhaUSU_DataI, 5, 2)), Nothing, True)
        Dim wQtd As Integer = 0
        Dim wErros As Integer = 0
        Cabec0 = 0
        Cabec1 = "eSocial - Conferência F10 x eSocial - " & RTrim(Frm200x.LBLFolhaAtual.Text)
        Cabec2 = "REGISTRO NOME                              BASE INSS F10   BASE INSS eSocial    BASE FGTS F10   BASE FGTS eSocial"
        Cabec3 = "*"
        ELmLinhas = 0
        Linha_Atual_Pagina = 999
        Pagina = 0

        ' Only employees with a tabtotal row for the current folha and type are checked.
        Call ACCESS_DATASET("SELECT * FROM tabtotal WHERE folha = ? AND folhatipo = ? ORDER BY registro", "tabtotal", "FOLHAnnn", FolhaUSU, FolhaUSU_Tipo)
        For Each xRow_TOTAL In xTabTOTAL.Rows.Cast(Of DataRow).ToList()
            If ELselREG > 0 AndAlso Not mselREG.Take(ELselREG + 1).Skip(1).Contains(CLng(xRow_TOTAL("registro"))) Then Continue For
            Call Leitura_TABCAD_1REG(xRow_TOTAL("registro"))
            ' ERRO is cleared before skipping an employee whose record failed to load, so the "E"
            ' flag does not carry over to later reads.
            If ERRO = "E" Then ERRO = "" : Continue For
            Dim wINSS As Long = 0
            Dim wFGTS As Long = 0
            ' Every CPF entry is scanned for each employee, and all entries with a matching CPF
            ' are summed. INSS adds only infoBaseCS values whose ind13 is "0", while FGTS adds
            ' every infoBaseFGTS value.
            For Each wCPF As eSocial_Classe_cpf_totais In wTotais
                If wCPF.cpf <> Trim(xRow_CAD("cpf") & "") Then Continue For
                For Each wValor As eSocial_Classe_cpf_valor In wCPF.valores
                    If wValor.TIPO = "infoBaseCS" And wValor.ind13 = "0" Then wINSS += Val(wValor.valor)
                    If wValor.TIPO = "infoBaseFGTS" Then wFGTS += Val(wValor.valor)
                Next
            Next
            ' Both bases must match. With INSS 150000 on both sides but FGTS 150000 against
            ' 149000, wIgual is False and the employee counts as a difference.
            Dim wIgual As Boolean = (wINSS = Val(xRow_TOTAL("valor_base_inss2") & "") And wFGTS = Val(xRow_TOTAL("valor_base_fgts") & ""))
            ' wErros counts every difference, including those hidden when the filter shows only
            ' differences. wQtd counts printed lines only.
            If Not wIgual Then wErros += 1
            If wDiferentes And wIgual Then Continue For
            wQtd += 1
            Call ZeroAntes(xRow_CAD("registro"), 6)
            w1s = CampoZero & "   " & Mid(RTrim(xRow_CAD("nome") & "") & Space(30), 1, 30)
            ' The four values follow Cabec2's column order. Each is formatted by PONTUA with 2 and
            ' right-aligned in a 20-character field taken from wwsNew(1).
            For Each wNumero As Long In {CLng(Val(xRow_TOTAL("valor_base_inss2") & "")), wINSS, CLng(Val(xRow_TOTAL("valor_base_fgts") & "")), wFGTS}
                Call PONTUA(wNumero, 2)
                w1s = w1s & Space(20 - Len(wwsNew(1))) & wwsNew(1)
            Next
            Call Nova_Linha()
            mLinhas(ELmLinhas) = w1s & IIf(wIgual, "   OK", "   DIFERENÇA")
        Next
        Call Nova_Linha()
        mLinhas(ELmLinhas) = ""
        Call Nova_Linha()
        mLinhas(ELmLinhas) = ">>>  Funcionários Conferidos: " & Str(wQtd) & "   Com Diferença: " & Str(wErros)

        Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
        FrmPRINTx.Text = "Lannelor - " & Cabec1
        FrmPRINTx.Show()

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
