' Looks up a message code in a fixed table and shows it in FrmMSGx as a modal dialog. Each table
' entry packs code, header type, button set and text lines, separated by "|". MSGBOX_ROTINA fills
' placeholders from the caller's text and from the shared values wd, wwsNew(1) and Msg_Aviso, then
' wraps the text to 95 columns. It writes the header, lines and button flags into mFrmMsgL and
' mFrmMsgB, which Load_FrmMSG reads to build the form. The answer comes back through Resposta.
Partial Module SubRot

    ' ======================================================================================
    ' MENSAGENS do Lannelor.  Cada mensagem: "código|tipo|botões|linha 1|linha 2 ..."
    '   tipo   = AV (AVISO), AL (ALERTA), ER (ERRO) ou -- (sem cabeçalho)
    '   botões = OK (só OK) ou SN (SIM e NÃO, resposta vbYes / vbNo em Resposta)
    '   nas linhas:  {T} = texto passado pelo chamador   {WD} = wd (data já com barras)
    '                {W1} = wwsNew(1)                    {AVISO} = Msg_Aviso
    ' ======================================================================================
    Private ReadOnly Mensagens_Lannelor() As String = {
        "0008|ER|OK|ERRO na leitura dos Parâmetros do Sistema (FolhaFIX)|Lannelor vai ser FECHADO",
        "0009|AL|OK|{T}|Tecla NÃO permitida neste campo",
        "0020|AV|SN|Deseja realmente SAIR do Lannelor?",
        "0025|AV|OK|Vídeo de Ajuda NÃO encontrado neste computador|Use o Link do Vídeo na Internet",
        "0026|AV|OK|Programa de Conexão Remota (TeamViewer) NÃO instalado neste computador|Entre em contato com o Suporte do Lannelor",
        "0030|ER|OK|{T} INVÁLIDO|Confira os números digitados",
        "0032|ER|OK|{T}|Pasta NÃO encontrada:|{W1}|GRAVAÇÃO CANCELADA",
        "0033|ER|OK|Arquivo NÃO encontrado:|{T}",
        "0040|AL|OK|{T}|Faça esta Alteração pelo Menu: {W1}",
        "0050|ER|OK|NÃO encontrei a VERSÃO da Base de Dados: {T}|{AVISO}",
        "0051|ER|OK|Base de Dados DESATUALIZADA|É preciso atualizar para: {T}|Lannelor vai ser FECHADO",
        "0052|AL|OK|A Base de Dados é de uma VERSÃO mais NOVA que este Lannelor|Atualize o Programa Lannelor",
        "0090|AV|OK|OPERAÇÃO FINALIZADA:|{T}",
        "0091|AV|OK|Arquivo Gravado na Pasta:|{T}",
        "0102|ER|OK|{T}",
        "0500|AV|OK|NENHUM REGISTRO ENCONTRADO:|{T}",
        "0900|AV|OK|NADA FOI GRAVADO:|{T}",
        "0901|AV|OK|O Cálculo anterior{T}foi APAGADO|Faça o Novo Cálculo: R E C A L C U L A R",
        "0902|ER|OK|ERRO NA DATA {T}|Verifique as Datas informadas",
        "0999|AV|OK|Opção ainda NÃO disponível nesta Versão do Lannelor",
        "1001|AL|OK|Selecione pelo menos UM item:|{T}",
        "1002|AL|OK|Selecione APENAS UM item:|{T}",
        "1008|AV|OK|Existe apenas{T}|NÃO há outra opção para escolher",
        "1009|AL|OK|Campo Obrigatório NÃO informado:|{T}",
        "1010|AL|OK|{T}|Informação Obrigatória",
        "1011|AL|OK|Valor NÃO informado ou igual a ZERO:|{T}",
        "1012|ER|OK|DATA INVÁLIDA:|{T}|Use o formato DDMMAAAA",
        "1016|ER|OK|DATA POSTERIOR a HOJE|{T}",
        "1019|ER|OK|DATA ANTERIOR à ADMISSÃO do Funcionário|{T}",
        "1022|AL|SN|Confirma a EXCLUSÃO?|{T}",
        "1040|AL|SN|{T} igual a ZERO|Confirma assim mesmo?",
        "1055|AV|OK|{T}|Adiantamento(s) APAGADO(S)",
        "1101|AV|OK|{T}",
        "1103|AV|OK|{T}",
        "1201|AL|OK|Esta Empresa NÃO trabalha com FILIAIS|ou nenhuma Filial foi cadastrada",
        "1211|AL|OK|Esta Empresa NÃO trabalha com CENTROS DE CUSTO|Verifique os Parâmetros da Empresa",
        "1221|AL|OK|Esta Empresa NÃO trabalha com LOCAIS DE TRABALHO|Verifique os Parâmetros da Empresa",
        "1370|AL|SN|Confirma a EXCLUSÃO MANUAL de Remessas do eSocial?|As Remessas excluídas NÃO poderão ser recuperadas",
        "1602|AV|OK|Funcionário SEM MOVIMENTO no Período|Ficha Financeira NÃO impressa",
        "1701|AL|OK|Esta Verba JÁ ESTÁ na lista do Movimento Fixo",
        "1998|AL|OK|Cadastre primeiro os Funcionários|Menu 1-2-1",
        "2000|AL|OK|NENHUM FUNCIONÁRIO SELECIONADO|{T}",
        "2001|AL|OK|NÃO foi encontrado Funcionário ATIVO|Verifique o Registro ou o Nome informado",
        "2002|AL|OK|Selecione APENAS 1 Funcionário|{T}",
        "2003|AL|OK|{T}",
        "2004|AL|OK|{T}",
        "2007|AL|OK|Funcionário JÁ ESTÁ na lista dos Selecionados",
        "2008|AL|OK|Funcionário JÁ ESTÁ AFASTADO|Informe primeiro o RETORNO do Afastamento",
        "2009|AL|OK|Funcionário AFASTADO desde {WD}|{T}",
        "2010|AL|OK|{T}",
        "2020|AL|OK|Funcionário DEMITIDO em {WD}|{T}",
        "2021|AL|OK|Selecione Funcionários OU Centros de Custo/Locais de Trabalho|NÃO os dois ao mesmo tempo",
        "2051|AL|OK|NÃO há FÉRIAS marcadas nesta Folha|{T}",
        "2052|AV|OK|Funcionário com FÉRIAS nesta Folha|{T}",
        "2053|AL|OK|As FÉRIAS NÃO começam nesta Folha|{T}",
        "2100|AV|SN|Confirma a Gravação de {T}?",
        "2102|AL|SN|Confirma {T}?",
        "2200|AL|OK|Campo Obrigatório NÃO informado ou inválido:|{T}",
        "2201|AL|OK|{T}",
        "2222|AL|SN|Data FORA do Período desta Folha|{T}|Confirma assim mesmo?",
        "2224|ER|OK|Data FORA do Período desta Folha|GRAVAÇÃO CANCELADA",
        "2251|ER|OK|Data INVÁLIDA ou FORA do Período desta Folha|{T}",
        "2252|ER|OK|Mês/Ano ANTERIOR à Folha Atual|Informe um Mês/Ano a partir da Folha Atual",
        "2253|ER|OK|Data POSTERIOR ao final desta Folha",
        "2255|ER|OK|Data ANTERIOR à ADMISSÃO do Funcionário|Admitido em {T}",
        "2256|ER|OK|Data POSTERIOR à DEMISSÃO do Funcionário|Demitido em {T}",
        "2257|ER|OK|Período coincide com FÉRIAS do Funcionário|Férias: {T}",
        "2258|ER|OK|Período coincide com SUSPENSÃO do Funcionário|Suspensão: {T}",
        "2259|ER|OK|Período coincide com FALTA do Funcionário|Falta em {T}",
        "2260|ER|OK|O dia {WD} NÃO é dia de TRABALHO do Funcionário|Verifique a Data {T}",
        "2261|AL|SN|Data FORA do Período de Faltas desta Folha|{T}?",
        "2263|ER|OK|Data FORA do Período de Faltas desta Folha|{T}",
        "2505|ER|OK|Saldo RESCISÓRIO está NEGATIVO|Verifique os Descontos da Rescisão",
        "3004|ER|OK|Número INVÁLIDO:|{T}|Confira os Dígitos",
        "3201|ER|OK|Certificado Digital NÃO encontrado|{T}",
        "3203|ER|OK|Assinatura cancelada pelo Usuário|{T}",
        "3205|ER|OK|Chave do Certificado Digital NÃO existe|{T}",
        "3219|ER|OK|ERRO na Assinatura com o Certificado Digital|{T}",
        "4005|AV|OK|{T} APAGADOS",
        "4101|AL|OK|Escolha primeiro a CIDADE|Depois escolha o BAIRRO",
        "5000|AL|OK|Limite de 50 Eventos por Remessa do eSocial atingido|{T}|Grave outra Remessa para os demais",
        "5001|AV|OK|{T}",
        "6050|AL|OK|NENHUMA PENSIONISTA ATIVA|{T}",
        "6051|AL|OK|NENHUMA PENSIONISTA ATIVA",
        "6052|AV|OK|Funcionário com MAIS DE UMA PENSIONISTA|{T}",
        "6053|AL|OK|Funcionário SEM PENSIONISTA ATIVA|{T}",
        "6101|AV|OK|Adiantamentos: {T}",
        "6102|AL|OK|Empresa SEM Adiantamentos configurados|Verifique os Parâmetros da Empresa",
        "6202|AL|OK|Empresa NÃO trabalha com VALE TRANSPORTE|Verifique os Parâmetros da Empresa",
        "9990|AV|OK|Empresa DESATIVADA|Lannelor vai ser FECHADO",
        "9991|AL|OK|Empresa DESATIVADA|Acesso NÃO permitido",
        "9999|ER|OK|ERRO INTERNO do Lannelor:|{T}|Anote o número e informe ao Suporte",
        "xxxx|--|OK|{T}"}

    ''' <summary>
    ''' Mostra a mensagem wCodigo no FrmMSG (Load_FrmMSG) e espera o clique. A resposta fica em
    ''' Resposta (vbOK, vbYes, vbNo ...). Um código fora da tabela mostra só o texto.
    ''' </summary>
    Public Sub MSGBOX_ROTINA(wCodigo As String, wTexto As String)
        ' Pushes the routine name, with the code, onto the LocalPro stack. The matching pop at the
        ' end must run on every path, or the stack index drifts.
        ELLocal += 1 : LocalPro(ELLocal) = "SUBROT = MSGBOX_ROTINA " & wCodigo

        ' These are the defaults for a code not in the table: an AV header, an OK button and one
        ' line holding only the caller's text. wPartes(0) keeps the code as passed, so it still
        ' appears in the header.
        Dim wPartes() As String = {wCodigo, "AV", "OK", "{T}"}
        For Each wMensagem As String In Mensagens_Lannelor
            ' The trailing "|" makes the match exact on the whole code, so "002" cannot match
            ' "0020|". The first match wins. Every table entry has at least four fields, so
            ' indexes 0 to 3 always exist.
            If wMensagem.StartsWith(wCodigo & "|") Then wPartes = wMensagem.Split("|"c) : Exit For
        Next

        ' Linhas da mensagem: marcadores trocados, textos com vbLf quebrados e cada linha
        ' cortada em 95 colunas. Load_FrmMSG mostra até 5.
        Dim wLinhas As New List(Of String)
        ' Fields 0 to 2 are code, type and buttons, so text lines start at index 3.
        For p As Integer = 3 To wPartes.Length - 1
            ' {T} is replaced first, so a {WD}, {W1} or {AVISO} inside the caller's own text is
            ' also expanded by the later replacements. The & "" turns a Nothing value into an
            ' empty string before it is inserted.
            Dim wLinha As String = wPartes(p).Replace("{T}", wTexto & "").Replace("{WD}", wd & "").Replace("{W1}", wwsNew(1) & "").Replace("{AVISO}", Msg_Aviso & "")
            ' Removing CR and then splitting on LF makes CRLF and bare LF both start a new line.
            For Each wPedaco As String In wLinha.Replace(vbCr, "").Split(CChar(vbLf))
                wPedaco = Trim(wPedaco)
                Do While Len(wPedaco) > 95
                    ' InStrRev searches backward from column 95, so the break falls on the last
                    ' space within the first 95 characters. With a space at column 90, the first
                    ' 90 characters are kept and RTrim leaves 89. Wrapping then continues from
                    ' column 91.
                    Dim wCorte As Integer = InStrRev(wPedaco, " ", 95)
                    ' With no space, or only a space in column 1, the text is cut hard at column
                    ' 95 so the loop still advances.
                    If wCorte < 2 Then wCorte = 95
                    wLinhas.Add(RTrim(Mid(wPedaco, 1, wCorte)))
                    wPedaco = Trim(Mid(wPedaco, wCorte + 1))
                Loop
                ' Empty pieces are skipped, so blank lines in the text or template do not take a
                ' slot.
                If wPedaco <> "" Then wLinhas.Add(wPedaco)
            Next
        Next

        ' The header slot holds type and code, for example "ER=0902".
        mFrmMsgL(0) = wPartes(1) & "=" & wPartes(0)
        For x As Integer = 1 To 5
            ' Only the first five wrapped lines are used; any further lines are dropped. Used
            ' slots get the "S02" prefix, and unused ones are set to "N".
            If x <= wLinhas.Count Then mFrmMsgL(x) = "S02" & wLinhas(x - 1) Else mFrmMsgL(x) = "N"
            ' All five button flags are reset, so flags left by an earlier message do not carry
            ' over.
            mFrmMsgB(x) = "N"
        Next
        ' A button set of SN turns on slots 2 and 3. Any other value, including the OK used by the
        ' defaults, turns on slot 1 only.
        If wPartes(2) = "SN" Then
            mFrmMsgB(2) = "S02" : mFrmMsgB(3) = "S02"
        Else
            mFrmMsgB(1) = "S02"
        End If

        ' The line and button arrays must be fully set before this call, because the form is built
        ' from them.
        Call Load_FrmMSG()

        ' Load_FrmMSG abre o FrmMSG sem esperar; aqui ele é reaberto como diálogo para que o
        ' chamador só continue depois do clique em um dos botões.
        FrmMSGx.Hide()
        ' Every button is moved to the OK button's row. The client height is then cut to 15 pixels
        ' below that row, so no empty space is left under the buttons.
        FrmMSGx.cmdSIM.Top = FrmMSGx.cmdOK.Top
        FrmMSGx.cmdNAO.Top = FrmMSGx.cmdOK.Top
        FrmMSGx.cmd4.Top = FrmMSGx.cmdOK.Top
        FrmMSGx.cmd5.Top = FrmMSGx.cmdOK.Top
        FrmMSGx.ClientSize = New Size(FrmMSGx.ClientSize.Width, FrmMSGx.cmdOK.Top + FrmMSGx.cmdOK.Height + 15)
        ' Resposta is cleared before the dialog opens, so an answer from an earlier message is not
        ' read back as this one.
        Resposta = 0
        ' ShowDialog cannot open a form that is already visible, which is why the form is hidden
        ' first. Execution stays here until the dialog closes.
        FrmMSGx.ShowDialog()

        ' Pops the name pushed on entry; the index is floored at zero.
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
