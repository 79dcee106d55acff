''' <summary>
''' The eSocial jobs of issue 26 from the main menu: the eSocial panel (Frm300) and the E- menu,
''' through Frm400's Iniciar, the writer of each layout, the signature, the stand-in of the
''' government server (stubs/esocial) and the receipts recorded in tabesocial. The company and its
''' two employees are those of Folha_de_Teste (CalculoTestes.vb).
''' </summary>
Public Module eSocial_de_Teste

    ''' <summary>
    ''' The company of Folha_de_Teste as the eSocial needs it (1-E: classTrib 99 and the environment
    ''' in column 16; 1-C: the certificate), ANA's and BRUNO's register (city, street, union,
    ''' working hours, category, cost centre) and ANA's address.
    ''' </summary>
    Public Sub Empresa_no_eSocial(wServidor As Servidor_eSocial, Optional wAmbiente As String = "2")
        Call Empresa_com_Dois_Funcionarios()
        Declara.ELCidades = 0 : Declara.ELeSocial(20) = 0 : Declara.ELeSocial(100) = 0 : Declara.ELselREG = 0 : Declara.ELselCI = 0
        ' Frm200's focus sets Flag(2) once the company has employees (issue 20's part).
        Declara.Flag(2) = 1
        Gravar("INSERT INTO tabreg (registro, op1, op2, campotxt16) VALUES (0, 101, 1, '" & "99".PadRight(15, "0"c) & wAmbiente & "')", "tabreg", "FOLHAnnn")
        Gravar("INSERT INTO tabreg (registro, op1, op2, comentario) VALUES (0, 101, 2, '" & wServidor.Certificado & "')", "tabreg", "FOLHAnnn")
        Gravar("INSERT INTO tabtab (acesso, situacao, tabela, codigo, nome) VALUES (3550, 'A', 1, '3550308', 'SAO PAULO')", "tabtab", "folhafix")
        Gravar("INSERT INTO tabsind (acesso, situacao, nome, cnpj, dissidio_mes) VALUES (7, 'A', 'SIND PADEIROS SP', '60999888000105', 5)", "tabsind", "folhafix")
        Gravar("UPDATE tabcad SET sexo = 'F', raca = '2', estadocivil = '1', grauinstrucao = '09', nacionalidade = 10, sindicatow = 7, esocial_tab01_categoria = 101, esocial_tab01_categoriaw = 101, centrocustow = '1' WHERE registro IN (1, 2)", "tabcad", "FOLHAnnn")
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, comentario) VALUES (1, 1, 61, '20200106', '" & "RUA DAS FLORES".PadRight(40) & "100".PadRight(32) & "3550".PadRight(6) & "01001000SP')", "tabreg", "FOLHAnnn")
    End Sub

    ''' <summary>The main menu behind the start's checks, then its eSocial button (Frm300).</summary>
    Public Function Painel_eSocial() As Frm300
        Dim wMenu As Frm200 = Abrir_Menu_Principal()
        Using Responder("OK")
            wMenu.cmdeSocial200.PerformClick()
        End Using
        Assert.True(Declara.Frm300x.Visible, String.Join(" | ", Mensagens))
        Return Declara.Frm300x
    End Function

    ''' <summary>Iniciar of Frm400, answering the message boxes that follow.</summary>
    Public Sub Iniciar(ParamArray wRespostas() As String)
        Assert.True(Declara.Frm400x.Visible, String.Join(" | ", Mensagens))
        Using Responder(wRespostas)
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
    End Sub

    ''' <summary>Ticks the line of FrmList that starts with wInicio and confirms it; FrmList's
    ''' timer hands the choice back.</summary>
    Public Sub Escolher_na_Lista(wInicio As String)
        Dim wLista As FrmList = Declara.FrmListx
        Assert.True(wLista.Visible, "FrmList not shown " & String.Join(" | ", Mensagens))
        Dim wLinha As Integer = wLista.ListSele.Items.Cast(Of Object).ToList().FindIndex(Function(x) x.ToString().StartsWith(wInicio))
        Assert.True(wLinha >= 0, wInicio & " not in " & String.Join(" | ", wLista.ListSele.Items.Cast(Of Object)))
        wLista.ListSele.SetItemChecked(wLinha, True)
        wLista.cmdFinal.PerformClick()
        For wEspera As Integer = 1 To 60
            If Declara.Resposta <> 10501 Then Exit For
            System.Windows.Forms.Application.DoEvents()
            Threading.Thread.Sleep(50)
        Next
    End Sub

    ''' <summary>The tabesocial rows of a layout, oldest first.</summary>
    Public Function Remessas(wLayout As String) As DataRow()
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabesocial WHERE layout = ? ORDER BY acesso", "tabesocial", "FOLHAnnn", wLayout)
        Return Declara.xTabeSocial.Rows.Cast(Of DataRow).ToArray()
    End Function

    ''' <summary>The events of the last signed batch of a layout (the ...Tipo=2-Assinado.xml file).</summary>
    Public Function Eventos_Assinados(wLayout As String) As XElement()
        Dim wArquivos As String() = IO.Directory.GetFiles(Environment.CurrentDirectory, "*Layout=S-" & wLayout & "*Tipo=2-Assinado.xml")
        Assert.True(wArquivos.Length > 0, "S-" & wLayout & " not signed: " & String.Join(" | ", Mensagens))
        Dim wLote As XElement = XElement.Parse(IO.File.ReadAllText(wArquivos.OrderBy(Function(f) f).Last()))
        Return wLote.Descendants().Where(Function(x) x.Name.LocalName = "evento").ToArray()
    End Function

    ''' <summary>The text of the first element of that name in the event.</summary>
    Public Function Valor(wEvento As XElement, wNome As String) As String
        Dim wAchou As XElement = wEvento.Descendants().FirstOrDefault(Function(x) x.Name.LocalName = wNome)
        Return If(wAchou Is Nothing, Nothing, wAchou.Value)
    End Function

    ''' <summary>Each row has a receipt of the stand-in (1.ambiente.19 digits) and the batch number.</summary>
    Public Sub Com_Recibo(wRemessas As IEnumerable(Of DataRow), wServidor As Servidor_eSocial, Optional wAmbiente As String = "2")
        Assert.NotEmpty(wRemessas)
        For Each wRemessa As DataRow In wRemessas
            Assert.True(System.Text.RegularExpressions.Regex.IsMatch(CStr(wRemessa("resultado")), "^1\." & wAmbiente & "\.\d{19}$"), wRemessa("layout") & "=" & wRemessa("codigo1") & ": " & CStr(wRemessa("resultado")) & " " & String.Join(" | ", Mensagens) & wServidor.Registro())
            Assert.True(CLng(wRemessa("lote")) > 0)
        Next
    End Sub
End Module

Public Class ESocialRemessasTestes
    Implements IClassFixture(Of Servidor_eSocial)

    Private ReadOnly Servidor As Servidor_eSocial

    Public Sub New(wServidor As Servidor_eSocial)
        Servidor = wServidor
        Call Empresa_no_eSocial(wServidor)
    End Sub

    ' The payroll of March calculated (5-2), its s1200/s1210 waiting list made by the support's
    ' generator (E-G-S-3), then 2-1 (s1200) of the panel: one event per employee, with the
    ' payroll's verbas, each receipt recorded; then the payments (s1210).
    <Fact>
    Public Sub S1200_e_S1210_da_folha_calculada_enviados_com_recibos()
        Using Responder("OK", "OK", "OK")
            Call Calcular_Folha()
        End Using
        Dim wPainel As Frm300 = Painel_eSocial()
        Using Responder("OK")
            wPainel.Menu_F300_Gerenciamento_Suporte_PERIODICOS_FOLHA.PerformClick()
        End Using
        Assert.Equal(2, Remessas("1200").Length)
        wPainel.Menu_F300_Remessa_s1200_Funcionario.PerformClick()
        Call Iniciar("OK", "OK", "OK", "OK", "OK")

        Dim wEventos = Eventos_Assinados("1200")
        Assert.Equal(2, wEventos.Length)
        Assert.Equal({"52998224725", "11144477735"}, wEventos.Select(Function(e) Valor(e, "cpfTrab")))
        Assert.Equal("2024-03", Valor(wEventos(0), "perApur"))
        Call Com_Recibo(Remessas("1200"), Servidor)

        ' The payments (s1210) by the panel's button: the net pay of each employee.
        Call Painel_eSocial().cmdeSocial_PERIODICO_Remessa_1210.PerformClick()
        Call Iniciar("OK", "OK", "OK", "OK", "OK")
        wEventos = Eventos_Assinados("1210")
        Assert.Equal({"52998224725", "11144477735"}, wEventos.Select(Function(e) Valor(e, "cpfBenef")))
        Assert.Equal({"00004146.04", "00001962.52"}, wEventos.Select(Function(e) Valor(e, "vrLiq")))
        Call Com_Recibo(Remessas("1210"), Servidor)
        Call Fechar_Telas()
    End Sub
    ' A contributor (tabci) paid in March (tabcim), queued for the s1200 as the payment's
    ' registration queues it (flag1 C); 2-2 of the panel sends the s1200 of the contributors.
    <Fact>
    Public Sub S1200_do_contribuinte_individual_enviado_com_recibo()
        Gravar("INSERT INTO tabci (acesso, situacao, nome, cpf, categoria, cbo, centrocusto, datanascimento) VALUES (5, 'A', 'CARLOS PINTOR', '39053344705', 701, '716610', '1', '19800101')", "tabci", "folhafix")
        Gravar("INSERT INTO tabcim (situacao, empresa, registro, folha, datamov, valor, valoriss, valorpensao, valorinss, valorir, historico, cnpj, centrocusto, filial, cpf, os) VALUES ('A', 1, 5, 202403, '20240310', 150000, 0, 0, 16500, 0, 'SERVIÇO PRESTADO', '0', '1', '0', '39053344705', 1)", "tabcim", "FOLHAnnn")
        Call SR_Preenche.Preenche_eSocial_ID_Inicial("1200", "000005")
        Call SR_Gravacao.Gravacao_TabeSocial(Declara.wwsNew(1), "0", "1200", 5, "0", "I=" & Declara.HojeInvertido, "C")

        Dim wPainel As Frm300 = Painel_eSocial()
        wPainel.Menu_F300_Remessa_s1200_CI.PerformClick()
        Call Iniciar("OK", "OK", "OK", "OK", "OK")

        Dim wEventos = Eventos_Assinados("1200")
        Assert.Equal("39053344705", Valor(wEventos.Single(), "cpfTrab"))
        Assert.Equal("701", Valor(wEventos(0), "codCateg"))
        Assert.Equal("001500.00", Valor(wEventos(0), "vrRubr"))
        Call Com_Recibo(Remessas("1200"), Servidor)
        Call Fechar_Telas()
    End Sub
    ' The payroll relief (s1280) queued by the manual control (G-2-1, layout chosen in line 5)
    ' and sent by 2-4; the closing (s1299, F) and the reopening (s1298, R) of the payroll, each
    ' recorded with its receipt under the payroll (codigo1 = 202403).
    <Fact>
    Public Sub S1280_S1299_e_S1298_enviados_com_recibos()
        Dim wPainel As Frm300 = Painel_eSocial()
        wPainel.Menu_F300_Gerenciamento_Controle_Manual_Inclusao.PerformClick()
        Call Clicar(Declara.Frm400x.chk405)
        Call Escolher_na_Lista("1280")
        Assert.Equal("1280 - INFORMACOES COMPLEMENTARES AOS EVENTOS PERIODICOS", Declara.Frm400x.lbl405b.Text)
        Call Iniciar("OK", "OK")
        Assert.Single(Remessas("1280"))

        wPainel.Menu_F300_Remessa_s1280.PerformClick()
        Call Iniciar("OK", "OK", "OK")
        Assert.Equal("1", Valor(Eventos_Assinados("1280").Single(), "indSubstPatr"))
        Call Com_Recibo(Remessas("1280"), Servidor)

        wPainel.F300_Remessa_s1299.PerformClick()
        Call Iniciar("OK", "OK", "OK")
        Dim wFechamento = Eventos_Assinados("1299").Single()
        Assert.Equal("2", Valor(wFechamento, "tpAmb"))
        Assert.Equal("2024-03", Valor(wFechamento, "perApur"))
        Assert.Equal("S", Valor(wFechamento, "evtRemun"))
        Call Com_Recibo(Remessas("1299"), Servidor)
        Assert.Equal(202403L, CLng(Remessas("1299").Single()("codigo1")))

        wPainel.F300_Remessa_s1298.PerformClick()
        Call Iniciar("OK", "OK", "OK")
        Assert.Equal("2024-03", Valor(Eventos_Assinados("1298").Single(), "perApur"))
        Call Com_Recibo(Remessas("1298"), Servidor)
        Console.WriteLine(String.Join(vbLf, Mensagens))
        Call Fechar_Telas()
    End Sub
End Class
