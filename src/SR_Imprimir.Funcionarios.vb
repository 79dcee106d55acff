' Prints three employee-register reports: dependents, pensions and health plan deductions. Each
' one loads the chosen employees through SQLTexto_Frm400_TabCAD, skips any that
' EvitaDUP_Registro_Escolhido rejects, reads that employee's detail rows and buffers or prints
' them. An employee header, built by EvitaDUP_Linha_Matricula_Situacao_Nome in wwsNew(1), is
' printed only when the employee has at least one detail row. Output goes through Nova_Linha into
' mLinhas(ELmLinhas), between Relato_Inicio and Relato_Fim, and ends with a dash line and a total.
' Each procedure pushes its name onto LocalPro at ELLocal and pops it at the end, clamping the pop
' at 0.
Partial Module SR_Imprimir

    '----------------------------------------------------------------------------------------------
    ' Listagens do cadastro dos funcionários (menus 1-3 e 1-4) pela tela de preferências (Frm400x):
    ' os funcionários escolhidos nas linhas 2 e 3 (todos quando nenhum), na classificação da linha 1.
    '----------------------------------------------------------------------------------------------

    ''' <summary>
    ''' 1-3-4: os dependentes de cada funcionário (tabdep) com o parentesco (tabtabx 502), o
    ''' nascimento, a idade no fim da folha e se contam para o IRRF e o salário-família; os
    ''' desativados só com a linha 5 em SIM, só os do IRRF com a linha 6 em SIM, e entre as idades
    ''' mínima e máxima das linhas 8 e 9 quando dadas.
    ''' </summary>
    Public Sub Imprimir_Dependentes_Lista()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Dependentes_Lista"

        Dim wTabCAD As DataTable
        Dim wQtd As Integer = 0
        ' Memo is saved here, zeroed for the report and restored only after the total lines.
        Dim wMemo As Short = Memo
        ' Val gives 0 for an empty or non-numeric label, and 0 turns that age bound off on the
        ' filter line below.
        Dim wIdadeMin As Integer = Val(Frm400x.lbl408b.Text)
        Dim wIdadeMax As Integer = Val(Frm400x.lbl409b.Text)

        Memo = 0
        Call Relato_Inicio("LISTAGEM DOS DEPENDENTES", "REGISTRO NOME / DEPENDENTE" & Space(26) & "PARENTESCO                NASCIMENTO  IDADE  IRRF  S.F.")
        Call SQLTexto_Frm400_TabCAD()
        ' The loop walks this local reference, so it keeps its rows even if xTabCAD is later
        ' pointed at another table.
        wTabCAD = xTabCAD
        For Each wRow As DataRow In wTabCAD.Rows
            xRow_CAD = wRow
            If Not EvitaDUP_Registro_Escolhido(wRow("registro")) Then Continue For
            ' Fills xTabDEP with this employee's dependents, which the inner loop reads.
            Call Leitura_TabDEP(0, wRow("registro"), "nome")
            ' Lines are buffered so that an employee with no dependent left after the filters
            ' prints nothing, not even a header.
            Dim wLinhas As New List(Of String)
            For Each wDep As DataRow In xTabDEP.Rows
                xRow_DEP = wDep
                ' Only the first three characters are compared, so any text starting with "SIM"
                ' turns the option on.
                If Preenche_Campo(wDep, "situacao") = "D" And Mid(Frm400x.lbl405b.Text, 1, 3) <> "SIM" Then Continue For
                If Preenche_Campo(wDep, "descir") <> "S" And Mid(Frm400x.lbl406b.Text, 1, 3) = "SIM" Then Continue For
                Call Calculo_Idade("FOLHA", "DEPENDENTE")
                ' With min 18 and max 0, age 17 is skipped and age 70 is kept, because a zero
                ' maximum sets no cap.
                If (wIdadeMin > 0 And wIdade < wIdadeMin) Or (wIdadeMax > 0 And wIdade > wIdadeMax) Then Continue For
                ' Passing the code through Val and CStr turns " 03" into "3". When table 502 has
                ' no row, the printed relation falls back to that number.
                Call ACCESS_DATASET("SELECT * FROM tabtabx WHERE tabela = 502 AND codigo = ?", "tabtabx", "lannelorx", CStr(Val(wDep("relacao") & "")))
                w1s = CStr(Val(wDep("relacao") & ""))
                If xTabTabx.Rows.Count > 0 Then w1s = RTrim(xTabTabx.Rows(0)("nome") & "")
                Call BarraData(Preenche_Campo(wDep, "datanasc"), "I")
                ' The columns are 9 spaces, a name of 42, a relation of 25, the date from wd, and
                ' the age right-aligned in 5. The IRRF and S.F. flags are one character each, or a
                ' space when empty.
                wLinhas.Add(Space(9) & Mid(RTrim(Preenche_Campo(wDep, "nome")) & Space(42), 1, 42) & Mid(w1s & Space(25), 1, 25) & " " & wd & "  " & Format(wIdade, "##0").PadLeft(5) &
                            "  " & Mid(Preenche_Campo(wDep, "descir") & " ", 1, 1) & "     " & Mid(Preenche_Campo(wDep, "descsf") & " ", 1, 1) & IIf(Preenche_Campo(wDep, "situacao") = "D", "  Desativado", ""))
            Next
            If wLinhas.Count = 0 Then Continue For
            ' Sets wwsNew(1) to the employee header, so it must run before the header is written.
            Call EvitaDUP_Linha_Matricula_Situacao_Nome("S")
            Call Nova_Linha()
            mLinhas(ELmLinhas) = wwsNew(1)
            For Each wLinha As String In wLinhas
                ' Counts dependent lines printed, not employees.
                wQtd += 1
                Call Nova_Linha()
                mLinhas(ELmLinhas) = wLinha
            Next
        Next
        Call Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos
        Call Nova_Linha() : mLinhas(ELmLinhas) = Space(10) & ">>  Total de Dependentes: " & CStr(wQtd)
        Memo = wMemo

        Call Relato_Fim("Listagem dos Dependentes")
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' 1-4-7: as pensões (tabpensao) dos funcionários escolhidos: a pensionista, o CPF, o início e o
    ''' fim, como é descontada (valor fixo, salários mínimos ou o porcentual da fórmula) e o
    ''' parentesco; as já encerradas antes da folha só com a linha 5 em SIM, a conta bancária da
    ''' pensionista com a linha 6 em SIM.
    ''' </summary>
    Public Sub Imprimir_Pensionistas_Listagem()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Pensionistas_Listagem"

        Dim wTabCAD As DataTable
        Dim wQtd As Integer = 0
        Dim wDesconto As String

        Call Relato_Inicio("LISTAGEM DAS PENSIONISTAS E PENSÕES", "REGISTRO NOME / PENSIONISTA" & Space(25) & "CPF          INÍCIO     FIM        DESCONTO                 PARENTESCO")
        Call SQLTexto_Frm400_TabCAD()
        wTabCAD = xTabCAD
        For Each wRow As DataRow In wTabCAD.Rows
            xRow_CAD = wRow
            If Not EvitaDUP_Registro_Escolhido(wRow("registro")) Then Continue For
            Call ACCESS_DATASET("SELECT * FROM tabpensao WHERE registro = ? ORDER BY datainicial", "tabpensao", "FOLHAnnn", wRow("registro"))
            Dim wLinhas As New List(Of String)
            For Each wPensao As DataRow In xTabPensao.Rows
                ' A zero or blank end date means the pension is open and is never skipped.
                ' Otherwise the dates are compared as text, which orders correctly only when both
                ' are in the same year-first digit form.
                If Val(Preenche_Campo(wPensao, "datafinal")) > 0 And Preenche_Campo(wPensao, "datafinal") < FolhaUSU_DataI And Mid(Frm400x.lbl405b.Text, 1, 3) <> "SIM" Then Continue For
                ' The fixed value wins, then the minimum-wage count, and only when both are zero
                ' the percentage with its formula.
                If Val(Preenche_Campo(wPensao, "valorfixo")) > 0 Then
                    Call PONTUA(Val(Preenche_Campo(wPensao, "valorfixo")), 2) : wDesconto = "R$ " & wwsNew(1)
                ElseIf Val(Preenche_Campo(wPensao, "qtdsm")) > 0 Then
                    Call PONTUA(Val(Preenche_Campo(wPensao, "qtdsm")), 2) : wDesconto = wwsNew(1) & " Sal. Mínimos"
                Else
                    Call PONTUA(Val(Preenche_Campo(wPensao, "perdesconto")), 2) : wDesconto = wwsNew(1) & "% Fórmula " & Preenche_Campo(wPensao, "formula")
                End If
                Call BarraData(Preenche_Campo(wPensao, "datainicial"), "I")
                w1s = Space(9) & Mid(RTrim(Preenche_Campo(wPensao, "nome")) & Space(42), 1, 42) & Mid(Preenche_Campo(wPensao, "cpf") & Space(12), 1, 12) & " " & wd & " "
                ' Cleared to 10 spaces so an open pension shows a blank end column instead of
                ' repeating the start date in wd.
                wd = Space(10)
                If Val(Preenche_Campo(wPensao, "datafinal")) > 0 Then Call BarraData(Preenche_Campo(wPensao, "datafinal"), "I")
                w1s = w1s & wd & " " & Mid(wDesconto & Space(24), 1, 24) & " " & Preenche_Campo(wPensao, "relacionamento")
                wLinhas.Add(w1s)
                If Mid(Frm400x.lbl406b.Text, 1, 3) = "SIM" Then
                    wLinhas.Add(Space(12) & "Banco " & Preenche_Campo(wPensao, "banco") & "  Agência " & RTrim(Preenche_Campo(wPensao, "agencia")) & "  Conta " & RTrim(Preenche_Campo(wPensao, "conta")))
                End If
            Next
            If wLinhas.Count = 0 Then Continue For
            Call EvitaDUP_Linha_Matricula_Situacao_Nome("S")
            Call Nova_Linha()
            mLinhas(ELmLinhas) = wwsNew(1)
            For Each wLinha As String In wLinhas
                ' Pension lines have a name character at position 10. Bank lines start with 12
                ' spaces, so they are not counted.
                If Mid(wLinha, 10, 1) <> " " Then wQtd += 1
                Call Nova_Linha()
                mLinhas(ELmLinhas) = wLinha
            Next
        Next
        Call Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos
        Call Nova_Linha() : mLinhas(ELmLinhas) = Space(10) & ">>  Total de Pensões: " & CStr(wQtd)

        Call Relato_Fim("Listagem das Pensionistas")
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' 1-3-5-5: os descontos dos planos de saúde que o cálculo gravou (tabreg 1032: o plano em op2,
    ''' o valor em ref1, o dependente em ref2) na folha aberta, ou em todas as folhas do ano com a
    ''' linha 5 em ANUAL, por funcionário escolhido, com o total de cada um e o geral.
    ''' </summary>
    Public Sub Imprimir_PlanoSaude_Descontos()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_PlanoSaude_Descontos"

        Dim wTabCAD As DataTable
        Dim wTotal As Long = 0
        Dim wTotalFun As Long
        Dim wFolhaI As Integer = FolhaUSU
        Dim wFolhaF As Integer = FolhaUSU

        ' Folha numbers are year*100+month. For a year of 2023 the range becomes 202301 to 202312.
        ' Otherwise both ends stay at the open folha.
        If Mid(Frm400x.lbl405b.Text, 1, 5) = "ANUAL" Then wFolhaI = Val(Mid(FolhaUSU_DataI, 1, 4)) * 100 + 1 : wFolhaF = Val(Mid(FolhaUSU_DataI, 1, 4)) * 100 + 12
        Call Relato_Inicio("DESCONTOS DOS PLANOS DE SAÚDE - " & IIf(wFolhaI = wFolhaF, RTrim(Mid(Frm200x.LBLFolhaAtual.Text, 15, 40)), "ANO " & Mid(FolhaUSU_DataI, 1, 4)),
                           "REGISTRO NOME" & Space(39) & "FOLHA    PLANO                           DEPENDENTE                        VALOR")
        Call SQLTexto_Frm400_TabCAD()
        wTabCAD = xTabCAD
        For Each wRow As DataRow In wTabCAD.Rows
            xRow_CAD = wRow
            If Not EvitaDUP_Registro_Escolhido(wRow("registro")) Then Continue For
            ' Rows of type 1032 for this employee within the range, ordered by folha.
            Call ACCESS_DATASET("SELECT * FROM tabreg WHERE op1 = 1032 AND registro = ? AND folha >= ? AND folha <= ? ORDER BY folha, acesso", "tabreg", "FOLHAnnn", wRow("registro"), wFolhaI, wFolhaF)
            If xTabREG.Rows.Count = 0 Then Continue For
            ' A local reference keeps these rows for the loop even if xTabREG is pointed at
            ' another table during the lookups below.
            Dim wDescontos As DataTable = xTabREG
            Call EvitaDUP_Linha_Matricula_Situacao_Nome("S")
            Call Nova_Linha()
            mLinhas(ELmLinhas) = wwsNew(1)
            wTotalFun = 0
            For Each wDesc As DataRow In wDescontos.Rows
                ' Acesso_TABTAB selects the plan for Leitura_TABTAB and is reset to 0 right after,
                ' so later readers see 0.
                Acesso_TABTAB = Val(wDesc("op2") & "")
                Call Leitura_TABTAB("", "")
                Acesso_TABTAB = 0
                w1s = ""
                If xTabTab.Rows.Count > 0 Then w1s = RTrim(xTabTab.Rows(0)("nome") & "")
                ww1s = ""
                ' ref2 of 0 marks a deduction with no dependent, and the dependent column stays
                ' blank.
                If Val(wDesc("ref2") & "") > 0 Then
                    Call Leitura_TabDEP(Val(wDesc("ref2") & ""), 0, "")
                    If xTabDEP.Rows.Count > 0 Then ww1s = RTrim(xTabDEP.Rows(0)("nome") & "")
                End If
                wTotalFun += Val(wDesc("ref1") & "")
                Call PONTUA(Val(wDesc("ref1") & ""), 2)
                Call Nova_Linha()
                ' Folha 202303 prints as "03/2023". The value is right-aligned in a 12-character
                ' column.
                mLinhas(ELmLinhas) = Space(54) & Mid(CStr(wDesc("folha")), 5, 2) & "/" & Mid(CStr(wDesc("folha")), 1, 4) & "  " & Mid(w1s & Space(30), 1, 30) & "  " & Mid(ww1s & Space(30), 1, 30) & Space(12 - Len(wwsNew(1))) & wwsNew(1)
            Next
            ' The grand total is the sum of each employee's total, so it equals the sum of every
            ' ref1 read.
            wTotal += wTotalFun
            Call PONTUA(wTotalFun, 2)
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Space(54) & "Total do Funcionário" & Space(59 - Len(wwsNew(1))) & wwsNew(1)
        Next
        Call PONTUA(wTotal, 2)
        Call Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos
        Call Nova_Linha() : mLinhas(ELmLinhas) = Space(10) & ">>  Total dos Descontos: R$ " & wwsNew(1)

        Call Relato_Fim("Descontos dos Planos de Saúde")
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
