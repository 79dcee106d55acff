Partial Module SR_eSocial_2022

    ' Último ID gerado: dois eventos no mesmo segundo com o mesmo contador receberiam o mesmo ID.
    Private eSocial_ID_Anterior As String = ""

    ''' <summary>
    ''' Monta em eSocial_ID o identificador do evento: "ID" + tpInsc (1) + nrInsc (14, a raiz do
    ''' CNPJ completada com zeros) + aaaammddhhmmss + sequencial (5), 36 posições.
    ''' </summary>
    Public Sub eSocial_Gerador_ID(ByVal wSequencia As Integer)
        ELLocal += 1 : LocalPro(ELLocal) = "SR_eSocial_2022: eSocial_Gerador_ID"

        Dim wTipo As String = Trim(xRow_EMP("cnpj_tipo"))
        Dim wInscricao As String = Trim(xRow_EMP("cnpj"))
        If wTipo = "1" Then wInscricao = Mid(wInscricao, 1, 8)
        wInscricao = Mid(wInscricao & "00000000000000", 1, 14)

        Dim wHora As String = Format(Now, "yyyyMMddHHmmss")
        Call ZeroAntes(wSequencia Mod 100000, 5)
        eSocial_ID = "ID" & Mid(wTipo, 1, 1) & wInscricao & wHora & CampoZero

        ' Mesmo segundo e sequência não maior que a anterior: continua a sequência do último ID.
        If eSocial_ID <= eSocial_ID_Anterior And Mid(eSocial_ID, 1, 17) = Mid(eSocial_ID_Anterior, 1, 17) Then
            Call ZeroAntes((Val(Mid(eSocial_ID_Anterior, 32, 5)) + 1) Mod 100000, 5)
            eSocial_ID = Mid(eSocial_ID_Anterior, 1, 31) & CampoZero
        End If
        eSocial_ID_Anterior = eSocial_ID

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Abre o lote: eSocial / envioLoteEventos (grupo) / ideEmpregador / ideTransmissor / eventos.
    ''' Os elementos ficam abertos; cada gravador escreve os seus evento e fecha tudo com
    ''' WriteEndDocument.
    ''' </summary>
    Public Sub eSocial_XML_Cabecalho_EnviarLoteEventos(ByVal w As System.Xml.XmlWriter, ByVal wGrupo As String)
        ELLocal += 1 : LocalPro(ELLocal) = "SR_eSocial_2022: eSocial_XML_Cabecalho_EnviarLoteEventos"

        w.WriteStartDocument()
        w.WriteStartElement("eSocial", "http://www.esocial.gov.br/schema/lote/eventos/envio/v1_1_1")
        w.WriteStartElement("envioLoteEventos")
        w.WriteAttributeString("grupo", wGrupo)

        Call eSocial_ideEmpregador(w)

        ' Transmissor: o CNPJ/CPF do certificado de terceiro (TABREG 0/24/1, campotxt24) ou a
        ' própria empresa. A leitura vai para xTabREG6 para não mexer no xRow_REG do chamador.
        Dim wTransmissor As String = ""
        Dim wGuardaTab As Short = nTabREG
        nTabREG = 6
        Call Leitura_TabREG("0", "24", "1", "", "", "", "", "", "", "", "", "", "acesso DESC")
        nTabREG = wGuardaTab
        If xTabREG6.Rows.Count > 0 Then
            If Not xTabREG6.Rows(0).IsNull("campotxt24") Then
                Call Texto_NumeroTotal(xTabREG6.Rows(0)("campotxt24"))
                If Val(CampoNumero) > 0 Then wTransmissor = CampoNumero
            End If
        End If

        w.WriteStartElement("ideTransmissor")
        If wTransmissor <> "" Then
            If Len(wTransmissor) = 11 Then w.WriteElementString("tpInsc", "2") Else w.WriteElementString("tpInsc", "1")
            w.WriteElementString("nrInsc", wTransmissor)
        Else
            w.WriteElementString("tpInsc", Trim(xRow_EMP("cnpj_tipo")))
            w.WriteElementString("nrInsc", Trim(xRow_EMP("cnpj")))
        End If
        w.WriteEndElement()

        w.WriteStartElement("eventos")

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' ideEmpregador do evento e do lote: tpInsc e nrInsc (raiz de 8 dígitos para CNPJ).
    ''' </summary>
    Public Sub eSocial_ideEmpregador(ByVal w As System.Xml.XmlWriter)
        w.WriteStartElement("ideEmpregador")
        w.WriteElementString("tpInsc", Trim(xRow_EMP("cnpj_tipo")))
        If Trim(xRow_EMP("cnpj_tipo")) = "1" Then
            w.WriteElementString("nrInsc", Mid(Trim(xRow_EMP("cnpj")), 1, 8))
        Else
            w.WriteElementString("nrInsc", Trim(xRow_EMP("cnpj")))
        End If
        w.WriteEndElement()
    End Sub

    ''' <summary>
    ''' Lê os dados do eSocial da empresa (TABREG 0/101/1, deixado em xRow_REG): classificação
    ''' tributária, ambiente (posição 16), grupo; o CAEPF; a pasta dos XML e o certificado digital
    ''' (TABREG 0/101/2). Sem o registro 101 ou sem ambiente: ERRO = "E".
    ''' </summary>
    Public Sub eSocial_Leitura_Tabreg_op1_101()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_eSocial_2022: eSocial_Leitura_Tabreg_op1_101"

        ERRO = ""
        If RTrim(eSocial_Path) = "" Then eSocial_Path = Mid(Base_Local, 1, Len(RTrim(Base_Local)) - 14) + "eSocial\Arquivos\XML_Transmissao_Consulta_Respostas\"

        caepf = 0 : caepf_Numero = ""
        If xRow_EMP IsNot Nothing Then
            If Trim(xRow_EMP("cnpj_tipo")) = "3" Then
                caepf = 1
                caepf_Numero = Trim(xRow_EMP("cnpj"))
            End If
        End If

        ' Certificado: 1-100 nome, 101-148 série (em xTabREG6, para o xRow_REG ficar com o 101/1).
        Dim wGuardaTab As Short = nTabREG
        nTabREG = 6
        Call Leitura_TabREG("0", "101", "2", "", "", "", "", "", "", "", "", "", "acesso DESC")
        nTabREG = wGuardaTab
        If xTabREG6.Rows.Count > 0 Then
            If Not xTabREG6.Rows(0).IsNull("comentario") Then Certificado_Digital = xTabREG6.Rows(0)("comentario")
        End If

        Call Leitura_TabREG("0", "101", "1", "", "", "", "", "", "", "", "", "", "acesso DESC")
        If xTabREG.Rows.Count = 0 Then
            MsgBox("Dados da Empresa para o eSocial NÃO informados" & vbLf & vbLf & "Informe no Cadastro da Empresa - eSocial", vbInformation, "Mensagem 12801: Lannelor - eSocial")
            ERRO = "E"
        Else
            xRow_REG = xTabREG.Rows(0)
            eSocial_ClassTrib = Mid(xRow_REG("campotxt16"), 1, 2)
            eSocial_Ambiente = Mid(xRow_REG("campotxt16"), 16, 1)
            If eSocial_Ambiente <> "1" And eSocial_Ambiente <> "2" Then
                MsgBox("Ambiente de Processamento do eSocial NÃO informado" & vbLf & vbLf & "Informe no Cadastro da Empresa - eSocial", vbInformation, "Mensagem 12802: Lannelor - eSocial")
                ERRO = "E"
            End If
            ' Simples Nacional, MEI e pessoa física (classTrib 01-04, 21, 22) estão no 3o. grupo.
            If (Val(eSocial_ClassTrib) >= 1 And Val(eSocial_ClassTrib) <= 4) Or Val(eSocial_ClassTrib) = 21 Or Val(eSocial_ClassTrib) = 22 Then
                eSocial_Fase = 3
            Else
                eSocial_Fase = 2
            End If
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Converte o tipo de logradouro em wwsNew(1) (código ou nome) no código da tabela de
    ''' logradouros (MLogradouro, "cc - nome"). Tipo que não está na tabela: wwsNew(1) = "".
    ''' </summary>
    Public Sub eSocial_Logradouro()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_eSocial_2022: eSocial_Logradouro"

        Dim wTipo As String = UCase(Trim(wwsNew(1)))
        Dim wAchou As String = ""
        If ELeSocial(20) = 0 Then Call Preenche_Matriz_Logadouros()
        If wTipo <> "" Then
            For z As Integer = 1 To ELeSocial(20)
                Dim wCodigo As String = Trim(Mid(MLogradouro(z), 1, InStr(MLogradouro(z) & " - ", " - ") - 1))
                Dim wNome As String = UCase(Trim(Mid(MLogradouro(z), InStr(MLogradouro(z) & " - ", " - ") + 3)))
                If wTipo = UCase(wCodigo) Or wTipo = wNome Or (Val(wTipo) > 0 And Val(wTipo) = Val(wCodigo)) Then
                    wAchou = wCodigo
                    Exit For
                End If
            Next
        End If
        wwsNew(1) = wAchou

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' eSocial_Lote = número do próximo lote: o maior lote gravado em tabesocial mais 1.
    ''' </summary>
    Public Sub Localiza_eSocial_Ultimo_Lote_Remessa()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_eSocial_2022: Localiza_eSocial_Ultimo_Lote_Remessa"

        nTABeSocial = 2
        SQLTEXTO = "SELECT * FROM tabesocial WHERE lote > 0 ORDER BY lote DESC"
        Call ACCESS_DATASET(SQLTEXTO, "tabesocial", "FOLHAnnn")
        nTABeSocial = 0
        eSocial_Lote = 1
        If xTabeSocial2.Rows.Count > 0 Then
            If Not xTabeSocial2.Rows(0).IsNull("lote") Then eSocial_Lote = xTabeSocial2.Rows(0)("lote") + 1
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Confere um recibo digitado: 23 posições, "n.a." com o ambiente atual e 19 dígitos.
    ''' Fora do padrão: ERRO = "E" (com mensagem quando wMensagem = "S").
    ''' </summary>
    Public Sub eSocial_Recibo_Formato_Padrao(ByVal wRecibo As String, ByVal wMensagem As String)
        ERRO = ""
        wRecibo = Trim(wRecibo)
        If Len(wRecibo) <> 23 Or Mid(wRecibo, 2, 3) <> "." & eSocial_Ambiente & "." Or Not IsNumeric(Mid(wRecibo, 1, 1)) Or Not Mid(wRecibo, 5).All(AddressOf Char.IsDigit) Then
            ERRO = "E"
            If UCase(wMensagem) = "S" Then
                MsgBox("Recibo fora do Padrão do eSocial:  " & wRecibo & vbLf & vbLf & "Padrão: 1." & eSocial_Ambiente & ".9999999999999999999 (23 posições)", vbInformation, "Mensagem 12804: Lannelor - eSocial - Recibo")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Texto da situação de uma remessa (resultado de tabesocial ou esocial_recibo) em
    ''' eSocial_Recibo, com "RECIBO" nas posições 5-10 quando há recibo do ambiente atual;
    ''' ww1(100) = 1 quando a remessa entra na listagem (tem situação registrada).
    ''' </summary>
    Public Sub eSocial_Verifica_Pendencias_Testando(ByVal wResultado As Object)
        Dim wTexto As String = ""
        If Not (wResultado Is Nothing OrElse IsDBNull(wResultado)) Then wTexto = RTrim(CStr(wResultado))

        ww1(100) = 1
        If Mid(wTexto, 2, 3) = "." & eSocial_Ambiente & "." Then
            eSocial_Recibo = Space(4) & "RECIBO: " & wTexto
        ElseIf Mid(wTexto, 2, 1) = "." And Mid(wTexto, 4, 1) = "." Then
            eSocial_Recibo = Space(4) & "TESTE (ambiente " & Mid(wTexto, 3, 1) & "): " & wTexto
        ElseIf Mid(wTexto, 1, 1) = "I" Or Mid(wTexto, 1, 1) = "i" Then
            Call BarraData(Mid(wTexto, 3, 8), "I")
            eSocial_Recibo = Space(4) & "PENDENTE - Inclusão " & wd
        ElseIf Mid(wTexto, 1, 1) = "A" Then
            Call BarraData(Mid(wTexto, 3, 8), "I")
            eSocial_Recibo = Space(4) & "PENDENTE - Alteração " & wd
        ElseIf Mid(wTexto, 1, 1) = "E" Then
            eSocial_Recibo = Space(4) & "ERRO: " & Mid(wTexto, 4)
        ElseIf Mid(wTexto, 1, 1) = "D" Then
            eSocial_Recibo = Space(4) & "DESATIVADO " & Mid(wTexto, 3)
        ElseIf wTexto = "" Then
            eSocial_Recibo = Space(4) & "NÃO ENVIADO"
            ww1(100) = 0
        Else
            eSocial_Recibo = Space(4) & wTexto
        End If
    End Sub

    ''' <summary>
    ''' Passagem dos testes (produção restrita) para a produção: as remessas com recibo do
    ''' ambiente de testes voltam a pendentes (I=hoje, sem lote) e o recibo de testes da empresa
    ''' é apagado, para tudo ser enviado de novo.
    ''' </summary>
    Public Sub eSocial_Base_Lannelor_Zerada()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_eSocial_2022: eSocial_Base_Lannelor_Zerada"

        SQLTEXTO = "UPDATE tabesocial SET resultado = ?, lote = 0 WHERE resultado LIKE '_.2.%'"
        Call Gravacao_BANCODADOS(SQLTEXTO, "tabesocial", "FOLHAnnn", "I=" & HojeInvertido)
        SQLTEXTO = "UPDATE tabempresas SET esocial_recibo = '' WHERE codigo = ? AND esocial_recibo LIKE '_.2.%'"
        Call Gravacao_BANCODADOS(SQLTEXTO, "tabempresas", "folhafix", Val(Mid(Empresa_Atual, 1, 4)))
        ' A empresa em uso (xRow_EMP, lida no login) acompanha a base: o S-1000 lê o recibo dela.
        Call Leitura_TabEmpresas(Val(Mid(Empresa_Atual, 1, 4)), "codigo")
        xRow_EMP = xTabEmpresas.Rows(0)

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ' Valor em centavos no formato do eSocial: 123456 -> "00001234.56".
    Private Function eSocial_Valor(ByVal wCentavos As Object) As String
        Call ZeroAntes(Math.Abs(Val(wCentavos)), 10)
        Return Mid(CampoZero, 1, Len(CampoZero) - 2) & "." & Mid(CampoZero, Len(CampoZero) - 1, 2)
    End Function

    ''' <summary>
    ''' Dentro do infoPgto já aberto (depois de tpPgto): perRef, ideDmDev (o do s1200, ou o do
    ''' s2299/s2399 quando tpPgto é 2 ou 3) e vrLiq = líquido da folha + férias. A outra matrícula
    ''' do mesmo CPF (wRegOutro, líquido wLiqOutro) recebe o seu próprio infoPgto.
    ''' </summary>
    Public Sub Gravacao_eSocial_2022_S1210_Rendimentos_Trabalho_detPgtoFl(ByVal w As System.Xml.XmlWriter, ByVal wRegOutro As Integer, ByVal wTpPgto As String, ByVal wLiquido As Integer, ByVal wLiqOutro As Integer, ByVal wLiqFerias As Integer)
        ELLocal += 1 : LocalPro(ELLocal) = "SR_eSocial_2022: Gravacao_eSocial_2022_S1210_Rendimentos_Trabalho_detPgtoFl"

        w.WriteElementString("perRef", Mid(FolhaUSU_DataI, 1, 4) & "-" & Mid(FolhaUSU_DataI, 5, 2))
        Call ZeroAntes(xRow_CAD("registro"), 6)
        If wTpPgto <> "2" And wTpPgto <> "3" Then CampoZero = CampoZero & "00"
        w.WriteElementString("ideDmDev", CampoZero)
        w.WriteElementString("vrLiq", eSocial_Valor(wLiquido + wLiqFerias))

        If wRegOutro > 0 And wLiqOutro > 0 Then
            w.WriteEndElement()
            w.WriteStartElement("infoPgto")
            w.WriteElementString("dtPgto", Mid(FolhaUSU_DataF, 1, 4) & "-" & Mid(FolhaUSU_DataF, 5, 2) & "-" & Mid(FolhaUSU_DataF, 7, 2))
            w.WriteElementString("tpPgto", "1")
            w.WriteElementString("perRef", Mid(FolhaUSU_DataI, 1, 4) & "-" & Mid(FolhaUSU_DataI, 5, 2))
            Call ZeroAntes(wRegOutro, 6)
            w.WriteElementString("ideDmDev", CampoZero & "00")
            w.WriteElementString("vrLiq", eSocial_Valor(wLiqOutro))
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' infoPgto do 13o. salário (já aberto): perRef anual, ideDmDev do s1200 anual e vrLiq.
    ''' </summary>
    Public Sub Gravacao_eSocial_2022_S1210_Rendimentos_Trabalho_detPgtoFl_Folha13(ByVal w As System.Xml.XmlWriter, ByVal wRegOutro As Integer, ByVal wTpPgto As String, ByVal wLiquido13 As Integer)
        ELLocal += 1 : LocalPro(ELLocal) = "SR_eSocial_2022: Gravacao_eSocial_2022_S1210_Rendimentos_Trabalho_detPgtoFl_Folha13"

        w.WriteElementString("perRef", Mid(FolhaUSU_DataF, 1, 4))
        Call ZeroAntes(xRow_CAD("registro"), 6)
        w.WriteElementString("ideDmDev", CampoZero & "00")
        w.WriteElementString("vrLiq", eSocial_Valor(wLiquido13))

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Abre infoContrato (o chamador fecha) com cargo/função, categoria, remuneração e duração do
    ''' contrato do funcionário em xRow_CAD, como no s2200.
    ''' </summary>
    Public Sub Gravacao_eSocial_2022_s2205_s2206_infoContrato(ByVal w As System.Xml.XmlWriter)
        ELLocal += 1 : LocalPro(ELLocal) = "SR_eSocial_2022: Gravacao_eSocial_2022_s2205_s2206_infoContrato"

        w.WriteStartElement("infoContrato")

        Call Leitura_TabFuncao(xRow_CAD("funcaow"))
        If xtabFuncao.Rows.Count = 0 Then
            Call ZeroAntes(xRow_CAD("registro"), 6)
            MsgBox("Função do Funcionário NÃO encontrada" & vbLf & vbLf & "Anote: " & CampoZero & "-" + xRow_CAD("nome"), vbInformation, "Mensagem 12652 - Lannelor - eSocial")
            Erro_s2200 = Erro_s2200 + 1
        Else
            Call Troca_Cedilha_Acento(Trim(xRow_Funcao("nome")))
            w.WriteElementString("nmCargo", wwsNew(1))
            w.WriteElementString("CBOCargo", xRow_Funcao("cbo"))
            w.WriteElementString("nmFuncao", wwsNew(1))
            w.WriteElementString("CBOFuncao", xRow_Funcao("cbo"))

            Call ZeroAntes(xRow_CAD("esocial_tab01_categoriaw"), 3)
            If xRow_CAD("esocial_tab01_categoriaw") = 201101 Or xRow_CAD("esocial_tab01_categoriaw") = 999999 Then CampoZero = "101"
            w.WriteElementString("codCateg", CampoZero)

            w.WriteStartElement("remuneracao")
            w.WriteElementString("vrSalFx", eSocial_Valor(xRow_CAD("salariow")))
            w1s = xRow_CAD("tiposalw")
            If w1s = "M" Then w1s = "5"
            If w1s = "H" Then w1s = "1"
            If w1s = "D" Then w1s = "2"
            w.WriteElementString("undSalFixo", w1s)
            w.WriteEndElement()
        End If

        ' Contrato por prazo determinado: último TABREG 1/167 com término depois de hoje.
        Dim wGuardaTab As Short = nTabREG
        nTabREG = 2
        Call Leitura_TabREG(xRow_CAD("registro"), "1", "167", "", "", "", "", "", "", "", "", "", "datagravacao DESC")
        nTabREG = wGuardaTab
        w.WriteStartElement("duracao")
        If xTabREG2.Rows.Count > 0 AndAlso xTabREG2.Rows(0)("data1f") > HojeInvertido Then
            xRow_REG2 = xTabREG2.Rows(0)
            w.WriteElementString("tpContr", "2")
            w.WriteElementString("dtTerm", Mid(xRow_REG2("data1f"), 1, 4) + "-" + Mid(xRow_REG2("data1f"), 5, 2) + "-" + Mid(xRow_REG2("data1f"), 7, 2))
        Else
            w.WriteElementString("tpContr", "1")
        End If
        w.WriteEndElement()

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Abre ideEstabLot (o chamador fecha) com o estabelecimento (matriz ou filial do
    ''' funcionário quando a empresa tem filiais, mPara1(1) = "S") e a lotação (centro de custo).
    ''' ww1(0) = quantidade de erros.
    ''' </summary>
    Public Sub Gravacao_eSocial_S1200_ideEstabLot(ByVal w As System.Xml.XmlWriter)
        ELLocal += 1 : LocalPro(ELLocal) = "SR_eSocial_2022: Gravacao_eSocial_S1200_ideEstabLot"

        ww1(0) = 0
        w.WriteStartElement("ideEstabLot")
        wwsNew(11) = Trim(xRow_EMP("cnpj_tipo"))
        wwsNew(12) = Trim(xRow_EMP("cnpj"))
        If mPara1(1) = "S" And Trim(xRow_CAD("filialw")) <> "" Then wwsNew(12) = Mid(wwsNew(12), 1, 8) + Trim(xRow_CAD("filialw"))
        w.WriteElementString("tpInsc", wwsNew(11))
        w.WriteElementString("nrInsc", wwsNew(12))
        If RTrim(xRow_CAD("centrocustow")) = "" Then
            Call ZeroAntes(xRow_CAD("registro"), 6)
            MsgBox("Centro de Custo (Lotação) NÃO informado" & vbLf & vbLf & "Anote: " & CampoZero & "-" & xRow_CAD("nome"), vbInformation, "Mensagem 12805 - Lannelor - eSocial")
            ww1(0) = 1
        End If
        Call Troca_Cedilha_Acento(RTrim(xRow_CAD("centrocustow")))
        w.WriteElementString("codLotacao", wwsNew(1))

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ' Um item de remuneração (itensRemun ou detVerbas) de um movimento de xRow_MOV.
    Private Sub eSocial_Item_Verba(ByVal w As System.Xml.XmlWriter, ByVal wElemento As String, ByVal wSufixo As String)
        Call ZeroAntes(xRow_MOV("verba"), 4)
        w.WriteStartElement(wElemento)
        w.WriteElementString("codRubr", CampoZero & wSufixo)
        w.WriteElementString("ideTabRubr", CampoZero & wSufixo)
        If Val(xRow_MOV("qtd")) > 0 Then
            Call ZeroAntes(xRow_MOV("qtd"), 5)
            w.WriteElementString("qtdRubr", Val(Mid(CampoZero, 1, Len(CampoZero) - 2)) & "." & Mid(CampoZero, Len(CampoZero) - 1, 2))
        End If
        w.WriteElementString("vrRubr", eSocial_Valor(xRow_MOV("valor")))
        If Flag_indApurIR = 1 Then w.WriteElementString("indApurIR", "0")
        w.WriteEndElement()
    End Sub

    ' Verba que vai para o eSocial: cadastrada, de movimento (até 9900) e com valor.
    Private Function eSocial_Verba_Enviar() As Boolean
        Dim wVerba As Integer = xRow_MOV("verba")
        If wVerba <= 0 Or wVerba > 9900 Then Return False
        If mVerbas(wVerba) = "*" Or RTrim(mVerbas(wVerba)) = "" Then Return False
        Return Val(xRow_MOV("valor")) > 0
    End Function

    ''' <summary>
    ''' itensRemun do movimento do funcionário já lido em xTabMOV (por verba): da folha atual
    ''' (13o. só na folha de 13o.; rescisão vai no s2299). Código da rubrica = verba + folha
    ''' (-FOL, -FER, -13S). ww1(0) = itens gravados, ww1(1) = itens da verba 0150.
    ''' </summary>
    Public Sub Gravacao_eSocial_S1200_itensRemun(ByVal w As System.Xml.XmlWriter)
        ELLocal += 1 : LocalPro(ELLocal) = "SR_eSocial_2022: Gravacao_eSocial_S1200_itensRemun"

        ww1(0) = 0 : ww1(1) = 0
        If mVerbas(1) Is Nothing Then Call Preenche_Matriz_TabVERBA()
        For z As Integer = 0 To xTabMOV.Rows.Count - 1
            xRow_MOV = xTabMOV.Rows(z)
            Dim wTipo As String = Trim(xRow_MOV("folhatipo"))
            Dim wEnvia As Boolean = eSocial_Verba_Enviar()
            If FolhaUSU_Tipo = "1" And wTipo <> "1" Then wEnvia = False
            If FolhaUSU_Tipo <> "1" And (wTipo = "1" Or wTipo = "R") Then wEnvia = False
            If wEnvia Then
                If wTipo = "F" Then
                    Call eSocial_Item_Verba(w, "itensRemun", "-FER")
                ElseIf wTipo = "1" Then
                    Call eSocial_Item_Verba(w, "itensRemun", "-13S")
                Else
                    Call eSocial_Item_Verba(w, "itensRemun", "-FOL")
                End If
                ww1(0) = ww1(0) + 1
                If xRow_MOV("verba") = 150 Then ww1(1) = ww1(1) + 1
            End If
        Next

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' itensRemun das bases de FGTS sem remuneração (afastamento por acidente e serviço
    ''' militar) de xRow_TOTAL, nas rubricas informativas 9907-FOL e 9909-FOL.
    ''' </summary>
    Public Sub Gravacao_eSocial_S1200_Remuneracao_Trabalhador_itensRemun(ByVal w As System.Xml.XmlWriter)
        ELLocal += 1 : LocalPro(ELLocal) = "SR_eSocial_2022: Gravacao_eSocial_S1200_Remuneracao_Trabalhador_itensRemun"

        If xRow_TOTAL("valor_base_fgts_acidente") > 0 Then
            w.WriteStartElement("itensRemun")
            w.WriteElementString("codRubr", "9907-FOL")
            w.WriteElementString("ideTabRubr", "9907-FOL")
            w.WriteElementString("vrRubr", eSocial_Valor(xRow_TOTAL("valor_base_fgts_acidente")))
            If Flag_indApurIR = 1 Then w.WriteElementString("indApurIR", "0")
            w.WriteEndElement()
        End If
        If xRow_TOTAL("valor09") > 0 Then
            w.WriteStartElement("itensRemun")
            w.WriteElementString("codRubr", "9909-FOL")
            w.WriteElementString("ideTabRubr", "9909-FOL")
            w.WriteElementString("vrRubr", eSocial_Valor(xRow_TOTAL("valor09")))
            If Flag_indApurIR = 1 Then w.WriteElementString("indApurIR", "0")
            w.WriteEndElement()
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' detVerbas da rescisão (movimento R do mês da demissão) dentro do ideEstabLot aberto.
    ''' ww1(0) = 1 quando não há verba de rescisão para enviar.
    ''' </summary>
    Public Sub Gravacao_eSocial_S2299_Verbas(ByVal w As System.Xml.XmlWriter)
        ELLocal += 1 : LocalPro(ELLocal) = "SR_eSocial_2022: Gravacao_eSocial_S2299_Verbas"

        ww1(0) = 0
        If mVerbas(1) Is Nothing Then Call Preenche_Matriz_TabVERBA()
        Dim wFolha As Long = Val(Mid(xRow_CAD("datademissao"), 1, 6))
        Call Leitura_TABMOV(0, 0, xRow_CAD("registro"), wFolha, wFolha, 0, "R", 0, "", -1, "verba")
        Dim wItens As Integer = 0
        For z As Integer = 0 To xTabMOV.Rows.Count - 1
            xRow_MOV = xTabMOV.Rows(z)
            If eSocial_Verba_Enviar() Then
                Call eSocial_Item_Verba(w, "detVerbas", "-RES")
                wItens = wItens + 1
            End If
        Next
        If wItens = 0 Then
            Call ZeroAntes(xRow_CAD("registro"), 6)
            MsgBox("Rescisão SEM verbas para o eSocial" & vbLf & vbLf & "Anote: " & CampoZero & "-" & xRow_CAD("nome"), vbInformation, "Mensagem 12806 - Lannelor - eSocial")
            ww1(0) = 1
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' localTrabalho/localTrabGeral: o tomador (mPara1(4) = "S" e tomadorw_cnpj informado), a
    ''' filial do funcionário (mPara1(1) = "S") ou a empresa.
    ''' </summary>
    Public Sub Gravacao_eSocial_S2200_s2206_LocalTrab(ByVal w As System.Xml.XmlWriter)
        ELLocal += 1 : LocalPro(ELLocal) = "SR_eSocial_2022: Gravacao_eSocial_S2200_s2206_LocalTrab"

        wwsNew(11) = Trim(xRow_EMP("cnpj_tipo"))
        wwsNew(12) = Trim(xRow_EMP("cnpj"))
        If mPara1(1) = "S" And Trim(xRow_CAD("filialw")) <> "" Then wwsNew(12) = Mid(wwsNew(12), 1, 8) + Trim(xRow_CAD("filialw"))
        If UCase(mPara1(4)) = "S" And Not xRow_CAD.IsNull("tomadorw_cnpj") Then
            If Val(xRow_CAD("tomadorw_cnpj")) > 0 Then
                wwsNew(12) = Trim(xRow_CAD("tomadorw_cnpj"))
                If Not xRow_CAD.IsNull("tomadorw_cnpj_tipo") AndAlso Trim(xRow_CAD("tomadorw_cnpj_tipo")) <> "" Then wwsNew(11) = Trim(xRow_CAD("tomadorw_cnpj_tipo"))
            End If
        End If

        w.WriteStartElement("localTrabalho")
        w.WriteStartElement("localTrabGeral")
        w.WriteElementString("tpInsc", wwsNew(11))
        w.WriteElementString("nrInsc", wwsNew(12))
        w.WriteEndElement()
        w.WriteEndElement()

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Data de efeito da alteração (aaaammdd) em CampoNumero: a data gravada no resultado
    ''' ("I=aaaammdd=hhmm") da remessa em xRow_eSocial, ou a data do cadastro da remessa.
    ''' </summary>
    Public Sub Gravacao_eSocial_S2205_s2206_DtAlteracao()
        Call Texto_NumeroTotal(xRow_eSocial("resultado"))
        Dim wData As String = Mid(CampoNumero, 1, 8)
        If Len(wData) <> 8 Or Val(Mid(wData, 1, 4)) < 1900 Or Val(Mid(wData, 5, 2)) < 1 Or Val(Mid(wData, 5, 2)) > 12 Or Val(Mid(wData, 7, 2)) < 1 Or Val(Mid(wData, 7, 2)) > 31 Then
            wData = Trim(xRow_eSocial("datacad"))
        End If
        CampoNumero = wData
    End Sub

    ''' <summary>
    ''' horContratual: horas semanais (horas do mês / 5), tipo de jornada (2 = escala 12x36 quando
    ''' o horário do funcionário é o da escala, wCodigoEscala; 4 = horário fixo), tempo parcial e
    ''' a descrição do horário do funcionário (tabhorario).
    ''' </summary>
    Public Sub s2200_horContratual_2022(ByVal w As System.Xml.XmlWriter, ByVal wCodigoEscala As String)
        ELLocal += 1 : LocalPro(ELLocal) = "SR_eSocial_2022: s2200_horContratual_2022"

        Dim wHorasSemana As Double = Val(xRow_CAD("horastrabw")) / 5
        w.WriteStartElement("horContratual")
        Call ZeroAntes(Int(wHorasSemana * 100 + 0.5), 4)
        w.WriteElementString("qtdHrsSem", Val(Mid(CampoZero, 1, Len(CampoZero) - 2)) & "." & Mid(CampoZero, Len(CampoZero) - 1, 2))
        If Val(wCodigoEscala) > 0 And Val(wCodigoEscala) = Val(xRow_CAD("horariow")) Then
            w.WriteElementString("tpJornada", "2")
        Else
            w.WriteElementString("tpJornada", "4")
        End If
        If wHorasSemana > 0 And wHorasSemana <= 25 Then
            w.WriteElementString("tmpParc", "1")
        ElseIf wHorasSemana > 25 And wHorasSemana <= 26 Then
            w.WriteElementString("tmpParc", "3")
        ElseIf wHorasSemana > 26 And wHorasSemana <= 30 Then
            w.WriteElementString("tmpParc", "2")
        Else
            w.WriteElementString("tmpParc", "0")
        End If
        w.WriteElementString("horNoturno", "N")

        If Val(xRow_CAD("horariow")) > 0 Then
            Call ACCESS_DATASET("SELECT * FROM tabhorario WHERE acesso = ?", "tabhorario", "folhafix", Val(xRow_CAD("horariow")))
            If xTabHora.Rows.Count > 0 Then
                Call Troca_Cedilha_Acento(Trim(xTabHora.Rows(0)("nome") & ""))
                If wwsNew(1) <> "" Then w.WriteElementString("dscJorn", wwsNew(1))
            End If
        End If
        w.WriteEndElement()

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Estrangeiro: paisNac com o país (3 dígitos) do TABREG 1/223 do funcionário.
    ''' </summary>
    Public Sub s2200_s2205_Estrangeiro(ByVal w As System.Xml.XmlWriter, ByVal wLayout As String)
        ELLocal += 1 : LocalPro(ELLocal) = "SR_eSocial_2022: s2200_s2205_Estrangeiro"

        Dim wGuardaTab As Short = nTabREG
        nTabREG = 6
        Call Leitura_TabREG(xRow_CAD("registro"), "1", "223", "", "", "", "", "", "", "", "", "", "acesso DESC")
        nTabREG = wGuardaTab
        If xTabREG6.Rows.Count = 0 Then
            Call ZeroAntes(xRow_CAD("registro"), 6)
            MsgBox("Problema na NACIONALIDADE " & Str(xRow_CAD("nacionalidade")) & " (s" & wLayout & ") Avise ao SUPORTE" & vbLf & vbLf & "Anote: " & CampoZero & "-" + xRow_CAD("nome"), vbInformation, "Mensagem 12010 - Lannelor - eSocial")
        Else
            w.WriteElementString("paisNac", Format(Val(xTabREG6.Rows(0)("ref1")), "000"))
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Endereço no padrão do eSocial em wwsNew(200), com a cidade em ww1(171) e o bairro em
    ''' ww1(172): da empresa (p1 = 1702, depois de Linha_Endereco_Empresa) ou da tela de endereço.
    ''' </summary>
    Public Sub Linha_endereco_Padrao_eSocial_FrmEndereco()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_eSocial_2022: Linha_endereco_Padrao_eSocial_FrmEndereco"

        If p1 = 1702 Then
            wwsNew(200) = wwsNew(1)
            ww1(171) = Val(xRow_EMP("cidade"))
            ww1(172) = Val(xRow_EMP("bairro"))
            p1 = 0
        Else
            ww1(171) = Val(Mid(FrmEnderecox.lblCidade1.Text, 1, 6))
            ww1(172) = Val(Mid(FrmEnderecox.lblBairro1.Text, 1, 6))
            wwsNew(200) = RTrim(FrmEnderecox.txtEndereco.Text)
            If RTrim(FrmEnderecox.txtNumero.Text) <> "" Then wwsNew(200) = wwsNew(200) & ", " & RTrim(FrmEnderecox.txtNumero.Text)
            If RTrim(FrmEnderecox.txtComplemento.Text) <> "" Then wwsNew(200) = wwsNew(200) & " - " & RTrim(FrmEnderecox.txtComplemento.Text)
            If RTrim(Mid(FrmEnderecox.lblBairro1.Text, 9, 30)) <> "" Then wwsNew(200) = wwsNew(200) & " - " & RTrim(Mid(FrmEnderecox.lblBairro1.Text, 9, 30))
            If RTrim(Mid(FrmEnderecox.lblCidade1.Text, 9, 30)) <> "" Then wwsNew(200) = wwsNew(200) & " - " & RTrim(Mid(FrmEnderecox.lblCidade1.Text, 9, 30))
            If RTrim(FrmEnderecox.txtUF.Text) <> "" Then wwsNew(200) = wwsNew(200) & "/" & RTrim(FrmEnderecox.txtUF.Text)
            If RTrim(FrmEnderecox.txtCEP.Text) <> "" Then wwsNew(200) = wwsNew(200) & "  CEP: " & RTrim(FrmEnderecox.txtCEP.Text)
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
