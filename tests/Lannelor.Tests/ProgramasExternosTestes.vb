''' <summary>
''' The jobs that hand work to outside programs and services, through their stand-ins:
''' the pay slips by e-mail (SMTP receiver of stubs/smtp), the spreadsheet written through
''' CreateObject("Excel.Application") (Stub.Excel.vb) and the backups (WinRAR and aws of stubs/,
''' laid out in the working folder by scripts/layout.sh). The stand-ins are found from the test
''' assembly's folder upwards (the folder holding stubs/ and scripts/).
''' </summary>
Public Class ProgramasExternosTestes

    Public Sub New()
        Call Novo_Ambiente()
    End Sub

    <Fact>
    Public Sub ContraCheque_por_eMail_chega_ao_servidor_com_o_contracheque()
        Call Empresa_com_Dois_Funcionarios()
        Using Responder("OK", "OK", "OK")
            Call Calcular_Folha()
        End Using
        ' ANA's address (tabreg 1/61): street 1-40, number 41-46, ..., CEP 79-86, UF 87-88, e-mail from 108.
        Dim wEndereco As String = "RUA DAS FLORES".PadRight(40) & "100".PadRight(38) & "01001000SP".PadRight(29) & "ana@padaria.example"
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, comentario) VALUES (1, 1, 61, '20200106', '" & wEndereco & "')", "tabreg", "FOLHAnnn")

        Dim wPasta As String = IO.Path.Combine(Environment.CurrentDirectory, "eMail_Recebidos")
        Dim wServidor As Process = Servidor_SMTP(wPasta)
        Try
            ' 6-1-E from the main menu: the pay slips of 6-1-3 with Frm400's eMail button, inside the
            ' window, which turns line 11 on and runs the slips.
            Dim wMenu = Abrir_Menu_Principal()
            wMenu.Menu_Relatorios_FolhaMes_ContraCheque_Email.PerformClick()
            Dim wBotao = Declara.Frm400x.cmdeMail
            Assert.True(wBotao.Visible And Declara.Frm400x.ClientRectangle.Contains(wBotao.Bounds), wBotao.Bounds.ToString() & " " & Declara.Frm400x.ClientRectangle.ToString())
            Using Responder("OK", "OK", "OK")
                wBotao.PerformClick()
            End Using
        Finally
            Call Servidor_SMTP_Fim(wServidor)
            Declara.Frm400x.Close()
        End Try

        ' Only ANA has an e-mail: one message, to her, with her slip (BRUNO has no address).
        Dim wMensagens As String() = IO.Directory.GetFiles(wPasta, "*.eml")
        Assert.True(wMensagens.Length = 1, "mensagens: " & wMensagens.Length & " " & String.Join(" | ", Mensagens))
        Dim wTexto As String = Mensagem_Texto(wMensagens(0))
        Assert.Contains("To: ana@padaria.example", wTexto)
        Assert.Contains("Subject: ContraCheque - 03/2024", wTexto)
        For Each wEsperado In {"ANA SOUZA", "SALARIO", "5.000,00", "518,81", "335,15", "4.146,04"}
            Assert.Contains(wEsperado, wTexto)
        Next
        Assert.DoesNotContain("BRUNO", wTexto)
        ' The button is 6-1-E's own: 6-1-3 after it has none.
        Abrir_Menu_Principal().Menu_Relatorios_FolhaMes_ContraCheque.PerformClick()
        Assert.False(Declara.Frm400x.cmdeMail.Visible)
        Fechar_Telas()
    End Sub

    ' Client 698's pay slip by e-mail (SR_eMail.Page_Load) goes to the mail server and port of the
    ' settings, over TLS (the stand-in's certificate is its own, accepted here), with the slip attached.
    <Fact>
    Public Sub ContraCheque_por_eMail_do_cliente_698_chega_ao_servidor_das_configuracoes()
        Gravar("INSERT INTO tabcad (situacao, registro, nome, dataadmissao, salario) VALUES ('A', 1, 'ANA SOUZA', '20200106', 500000)", "tabcad", "FOLHAnnn")
        Call SR_Leitura.Leitura_TABCAD_1REG(1)
        IO.File.WriteAllText("contracheque.pdf", "%PDF-1.4")
        Declara.F10CliN = 698 : Declara.FolhaUSU_Tipo = "N" : Declara.FolhaUSU_DataI_Barras = "01/03/2024"
        Declara.wwsNew(11) = "ana@padaria.example" : Declara.wwsNew(111) = IO.Path.GetFullPath("contracheque.pdf")
        Dim wPasta As String = IO.Path.Combine(Environment.CurrentDirectory, "eMail_Recebidos")
        Dim wServidor As Process = Servidor_SMTP(wPasta, True)
        Net.ServicePointManager.ServerCertificateValidationCallback = Function(a, b, c, d) True
        Try
            Using Responder("OK")
                Call SR_eMail.Page_Load(Nothing, Nothing)
            End Using
        Finally
            Net.ServicePointManager.ServerCertificateValidationCallback = Nothing
            Call Servidor_SMTP_Fim(wServidor)
        End Try
        Assert.Empty(Mensagens)
        Dim wMensagem As String = IO.Directory.GetFiles(wPasta, "*.eml").Single()
        Assert.Contains("ana@padaria.example" & vbTab & "CLIENTE MODELO:  Seu Contracheque do mes 03/2024", IO.File.ReadAllText(IO.Path.Combine(wPasta, "mensagens.log")))
        Assert.Equal("%PDF-1.4", IO.File.ReadAllText(IO.Path.Combine(wMensagem & ".d", "contracheque.pdf")))
    End Sub

    <Fact>
    Public Sub Planilha_de_funcionarios_gravada_pelo_Excel_e_lida_de_volta()
        Gravar("INSERT INTO tabcad (situacao, registro, nome, dataadmissao, salario) VALUES ('A', 1, 'ANA SOUZA', '20200106', 500000)", "tabcad", "FOLHAnnn")
        Gravar("INSERT INTO tabcad (situacao, registro, nome, dataadmissao, salario) VALUES ('D', 2, 'CARLOS DEMITIDO', '20190301', 150000)", "tabcad", "FOLHAnnn")
        Gravar("INSERT INTO tabcad (situacao, registro, nome, dataadmissao, salario) VALUES ('A', 3, 'BRUNO LIMA', '20230801', 193333)", "tabcad", "FOLHAnnn")

        ' Frm200's "Teste Gravar Excel" button (its window is not shown: its Load is the licence check).
        Dim wMenu As New Frm200
        Using Responder("OK")
            GetType(Frm200).GetMethod("Button9_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(wMenu, {Nothing, EventArgs.Empty})
        End Using
        wMenu.Dispose()

        ' Read back as the program reads spreadsheets (Leitura_Excel1: Workbooks.Open, cell texts).
        Dim wArquivo As String = "C:\Lannelor\ARQUIVOS\Teste_Excel_" & Declara.HojeInvertido & ".xls"
        Assert.True(IO.File.Exists(wArquivo), String.Join(" | ", Mensagens))
        Dim XL As Object = CreateObject("Excel.Application")
        Dim WKS As Object = XL.Workbooks.Open(wArquivo).Worksheets(1)
        Dim wLinhas As New List(Of String)
        For wLinha As Integer = 1 To 4
            Dim wL As Integer = wLinha
            wLinhas.Add(String.Join(";", Enumerable.Range(1, 4).Select(Function(c) CStr(WKS.Cells(wL, c).Text))))
        Next
        XL.Quit()
        Assert.Equal({"REGISTRO;NOME;ADMISSAO;SALARIO", "1;ANA SOUZA;06/01/2020;5000", "3;BRUNO LIMA;01/08/2023;1933.33", ";;;"}, wLinhas)
    End Sub

    <Fact>
    Public Sub Copia_de_seguranca_leva_a_base_da_empresa_e_a_nuvem_recebe_a_mesma_copia()
        Gravar("INSERT INTO tabcad (situacao, registro, nome) VALUES ('A', 1, 'ANA SOUZA')", "tabcad", "FOLHAnnn")
        Call SR_BancoDados_2022.BANCODADOS_FECHAR_2022("S", "S", "S")
        Dim wPasta As String = Environment.CurrentDirectory
        Dim wBase As Byte() = IO.File.ReadAllBytes(Declara.Base_Local & "\F999999_0001.ACCDB")
        Call Executar("bash", """" & IO.Path.Combine(Raiz(), "scripts", "layout.sh") & """ """ & wPasta & """")

        ' Menu 9-3 (Diversos, Cópia): the bases packed in the frozen copies, then sent by aws.
        Using Responder("OK", "OK", "OK")
            Call SR_Menu.Rotina_Menu_Menu_Diversos_Copia()
        End Using
        Environment.CurrentDirectory = wPasta

        Dim wCopia As String = "C:\Lannelor\ARQUIVOS\COPIA\CONGELADA\999999\" & Declara.wwsNew(202)
        Assert.True(IO.File.Exists(wCopia), wCopia & " " & String.Join(" | ", Mensagens))
        Assert.Equal(wBase, Desempacota(wCopia, "F999999_0001.ACCDB"))
        Dim wNuvem As String = IO.Path.Combine(wPasta, "S3", "copia-backup.example", "2016", Declara.wwsNew(202))
        Assert.True(IO.File.Exists(wNuvem), Registro_Stubs())
        Assert.Equal(IO.File.ReadAllBytes(wCopia), IO.File.ReadAllBytes(wNuvem))
    End Sub

    <Fact>
    Public Sub Copia10_Teste_empacota_pelo_WinRAR_as_bases()
        Call Empresa_com_Dois_Funcionarios()
        Call SR_BancoDados_2022.BANCODADOS_FECHAR_2022("S", "S", "S")
        Call Executar("bash", """" & IO.Path.Combine(Raiz(), "scripts", "layout.sh") & """")

        ' Frm200's "Copia10 = TESTE": WinRAR started without waiting on the bases where they are;
        ' the archive gets ".rar".
        ' (Its designer hides the button; it is clicked as if shown.)
        Dim wMenu As Frm200 = Abrir_Menu_Principal()
        wMenu.cmdCopia10Teste.Visible = True
        wMenu.cmdCopia10Teste.PerformClick()
        Call Fechar_Telas()
        Dim wArquivo As String = "c:\lannelor\arquivos\copia1\Arquivo.rar"
        For wEspera As Integer = 1 To 100
            If IO.File.Exists(wArquivo) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.True(IO.File.Exists(wArquivo), Registro_Stubs())
        Assert.Equal(IO.File.ReadAllBytes(Declara.Base_Local & "\F999999_0001.ACCDB"), Desempacota(wArquivo, "F999999_0001.ACCDB"))
    End Sub

    ' ---- the stand-ins ----

    ' What the stand-ins recorded (stubs.log of the working folder), for the failure messages.
    Private Shared Function Registro_Stubs() As String
        If Not IO.File.Exists("stubs.log") Then Return "(no stubs.log)"
        Return IO.File.ReadAllText("stubs.log")
    End Function

    Private Shared Sub Executar(wPrograma As String, wArgumentos As String)
        Using wProcesso As Process = Process.Start(New ProcessStartInfo(wPrograma, wArgumentos) With {.UseShellExecute = False})
            wProcesso.WaitForExit()
            Assert.Equal(0, wProcesso.ExitCode)
        End Using
    End Sub

    ' The SMTP receiver on a free port of 127.0.0.1, storing in wPasta; the program's mail settings
    ' (eMail_Servidor, eMail_Porta, read by eMail_Envio and SR_eMail.Page_Load) point at it. With wTLS
    ' it offers STARTTLS with a certificate made for it (kept out of the user's trust store).
    Friend Shared Function Servidor_SMTP(wPasta As String, Optional wTLS As Boolean = False) As Process
        Dim wLivre As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        wLivre.Start()
        Dim wPorta As Integer = CType(wLivre.LocalEndpoint, Net.IPEndPoint).Port
        wLivre.Stop()
        Dim wTLSArgs As String = ""
        If wTLS Then
            Dim wChave As String = IO.Path.Combine(Environment.CurrentDirectory, "smtp-key.pem"), wCertificado As String = IO.Path.Combine(Environment.CurrentDirectory, "smtp-cert.pem")
            Using wOpenssl As Process = Process.Start(New ProcessStartInfo("openssl", "req -x509 -newkey rsa:2048 -nodes -days 1 -subj /CN=localhost -keyout """ & wChave & """ -out """ & wCertificado & """") With {.UseShellExecute = False, .RedirectStandardError = True})
                wOpenssl.StandardError.ReadToEnd()
                wOpenssl.WaitForExit()
            End Using
            wTLSArgs = " --cert """ & wCertificado & """ --key """ & wChave & """"
        End If
        Dim wServidor As Process = Process.Start(New ProcessStartInfo("python3", """" & IO.Path.Combine(Raiz(), "stubs", "smtp", "smtp_receiver.py") & """ --port " & wPorta & " --dir """ & wPasta & """" & wTLSArgs) With {.UseShellExecute = False})
        For wEspera As Integer = 1 To 100
            Try
                Using New Net.Sockets.TcpClient("127.0.0.1", wPorta)
                End Using
                Exit For
            Catch ex As Net.Sockets.SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
        Dim wConfig As Object = Configuracao()
        wConfig.AppSettings.Settings.Add("eMail_Servidor", "127.0.0.1")
        wConfig.AppSettings.Settings.Add("eMail_Porta", CStr(wPorta))
        Return wServidor
    End Function

    Friend Shared Sub Servidor_SMTP_Fim(wServidor As Process)
        wServidor.Kill()
        wServidor.WaitForExit()
        wServidor.Dispose()
        Dim wConfig As Object = Configuracao()
        For Each wChave In {"eMail_Servidor", "eMail_Porta"}
            wConfig.AppSettings.Settings.Remove(wChave)
        Next
    End Sub

    ' A message as stored by the receiver: its headers and its body, decoded when sent in base64.
    Friend Shared Function Mensagem_Texto(wArquivo As String) As String
        Dim wPartes As String() = Split(IO.File.ReadAllText(wArquivo), vbCrLf & vbCrLf, 2)
        If Not wPartes(0).Contains("Content-Transfer-Encoding: base64") Then Return wPartes(0) & vbCrLf & wPartes(1)
        Return wPartes(0) & vbCrLf & Text.Encoding.UTF8.GetString(Convert.FromBase64String(wPartes(1)))
    End Function

    Private Shared Function Desempacota(wArquivo As String, wNome As String) As Byte()
        Dim wZipFile As Type = Type.GetType("System.IO.Compression.ZipFile, System.IO.Compression.FileSystem, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b77a5c561934e089")
        Dim wZip As Object = wZipFile.GetMethod("OpenRead").Invoke(Nothing, {wArquivo})
        Using wDados As New IO.MemoryStream
            Dim wEntrada As IO.Stream = wZip.GetEntry(wNome).Open()
            wEntrada.CopyTo(wDados)
            wEntrada.Dispose()
            wZip.Dispose()
            Return wDados.ToArray()
        End Using
    End Function
End Class
