''' <summary>
''' The eSocial admission (S-2200), from the menu E-1-T of Frm300 and Frm400's Iniciar
''' through the writer, the signature with the employer's certificate, the sending and the query
''' to the stand-in of the government server (stubs/esocial), to the receipt or the error recorded
''' in tabesocial. The company and ANA are those of Folha_de_Teste (CalculoTestes.vb).
''' </summary>
Public Class ESocialTestes
    Implements IClassFixture(Of Servidor_eSocial)

    Private ReadOnly Servidor As Servidor_eSocial

    Public Sub New(wServidor As Servidor_eSocial)
        Servidor = wServidor
        Call Empresa_com_Dois_Funcionarios()
        ' The tables the start would not have read yet.
        Declara.ELCidades = 0 : Declara.ELeSocial(20) = 0 : Declara.ELselREG = 0

        ' The company's eSocial data (1-E: classTrib 99, restricted production in column 16) and its
        ' certificate (1-C: subject in 1-100, serial from 101), as TABREG 0/101 keeps them.
        Gravar("INSERT INTO tabreg (registro, op1, op2, campotxt16) VALUES (0, 101, 1, '" & "99".PadRight(15, "0"c) & "2')", "tabreg", "FOLHAnnn")
        Gravar("INSERT INTO tabreg (registro, op1, op2, comentario) VALUES (0, 101, 2, '" & Servidor.Certificado & "')", "tabreg", "FOLHAnnn")
        ' The city (IBGE code), the street type, the union and the working hours of ANA's contract.
        Gravar("INSERT INTO tabtab (acesso, situacao, tabela, codigo, nome) VALUES (3550, 'A', 1, '3550308', 'SAO PAULO')", "tabtab", "folhafix")
        Gravar("INSERT INTO tabtab (acesso, situacao, tabela, codigo, nome) VALUES (6001, 'A', 60, '1', 'SEG A SEX 08:00 AS 17:00')", "tabtab", "folhafix")
        Gravar("INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 620, '81', 'RUA')", "tabtabx", "Lannelorx")
        Gravar("INSERT INTO tabsind (acesso, situacao, nome, cnpj, dissidio_mes) VALUES (7, 'A', 'SIND PADEIROS SP', '60999888000105', 5)", "tabsind", "folhafix")
        Gravar("UPDATE tabcad SET sexo = 'F', raca = '2', estadocivil = '1', grauinstrucao = '09', nacionalidade = 10, sindicatow = 7, horariow = 6001, esocial_tab01_categoria = 101, esocial_tab01_categoriaw = 101 WHERE registro = 1", "tabcad", "FOLHAnnn")
        ' ANA's address (tabreg 1/61): street 1-40, number 41-46, complement 47-66, district 67-72,
        ' city 73-78, CEP 79-86, UF 87-88.
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, comentario) VALUES (1, 1, 61, '20200106', '" & "RUA DAS FLORES".PadRight(40) & "100".PadRight(32) & "3550".PadRight(6) & "01001000SP')", "tabreg", "FOLHAnnn")
    End Sub

    <Fact>
    Public Sub Admissao_s2200_assinada_enviada_e_recibo_registrado()
        Call Admissao_da_ANA("52998224725")

        ' The event as signed and sent.
        Dim wLote As XElement = XElement.Parse(IO.File.ReadAllText(Arquivo_da_Remessa("Tipo=2-Assinado.xml")))
        Dim wEvento As XElement = wLote.Descendants().Single(Function(x) x.Name.LocalName = "evento")
        Dim wValor = Function(wNome As String) wEvento.Descendants().First(Function(x) x.Name.LocalName = wNome).Value
        For Each wPar In {({"cpfTrab", "52998224725"}), ({"nmTrab", "ANA SOUZA"}), ({"tpLograd", "81"}), ({"dscLograd", "DAS FLORES"}),
                          ({"cep", "01001000"}), ({"codMunic", "3550308"}), ({"uf", "SP"}), ({"matricula", "000001"}), ({"dtAdm", "2020-01-06"}),
                          ({"cnpjSindCategProf", "60999888000105"}), ({"CBOCargo", "142105"}), ({"codCateg", "101"}), ({"vrSalFx", "00005000.00"}),
                          ({"tpAmb", "2"}), ({"nrInsc", "11222333"})}
            Assert.Equal(wPar(1), wValor(wPar(0)))
        Next
        Assert.Single(wEvento.Descendants().Where(Function(x) x.Name.LocalName = "SignatureValue"))

        ' The receipt the query answered for the event is the one recorded in tabesocial, with the
        ' batch number; the pending list reads it as a receipt of this environment.
        Dim wResposta As XElement = XElement.Parse(IO.File.ReadAllText(Arquivo_da_Remessa("Tipo=5-Resposta2.xml")))
        Dim wRecibo As String = wResposta.Descendants().Single(Function(x) x.Name.LocalName = "nrRecibo").Value
        Assert.Matches("^1\.2\.\d{19}$", wRecibo)
        Dim wRemessa As DataRow = Remessa_da_ANA()
        Assert.Equal(wRecibo, wRemessa("resultado"))
        Assert.Equal(1L, CLng(wRemessa("lote")))
        Call SR_eSocial_2022.eSocial_Verifica_Pendencias_Testando(wRemessa("resultado"))
        Assert.Equal("    RECIBO: " & wRecibo, Declara.eSocial_Recibo)
        Assert.Contains(Mensagens, Function(m) m.Contains("1 Recibo(s) registrado(s)"))
    End Sub

    <Fact>
    Public Sub Admissao_com_CPF_errado_recusada_mostra_e_registra_o_erro()
        Call Admissao_da_ANA("52998224700")

        Assert.Contains(Mensagens, Function(m) m.Contains("Eventos RECUSADOS:") And m.Contains("2200=000001: 1021-CPF 52998224700 inválido (dígitos verificadores)."))
        Dim wRemessa As DataRow = Remessa_da_ANA()
        Assert.Equal("E::1021-CPF 52998224700 inválido (dígitos ", wRemessa("resultado"))
        Assert.Equal(1L, CLng(wRemessa("lote")))
        Call SR_eSocial_2022.eSocial_Verifica_Pendencias_Testando(wRemessa("resultado"))
        Assert.Equal("    ERRO: 1021-CPF 52998224700 inválido (dígitos", Declara.eSocial_Recibo)
    End Sub

    ''' <summary>
    ''' ANA's admission queued as the employee inclusion queues it, then menu E-1-T (s2200) of
    ''' Frm300 and Iniciar of Frm400.
    ''' </summary>
    Private Sub Admissao_da_ANA(wCPF As String)
        Gravar("UPDATE tabcad SET cpf = '" & wCPF & "' WHERE registro = 1", "tabcad", "FOLHAnnn")
        Call SR_Preenche.Preenche_eSocial_ID_Inicial("2200", "000001")
        Call SR_Gravacao.Gravacao_TabeSocial(Declara.wwsNew(1), "0", "2200", 1, "0", "I=" & Declara.HojeInvertido, "I")

        Declara.Frm300x.Show()
        Declara.Frm300x.Menu_F300_Remessa_s2200.PerformClick()
        Assert.Equal("EVENTOS_ESOCIAL_NAO_PERIODICOS", Declara.Opcao)
        Try
            Using Responder("OK", "OK", "OK", "OK")
                Declara.Frm400x.cmdIniciar.PerformClick()
            End Using
        Finally
            Declara.Frm400x.Hide()
            Declara.Frm300x.Hide()
        End Try
    End Sub

    Private Function Remessa_da_ANA() As DataRow
        Call SR_Leitura.Leitura_TabeSocial("0", "2200", 1, "0", "", 0, "acesso DESC")
        Assert.True(Declara.xTabeSocial.Rows.Count = 1, String.Join(" | ", Mensagens) & Servidor.Registro())
        Return Declara.xTabeSocial.Rows(0)
    End Function

    ' A file of the batch (the program names them ...Tipo=n-....xml in the working folder).
    Private Function Arquivo_da_Remessa(wFim As String) As String
        Dim wArquivos As String() = IO.Directory.GetFiles(Environment.CurrentDirectory, "*Layout=S-2200*" & wFim)
        Assert.True(wArquivos.Length = 1, wFim & ": " & wArquivos.Length & " " & String.Join(" | ", Mensagens) & Servidor.Registro())
        Return wArquivos(0)
    End Function
End Class

''' <summary>
''' The stand-in of the eSocial server for the tests of a class: the employer's test certificate
''' and the HTTPS certificate of a free port (stubs/esocial/make-cert.sh, kept in the user's
''' ~/.config/lannelor-esocial so runs reuse them), the server started on that port
''' (stubs/esocial/run.sh) and the program's setting eSocial_Servidor pointed at it; all undone at
''' the end.
''' </summary>
Public Class Servidor_eSocial
    Implements IDisposable

    ' Certificado_Digital of the test certificate: subject in 1-100, serial number in 101-148.
    Public ReadOnly Certificado As String
    Private ReadOnly Processo As Process
    Private ReadOnly Porta As Integer
    Private ReadOnly Log As String = IO.Path.Combine(IO.Path.GetTempPath(), "esocial-stub-" & Guid.NewGuid().ToString("N") & ".log")
    Private ReadOnly Lotes As String = IO.Path.Combine(IO.Path.GetTempPath(), "esocial-lotes-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Dim wLivre As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        wLivre.Start()
        Porta = CType(wLivre.LocalEndpoint, Net.IPEndPoint).Port
        wLivre.Stop()

        Dim wPasta As String = IO.Path.Combine(Raiz(), "stubs", "esocial")
        Dim wCertificados As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), ".config", "lannelor-esocial")
        Dim wSaida As String = Executar("bash", """" & IO.Path.Combine(wPasta, "make-cert.sh") & """ """ & wCertificados & """ " & Porta)
        Certificado = wSaida.Split({vbLf}, StringSplitOptions.None).Single(Function(l) l.StartsWith("Certificado_Digital: ")).Substring(21)

        Dim wComando As String = "exec bash """ & IO.Path.Combine(wPasta, "run.sh") & """ https://localhost:" & Porta & "/ """ & Lotes & """ > """ & Log & """ 2>&1"
        Processo = Process.Start(New ProcessStartInfo("bash", "-c '" & wComando & "'") With {.UseShellExecute = False})
        ' run.sh builds the stand-in the first time.
        For wEspera As Integer = 1 To 600
            Try
                Using New Net.Sockets.TcpClient("localhost", Porta)
                End Using
                Exit For
            Catch ex As Net.Sockets.SocketException
                Assert.False(Processo.HasExited, Registro())
                Threading.Thread.Sleep(100)
            End Try
        Next
        Configuracao().AppSettings.Settings.Add("eSocial_Servidor", "https://localhost:" & Porta & "/")
    End Sub

    ' What the stand-in wrote, for the failure messages.
    Public Function Registro() As String
        Try
            Return vbLf & "stand-in: " & IO.File.ReadAllText(Log)
        Catch ex As IO.IOException
            Return ""
        End Try
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not Processo.HasExited Then Processo.Kill()
        Processo.WaitForExit()
        Processo.Dispose()
        Configuracao().AppSettings.Settings.Remove("eSocial_Servidor")
        Dim wOuvinte As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), ".config", ".mono", "httplistener", CStr(Porta))
        IO.File.Delete(wOuvinte & ".cer")
        IO.File.Delete(wOuvinte & ".pvk")
        IO.File.Delete(Log)
        If IO.Directory.Exists(Lotes) Then IO.Directory.Delete(Lotes, True)
    End Sub

    Private Shared Function Executar(wPrograma As String, wArgumentos As String) As String
        Using wProcesso As Process = Process.Start(New ProcessStartInfo(wPrograma, wArgumentos) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim wSaida As String = wProcesso.StandardOutput.ReadToEnd()
            wProcesso.WaitForExit()
            Assert.True(wProcesso.ExitCode = 0, wSaida)
            Return wSaida
        End Using
    End Function
End Class
