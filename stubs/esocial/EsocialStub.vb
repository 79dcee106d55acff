' eSocial stand-in: a small replacement for the government's eSocial web services (sending and
' querying event batches), for this machine only. Lannelor's WCF clients reach it when the
' program's app.config has the key eSocial_Servidor (for example https://localhost:8443/).
' EnviarLoteEventos: receives the SOAP batch and answers with a protocol number (the batch is kept
' under it). ConsultarLoteEventos: with that protocol, checks each event (XML signature with the
' certificate in its KeyInfo, Id, environment, employer, worker CPF) and answers each one with a
' receipt number or with the errors that refused it. Numbers are computed from what was received.
' An S-1000 with classTrib 00 in the restricted production (tpAmb 2) removes the employer's other
' batches, as the eSocial's cleaning of its test base does. The answer of an accepted S-1200 or
' S-1299 carries the totals (S-5001/S-5003, S-5011/S-5012/S-5013) computed from the S-1200 received
' and the incidences of the employer's S-1010.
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
        ' A request without a client certificate is only logged and is still answered. The eSocial
        ' web services instead require the caller to present a digital certificate in the TLS
        ' handshake.
        If cert IsNot Nothing AndAlso cert.Handle <> IntPtr.Zero Then cliente = " client=" & cert.Subject
        Console.WriteLine(DateTime.Now.ToString("HH:mm:ss") & " " & operacao.Name.LocalName & " " & ctx.Request.Url.AbsolutePath & cliente)

        Dim resposta As XElement
        If operacao.Name.LocalName = "EnviarLoteEventos" Then
            resposta = Receber(conteudo)
        ElseIf operacao.Name.LocalName = "ConsultarLoteEventos" Then
            ' The batch is processed here, on every query, and the result comes back at once. The
            ' eSocial processes batches asynchronously, so a query sent soon after the batch can
            ' be told that the batch is still waiting to be processed.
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
            Dim totais As New List(Of XElement)
            If erros.Count = 0 Then
                aceitos += 1
                Dim textoEvento As String = evento.ToString(SaveOptions.DisableFormatting)
                Dim recibo As String = "1." & Valor(evento, "tpAmb") & "." & Digitos(textoEvento)
                processamento.Add(New XElement(nsEvt + "cdResposta", "201"), New XElement(nsEvt + "descResposta", "Sucesso."),
                                  New XElement(nsEvt + "versaoAppProcessamento", Versao), New XElement(nsEvt + "dhProcessamento", DateTime.Now.ToString("s")))
                retorno.Add(New XElement(nsEvt + "recibo", New XElement(nsEvt + "nrRecibo", recibo),
                                         New XElement(nsEvt + "hash", Convert.ToBase64String(SHA256.Create().ComputeHash(Text.Encoding.UTF8.GetBytes(textoEvento))))))
                totais = Totalizadores(evento, empregador, recibo)
            Else
                processamento.Add(New XElement(nsEvt + "cdResposta", "401"), New XElement(nsEvt + "descResposta", "Evento não processado: contém erros."),
                                  New XElement(nsEvt + "versaoAppProcessamento", Versao), New XElement(nsEvt + "dhProcessamento", DateTime.Now.ToString("s")),
                                  New XElement(nsEvt + "ocorrencias", erros.Select(Function(o) New XElement(nsEvt + "ocorrencia",
                                      New XElement(nsEvt + "tipo", "1"), New XElement(nsEvt + "codigo", o(0)), New XElement(nsEvt + "descricao", o(1)), New XElement(nsEvt + "localizacao", o(2))))))
            End If
            retornos.Add(New XElement(ns + "evento", New XAttribute("Id", If(id, "")), New XElement(ns + "retornoEvento", New XElement(nsEvt + "eSocial", retorno)), totais))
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
        ' The stub makes only the checks below and never validates the event against the eSocial
        ' XSD schemas. The eSocial does apply those schemas and refuses an event that breaks them.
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

    ' The totals the eSocial returns with an accepted event, each in a tot element: S-5001 (the
    ' worker's social security bases) and S-5003 (FGTS) for an S-1200; S-5011 (the employer's
    ' contributions), S-5012 (income tax) and S-5013 (FGTS) for an S-1299, from the S-1200 of the
    ' period received. The bases come from the rubrics' incidences of the employer's S-1010.
    Private Function Totalizadores(evento As XElement, empregador As XElement, recibo As String) As List(Of XElement)
        Dim tots As New List(Of XElement)
        Dim evt As XElement = evento.Elements().First().Elements().First()
        Dim nrInsc As String = Valor(empregador, "nrInsc")
        Dim perApur As String = Valor(evt, "perApur")
        If evt.Name.LocalName = "evtRemun" Then
            Dim doTrabalhador As List(Of Base) = Bases(evt, Rubricas(nrInsc))
            Dim cpf As String = Valor(evt, "cpfTrab")
            tots.Add(Tot("S5001", "evtBasesTrab", recibo, perApur, empregador, New XElement("ideTrabalhador", New XElement("cpfTrab", cpf)),
                New XElement("infoCp", doTrabalhador.Select(Function(b) New XElement("ideEstabLot", New XElement("tpInsc", "1"), New XElement("nrInsc", b.Estab), New XElement("codLotacao", b.Lotacao),
                    New XElement("infoCategIncid", New XElement("matricula", b.Matricula), New XElement("codCateg", b.Categ),
                        New XElement("infoBaseCS", New XElement("ind13", "0"), New XElement("tpValor", "11"), New XElement("valor", Reais(b.Cp))),
                        New XElement("infoBaseCS", New XElement("ind13", "1"), New XElement("tpValor", "11"), New XElement("valor", Reais(b.Cp13)))))))))
            tots.Add(Tot("S5003", "evtBasesFGTS", recibo, perApur, empregador, New XElement("ideTrabalhador", New XElement("cpfTrab", cpf)),
                New XElement("infoFGTS", doTrabalhador.Select(Function(b) New XElement("ideEstab", New XElement("tpInsc", "1"), New XElement("nrInsc", b.Estab),
                    New XElement("ideLotacao", New XElement("codLotacao", b.Lotacao), New XElement("infoTrabFGTS", New XElement("matricula", b.Matricula), New XElement("codCateg", b.Categ),
                        New XElement("infoBaseFGTS", New XElement("basePerApur", New XElement("tpValor", "11"), New XElement("remFGTS", Reais(b.Fgts)))))))))))
        ElseIf evt.Name.LocalName = "evtFechaEvPer" Then
            ' The last S-1200 of each worker in the period.
            Dim remuneracoes As New Dictionary(Of String, XElement)
            For Each arquivo As String In Directory.GetFiles(Pasta, "*.xml").OrderBy(Function(f) File.GetLastWriteTime(f))
                Dim lote As XElement = XElement.Load(arquivo)
                If Valor(Filho(Filho(lote, "envioLoteEventos"), "ideEmpregador"), "nrInsc") <> nrInsc Then Continue For
                For Each r As XElement In lote.Descendants().Where(Function(d) d.Name.LocalName = "evtRemun" AndAlso Valor(d, "perApur") = perApur AndAlso Valor(d, "tpAmb") = Valor(evt, "tpAmb"))
                    remuneracoes(Valor(r, "cpfTrab")) = r
                Next
            Next
            Dim rub = Rubricas(nrInsc)
            Dim todas = remuneracoes.Values.SelectMany(Function(r) Bases(r, rub)).ToList()
            tots.Add(Tot("S5011", "evtCS", recibo, perApur, empregador, New XElement("infoCS", New XElement("nrRecArqBase", recibo), New XElement("indExistInfo", If(todas.Any(), "1", "3")),
                New XElement("infoCPSeg", New XElement("vrDescCP", Reais(todas.Sum(Function(b) b.DescCp))), New XElement("vrCPSeg", Reais(todas.Sum(Function(b) b.DescCp)))),
                todas.GroupBy(Function(b) b.Estab).Select(Function(e) New XElement("ideEstab", New XElement("tpInsc", "1"), New XElement("nrInsc", e.Key),
                    e.GroupBy(Function(b) b.Lotacao).Select(Function(l) New XElement("ideLotacao", New XElement("codLotacao", l.Key),
                        l.GroupBy(Function(b) b.Categ).Select(Function(c) New XElement("basesRemun", New XElement("indIncid", "1"), New XElement("codCateg", c.Key),
                            New XElement("basesCp", New XElement("vrBcCp00", Reais(c.Sum(Function(b) b.Cp + b.Cp13))), New XElement("vrBcCp15", "0.00"), New XElement("vrBcCp20", "0.00"),
                                New XElement("vrBcCp25", "0.00"), New XElement("vrDescSest", "0.00"), New XElement("vrDescSenat", "0.00"), New XElement("vrSalFam", "0.00"), New XElement("vrSalMat", "0.00")))))))))))
            tots.Add(Tot("S5012", "evtIrrf", recibo, perApur, empregador, New XElement("infoIRRF", New XElement("nrRecArqBase", recibo), New XElement("indExistInfo", If(todas.Any(), "1", "3")),
                New XElement("infoCRMen", New XElement("CRMen", "056107"), New XElement("vrCRMen", Reais(todas.Sum(Function(b) b.Irrf)))))))
            tots.Add(Tot("S5013", "evtFGTS", recibo, perApur, empregador, New XElement("infoFGTS", New XElement("nrRecArqBase", recibo), New XElement("indExistInfo", If(todas.Any(), "1", "3")),
                todas.GroupBy(Function(b) b.Estab).Select(Function(e) New XElement("ideEstab", New XElement("tpInsc", "1"), New XElement("nrInsc", e.Key),
                    e.GroupBy(Function(b) b.Lotacao).Select(Function(l) New XElement("ideLotacao", New XElement("codLotacao", l.Key),
                        New XElement("basePerApur", New XElement("tpValor", "11"), New XElement("baseFGTS", Reais(l.Sum(Function(b) b.Fgts)))))))))))
        End If
        Return tots
    End Function

    ' A tot element with a totalizer event of the receipt and period.
    Private Function Tot(tipo As String, nome As String, recibo As String, perApur As String, empregador As XElement, ParamArray conteudo() As Object) As XElement
        Dim ns As XNamespace = "http://www.esocial.gov.br/schema/evt/" & nome & "/v_S_01_02_00"
        Dim corpo As New XElement(nome, New XAttribute("Id", "ID" & tipo & Digitos(recibo & tipo).Substring(0, 19).PadRight(34, "0"c)),
            New XElement("ideEvento", New XElement("nrRecArqBase", recibo), New XElement("perApur", perApur)),
            New XElement("ideEmpregador", New XElement("tpInsc", Valor(empregador, "tpInsc")), New XElement("nrInsc", Valor(empregador, "nrInsc"))), conteudo)
        For Each e As XElement In corpo.DescendantsAndSelf()
            e.Name = ns + e.Name.LocalName
        Next
        Return New XElement("tot", New XAttribute("tipo", tipo), New XElement(ns + "eSocial", corpo))
    End Function

    Private Function Reais(centavos As Long) As String
        Return (centavos \ 100).ToString() & "." & (Math.Abs(centavos) Mod 100).ToString("00")
    End Function

    ' The rubrics of the employer's S-1010 received: code -> {tpRubr, codIncCP, codIncIRRF, codIncFGTS}.
    Private Function Rubricas(nrInsc As String) As Dictionary(Of String, String())
        Dim tabela As New Dictionary(Of String, String())
        For Each arquivo As String In Directory.GetFiles(Pasta, "*.xml").OrderBy(Function(f) File.GetLastWriteTime(f))
            Dim lote As XElement = XElement.Load(arquivo)
            If Valor(Filho(Filho(lote, "envioLoteEventos"), "ideEmpregador"), "nrInsc") <> nrInsc Then Continue For
            For Each r As XElement In lote.Descendants().Where(Function(d) d.Name.LocalName = "evtTabRubrica")
                If Valor(r, "tpRubr") <> "" Then tabela(Valor(r, "codRubr")) = {Valor(r, "tpRubr"), Valor(r, "codIncCP"), Valor(r, "codIncIRRF"), Valor(r, "codIncFGTS")}
            Next
        Next
        Return tabela
    End Function

    Private Class Base
        Public Estab, Lotacao, Matricula, Categ As String
        Public Cp, Cp13, Fgts, DescCp, Irrf As Long
    End Class

    ' The bases of each ideEstabLot of an S-1200 (in cents): social security (codIncCP 11, 12 on the
    ' 13th), FGTS (codIncFGTS 11, 12), the contribution discounted (31) and the income tax withheld
    ' (codIncIRRF 31); a discount (tpRubr 2) lowers its bases.
    Private Function Bases(remun As XElement, rubricas As Dictionary(Of String, String())) As List(Of Base)
        Dim lista As New List(Of Base)
        For Each dmDev As XElement In remun.Descendants().Where(Function(d) d.Name.LocalName = "dmDev")
            For Each estabLot As XElement In dmDev.Descendants().Where(Function(d) d.Name.LocalName = "ideEstabLot")
                Dim b As New Base With {.Estab = Valor(estabLot, "nrInsc"), .Lotacao = Valor(estabLot, "codLotacao"), .Matricula = Valor(estabLot, "matricula"), .Categ = Valor(dmDev, "codCateg")}
                For Each item As XElement In estabLot.Descendants().Where(Function(d) d.Name.LocalName = "itensRemun")
                    Dim inc As String() = Nothing
                    If Not rubricas.TryGetValue(Valor(item, "codRubr"), inc) Then Continue For
                    Dim quantia As Long = CLng(Decimal.Parse(Valor(item, "vrRubr"), Globalization.CultureInfo.InvariantCulture) * 100) * If(inc(0) = "2", -1, If(inc(0) = "1", 1, 0))
                    If inc(1) = "11" Then b.Cp += quantia
                    If inc(1) = "12" Then b.Cp13 += quantia
                    If inc(1) = "31" Then b.DescCp -= quantia
                    If inc(3) = "11" Or inc(3) = "12" Then b.Fgts += quantia
                    If inc(2) = "31" Then b.Irrf -= quantia
                Next
                lista.Add(b)
            Next
        Next
        Return lista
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
