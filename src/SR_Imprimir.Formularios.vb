' Prints the menu-6 forms, one per selected employee, into the shared mLinhas buffer between
' Relato_Inicio and Relato_Fim: the NIS sign-up, the income-tax and family-allowance dependant
' declarations, the transport-voucher request, the attendance sheet, the CTPS salary labels and
' the registration sheet. Every entry point takes its employees from
' Relato_Funcionarios_Formulario and sets the global xRow_CAD to each row in turn, because the
' header, dependant and address helpers read the current employee from it. Options come from the
' lblNNNb labels of Frm400x, and the helpers return their results through the globals CampoZero,
' wd and wwsNew(1). Each public routine pushes its name on LocalPro through ELLocal and pops it on
' exit.
Partial Module SR_Imprimir

    '==============================================================================================
    ' Formulários, declarações, a etiqueta de salário da CTPS e a Ficha de Registro do menu 6
    ' (6-F-1, 6-F-A, 6-F-D, 6-F-F, 6-F-V, 6-F-E-C-S, 6-R), um por funcionário escolhido nas linhas
    ' 2 e 3 do Frm400 (todos os ativos sem escolha), cada um numa página com as assinaturas.
    '==============================================================================================

    ''' <summary>
    ''' Os funcionários ativos do formulário (os escolhidos, ou todos os ativos), pela classificação.
    ''' </summary>
    Private Function Relato_Funcionarios_Formulario() As List(Of DataRow)
        ' The list is built before any employee is printed, so the later code can reassign
        ' xRow_CAD and run more queries while this list is being walked.
        Dim wLista As New List(Of DataRow)
        Call SQLTexto_Frm400_TabCAD()
        For Each wRow As DataRow In xTabCAD.Rows
            ' With no registro chosen (ELselREG = 0), rows with situacao "D" are dropped, so only
            ' active employees are printed. Once any registro is chosen, the situation test no
            ' longer applies, so a chosen dismissed employee is kept.
            If EvitaDUP_Registro_Escolhido(wRow("registro")) And (ELselREG > 0 Or wRow("situacao") <> "D") Then wLista.Add(wRow)
        Next
        Return wLista
    End Function

    ''' <summary>
    ''' O cabeçalho de cada formulário: o título, a empresa (razão social e CNPJ) e o funcionário.
    ''' </summary>
    Private Sub Relato_Formulario_Cabecalho(ByVal wTitulo As String)
        ' The page line count is raised to 999 only when earlier output already holds lines, so
        ' the first form keeps the position that Relato_Inicio left.
        If ELmLinhas > 0 Then Linha_Atual_Pagina = 999
        Call Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos_II_126
        Call Nova_Linha() : mLinhas(ELmLinhas) = wTitulo
        Call Linha_I_noFinal("S", 0, 128, "S")
        Call Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos_II_126
        ' Pontua_CNPJ_CEI_CPF_PIS leaves its formatted text in wwsNew(1), so each call has to be
        ' followed by the line that uses it before the next call overwrites it.
        Call Pontua_CNPJ_CEI_CPF_PIS(xRow_EMP("cnpj"), "CNPJ")
        Call Nova_Linha() : mLinhas(ELmLinhas) = "Empregador: " & RTrim(xRow_EMP("razaosocial")) & "   CNPJ: " & wwsNew(1)
        Call Linha_I_noFinal("S", 3, 128, "N")
        ' Here the registro is padded to 6 digits, while the fixed-data sheet pads it to 8.
        Call ZeroAntes(xRow_CAD("registro"), 6)
        Call Pontua_CNPJ_CEI_CPF_PIS(xRow_CAD("cpf"), "CPF")
        Call Nova_Linha() : mLinhas(ELmLinhas) = "Empregado: " & CampoZero & " - " & RTrim(xRow_CAD("nome")) & "   CPF: " & wwsNew(1)
        Call Linha_I_noFinal("S", 3, 128, "N")
        Call BarraData(xRow_CAD("dataadmissao"), "I")
        Call Nova_Linha() : mLinhas(ELmLinhas) = "Admissão: " & wd & "   Função: " & Relato_Nome_Funcao(xRow_CAD("funcaow"))
        Call Linha_I_noFinal("S", 3, 128, "N")
        Call Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos_II_126
    End Sub

    ''' <summary>Um parágrafo do formulário, com a margem.</summary>
    Private Sub Relato_Texto(ByVal ParamArray wLinhas() As String)
        ' Each argument becomes its own line with a 5-space margin, and an empty string gives a
        ' blank line.
        For Each wLinha As String In wLinhas
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Space(5) & wLinha
        Next
    End Sub

    ''' <summary>
    ''' Os dependentes do funcionário de xRow_CAD com a marca wCampo ("descir" para o IRRF,
    ''' "descsf" para o salário-família) "S": nome, nascimento, parentesco (tabtabx 502) e CPF.
    ''' </summary>
    Private Function Relato_Dependentes(ByVal wCampo As String) As Integer
        ' Returns how many dependants were printed, and prints a notice line when none were.
        Dim wQtd As Integer = 0
        Dim wDeps As DataTable
        ' Only dependants whose situacao is not "D" are read, oldest birth date first.
        Call ACCESS_DATASET("SELECT * FROM tabdep WHERE registro = ? AND situacao <> 'D' ORDER BY datanasc", "tabdep", "FOLHAnnn", xRow_CAD("registro"))
        wDeps = xTabDEP
        Call Nova_Linha() : mLinhas(ELmLinhas) = Space(5) & "NOME DO DEPENDENTE" & Space(24) & "NASCIMENTO  PARENTESCO" & Space(22) & "CPF"
        For Each wDep As DataRow In wDeps.Rows
            ' An empty wCampo skips the filter, so every dependant is listed, as the registration
            ' sheet needs. Otherwise only the first letter of the flag counts, case-insensitively,
            ' and a null flag becomes "" and is skipped.
            If wCampo <> "" AndAlso UCase(Mid(wDep(wCampo) & "", 1, 1)) <> "S" Then Continue For
            wQtd += 1
            ' The relationship code goes through Val and back to text, so a code of "03" is looked
            ' up as "3". If tabtabx 502 has no such code, the number itself is printed as the
            ' relationship.
            Call ACCESS_DATASET("SELECT * FROM tabtabx WHERE tabela = 502 AND codigo = ?", "tabtabx", "lannelorx", CStr(Val(wDep("relacao") & "")))
            w1s = CStr(Val(wDep("relacao") & ""))
            If xTabTabx.Rows.Count > 0 Then w1s = RTrim(xTabTabx.Rows(0)("nome") & "")
            Call BarraData(wDep("datanasc"), "I")
            Call Pontua_CNPJ_CEI_CPF_PIS(wDep("cpf"), "CPF")
            ' A CPF that reads as zero, or is blank, prints as an empty column instead of a
            ' formatted zero.
            If Val(wDep("cpf") & "") = 0 Then wwsNew(1) = ""
            Call Nova_Linha()
            ' The name is padded or cut to exactly 42 columns and the relationship to 32, so the
            ' birth date and the CPF stay under the header columns. A 50-character name loses its
            ' last 8 characters.
            mLinhas(ELmLinhas) = Space(5) & Mid(RTrim(wDep("nome") & "") & Space(42), 1, 42) & wd & "  " & Mid(w1s & Space(32), 1, 32) & wwsNew(1)
        Next
        If wQtd = 0 Then Call Nova_Linha() : mLinhas(ELmLinhas) = Space(5) & "*** NENHUM DEPENDENTE"
        Return wQtd
    End Function

    ''' <summary>
    ''' Os formulários do menu 6-F (Opcao): o cadastramento do NIS na Caixa (dos funcionários sem
    ''' PIS, com as linhas 7 e 8 da certidão civil), a Declaração de Dependentes para o IRRF, o
    ''' Termo de Responsabilidade do Salário-Família (os filhos) e a Solicitação de Vale-Transporte
    ''' (o endereço e os vales em vigor).
    ''' </summary>
    Public Sub Imprimir_Relato_Formularios()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Relato_Formularios"

        Dim wQtd As Integer = 0
        Dim wCidade As String = ""

        Call Relato_Inicio("*", "*")
        Cabec0 = 999
        ' The employer's city code is looked up once before the loop. Its name comes from position
        ' 10 of the matched mCidades entry, up to 30 characters, and is used in every employee's
        ' place-and-date line.
        Acesso_Cidade1 = Val(xRow_EMP("cidade") & "")
        Call Localiza_CIDADE()
        If ELselCidade > 0 Then wCidade = RTrim(Mid(mCidades(ELselCidade), 10, 30)) & ", "
        For Each wRow As DataRow In Relato_Funcionarios_Formulario()
            xRow_CAD = wRow
            Select Case Opcao
                Case "RELATO_FORMULARIO_NIS"
                    ' For the NIS form, employees whose PIS is non-zero are skipped completely: no
                    ' page, no signature, and no count in wQtd.
                    If Val(xRow_CAD("pis") & "") > 0 Then Continue For
                    Call Relato_Formulario_Cabecalho("CADASTRAMENTO DO TRABALHADOR NO NIS (PIS) - CAIXA ECONÔMICA FEDERAL")
                    Call BarraData(xRow_CAD("datanascimento"), "I")
                    Call Relato_Texto("Nome: " & RTrim(xRow_CAD("nome")), "Data de Nascimento: " & wd & "   Sexo: " & RTrim(xRow_CAD("sexo") & "") & "   Naturalidade: " & RTrim(xRow_CAD("cidadenasc") & "") & "/" & RTrim(xRow_CAD("estadonasc") & ""),
                                      "Nome da Mãe: " & RTrim(xRow_CAD("nomemae") & ""), "Nome do Pai: " & RTrim(xRow_CAD("nomepai") & ""),
                                      "Identidade: " & RTrim(xRow_CAD("id_num") & "") & " " & RTrim(xRow_CAD("id_orgao") & "") & "   CTPS: " & RTrim(xRow_CAD("ctps_numero") & "") & " Série " & RTrim(xRow_CAD("ctps_serie") & "") & " " & RTrim(xRow_CAD("ctps_uf") & "") & "   Título de Eleitor: " & RTrim(xRow_CAD("tituloeleitor") & ""))
                    Call Linha_Endereco_Tabreg(0)
                    Call Relato_Texto("Endereço: " & wwsNew(1), "Certidão Civil: " & RTrim(Frm400x.lbl407b.Text), Space(16) & RTrim(Frm400x.lbl408b.Text))
                Case "RELATO_FORMULARIO_DEPENDENTES_IRRF"
                    Call Relato_Formulario_Cabecalho("DECLARAÇÃO DE DEPENDENTES PARA FINS DE IMPOSTO DE RENDA RETIDO NA FONTE")
                    Call Relato_Texto("", "Declaro, para fins de dedução na base de cálculo do Imposto de Renda Retido na Fonte, que as pessoas", "abaixo relacionadas são minhas dependentes, nos termos da legislação do Imposto de Renda:", "")
                    Call Relato_Dependentes("descir")
                    Call Relato_Texto("", "Declaro ainda estar ciente de que a inclusão de pessoa que não seja dependente constitui falta grave,", "e que devo comunicar ao empregador qualquer alteração nesta relação.")
                Case "RELATO_FORMULARIO_SALARIOFAMILIA"
                    Call Relato_Formulario_Cabecalho("TERMO DE RESPONSABILIDADE - SALÁRIO-FAMÍLIA")
                    Call Relato_Texto("", "Pelo presente Termo de Responsabilidade declaro estar ciente de que deverei comunicar de imediato a", "ocorrência dos seguintes fatos que determinam a perda do direito ao salário-família: óbito do filho,", "cessação da invalidez do filho inválido, sentença judicial que determine o pagamento a outrem.", "Filhos ou equiparados menores de 14 anos ou inválidos:", "")
                    Call Relato_Dependentes("descsf")
                Case "RELATO_FORMULARIO_VALETRANSPORTE"
                    Call Relato_Formulario_Cabecalho("SOLICITAÇÃO DE VALE-TRANSPORTE")
                    Call Linha_Endereco_Tabreg(0)
                    Call Relato_Texto("", "Endereço residencial: " & wwsNew(1), "", "( ) Opto pela utilização do Vale-Transporte (Lei 7.418/85), autorizando o desconto de até 6% do meu", "    salário básico, para o deslocamento residência-trabalho e vice-versa, nos meios abaixo:",
                                      "( ) NÃO opto pela utilização do Vale-Transporte.", "")
                    ' The transport form reads records of kind 1 with code 145, ordered by data1i,
                    ' into the table that nTabREG 0 selects.
                    ' EvitaDup_ValeTransporte_Localiza_Atual then leaves the vouchers in use in
                    ' wwsNew(54).
                    nTabREG = 0
                    Call Leitura_TabREG(xRow_CAD("registro"), "1", "145", "", "", "", "", "", "", "", "", "", "data1i")
                    Call EvitaDup_ValeTransporte_Localiza_Atual()
                    ' When wwsNew(54) is empty, a blank line is printed to be filled in by hand.
                    Call Relato_Texto("Vales em uso (código=quantidade por dia): " & IIf(wwsNew(54) = "", "______________________________", wwsNew(54)),
                                      "Comprometo-me a utilizar o Vale-Transporte exclusivamente no deslocamento residência-trabalho e a", "atualizar estas informações sempre que houver alteração.")
            End Select
            ' Every case that reaches this point counts as one printed form and gets the city,
            ' today's date and the employee's signature line.
            wQtd += 1
            Call Nova_Linha() : mLinhas(ELmLinhas) = ""
            ' HojeInvertido must be an 8-digit yyyyMMdd string. It is reprinted as dd/MM/yyyy
            ' after the city name, which is empty when the city was not found.
            Call Nova_Linha() : mLinhas(ELmLinhas) = Space(5) & wCidade & Format(Date.ParseExact(HojeInvertido, "yyyyMMdd", Nothing), "dd/MM/yyyy")
            Call Linha_Assinatura("FUNCIONARIO", 3, 60, "N", "N", 132)
        Next
        ' The notice appears when no form was printed, for example when every selected employee
        ' already has a PIS.
        If wQtd = 0 Then Call Nova_Linha() : mLinhas(ELmLinhas) = "NENHUM FUNCIONARIO ENCONTRADO"

        Call Relato_Fim(Mid(wwTimer2x, 1, 60))
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Ficha de Apontamento de Presença (6-F-A): para cada funcionário, um quadro com uma linha por
    ''' dia do período da linha 5 (o da folha sem ele): o dia da semana e as colunas de entrada,
    ''' saída e retorno do intervalo, saída, a de hora extra (linha 7, dupla com "Coluna Dupla") e
    ''' a rubrica; com a linha 6 os domingos ficam marcados.
    ''' </summary>
    Public Sub Imprimir_Relato_Ficha_Apontamento()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Relato_Ficha_Apontamento"

        Dim wInicio As Date = Date.ParseExact(FolhaUSU_DataI, "yyyyMMdd", Nothing)
        Dim wFim As Date = Date.ParseExact(FolhaUSU_DataF, "yyyyMMdd", Nothing)
        Dim wExtra As String = ""
        Dim wDia As Date
        Dim wSemana() As String = {"DOM", "SEG", "TER", "QUA", "QUI", "SEX", "SAB"}

        Call Texto_Numero(Frm400x.lbl405b.Text)
        If Len(CampoNumero) = 16 Then
            wInicio = Date.ParseExact(Mid(CampoNumero, 1, 8), "ddMMyyyy", Nothing)
            wFim = Date.ParseExact(Mid(CampoNumero, 9, 8), "ddMMyyyy", Nothing)
        End If
        ' The "Dupla" test comes second so that it overrides the single column: "SIM" alone gives
        ' one overtime column, and a text containing "Dupla" gives two.
        If Mid(Frm400x.lbl407b.Text, 1, 3) = "SIM" Then wExtra = "  H.EXTRA  "
        If InStr(Frm400x.lbl407b.Text, "Dupla") > 0 Then wExtra = "  H.EXTRA    H.EXTRA 100%"

        Call Relato_Inicio("*", "*")
        Cabec0 = 999
        For Each wRow As DataRow In Relato_Funcionarios_Formulario()
            xRow_CAD = wRow
            Call Relato_Formulario_Cabecalho("FICHA DE APONTAMENTO DE PRESENÇA:  " & wInicio.ToString("dd/MM/yyyy") & " a " & wFim.ToString("dd/MM/yyyy"))
            Call Nova_Linha() : mLinhas(ELmLinhas) = "  DIA         ENTRADA    SAÍDA      RETORNO    SAÍDA    " & wExtra & "   RUBRICA"
            wDia = wInicio
            ' Both ends are inclusive, and an end date earlier than the start prints the header
            ' with no day rows.
            Do While wDia <= wFim
                Call Nova_Linha()
                ' The number of blank overtime fields is Len(wExtra) \ 11. The 11-character single
                ' heading gives 1 field, and the 25-character double heading gives 25 \ 11 = 2.
                ' wSemana is indexed by DayOfWeek, where Sunday is 0.
                mLinhas(ELmLinhas) = "  " & wDia.ToString("dd/MM") & " " & wSemana(wDia.DayOfWeek) & "   ________   ________   ________   ________ " & IIf(wExtra = "", "", Replace(Space(Len(wExtra) \ 11), " ", "  ________ ")) & "  _____________________"
                If wDia.DayOfWeek = DayOfWeek.Sunday And Mid(Frm400x.lbl406b.Text, 1, 3) = "SIM" Then mLinhas(ELmLinhas) = "  " & wDia.ToString("dd/MM") & " DOM   ********  DESCANSO SEMANAL REMUNERADO  ********"
                wDia = wDia.AddDays(1)
            Loop
            Call Linha_Assinatura("FUNCIONARIO", 2, 60, "N", "N", 132)
        Next

        Call Relato_Fim("Ficha de Apontamento de Presença")
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Etiquetas de salário da CTPS (6-F-E-C-S): para cada alteração de salário (tabreg 5) do
    ''' funcionário - com a linha 6, só as desta folha - a anotação com a data, o novo salário e o
    ''' motivo; a etiqueta do salário inicial diz a admissão.
    ''' </summary>
    Public Sub Imprimir_Etiqueta_CTPS_Salario()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Etiqueta_CTPS_Salario"

        Dim wSalarios As DataTable
        Dim wQtd As Integer = 0

        Call Relato_Inicio("*", "*")
        Cabec0 = 999
        For Each wRow As DataRow In Relato_Funcionarios_Formulario()
            xRow_CAD = wRow
            ' Only tabreg records with op1 5 are read, in data1i order, so the labels come out
            ' oldest change first.
            Call ACCESS_DATASET("SELECT * FROM tabreg WHERE registro = ? AND op1 = 5 ORDER BY data1i", "tabreg", "FOLHAnnn", xRow_CAD("registro"))
            wSalarios = xTabREG
            For Each wSal As DataRow In wSalarios.Rows
                w1s = RTrim(wSal("data1i") & "")
                ' A data1i of 11110101 is replaced by the admission date. The same value picks the
                ' "Salário na admissão" wording below.
                If w1s = "11110101" Then w1s = RTrim(xRow_CAD("dataadmissao"))
                If Mid(Frm400x.lbl406b.Text, 1, 3) = "SIM" And (w1s < FolhaUSU_DataI Or w1s > FolhaUSU_DataF) Then Continue For
                wQtd += 1
                Call BarraData(w1s, "I")
                Call PONTUA(wSal("ref2"), 2)
                For z9 As Integer = 1 To Val(Frm400x.lbl407b.Text)
                    Call Nova_Linha() : mLinhas(ELmLinhas) = ""
                Next
                Call ZeroAntes(xRow_CAD("registro"), 6)
                Call Nova_Linha() : mLinhas(ELmLinhas) = Space(Val(Frm400x.lbl408b.Text) \ 5) & CampoZero & " - " & RTrim(xRow_CAD("nome"))
                Call Nova_Linha() : mLinhas(ELmLinhas) = Space(Val(Frm400x.lbl408b.Text) \ 5) & "ALTERAÇÃO DE SALÁRIO"
                Call Nova_Linha()
                mLinhas(ELmLinhas) = Space(Val(Frm400x.lbl408b.Text) \ 5) & IIf(RTrim(wSal("data1i") & "") = "11110101", "Salário na admissão em ", "A partir de ") & wd & ": R$ " & wwsNew(1)
                ' Hourly employees (tiposalw "H") have " por hora" added after the amount.
                If RTrim(xRow_CAD("tiposalw") & "") = "H" Then mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & " por hora"
                If Val(wSal("motivo") & "") > 0 Then Call Nova_Linha() : mLinhas(ELmLinhas) = Space(Val(Frm400x.lbl408b.Text) \ 5) & "Motivo: " & CStr(Val(wSal("motivo") & ""))
                Call Nova_Linha() : mLinhas(ELmLinhas) = Space(Val(Frm400x.lbl408b.Text) \ 5) & RTrim(xRow_EMP("razaosocial"))
                Call Nova_Linha() : mLinhas(ELmLinhas) = Space(Val(Frm400x.lbl408b.Text) \ 5) & "----------------------------------------"
                For z9 As Integer = 1 To Val(Frm400x.lbl409b.Text)
                    Call Nova_Linha() : mLinhas(ELmLinhas) = ""
                Next
            Next
        Next
        ' wQtd counts labels rather than employees, so the notice appears only when no change
        ' passed the period filter for anyone.
        If wQtd = 0 Then Call Nova_Linha() : mLinhas(ELmLinhas) = "NENHUMA ALTERAÇÃO DE SALÁRIO ENCONTRADA"

        Call Relato_Fim("Etiqueta para CTPS - SALÁRIO")
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Ficha de Registro do Empregado (6-R): o cabeçalho da empresa (Imprimir_Relato_FichaRegistro_
    ''' Cabecalho), os dados pessoais, os documentos, o contrato e o endereço de cada funcionário
    ''' escolhido, e pelas linhas 6 a 9 o histórico de salários (tabreg 5), os dependentes, as férias
    ''' (tabreg 3) e os afastamentos (tabreg 6).
    ''' </summary>
    Public Sub Imprimir_Relato_FichaRegistro()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_Imprimir: Imprimir_Relato_FichaRegistro"

        Dim wEventos As DataTable

        Call Relato_Inicio("*", "*")
        Cabec0 = 999
        For Each wRow As DataRow In Relato_Funcionarios_Formulario()
            xRow_CAD = wRow
            ' The same page break as the form header, so each employee's sheet starts on a new
            ' page after the first.
            If ELmLinhas > 0 Then Linha_Atual_Pagina = 999
            Call Imprimir_Relato_FichaRegistro_Cabecalho()
            Call ZeroAntes(xRow_CAD("registro"), 6)
            ' The birth date is kept in w1s because BarraData reuses wd, and the admission date is
            ' formatted into wd before the registration lines are finished.
            Call BarraData(xRow_CAD("datanascimento"), "I")
            w1s = wd
            Call Pontua_CNPJ_CEI_CPF_PIS(xRow_CAD("cpf"), "CPF")
            ' Each personal-data line is followed by the same Linha_I_noFinal call that the form
            ' header uses between its lines.
            For Each wLinha As String In New String() {
                    "Registro: " & CampoZero & "   Nome: " & RTrim(xRow_CAD("nome")),
                    "Nascimento: " & w1s & "   Naturalidade: " & RTrim(xRow_CAD("cidadenasc") & "") & "/" & RTrim(xRow_CAD("estadonasc") & "") & "   Sexo: " & RTrim(xRow_CAD("sexo") & "") & "   Estado Civil: " & RTrim(xRow_CAD("estadocivil") & ""),
                    "Mãe: " & RTrim(xRow_CAD("nomemae") & "") & "   Pai: " & RTrim(xRow_CAD("nomepai") & ""),
                    "CPF: " & wwsNew(1) & "   PIS: " & RTrim(xRow_CAD("pis") & "") & "   Identidade: " & RTrim(xRow_CAD("id_num") & "") & " " & RTrim(xRow_CAD("id_orgao") & "") & "   CTPS: " & RTrim(xRow_CAD("ctps_numero") & "") & " Série " & RTrim(xRow_CAD("ctps_serie") & "")}
                Call Nova_Linha() : mLinhas(ELmLinhas) = wLinha
                Call Linha_I_noFinal("S", 3, 128, "N")
            Next
            Call BarraData(xRow_CAD("dataadmissao"), "I")
            w1s = "Admissão: " & wd & "   Função: " & Relato_Nome_Funcao(xRow_CAD("funcaow"))
            Call PONTUA(Val(xRow_CAD("salariow") & ""), 2)
            w1s = w1s & "   Salário: R$ " & wwsNew(1) & " (" & RTrim(xRow_CAD("tiposalw") & "") & ")   Horas/Mês: " & CStr(Val(xRow_CAD("horastrabw") & "")) & "   Centro de Custo: " & RTrim(xRow_CAD("centrocustow") & "")
            Call Nova_Linha() : mLinhas(ELmLinhas) = w1s
            Call Linha_I_noFinal("S", 3, 128, "N")
            ' The dismissal line is printed only for situacao "D", which reaches this point only
            ' when that employee was chosen explicitly.
            If xRow_CAD("situacao") = "D" Then
                Call BarraData(xRow_CAD("datademissao"), "I")
                Call Nova_Linha() : mLinhas(ELmLinhas) = "Demissão: " & wd & "   Motivo: " & CStr(Val(xRow_CAD("motivodemissao") & ""))
                Call Linha_I_noFinal("S", 3, 128, "N")
            End If
            Call Linha_Endereco_Tabreg(0)
            Call Nova_Linha() : mLinhas(ELmLinhas) = "Endereço: " & wwsNew(1)
            Call Linha_I_noFinal("S", 3, 128, "N")

            ' The sections print in this order: salaries, dependants, vacations, absences. Each
            ' number is also the tabreg op1 that is read, except 0, which stands for the
            ' dependants list.
            For Each wParte As Integer In {5, 0, 3, 6}
                ' And binds tighter than Or, so each clause skips a section only when that
                ' section's own line (6 for salaries, 7 for dependants, 8 for vacations, 9 for
                ' absences) does not start with SIM.
                If wParte = 5 And Mid(Frm400x.lbl406b.Text, 1, 3) <> "SIM" Or wParte = 0 And Mid(Frm400x.lbl407b.Text, 1, 3) <> "SIM" Then Continue For
                If wParte = 3 And Mid(Frm400x.lbl408b.Text, 1, 3) <> "SIM" Or wParte = 6 And Mid(Frm400x.lbl409b.Text, 1, 3) <> "SIM" Then Continue For
                Call Nova_Linha() : mLinhas(ELmLinhas) = Linha_Tracos_II_126
                ' The section's position in the list picks its title: 5 maps to 1, "HISTÓRICO DE
                ' SALÁRIOS", and 6 maps to 4, "AFASTAMENTOS".
                Call Nova_Linha() : mLinhas(ELmLinhas) = Choose(Array.IndexOf(New Integer() {5, 0, 3, 6}, wParte) + 1, "HISTÓRICO DE SALÁRIOS", "DEPENDENTES", "FÉRIAS", "AFASTAMENTOS")
                If wParte = 0 Then
                    ' An empty field name lists every active dependant without the tax or
                    ' family-allowance flag filter.
                    Call Relato_Dependentes("")
                    Continue For
                End If
                Call ACCESS_DATASET("SELECT * FROM tabreg WHERE registro = ? AND op1 = ? ORDER BY data1i", "tabreg", "FOLHAnnn", xRow_CAD("registro"), wParte)
                wEventos = xTabREG
                For Each wEvento As DataRow In wEventos.Rows
                    w1s = RTrim(wEvento("data1i") & "")
                    ' The same 11110101 replacement as on the CTPS labels, so the first salary
                    ' shows the admission date.
                    If w1s = "11110101" Then w1s = RTrim(xRow_CAD("dataadmissao"))
                    Call BarraData(w1s, "I")
                    Call Nova_Linha()
                    If wParte = 5 Then
                        Call PONTUA(wEvento("ref2"), 2)
                        mLinhas(ELmLinhas) = Space(5) & wd & "   R$ " & wwsNew(1) & IIf(Val(wEvento("motivo") & "") > 0, "   Motivo: " & CStr(Val(wEvento("motivo") & "")), "")
                    Else
                        mLinhas(ELmLinhas) = Space(5) & wd & " a "
                        ' A data1f that reads as zero leaves the period open, printed as "(em
                        ' aberto)".
                        If Val(wEvento("data1f") & "") > 0 Then Call BarraData(wEvento("data1f"), "I") : mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & wd Else mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "(em aberto)"
                        ' Vacation records add their acquisition period only when data2i is set.
                        ' data2f is formatted as it stands, even if it is blank.
                        If wParte = 3 And Val(wEvento("data2i") & "") > 0 Then
                            Call BarraData(wEvento("data2i"), "I") : w1s = wd
                            Call BarraData(wEvento("data2f"), "I")
                            mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "   Período Aquisitivo: " & w1s & " a " & wd
                        End If
                        ' Absence records end with their comment text.
                        If wParte = 6 Then mLinhas(ELmLinhas) = mLinhas(ELmLinhas) & "   " & RTrim(wEvento("comentario") & "")
                    End If
                Next
            Next
            Call Linha_Assinatura("FUNCIONARIO", 2, 60, "N", "N", 132)
        Next

        Call Relato_Fim("Ficha de Registro")
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
