''' <summary>The shared rules of SubRot: dates, check digits, formatting, and the message box.</summary>
Public Class SubRotTestes

    Public Sub New()
        Call Novo_Ambiente()
    End Sub

    <Fact>
    Public Sub Datas_barras_soma_em_ano_bissexto_e_data_impossivel()
        Call SubRot.BarraData("20240305", "I")
        Assert.Equal("05/03/2024", Declara.wd)
        Call SubRot.Data_Xdias_Data("20240228", 1, "I")
        Assert.Equal("20240229", Declara.wd)
        Call SubRot.Data_Xdias_Data("20230228", 1, "I")
        Assert.Equal("20230301", Declara.wd)
        ' Days between two dates through Data_Juliana, as Frm200's expiry check counts them.
        Call SubRot.Data_Juliana("20240301", "I") : Dim wFim As Double = Declara.ww1(0)
        Call SubRot.Data_Juliana("20240201", "I")
        Assert.Equal(29.0, wFim - Declara.ww1(0))
        Declara.ERRO = ""
        Call SubRot.Data_Teste("30022024", "")
        Assert.Equal("E", Declara.ERRO)
    End Sub

    <Theory>
    <InlineData("CPF", "529.982.247-25", "")>
    <InlineData("CPF", "529.982.247-24", "E")>
    <InlineData("CPF", "111.111.111-11", "E")>
    <InlineData("CNPJ", "11.222.333/0001-81", "")>
    <InlineData("CNPJ", "11.222.333/0001-80", "E")>
    <InlineData("PIS", "120.45630.01-5", "")>
    <InlineData("PIS", "120.45630.01-4", "E")>
    Public Sub Digitos_verificadores(wTipo As String, wNumero As String, wErro As String)
        Select Case wTipo
            Case "CPF" : Call SubRot.Digito_CPF(wNumero, "N")
            Case "CNPJ" : Call SubRot.Digito_CNPJ(wNumero, "N")
            Case Else : Call SubRot.Digito_PIS(wNumero, "N")
        End Select
        Assert.Equal(wErro, Declara.ERRO)
    End Sub

    <Fact>
    Public Sub ZeroAntes_e_PONTUA_como_os_chamadores_leem()
        Call SubRot.ZeroAntes(7, 4)
        Assert.Equal("0007", Declara.CampoZero)
        ' Values are integer cents: 123456 with 2 decimals is R$ 1.234,56.
        Call SubRot.PONTUA(123456, 2)
        Assert.Equal("1.234,56", Declara.wwsNew(1))
    End Sub

    ' Amounts in words as the contract texts print them (fields 145 and 148), whole millions too.
    <Theory>
    <InlineData(500000, "Cinco Mil Reais ")>
    <InlineData(100000000, "Um Milhao de Reais")>
    <InlineData(100000050, "Um Milhao de Reais e Cinquenta Centavos")>
    <InlineData(300000000, "Tres Milhoes de Reais")>
    <InlineData(111, "Um Real  e Onze Centavos")>
    Public Sub Valor_por_extenso(wValor As Integer, wTexto As String)
        Call SubRot.Valor_por_Extenso(wValor)
        Assert.Equal(wTexto, Declara.ExtensoFinal)
    End Sub

    ' The CEP look-up (CEP_Servidor pointed at a one-answer stand-in of ViaCEP): a street longer
    ' than the 50 characters kept, with "uf" inside it, and ddd the reply's last key. The street
    ' comes cut to 50, UF and DDD from their own keys.
    <Fact>
    Public Sub CEP_com_logradouro_longo_e_ddd_por_ultimo()
        Dim wLivre As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        wLivre.Start()
        Dim wPorta As Integer = CType(wLivre.LocalEndpoint, Net.IPEndPoint).Port
        wLivre.Stop()
        Using wServico As New Net.HttpListener()
            wServico.Prefixes.Add("http://localhost:" & wPorta & "/")
            wServico.Start()
            wServico.BeginGetContext(Sub(r)
                                         Dim wPedido = wServico.EndGetContext(r)
                                         Dim wCorpo = Text.Encoding.UTF8.GetBytes("{" & vbLf & "  ""cep"": ""60000-000""," & vbLf & "  ""logradouro"": ""Rua Doutor Rufino de Alencar Araripe Cavalcanti de Albuquerque""," & vbLf & "  ""uf"": ""CE""," & vbLf & "  ""ddd"": ""85""" & vbLf & "}")
                                         wPedido.Response.OutputStream.Write(wCorpo, 0, wCorpo.Length)
                                         wPedido.Response.Close()
                                     End Sub, Nothing)
            Configuracao().AppSettings.Settings.Remove("CEP_Servidor")
            Configuracao().AppSettings.Settings.Add("CEP_Servidor", "http://localhost:" & wPorta & "/")
            Try
                Call SubRot.CEP_Consulta("60000000")
            Finally
                Configuracao().AppSettings.Settings.Remove("CEP_Servidor")
            End Try
        End Using
        Assert.Equal({"60000-000", "Rua Doutor Rufino de Alencar Araripe Cavalcanti de", "CE", "85"}, {Declara.wRS(11), Declara.wRS(12), Declara.wRS(16), Declara.wRS(18)})
    End Sub

    <Theory>
    <InlineData("Sim", 6)>
    <InlineData("Não", 7)>
    Public Sub Mensagem_de_saida_devolve_a_resposta(wClique As String, wResposta As Integer)
        Using Responder(wClique)
            Call SubRot.MSGBOX_ROTINA("0020", "")
        End Using
        Assert.Equal(wResposta, CInt(Declara.Resposta))
    End Sub
End Class
