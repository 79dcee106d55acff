' Builds the employee and event listings. Each public routine pushes itself onto the
' ELLocal/LocalPro stack and calls Relato_Inicio with a title and column header. It then reads its
' rows, either xTabCAD through SQLTexto_Frm400_TabCAD or tabreg, tabmov and tablog through
' ACCESS_DATASET, and filters them with EvitaDUP_Registro_Escolhido and the Frm400x labels. Each
' kept row is appended to mLinhas after Nova_Linha, and the routine ends with a total, Relato_Fim
' and the pop. Helpers return their results in shared globals: BarraData in wd,
' EvitaDUP_Linha_Matricula_Situacao_Nome and PONTUA in wwsNew(1). Each result must therefore be
' used or copied before the next call replaces it.
Partial Module SR_Imprimir

    '==============================================================================================
    ' Listagens de funcionários e eventuais do menu 6 (6-5, 6-C-E, 6-C-V, 6-E-1 a 6-E-9, 6-L) que
    ' o Frm400 prepara e o Iniciar imprime, com Relato_Inicio / Relato_Fim de
    ' SR_Imprimir.RelatoriosFolha.
    '==============================================================================================

    ''' <summary>
    ''' O espaço da linha 5 entre os funcionários: 1 ou 2 linhas em branco, 3 uma linha tracejada.
    ''' </summary>
    Private Sub Relato_Espaco()
        ' Any first character other than "3" goes through Val, so a letter or an empty label gives
        ' 0 lines between records.
        If Mid(Frm400x.lbl405b.Text, 1, 1) = "3" Then
            Call Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos
        Else
            Call Linhas_Entre_Registros(Val(Mid(Frm400x.lbl405b.Text, 1, 1)))
        End If
    End Sub

    ''' <summary>
    ''' True quando o funcionário de xRow_CAD está na situação da linha 6 (A ativos e afastados, D
    ''' demitidos, T todos) e entre os escolhidos nas linhas 2 e 3.
    ''' </summary>
    Private Function Relato_Situacao() As Boolean
        ' The selection check runs before the status test. Case Else covers "T" and also any other
        ' or empty code, so an unknown code lists every selected employee.
        If Not EvitaDUP_Registro_Escolhido(xRow_CAD("registro")) Then Return False
        Select Case Mid(Frm400x.lbl406b.Text, 1, 1)
            Case "A" : Return xRow_CAD("situacao") <> "D"
            Case "D" : Return xRow_CAD("situacao") = "D"
            Case Else : Return True
        End Select
    End Function

    ''' <summary>O nome da função de código wFuncao (vazio sem função).</summary>
    Private Function Relato_Nome_Funcao(ByVal wFuncao As Object) As String
        ' Concatenating with "" turns the code into a string before Val, so an empty code is read
        ' as function 0.
        Call Leitura_TabFuncao(Val(wFuncao & ""))
        ' The name comes from whatever row Leitura_TabFuncao left in xRow_Funcao.
        Return RTrim(xRow_Funcao("nome") & "")
    End Function

    ''' <summary>
    ''' Listagem dos Endereços (6-C-E): o endereço mais recente de cada funcionário (tabreg 1/61),
    ''' o telefone e o e-mail, na situação da linha 6 e com o espaço da linha 5.
    ''' </summary>
    Public Sub Imprimir_Relato_Funcionarios_Enderecos()
        ' This push is paired with the pop at the end of the routine.
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Relato_Funcionarios_Enderecos"

        Dim wTabCAD As DataTable
        Dim wQtd As Integer = 0
        Dim wEndereco As String, wFone As String

        Call Relato_Inicio("LISTAGEM DOS ENDEREÇOS DOS FUNCIONÁRIOS", "REGISTRO NOME / ENDEREÇO" & Space(27) & "TELEFONE        E-MAIL")
        Call SQLTexto_Frm400_TabCAD()
        wTabCAD = xTabCAD
        For Each wRow As DataRow In wTabCAD.Rows
            xRow_CAD = wRow
            If Not Relato_Situacao() Then Continue For
            wQtd += 1
            Call Linha_Endereco_Tabreg(0)
            ' The address is taken from wwsNew(1) now, because
            ' EvitaDUP_Linha_Matricula_Situacao_Nome replaces wwsNew(1) with the registration and
            ' name line a few steps later.
            wEndereco = Space(10) & wwsNew(1)
            ' The phone is padded or cut to exactly 16 columns, so the e-mail always starts at the
            ' same column. For example, a 10-digit phone gets 6 trailing spaces.
            wFone = Mid(wwsNew(10) & Space(16), 1, 16) & wwsNew(11)
            Call EvitaDUP_Linha_Matricula_Situacao_Nome("S")
            Call Nova_Linha()
            ' Cutting the name line to 51 columns matches the header, where "REGISTRO NOME /
            ' ENDEREÇO" is 24 characters plus 27 spaces. The phone therefore starts under TELEFONE
            ' at column 52.
            mLinhas(ELmLinhas) = Mid(wwsNew(1), 1, 51) & wFone
            Call Nova_Linha()
            mLinhas(ELmLinhas) = wEndereco
            Call Relato_Espaco()
        Next
        Call Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos
        Call Nova_Linha() : mLinhas(ELmLinhas) = Space(10) & ">>  Total de Funcionários: " & CStr(wQtd)

        Call Relato_Fim("Listagem dos Endereços")
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Listagem do Vale-Transporte por funcionário (6-C-V): os vales em vigor na folha aberta
    ''' (tabreg 1/145: código e quantidade por dia) e o valor das passagens de um dia pela tarifa em
    ''' vigor, dos funcionários ativos que têm vale, com o total.
    ''' </summary>
    Public Sub Imprimir_Relato_Funcionarios_VT()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Relato_Funcionarios_VT"

        Dim wTabCAD As DataTable
        Dim wQtd As Integer = 0
        Dim wTotal As Long = 0
        ' The day count and Memo are saved here, set to 1 and 0 for the loop, and restored after
        ' it. The rest of the program then sees the original values.
        Dim wDias As Short = QtdDiasUteisTrabMes
        Dim wMemo As Short = Memo

        Call Relato_Inicio("VALE-TRANSPORTE POR FUNCIONÁRIO - " & RTrim(Mid(Frm200x.LBLFolhaAtual.Text, 15, 40)), "REGISTRO NOME" & Space(41) & "VALES (CÓDIGO=QTD POR DIA)           VALOR POR DIA")
        Memo = 0
        ' With one working day, the value EvitaDup_ValorVT leaves in ww1(111) is the single-day
        ' fare shown in the VALOR POR DIA column.
        QtdDiasUteisTrabMes = 1
        Call SQLTexto_Frm400_TabCAD()
        wTabCAD = xTabCAD
        For Each wRow As DataRow In wTabCAD.Rows
            xRow_CAD = wRow
            ' Dismissed or unselected employees are skipped before any tabreg read.
            If xRow_CAD("situacao") = "D" Or Not EvitaDUP_Registro_Escolhido(xRow_CAD("registro")) Then Continue For
            nTabREG = 0
            Call Leitura_TabREG(xRow_CAD("registro"), "1", "145", "", "", "", "", "", "", "", "", "", "data1i")
            Call EvitaDup_ValeTransporte_Localiza_Atual()
            ' An empty wwsNew(54) after the lookup means no voucher is in force, so the employee
            ' is neither printed nor counted.
            If wwsNew(54) = "" Then Continue For
            wwsNew(154) = wwsNew(54)
            Call EvitaDup_ValorVT()
            wQtd += 1
            ' The day value is added in the units ww1(111) holds; PONTUA formats the sum with 2
            ' decimals only at the end.
            wTotal += ww1(111)
            Call EvitaDUP_Linha_Matricula_Situacao_Nome("S")
            Call Nova_Linha()
            ' Here wwsNew(1) still holds the name line, cut to 54 columns to match "REGISTRO NOME"
            ' plus 41 spaces. The voucher text is padded or cut to 35 columns.
            mLinhas(ELmLinhas) = Mid(wwsNew(1), 1, 54) & Mid(wwsNew(154) & Space(35), 1, 35)
            Call PONTUA(ww1(111), 2)
            ' PONTUA has now replaced wwsNew(1) with the formatted value, which is right-aligned
            ' in 15 columns. For example, "12,50" gets 10 leading spaces.
            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(15 - Len(wwsNew(1))) & wwsNew(1)
            Call Relato_Espaco()
        Next
        QtdDiasUteisTrabMes = wDias
        Memo = wMemo
        ' The total is formatted after the globals are restored, and the result in wwsNew(1) goes
        ' straight into the closing line.
        Call PONTUA(wTotal, 2)
        Call Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos
        Call Nova_Linha() : mLinhas(ELmLinhas) = Space(10) & ">>  Funcionários com Vale-Transporte: " & CStr(wQtd) & "    Total por Dia: R$ " & wwsNew(1)

        Call Relato_Fim("Listagem do Vale-Transporte")
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Listagens de Insalubridade (linha 5), Periculosidade (linha 6) e Risco de Vida (linha 7)
    ''' (6-5): os funcionários ativos com o adicional no cadastro, a função, o percentual (ou o valor
    ''' do risco de vida) e o valor pago na folha aberta (as verbas de indicador 6 e 7, e a 32).
    ''' </summary>
    Public Sub Imprimir_Relato_Ins_Per_Risco()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Relato_Ins_Per_Risco"

        Dim wTabCAD As DataTable
        Dim wQtd As Integer
        Dim wValor As Long
        ' The three arrays are read in parallel by z8. Index 0 is insalubrity, 1 periculosity and
        ' 2 risk of life; each gives the section title, the cadastre field with the rate, and the
        ' Frm400 label that switches the section on.
        Dim wSecoes() As String = {"INSALUBRIDADE", "PERICULOSIDADE", "RISCO DE VIDA"}
        Dim wCampos() As String = {"insalubridadew", "periculosidadew", "riscovidaw"}
        Dim wLinhas() As Label = {Frm400x.lbl405b, Frm400x.lbl406b, Frm400x.lbl407b}

        Call Relato_Inicio("INSALUBRIDADE / PERICULOSIDADE / RISCO DE VIDA - " & RTrim(Mid(Frm200x.LBLFolhaAtual.Text, 15, 40)), "REGISTRO NOME" & Space(41) & "FUNÇÃO                      PERCENTUAL    VALOR NA FOLHA")
        Call SQLTexto_Frm400_TabCAD()
        wTabCAD = xTabCAD
        For z8 As Integer = 0 To 2
            ' A section is printed only when its label starts with "SIM", so with all three off
            ' only the header and footer remain.
            If Mid(wLinhas(z8).Text, 1, 3) <> "SIM" Then Continue For
            Call Nova_Linha() : mLinhas(ELmLinhas) = ""
            Call Nova_Linha() : mLinhas(ELmLinhas) = Space(30) & ">>>  " & wSecoes(z8) & "  <<<"
            ' The count restarts for each section, while wTabCAD is reused without another query.
            wQtd = 0
            For Each wRow As DataRow In wTabCAD.Rows
                xRow_CAD = wRow
                ' An employee appears in a section only when active, with a positive rate in that
                ' section's field, and selected.
                If xRow_CAD("situacao") = "D" Or Val(xRow_CAD(wCampos(z8)) & "") <= 0 Or Not EvitaDUP_Registro_Escolhido(xRow_CAD("registro")) Then Continue For
                wQtd += 1
                wValor = 0
                ' The payroll entries are read once per listed employee, for the open payroll
                ' FolhaUSU and status 'A'.
                Call ACCESS_DATASET("SELECT * FROM tabmov WHERE registro = ? AND folha = ? AND situacao = 'A'", "tabmov", "FOLHAnnn", xRow_CAD("registro"), FolhaUSU)
                For Each wMov As DataRow In xTabMOV.Rows
                    ' Verbas outside 1 to 9999 are skipped before they are used as an mVerbas
                    ' index.
                    If wMov("verba") < 1 Or wMov("verba") > 9999 Then Continue For
                    ' And binds tighter than Or, so this is three alternatives. Section 0 sums
                    ' verbas with "S" at position 206 of their mVerbas text, section 1 those with
                    ' "S" at position 207, and section 2 only verba 32.
                    If z8 = 0 And Mid(mVerbas(wMov("verba")), 206, 1) = "S" Or z8 = 1 And Mid(mVerbas(wMov("verba")), 207, 1) = "S" Or z8 = 2 And wMov("verba") = 32 Then wValor += wMov("valor")
                Next
                Call EvitaDUP_Linha_Matricula_Situacao_Nome("S")
                Call Nova_Linha()
                ' The function name is padded or cut to 26 columns after the 54-column name.
                mLinhas(ELmLinhas) = Mid(wwsNew(1), 1, 54) & Mid(Relato_Nome_Funcao(xRow_CAD("funcaow")) & Space(26), 1, 26)
                ' Risk of life prints its field as money through PONTUA; the other two print it as
                ' a percentage, so a rate of 20 gives "20%".
                If z8 = 2 Then Call PONTUA(Val(xRow_CAD(wCampos(z8)) & ""), 2) Else wwsNew(1) = CStr(Val(xRow_CAD(wCampos(z8)) & "")) & "%"
                ' The rate is right-aligned in 14 columns and the payroll value in 18, matching
                ' the PERCENTUAL and VALOR NA FOLHA headers.
                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(14 - Len(wwsNew(1))) & wwsNew(1)
                Call PONTUA(wValor, 2)
                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(18 - Len(wwsNew(1))) & wwsNew(1)
            Next
            Call Nova_Linha() : mLinhas(ELmLinhas) = Space(10) & ">>  Funcionários com " & wSecoes(z8) & ": " & CStr(wQtd)
        Next

        Call Relato_Fim("Insalubridade / Periculosidade / Risco de Vida")
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Eventuais do período da linha 4 (6-E-1, 6-E-2, 6-E-4, 6-E-5): os admitidos (com os demitidos
    ''' só com a linha 5, com o salário pela linha 6), os demitidos com o motivo, os transferidos
    ''' entre empresas (de onde vieram ou para onde foram) e, juntos, os admitidos, os demitidos, as
    ''' férias (tabreg 3) e os afastamentos (tabreg 6) que tocam o período.
    ''' </summary>
    Public Sub Imprimir_Relato_Eventuais()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Relato_Eventuais"

        Dim wDataI As String = "", wDataF As String = ""
        Dim wTabCAD As DataTable
        ' wTodos is the combined listing that prints admitted, dismissed, vacations and leaves
        ' together. The other options each print a single section.
        Dim wTodos As Boolean = (Opcao = "LISTAGEM_EVENTUAIS_ADMITIDOS_DEMITIDOS_FERIAS")
        Dim wQtd As Integer
        Dim wNome As String
        Dim wTexto As String = ""

        Call Relato_Periodo(wDataI, wDataF)
        ' The start date is kept in w1s because the next BarraData call replaces wd with the end
        ' date.
        Call BarraData(wDataI, "I") : w1s = wd
        Call BarraData(wDataF, "I")
        Select Case Opcao
            Case "LISTAGEM_EVENTUAIS_ADMITIDOS" : Cabec1 = "FUNCIONÁRIOS ADMITIDOS"
            Case "LISTAGEM_EVENTUAIS_DEMITIDOS" : Cabec1 = "FUNCIONÁRIOS DEMITIDOS"
            Case "LISTAGEM_EVENTUAIS_TRANSFERIDOS" : Cabec1 = "FUNCIONÁRIOS TRANSFERIDOS ENTRE EMPRESAS"
            Case Else : Cabec1 = "ADMITIDOS, DEMITIDOS, FÉRIAS E AFASTADOS"
        End Select
        Call Relato_Inicio(Cabec1 & " NO PERÍODO " & w1s & " a " & wd, "REGISTRO NOME" & Space(41) & "DATA(S)                  OBSERVAÇÃO")
        Call SQLTexto_Frm400_TabCAD()
        wTabCAD = xTabCAD

        ' Admitted and dismissed.
        For z8 As Integer = 1 To 3
            ' z8 1 is admitted, 2 dismissed and 3 transferred. The combined listing runs 1 and 2;
            ' transfers run only in their own option.
            If z8 = 1 And Not (wTodos Or Opcao = "LISTAGEM_EVENTUAIS_ADMITIDOS") Then Continue For
            If z8 = 2 And Not (wTodos Or Opcao = "LISTAGEM_EVENTUAIS_DEMITIDOS") Then Continue For
            If z8 = 3 And Opcao <> "LISTAGEM_EVENTUAIS_TRANSFERIDOS" Then Continue For
            ' Both statements on this line run only in combined mode, where z8 is never 3, so the
            ' IIf needs only two titles.
            If wTodos Then Call Nova_Linha() : mLinhas(ELmLinhas) = Space(30) & IIf(z8 = 1, ">>>  ADMITIDOS  <<<", ">>>  DEMITIDOS  <<<")
            wQtd = 0
            For Each wRow As DataRow In wTabCAD.Rows
                xRow_CAD = wRow
                If Not EvitaDUP_Registro_Escolhido(xRow_CAD("registro")) Then Continue For
                Select Case z8
                    Case 1
                        ' Dates are compared as text, which works because they are stored
                        ' year-month-day. For example, "20200315" falls inside "20200301" to
                        ' "20200331".
                        If xRow_CAD("dataadmissao") < wDataI Or xRow_CAD("dataadmissao") > wDataF Then Continue For
                        If Not wTodos And xRow_CAD("situacao") = "D" And Mid(Frm400x.lbl405b.Text, 1, 3) <> "SIM" Then Continue For
                        Call BarraData(xRow_CAD("dataadmissao"), "I")
                        wTexto = "Admissão " & wd & "   " & Relato_Nome_Funcao(xRow_CAD("funcaow"))
                        If Not wTodos And Mid(Frm400x.lbl406b.Text, 1, 3) = "SIM" Then Call PONTUA(Relato_Salario_Mes(), 2) : wTexto = wTexto & "   Salário R$ " & wwsNew(1)
                    Case 2
                        If xRow_CAD("situacao") <> "D" Or xRow_CAD("datademissao") < wDataI Or xRow_CAD("datademissao") > wDataF Then Continue For
                        Call BarraData(xRow_CAD("dataadmissao"), "I") : wTexto = "Admissão " & wd
                        Call BarraData(xRow_CAD("datademissao"), "I")
                        wTexto = wTexto & "   Demissão " & wd & "   Motivo " & CStr(Val(xRow_CAD("motivodemissao") & ""))
                    Case 3
                        ' A transfer date of 0 or empty means no transfer, so the row is skipped
                        ' before the range test.
                        If Val(xRow_CAD("datatransf") & "") = 0 Or xRow_CAD("datatransf") < wDataI Or xRow_CAD("datatransf") > wDataF Then Continue For
                        Call BarraData(xRow_CAD("datatransf"), "I")
                        ' wTexto first holds the direction word, "PARA" for a dismissal with
                        ' motive code 31 and "DA" otherwise, and the next line builds the full
                        ' sentence around it.
                        If xRow_CAD("situacao") = "D" And Val(xRow_CAD("motivodemissao") & "") = 31 Then wTexto = "PARA" Else wTexto = "DA"
                        wTexto = "Transferido em " & wd & " " & wTexto & " Empresa " & CStr(Val(xRow_CAD("empresatransf") & "")) & ", Registro " & CStr(Val(xRow_CAD("registrotransf") & ""))
                End Select
                wQtd += 1
                Call EvitaDUP_Linha_Matricula_Situacao_Nome("S")
                Call Nova_Linha()
                mLinhas(ELmLinhas) = Mid(wwsNew(1), 1, 54) & wTexto
            Next
            ' Each section closes with its own count.
            Call Nova_Linha() : mLinhas(ELmLinhas) = Space(10) & ">>  Quantidade: " & CStr(wQtd)
        Next

        ' Vacations and leaves touching the period.
        For z8 As Integer = 3 To 6 Step 3
            If Not wTodos Then Exit For
            Call Nova_Linha() : mLinhas(ELmLinhas) = ""
            Call Nova_Linha() : mLinhas(ELmLinhas) = Space(30) & IIf(z8 = 3, ">>>  FÉRIAS  <<<", ">>>  AFASTAMENTOS  <<<")
            wQtd = 0
            ' A record touches the period when it starts on or before its end and ends on or after
            ' its start, or has no end ("0" or empty). For the period 20200301 to 20200331, a
            ' leave from 20200215 to 20200305 is listed, and one starting 20200401 is not.
            Call ACCESS_DATASET("SELECT * FROM tabreg WHERE op1 = ? AND data1i <= ? AND (data1f >= ? OR data1f = '0' OR data1f = '') ORDER BY registro, data1i", "tabreg", "FOLHAnnn", z8, wDataF, wDataI)
            For Each wReg As DataRow In xTabREG.Rows
                If Not EvitaDUP_Registro_Escolhido(wReg("registro")) Then Continue For
                Call Leitura_TABCAD_1REG(wReg("registro"))
                ' ERRO is cleared before skipping, so a missing cadastre row does not leave the
                ' error flag set for the next read.
                If ERRO = "E" Then ERRO = "" : Continue For
                wQtd += 1
                Call EvitaDUP_Linha_Matricula_Situacao_Nome("S")
                wNome = Mid(wwsNew(1), 1, 54)
                Call BarraData(wReg("data1i"), "I") : w1s = wd & " a "
                ' An end date with Val 0 prints "(sem retorno)" instead of a second date.
                If Val(wReg("data1f") & "") > 0 Then Call BarraData(wReg("data1f"), "I") : w1s = w1s & wd Else w1s = w1s & "(sem retorno)"
                Call Nova_Linha()
                mLinhas(ELmLinhas) = wNome & w1s & "   " & RTrim(wReg("comentario") & "")
            Next
            Call Nova_Linha() : mLinhas(ELmLinhas) = Space(10) & ">>  Quantidade: " & CStr(wQtd)
        Next

        Call Relato_Fim(Mid(Cabec1, 1, InStr(Cabec1, " NO PERÍODO") - 1))
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Movimentação no período da linha 4 (6-E-8 e 6-E-9): as alterações de função (tabreg 1/1),
    ''' de centro de custo (1/11) ou de filial (1/111), a da linha 5 (6-E-8), ou as de filial,
    ''' centro de custo e local de trabalho (1/21) juntas (6-E-9): o de antes e o novo.
    ''' </summary>
    Public Sub Imprimir_Relato_Movimentacao()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Relato_Movimentacao"

        Dim wDataI As String = "", wDataF As String = ""
        Dim wTipos As New List(Of Integer)
        Dim wDe As String, wPara As String
        Dim wTabREG As DataTable

        Call Relato_Periodo(wDataI, wDataF)
        If Opcao = "LISTAGEM_EVENTUAIS_MOVIMENTACAO" Then
            Select Case Mid(Frm400x.lbl405b.Text, 1, 1)
                Case "2" : wTipos.Add(11)
                Case "3" : wTipos.Add(111)
                Case Else : wTipos.Add(1)
            End Select
        Else
            wTipos.AddRange({111, 11, 21})
        End If
        Call BarraData(wDataI, "I") : w1s = wd
        Call BarraData(wDataF, "I")
        Call Relato_Inicio("MOVIMENTAÇÃO NO PERÍODO " & w1s & " a " & wd, "REGISTRO NOME" & Space(41) & "DATA        DE                             PARA")

        For Each wTipo As Integer In wTipos
            Call Nova_Linha() : mLinhas(ELmLinhas) = ""
            Call Nova_Linha()
            ' The nested IIf maps 1, 11 and 111 to titles 1 to 3, and any other type, here 21, to
            ' title 4.
            mLinhas(ELmLinhas) = Space(30) & ">>>  " & Choose(IIf(wTipo = 1, 1, IIf(wTipo = 11, 2, IIf(wTipo = 111, 3, 4))), "FUNÇÕES", "CENTROS DE CUSTO", "FILIAIS", "LOCAIS DE TRABALHO") & "  <<<"
            ' Only changes whose start date falls inside the period are read, ordered by
            ' registration and date.
            Call ACCESS_DATASET("SELECT * FROM tabreg WHERE op1 = 1 AND op2 = ? AND data1i >= ? AND data1i <= ? ORDER BY registro, data1i", "tabreg", "FOLHAnnn", wTipo, wDataI, wDataF)
            wTabREG = xTabREG
            For Each wReg As DataRow In wTabREG.Rows
                If Not EvitaDUP_Registro_Escolhido(wReg("registro")) Then Continue For
                Call Leitura_TABCAD_1REG(wReg("registro"))
                If ERRO = "E" Then ERRO = "" : Continue For
                ' Function changes print code and name from ref1 and ref2, type 21 prints those
                ' codes only, and the other types print the stored text fields.
                Select Case wTipo
                    Case 1
                        wDe = CStr(Val(wReg("ref1") & "")) & " - " & Relato_Nome_Funcao(wReg("ref1"))
                        wPara = CStr(Val(wReg("ref2") & "")) & " - " & Relato_Nome_Funcao(wReg("ref2"))
                    Case 21
                        wDe = CStr(Val(wReg("ref1") & ""))
                        wPara = CStr(Val(wReg("ref2") & ""))
                    Case Else
                        wDe = RTrim(wReg("campotxt16") & "")
                        wPara = RTrim(wReg("campotxt24") & "")
                End Select
                Call EvitaDUP_Linha_Matricula_Situacao_Nome("S")
                Call BarraData(wReg("data1i"), "I")
                Call Nova_Linha()
                ' The old value is padded or cut to 30 columns so the new one lines up under PARA.
                mLinhas(ELmLinhas) = Mid(wwsNew(1), 1, 54) & wd & "  " & Mid(wDe & Space(30), 1, 30) & " " & wPara
            Next
        Next

        Call Relato_Fim("Movimentação")
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Contratos de Experiência (6-E-6): o contrato de cada funcionário ativo (tabreg 1/167): o
    ''' primeiro período e a prorrogação, e a situação no fim da folha; com a linha 5, só os que
    ''' vencem (o primeiro período ou a prorrogação) no período da linha 4.
    ''' </summary>
    Public Sub Imprimir_Relato_Contratos_Experiencia()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Relato_Contratos_Experiencia"

        Dim wDataI As String = "", wDataF As String = ""
        Dim wTabREG As DataTable
        Dim wFim As String
        Dim wQtd As Integer = 0

        Call Relato_Periodo(wDataI, wDataF)
        Call Relato_Inicio("CONTRATOS DE EXPERIÊNCIA EM " & FolhaUSU_DataF_Barras, "REGISTRO NOME" & Space(41) & "DIAS  1o. PERÍODO               PRORROGAÇÃO              SITUAÇÃO")
        ' Every contract is read regardless of period; the period filter is applied per row below.
        Call ACCESS_DATASET("SELECT * FROM tabreg WHERE op1 = 1 AND op2 = 167 ORDER BY registro, data1i", "tabreg", "FOLHAnnn")
        wTabREG = xTabREG
        For Each wReg As DataRow In wTabREG.Rows
            If Not EvitaDUP_Registro_Escolhido(wReg("registro")) Then Continue For
            If Mid(Frm400x.lbl405b.Text, 1, 3) = "SIM" And Not (wReg("data1f") >= wDataI And wReg("data1f") <= wDataF) And Not (wReg("data2f") >= wDataI And wReg("data2f") <= wDataF) Then Continue For
            Call Leitura_TABCAD_1REG(wReg("registro"))
            If ERRO = "E" Then ERRO = "" : Continue For
            ' Dismissed employees are skipped after the cadastre read, and they are not counted.
            If xRow_CAD("situacao") = "D" Then Continue For
            wQtd += 1
            Call EvitaDUP_Linha_Matricula_Situacao_Nome("S")
            Call Nova_Linha()
            ' The day count from ref1 is right-aligned in 4 columns.
            mLinhas(ELmLinhas) = Mid(wwsNew(1), 1, 54) & Space(4 - Len(CStr(Val(wReg("ref1") & "")))) & CStr(Val(wReg("ref1") & "")) & "  "
            Call BarraData(wReg("data1i"), "I") : w1s = wd
            Call BarraData(wReg("data1f"), "I")
            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & w1s & " a " & wd & "  "
            ' The status uses the extension end when there is one, otherwise the end of the first
            ' period.
            wFim = RTrim(wReg("data1f") & "")
            If Val(wReg("data2f") & "") > 0 Then
                Call BarraData(wReg("data2i"), "I") : w1s = wd
                Call BarraData(wReg("data2f"), "I")
                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & w1s & " a " & wd & "  "
                wFim = RTrim(wReg("data2f") & "")
            Else
                ' The 25 spaces stand in for the extension dates so that SITUAÇÃO stays aligned.
                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & Space(25)
            End If
            ' For a payroll from 20200301 to 20200331, an end of 20200228 gives ENCERRADO,
            ' 20200315 gives VENCE NESTA FOLHA and 20200410 gives EM VIGOR.
            If wFim < FolhaUSU_DataI Then
                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "ENCERRADO"
            ElseIf wFim <= FolhaUSU_DataF Then
                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "VENCE NESTA FOLHA"
            Else
                mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "EM VIGOR"
            End If
        Next
        Call Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos
        Call Nova_Linha() : mLinhas(ELmLinhas) = Space(10) & ">>  Contratos Listados: " & CStr(wQtd)

        Call Relato_Fim("Contratos de Experiência")
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' LOG (6-L): os registros da utilização (tablog) no período da linha 4, dos usuários e
    ''' folhas escolhidos nas linhas 6 e 8 (todos sem escolha), com o espaço da linha 5.
    ''' </summary>
    Public Sub Imprimir_Relato_LOG()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Relato_LOG"

        Dim wDataI As String = "", wDataF As String = ""
        Dim wUsuarios As New Dictionary(Of Long, String)
        Dim wQtd As Integer = 0

        Call Relato_Periodo(wDataI, wDataF)
        Call BarraData(wDataI, "I") : w1s = wd
        Call BarraData(wDataF, "I")
        Call Relato_Inicio("LOG - REGISTROS DA UTILIZAÇÃO DE " & w1s & " a " & wd, "DATA       HORA  USUÁRIO          MENU        REGISTRO  HISTÓRICO")
        Acesso_TabUSU = 0
        Call Leitura_TABUSU("", "acesso")
        For Each wUsu As DataRow In xTabUSU.Rows
            ' The dictionary maps each access code to its login. A repeated code keeps the last
            ' login read.
            wUsuarios(wUsu("acesso")) = RTrim(wUsu("login") & "")
        Next
        Call ACCESS_DATASET("SELECT * FROM tablog WHERE datausu >= ? AND datausu <= ? ORDER BY datausu, horausu, acesso", "tablog", "FOLHAnnn", wDataI, wDataF)
        For Each wLog As DataRow In xTabLOG.Rows
            ' mselUSU and mselFOLHAS are used from index 1, taking their first ELselUSU or
            ' ELselFOLHAS entries and comparing the number in the first six characters. A count of
            ' 0 lists every user or payroll.
            If ELselUSU > 0 AndAlso Not mselUSU.Skip(1).Take(ELselUSU).Any(Function(u) Val(Mid(u & "", 1, 6)) = Val(wLog("usuario") & "")) Then Continue For
            If ELselFOLHAS > 0 AndAlso Not mselFOLHAS.Skip(1).Take(ELselFOLHAS).Any(Function(f) Val(Mid(f & "", 1, 6)) = Val(wLog("folha") & "")) Then Continue For
            wQtd += 1
            Call BarraData(wLog("datausu"), "I")
            w1s = RTrim(wLog("horausu") & "")
            ' A four-digit time such as "0930" becomes "09:30"; other lengths print as stored.
            If Len(w1s) = 4 Then w1s = Mid(w1s, 1, 2) & ":" & Mid(w1s, 3, 2)
            wwsNew(1) = ""
            ' wwsNew(1) is cleared first, so a user missing from the dictionary prints an empty
            ' login instead of a leftover value.
            If wUsuarios.ContainsKey(Val(wLog("usuario") & "")) Then wwsNew(1) = wUsuarios(Val(wLog("usuario") & ""))
            Call Nova_Linha()
            ' Login, menu and registration are padded to 17, 12 and 8 columns, with the
            ' registration right-aligned.
            mLinhas(ELmLinhas) = wd & " " & Mid(w1s & Space(6), 1, 6) & Mid(wwsNew(1) & Space(17), 1, 17) & Mid(RTrim(wLog("menu") & "") & Space(12), 1, 12) & Space(8 - Len(CStr(Val(wLog("registro") & "")))) & CStr(Val(wLog("registro") & "")) & "  " & RTrim(wLog("historico") & "")
            Call Relato_Espaco()
        Next
        Call Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos
        Call Nova_Linha() : mLinhas(ELmLinhas) = Space(10) & ">>  Registros do LOG: " & CStr(wQtd)

        Call Relato_Fim("LOG - Registros da Utilização")
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
