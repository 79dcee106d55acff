Module SR_eS_Gravacao

    ' Número do lote da remessa em andamento (gravado em tabesocial.lote).
    Private eSocial_Lote_Remessa As Integer

    ''' <summary>
    ''' Remessa dos eventos NÃO periódicos (e da empresa, eSocial_Layout1 = 0 = todos): cada gravador
    ''' do leiaute monta o seu lote (Arquivo, com os eventos em mWW), e cada lote gravado é
    ''' assinado, transmitido e consultado, com os recibos registrados em tabesocial.
    ''' </summary>
    Public Sub Gravacao_eSocial_XML_NAO_Periodicos()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_eS_Gravacao: Gravacao_eSocial_XML_NAO_Periodicos"

        Dim wLayout As Short = eSocial_Layout1

        Call eSocial_Leitura_Tabreg_op1_101()
        If ERRO <> "E" Then
            Call Localiza_eSocial_Ultimo_Lote_Remessa()
            Contador_1005 = 0 : Contador_1020 = 0 : Contador_1030 = 0 : Contador_1040 = 0 : Contador_1050 = 0 : Contador_2190 = 0

            For wGravador As Short = 1 To 21
                eSocial_Layout1 = wLayout
                ELww = 0
                Arquivo = ""
                Select Case wGravador
                    Case 1 : Call Gravacao_eSocial_2022_S1000_Empregador()
                    Case 2 : Call Gravacao_eSocial_2022_S1005_Estabelecimentos("I")
                    Case 3 : Call Gravacao_eSocial_2022_S1010_Rubricas()
                    Case 4 : Call Gravacao_eSocial_2022_S1020_Lotacoes()
                    Case 5 : Call Gravacao_eSocial_2022_S1060_Ambientes()
                    Case 6 : Call Gravacao_eSocial_2022_S1070_Processos()
                    Case 7 : Call Gravacao_eSocial_2022_S2190_Admissao_Registro_Preliminar()
                    Case 8 : Call Gravacao_eSocial_2022_S2200_Admissao()
                    Case 9 : Call Gravacao_eSocial_2022_S2205_Alteracao_DadosCadastrais(1)
                    Case 10 : Call Gravacao_eSocial_2022_S2206_Alteracao_ContratoTrabalho()
                    Case 11 : Call Gravacao_eSocial_2022_S2210_CAT()
                    Case 12 : Call Gravacao_eSocial_2022_S2220_Monitoramento_Saude()
                    Case 13 : Call Gravacao_eSocial_2022_S2230_Afastamento_Temporario()
                    Case 14 : Call Gravacao_eSocial_2022_S2240_Agentes_Nocivos()
                    Case 15 : Call Gravacao_eSocial_2022_S2298_Reintegracao()
                    Case 16 : Call Gravacao_eSocial_2022_S2299_Desligamento()
                    Case 17 : Call Gravacao_eSocial_2022_S2300_TSV_Inicio()
                    Case 18 : Call Gravacao_eSocial_2022_s2306()
                    Case 19 : Call Gravacao_eSocial_2022_S2399_TSV_Termino()
                    Case 20 : Call Gravacao_eSocial_2022_s2500()
                    Case 21 : Call Gravacao_eSocial_2022_s2501()
                End Select
                If ELww > 0 And RTrim(Arquivo) <> "" Then
                    If System.IO.File.Exists(Arquivo) Then Call eSocial_Remessa_Transmitir(Arquivo)
                End If
            Next
            eSocial_Layout1 = wLayout
            Call EvitaDUP_Aviso_em_Processamento(0, "")
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Remessa dos eventos periódicos da folha atual (wLayout 1200, 1210, 1280, 1298, 1299; wCI
    ''' "C" = o s1200 dos contribuintes individuais): o gravador monta o lote, que é assinado,
    ''' transmitido e consultado. O s1200 e o s1210 vão em etapas de até 50 eventos. O s1298 e o
    ''' s1299 são registrados em tabesocial (codigo1 = folha) para receber o recibo.
    ''' </summary>
    Public Sub Gravacao_eSocial_XML_Periodicos(ByVal wLayout As Short, ByVal wCI As String)
        ELLocal += 1 : LocalPro(ELLocal) = "SR_eS_Gravacao: Gravacao_eSocial_XML_Periodicos"

        Call eSocial_Leitura_Tabreg_op1_101()
        If ERRO <> "E" Then
            Call Localiza_eSocial_Ultimo_Lote_Remessa()
            If wLayout = 1298 Or wLayout = 1299 Then
                Call Preenche_eSocial_ID_Inicial(CStr(wLayout), CStr(FolhaUSU))
                Call Gravacao_TabeSocial(wwsNew(1), "0", wLayout, FolhaUSU, "0", "I=" & HojeInvertido, "0")
                Call Leitura_TabeSocial("0", CStr(wLayout), FolhaUSU, "0", "", FolhaUSU, "acesso DESC")
                xRow_eSocial = xTabeSocial.Rows(0)
            End If
            Dim wEventos As Integer = 0
            eSocial_Etapas_1200 = 0 : eSocial_Etapas_1210 = 0
            For wEtapa As Short = 1 To 999
                eSocial_Layout1 = wLayout
                ELww = 0
                Arquivo = ""
                If wEtapa > 1 Then Contador_1200 = 0 : Contador_1210 = 0
                Select Case wLayout
                    Case 1200 : If wCI = "C" Then Call Gravacao_eSocial_2022_s1200_CI() Else Call Gravacao_eSocial_2022_S1200_Remuneracao_Trabalhador(wEtapa)
                    Case 1210 : Call Gravacao_eSocial_2022_S1210_Rendimentos_Trabalho(wEtapa)
                    Case 1280 : Call Gravacao_eSocial_2022_s1280()
                    Case 1298 : Call Gravacao_eSocial_2022_S1298_Reabertura_Eventos_Periodicos()
                    Case 1299 : Call Gravacao_eSocial_2022_S1299_Fechamento_Eventos_Periodicos()
                End Select
                If ELww = 0 Or RTrim(Arquivo) = "" OrElse Not System.IO.File.Exists(Arquivo) Then Exit For
                wEventos += ELww
                Call eSocial_Remessa_Transmitir(Arquivo)
                If ELww < 50 Or wCI = "C" Or (wLayout <> 1200 And wLayout <> 1210) Then Exit For
            Next
            If wEventos = 0 Then MsgBox("Nenhuma Remessa do s" & wLayout & " Pendente nesta Folha", vbInformation, "Mensagem 12822: eSocial - Remessa")
            eSocial_Layout1 = wLayout
            Call EvitaDUP_Aviso_em_Processamento(0, "")
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' X (Exclusão de Eventos, S-3000): para cada funcionário escolhido (linhas 2 e 3), o último evento
    ''' com recibo deste ambiente do leiaute da linha 7 (nos periódicos, o da folha atual) é
    ''' registrado para exclusão em tabesocial (leiaute 3000, codigo2 = o leiaute, flag1 = o recibo)
    ''' e o lote do S-3000 é assinado, transmitido e consultado.
    ''' </summary>
    Public Sub Gravacao_eSocial_XML_Exclusao()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_eS_Gravacao: Gravacao_eSocial_XML_Exclusao"

        Call eSocial_Leitura_Tabreg_op1_101()
        Dim wLayout As String = Mid(Frm400x.lbl407b.Text, 1, 4)
        If ERRO <> "E" And (Val(wLayout) = 0 Or ELselREG = 0) Then Call MSGBOX_ROTINA("2200", "Layout a Excluir (Linha 7) e Funcionário (Linha 2)") : ERRO = "E"
        If ERRO <> "E" Then
            Call Localiza_eSocial_Ultimo_Lote_Remessa()
            Call EvitaDUP_eSocial_Layout_MesSIM(wLayout)
            For z1 = 1 To ELselREG
                If Funcao_eSocial_Verifica_Se_Remessa_Foi_Apagada_Pelo_3000(Val(wLayout), mselREG(z1), w1, "") Then
                    Call ZeroAntes(mselREG(z1), 6)
                    Call Preenche_eSocial_ID_Inicial("3000", CampoZero)
                    Call Gravacao_TabeSocial(wwsNew(1), xRow_eSocial2("id") & "", "3000", mselREG(z1), wLayout, "I=" & HojeInvertido, Trim(xRow_eSocial2("resultado")))
                Else
                    Call ZeroAntes(mselREG(z1), 6)
                    Call MSGBOX_ROTINA("0500", "Evento s" & wLayout & " com Recibo do Funcionário " & CampoZero)
                End If
            Next
            eSocial_Layout1 = 3000
            ELww = 0
            Arquivo = ""
            Call Gravacao_eSocial_2022_S3000_Exclusao()
            If ELww > 0 AndAlso System.IO.File.Exists(Arquivo) Then Call eSocial_Remessa_Transmitir(Arquivo)
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' E-X-L: limpeza das remessas do empregador no servidor do eSocial (só na produção restrita,
    ''' ambiente 2): o S-1000 da limpeza assinado, transmitido e consultado.
    ''' </summary>
    Public Sub eSocial_Limpeza_Producao_Restrita()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_eS_Gravacao: eSocial_Limpeza_Producao_Restrita"

        Call eSocial_Leitura_Tabreg_op1_101()
        If ERRO <> "E" And eSocial_Ambiente <> "2" Then
            MsgBox("A Limpeza das Remessas só é feita no Ambiente de TESTES (Produção Restrita)", vbCritical, "Mensagem 12825: eSocial - Limpeza CANCELADA")
            ERRO = "E"
        End If
        If ERRO <> "E" Then
            Call Localiza_eSocial_Ultimo_Lote_Remessa()
            eSocial_Layout1 = 1000
            ELww = 0
            Arquivo = ""
            Call Gravacao_eSocial_2022_S1000_Limpeza()
            If ELww > 0 AndAlso System.IO.File.Exists(Arquivo) Then Call eSocial_Remessa_Transmitir(Arquivo)
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ' Texto do primeiro elemento de nome wNome dentro de wXML ("" quando não há).
    Private Function eSocial_Valor_XML(ByVal wXML As System.Xml.Linq.XElement, ByVal wNome As String) As String
        If wXML Is Nothing Then Return ""
        Dim wAchou As System.Xml.Linq.XElement = wXML.Descendants().FirstOrDefault(Function(x) x.Name.LocalName = wNome)
        If wAchou Is Nothing Then Return ""
        Return Trim(wAchou.Value)
    End Function

    ' As ocorrências de um retorno: "codigo-descricao; ...".
    Private Function eSocial_Ocorrencias_XML(ByVal wXML As System.Xml.Linq.XElement) As String
        Dim wTexto As String = ""
        For Each wOcorrencia As System.Xml.Linq.XElement In wXML.Descendants().Where(Function(x) x.Name.LocalName = "ocorrencia")
            If wTexto <> "" Then wTexto = wTexto & "; "
            wTexto = wTexto & eSocial_Valor_XML(wOcorrencia, "codigo") & "-" & eSocial_Valor_XML(wOcorrencia, "descricao")
        Next
        Return wTexto
    End Function

    ''' <summary>
    ''' Assina, transmite e consulta um lote gravado (arquivo ...Tipo=1-Eventos.xml, com os eventos
    ''' em mWW(1..ELww): ID na coluna 51, acesso de tabesocial na 101). Os arquivos da remessa ficam
    ''' ao lado: Tipo=2 assinado, Tipo=3 resposta do envio, Tipo=4 consulta, Tipo=5 resposta da
    ''' consulta. Cada evento recebe em tabesocial o lote e o recibo, ou "E::" e o erro.
    ''' </summary>
    Public Sub eSocial_Remessa_Transmitir(ByVal wArquivo As String)
        ELLocal += 1 : LocalPro(ELLocal) = "SR_eS_Gravacao: eSocial_Remessa_Transmitir"

        Dim wPosicao As Integer = InStr(wArquivo, "Tipo=1")
        If wPosicao = 0 Then
            MsgBox("Arquivo de Remessa fora do padrão: " & wArquivo, vbCritical, "Mensagem 12811: Lannelor - eSocial")
            GoTo Saida
        End If
        Dim wPrefixo As String = Mid(wArquivo, 1, wPosicao - 1)
        Dim wAssinado As String = wPrefixo & "Tipo=2-Assinado.xml"
        Dim wResposta1 As String = wPrefixo & "Tipo=3-Resposta1.xml"
        Dim wConsulta As String = wPrefixo & "Tipo=4-Consulta.xml"
        Dim wResposta2 As String = wPrefixo & "Tipo=5-Resposta2.xml"
        Dim wCampo As String = Mid(wArquivo, InStrRev(wArquivo, "Layout=S-") + 9, 4)
        eSocial_Lote_Remessa = eSocial_Lote

        ' 1. Assinatura de cada evento com o certificado do empregador.
        Dim wCertificado As System.Security.Cryptography.X509Certificates.X509Certificate2 = eSocial_Certificado_Localizar()
        If wCertificado Is Nothing Then GoTo Saida
        Call EvitaDUP_Aviso_em_Processamento(1, "eSocial s" & wCampo & ": Assinando o Lote " & eSocial_Lote)
        Try
            Call eSocial_Assinar_Lote(wArquivo, wAssinado, wCertificado)
        Catch ex As Exception
            MsgBox("Erro na Assinatura do Lote" & vbLf & vbLf & ex.Message, vbCritical, "Mensagem 12813: eSocial - Remessa CANCELADA")
            GoTo Saida
        End Try

        ' 2. Envio.
        Call EvitaDUP_Aviso_em_Processamento(1, "eSocial s" & wCampo & ": Transmitindo o Lote " & eSocial_Lote)
        ERRO = ""
        If System.IO.File.Exists(wResposta1) Then System.IO.File.Delete(wResposta1)
        Call eSocial_Transmissao_1_Lote(wAssinado, wResposta1)
        If ERRO = "FINALIZAR" Or Not System.IO.File.Exists(wResposta1) Then GoTo Saida

        Dim wRetorno As System.Xml.Linq.XElement = System.Xml.Linq.XElement.Load(wResposta1)
        Dim wStatus As String = eSocial_Valor_XML(wRetorno, "cdResposta")
        If wStatus <> "201" Then
            MsgBox("Lote s" & wCampo & " NÃO foi recebido pelo eSocial" & vbLf & vbLf & wStatus & " - " & eSocial_Valor_XML(wRetorno, "descResposta") & vbLf & eSocial_Ocorrencias_XML(wRetorno), vbCritical, "Mensagem 12814: eSocial - Lote Recusado")
            Call eSocial_Remessa_Registrar("", "E", wStatus & "-" & eSocial_Valor_XML(wRetorno, "descResposta"))
            GoTo Saida
        End If
        Dim wProtocolo As String = eSocial_Valor_XML(wRetorno, "protocoloEnvio")
        ' Lote recebido: a próxima remessa usa o número seguinte.
        eSocial_Lote = eSocial_Lote_Remessa + 1

        ' 3. Consulta do processamento pelo protocolo (o lote pode ficar aguardando: 101).
        Dim wPedido As System.Xml.Linq.XNamespace = "http://www.esocial.gov.br/schema/lote/eventos/envio/consulta/retornoProcessamento/v1_0_0"
        Dim wXMLConsulta As New System.Xml.Linq.XElement(wPedido + "eSocial",
            New System.Xml.Linq.XElement(wPedido + "consultaLoteEventos", New System.Xml.Linq.XElement(wPedido + "protocoloEnvio", wProtocolo)))
        wXMLConsulta.Save(wConsulta)
        wwsNew(144) = wResposta2
        wwsNew(145) = "145"
        For wTentativa As Integer = 1 To 5
            Call EvitaDUP_Aviso_em_Processamento(1, "eSocial s" & wCampo & ": Consultando o Protocolo " & wProtocolo)
            Try
                Call eSocial_Transmissao_2_Consulta(wConsulta)
            Catch ex As Exception
                MsgBox("Erro na Consulta do Protocolo " & wProtocolo & vbLf & vbLf & ex.Message, vbCritical, "Mensagem 12815: eSocial - Consulta")
                GoTo Saida
            End Try
            If ERRO = "FINALIZAR" Then GoTo Saida
            wRetorno = System.Xml.Linq.XElement.Load(wResposta2)
            wStatus = eSocial_Valor_XML(wRetorno, "cdResposta")
            If wStatus <> "101" Then Exit For
            System.Threading.Thread.Sleep(3000)
        Next
        If wStatus = "101" Then
            MsgBox("Lote " & eSocial_Lote_Remessa & " (s" & wCampo & ") aguardando processamento no eSocial" & vbLf & vbLf & "Protocolo: " & wProtocolo & vbLf & "Consulte o resultado mais tarde", vbInformation, "Mensagem 12816: eSocial - Lote em Processamento")
            Call eSocial_Remessa_Registrar("", "", "")
            GoTo Saida
        End If
        If wStatus <> "201" And wStatus <> "202" Then
            MsgBox("Consulta do Lote s" & wCampo & ": " & wStatus & " - " & eSocial_Valor_XML(wRetorno, "descResposta") & vbLf & eSocial_Ocorrencias_XML(wRetorno), vbCritical, "Mensagem 12817: eSocial - Lote com ERRO")
            Call eSocial_Remessa_Registrar("", "E", wStatus & "-" & eSocial_Valor_XML(wRetorno, "descResposta"))
            GoTo Saida
        End If

        ' 4. O recibo (ou os erros) de cada evento.
        Dim wRecibos As Integer = 0
        Dim wErros As String = ""
        For Each wEvento As System.Xml.Linq.XElement In wRetorno.Descendants().Where(Function(x) x.Name.LocalName = "evento" And x.Attribute("Id") IsNot Nothing)
            Dim wID As String = wEvento.Attribute("Id").Value
            Dim wRecibo As String = eSocial_Valor_XML(wEvento, "nrRecibo")
            If wRecibo <> "" Then
                wRecibos += 1
                Call eSocial_Remessa_Registrar(wID, wRecibo, wRecibo)
            Else
                Dim wErro As String = eSocial_Ocorrencias_XML(wEvento)
                If wErro = "" Then wErro = eSocial_Valor_XML(wEvento, "cdResposta") & "-" & eSocial_Valor_XML(wEvento, "descResposta")
                wErros = wErros & eSocial_Remessa_Registro(wID) & ": " & wErro & vbLf
                Call eSocial_Remessa_Registrar(wID, "E", wErro)
            End If
        Next

        Call EvitaDUP_Aviso_em_Processamento(0, "")
        If wErros = "" Then
            MsgBox("Lote " & eSocial_Lote_Remessa & " (s" & wCampo & ") processado pelo eSocial" & vbLf & vbLf & wRecibos & " Recibo(s) registrado(s)" & vbLf & "Protocolo: " & wProtocolo, vbInformation, "Mensagem 12818: eSocial - Remessa")
        Else
            MsgBox("Lote " & eSocial_Lote_Remessa & " (s" & wCampo & "): " & wRecibos & " Recibo(s)" & vbLf & vbLf & "Eventos RECUSADOS:" & vbLf & wErros, vbExclamation, "Mensagem 12819: eSocial - Eventos com ERRO")
        End If

Saida:
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ' O registro (leiaute=código) de um evento da remessa, pelo seu ID em mWW.
    Private Function eSocial_Remessa_Registro(ByVal wID As String) As String
        For z As Integer = 1 To ELww
            If Trim(Mid(mWW(z), 51, 36)) = wID Then Return Trim(Mid(mWW(z), 1, 50))
        Next
        Return wID
    End Function

    ''' <summary>
    ''' Grava em tabesocial o lote e o resultado dos eventos da remessa (mWW): o do evento wID,
    ''' ou de todos quando wID = "". wTipo é o recibo, "E" (erro, texto em wTexto) ou "" (só o
    ''' lote, aguardando processamento).
    ''' </summary>
    Private Sub eSocial_Remessa_Registrar(ByVal wID As String, ByVal wTipo As String, ByVal wTexto As String)
        For z As Integer = 1 To ELww
            If wID = "" Or Trim(Mid(mWW(z), 51, 36)) = wID Then
                Dim wAcesso As Long = Val(Mid(mWW(z), 101, 8))
                Dim wValores As New List(Of Object) From {eSocial_Lote_Remessa}
                SQLTEXTO = "UPDATE tabesocial SET lote = ?"
                If wTipo <> "" Then
                    w1s = Funcao_eSocial_Formata_Resposta_Erro_ou_Recibo_para_TabeSocial(eSocial_Ambiente, wTipo, wTexto)
                    SQLTEXTO = SQLTEXTO & ", resultado = ?"
                    wValores.Add(w1s & "")
                End If
                SQLTEXTO = SQLTEXTO & " WHERE acesso = ?"
                wValores.Add(wAcesso)
                Call Gravacao_BANCODADOS(SQLTEXTO, "tabesocial", "FOLHAnnn", wValores.ToArray())
                ' O S-1000 não tem registro em tabesocial: o recibo é o da empresa.
                If Mid(mWW(z), 1, 5) = "1000=" And Val(Mid(mWW(z), 6, 4)) > 0 And wTipo <> "" Then
                    Call Gravacao_BANCODADOS("UPDATE tabempresas SET esocial_recibo = ? WHERE codigo = ?", "tabempresas", "folhafix", w1s & "", Val(Mid(mWW(z), 6, 4)))
                    Call Leitura_TabEmpresas(Val(Mid(mWW(z), 6, 4)), "codigo")
                    xRow_EMP = xTabEmpresas.Rows(0)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' O certificado do empregador no repositório do usuário (CurrentUser\My), pelo número de
    ''' série das posições 101-148 de Certificado_Digital. Nothing (com a mensagem) quando não há.
    ''' </summary>
    Public Function eSocial_Certificado_Localizar() As System.Security.Cryptography.X509Certificates.X509Certificate2
        If Trim(Certificado_Digital) = "" Or Trim(Certificado_Digital) = "0" Then
            MsgBox("Registre o Certificado Digital no Lannelor. Menu 1-C", MsgBoxStyle.Information, "Mensagem 12812: ATENÇÃO - CERTIFICADO DIGITAL")
            Return Nothing
        End If
        Dim wRepositorio As New System.Security.Cryptography.X509Certificates.X509Store(System.Security.Cryptography.X509Certificates.StoreName.My, System.Security.Cryptography.X509Certificates.StoreLocation.CurrentUser)
        wRepositorio.Open(System.Security.Cryptography.X509Certificates.OpenFlags.ReadOnly)
        Dim wAchados As System.Security.Cryptography.X509Certificates.X509Certificate2Collection = wRepositorio.Certificates.Find(System.Security.Cryptography.X509Certificates.X509FindType.FindBySerialNumber, RTrim(Mid(Certificado_Digital, 101, 48)), False)
        wRepositorio.Close()
        If wAchados.Count = 0 Then
            MsgBox("Certificado Digital NÃO encontrado neste computador" & vbLf & vbLf & RTrim(Mid(Certificado_Digital, 1, 100)) & vbLf & "Série: " & RTrim(Mid(Certificado_Digital, 101, 48)), MsgBoxStyle.Critical, "Mensagem 12820: ATENÇÃO - CERTIFICADO DIGITAL")
            Return Nothing
        End If
        If Not wAchados(0).HasPrivateKey Then
            MsgBox("Certificado Digital sem a Chave Privada neste computador" & vbLf & vbLf & wAchados(0).Subject, MsgBoxStyle.Critical, "Mensagem 12821: ATENÇÃO - CERTIFICADO DIGITAL")
            Return Nothing
        End If
        Return wAchados(0)
    End Function

    ''' <summary>
    ''' Assina cada evento do lote wEntrada e grava o lote assinado em wSaida. A assinatura
    ''' (RSA-SHA256, Reference URI "" com as transformações enveloped e C14N, e o certificado em
    ''' KeyInfo) cobre o elemento eSocial do evento e fica como o seu último filho.
    ''' </summary>
    Public Sub eSocial_Assinar_Lote(ByVal wEntrada As String, ByVal wSaida As String, ByVal wCertificado As System.Security.Cryptography.X509Certificates.X509Certificate2)
        ELLocal += 1 : LocalPro(ELLocal) = "SR_eS_Gravacao: eSocial_Assinar_Lote"

        Dim wLote As New System.Xml.XmlDocument
        wLote.PreserveWhitespace = True
        wLote.Load(wEntrada)
        For Each wEvento As System.Xml.XmlElement In wLote.SelectNodes("//*[local-name()='evento']")
            Dim wConteudo As System.Xml.XmlElement = Nothing
            For Each wNo As System.Xml.XmlNode In wEvento.ChildNodes
                If wNo.NodeType = System.Xml.XmlNodeType.Element Then
                    wConteudo = wNo
                    Exit For
                End If
            Next
            If wConteudo Is Nothing Then Continue For

            Dim wDocumento As New System.Xml.XmlDocument
            wDocumento.PreserveWhitespace = True
            wDocumento.LoadXml(wConteudo.OuterXml)

            Dim wAssinatura As New System.Security.Cryptography.Xml.SignedXml(wDocumento)
            wAssinatura.SigningKey = wCertificado.PrivateKey
            wAssinatura.SignedInfo.SignatureMethod = "http://www.w3.org/2001/04/xmldsig-more#rsa-sha256"
            Dim wReferencia As New System.Security.Cryptography.Xml.Reference("")
            wReferencia.DigestMethod = "http://www.w3.org/2001/04/xmlenc#sha256"
            wReferencia.AddTransform(New System.Security.Cryptography.Xml.XmlDsigEnvelopedSignatureTransform())
            wReferencia.AddTransform(New System.Security.Cryptography.Xml.XmlDsigC14NTransform())
            wAssinatura.AddReference(wReferencia)
            Dim wChave As New System.Security.Cryptography.Xml.KeyInfo()
            wChave.AddClause(New System.Security.Cryptography.Xml.KeyInfoX509Data(wCertificado))
            wAssinatura.KeyInfo = wChave
            wAssinatura.ComputeSignature()

            wDocumento.DocumentElement.AppendChild(wDocumento.ImportNode(wAssinatura.GetXml(), True))
            wEvento.ReplaceChild(wLote.ImportNode(wDocumento.DocumentElement, True), wConteudo)
        Next
        wLote.Save(wSaida)

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
