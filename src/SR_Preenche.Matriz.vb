Partial Module SR_Preenche

    ' Códigos de Recolhimento do SEFIP (Manual da GFIP/SEFIP), carregados por
    ' Preenche_Matriz_CodigoRecolhimento: "115 - texto". ELfgts_CodRec é a quantidade.
    Public mFGTS_CodRec(40) As String

    ''' <summary>
    ''' Texto de um campo da linha lida, vazio quando o campo é nulo ou não existe (também para
    ''' SR_LOAD, SR_FGTS84 e FrmRegSel).
    ''' </summary>
    Friend Function Preenche_Campo(ByVal wRow As System.Data.DataRow, ByVal wCampo As String) As String
        If wRow Is Nothing Then Return ""
        If wRow.Table.Columns.Contains(wCampo) = False Then Return ""
        If wRow.IsNull(wCampo) Then Return ""
        Return CStr(wRow(wCampo))
    End Function

    ''' <summary>
    ''' Corta ou completa com brancos o texto até o tamanho pedido, para as colunas fixas das
    ''' matrizes.
    ''' </summary>
    Private Function Preenche_Ajusta(ByVal wTexto As String, ByVal wTamanho As Integer) As String
        wTexto = RTrim(wTexto)
        If Len(wTexto) >= wTamanho Then Return Mid(wTexto, 1, wTamanho)
        Return wTexto & Space(wTamanho - Len(wTexto))
    End Function

    ''' <summary>
    ''' Cidades (tabtab, tabela 1): acesso nas colunas 1-6, " - ", nome nas colunas 10-39 e o
    ''' código do município (RAIS/IBGE) nas colunas 41-47.
    ''' </summary>
    Public Sub Preenche_Matriz_Cidades()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_Matriz_Cidades"

        Dim wTab As Short = TabTab
        Dim wAcesso As Integer = Acesso_TABTAB

        TabTab = 1 : Acesso_TABTAB = 0
        Call Leitura_TABTAB("", "nome")

        ELCidades = 0
        For z9 As Integer = 0 To xTabTab.Rows.Count - 1
            xRow_TABTAB = xTabTab.Rows(z9)
            Call ZeroAntes(xRow_TABTAB("acesso"), 6)
            ELCidades = ELCidades + 1
            mCidades(ELCidades) = CampoZero & " - " & Preenche_Ajusta(Preenche_Campo(xRow_TABTAB, "nome"), 30) & " " & Preenche_Ajusta(Preenche_Campo(xRow_TABTAB, "codigo"), 7) & " " & Preenche_Campo(xRow_TABTAB, "situacao")
        Next

        TabTab = wTab : Acesso_TABTAB = wAcesso

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Bairros (tabtab, tabela 2): acesso nas colunas 1-6, " - ", nome nas colunas 10-39 e o
    ''' acesso da cidade do bairro (campo codigo) nas colunas 41-46.
    ''' </summary>
    Public Sub Preenche_Matriz_Bairros()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_Matriz_Bairros"

        Dim wTab As Short = TabTab
        Dim wAcesso As Integer = Acesso_TABTAB
        Dim wCidade As Integer = Acesso_TABTAB_Cidade

        TabTab = 2 : Acesso_TABTAB = 0 : Acesso_TABTAB_Cidade = 0
        Call Leitura_TABTAB("", "nome")

        ELBairros = 0
        For z9 As Integer = 0 To xTabTab.Rows.Count - 1
            xRow_TABTAB = xTabTab.Rows(z9)
            Call ZeroAntes(xRow_TABTAB("acesso"), 6)
            ELBairros = ELBairros + 1
            mBairros(ELBairros) = CampoZero & " - " & Preenche_Ajusta(Preenche_Campo(xRow_TABTAB, "nome"), 30) & " " & Preenche_Ajusta(Preenche_Campo(xRow_TABTAB, "codigo"), 6)
        Next

        TabTab = wTab : Acesso_TABTAB = wAcesso : Acesso_TABTAB_Cidade = wCidade

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Bancos (tabbanco) indexados pelo próprio número do banco: colunas 1-3 o número e 4-33 o
    ''' nome, e os tipos de conta de cada banco em mBancoTipoConta. ELBanco fica com a quantidade
    ''' de bancos lidos.
    ''' </summary>
    Public Sub Preenche_Matriz_Bancos()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_Matriz_Bancos"

        Call Leitura_TABBANCO(0)

        ELBanco = 0
        For z9 As Integer = 0 To xTabBanco.Rows.Count - 1
            xRow_Banco = xTabBanco.Rows(z9)
            Dim wNumero As Integer = Val(Preenche_Campo(xRow_Banco, "banco_numero"))
            If wNumero > 0 And wNumero <= UBound(mBancos) Then
                Call ZeroAntes(wNumero, 3)
                mBancos(wNumero) = CampoZero & Preenche_Ajusta(Preenche_Campo(xRow_Banco, "banco_nome"), 30)
                ' Tipos de conta aceitos: 1 corrente, 2 salário, 3 poupança e, na Caixa (104),
                ' 4 conta Caixa Fácil.
                If wNumero <= UBound(mBancoTipoConta) Then
                    If wNumero = 104 Then mBancoTipoConta(wNumero) = "1234" Else mBancoTipoConta(wNumero) = "123"
                End If
                ELBanco = ELBanco + 1
            End If
        Next

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Centros de custo (tabcc) em mCC e, para a lista da tela, em mselCC: código nas colunas 1-16,
    ''' " - " e o nome.
    ''' </summary>
    Public Sub Preenche_Matriz_CC(ByVal wSituacao As String, ByVal wClassifica As String)
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_Matriz_CC"

        Call Leitura_TabCC(Preenche_Situacao(wSituacao), "", wClassifica)

        ELcc = 0 : ELselCC = 0
        For z9 As Integer = 0 To xTabCC.Rows.Count - 1
            xRow_CC = xTabCC.Rows(z9)
            ELcc = ELcc + 1
            mCC(ELcc) = Preenche_Ajusta(Preenche_Campo(xRow_CC, "codigo"), 16) & " - " & RTrim(Preenche_Campo(xRow_CC, "nome"))
            ELselCC = ELselCC + 1
            mselCC(ELselCC) = mCC(ELcc)
        Next

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Centros de custo para a listagem simplificada: código (16), " - ", nome (40) e o tomador de
    ''' serviço vinculado.
    ''' </summary>
    Public Sub Preenche_Matriz_CC_Tomador(ByVal wSituacao As String, ByVal wClassifica As String)
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_Matriz_CC_Tomador"

        Call Leitura_TabCC(Preenche_Situacao(wSituacao), "", wClassifica)

        ELcc = 0
        For z9 As Integer = 0 To xTabCC.Rows.Count - 1
            xRow_CC = xTabCC.Rows(z9)
            ELcc = ELcc + 1
            w1s = RTrim(Preenche_Campo(xRow_CC, "tomador"))
            If w1s = "0" Then w1s = ""
            If w1s <> "" Then w1s = "Tomador: " & w1s
            mCCTomador(ELcc) = Preenche_Ajusta(Preenche_Campo(xRow_CC, "codigo"), 16) & " - " & Preenche_Ajusta(Preenche_Campo(xRow_CC, "nome"), 40) & " " & w1s
        Next

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' "ATIVOS"/"ATIVO" lê a situação A, "DESATIVADOS"/"DESATIVADO" a situação D e qualquer outro
    ''' valor todas.
    ''' </summary>
    Private Function Preenche_Situacao(ByVal wSituacao As String) As String
        wSituacao = UCase(RTrim(wSituacao))
        If wSituacao = "A" Or Mid(wSituacao, 1, 5) = "ATIVO" Then Return "A"
        If wSituacao = "D" Or Mid(wSituacao, 1, 9) = "DESATIVAD" Then Return "D"
        Return ""
    End Function

    ''' <summary>
    ''' Contribuintes individuais (tabci) em mCI: acesso nas colunas 1-6, " - ", nome (40), CPF (11)
    ''' e a categoria.
    ''' </summary>
    Public Sub Preenche_Matriz_CI(ByVal wSituacao As String)
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_Matriz_CI"

        w1s = Preenche_Situacao(wSituacao)
        SQLTEXTO = "SELECT * FROM tabci"
        If w1s = "A" Then SQLTEXTO = SQLTEXTO & " WHERE situacao <> 'D'"
        If w1s = "D" Then SQLTEXTO = SQLTEXTO & " WHERE situacao = 'D'"
        SQLTEXTO = SQLTEXTO & " ORDER BY nome"
        Call ACCESS_DATASET(SQLTEXTO, "tabci", "folhafix")

        ELCI = 0
        For z9 As Integer = 0 To xtabci.Rows.Count - 1
            xRow_CI = xtabci.Rows(z9)
            Call ZeroAntes(xRow_CI("acesso"), 6)
            ELCI = ELCI + 1
            mCI(ELCI) = CampoZero & " - " & Preenche_Ajusta(Preenche_Campo(xRow_CI, "nome"), 40) & " " & Preenche_Ajusta(Preenche_Campo(xRow_CI, "cpf"), 11) & " " & Preenche_Campo(xRow_CI, "categoria")
        Next

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Movimentos dos contribuintes individuais (tabcim) da folha aberta em mselCIm: registro
    ''' (colunas 1-6), data (7-14, DDMMAAAA), valor formatado (15-28), acesso do movimento (31-38) e
    ''' o nome do contribuinte e o histórico. wTipo "OUTRAS" lê só os de outras fontes (cnpj
    ''' preenchido), "NORMAL" só os da empresa; wAcessoCI maior que zero lê apenas esse
    ''' contribuinte. wComDesativados "N" deixa de fora os movimentos desativados.
    ''' </summary>
    Public Sub Preenche_Matriz_CIM(ByVal wSituacao As String, ByVal wTipo As String, ByVal wAcessoCI As Long, ByVal wClassifica As String, ByVal wComDesativados As String)
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_Matriz_CIM"

        Dim wValores As New List(Of Object)
        SQLTEXTO = "SELECT * FROM tabcim WHERE folha = ?"
        wValores.Add(FolhaUSU)
        If UCase(wTipo) = "OUTRAS" Then SQLTEXTO = SQLTEXTO & " AND cnpj <> '0'"
        If UCase(wTipo) = "NORMAL" Then SQLTEXTO = SQLTEXTO & " AND cnpj = '0'"
        If wAcessoCI > 0 Then
            SQLTEXTO = SQLTEXTO & " AND registro = ?"
            wValores.Add(wAcessoCI)
        End If
        If Preenche_Situacao(wSituacao) = "A" Or UCase(wComDesativados) = "N" Then SQLTEXTO = SQLTEXTO & " AND situacao <> 'D'"
        If RTrim(wClassifica) <> "" Then SQLTEXTO = SQLTEXTO & " ORDER BY " & wClassifica
        Call ACCESS_DATASET(SQLTEXTO, "tabcim", "FOLHAnnn", wValores.ToArray())

        ELselCIM = 0
        For z9 As Integer = 0 To xtabcim.Rows.Count - 1
            xRow_CIm = xtabcim.Rows(z9)
            Call ZeroAntes(xRow_CIm("registro"), 6)
            Dim wLinha As String = CampoZero
            w1s = Preenche_Campo(xRow_CIm, "datamov")
            wLinha = wLinha & Preenche_Ajusta(Mid(w1s, 7, 2) & Mid(w1s, 5, 2) & Mid(w1s, 1, 4), 8)
            Call PONTUA(Val(Preenche_Campo(xRow_CIm, "valor")), 2)
            wLinha = wLinha & Space(14 - Len(Mid(wwsNew(1), 1, 14))) & Mid(wwsNew(1), 1, 14) & "  "
            Call ZeroAntes(xRow_CIm("acesso"), 8)
            wLinha = wLinha & CampoZero & " "
            Dim wNome As String = ""
            For z8 As Integer = 1 To ELCI
                If Val(Mid(mCI(z8), 1, 6)) = Val(Preenche_Campo(xRow_CIm, "registro")) Then
                    wNome = Mid(mCI(z8), 10, 40)
                    Exit For
                End If
            Next
            wLinha = wLinha & Preenche_Ajusta(wNome, 40) & " " & RTrim(Preenche_Campo(xRow_CIm, "historico"))
            ELselCIM = ELselCIM + 1
            mselCIm(ELselCIM) = wLinha
        Next

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Códigos de recolhimento do SEFIP em mFGTS_CodRec, "código - descrição".
    ''' </summary>
    Public Sub Preenche_Matriz_CodigoRecolhimento()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_Matriz_CodigoRecolhimento"

        ELfgts_CodRec = 0
        For Each wCodigo As String In New String() {
            "115 - Recolhimento ao FGTS e informações à Previdência Social",
            "130 - Trabalhador avulso portuário (recolhimento ao FGTS e Previdência)",
            "135 - Trabalhador avulso não portuário (recolhimento ao FGTS e Previdência)",
            "145 - Recolhimento ao FGTS de diferenças apuradas pela CAIXA",
            "150 - Empresa prestadora de serviços com cessão de mão de obra",
            "155 - Obra de construção civil - empreitada parcial ou sub-empreitada",
            "211 - Declaração para a Previdência Social de cooperativa de trabalho",
            "307 - Recolhimento de parcelamento de débito com o FGTS",
            "317 - Parcelamento de débito com o FGTS - empresa com tomador",
            "327 - Parcelamento de débito com o FGTS priorizando valores de competência",
            "337 - Parcelamento de débito com o FGTS de competência com tomador",
            "345 - Parcelamento de débito com o FGTS - contribuição social",
            "418 - Recolhimento recursal para o FGTS",
            "604 - Recolhimento ao FGTS de entidades com fins filantrópicos",
            "608 - Dirigente sindical - informações à Previdência Social",
            "640 - Cooperativa de trabalho - contribuição descontada do cooperado",
            "650 - Reclamatória trabalhista / dissídio coletivo / anistia",
            "660 - Exclusivamente para a Previdência Social - empresa sem FGTS"}
            ELfgts_CodRec = ELfgts_CodRec + 1
            mFGTS_CodRec(ELfgts_CodRec) = wCodigo
        Next

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Os requisitos do EPI do leiaute do S-2240 do eSocial, na ordem das respostas gravadas nas
    ''' posições 4 a 8 do campotxt24 das condições diferenciadas de trabalho.
    ''' </summary>
    Public Sub Preenche_Matriz_EPI()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_Matriz_EPI"

        mEPI(1) = "Foi tentada a implementação de medidas de proteção coletiva, de caráter administrativo ou de organização, optando-se pelo EPI por inviabilidade técnica, insuficiência ou interinidade, ou ainda em caráter complementar ou emergencial?"
        mEPI(2) = "Foram observadas as condições de funcionamento do EPI ao longo do tempo, conforme especificação técnica do fabricante nacional ou importador, ajustadas às condições de campo?"
        mEPI(3) = "Foi observado o uso ininterrupto do EPI ao longo do tempo, conforme especificação técnica do fabricante nacional ou importador, ajustadas às condições de campo?"
        mEPI(4) = "Foi observado o prazo de validade do CA no momento da compra do EPI?"
        mEPI(5) = "É observada a periodicidade de troca definida pelo fabricante nacional ou importador e/ou programas ambientais, comprovada mediante recibo assinado pelo usuário em época própria?"

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Folhas (tabfolhas) do intervalo wFolhaI a wFolhaF (AAAAMM) em mselFOLHAS: folha nas colunas
    ''' 1-6, situação na 7, sequência nas 8-9 e tipo na 10. Sem intervalo, toma o ano wAno.
    ''' wSituacao limita as situações (por exemplo "L" só as fechadas). wCom13 "NAO" deixa de fora
    ''' as folhas de 13º salário (tipos 1 e 2); wLayout diferente de "SIMPLES" acrescenta o mês por
    ''' extenso.
    ''' </summary>
    Public Sub Preenche_Matriz_Folhas_Selecionadas(ByVal wCom13 As String, ByVal wFolhaI As String, ByVal wFolhaF As String, ByVal wLayout As String, ByVal wAno As Integer, ByVal wSituacao As String)
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_Matriz_Folhas_Selecionadas"

        If Val(wFolhaI) = 0 Then wFolhaI = Str(wAno) & "01"
        If Val(wFolhaF) = 0 Then wFolhaF = Str(wAno) & "13"

        Dim wValores As New List(Of Object)
        SQLTEXTO = "SELECT * FROM tabfolhas WHERE folha >= ? AND folha <= ?"
        wValores.Add(Val(wFolhaI))
        wValores.Add(Val(wFolhaF))
        If RTrim(wSituacao) <> "" Then
            SQLTEXTO = SQLTEXTO & " AND ("
            For z8 As Integer = 1 To Len(RTrim(wSituacao))
                If z8 > 1 Then SQLTEXTO = SQLTEXTO & " OR "
                SQLTEXTO = SQLTEXTO & "situacao = ?"
                wValores.Add(Mid(wSituacao, z8, 1))
            Next
            SQLTEXTO = SQLTEXTO & ")"
        End If
        SQLTEXTO = SQLTEXTO & " ORDER BY folha, folhaseq"
        Call ACCESS_DATASET(SQLTEXTO, "tabfolhas", "FOLHAnnn", wValores.ToArray())

        ELselFOLHAS = 0
        For z9 As Integer = 0 To xTabFolhas.Rows.Count - 1
            xRow_Folha = xTabFolhas.Rows(z9)
            w1s = Preenche_Campo(xRow_Folha, "folhatipo")
            If UCase(wCom13) = "NAO" And (w1s = "1" Or w1s = "2") Then Continue For
            Call ZeroAntes(xRow_Folha("folha"), 6)
            Dim wLinha As String = CampoZero & Preenche_Ajusta(Preenche_Campo(xRow_Folha, "situacao"), 1)
            Call ZeroAntes(Val(Preenche_Campo(xRow_Folha, "folhaseq")), 2)
            wLinha = wLinha & CampoZero & Preenche_Ajusta(w1s, 1)
            If UCase(wLayout) <> "SIMPLES" Then
                Call BarraData_FolhaMesAno(xRow_Folha("folha"))
                wLinha = wLinha & " - " & wd
            End If
            ELselFOLHAS = ELselFOLHAS + 1
            mselFOLHAS(ELselFOLHAS) = wLinha
        Next

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Funções (tabfuncao) em mFUNCAO: acesso nas colunas 1-6, " - ", nome nas colunas 10-34 e o
    ''' CBO nas colunas 35-40. O nome completo fica também em Funcao50, pelo acesso.
    ''' </summary>
    Public Sub Preenche_Matriz_Funcoes(ByVal wSituacao As String)
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_Matriz_Funcoes"

        w1s = Preenche_Situacao(wSituacao)
        SQLTEXTO = "SELECT * FROM tabfuncao"
        If w1s = "A" Then SQLTEXTO = SQLTEXTO & " WHERE situacao <> 'D'"
        If w1s = "D" Then SQLTEXTO = SQLTEXTO & " WHERE situacao = 'D'"
        SQLTEXTO = SQLTEXTO & " ORDER BY nome"
        Call ACCESS_DATASET(SQLTEXTO, "tabfuncao", "folhafix")

        ELFuncao = 0
        For z9 As Integer = 0 To xtabFuncao.Rows.Count - 1
            xRow_Funcao = xtabFuncao.Rows(z9)
            Call ZeroAntes(xRow_Funcao("acesso"), 6)
            ELFuncao = ELFuncao + 1
            mFUNCAO(ELFuncao) = CampoZero & " - " & Preenche_Ajusta(Preenche_Campo(xRow_Funcao, "nome"), 25) & Preenche_Ajusta(Preenche_Campo(xRow_Funcao, "cbo"), 6)
            Dim wAcesso As Integer = Val(Preenche_Campo(xRow_Funcao, "acesso"))
            If wAcesso > 0 And wAcesso <= UBound(Funcao50) Then Funcao50(wAcesso) = RTrim(Preenche_Campo(xRow_Funcao, "nome"))
        Next

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Horários (tabhorario) em mHora, na posição do próprio acesso: acesso nas colunas 1-6, " - ",
    ''' nome a partir da coluna 10 (40 colunas) e a situação. ELHora fica com o maior acesso, de
    ''' modo que mHora(Acesso_TabHORA) e a busca de 1 a ELHora encontram o mesmo horário.
    ''' </summary>
    Public Sub Preenche_Matriz_Hora(ByVal wSituacao As String)
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_Matriz_Hora"

        w1s = Preenche_Situacao(wSituacao)
        Dim wValores As New List(Of Object)
        SQLTEXTO = "SELECT * FROM tabhorario"
        If w1s <> "" Then
            SQLTEXTO = SQLTEXTO & " WHERE situacao = ?"
            wValores.Add(w1s)
        End If
        SQLTEXTO = SQLTEXTO & " ORDER BY acesso"
        Call ACCESS_DATASET(SQLTEXTO, "tabhorario", "folhafix", wValores.ToArray())

        For z8 As Integer = 1 To ELHora
            mHora(z8) = ""
        Next
        ELHora = 0
        For z9 As Integer = 0 To xTabHora.Rows.Count - 1
            xRow_Hora = xTabHora.Rows(z9)
            Dim wAcesso As Integer = Val(Preenche_Campo(xRow_Hora, "acesso"))
            If wAcesso > 0 And wAcesso <= UBound(mHora) Then
                Call ZeroAntes(wAcesso, 6)
                mHora(wAcesso) = CampoZero & " - " & Preenche_Ajusta(Preenche_Campo(xRow_Hora, "nome"), 40) & Preenche_Campo(xRow_Hora, "situacao")
                If wAcesso > ELHora Then ELHora = wAcesso
            End If
        Next

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Uma linha de mRegCAD para o funcionário de xRow_CAD2. Registro nas colunas 1-6 e, para cada
    ''' código de 3 dígitos pedido em wCampos: 012 filial (7-12), 102 nome (7-46), 154 data de
    ''' admissão (47-54), 158 data de demissão (55-62), 402 PIS (161-172), 501 CPF (7-17) e 901 o
    ''' mês da demissão AAAAMM (7-12). Sempre: vínculo (176-178), tomador (181-194), centro de
    ''' custo (201-216) e filial (222-227), usados pelos filtros dos relatórios.
    ''' </summary>
    Private Function Preenche_Linha_RegCAD(ByVal wCampos As String) As String
        Dim wLinha As String = Space(230)
        Call ZeroAntes(xRow_CAD2("registro"), 6)
        Mid(wLinha, 1, 6) = CampoZero
        For z8 As Integer = 1 To Len(RTrim(wCampos)) Step 3
            Select Case Mid(wCampos, z8, 3)
                Case "012" : Mid(wLinha, 7, 6) = Preenche_Ajusta(Preenche_Campo(xRow_CAD2, "filialw"), 6)
                Case "102" : Mid(wLinha, 7, 40) = Preenche_Ajusta(Preenche_Campo(xRow_CAD2, "nome"), 40)
                Case "154" : Mid(wLinha, 47, 8) = Preenche_Ajusta(Preenche_Campo(xRow_CAD2, "dataadmissao"), 8)
                Case "158" : Mid(wLinha, 55, 8) = Preenche_Ajusta(Preenche_Campo(xRow_CAD2, "datademissao"), 8)
                Case "402" : Mid(wLinha, 161, 12) = Preenche_Ajusta(Preenche_Campo(xRow_CAD2, "pis"), 12)
                Case "501" : Mid(wLinha, 7, 11) = Preenche_Ajusta(Preenche_Campo(xRow_CAD2, "cpf"), 11)
                Case "901"
                    w1s = Preenche_Campo(xRow_CAD2, "datademissao")
                    If Val(w1s) > 0 Then Mid(wLinha, 7, 6) = Mid(w1s, 1, 6)
            End Select
        Next
        Mid(wLinha, 176, 3) = Preenche_Ajusta(Preenche_Campo(xRow_CAD2, "vinculo"), 3)
        Mid(wLinha, 181, 14) = Preenche_Ajusta(Preenche_Campo(xRow_CAD2, "tomadorw_cnpj"), 14)
        Mid(wLinha, 201, 16) = Preenche_Ajusta(Preenche_Campo(xRow_CAD2, "centrocustow"), 16)
        Mid(wLinha, 222, 6) = Preenche_Ajusta(Preenche_Campo(xRow_CAD2, "filialw"), 6)
        Return wLinha
    End Function

    ''' <summary>
    ''' Todos os funcionários da empresa em mRegCAD (ELCAD), com os campos pedidos em wCampos (veja
    ''' Preenche_Linha_RegCAD). A leitura usa a segunda tabela do cadastro, para não trocar o
    ''' xTabCAD que o chamador estiver percorrendo.
    ''' </summary>
    Public Sub Preenche_Matriz_TABCAD_Selecionando(ByVal wCampos As String)
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_Matriz_TABCAD_Selecionando"

        Dim wnTabCAD As Short = nTabCAD
        Dim wSQL As String = SQLTEXTO
        nTabCAD = 2
        SQLTEXTO = "SELECT * FROM tabcad ORDER BY registro"
        Call ACCESS_DATASET(SQLTEXTO, "tabcad", "FOLHAnnn")

        ELCAD = 0
        For z9 As Integer = 0 To xTabCAD2.Rows.Count - 1
            xRow_CAD2 = xTabCAD2.Rows(z9)
            ELCAD = ELCAD + 1
            mRegCAD(ELCAD) = Preenche_Linha_RegCAD(wCampos)
        Next

        nTabCAD = wnTabCAD
        SQLTEXTO = wSQL

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Funcionários admitidos até o fim da folha aberta em mRegCAD, com nome, datas e o tomador de
    ''' serviço (colunas 181-194) já gravado no cadastro, ordenados pelo tomador.
    ''' </summary>
    Public Sub Preenche_Matriz_TABCAD_Tomador()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_Matriz_TABCAD_Tomador"

        Dim wnTabCAD As Short = nTabCAD
        Dim wSQL As String = SQLTEXTO
        nTabCAD = 2
        SQLTEXTO = "SELECT * FROM tabcad WHERE dataadmissao <= ? ORDER BY tomadorw_cnpj_tipo, tomadorw_cnpj, registro"
        Call ACCESS_DATASET(SQLTEXTO, "tabcad", "FOLHAnnn", FolhaUSU_DataF)

        ELCAD = 0
        For z9 As Integer = 0 To xTabCAD2.Rows.Count - 1
            xRow_CAD2 = xTabCAD2.Rows(z9)
            ELCAD = ELCAD + 1
            mRegCAD(ELCAD) = Preenche_Linha_RegCAD("102154158")
        Next

        nTabCAD = wnTabCAD
        SQLTEXTO = wSQL

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Linhas da tabela TabTab em mselTABTAB (ELtabtab). Cada linha começa pelo acesso (wComAcesso
    ''' "S") ou pelo código, com 6 dígitos, depois " - " e o campo wCampo; nos feriados (tabela 6)
    ''' o nome guarda a data AAAAMMDD, que sai como DD/MM/AAAA (ou DD/MM quando repete todos os
    ''' anos) e a cidade vinculada. wComCodigo "S" acrescenta o código ao fim da linha.
    ''' </summary>
    Public Sub Preenche_Matriz_TABTAB(ByVal wSituacao As String, ByVal wComAcesso As String, ByVal wComCodigo As String, ByVal wCampo As String, ByVal wClassifica As String)
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_Matriz_TABTAB"

        Acesso_TABTAB = 0
        Call Leitura_TABTAB(Preenche_Situacao(wSituacao), wClassifica)
        If RTrim(wCampo) = "" Then wCampo = "nome"

        ELtabtab = 0
        For z9 As Integer = 0 To xTabTab.Rows.Count - 1
            xRow_TABTAB = xTabTab.Rows(z9)
            If UCase(wComAcesso) = "S" Then
                Call ZeroAntes(xRow_TABTAB("acesso"), 6)
            Else
                Call ZeroAntes(Val(Preenche_Campo(xRow_TABTAB, "codigo")), 6)
            End If
            Dim wLinha As String = CampoZero & " - "
            w1s = Preenche_Campo(xRow_TABTAB, wCampo)
            If TabTab = 6 Then
                If Mid(w1s, 1, 4) = "9999" Then
                    wLinha = wLinha & Mid(w1s, 7, 2) & "/" & Mid(w1s, 5, 2) & "      "
                Else
                    Call BarraData(Mid(w1s, 1, 8), "I")
                    wLinha = wLinha & wd
                End If
                If Val(Mid(w1s, 10, 6)) > 0 Then
                    Acesso_Cidade1 = Val(Mid(w1s, 10, 6))
                    Call Leitura_Unica_Encontra_CIDADE()
                    If ELselCidade > 0 Then wLinha = wLinha & "   " & RTrim(Mid(mCidades(ELselCidade), 10, 30))
                Else
                    wLinha = wLinha & "   TODAS AS CIDADES"
                End If
            Else
                wLinha = wLinha & RTrim(w1s)
            End If
            If UCase(wComCodigo) = "S" Then wLinha = Preenche_Ajusta(wLinha, 60) & RTrim(Preenche_Campo(xRow_TABTAB, "codigo"))
            ELtabtab = ELtabtab + 1
            mselTABTAB(ELtabtab) = wLinha
        Next

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Tabelas próprias do programa na base lannelorx (tabtabx). A tabela 514 (menus) vai para
    ''' mTABTABx_514_Menu: acesso (1-6), código (7-12) e o nome do menu a partir da coluna 13. As
    ''' outras vão para mTABTABx: código com 2 dígitos, "-", o código complementar (textomemo, por
    ''' exemplo o tipo de dependente do eSocial na tabela 501) com 2 dígitos, " - " e o nome.
    ''' </summary>
    Public Sub Preenche_Matriz_TabTabX(ByVal wTabela As String)
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_Matriz_TabTabX"

        Dim wTab As Short = TabTab
        Dim wAcesso As Integer = Acesso_TABTAB
        TabTab = Val(wTabela) : Acesso_TABTAB = 0
        Call Leitura_TabTABx("", "", "codigo")

        If TabTab = 514 Then
            ELtabtabx_514_Menu = 0
        Else
            ELtabtabx = 0
        End If
        For z9 As Integer = 0 To xTabTabx.Rows.Count - 1
            xRow_TABTABx = xTabTabx.Rows(z9)
            If TabTab = 514 Then
                ' The key keeps its 6 columns (the base's version row is acesso 999999, so the rows
                ' after it pass that).
                Call ZeroAntes(xRow_TABTABx("acesso") Mod 1000000, 6)
                w1s = CampoZero
                Call ZeroAntes(Val(Preenche_Campo(xRow_TABTABx, "codigo")), 6)
                ELtabtabx_514_Menu = ELtabtabx_514_Menu + 1
                mTABTABx_514_Menu(ELtabtabx_514_Menu) = w1s & CampoZero & RTrim(Preenche_Campo(xRow_TABTABx, "nome"))
            Else
                Call ZeroAntes(Val(Preenche_Campo(xRow_TABTABx, "codigo")), 2)
                w1s = CampoZero
                Call ZeroAntes(Val(Preenche_Campo(xRow_TABTABx, "textomemo")), 2)
                ELtabtabx = ELtabtabx + 1
                mTABTABx(ELtabtabx) = w1s & "-" & CampoZero & " - " & RTrim(Preenche_Campo(xRow_TABTABx, "nome"))
            End If
        Next

        TabTab = wTab : Acesso_TABTAB = wAcesso

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Uma tabela do eSocial em mEsocial(wTabela, n): código, " - " e descrição. As tabelas ficam
    ''' na tabtabx como tabela 600 + número (a 620, tipos de logradouro, é a tabela 20 do
    ''' eSocial). A tabela 3 (rubricas) sai em ordem alfabética quando p1 = 195404.
    ''' </summary>
    Public Sub Preenche_Matriz_eSocial(ByVal wTabela As Short)
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_Matriz_eSocial"

        Dim wTab As Short = TabTab
        Dim wAcesso As Integer = Acesso_TABTAB
        TabTab = 600 + wTabela : Acesso_TABTAB = 0
        If wTabela = 3 And p1 = 195404 Then
            Call Leitura_TabTABx("", "", "nome")
        Else
            Call Leitura_TabTABx("", "", "codigo")
        End If

        ELeSocial(wTabela) = 0
        For z9 As Integer = 0 To xTabTabx.Rows.Count - 1
            xRow_TABTABx = xTabTabx.Rows(z9)
            If Preenche_Campo(xRow_TABTABx, "situacao") = "D" Then Continue For
            ELeSocial(wTabela) = ELeSocial(wTabela) + 1
            mEsocial(wTabela, ELeSocial(wTabela)) = RTrim(Preenche_Campo(xRow_TABTABx, "codigo")) & " - " & RTrim(Preenche_Campo(xRow_TABTABx, "nome"))
        Next

        TabTab = wTab : Acesso_TABTAB = wAcesso

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Põe em Cabec3 o nome da tabela do eSocial usada no relatório (a linha da tabela 600 cujo
    ''' código é o número da tabela).
    ''' </summary>
    Public Sub Preenche_NomeTabela_eSocial(ByVal wTabela As Short)
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_NomeTabela_eSocial"

        Dim wTab As Short = TabTab
        Dim wAcesso As Integer = Acesso_TABTAB
        Call ZeroAntes(wTabela, 2)
        w1s = CampoZero
        TabTab = 600 : Acesso_TABTAB = 0
        Call Leitura_TabTABx("", w1s, "")
        If ERRO <> "E" And xTabTabx.Rows.Count > 0 Then
            Cabec3 = "eSocial Tabela " & w1s & " - " & RTrim(Preenche_Campo(xTabTabx.Rows(0), "nome"))
        Else
            Cabec3 = "eSocial Tabela " & w1s
        End If
        TabTab = wTab : Acesso_TABTAB = wAcesso

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
