Module SR_eS_Transmissao

    ''' <summary>
    ''' Queries the result of a batch already sent and writes the service reply to the file named in
    ''' wwsNew(144). Any exception still goes to the caller.
    ''' </summary>
    Public Sub eSocial_Transmissao_2_Consulta(ByVal Nome_XML_Assinado As String)

        '    =================================================================================
        '   Descrição.: Transmite o XML eSocial compactado emitindo o XML_Resposta
        '   =================================================================================


        Dim Nome_XML_Resposta As String

        ' An empty or "0" certificate field means none is registered. ERRO = "FINALIZAR" tells the
        ' caller to stop, and the exit comes before the LocalPro push, so ELLocal stays unchanged.
        If Trim(Declara.Certificado_Digital) = "" Or Trim(Declara.Certificado_Digital) = "0" Then
            MsgBox("Registre o Certificado Digital no Lannelor. Menu 1-C", MsgBoxStyle.Information, "Mensagem 12812: ATENÇÃO - CERTIFICADO DIGITAL")
            Declara.ERRO = "FINALIZAR"
            Exit Sub
        End If

        ' Pushes this routine onto the LocalPro trace. The matching pop at the end clamps ELLocal
        ' at 0.
        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "SR_eSocial = eSocial_Transmissao_2_Consulta"

        '    ' Nome_XML_Resposta servirá para gravar o retorno do webservice
        If wwsNew(145) = "145" Then
            ' Slot 144 holds the reply file name and is used only when slot 145 holds its own
            ' index as a marker. Otherwise End terminates the whole application at once.
            Nome_XML_Resposta = wwsNew(144)
        Else
            MsgBox("ERRO 183761 - Por Favor Avise ao nosso Suporte", MsgBoxStyle.Critical, "Lannelor vai ser FECHADO")
            End
        End If


        ' declaração de objetos básicos de conexão
        Dim binding As New System.ServiceModel.BasicHttpBinding()

        ' MaxBufferSize must equal MaxReceivedMessageSize under buffered transfer, or WCF rejects
        ' the binding. About 2 GB allows large batch replies.
        binding.MaxReceivedMessageSize = 2000000000
        binding.MaxBufferSize = 2000000000

        '    ' configurações de segurança... para transporte deve-se atribuir "TRANSPORT" para o elemento Mode
        binding.Security.Mode = System.ServiceModel.BasicHttpSecurityMode.Transport

        '      ' para transporte a configuração deve ser Certificate
        binding.Security.Transport.ClientCredentialType = System.ServiceModel.HttpClientCredentialType.Certificate

        '      ' declaração do endereço do webservice
        Call Leitura_TabREG("0", "101", "001", "", "", "", "", "", "", "", "", "", "acesso DESC")
        If xTabREG.Rows.Count > 0 Then
            xRow_REG = xTabREG.Rows(0)
            ' Character 16 of campotxt16 selects the environment: "1" is production and "2" is
            ' restricted production. Any other value, or no row, leaves wwsNew(1) as it was.
            If Mid(xRow_REG("campotxt16"), 16, 1) = "1" Then
                wwsNew(1) = "https://webservices.consulta.esocial.gov.br/servicos/empregador/consultarloteeventos/WsConsultarLoteEventos.svc?"
            ElseIf Mid(xRow_REG("campotxt16"), 16, 1) = "2" Then
                wwsNew(1) = "https://webservices.producaorestrita.esocial.gov.br/servicos/empregador/consultarloteeventos/WsConsultarLoteEventos.svc?"
            End If
        End If
        Dim address As New System.ServiceModel.EndpointAddress(wwsNew(1))
        Dim wsc0003 As New eSocial_Consulta_v2.ServicoConsultarLoteEventosClient(binding, address)


        '      ' Buscar o certificado do storage local e anexar ao objeto wsc0003
        w1s = RTrim(Mid(Certificado_Digital, 101, 48))
        ' The serial number is taken from positions 101 to 148 of Certificado_Digital with
        ' trailing spaces removed. It is looked up in CurrentUser\My, and SetCertificate throws if
        ' nothing matches.
        wsc0003.ClientCredentials.ClientCertificate.SetCertificate(System.Security.Cryptography.X509Certificates.StoreLocation.CurrentUser, System.Security.Cryptography.X509Certificates.StoreName.My, System.Security.Cryptography.X509Certificates.X509FindType.FindBySerialNumber, w1s)

        '      ' Este trecho realiza uma verificação simples da validade do certificado utilizado.
        w2s = wsc0003.ClientCredentials.ClientCertificate.Certificate.GetExpirationDateString()
        Dim varDtCertificado As String
        Dim varDtAtual As String
        ' Assumes the expiry string is laid out as dd/MM/yyyy HH:mm:ss and reorders it to
        ' yyyyMMddHH:mm:ss. For example, "dd/MM/yyyy hh:mm:ss" becomes "yyyyMMdd" followed by
        ' "hh:mm:ss".
        varDtCertificado = Mid(w2s, 7, 4) & Mid(w2s, 4, 2) & Mid(w2s, 1, 2) & Mid(w2s, 12, 8)
        ' Must produce exactly the layout built above, or the text comparison below stops matching
        ' time order.
        varDtAtual = Format(Now, "yyyyMMddHH:mm:ss")

        ' Both strings are fixed width with the most significant part first, so a plain string
        ' comparison orders them chronologically. An expired certificate ends the application.
        If varDtAtual > varDtCertificado Then
            MsgBox("Certificado Vencido desde " & w2s, MsgBoxStyle.Information, "Mensagem 12732: Lannelor vai ser Fechado")
            End
        End If
        '      ' compara se a data de validade do certificado digital é vencido e caso for será aberto um alerta avisando o problema

        '      ' Em função da classe utilizada (httpSOAPClient) para acesso do certificado digital, precisamos repassar para o schannel do Windows
        '      ' as configurações de confiabilidade e também a chave privada do certificado digital, para então fazer a requisição ao webservice.
        Dim objCertificado As New System.Security.Cryptography.X509Certificates.X509Certificate2

        ' The private key is read from the chosen certificate and assigned back to it, so the
        ' HTTPS client authentication can use it.
        objCertificado = wsc0003.ClientCredentials.ClientCertificate.Certificate
        Dim CertificadoRSACryptoServiceProvider As New System.Security.Cryptography.RSACryptoServiceProvider
        ' carrega a chave privada
        CertificadoRSACryptoServiceProvider = CType(objCertificado.PrivateKey, System.Security.Cryptography.RSACryptoServiceProvider)
        ' disponibiliza
        If wsc0003.ClientCredentials.ClientCertificate.Certificate.PrivateKey IsNot CertificadoRSACryptoServiceProvider Then wsc0003.ClientCredentials.ClientCertificate.Certificate.PrivateKey = CType(CertificadoRSACryptoServiceProvider, System.Security.Cryptography.AsymmetricAlgorithm)

        ' código para confiar no certificado
        '      ' certificado confiável para consumir dados do WebService
        Dim ValidacaoCertificado As System.Net.Security.RemoteCertificateValidationCallback =
        New System.Net.Security.RemoteCertificateValidationCallback(Function() True)

        '      ' Abre uma conexão com o webservice para validar acesso através do certificado digital
        Try
        wsc0003.Open()

        ' a).3. Enviar o XML assinado do lote para o webservice do eSocial
        Dim RespostaXML As System.Xml.Linq.XElement = wsc0003.ConsultarLoteEventos(XElement.Load(Nome_XML_Assinado))
        ' a).4. Receber o XML de retorno e salvar em disco

        ' no nome do arquivo salva a resposta do webservice no disco
        RespostaXML.Save(Nome_XML_Resposta)

        '      ' Encerra conexão com o webservice
        wsc0003.Close()
        Catch
            wsc0003.Abort()
            Declara.ELLocal = Declara.ELLocal - 1
            If Declara.ELLocal < 0 Then Declara.ELLocal = 0
            Throw
        End Try


        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0


    End Sub

    ''' <summary>
    ''' Sends the signed batch to the production sending service and writes the reply to the
    ''' caller-given path. Any exception is caught and reported through eTry.
    ''' </summary>
    Public Sub eSocial_Transmissao_1_Lote(ByVal Nome_XML_Assinado As String, ByVal Nome_XML_Resposta As String)

        '    =================================================================================
        '   Descrição.: Transmite o XML eSocial compactado emitindo o XML_Resposta
        '   =================================================================================

        If Trim(Declara.Certificado_Digital) = "" Or Trim(Declara.Certificado_Digital) = "0" Then
            MsgBox("Registre o Certificado Digital no Lannelor. Menu 1-C", MsgBoxStyle.Information, "Mensagem 12812: ATENÇÃO - CERTIFICADO DIGITAL")
            Declara.ERRO = "FINALIZAR"
            Exit Sub
        End If

        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "SR_eSocial = eSocial_Transmissao_1_Lote"

        '    ' declaração de objetos básicos de conexão
        Dim binding As New System.ServiceModel.BasicHttpBinding()

        '      ' configurações de segurança... para transporte deve-se atribuir "TRANSPORT" para o elemento Mode
        binding.Security.Mode = System.ServiceModel.BasicHttpSecurityMode.Transport

        '      ' para transporte a configuração deve ser Certificate
        binding.Security.Transport.ClientCredentialType = System.ServiceModel.HttpClientCredentialType.Certificate

        ' declaração do endereço do webservice
        Dim wse0002 As sr_eSocial_producao.ServicoEnviarLoteEventosClient = Nothing

        Try

            ' eTry records the last step reached. The catch passes it to Mensagem_eTry: 6000
            ' endpoint, 6010 certificate, 6050 open, 6060 send, 6061 save, 6062 close, 6063
            ' cleanup.
            eTry = 6000

            Call Leitura_TabREG("0", "101", "001", "", "", "", "", "", "", "", "", "", "acesso DESC")
            wwsNew(1) = ""
            ' This endpoint is fixed to production sending, whatever TabREG 101 holds.
            wwsNew(1) = "https://webservices.envio.esocial.gov.br/servicos/empregador/enviarloteeventos/WsEnviarLoteEventos.svc?"

            wwsNew(1) = "https://webservices.envio.esocial.gov.br/servicos/empregador/enviarloteeventos/WsEnviarLoteEventos.svc?"

            If wwsNew(1) = "" Then
                MsgBox("TabReg 101 sem Definição da Produção ou Teste", MsgBoxStyle.Information, "Mensagem 12738:  F10 - eSocial")
                wwsNew(1) = "https://webservices.envio.esocial.gov.br/servicos/empregador/enviarloteeventos/WsEnviarLoteEventos.svc?"
            End If

            eTry = 6010

            Dim address As New System.ServiceModel.EndpointAddress(wwsNew(1))

            wse0002 = New sr_eSocial_producao.ServicoEnviarLoteEventosClient(binding, address)

            ' Buscar o certificado do storage local e anexar ao objeto wse0002
            wse0002.ClientCredentials.ClientCertificate.SetCertificate(System.Security.Cryptography.X509Certificates.StoreLocation.CurrentUser, System.Security.Cryptography.X509Certificates.StoreName.My, System.Security.Cryptography.X509Certificates.X509FindType.FindBySerialNumber, RTrim(Mid(Certificado_Digital, 101, 48)))
            ' Este trecho realiza uma verificação simples da validade do certificado utilizado.
            w1s = wse0002.ClientCredentials.ClientCertificate.Certificate.GetExpirationDateString()
            Dim varDtCertificado As String = Mid(w1s, 7, 4) & Mid(w1s, 4, 2) & Mid(w1s, 1, 2) & Mid(w1s, 12, 8)
            Dim varDtAtual As String = Format(Now, "yyyyMMddHH:mm:ss")

            ' compara se a data de validade do certificado digital é vencido e caso for será aberto um alerta avisando o problema
            If varDtAtual > varDtCertificado Then
                MsgBox("Certificado Vencido desde " & w1s, MsgBoxStyle.Information, "Mensagem 12732: Lannelor vai ser Fechado")
                End
            End If
            ' Em função da classe utilizada (httpSOAPClient) para acesso do certificado digital, precisamos repassar para o schannel do Windows
            ' as configurações de confiabilidade e também a chave privada do certificado digital, para então fazer a requisição ao webservice.
            Dim objCertificado As New System.Security.Cryptography.X509Certificates.X509Certificate2

            objCertificado = wse0002.ClientCredentials.ClientCertificate.Certificate
            Dim CertificadoRSACryptoServiceProvider As New System.Security.Cryptography.RSACryptoServiceProvider
            ' carrega a chave privada
            CertificadoRSACryptoServiceProvider = CType(objCertificado.PrivateKey, System.Security.Cryptography.RSACryptoServiceProvider)
            ' disponibiliza
            If wse0002.ClientCredentials.ClientCertificate.Certificate.PrivateKey IsNot CertificadoRSACryptoServiceProvider Then wse0002.ClientCredentials.ClientCertificate.Certificate.PrivateKey = CType(CertificadoRSACryptoServiceProvider, System.Security.Cryptography.AsymmetricAlgorithm)

            eTry = 6050

            ' ------------------------------------------------------------------------------------------------------
            '  certificado confiável para consumir dados do WebService
            ' ------------------------------------------------------------------------------------------------------

            Dim ValidacaoCertificado As System.Net.Security.RemoteCertificateValidationCallback =
                New System.Net.Security.RemoteCertificateValidationCallback(Function() True)

            ' Abre uma conexão com o webservice para validar acesso através do certificado digital
            wse0002.Open()

            ' a).3. Enviar o XML assinado do lote para o webservice do eSocial

            eTry = 6060
            ' The signed file is loaded whole and sent as a single element. Its reply overwrites
            ' any existing file at Nome_XML_Resposta.
            Dim RespostaXML As System.Xml.Linq.XElement = wse0002.EnviarLoteEventos(XElement.Load(Nome_XML_Assinado))

            ' a).4. Receber o XML de retorno e salvar em disco
            eTry = 6061

            ' no nome do arquivo salva a resposta do webservice no disco
            RespostaXML.Save(Nome_XML_Resposta)

            ' Encerra conexão com o webservice
            eTry = 6062

            wse0002.Close()

            eTry = 6063
            Declara.ELLocal = Declara.ELLocal - 1
            If Declara.ELLocal < 0 Then Declara.ELLocal = 0

        Catch ex As Exception
            If wse0002 IsNot Nothing Then wse0002.Abort()
            Call Mensagem_eTry("FIM", eTry)
            Declara.ELLocal = Declara.ELLocal - 1
            If Declara.ELLocal < 0 Then Declara.ELLocal = 0
            Exit Sub
        End Try


    End Sub


End Module
