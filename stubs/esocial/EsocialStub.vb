' eSocial stand-in: a small replacement for the government's eSocial web services (sending and
' querying event batches), for this machine only. Lannelor's WCF clients reach it when the
' program's app.config has the key eSocial_Servidor (for example https://localhost:8443/).
' EnviarLoteEventos: receives the SOAP batch and answers with a protocol number (the batch is kept
' under it). ConsultarLoteEventos: with that protocol, checks each event (XML signature with the
' certificate in its KeyInfo, Id, environment, employer, worker CPF) and answers each one with a
' receipt number or with the errors that refused it. Numbers are computed from what was received.
' An S-1000 with classTrib 00 in the restricted production (tpAmb 2) removes the employer's other
' batches, as the eSocial's cleaning of its test base does.
' Run: mono EsocialStub.exe [prefix https://localhost:8443/] [folder for the batches]
' (the HTTPS certificate of the port comes from make-cert.sh).
Imports System.IO
Imports System.Net
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography.Xml
Imports System.Xml
Imports System.Xml.Linq

Module EsocialStub

    Private Pasta As String
    Private ReadOnly Versao As String = "stand-in 1.0"

    Sub Main(args As String())
        Dim prefixo As String = If(args.Length > 0, args(0), "https://localhost:8443/")
        Pasta = If(args.Length > 1, args(1), Path.Combine(Environment.CurrentDirectory, "esocial-lotes"))
        Directory.CreateDirectory(Pasta)
        Dim ouvinte As New HttpListener()
        ouvinte.Prefixes.Add(prefixo)
        ouvinte.Start()
        Console.WriteLine("eSocial stand-in on " & prefixo & " (batches in " & Pasta & ")")
        Do
            Dim ctx As HttpListenerContext = ouvinte.GetContext()
            Try
                Atender(ctx)
            Catch ex As Exception
                Console.WriteLine("error: " & ex.ToString())
                ctx.Response.StatusCode = 500
                ctx.Response.Close()
            End Try
        Loop
    End Sub

    Private Sub Atender(ctx As HttpListenerContext)
        Dim pedido As XDocument
        Using leitor As New StreamReader(ctx.Request.InputStream)
            pedido = XDocument.Parse(leitor.ReadToEnd())
        End Using
        Dim corpo As XElement = pedido.Root.Elements().First(Function(e) e.Name.LocalName = "Body")
        Dim operacao As XElement = corpo.Elements().First()
        Dim conteudo As XElement = operacao.Elements().First().Elements().First()
        Dim cliente As String = " (no client certificate)"
        Dim cert As X509Certificate2 = ctx.Request.GetClientCertificate()
        If cert IsNot Nothing AndAlso cert.Handle <> IntPtr.Zero Then cliente = " client=" & cert.Subject
        Console.WriteLine(DateTime.Now.ToString("HH:mm:ss") & " " & operacao.Name.LocalName & " " & ctx.Request.Url.AbsolutePath & cliente)

        Dim resposta As XElement
        If operacao.Name.LocalName = "EnviarLoteEventos" Then
            resposta = Receber(conteudo)
        ElseIf operacao.Name.LocalName = "ConsultarLoteEventos" Then
            resposta = Consultar(conteudo)
        Else
            Throw New InvalidOperationException("unknown operation " & operacao.Name.LocalName)
        End If

        Dim soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
        Dim ns As XNamespace = operacao.Name.Namespace
        Dim envelope As New XElement(soap + "Envelope", New XElement(soap + "Body",
            New XElement(ns + (operacao.Name.LocalName & "Response"), New XElement(ns + (operacao.Name.LocalName & "Result"), resposta))))
        Dim bytes As Byte() = New Text.UTF8Encoding(False).GetBytes(envelope.ToString(SaveOptions.DisableFormatting))
        ' One request a connection: Mono's HttpListener over HTTPS now and then misses the second
        ' request of a kept-alive connection, and the client then waits for its time-out.
        ctx.Response.KeepAlive = False
        ctx.Response.ContentType = "text/xml; charset=utf-8"
        ctx.Response.ContentLength64 = bytes.Length
        ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
        ctx.Response.Close()
    End Sub

    ' Digits computed from a text: the first 8 bytes of its SHA-256, as a 19-digit number.
    Private Function Digitos(texto As String) As String
        Dim h As Byte() = SHA256.Create().ComputeHash(Text.Encoding.UTF8.GetBytes(texto))
        Return (BitConverter.ToUInt64(h, 0) Mod 10000000000000000000UL).ToString("0000000000000000000")
    End Function

    Private Function Filho(e As XElement, nome As String) As XElement
        If e Is Nothing Then Return Nothing
        Return e.Elements().FirstOrDefault(Function(x) x.Name.LocalName = nome)
    End Function

    Private Function Valor(e As XElement, nome As String) As String
        If e Is Nothing Then Return ""
        Dim x As XElement = e.Descendants().FirstOrDefault(Function(d) d.Name.LocalName = nome)
        Return If(x Is Nothing, "", x.Value.Trim())
    End Function

    Private Function Status(ns As XNamespace, codigo As String, descricao As String) As XElement
        Return New XElement(ns + "status", New XElement(ns + "cdResposta", codigo), New XElement(ns + "descResposta", descricao))
    End Function

    Private Function Copia(ns As XNamespace, e As XElement) As XElement
        If e Is Nothing Then Return Nothing
        Return New XElement(ns + e.Name.LocalName, e.Elements().Select(Function(x) New XElement(ns + x.Name.LocalName, x.Value)))
    End Function

    ' EnviarLoteEventos: keeps the batch under a protocol number computed from it.
    Private Function Receber(lote As XElement) As XElement
        Dim ns As XNamespace = "http://www.esocial.gov.br/schema/lote/eventos/envio/retornoEnvio/v1_1_0"
        Dim envio As XElement = Filho(lote, "envioLoteEventos")
        Dim eventos As XElement = Filho(envio, "eventos")
        Dim ret As New XElement(ns + "retornoEnvioLoteEventos")
        If envio Is Nothing OrElse Filho(envio, "ideEmpregador") Is Nothing OrElse eventos Is Nothing OrElse Not eventos.Elements().Any() Then
            ret.Add(Status(ns, "401", "Lote Incorreto - Erro preenchimento: lote sem empregador ou sem eventos."))
            Return New XElement(ns + "eSocial", ret)
        End If
        Dim texto As String = lote.ToString(SaveOptions.DisableFormatting)
        Dim tpAmb As String = Valor(eventos, "tpAmb")
        Dim protocolo As String = "1." & If(tpAmb = "", "2", tpAmb) & "." & DateTime.Now.ToString("yyyyMM") & "." & Digitos(texto & DateTime.Now.Ticks)
        File.WriteAllText(Path.Combine(Pasta, protocolo & ".xml"), texto)
        ret.Add(Copia(ns, Filho(envio, "ideEmpregador")), Copia(ns, Filho(envio, "ideTransmissor")),
                Status(ns, "201", "Lote Recebido com Sucesso."),
                New XElement(ns + "dadosRecepcaoLote", New XElement(ns + "dhRecepcao", DateTime.Now.ToString("s")),
                             New XElement(ns + "versaoAplicativoRecepcao", Versao), New XElement(ns + "protocoloEnvio", protocolo)))
        Console.WriteLine("  batch received: " & eventos.Elements().Count() & " event(s), protocol " & protocolo)
        Return New XElement(ns + "eSocial", ret)
    End Function

    ' ConsultarLoteEventos: the result of each event of the batch kept under the protocol.
    Private Function Consultar(consulta As XElement) As XElement
        Dim ns As XNamespace = "http://www.esocial.gov.br/schema/lote/eventos/envio/retornoProcessamento/v1_3_0"
        Dim protocolo As String = Valor(consulta, "protocoloEnvio")
        Dim ret As New XElement(ns + "retornoProcessamentoLoteEventos")
        Dim arquivo As String = Path.Combine(Pasta, protocolo & ".xml")
        If protocolo = "" OrElse protocolo.IndexOfAny(Path.GetInvalidFileNameChars()) >= 0 OrElse Not File.Exists(arquivo) Then
            ret.Add(Status(ns, "501", "Solicitação de Consulta Incorreta - Protocolo " & protocolo & " não encontrado."))
            Return New XElement(ns + "eSocial", ret)
        End If

        Dim lote As XElement = XElement.Parse(File.ReadAllText(arquivo), LoadOptions.PreserveWhitespace)
        Dim envio As XElement = Filho(lote, "envioLoteEventos")
        Dim empregador As XElement = Filho(envio, "ideEmpregador")
        Dim recepcao As String = File.GetLastWriteTime(arquivo).ToString("s")
        Dim retornos As New XElement(ns + "retornoEventos")
        Dim nsEvt As XNamespace = "http://www.esocial.gov.br/schema/evt/retornoEvento/v1_2_1"
        Dim aceitos As Integer = 0

        For Each evento As XElement In Filho(envio, "eventos").Elements()
            Dim id As String = CStr(evento.Attribute("Id"))
            Dim erros As List(Of String()) = Validar(evento, Valor(empregador, "nrInsc"))
            Dim processamento As New XElement(nsEvt + "processamento")
            Dim retorno As New XElement(nsEvt + "retornoEvento", New XAttribute("Id", If(id, "")),
                New XElement(nsEvt + "ideEmpregador", New XElement(nsEvt + "tpInsc", Valor(empregador, "tpInsc")), New XElement(nsEvt + "nrInsc", Valor(empregador, "nrInsc"))),
                New XElement(nsEvt + "recepcao", New XElement(nsEvt + "tpAmb", Valor(evento, "tpAmb")), New XElement(nsEvt + "dhRecepcao", recepcao),
                             New XElement(nsEvt + "versaoAppRecepcao", Versao), New XElement(nsEvt + "protocoloEnvioLote", protocolo)),
                processamento)
            If erros.Count = 0 And Limpeza(evento) Then
                ' S-1000 with classTrib 00 in the restricted production: every other batch of the
                ' employer is removed from the stand-in's store.
                For Each outro As String In Directory.GetFiles(Pasta, "*.xml")
                    If outro <> arquivo AndAlso Valor(Filho(Filho(XElement.Load(outro), "envioLoteEventos"), "ideEmpregador"), "nrInsc") = Valor(empregador, "nrInsc") Then File.Delete(outro)
                Next
                Console.WriteLine("  employer " & Valor(empregador, "nrInsc") & " removed from the restricted production")
            End If
            If erros.Count = 0 Then
                aceitos += 1
                Dim textoEvento As String = evento.ToString(SaveOptions.DisableFormatting)
                processamento.Add(New XElement(nsEvt + "cdResposta", "201"), New XElement(nsEvt + "descResposta", "Sucesso."),
                                  New XElement(nsEvt + "versaoAppProcessamento", Versao), New XElement(nsEvt + "dhProcessamento", DateTime.Now.ToString("s")))
                retorno.Add(New XElement(nsEvt + "recibo", New XElement(nsEvt + "nrRecibo", "1." & Valor(evento, "tpAmb") & "." & Digitos(textoEvento)),
                                         New XElement(nsEvt + "hash", Convert.ToBase64String(SHA256.Create().ComputeHash(Text.Encoding.UTF8.GetBytes(textoEvento))))))
            Else
                processamento.Add(New XElement(nsEvt + "cdResposta", "401"), New XElement(nsEvt + "descResposta", "Evento não processado: contém erros."),
                                  New XElement(nsEvt + "versaoAppProcessamento", Versao), New XElement(nsEvt + "dhProcessamento", DateTime.Now.ToString("s")),
                                  New XElement(nsEvt + "ocorrencias", erros.Select(Function(o) New XElement(nsEvt + "ocorrencia",
                                      New XElement(nsEvt + "tipo", "1"), New XElement(nsEvt + "codigo", o(0)), New XElement(nsEvt + "descricao", o(1)), New XElement(nsEvt + "localizacao", o(2))))))
            End If
            retornos.Add(New XElement(ns + "evento", New XAttribute("Id", If(id, "")), New XElement(ns + "retornoEvento", New XElement(nsEvt + "eSocial", retorno))))
            Console.WriteLine("  " & id & ": " & If(erros.Count = 0, "accepted", String.Join("; ", erros.Select(Function(o) o(0) & " " & o(1)))))
        Next

        ret.Add(Copia(ns, empregador), Copia(ns, Filho(envio, "ideTransmissor")),
                Status(ns, "201", "Lote processado com sucesso. " & aceitos & " evento(s) aceito(s)."),
                New XElement(ns + "dadosRecepcaoLote", New XElement(ns + "dhRecepcao", recepcao), New XElement(ns + "versaoAplicativoRecepcao", Versao),
                             New XElement(ns + "protocoloEnvio", protocolo)),
                New XElement(ns + "dadosProcessamentoLote", New XElement(ns + "versaoAplicativoProcessamentoLote", Versao)),
                retornos)
        Return New XElement(ns + "eSocial", ret)
    End Function

    ' The errors of one event: {code, description, location}.
    Private Function Validar(evento As XElement, nrInscLote As String) As List(Of String())
        Dim erros As New List(Of String())
        Dim id As String = CStr(evento.Attribute("Id"))
        Dim esocial As XElement = evento.Elements().FirstOrDefault()
        Dim evt As XElement = If(esocial Is Nothing, Nothing, esocial.Elements().FirstOrDefault())
        If evt Is Nothing Then
            erros.Add({"1001", "Evento sem conteúdo.", "evento"})
            Return erros
        End If
        If id Is Nothing OrElse id.Length <> 36 OrElse Not id.StartsWith("ID") OrElse CStr(evt.Attribute("Id")) <> id Then
            erros.Add({"1003", "Id do evento inválido ou diferente do Id do elemento " & evt.Name.LocalName & ".", "evento/@Id"})
        End If

        ' The signature covers the event's eSocial element alone (Reference URI "").
        Dim doc As New XmlDocument()
        doc.PreserveWhitespace = True
        doc.LoadXml(esocial.ToString(SaveOptions.DisableFormatting))
        Dim assinaturas As XmlNodeList = doc.GetElementsByTagName("Signature", SignedXml.XmlDsigNamespaceUrl)
        If assinaturas.Count = 0 Then
            erros.Add({"142", "Evento não assinado.", "Signature"})
        Else
            Dim verificador As New SignedXml(doc)
            verificador.LoadXml(CType(assinaturas(0), XmlElement))
            Dim cert As X509Certificate2 = Nothing
            For Each clausula As Object In verificador.KeyInfo
                If TypeOf clausula Is KeyInfoX509Data AndAlso CType(clausula, KeyInfoX509Data).Certificates.Count > 0 Then
                    cert = CType(CType(clausula, KeyInfoX509Data).Certificates(0), X509Certificate2)
                End If
            Next
            If cert Is Nothing Then
                erros.Add({"143", "Assinatura sem o certificado (KeyInfo/X509Data).", "Signature/KeyInfo"})
            ElseIf Not verificador.CheckSignature(cert, True) Then
                erros.Add({"143", "Assinatura inválida: o evento foi alterado ou a assinatura não confere.", "Signature"})
            ElseIf DateTime.Now > cert.NotAfter Or DateTime.Now < cert.NotBefore Then
                erros.Add({"144", "Certificado fora da validade.", "Signature/KeyInfo"})
            End If
        End If

        Dim tpAmb As String = Valor(evt, "tpAmb")
        If tpAmb <> "1" And tpAmb <> "2" Then erros.Add({"152", "Tipo de ambiente (tpAmb) inválido: '" & tpAmb & "'.", "ideEvento/tpAmb"})
        If Limpeza(evento) And tpAmb <> "2" Then erros.Add({"1160", "Classificação tributária 00 (limpeza da base) só é aceita na produção restrita.", "infoCadastro/classTrib"})
        Dim nrInsc As String = Valor(Filho(evt, "ideEmpregador"), "nrInsc")
        If nrInsc <> nrInscLote Then erros.Add({"1005", "Empregador do evento (" & nrInsc & ") diferente do empregador do lote (" & nrInscLote & ").", "ideEmpregador/nrInsc"})
        For Each cpf As XElement In evt.Descendants().Where(Function(d) d.Name.LocalName = "cpfTrab" Or d.Name.LocalName = "cpfBenef")
            If Not CpfValido(cpf.Value.Trim()) Then erros.Add({"1021", "CPF " & cpf.Value & " inválido (dígitos verificadores).", cpf.Name.LocalName})
        Next
        Return erros
    End Function

    ' The S-1000 that cleans the employer's data (classTrib 00).
    Private Function Limpeza(evento As XElement) As Boolean
        Return evento.Descendants().Any(Function(d) d.Name.LocalName = "evtInfoEmpregador") AndAlso Valor(evento, "classTrib") = "00"
    End Function

    Private Function CpfValido(cpf As String) As Boolean
        If cpf.Length <> 11 OrElse Not cpf.All(AddressOf Char.IsDigit) OrElse cpf.Distinct().Count() = 1 Then Return False
        For digito As Integer = 9 To 10
            Dim soma As Integer = 0
            For i As Integer = 0 To digito - 1
                soma += (AscW(cpf(i)) - 48) * (digito + 1 - i)
            Next
            Dim dv As Integer = (soma * 10) Mod 11
            If dv = 10 Then dv = 0
            If dv <> AscW(cpf(digito)) - 48 Then Return False
        Next
        Return True
    End Function

End Module
