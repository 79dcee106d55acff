''' <summary>
''' The eSocial jobs from the main menu: the eSocial panel (Frm300) and the E- menu,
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
        ' Frm200's focus sets Flag(2) once the company has employees.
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

    ''' <summary>Each remessa item of the eSocial panel (Frm300's menu, by name) started
    ''' with Iniciar, its messages answered.</summary>
    Public Sub Remeter(ParamArray wMenus() As String)
        For Each wMenu In wMenus
            Dim wPainel As Frm300 = Painel_eSocial()
            CType(GetType(Frm300).GetProperty(wMenu, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance).GetValue(wPainel), System.Windows.Forms.ToolStripMenuItem).PerformClick()
            Call Iniciar("OK", "OK", "OK", "OK", "OK", "OK", "OK")
        Next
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
        Call Esperar_Tela()
    End Sub

    ''' <summary>Control manual, inclusion (G-2-1): the layout chosen in line 5, then Iniciar.</summary>
    Public Sub Remessa_Manual(wPainel As Frm300, wLayout As String, Optional wRegistro As Integer = 0)
        wPainel.Menu_F300_Gerenciamento_Controle_Manual_Inclusao.PerformClick()
        Call Clicar(Declara.Frm400x.chk405)
        Call Escolher_na_Lista(wLayout)
        If wRegistro > 0 Then
            Call Clicar(Declara.Frm400x.chk402)
            Call Escolher_Funcionario(wRegistro)
        End If
        Call Iniciar("OK", "OK", "OK")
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
    ' payroll's verbas, each receipt recorded; then the payments (s1210) and their XML located.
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

        ' L (Localiza XML) of the s1210 (line 5): the XML of each employee's event with its receipt.
        Painel_eSocial().Menu_F300_Gerenciamento_Diversos_Localiza_XML.PerformClick()
        Call Iniciar("OK")
        Dim wTexto As String = Imprimir_em_PDF()
        Assert.Contains("eSocial - Localiza XML do Layout 1210", wTexto)
        For Each wRemessa In Remessas("1210")
            Assert.Contains("Recibo: " & wRemessa("resultado"), wTexto)
        Next
        Assert.Matches("Quantidade de Eventos Localizados: +2", wTexto)
        Call Fechar_Telas()
    End Sub
    ' A Simples employer with substituted and not substituted contribution (classTrib 03): the
    ' s1200 (2-1) of ANA and that of BRUNO, dismissed in February (a complementary termination,
    ' its agreement date confirmed), carry indSimples 3, in remunPerApur and remunPerAnt alike.
    <Fact>
    Public Sub S1200_do_Simples_concomitante_com_o_mesmo_indSimples_na_rescisao_complementar()
        Using Responder("OK", "OK", "OK")
            Call Calcular_Folha()
        End Using
        Gravar("UPDATE tabempresas SET simples = '2'", "tabempresas", "folhafix")
        Gravar("UPDATE tabreg SET campotxt16 = '" & "03".PadRight(15, "0"c) & "2' WHERE op1 = 101 AND op2 = 1", "tabreg", "FOLHAnnn")
        Call SR_Leitura.Leitura_TabEmpresas(1, "codigo")
        Declara.xRow_EMP = Declara.xTabEmpresas.Rows(0)
        Call SR_eSocial_2022.eSocial_Leitura_Tabreg_op1_101()
        Gravar("UPDATE tabcad SET situacao = 'D', datademissao = '20240215' WHERE registro = 2", "tabcad", "FOLHAnnn")
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i) VALUES (0, 35, 2024, '20240110')", "tabreg", "FOLHAnnn")
        For wRegistro = 1 To 2
            Call SR_Preenche.Preenche_eSocial_ID_Inicial("1200", Format(wRegistro, "000000"))
            Call SR_Gravacao.Gravacao_TabeSocial(Declara.wwsNew(1), "0", "1200", wRegistro, "0", "I=" & Declara.HojeInvertido, "0")
        Next
        Painel_eSocial().Menu_F300_Remessa_s1200_Funcionario.PerformClick()
        Call Iniciar("Sim", "OK", "OK", "OK", "OK", "OK")
        Dim wEventos = Eventos_Assinados("1200")
        Assert.Equal({"remunPerApur", "remunPerAnt"}, wEventos.Select(Function(e) e.Descendants().Single(Function(x) x.Name.LocalName = "indSimples").Parent.Name.LocalName))
        Assert.Equal({"3", "3"}, wEventos.Select(Function(e) Valor(e, "indSimples")))
        Call Fechar_Telas()
    End Sub
    ' A contributor (tabci) paid in March (tabcim), queued for the s1200 as the payment's
    ' registration queues it (flag1 C); 2-2 of the panel sends the s1200 of the contributors. A
    ' payment with no branch (NULL) counts under the company's own.
    <Theory>
    <InlineData("'0'")>
    <InlineData("NULL")>
    Public Sub S1200_do_contribuinte_individual_enviado_com_recibo(wFilial As String)
        Gravar("INSERT INTO tabci (acesso, situacao, nome, cpf, categoria, cbo, centrocusto, datanascimento) VALUES (5, 'A', 'CARLOS PINTOR', '39053344705', 701, '716610', '1', '19800101')", "tabci", "folhafix")
        Gravar("INSERT INTO tabcim (situacao, empresa, registro, folha, datamov, valor, valoriss, valorpensao, valorinss, valorir, historico, cnpj, centrocusto, filial, cpf, os) VALUES ('A', 1, 5, 202403, '20240310', 150000, 0, 0, 16500, 0, 'SERVIÇO PRESTADO', '0', '1', " & wFilial & ", '39053344705', 1)", "tabcim", "FOLHAnnn")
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
        Call Fechar_Telas()
    End Sub
    ' The company (S-1000) by the panel's button 0 (inclusion) and by menu 1-0 (alteration from
    ' the month typed in line 5); its receipt is the company's (tabempresas.esocial_recibo).
    <Fact>
    Public Sub S1000_inclusao_e_alteracao_com_o_recibo_da_empresa()
        Dim wPainel As Frm300 = Painel_eSocial()
        Using Responder("OK", "OK", "OK", "OK", "OK", "OK", "OK", "OK", "OK", "OK")
            wPainel.cmdeSocial_1000.PerformClick()
        End Using
        Dim wEmpresa = Eventos_Assinados("1000").Single()
        Assert.Equal("99", Valor(wEmpresa, "classTrib"))
        Assert.NotNull(wEmpresa.Descendants().SingleOrDefault(Function(x) x.Name.LocalName = "inclusao"))
        Call SR_Leitura.Leitura_TabEmpresas(1, "codigo")
        Dim wRecibo As String = Declara.xTabEmpresas.Rows(0)("esocial_recibo")
        Assert.Matches("^1\.2\.\d{19}$", wRecibo)

        wPainel = Painel_eSocial()
        Using Responder("OK")
            wPainel.Menu_F300_Remessa_s1000_Altera.PerformClick()
        End Using
        Call Clicar(Declara.Frm400x.chk405)
        Call Digitar("052024")
        Call Iniciar("OK", "OK", "OK")
        wEmpresa = Eventos_Assinados("1000").Single()
        Assert.Equal("2024-05", Valor(wEmpresa, "iniValid"))
        Assert.NotNull(wEmpresa.Descendants().SingleOrDefault(Function(x) x.Name.LocalName = "alteracao"))
        Call SR_Leitura.Leitura_TabEmpresas(1, "codigo")
        Assert.NotEqual(wRecibo, Declara.xTabEmpresas.Rows(0)("esocial_recibo"))
        Call Com_Recibo(Remessas("1000"), Servidor)
        Assert.Equal({1L, 2L}, Remessas("1000").Select(Function(r) CLng(r("lote"))))
        Call Fechar_Telas()
    End Sub
    ' The listing of the remittances (G-1): before the company's S-1000 only the notice (also
    ' after the verbas of 04/2022 were queued, which leave p1 at 261217); after the load of the
    ' company (button 0, which also sends what is waiting) the layouts with ANA's receipt, on the
    ' print window and the PDF printer; the records without receipt (3-1) listed apart.
    <Fact>
    Public Sub Listagem_da_posicao_das_remessas_impressa()
        Call SR_Preenche.Preenche_eSocial_ID_Inicial("2200", "000001")
        Call SR_Gravacao.Gravacao_TabeSocial(Declara.wwsNew(1), "0", "2200", 1, "0", "I=20240306", "I")
        Dim wPainel As Frm300 = Painel_eSocial()
        Using Responder("Sim")
            wPainel.cmdAjuste_VerbasNovoLayout202204.PerformClick()
        End Using
        wPainel.Menu_F300_Gerenciamento_Listagem.PerformClick()
        Call Iniciar("OK", "OK")
        Assert.Contains("A remessa da Empresa é a primeira", String.Join(vbLf, Declara.mLinhas.Take(Declara.ELmLinhas + 1)))

        wPainel = Painel_eSocial()
        Using Responder("OK", "OK", "OK", "OK", "OK", "OK", "OK", "OK", "OK", "OK")
            wPainel.cmdeSocial_1000.PerformClick()
        End Using
        Painel_eSocial().cmdeSocial_Gerencia_Listagem.PerformClick()
        Call Iniciar("OK", "OK")
        Assert.True(Declara.FrmPRINTx.Visible)
        Dim wTexto As String = Imprimir_em_PDF()
        Assert.Contains("Layout 2200 = Cadastro de FUNCIONÁRIOS", wTexto)
        Assert.Matches("2200 na Folha 03/2024 = 000001- -ANA SOUZA +52998224725 Lote:0000\d\d = RECIBO: 1\.2\.\d{19}", wTexto)
        Assert.Matches("0120-FOL = IRRF .*RECIBO: 1\.2\.\d{19}", wTexto)

        Painel_eSocial().Menu_F300_Gerenciamento_Verificacoes_1_SemRecibo.PerformClick()
        Call Iniciar("OK", "OK")
        Assert.Contains("eSocial - Listagem da Posição dos Registro das Remessas SEM RECIBO", Imprimir_em_PDF())
        Call Fechar_Telas()
    End Sub

    ' The panel's button "Remessa: Verifica Todos Layouts NÃO Periódicos" (shown with the panel):
    ' every layout waiting goes; the new employees (ANA's S-2200) wait while a table (the cost
    ' centre's S-1020) goes in the same run, and go with the next.
    <Fact>
    Public Sub Remessa_de_todos_os_layouts_nao_periodicos()
        Gravar("INSERT INTO tabcc (situacao, empresa, codigo, nome, tomador, esocial_tablotacao) VALUES ('A', 1, '1', 'LOJA', '0', '01')", "tabcc", "FOLHAnnn")
        Call SR_Preenche.Preenche_eSocial_ID_Inicial("1020", "1")
        Call SR_Gravacao.Gravacao_TabeSocial(Declara.wwsNew(1), "0", "1020", 0, "1", "I=20240301", "0")
        Call SR_Preenche.Preenche_eSocial_ID_Inicial("2200", "000001")
        Call SR_Gravacao.Gravacao_TabeSocial(Declara.wwsNew(1), "0", "2200", 1, "0", "I=20240306", "I")
        Dim wPainel As Frm300 = Painel_eSocial()
        Assert.True(wPainel.cmdeSocial_NAO_Periodico_Remessa.Visible)
        wPainel.cmdeSocial_NAO_Periodico_Remessa.PerformClick()
        Assert.Equal("0000 = TODOS", Declara.Frm400x.lbl407b.Text)
        Call Iniciar("OK", "OK", "OK", "OK", "OK", "OK", "OK", "OK", "OK", "OK")
        Call Com_Recibo(Remessas("1020"), Servidor)
        Assert.Contains(Mensagens, Function(m) m.Contains("Mensagem 12003"))
        Assert.StartsWith("I=", Remessas("2200").Single()("resultado"))
        Painel_eSocial().cmdeSocial_NAO_Periodico_Remessa.PerformClick()
        Call Iniciar("OK", "OK", "OK", "OK", "OK", "OK", "OK", "OK", "OK", "OK")
        Call Com_Recibo(Remessas("2200"), Servidor)
        Call Fechar_Telas()
    End Sub

    ' The tables: the verbas of the 04/2022 layout (the panel's button, S-1010 of 0120-0122 for
    ' each payroll), the cost centre (S-1020) and the process (S-1070) queued by the manual
    ' control, the workplace (S-1060) of its menu; each sent from its menu with the receipts.
    <Fact>
    Public Sub Tabelas_S1010_S1020_S1060_S1070_enviadas_com_recibos()
        Gravar("UPDATE tabempresas SET gps_fpas = 515, gps_saleduc = 2.5, gps_incra = 0.2, gps_senac = 1, gps_sesc = 1.5, gps_sebrae = 0.6", "tabempresas", "folhafix")
        Gravar("INSERT INTO tabcc (situacao, empresa, codigo, nome, tomador, esocial_tablotacao) VALUES ('A', 1, '1', 'LOJA', '0', '01')", "tabcc", "FOLHAnnn")
        Gravar("INSERT INTO tabtab (acesso, situacao, tabela, codigo, nome) VALUES (901, 'A', 9, '1', 'PADARIA - PRODUCAO')", "tabtab", "folhafix")
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, campotxt16, campotxt24, comentario, os) VALUES (0, 102, 2, '20230815', 'SP12  1292N1', '00012345620238260100', '3550', 77)", "tabreg", "FOLHAnnn")
        Call SR_Leitura.Leitura_TabEmpresas(1, "codigo")
        Declara.xRow_EMP = Declara.xTabEmpresas.Rows(0)

        Dim wPainel As Frm300 = Painel_eSocial()
        Using Responder("Sim")
            wPainel.cmdAjuste_VerbasNovoLayout202204.PerformClick()
        End Using
        Call Iniciar("OK", "OK", "OK", "OK", "OK", "OK", "OK")
        Dim wVerbas = Eventos_Assinados("1010")
        Assert.Equal(12, wVerbas.Length)
        Dim wIRRF = wVerbas.Single(Function(e) Valor(e, "codRubr") = "0120-FOL")
        Assert.Equal("2022-04", Valor(wIRRF, "iniValid"))
        Assert.Equal("2", Valor(wIRRF, "tpRubr"))
        Assert.Equal("31", Valor(wIRRF, "codIncIRRF"))
        Call Com_Recibo(Remessas("1010"), Servidor)

        Call Remessa_Manual(wPainel, "1020")
        Call Remessa_Manual(wPainel, "1070")
        Using Responder("OK", "OK", "OK")
            wPainel.Menu_F300_Remessa_s1020.PerformClick()
            wPainel.Menu_F300_Remessa_s1060.PerformClick()
            wPainel.Menu_F300_Remessa_s1070.PerformClick()
        End Using
        Dim wLotacao = Eventos_Assinados("1020").Single()
        Assert.Equal("1", Valor(wLotacao, "codLotacao"))
        Assert.Equal("515", Valor(wLotacao, "fpas"))
        Assert.Equal("0115", Valor(wLotacao, "codTercs"))
        Dim wAmbiente = Eventos_Assinados("1060").Single()
        Assert.Equal("000901", Valor(wAmbiente, "codAmb"))
        Assert.Equal("PADARIA - PRODUCAO", Valor(wAmbiente, "dscAmb"))
        Dim wProcesso = Eventos_Assinados("1070").Single()
        Assert.Equal("00012345620238260100", Valor(wProcesso, "nrProc"))
        Assert.Equal("2023-08", Valor(wProcesso, "iniValid"))
        Assert.Equal("3550308", Valor(wProcesso, "codMunic"))
        For Each wLayout In {"1020", "1060", "1070"}
            Call Com_Recibo(Remessas(wLayout), Servidor)
        Next
        Call Fechar_Telas()
    End Sub
    ' The S-1010 (1-2) of FALTAS (0090, "-" with incidence SSSNS) and of INSS (0101, retained,
    ' receita 1): the discount goes with the codes of the bases it lowers, INSS keeps 31/41;
    ' FALTAS queued again after its receipt goes as an alteration.
    <Fact>
    Public Sub S1010_do_desconto_com_incidencia_e_a_alteracao_da_rubrica_com_recibo()
        For Each wVerba In {90, 101}
            Call SR_Preenche.Preenche_eSocial_ID_Inicial("1010", Format(wVerba, "0000"))
            Call SR_Gravacao.Gravacao_TabeSocial(Declara.wwsNew(1), "0", "1010", wVerba, Format(wVerba, "0000") & "-FOL", "I=20240301", "0")
        Next
        Dim wPainel As Frm300 = Painel_eSocial()
        wPainel.Menu_F300_Remessa_s1010.PerformClick()
        Call Iniciar("OK", "OK", "OK", "OK", "OK", "OK", "OK")
        Dim wIncidencias = Function(e As XElement) String.Join(" ", {"tpRubr", "codIncCP", "codIncIRRF", "codIncFGTS"}.Select(Function(n) Valor(e, n)))
        Dim wRubricas = Eventos_Assinados("1010")
        Assert.Equal("2 11 11 11", wIncidencias(wRubricas.Single(Function(e) Valor(e, "codRubr") = "0090-FOL")))
        Assert.Equal("2 31 41 00", wIncidencias(wRubricas.Single(Function(e) Valor(e, "codRubr") = "0101-FOL")))
        Assert.All(wRubricas, Sub(e) Assert.Single(e.Descendants().Where(Function(x) x.Name.LocalName = "inclusao")))
        Call Com_Recibo(Remessas("1010"), Servidor)

        Call SR_Preenche.Preenche_eSocial_ID_Inicial("1010", "0090")
        Call SR_Gravacao.Gravacao_TabeSocial(Declara.wwsNew(1), "0", "1010", 90, "0090-FOL", "I=20240301", "0")
        Painel_eSocial().Menu_F300_Remessa_s1010.PerformClick()
        Call Iniciar("OK", "OK", "OK", "OK", "OK", "OK", "OK")
        Dim wFaltas = Eventos_Assinados("1010").Single()
        Assert.Equal("0090-FOL", Valor(wFaltas, "codRubr"))
        Assert.Single(wFaltas.Descendants().Where(Function(x) x.Name.LocalName = "alteracao"))
        Call Com_Recibo(Remessas("1010"), Servidor)
        Call Fechar_Telas()
    End Sub

    ' 2-F-1: a process of the judicial section of Rio de Janeiro, its city chosen in the list of
    ' "Cidade da Seção Judiciária" (São Paulo, the first city, not chosen); the S-1070 (menu 1-7)
    ' carries its code with ufVara RJ.
    <Fact>
    Public Sub S1070_com_a_cidade_escolhida_no_processo()
        Gravar("INSERT INTO tabtab (acesso, situacao, tabela, codigo, nome) VALUES (3304, 'A', 1, '3304557', 'RIO DE JANEIRO')", "tabtab", "folhafix")
        Declara.ELCidades = 0
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "OK", "OK")
            wMenu.Menu_Eventuais_Esocial_Processos_Incluir.PerformClick()
            Dim wTela = Declara.FrmProcessosx
            Assert.True(wTela.Visible, "FrmProcessos not shown")
            wTela.txtNumProcesso.Text = "00098765420234025101"
            wTela.txtData.Text = "14082023"
            Call Clicar(wTela.lblCidade)
            Call Escolher_na_Lista("003304")
            Assert.StartsWith("003304 - RIO DE JANEIRO", wTela.lblCidade.Text)
            wTela.txtUF.Text = "RJ"
            wTela.txtVara.Text = "12"
            wTela.ListAutor.SetItemChecked(0, True)
            wTela.ListTipo.SetItemChecked(1, True)
            wTela.ListDecisao.SetItemChecked(0, True)
            wTela.ListMateria.SetItemChecked(0, True)
            wTela.txtCodIndSusp.Text = "01"
            wTela.cmdGravar.PerformClick()
        End Using
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabreg WHERE op1 = 102 AND op2 = 2", "tabreg", "FOLHAnnn")
        Assert.StartsWith("003304", CStr(Declara.xTabREG.Rows.Cast(Of DataRow).Single()("comentario")))

        Dim wPainel As Frm300 = Painel_eSocial()
        Using Responder("OK", "OK", "OK")
            wPainel.Menu_F300_Remessa_s1070.PerformClick()
        End Using
        Dim wProcesso = Eventos_Assinados("1070").Single()
        Assert.Equal("00098765420234025101", Valor(wProcesso, "nrProc"))
        Assert.Equal("RJ", Valor(wProcesso, "ufVara"))
        Assert.Equal("3304557", Valor(wProcesso, "codMunic"))
        Call Com_Recibo(Remessas("1070"), Servidor)
        Call Fechar_Telas()
    End Sub

    ' E-X-C-E (Correções de Endereços): the street type of each employee's address (its first
    ' word) looked up in eSocial table 20: ANA's RUA is found and its code (81) recorded in the
    ' address; BRUNO's AV, not a type of the table, is listed.
    <Fact>
    Public Sub Correcao_de_enderecos_acha_o_tipo_de_logradouro_da_tabela_20()
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, campotxt16, comentario) VALUES (1, 1, 61, '20240301', '0', '" & "RUA DAS FLORES".PadRight(40) & "100".PadRight(32) & "3550".PadRight(6) & "01001000SP')", "tabreg", "FOLHAnnn")
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, campotxt16, comentario) VALUES (2, 1, 61, '20240301', '0', '" & "AV PAULISTA".PadRight(40) & "200".PadRight(32) & "3550".PadRight(6) & "01310100SP')", "tabreg", "FOLHAnnn")
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "OK")
            wMenu.Menu_eSocial_Testes_Anteriores_Teste_Correcoes_Enderecos.PerformClick()
        End Using
        Dim wTexto As String = String.Join(vbLf, Declara.mLinhas.Take(Declara.ELmLinhas + 1))
        Assert.Contains("000002 - -BRUNO LIMA", wTexto)
        Assert.Contains(">> Verifique Tipo Logradouro", wTexto)
        Assert.DoesNotContain("ANA SOUZA", wTexto)
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabreg WHERE op1 = 1 AND op2 = 61 AND data1i = '20240301' ORDER BY registro", "tabreg", "FOLHAnnn")
        Assert.Equal({"81", "0"}, Declara.xTabREG.Rows.Cast(Of DataRow).Select(Function(r) RTrim(r("campotxt16"))))
        Call Fechar_Telas()
    End Sub

    ' ANA's accident at work of 10/03/2024 with its CAT (the leave's records 6/1, 6/101 and 6/102),
    ' her periodic exam (106) and her exposure to a harmful agent (301/10), each queued by the
    ' manual control for her (line 2) and sent by its menu (D, E, G): S-2210, S-2220, S-2240.
    <Fact>
    Public Sub SST_S2210_S2220_S2240_enviados_com_recibos()
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, data1f, campotxt16, campotxt24, os) VALUES (1, 6, 1, '20240310', '20240320', 'O1', '01', 55)", "tabreg", "FOLHAnnn")
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, campotxt16, campotxt24, comentario, os) VALUES (1, 6, 101, '20240310', '11NNNS0', '0000000   1003202415301', '" & "DR JOSE PEREIRA".PadRight(39) & "1" & "123456".PadRight(8) & "SP" & "0930" & "0004" & Space(42) & "702000000 " & "ENTORSE" & "', 55)", "tabreg", "FOLHAnnn")
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, ref1, ref3, campotxt16, comentario, os) VALUES (1, 6, 102, '20240310', 3550, 1, '005S610    1', '" & "200004300753030000303065000" & Space(43) & "RUA DAS FLORES 100" & "', 55)", "tabreg", "FOLHAnnn")
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, campotxt16, campotxt24, comentario, os) VALUES (1, 106, 1, '20240305', '0295   1', '1', '" & "DRA MARIA LIMA".PadRight(50) & "654321".PadRight(20) & "SP', 66)", "tabreg", "FOLHAnnn")
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, data1f, campotxt16, comentario, os) VALUES (1, 301, 10, '20240301', '0', '01.01.001', '" & "PREPARO DA MASSA NO FORNO".PadRight(100) & "11144477735" & "123456".PadRight(8) & "SP', 88)", "tabreg", "FOLHAnnn")

        Dim wPainel As Frm300 = Painel_eSocial()
        For Each wLayout In {"2210", "2220", "2240"}
            Call Remessa_Manual(wPainel, wLayout, 1)
        Next
        ' The manual 2210 queues the employee and, apart, the accident of this payroll.
        Assert.Equal({"0", "55"}, Remessas("2210").Select(Function(r) Trim(r("codigo2"))))
        For Each wItem In {wPainel.Menu_F300_Remessa_s2210, wPainel.Menu_F300_Remessa_s2220, wPainel.Menu_F300_Remessa_s2240}
            wItem.PerformClick()
            Call Iniciar("OK", "OK", "OK", "OK", "OK", "OK", "OK")
        Next

        Dim wCAT = Eventos_Assinados("2210").Single()
        Assert.Equal("2024-03-10", Valor(wCAT, "dtAcid"))
        Assert.Equal("0930", Valor(wCAT, "hrAcid"))
        Assert.Equal("753030000", Valor(wCAT, "codParteAting"))
        Assert.Equal("S610", Valor(wCAT, "codCID"))
        Assert.Equal("DR JOSE PEREIRA", Valor(wCAT, "nmEmit"))
        Assert.Equal("3550308", Valor(wCAT, "codMunic"))
        Dim wASO = Eventos_Assinados("2220").Single()
        Assert.Equal("1", Valor(wASO, "tpExameOcup"))
        Assert.Equal("2024-03-05", Valor(wASO, "dtAso"))
        Assert.Equal("0295", Valor(wASO, "procRealizado"))
        Assert.Equal("654321", Valor(wASO, "nrCRM"))
        Dim wRisco = Eventos_Assinados("2240").Single()
        Assert.Equal("2024-03-01", Valor(wRisco, "dtIniCondicao"))
        Assert.Equal("01.01.001", Valor(wRisco, "codAgNoc"))
        Assert.Equal("PREPARO DA MASSA NO FORNO", Valor(wRisco, "dscAtivDes"))
        For Each wLayout In {"2210", "2220", "2240"}
            Assert.Equal("000001", Valor(Eventos_Assinados(wLayout).Single(), "matricula"))
            Call Com_Recibo(Remessas(wLayout), Servidor)
        Next
        Call Fechar_Telas()
    End Sub

    ' 2-2-1: ANA's accident at work (O1, eSocial 01) of 10/03/2024 and its death CAT typed in the
    ' accident screen, the situation, part of the body, agent, type of place, nature of the injury,
    ' doctor's class body, laterality and accident code chosen from their eSocial tables, the
    ' place and the address typed, the date of death typed; Gravar queues the S-2210, sent by D.
    <Fact>
    Public Sub S2210_da_CAT_com_as_listas_das_tabelas_do_eSocial()
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "OK", "OK", "OK", "OK")
            wMenu.Menu_Eventuais_Afasta_Afasta_Retorno.PerformClick()
            Call Escolher_Funcionario(1)
            Call Marcar_e_Confirmar("O1  - ")
            Dim wAfasta = Declara.FrmAfastax
            wAfasta.cmdNovosMotivos.PerformClick()
            Call Marcar_e_Confirmar("01 - ")
            wAfasta.txtDataAfasta.Text = "10032024"
            wAfasta.txtDataRetorno.Text = "20032024"
            wAfasta.cmdEsocial.PerformClick()
            Dim wCAT = Declara.FrmAfastaAcidentex
            Assert.True(wCAT.Visible, "FrmAfastaAcidente not shown")
            wCAT.txtHoraAcidente.Text = "0930"
            wCAT.txtHorasTrabAntes.Text = "0200"
            For Each wLista In {wCAT.ListTipoAcidente, wCAT.ListAfastado, wCAT.ListTransito}
                wLista.SetItemChecked(0, True)
            Next
            For Each wLista In {wCAT.ListCatParcial, wCAT.ListComunicou, wCAT.ListInternado}
                wLista.SetItemChecked(1, True)
            Next
            wCAT.ListTipoCAT.SetItemChecked(2, True)
            wCAT.txtDataObito.Text = "12032024"
            wCAT.txtAtestado_Data.Text = "10032024"
            wCAT.txtAtestado_Hora.Text = "1000"
            wCAT.txtAtestado_Medico_Nome.Text = "DR JOSE PEREIRA"
            wCAT.txtAtestado_Medico_CRM_Numero.Text = "123456"
            wCAT.txtAtestado_Medico_CRM_UF.Text = "SP"
            wCAT.txtAtestado_DiasTratamento.Text = "10"
            wCAT.txtAtestado_Codigo_CID.Text = "S635"
            For Each wEscolha In {({wCAT.lblSituacaoGeradora, "200004300"}), ({wCAT.lblParteCorpo2, "753020000"}), ({wCAT.lblAgenteCausador2, "303005000"}),
                                  ({wCAT.lblTipoLocalAcidente, "1 - "}), ({wCAT.lblAtestado_Natureza_Lesao2, "702020000"}), ({wCAT.lblAtestado_Medico_OC_Tipo2, "1 - "}), ({wCAT.lblLateralidade, "2 - "}),
                                  ({wCAT.lblCodAcidTrab2, "1.0.01"})}
                Call Clicar(wEscolha(0))
                Call Escolher_na_Lista(wEscolha(1))
                Assert.StartsWith(wEscolha(1), CType(wEscolha(0), System.Windows.Forms.Label).Text)
            Next
            Call Clicar(wCAT.lblAtestado_Diagnostico2)
            Call Digitar("ENTORSE DO PUNHO")
            Call Clicar(wCAT.lblEspecificaLocalAcidente)
            Call Digitar("PATIO DA LOJA")
            Call Clicar(wCAT.lblEnderecoAcidente2)
            With Declara.FrmEnderecox
                .txtEndereco.Text = "RUA DAS FLORES" : .txtNumero.Text = "100" : .txtCEP.Text = "01001000" : .txtUF.Text = "SP"
                .lblBairro1.Text = "000902 - CENTRO" : .lblCidade1.Text = "003550 - SAO PAULO"
                .cmdVoltarcomTeste.PerformClick()
            End With
            wCAT.cmdVoltarcomTeste.PerformClick()
            Assert.False(wCAT.Visible, String.Join(" | ", Mensagens))
            wAfasta.cmdGravar.PerformClick()
        End Using
        Assert.Equal("I=20240310", Trim(Remessas("2210").Single()("resultado")))

        Painel_eSocial().Menu_F300_Remessa_s2210.PerformClick()
        Call Iniciar("OK", "OK", "OK", "OK", "OK", "OK", "OK")
        Dim wEvento = Eventos_Assinados("2210").Single()
        For Each wPar In {({"dtAcid", "2024-03-10"}), ({"hrAcid", "0930"}), ({"indCatObito", "S"}), ({"dtObito", "2024-03-12"}), ({"codSitGeradora", "200004300"}), ({"tpLocal", "1"}), ({"codParteAting", "753020000"}),
                          ({"lateralidade", "2"}), ({"codAgntCausador", "303005000"}), ({"dscLesao", "702020000"}), ({"codCID", "S635"}), ({"ideOC", "1"}), ({"nrOC", "123456"}),
                          ({"dscLograd", "RUA DAS FLORES"}), ({"codMunic", "3550308"})}
            Assert.Equal(wPar(1), Valor(wEvento, wPar(0)))
        Next
        Call Com_Recibo(Remessas("2210"), Servidor)
        Call Fechar_Telas()
    End Sub

    ' 2-E-1: ANA's labour lawsuit (repercussion 1 ticked) with a payment of March 2024
    ' (FrmES2500v): the contribution's receita code chosen in table 29 and the income tax's in
    ' table 30 (the 13th's values left empty); Gravar queues the S-2500 and S-2501, sent by Q and R.
    <Fact>
    Public Sub S2501_com_os_codigos_de_receita_escolhidos()
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "Não", "OK", "OK", "OK")
            wMenu.Menu_Eventuais_Esocial_Processos_Trabalhistas_Incluir.PerformClick()
            Call Escolher_Funcionario(1)
            Dim wProcesso = Declara.FrmES2500X
            Assert.True(wProcesso.Visible, "FrmES2500 not shown " & String.Join(" | ", Mensagens))
            wProcesso.chkOrigem1.Checked = True
            wProcesso.txtNumProcesso.Text = "00012345620245020001"
            wProcesso.txtDtSentenca.Text = "20022024"
            wProcesso.txtVaraUF.Text = "SP"
            wProcesso.txtCodMunic.Text = "3550308"
            wProcesso.txtVaraID.Text = "1"
            wProcesso.txtMesAnoI.Text = "012023"
            wProcesso.txtMesAnoF.Text = "122023"
            wProcesso.chkNAOes_RepercussaoCom.Checked = True
            wProcesso.cmdValoresPagar.PerformClick()
            Dim wValores = Declara.FrmES2500vX
            wValores.txtMesAno.Text = "03/2024"
            wValores.txtValorBaseINSS.Text = "1.000,00"
            wValores.txtValorBaseIRRF.Text = "1.000,00"
            wValores.cmdTabela29.PerformClick()
            Call Escolher_na_Lista("108251")
            wValores.cmdTabela29_IRRF.PerformClick()
            Call Escolher_na_Lista("593656")
            wValores.cmdIncluir.PerformClick()
            Assert.Single(wValores.ListValores.Items)
            wValores.cmdVoltar.PerformClick()
            wProcesso.cmdGravar.PerformClick()
        End Using
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabreg WHERE op1 = 400 AND op2 = 2001", "tabreg", "FOLHAnnn")
        Dim wPagamento As DataRow = Declara.xTabREG.Rows.Cast(Of DataRow).Single()
        Assert.Equal({"108251", "593656"}, {RTrim(wPagamento("data2i")), RTrim(wPagamento("data2f"))})
        ' The repercussion ticked (1 = with) is kept beside the totals.
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabreg WHERE op1 = 400 AND op2 = 100", "tabreg", "FOLHAnnn")
        Assert.Equal("1", RTrim(Declara.xTabREG.Rows.Cast(Of DataRow).Single()("data2f")))

        Call Remeter("Menu_F300_Remessa_s2500", "Menu_F300_Remessa_s2510")
        Dim wTributos = Eventos_Assinados("2501").Single()
        Assert.Equal("00012345620245020001", Valor(wTributos, "nrProcTrab"))
        Dim wCalculo = wTributos.Descendants().Single(Function(x) x.Name.LocalName = "calcTrib")
        Assert.Equal({"2024-03", "00001000.00", "00001000.00", "00000000.00"}, {"perRef", "vrBcCpMensal", "vrRendIRRF", "vrRendIRRF13"}.Select(Function(n) wCalculo.Attribute(n).Value))
        Call Com_Recibo(Remessas("2501"), Servidor)
        Call Fechar_Telas()
    End Sub

    ' The preliminary admissions (S-2190, menu 9) of ANA and BRUNO go in one batch, one event each.
    <Fact>
    Public Sub Admissoes_preliminares_S2190_das_duas_admissoes()
        For Each wRegistro In {1, 2}
            Call SR_Preenche.Preenche_eSocial_ID_Inicial("2190", "00000" & wRegistro)
            Call SR_Gravacao.Gravacao_TabeSocial(Declara.wwsNew(1), "0", "2190", wRegistro, "0", "I=" & Declara.HojeInvertido, "0")
        Next

        Call Remeter("Menu_F300_Remessa_s2190")

        Assert.Equal({"11144477735", "52998224725"}, Eventos_Assinados("2190").Select(Function(e) Valor(e, "cpfTrab")))
        Call Com_Recibo(Remessas("2190"), Servidor)
        Call Fechar_Telas()
    End Sub

    ' The workers without a contract: a contributor queued by its registration (S-2300, menu M)
    ' and BRUNO as a director dismissed on 15/03/2024 (S-2399, menu P).
    <Fact>
    Public Sub Sem_vinculo_S2300_e_S2399_enviados_com_recibos()
        Gravar("INSERT INTO tabci (acesso, situacao, nome, cpf, categoria, cbo, centrocusto, datanascimento, datacadastro, sexo, grauinstrucao) VALUES (5, 'A', 'CARLOS PINTOR', '39053344705', 13, '848305', '1', '19800101', '20240301', 'M', '07')", "tabci", "folhafix")
        Call SR_Preenche.Preenche_eSocial_ID_Inicial("2300", "000005")
        Call SR_Gravacao.Gravacao_TabeSocial(Declara.wwsNew(1), "0", "2300", 5, "", "I=" & Declara.HojeInvertido, "C")
        Gravar("UPDATE tabcad SET situacao = 'D', datademissao = '20240315', esocial_tab01_categoriaw = 721 WHERE registro = 2", "tabcad", "FOLHAnnn")
        Call SR_Preenche.Preenche_eSocial_ID_Inicial("2399", "000002")
        Call SR_Gravacao.Gravacao_TabeSocial(Declara.wwsNew(1), "0", "2399", 2, "0", "I=" & Declara.HojeInvertido, "R")

        Call Remeter("Menu_F300_Remessa_s2300", "Menu_F300_Remessa_s2399")

        Dim wInicio = Eventos_Assinados("2300").Single()
        Assert.Equal("39053344705", Valor(wInicio, "cpfTrab"))
        Assert.Equal("701", Valor(wInicio, "codCateg"))
        Assert.Equal("2024-03-01", Valor(wInicio, "dtInicio"))
        Assert.Equal("PADEIRO", Valor(wInicio, "nmCargo"))
        Dim wTermino = Eventos_Assinados("2399").Single()
        Assert.Equal("11144477735", Valor(wTermino, "cpfTrab"))
        Assert.Equal("2024-03-15", Valor(wTermino, "dtTerm"))
        Call Com_Recibo(Remessas("2300"), Servidor)
        Call Com_Recibo(Remessas("2399"), Servidor)
        Call Fechar_Telas()
    End Sub
    ' ANA's labour lawsuit (TABREG 400: the process, the contract, the values, a period and the
    ' taxes) queued as its registration queues it, then Q (S-2500) and R (S-2501) of the panel.
    <Fact>
    Public Sub Processo_trabalhista_S2500_e_S2501_enviados_com_recibos()
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, campotxt16, campotxt24) VALUES (1, 400, 1, '20240220', '2SP35503080001', '00012345620245020001')", "tabreg", "FOLHAnnn")
        Gravar("INSERT INTO tabreg (registro, op1, op2, campotxt16) VALUES (1, 400, 10, '1SNNNN')", "tabreg", "FOLHAnnn")
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, data1f, ref1) VALUES (1, 400, 100, '20230101', '20231231', 1)", "tabreg", "FOLHAnnn")
        Gravar("INSERT INTO tabreg (registro, op1, op2, data2i, data2f, ref1, campotxt16) VALUES (1, 400, 1001, '20230601', '1', 100000, '0')", "tabreg", "FOLHAnnn")
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, ref1, ref2, ref3, campotxt16, campotxt24) VALUES (1, 400, 2001, '20240301', 100000, 0, 100000, '0', '00012345620245020001')", "tabreg", "FOLHAnnn")
        For Each wLayout In {"2500", "2501"}
            Call SR_Preenche.Preenche_eSocial_ID_Inicial(wLayout, "000001")
            Call SR_Gravacao.Gravacao_TabeSocial(Declara.wwsNew(1), "", wLayout, 1, "0", "I=" & Declara.HojeInvertido, "N")
        Next

        Call Remeter("Menu_F300_Remessa_s2500", "Menu_F300_Remessa_s2510")

        Dim wProcesso = Eventos_Assinados("2500").Single()
        Assert.Equal("00012345620245020001", Valor(wProcesso, "nrProcTrab"))
        Assert.Equal("2023-06", Valor(wProcesso, "perRef"))
        Dim wTributos = Eventos_Assinados("2501").Single()
        Assert.Equal("00012345620245020001", Valor(wTributos, "nrProcTrab"))
        Assert.Equal("2024-03", Valor(wTributos, "perApurPgto"))
        Call Com_Recibo(Remessas("2500"), Servidor)
        Call Com_Recibo(Remessas("2501"), Servidor)
        Call Fechar_Telas()
    End Sub
    ' ANA's S-2501 with her lawsuit's taxes (TABREG 400/2001) and BRUNO's queued without any, sent
    ' by R: Mensagem 12762 cancels the batch, and its half-written file is closed and deleted,
    ' neither signed nor sent.
    <Fact>
    Public Sub S2501_sem_processo_cancela_a_remessa_e_apaga_o_arquivo()
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, ref1, ref2, ref3, campotxt16, campotxt24) VALUES (1, 400, 2001, '20240301', 100000, 0, 100000, '0', '00012345620245020001')", "tabreg", "FOLHAnnn")
        For wRegistro = 1 To 2
            Call SR_Preenche.Preenche_eSocial_ID_Inicial("2501", Format(wRegistro, "000000"))
            Call SR_Gravacao.Gravacao_TabeSocial(Declara.wwsNew(1), "", "2501", wRegistro, "0", "I=" & Declara.HojeInvertido, "N")
        Next

        Call Remeter("Menu_F300_Remessa_s2510")

        Assert.Contains(Mensagens, Function(m) m.Contains("Mensagem 12762"))
        Assert.Empty(IO.Directory.GetFiles(Environment.CurrentDirectory, "*Layout=S-2501*"))
        Assert.All(Remessas("2501"), Sub(r) Assert.StartsWith("I=", CStr(r("resultado"))))
        Call Fechar_Telas()
    End Sub
    ' ANA's lawsuit without its values (TABREG 400/100, so no infoVlr) and BRUNO's with them, both
    ' sent by Q (S-2500): each event stays in the batch's eventos.
    <Fact>
    Public Sub S2500_sem_infoVlr_nao_tira_o_proximo_evento_do_lote()
        For wRegistro = 1 To 2
            Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, campotxt16, campotxt24) VALUES (" & wRegistro & ", 400, 1, '20240220', '2SP35503080001', '0001234562024502000" & wRegistro & "')", "tabreg", "FOLHAnnn")
            Gravar("INSERT INTO tabreg (registro, op1, op2, campotxt16) VALUES (" & wRegistro & ", 400, 10, '1SNNNN')", "tabreg", "FOLHAnnn")
            Call SR_Preenche.Preenche_eSocial_ID_Inicial("2500", Format(wRegistro, "000000"))
            Call SR_Gravacao.Gravacao_TabeSocial(Declara.wwsNew(1), "", "2500", wRegistro, "0", "I=" & Declara.HojeInvertido, "N")
        Next
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, data1f, ref1) VALUES (2, 400, 100, '20230101', '20231231', 1)", "tabreg", "FOLHAnnn")

        Call Remeter("Menu_F300_Remessa_s2500")

        Dim wEventos = Eventos_Assinados("2500")
        Assert.Equal({"52998224725", "11144477735"}, wEventos.Select(Function(e) Valor(e, "cpfTrab")))
        Assert.All(wEventos, Sub(e) Assert.Equal("eventos", e.Parent.Name.LocalName))
        Call Com_Recibo(Remessas("2500"), Servidor)
        Call Fechar_Telas()
    End Sub
    ' ANA's and BRUNO's reinstatements (S-2298) sent by K: each event stays in the batch's eventos.
    <Fact>
    Public Sub S2298_de_dois_funcionarios_no_mesmo_lote()
        For wRegistro = 1 To 2
            Call SR_Preenche.Preenche_eSocial_ID_Inicial("2298", Format(wRegistro, "000000"))
            Call SR_Gravacao.Gravacao_TabeSocial(Declara.wwsNew(1), "0", "2298", wRegistro, "0", "I=" & Declara.HojeInvertido, "0")
        Next

        Call Remeter("Menu_F300_Remessa_s2298")

        Dim wEventos = Eventos_Assinados("2298")
        Assert.Equal({"52998224725", "11144477735"}, wEventos.Select(Function(e) Valor(e, "cpfTrab")))
        Assert.All(wEventos, Sub(e) Assert.Equal("eventos", e.Parent.Name.LocalName))
        Call Fechar_Telas()
    End Sub
    ' ANA's admission (A, S-2200) and a change of her contract (C, S-2206): the working hours of
    ' her schedule (tabhorario) in dscJorn, and the number of her address in the admission.
    <Fact>
    Public Sub Contrato_S2200_e_S2206_com_a_jornada_do_horario_e_o_numero()
        Gravar("INSERT INTO tabhorario (acesso, horario, nome, situacao) VALUES (3, 1111100, 'SEG A SEX 08:00 AS 17:00', 'A')", "tabhorario", "folhafix")
        Gravar("UPDATE tabcad SET horariow = 3 WHERE registro = 1", "tabcad", "FOLHAnnn")
        For Each wLayout In {"2200", "2206"}
            Call SR_Preenche.Preenche_eSocial_ID_Inicial(wLayout, "000001")
            Call SR_Gravacao.Gravacao_TabeSocial(Declara.wwsNew(1), "0", wLayout, 1, "0", "I=20240306", "0")
        Next
        Dim wPainel As Frm300 = Painel_eSocial()
        For Each wItem In {wPainel.Menu_F300_Remessa_s2200, wPainel.Menu_F300_Remessa_s2206}
            wItem.PerformClick()
            Call Iniciar("OK", "OK", "OK", "OK", "OK", "OK")
        Next
        Dim wAdmissao = Eventos_Assinados("2200").Single()
        Assert.Equal("SEG A SEX 08:00 AS 17:00", Valor(wAdmissao, "dscJorn"))
        Assert.Equal("100", Valor(wAdmissao, "nrLograd"))
        Assert.Equal("SEG A SEX 08:00 AS 17:00", Valor(Eventos_Assinados("2206").Single(), "dscJorn"))
        Call Com_Recibo(Remessas("2200"), Servidor)
        Call Com_Recibo(Remessas("2206"), Servidor)
        Call Fechar_Telas()
    End Sub

    ' ANA dismissed on 15/03/2024 with her termination calculated (2-3-3) and sent by L (S-2299)
    ' with its verbas; without the calculation the verbas of the termination are reported missing.
    <Fact>
    Public Sub Desligamento_S2299_com_as_verbas_da_rescisao()
        Gravar("UPDATE tabcad SET situacao = 'D', datademissao = '20240315', dataavisoprevio = '20240315', motivodemissao = 11 WHERE registro = 1", "tabcad", "FOLHAnnn")
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, campotxt16) VALUES (1, 202403, 9, 1, '20240315', 'I')", "tabreg", "FOLHAnnn")
        Call SR_Leitura.Leitura_TABCAD_1REG(1)
        Using Responder("OK")
            Call SR_eSocial_2022.Gravacao_eSocial_S2299_Verbas(New System.Xml.XmlTextWriter(New IO.StringWriter()))
        End Using
        Assert.Equal(1, Declara.ww1(0))
        Assert.Contains(Mensagens, Function(m) m.Contains("Rescisão SEM verbas para o eSocial"))

        Call SR_EvitaDUP.EvitaDUP_Menu_Eventuais_Rescisao_Calcular()
        Dim wForm = Declara.FrmRescisaox
        wForm.ListREG.SelectedIndex = 0
        Using Responder("OK", "OK", "OK")
            Call Tecla(wForm, "ListREG", ChrW(13))
        End Using
        Using Responder("OK", "OK", "OK")
            wForm.cmdGravar.PerformClick()
        End Using
        wForm.Hide()
        Call SR_Preenche.Preenche_eSocial_ID_Inicial("2299", "000001")
        Call SR_Gravacao.Gravacao_TabeSocial(Declara.wwsNew(1), "0", "2299", 1, "202403", "I=" & Declara.HojeInvertido, "R")
        Dim wPainel As Frm300 = Painel_eSocial()
        wPainel.Menu_F300_Remessa_s2299.PerformClick()
        Call Iniciar("OK", "OK", "OK", "OK", "OK", "OK")
        Dim wDesligamento = Eventos_Assinados("2299").Single()
        Assert.Equal("2024-03-15", Valor(wDesligamento, "dtDeslig"))
        Assert.Contains(wDesligamento.Descendants().Where(Function(x) x.Name.LocalName = "codRubr").Select(Function(x) x.Value), Function(c) c = "0061-RES")
        Call Com_Recibo(Remessas("2299"), Servidor)
        Call Fechar_Telas()
    End Sub
    ' ANA dismissed on 15/02/2024, her termination of February sent by L in the payroll of March:
    ' the verbas go in infoPerAnt inside dmDev, and the event closes inside the batch's eventos.
    <Fact>
    Public Sub Desligamento_S2299_de_mes_anterior_com_infoPerAnt_no_dmDev()
        Gravar("UPDATE tabcad SET situacao = 'D', datademissao = '20240215', dataavisoprevio = '20240215', motivodemissao = 11 WHERE registro = 1", "tabcad", "FOLHAnnn")
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, campotxt16) VALUES (1, 202402, 9, 1, '20240215', 'I')", "tabreg", "FOLHAnnn")
        Gravar("INSERT INTO tabmov (situacao, registro, folha, verba, folhatipo, folhaseq, valor) VALUES ('A', 1, 202402, 1, 'R', 1, 250000)", "tabmov", "FOLHAnnn")
        Call SR_Preenche.Preenche_eSocial_ID_Inicial("2299", "000001")
        Call SR_Gravacao.Gravacao_TabeSocial(Declara.wwsNew(1), "0", "2299", 1, "202403", "I=" & Declara.HojeInvertido, "R")
        Call Remeter("Menu_F300_Remessa_s2299")
        Dim wDesligamento = Eventos_Assinados("2299").Single()
        Assert.Equal("eventos", wDesligamento.Parent.Name.LocalName)
        Dim wAnterior = wDesligamento.Descendants().Single(Function(x) x.Name.LocalName = "infoPerAnt")
        Assert.Equal("dmDev", wAnterior.Parent.Name.LocalName)
        Assert.Equal("0001-RES", Valor(wAnterior, "codRubr"))
        Call Com_Recibo(Remessas("2299"), Servidor)
        Call Fechar_Telas()
    End Sub

    ' ANA, whose notice was worked (T in her notice record), and BRUNO, who has no notice record,
    ' both dismissed on 15/03/2024 and sent by L (S-2299): BRUNO's notice is paid (S), not
    ' decided by ANA's record.
    <Fact>
    Public Sub Desligamento_S2299_sem_aviso_previo_depois_de_um_com_aviso()
        Gravar("UPDATE tabcad SET situacao = 'D', datademissao = '20240315', dataavisoprevio = '20240315', motivodemissao = 11 WHERE registro IN (1, 2)", "tabcad", "FOLHAnnn")
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, campotxt16) VALUES (1, 202403, 9, 1, '20240315', 'T')", "tabreg", "FOLHAnnn")
        For wRegistro = 1 To 2
            Gravar("INSERT INTO tabmov (situacao, registro, folha, verba, folhatipo, folhaseq, valor) VALUES ('A', " & wRegistro & ", 202403, 1, 'R', 1, 250000)", "tabmov", "FOLHAnnn")
            Call SR_Preenche.Preenche_eSocial_ID_Inicial("2299", Format(wRegistro, "000000"))
            Call SR_Gravacao.Gravacao_TabeSocial(Declara.wwsNew(1), "0", "2299", wRegistro, "202403", "I=" & Declara.HojeInvertido, "R")
        Next
        Dim wPainel As Frm300 = Painel_eSocial()
        wPainel.Menu_F300_Remessa_s2299.PerformClick()
        Call Iniciar("Não", "Não", "OK", "OK", "OK", "OK", "OK")
        Assert.Equal({"N", "S"}, Eventos_Assinados("2299").Select(Function(e) Valor(e, "indPagtoAPI")))
        Call Com_Recibo(Remessas("2299"), Servidor)
        Call Fechar_Telas()
    End Sub

    ' A contributor (flag C) changed (S-2306, N) after BRUNO, an intern (901): its event carries
    ' its own registration, not BRUNO's, nor his internship; a row of registration 9, who has no
    ' register, is not sent as BRUNO again.
    <Fact>
    Public Sub Alteracao_S2306_do_contribuinte_com_a_sua_matricula()
        Gravar("INSERT INTO tabci (acesso, situacao, nome, cpf, categoria, cbo, centrocusto, datanascimento, datacadastro, sexo, grauinstrucao) VALUES (5, 'A', 'CARLOS PINTOR', '39053344705', 13, '848305', '1', '19800101', '20240301', 'M', '07')", "tabci", "folhafix")
        Gravar("UPDATE tabcad SET esocial_tab01_categoriaw = 901 WHERE registro = 2", "tabcad", "FOLHAnnn")
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1f, campotxt16, campotxt24, comentario) VALUES (2, 1, 212, '20251231', '12345678000195', 'SNNNNSNN', 'UNIVERSIDADE EXEMPLO')", "tabreg", "FOLHAnnn")
        For Each wCodigo In {2, 5, 9}
            Call SR_Preenche.Preenche_eSocial_ID_Inicial("2306", Format(wCodigo, "000000"))
            Call SR_Gravacao.Gravacao_TabeSocial(Declara.wwsNew(1), "0", "2306", wCodigo, "0", "I=" & Declara.HojeInvertido, If(wCodigo = 5, "C", "0"))
        Next
        Call Remeter("Menu_F300_Remessa_s2306")
        Dim wEventos = Eventos_Assinados("2306")
        Assert.Equal({"11144477735", "39053344705"}, wEventos.Select(Function(e) Valor(e, "cpfTrab")))
        Assert.Equal({"000002", "000005"}, wEventos.Select(Function(e) Valor(e, "matricula")))
        Assert.Equal({"12345678000195", Nothing}, wEventos.Select(Function(e) Valor(e, "cnpjInstEnsino")))
        Call Com_Recibo(Remessas("2306").Take(2), Servidor)
        Call Fechar_Telas()
    End Sub
    ' BRUNO, an intern (901) without his internship screen (1/212), changed (S-2306, N): Mensagem
    ' 12010 holds the batch back, and the next tabreg read (ANA's address) fills xTabREG again.
    <Fact>
    Public Sub Alteracao_S2306_do_estagiario_sem_estagio_nao_prende_as_leituras_da_tabreg()
        Gravar("UPDATE tabcad SET esocial_tab01_categoriaw = 901 WHERE registro = 2", "tabcad", "FOLHAnnn")
        Call SR_Preenche.Preenche_eSocial_ID_Inicial("2306", "000002")
        Call SR_Gravacao.Gravacao_TabeSocial(Declara.wwsNew(1), "0", "2306", 2, "0", "I=" & Declara.HojeInvertido, "0")
        Painel_eSocial().Menu_F300_Remessa_s2306.PerformClick()
        Call Iniciar("Não", "OK", "Não", "OK", "OK", "OK", "OK", "OK")
        Assert.Contains(Mensagens, Function(m) m.Contains("Mensagem 12010"))
        Call SR_Leitura.Leitura_TabREG(1, 1, 61)
        Assert.Equal("1|61", String.Join("|", Declara.xTabREG.Rows.Cast(Of DataRow).Select(Function(r) r("registro") & "|" & r("op2"))))
        Call Fechar_Telas()
    End Sub
    ' BRUNO, a director (721) whose function is not registered, changed (S-2306, N) before any
    ' contributor was read: Mensagem 12331 names him and the batch is not sent.
    <Fact>
    Public Sub Alteracao_S2306_com_funcao_nao_cadastrada_avisa_o_funcionario()
        Gravar("UPDATE tabcad SET esocial_tab01_categoriaw = 721, funcaow = 9 WHERE registro = 2", "tabcad", "FOLHAnnn")
        Call SR_Preenche.Preenche_eSocial_ID_Inicial("2306", "000002")
        Call SR_Gravacao.Gravacao_TabeSocial(Declara.wwsNew(1), "0", "2306", 2, "0", "I=" & Declara.HojeInvertido, "0")
        Declara.xRow_CI = Nothing
        Call Remeter("Menu_F300_Remessa_s2306")
        Assert.Contains(Mensagens, Function(m) m.Contains("Mensagem 12331") And m.Contains("000002-BRUNO LIMA"))
        Assert.Contains(Mensagens, Function(m) m.Contains("XML S2306 - NÃO será Enviado"))
        Call Fechar_Telas()
    End Sub

    ' The payroll of March calculated and sent: the S-1010 of its verbas (1-2), the s1200 waiting
    ' list (S-3) and the s1200 (2-1).
    Private Function Folha_Enviada_ao_eSocial() As Frm300
        Using Responder("OK", "OK", "OK")
            Call Calcular_Folha()
        End Using
        For Each wVerba In {1, 2, 32, 101, 120}
            Call SR_Preenche.Preenche_eSocial_ID_Inicial("1010", Format(wVerba, "0000"))
            Call SR_Gravacao.Gravacao_TabeSocial(Declara.wwsNew(1), "0", "1010", wVerba, Format(wVerba, "0000") & "-FOL", "I=20240301", "0")
        Next
        Dim wPainel As Frm300 = Painel_eSocial()
        wPainel.Menu_F300_Remessa_s1010.PerformClick()
        Call Iniciar("OK", "OK", "OK", "OK", "OK", "OK", "OK")
        Using Responder("OK")
            wPainel.Menu_F300_Gerenciamento_Suporte_PERIODICOS_FOLHA.PerformClick()
        End Using
        wPainel.Menu_F300_Remessa_s1200_Funcionario.PerformClick()
        Call Iniciar("OK", "OK", "OK", "OK", "OK")
        Call Com_Recibo(Remessas("1200"), Servidor, Declara.eSocial_Ambiente)
        Return wPainel
    End Function

    ' C (Conferência F10 x eSocial): the bases of the payroll and those of the eSocial's totals
    ' (S-5001, S-5003) in the answers of the s1200, employee by employee, printed.
    <Fact>
    Public Sub Conferencia_das_bases_da_folha_com_as_do_eSocial()
        Dim wPainel As Frm300 = Folha_Enviada_ao_eSocial()
        wPainel.cmdeSocial_Gerencia_Conferencia.PerformClick()
        Call Iniciar("OK")
        Dim wTexto As String = Imprimir_em_PDF()
        Assert.Matches("000001 +ANA SOUZA +5\.000,00 +5\.000,00 +5\.000,00 +5\.000,00 +OK", wTexto)
        Assert.Matches("000002 +BRUNO LIMA +2\.133,33 +2\.133,33 +2\.133,33 +2\.133,33 +OK", wTexto)
        Call Fechar_Telas()
    End Sub

    ' In production (environment 1), after the closing (F, S-1299) the button "Verificar
    ' fechamento" finds it and compares its totals (S-5011) with the payroll's.
    <Fact>
    Public Sub Verificar_fechamento_compara_o_S1299_com_a_folha()
        Gravar("UPDATE tabreg SET campotxt16 = '" & "99".PadRight(15, "0"c) & "1' WHERE op1 = 101 AND op2 = 1", "tabreg", "FOLHAnnn")
        Call SR_eSocial_2022.eSocial_Leitura_Tabreg_op1_101()
        Dim wPainel As Frm300 = Folha_Enviada_ao_eSocial()
        wPainel.F300_Remessa_s1299.PerformClick()
        Call Iniciar("OK", "OK", "OK")
        Call Com_Recibo(Remessas("1299"), Servidor, "1")
        Using Responder("OK", "OK", "OK")
            wPainel.cmdVerificaFechamento.PerformClick()
        End Using
        Dim wTexto As String = Imprimir_em_PDF()
        Assert.Matches("Valor Base INSS no eSocial +11222333000181 +1 +101 +7\.133,33", wTexto)
        Assert.Matches("DIFERENÇA Base TOTAL do INSS da EMPRESA no eSocial - Lannelor\.+ +0,00 +OK", wTexto)
        Assert.Matches("DIFERENÇA INSS DESCONTADO no eSocial - Lannelor\.+ +0,00 +OK", wTexto)
        Assert.Matches("BASE FGTS no eSocial\.+ +7\.133,33", wTexto)
        Assert.Matches("IRRF no eSocial - Total\.+ +335,15", wTexto)
        Call Fechar_Telas()
    End Sub
End Class
