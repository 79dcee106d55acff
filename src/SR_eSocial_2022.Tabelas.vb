Imports System.Xml

Partial Module SR_eSocial_2022

    ' aaaammdd -> aaaa-mm-dd, a data no formato do eSocial.
    Private Function eSocial_Data(ByVal wData As Object) As String
        Dim w As String = Trim(wData & "")
        Return Mid(w, 1, 4) & "-" & Mid(w, 5, 2) & "-" & Mid(w, 7, 2)
    End Function

    ' Abre evento, eSocial e o elemento wEvento do leiaute (versão wVersao), com o ID do evento.
    Private Sub eSocial_Evento_Abrir(ByVal w As XmlWriter, ByVal wContador As Integer, ByVal wEvento As String, Optional ByVal wVersao As String = "v_S_01_02_00")
        w.WriteStartElement("evento")
        Call eSocial_Gerador_ID(wContador)
        w.WriteAttributeString("Id", eSocial_ID)
        w.WriteStartElement("eSocial")
        w.WriteAttributeString("xmlns", "http://www.esocial.gov.br/schema/evt/" & wEvento & "/" & wVersao)
        w.WriteStartElement(wEvento)
        w.WriteAttributeString("Id", eSocial_ID)
    End Sub

    ' Fecha o evento aberto por eSocial_Evento_Abrir e o registra em mWW como os outros gravadores:
    ' "leiaute=código" (1-50), o ID (51-100) e o acesso de tabesocial (101-108).
    Private Sub eSocial_Evento_Fechar(ByVal w As XmlWriter, ByVal wChave As String, ByVal wAcesso As Long)
        w.WriteEndElement()
        w.WriteEndElement()
        w.WriteEndElement()
        ELww += 1
        mWW(ELww) = wChave
        mWW(ELww) = RTrim(mWW(ELww)) & Space(50 - Len(RTrim(mWW(ELww)))) & eSocial_ID
        Call ZeroAntes(wAcesso, 8)
        mWW(ELww) = RTrim(mWW(ELww)) & Space(100 - Len(RTrim(mWW(ELww)))) & CampoZero
    End Sub

    ' Fecha o lote; sem eventos o arquivo é apagado.
    Private Sub eSocial_Lote_Fechar(ByVal w As XmlWriter, ByVal wContador As Integer)
        w.WriteEndDocument()
        w.Close()
        If wContador <= 0 Then Kill(Arquivo)
    End Sub

    ' ideEvento dos eventos não periódicos: retificação (indRetif 2 e o recibo das posições 25-47 do
    ' resultado "A=...") ou original; tpAmb, procEmi, verProc.
    Private Sub eSocial_ideEvento_Retificacao(ByVal w As XmlWriter)
        w.WriteStartElement("ideEvento")
        If Mid(xRow_eSocial("resultado"), 1, 1) = "A" And Len(Trim(Mid(xRow_eSocial("resultado"), 25, 23))) = 23 Then
            w.WriteElementString("indRetif", "2")
            w.WriteElementString("nrRecibo", Trim(Mid(xRow_eSocial("resultado"), 25, 23)))
        Else
            w.WriteElementString("indRetif", "1")
        End If
        w.WriteElementString("tpAmb", eSocial_Ambiente)
        w.WriteElementString("procEmi", "1")
        w.WriteElementString("verProc", Versao_Prog)
        w.WriteEndElement()
    End Sub

    ' Operação do evento de tabela pelo resultado da remessa: A = alteração, e também quando outra
    ' remessa do mesmo leiaute e código já tem recibo deste ambiente (o item já está na tabela do
    ' eSocial); as outras (I, E = reenvio de erro, D) inclusão.
    Private Function eSocial_Operacao_Tabela() As String
        If Mid(xRow_eSocial("resultado"), 1, 1) = "A" Then Return "alteracao"
        nTABeSocial = 2
        Call ACCESS_DATASET("SELECT * FROM tabesocial WHERE layout = ? AND codigo1 = ? AND codigo2 = ? AND resultado LIKE ?", "tabesocial", "FOLHAnnn", xRow_eSocial("layout"), xRow_eSocial("codigo1"), xRow_eSocial("codigo2"), "_." & eSocial_Ambiente & ".%")
        nTABeSocial = 0
        If xTabeSocial2.Rows.Count > 0 Then Return "alteracao"
        Return "inclusao"
    End Function

    ' Início da validade (aaaa-mm) de um evento de tabela: a data do resultado da remessa
    ' ("I=aaaammdd") ou a do cadastro da remessa.
    Private Function eSocial_IniValid() As String
        Call Gravacao_eSocial_S2205_s2206_DtAlteracao()
        Return Mid(CampoNumero, 1, 4) & "-" & Mid(CampoNumero, 5, 2)
    End Function

    ''' <summary>
    ''' S-1000 (Informações do Empregador) com os dados do eSocial da empresa (TABREG 0/101/1:
    ''' campotxt16 1-2 classificação tributária, 10 cooperativa, 12 construtora, 14 desoneração, 15
    ''' registro eletrônico; comentario 151 entidade educativa, 153 trabalho temporário; data1i o
    ''' início). Na carga (leiaute 0) só vai a inclusão, enquanto a empresa não tem recibo deste
    ''' ambiente; pelo menu 0 (leiaute 1000) vai a alteração a partir do mês da linha 5 (a inclusão
    ''' quando ainda não há recibo). O recibo fica em tabempresas.esocial_recibo e na remessa.
    ''' </summary>
    Public Sub Gravacao_eSocial_2022_S1000_Empregador()
        If eSocial_Layout1 <> 0 And eSocial_Layout1 <> 1000 Then Exit Sub
        ELLocal += 1 : LocalPro(ELLocal) = "SR_eSocial_2022: Gravacao_eSocial_2022_S1000_Empregador"

        Contador_1000 = 0
        Call eSocial_Verifica_Pendencias_Testando(xRow_EMP("esocial_recibo"))
        Dim wAlteracao As Boolean = (Mid(eSocial_Recibo, 5, 6) = "RECIBO")
        If wAlteracao And eSocial_Layout1 = 0 Then GoTo Saida

        nTabREG = 6
        Call Leitura_TabREG("0", "101", "1", "", "", "", "", "", "", "", "", "", "acesso DESC")
        nTabREG = 0
        If xTabREG6.Rows.Count = 0 Then GoTo Saida
        xRow_REG6 = xTabREG6.Rows(0)
        Dim wDados As String = xRow_REG6("campotxt16") & ""
        Dim wOutros As String = xRow_REG6("comentario") & ""

        ' Início da validade: o mês da alteração (linha 5, mmaaaa) ou a data dos dados da empresa.
        Dim wIniValid As String = Mid(xRow_REG6("data1i") & "", 1, 4) & "-" & Mid(xRow_REG6("data1i") & "", 5, 2)
        If Val(xRow_REG6("data1i") & "") = 0 Then wIniValid = Mid(FolhaUSU_DataI, 1, 4) & "-" & Mid(FolhaUSU_DataI, 5, 2)
        If wAlteracao Then
            Call Texto_Numero(Frm400x.lbl405b.Text)
            If Len(CampoNumero) = 6 Then wIniValid = Mid(CampoNumero, 3, 4) & "-" & Mid(CampoNumero, 1, 2) Else wIniValid = Mid(FolhaUSU_DataI, 1, 4) & "-" & Mid(FolhaUSU_DataI, 5, 2)
        End If

        ' A remessa fica registrada em tabesocial (codigo1 = a empresa) com o lote e o recibo.
        Call Preenche_eSocial_ID_Inicial("1000", Mid(Empresa_Atual, 1, 4))
        Call Gravacao_TabeSocial(wwsNew(1), "0", "1000", Val(Mid(Empresa_Atual, 1, 4)), "0", IIf(wAlteracao, "A=", "I=") & HojeInvertido, "0")
        Call Leitura_TabeSocial("0", "1000", Val(Mid(Empresa_Atual, 1, 4)), "0", "", 0, "acesso DESC")
        xRow_eSocial = xTabeSocial.Rows(0)

        Call Evita_DUP_eSocial_Nome_XML("", eSocial_Lote, "1000", 1, "1")
        Dim wXML As New XmlTextWriter(Arquivo, Nothing)
        Call eSocial_XML_Cabecalho_EnviarLoteEventos(wXML, "1")

        Contador_1000 += 1
        Call eSocial_Evento_Abrir(wXML, Contador_1000, "evtInfoEmpregador")
        Call EvitaDUP_eSocial_XML_9992_IdeEvento(wXML)
        Call eSocial_ideEmpregador(wXML)
        wXML.WriteStartElement("infoEmpregador")
        If wAlteracao Then wXML.WriteStartElement("alteracao") Else wXML.WriteStartElement("inclusao")
        wXML.WriteStartElement("idePeriodo")
        wXML.WriteElementString("iniValid", wIniValid)
        wXML.WriteEndElement()
        wXML.WriteStartElement("infoCadastro")
        wXML.WriteElementString("classTrib", Mid(wDados, 1, 2))
        If Val(Mid(wDados, 10, 1)) > 0 Then wXML.WriteElementString("indCoop", Mid(wDados, 10, 1))
        If Mid(wDados, 12, 1) = "0" Or Mid(wDados, 12, 1) = "1" Then wXML.WriteElementString("indConstr", Mid(wDados, 12, 1))
        wXML.WriteElementString("indDesFolha", IIf(Val(Mid(wDados, 14, 1)) > 0, Mid(wDados, 14, 1), "0"))
        wXML.WriteElementString("indOptRegEletron", IIf(Mid(wDados, 15, 1) = "1", "1", "0"))
        If Mid(wOutros, 151, 1) = "S" Or Mid(wOutros, 151, 1) = "N" Then wXML.WriteElementString("indEntEd", Mid(wOutros, 151, 1))
        If Mid(wOutros, 153, 1) = "S" Or Mid(wOutros, 153, 1) = "N" Then wXML.WriteElementString("indEtt", Mid(wOutros, 153, 1))
        wXML.WriteEndElement()
        wXML.WriteEndElement()
        wXML.WriteEndElement()
        Call eSocial_Evento_Fechar(wXML, "1000=" & Mid(Empresa_Atual, 1, 4), xRow_eSocial("acesso"))
        Call eSocial_Lote_Fechar(wXML, Contador_1000)

Saida:
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' S-1000 da limpeza da produção restrita: a inclusão com a classificação tributária 00, que o
    ''' eSocial aceita só no ambiente de testes para apagar tudo o que o empregador enviou. A remessa
    ''' fica em tabesocial (leiaute 1000, codigo2 LIMPEZA).
    ''' </summary>
    Public Sub Gravacao_eSocial_2022_S1000_Limpeza()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_eSocial_2022: Gravacao_eSocial_2022_S1000_Limpeza"

        Contador_1000 = 0
        Call Preenche_eSocial_ID_Inicial("1000", "LIMPEZA")
        Call Gravacao_TabeSocial(wwsNew(1), "0", "1000", 0, "LIMPEZA", "I=" & HojeInvertido, "0")
        Call Leitura_TabeSocial("0", "1000", 0, "LIMPEZA", "", 0, "acesso DESC")
        xRow_eSocial = xTabeSocial.Rows(0)

        Call Evita_DUP_eSocial_Nome_XML("", eSocial_Lote, "1000", 1, "1")
        Dim wXML As New XmlTextWriter(Arquivo, Nothing)
        Call eSocial_XML_Cabecalho_EnviarLoteEventos(wXML, "1")
        Contador_1000 += 1
        Call eSocial_Evento_Abrir(wXML, Contador_1000, "evtInfoEmpregador")
        Call EvitaDUP_eSocial_XML_9992_IdeEvento(wXML)
        Call eSocial_ideEmpregador(wXML)
        wXML.WriteStartElement("infoEmpregador")
        wXML.WriteStartElement("inclusao")
        wXML.WriteStartElement("idePeriodo")
        wXML.WriteElementString("iniValid", Mid(FolhaUSU_DataI, 1, 4) & "-" & Mid(FolhaUSU_DataI, 5, 2))
        wXML.WriteEndElement()
        wXML.WriteStartElement("infoCadastro")
        wXML.WriteElementString("classTrib", "00")
        wXML.WriteElementString("indDesFolha", "0")
        wXML.WriteElementString("indOptRegEletron", "0")
        wXML.WriteEndElement()
        wXML.WriteEndElement()
        wXML.WriteEndElement()
        Call eSocial_Evento_Fechar(wXML, "1000=LIMPEZA", xRow_eSocial("acesso"))
        Call eSocial_Lote_Fechar(wXML, Contador_1000)

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' S-1010 (Tabela de Rubricas) das remessas pendentes do leiaute 1010 (codigo1 = verba, codigo2
    ''' = rubrica, "0001-FOL"): descrição, natureza (esocial_tab03), tipo pelo sinal e as incidências
    ''' de INSS, IRRF e FGTS da verba (incidencia 1-3; receita 1 dedução da previdência, 3 pensão, 6
    ''' IRRF retido), na folha de 13o. (-13S) as do 13o.
    ''' </summary>
    Public Sub Gravacao_eSocial_2022_S1010_Rubricas()
        If eSocial_Layout1 <> 0 And eSocial_Layout1 <> 1010 Then Exit Sub
        ELLocal += 1 : LocalPro(ELLocal) = "SR_eSocial_2022: Gravacao_eSocial_2022_S1010_Rubricas"

        Contador_1010 = 0
        Call Leitura_TabeSocial("0", "1010", 0, "0", "", 0, "codigo1, codigo2, acesso")
        Dim wRemessas As DataTable = xTabeSocial
        Call Evita_DUP_eSocial_Nome_XML("", eSocial_Lote, "1010", 1, "1")
        Dim wXML As New XmlTextWriter(Arquivo, Nothing)
        Call eSocial_XML_Cabecalho_EnviarLoteEventos(wXML, "1")

        For Each xRow_eSocial In wRemessas.Rows
            If Funcao_eSocial_Remessa_Liberada() <> 1 Or Contador_1010 >= 50 Then Continue For
            Call ACCESS_DATASET("SELECT * FROM tabverba WHERE codigo = ?", "tabverba", "folhafix", xRow_eSocial("codigo1"))
            If xTabVerba.Rows.Count = 0 Then Continue For
            xRow_Verba = xTabVerba.Rows(0)
            Dim wRubrica As String = Trim(xRow_eSocial("codigo2") & "")
            If wRubrica = "" Or wRubrica = "0" Then
                Call ZeroAntes(xRow_eSocial("codigo1"), 4)
                wRubrica = CampoZero
            End If
            Dim wSufixo As String = Mid(wRubrica, 6, 3)
            Dim wSinal As String = Trim(xRow_Verba("sinal") & "")
            Dim wIncide As String = xRow_Verba("incidencia") & ""
            Dim wReceita As String = xRow_Verba("receita") & ""
            Dim wOperacao As String = eSocial_Operacao_Tabela()

            Contador_1010 += 1
            Call eSocial_Evento_Abrir(wXML, Contador_1010, "evtTabRubrica")
            Call EvitaDUP_eSocial_XML_9992_IdeEvento(wXML)
            Call eSocial_ideEmpregador(wXML)
            wXML.WriteStartElement("infoRubrica")
            wXML.WriteStartElement(wOperacao)
            wXML.WriteStartElement("ideRubrica")
            wXML.WriteElementString("codRubr", wRubrica)
            wXML.WriteElementString("ideTabRubr", wRubrica)
            wXML.WriteElementString("iniValid", eSocial_IniValid())
            wXML.WriteEndElement()
            wXML.WriteStartElement("dadosRubrica")
            Call Troca_Cedilha_Acento(Trim(xRow_Verba("nomec") & ""))
            wXML.WriteElementString("dscRubr", wwsNew(1))
            Call ZeroAntes(Val(xRow_Verba("esocial_tab03") & ""), 4)
            wXML.WriteElementString("natRubr", CampoZero)
            If wSinal = "+" Then
                wXML.WriteElementString("tpRubr", "1")
                wXML.WriteElementString("codIncCP", IIf(Mid(wIncide, 1, 1) = "S", IIf(wSufixo = "13S", "12", "11"), "00"))
                wXML.WriteElementString("codIncIRRF", IIf(Mid(wIncide, 2, 1) = "S", IIf(wSufixo = "13S", "12", IIf(wSufixo = "FER", "13", "11")), "9"))
                wXML.WriteElementString("codIncFGTS", IIf(Mid(wIncide, 3, 1) = "S", IIf(wSufixo = "13S", "12", "11"), "00"))
            ElseIf wSinal = "-" Then
                ' A discount with incidence (FALTAS) takes the codes of the bases it lowers; the
                ' contributions retained (receita) keep theirs.
                wXML.WriteElementString("tpRubr", "2")
                wXML.WriteElementString("codIncCP", IIf(Mid(wReceita, 1, 1) = "S", "31", IIf(Mid(wIncide, 1, 1) = "S", IIf(wSufixo = "13S", "12", "11"), "00")))
                wXML.WriteElementString("codIncIRRF", IIf(Mid(wReceita, 6, 1) = "S", "31", IIf(Mid(wReceita, 1, 1) = "S", "41", IIf(Mid(wReceita, 3, 1) = "S", "51", IIf(Mid(wIncide, 2, 1) = "S", IIf(wSufixo = "13S", "12", IIf(wSufixo = "FER", "13", "11")), "9")))))
                wXML.WriteElementString("codIncFGTS", IIf(Mid(wIncide, 3, 1) = "S", IIf(wSufixo = "13S", "12", "11"), "00"))
            Else
                wXML.WriteElementString("tpRubr", "3")
                wXML.WriteElementString("codIncCP", "00")
                wXML.WriteElementString("codIncIRRF", "9")
                wXML.WriteElementString("codIncFGTS", "00")
            End If
            wXML.WriteEndElement()
            wXML.WriteEndElement()
            wXML.WriteEndElement()
            Call eSocial_Evento_Fechar(wXML, "1010=" & wRubrica, xRow_eSocial("acesso"))
        Next
        Call eSocial_Lote_Fechar(wXML, Contador_1010)

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' S-1020 (Tabela de Lotações Tributárias) das remessas pendentes do leiaute 1020 (codigo2 = o
    ''' centro de custo): tipo de lotação (eSocial tabela 10, o tomador quando não é 01), FPAS e o
    ''' código de terceiros da empresa.
    ''' </summary>
    Public Sub Gravacao_eSocial_2022_S1020_Lotacoes()
        If eSocial_Layout1 <> 0 And eSocial_Layout1 <> 1020 Then Exit Sub
        ELLocal += 1 : LocalPro(ELLocal) = "SR_eSocial_2022: Gravacao_eSocial_2022_S1020_Lotacoes"

        Contador_1020 = 0
        Call Leitura_TabeSocial("0", "1020", 0, "0", "", 0, "codigo2, acesso")
        Dim wRemessas As DataTable = xTabeSocial
        Call Calculo_Total_Terceiros()
        Call Evita_DUP_eSocial_Nome_XML("", eSocial_Lote, "1020", 1, "1")
        Dim wXML As New XmlTextWriter(Arquivo, Nothing)
        Call eSocial_XML_Cabecalho_EnviarLoteEventos(wXML, "1")

        For Each xRow_eSocial In wRemessas.Rows
            If Funcao_eSocial_Remessa_Liberada() <> 1 Or Contador_1020 >= 50 Then Continue For
            Call ACCESS_DATASET("SELECT * FROM tabcc WHERE codigo = ?", "tabcc", "FOLHAnnn", Trim(xRow_eSocial("codigo2") & ""))
            If xTabCC.Rows.Count = 0 Then Continue For
            xRow_CC = xTabCC.Rows(0)
            Dim wOperacao As String = eSocial_Operacao_Tabela()
            Dim wTipo As String = Trim(xRow_CC("esocial_tablotacao") & "")
            If Val(wTipo) = 0 Then wTipo = "01"

            Contador_1020 += 1
            Call eSocial_Evento_Abrir(wXML, Contador_1020, "evtTabLotacao")
            Call EvitaDUP_eSocial_XML_9992_IdeEvento(wXML)
            Call eSocial_ideEmpregador(wXML)
            wXML.WriteStartElement("infoLotacao")
            wXML.WriteStartElement(wOperacao)
            wXML.WriteStartElement("ideLotacao")
            wXML.WriteElementString("codLotacao", Trim(xRow_CC("codigo")))
            wXML.WriteElementString("iniValid", eSocial_IniValid())
            wXML.WriteEndElement()
            wXML.WriteStartElement("dadosLotacao")
            wXML.WriteElementString("tpLotacao", wTipo)
            If wTipo <> "01" And Val(xRow_CC("tomador") & "") > 0 Then
                wXML.WriteElementString("tpInsc", IIf(Len(Trim(xRow_CC("tomador"))) = 11, "2", "1"))
                wXML.WriteElementString("nrInsc", Trim(xRow_CC("tomador")))
            End If
            wXML.WriteStartElement("fpasLotacao")
            Call ZeroAntes(xRow_EMP("gps_fpas"), 3)
            wXML.WriteElementString("fpas", CampoZero)
            Call ZeroAntes(Total_Terceiros_SEFIP, 4)
            wXML.WriteElementString("codTercs", CampoZero)
            wXML.WriteEndElement()
            wXML.WriteEndElement()
            wXML.WriteEndElement()
            wXML.WriteEndElement()
            Call eSocial_Evento_Fechar(wXML, "1020=" & Trim(xRow_CC("codigo")), xRow_eSocial("acesso"))
        Next
        Call eSocial_Lote_Fechar(wXML, Contador_1020)

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' S-1060 (Tabela de Ambientes de Trabalho): cada local de trabalho ativo (TabTab 9) que ainda não
    ''' tem recibo deste ambiente é registrado em tabesocial (codigo1 = o local) e vai como um
    ''' ambiente do estabelecimento da empresa, a partir da folha atual.
    ''' </summary>
    Public Sub Gravacao_eSocial_2022_S1060_Ambientes()
        If eSocial_Layout1 <> 0 And eSocial_Layout1 <> 1060 Then Exit Sub
        ELLocal += 1 : LocalPro(ELLocal) = "SR_eSocial_2022: Gravacao_eSocial_2022_S1060_Ambientes"

        Contador_1060 = 0
        Call ACCESS_DATASET("SELECT * FROM tabtab WHERE tabela = 9 AND situacao <> 'D' ORDER BY acesso", "tabtab", "folhafix")
        Dim wLocais As DataTable = xTabTab
        Call Evita_DUP_eSocial_Nome_XML("", eSocial_Lote, "1060", 1, "1")
        Dim wXML As New XmlTextWriter(Arquivo, Nothing)
        Call eSocial_XML_Cabecalho_EnviarLoteEventos(wXML, "1")

        For Each xRow_TABTAB In wLocais.Rows
            If Contador_1060 >= 50 Then Exit For
            Call Leitura_TabeSocial("0", "1060", xRow_TABTAB("acesso"), "0", "", 0, "acesso DESC")
            If xTabeSocial.Rows.Count > 0 AndAlso Mid(xTabeSocial.Rows(0)("resultado"), 2, 3) = "." & eSocial_Ambiente & "." Then Continue For
            If xTabeSocial.Rows.Count = 0 Then
                Call ZeroAntes(xRow_TABTAB("acesso"), 6)
                Call Preenche_eSocial_ID_Inicial("1060", CampoZero)
                Call Gravacao_TabeSocial(wwsNew(1), "0", "1060", xRow_TABTAB("acesso"), "0", "I=" & HojeInvertido, "0")
                Call Leitura_TabeSocial("0", "1060", xRow_TABTAB("acesso"), "0", "", 0, "acesso DESC")
            End If
            xRow_eSocial = xTabeSocial.Rows(0)

            Contador_1060 += 1
            Call eSocial_Evento_Abrir(wXML, Contador_1060, "evtTabAmbiente", "v02_05_00")
            Call EvitaDUP_eSocial_XML_9992_IdeEvento(wXML)
            Call eSocial_ideEmpregador(wXML)
            wXML.WriteStartElement("infoAmbiente")
            wXML.WriteStartElement("inclusao")
            wXML.WriteStartElement("ideAmbiente")
            Call ZeroAntes(xRow_TABTAB("acesso"), 6)
            wXML.WriteElementString("codAmb", CampoZero)
            wXML.WriteElementString("iniValid", Mid(FolhaUSU_DataI, 1, 4) & "-" & Mid(FolhaUSU_DataI, 5, 2))
            wXML.WriteEndElement()
            wXML.WriteStartElement("dadosAmbiente")
            Call Troca_Cedilha_Acento(Trim(xRow_TABTAB("nome") & ""))
            wXML.WriteElementString("nmAmb", wwsNew(1))
            wXML.WriteElementString("dscAmb", wwsNew(1))
            wXML.WriteElementString("localAmb", "1")
            wXML.WriteElementString("tpInsc", Trim(xRow_EMP("cnpj_tipo")))
            wXML.WriteElementString("nrInsc", Trim(xRow_EMP("cnpj")))
            wXML.WriteEndElement()
            wXML.WriteEndElement()
            wXML.WriteEndElement()
            Call eSocial_Evento_Fechar(wXML, "1060=" & CampoZero, xRow_eSocial("acesso"))
        Next
        Call eSocial_Lote_Fechar(wXML, Contador_1060)

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' S-1070 (Tabela de Processos) das remessas pendentes do leiaute 1070: o processo cadastrado em
    ''' 2-F (TABREG 0/102/2, pelo acesso em codigo1 ou pela O.S. em codigo2): número (campotxt24),
    ''' data da decisão (data1i) e campotxt16 = UF (1-2), vara (3-6), autoria (7), tipo (8), decisão
    ''' (9-10), depósito (11) e matéria (12); a cidade no comentario.
    ''' </summary>
    Public Sub Gravacao_eSocial_2022_S1070_Processos()
        If eSocial_Layout1 <> 0 And eSocial_Layout1 <> 1070 Then Exit Sub
        ELLocal += 1 : LocalPro(ELLocal) = "SR_eSocial_2022: Gravacao_eSocial_2022_S1070_Processos"

        Contador_1070 = 0
        Call Leitura_TabeSocial("0", "1070", 0, "0", "", 0, "acesso")
        Dim wRemessas As DataTable = xTabeSocial
        Call Evita_DUP_eSocial_Nome_XML("", eSocial_Lote, "1070", 1, "1")
        Dim wXML As New XmlTextWriter(Arquivo, Nothing)
        Call eSocial_XML_Cabecalho_EnviarLoteEventos(wXML, "1")

        For Each xRow_eSocial In wRemessas.Rows
            If Funcao_eSocial_Remessa_Liberada() <> 1 Or Contador_1070 >= 50 Then Continue For
            nTabREG = 0
            If Val(xRow_eSocial("codigo1") & "") > 0 Then
                Call ACCESS_DATASET("SELECT * FROM tabreg WHERE acesso = ?", "tabreg", "FOLHAnnn", xRow_eSocial("codigo1"))
            Else
                Call ACCESS_DATASET("SELECT * FROM tabreg WHERE op1 = 102 AND op2 = 2 AND os = ? ORDER BY acesso DESC", "tabreg", "FOLHAnnn", Val(xRow_eSocial("codigo2") & ""))
            End If
            If xTabREG.Rows.Count = 0 Then Continue For
            xRow_REG = xTabREG.Rows(0)
            Dim wProc As String = xRow_REG("campotxt16") & ""
            Dim wTipo As String = IIf(Val(Mid(wProc, 8, 1)) > 0, Mid(wProc, 8, 1), "2")
            Dim wOperacao As String = eSocial_Operacao_Tabela()

            Contador_1070 += 1
            Call eSocial_Evento_Abrir(wXML, Contador_1070, "evtTabProcesso")
            Call EvitaDUP_eSocial_XML_9992_IdeEvento(wXML)
            Call eSocial_ideEmpregador(wXML)
            wXML.WriteStartElement("infoProcesso")
            wXML.WriteStartElement(wOperacao)
            wXML.WriteStartElement("ideProcesso")
            wXML.WriteElementString("tpProc", wTipo)
            wXML.WriteElementString("nrProc", Trim(xRow_REG("campotxt24") & ""))
            wXML.WriteElementString("iniValid", Mid(xRow_REG("data1i") & "", 1, 4) & "-" & Mid(xRow_REG("data1i") & "", 5, 2))
            wXML.WriteEndElement()
            wXML.WriteStartElement("dadosProc")
            wXML.WriteElementString("indAutoria", IIf(Mid(wProc, 7, 1) = "2", "2", "1"))
            wXML.WriteElementString("indMatProc", IIf(Val(Mid(wProc, 12, 1)) > 0, Mid(wProc, 12, 1), "1"))
            If wTipo = "2" Then
                wXML.WriteStartElement("dadosProcJud")
                wXML.WriteElementString("ufVara", Trim(Mid(wProc, 1, 2)))
                TabTab = 1 : Acesso_TABTAB = Val(Mid(xRow_REG("comentario") & "", 1, 6))
                Call Leitura_TABTAB("", "")
                TabTab = 0 : Acesso_TABTAB = 0
                If xTabTab.Rows.Count > 0 Then wXML.WriteElementString("codMunic", Trim(xTabTab.Rows(0)("codigo") & ""))
                wXML.WriteElementString("idVara", Trim(Mid(wProc, 3, 4)))
                wXML.WriteEndElement()
            End If
            wXML.WriteStartElement("infoSusp")
            wXML.WriteElementString("codSusp", "1")
            wXML.WriteElementString("indSusp", IIf(Val(Mid(wProc, 9, 2)) > 0, Mid(wProc, 9, 2), "92"))
            wXML.WriteElementString("dtDecisao", eSocial_Data(xRow_REG("data1i")))
            wXML.WriteElementString("indDeposito", IIf(Mid(wProc, 11, 1) = "S", "S", "N"))
            wXML.WriteEndElement()
            wXML.WriteEndElement()
            wXML.WriteEndElement()
            wXML.WriteEndElement()
            Call eSocial_Evento_Fechar(wXML, "1070=" & Trim(xRow_REG("campotxt24") & ""), xRow_eSocial("acesso"))
        Next
        Call eSocial_Lote_Fechar(wXML, Contador_1070)

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
