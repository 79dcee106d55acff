''' <summary>
''' The state every job rests on: the payroll month and the company's parameters the
''' login loads, HOJE, the employee flag of the main menu, the print window, the calculation's
''' open mark, the payroll month switched, the reference seeds.
''' </summary>
Public Class EstadoTestes

    Public Sub New()
        Call Empresa_com_Dois_Funcionarios()
    End Sub

    ' The login (Frm000u) opens the company with its payroll month and parameters loaded, before
    ' the main menu's load: that load (the expiry and licence checks) is kept from running by the
    ' missing client row, on which it stops at its first line.
    <Fact>
    Public Sub Login_carrega_a_folha_atual_e_os_parametros_da_empresa()
        Declara.FolhaUSU_DataI = "" : Declara.FolhaUSU_DataF = "" : Declara.FolhaUSU_Situacao = ""
        Declara.mPara1(41) = ""
        Declara.xRow_CLI = Nothing
        Dim wUsuario As New Frm000u
        wUsuario.Show()
        wUsuario.txtUsuario.Text = "ADMIN"
        wUsuario.txtSenha.Text = "ADMIN"
        Assert.ThrowsAny(Of Exception)(Sub() wUsuario.cmdOK.PerformClick())
        Assert.Equal("20240301", Declara.FolhaUSU_DataI)
        Assert.Equal("20240331", Declara.FolhaUSU_DataF)
        Assert.Equal("X", Declara.FolhaUSU_Situacao)
        ' Parameter 041 (one advance a month) of the seeds.
        Assert.Equal("1", Declara.mPara1(41))
        Declara.Frm001x.Hide()
        ' The menu window that failed to load leaves its messages in the queue.
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ' HOJE as the start sets it (day first): 9-9-S-1 seals the open payroll with the support's
    ' code, the day and the hour; the hour alone is refused.
    <Fact>
    Public Sub Lacrar_pelo_suporte_com_dia_e_hora_de_HOJE()
        Dim wFecha As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler wFecha.Tick, Sub()
                                    wFecha.Stop()
                                    Declara.Frm000x.Close()
                                End Sub
        wFecha.Start()
        Call Frm000.Main()
        Assert.Equal(Format(Now, "ddMMyyyy"), Declara.HOJE)

        Dim wMenu = Abrir_Menu_Principal()
        wMenu.Menu_Diversos__Especiais_Suporte_Lacrar.PerformClick()
        Assert.True(Declara.FrmTextox.Visible)
        Using Responder("OK")
            Digitar(Mid(TimeOfDay.ToString("HH:mm:ss"), 1, 2))
        End Using
        Assert.Contains(Mensagens, Function(m) m.Contains("ERRADA"))

        wMenu.Menu_Diversos__Especiais_Suporte_Lacrar.PerformClick()
        Using Responder("OK")
            Digitar(Format(Now, "dd") & TimeOfDay.ToString("HH"))
        End Using
        Assert.Contains(Mensagens, Function(m) m.Contains("Folha Fechada Diretamente"))
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabfolhas WHERE folha = 202403", "tabfolhas", "FOLHAnnn")
        Assert.Equal("L", Declara.xTabFolhas.Rows(0)("situacao"))
        Call Fechar_Telas()
    End Sub

    ' The employee check of the main menu runs when the menu is shown (no GotFocus under Mono):
    ' with employees the eSocial panel opens; a company without employees hides the menus and
    ' its calculation asks for them first.
    <Fact>
    Public Sub Menu_libera_as_opcoes_quando_ha_funcionarios()
        Declara.Flag(2) = 0
        Dim wMenu = Abrir_Menu_Principal()
        Assert.Equal(1, CInt(Declara.Flag(2)))
        Assert.True(wMenu.gb_eSocial.Visible)
        wMenu.cmdeSocial200.PerformClick()
        Assert.True(Declara.Frm300x.Visible)
        Call Fechar_Telas()

        Gravar("DELETE FROM tabcad", "tabcad", "FOLHAnnn")
        Declara.Flag(2) = 0
        wMenu = Abrir_Menu_Principal()
        Assert.False(wMenu.gb_eSocial.Visible)
        Assert.Equal("Próxima Etapa: Cadastrar os Funcionários - Menu 1-2-1", wMenu.LBLMENSAG.Text)
        Using Responder("OK")
            wMenu.Menu_Calculo_Calculo.PerformClick()
        End Using
        Assert.Contains(Mensagens, Function(m) m.Contains("Cadastre primeiro os Funcionários"))
        Call Fechar_Telas()
    End Sub

    ' A calculated payroll reopened by 1-1-7 carries the open mark that 5-2 calculates: the same
    ' figures again, the payroll calculated once more.
    <Fact>
    Public Sub Folha_reaberta_e_calculada_de_novo_pelo_menu_5_2()
        Using Responder("OK", "OK", "OK")
            Call Calcular_Folha()
        End Using
        Dim wMenu = Abrir_Menu_Principal()
        wMenu.Menu_Cadastro_Folha_Reabrir_Calculada.PerformClick()
        Assert.Contains("Aberta", wMenu.LBLFolhaAtual_Situacao.Text)
        Using Responder("OK", "OK", "OK")
            wMenu.Menu_Calculo_Calculo.PerformClick()
        End Using
        Assert.DoesNotContain(Mensagens, Function(m) m.Contains("NÃO SERÁ PROCESSADO"))
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabfolhas WHERE folha = 202403", "tabfolhas", "FOLHAnnn")
        Assert.Equal("C", Declara.xTabFolhas.Rows(0)("situacao"))
        Assert.Equal(2, CInt(Declara.xTabFolhas.Rows(0)("calculo_qtd")))
        Assert.Equal(51881L, Verbas(1, "N")(101))
        Assert.Equal(193333L, Verbas(2, "N")(2))
        Call Fechar_Telas()
    End Sub

    ' Two days of FALTAS (verba 90) on R$ 4.800,00: 2 x 160,00; the day's salary is not counted
    ' twice.
    <Fact>
    Public Sub Faltas_em_dias_pelo_valor_do_dia()
        Gravar("UPDATE tabcad SET salariow = 480000 WHERE registro = 1", "tabcad", "FOLHAnnn")
        Gravar("INSERT INTO tabmov (situacao, registro, folha, folhatipo, folhaseq, verba, qtd, valor, origem) VALUES ('A', 1, 202403, 'N', 1, 90, 2, 0, 'M')", "tabmov", "FOLHAnnn")
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "OK", "OK")
            wMenu.Menu_Calculo_Calculo.PerformClick()
        End Using
        Assert.Equal(32000L, Verbas(1, "N")(90))
        Call Fechar_Telas()
    End Sub

    ' 9-1 lists the parameters of the seeds; Enter on a line takes its new answer, which the
    ' company's parameters (mPara1) then hold.
    <Fact>
    Public Sub Parametros_listados_e_alterados_pelo_menu_9_1()
        Dim wMenu = Abrir_Menu_Principal()
        wMenu.Menu_Diversos_Parametros.PerformClick()
        Dim wLista = Declara.FrmParax.ListPara
        Dim wLinha = wLista.Items.Cast(Of String).ToList().FindIndex(Function(l) l.StartsWith("0002"))
        Assert.Contains("CENTROS DE CUSTO", CStr(wLista.Items(wLinha)))
        wLista.SelectedIndex = wLinha
        GetType(FrmPara).GetMethod("ListPara_KeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Declara.FrmParax, {wLista, New System.Windows.Forms.KeyPressEventArgs(ChrW(13))})
        Assert.Equal(1, Declara.FrmTextox.txtTexto.MaxLength)
        Digitar("S")
        Assert.Equal("S", Declara.mPara1(2))
        Assert.StartsWith("0002  =  S ", CStr(wLista.Items(wLinha)))
        Call Fechar_Telas()
    End Sub

    ' 1-1-4 (every computer) makes the payroll chosen the company's current one; 1-1-3 makes it
    ' this computer's (AnoMes.TXT), which the next start here reads back, still temporary, whatever
    ' the company's is.
    <Fact>
    Public Sub Folha_em_uso_trocada_pelos_menus_1_1_4_e_1_1_3()
        Gravar("INSERT INTO tabfolhas (folha, folhatipo, folhaseq, situacao) VALUES (202402, 'N', 1, 'C')", "tabfolhas", "FOLHAnnn")
        Dim wMenu = Abrir_Menu_Principal()
        wMenu.Menu_Cadastro_Folha_Ativa.PerformClick()
        Escolher_na_Lista("02/2024")
        Assert.Equal("20240229", Declara.FolhaUSU_DataF)
        Assert.Equal("Folha Atual:  2024 Mes Fevereiro", wMenu.LBLFolhaAtual.Text)
        Assert.Equal("Calculada", Trim(wMenu.LBLFolhaAtual_Situacao.Text))
        Call SR_Leitura.Leitura_TabEmpresas(1, "codigo")
        Assert.Equal(202402, CInt(Declara.xTabEmpresas.Rows(0)("folhaatual")))

        wMenu.Menu_Cadastro_Folha_Temporario.PerformClick()
        Escolher_na_Lista("03/2024")
        Assert.Equal("Folha Atual:  2024 Mes Março  Uso TEMPORÁRIO", wMenu.LBLFolhaAtual.Text)
        Gravar("UPDATE tabempresas SET folhaatual = 202402", "tabempresas", "folhafix")
        Declara.FolhaUSU = 202402
        Declara.MesAno_Lido = 0
        wMenu = Abrir_Menu_Principal()
        Assert.Equal("Folha Atual:  2024 Mes Março  Uso TEMPORÁRIO", wMenu.LBLFolhaAtual.Text)
        Call Fechar_Telas()
    End Sub

    ' 1-1-1: the new payroll, chosen in the list of months, is the one the main menu then shows.
    <Fact>
    Public Sub Nova_folha_mostrada_no_menu_principal()
        Dim wMenu = Abrir_Menu_Principal()
        wMenu.Menu_Cadastro_Folha_NovaFolha.PerformClick()
        Dim wMes As String = Declara.FrmListx.ListSele.Items(0).ToString()
        Using Responder("OK", "OK", "OK")
            Escolher_na_Lista(wMes)
        End Using
        Assert.Equal("Folha Atual:  " & Mid(wMes, 4, 4) & " Mes " & Declara.MesesNomes(CInt(Mid(wMes, 1, 2))), wMenu.LBLFolhaAtual.Text)
        Assert.Equal("Aberta Total", Trim(wMenu.LBLFolhaAtual_Situacao.Text))
        Call Fechar_Telas()
    End Sub

    ' First-time setup: after the first city is saved, the button leads on to the neighbourhoods
    ' and says so; the company's Indicativo de Desoneração is chosen from its list (table 98);
    ' the first payroll's months come in the list under their own title.
    <Fact>
    Public Sub Implantacao_da_cidade_a_primeira_folha()
        Call Novo_Ambiente()
        Dim wUsuario As New Frm000u
        wUsuario.Show()
        wUsuario.txtUsuario.Text = "ADMIN"
        wUsuario.txtSenha.Text = "ADMIN"
        Using Responder("Sim")
            wUsuario.cmdOK.PerformClick()
        End Using
        Dim wCidades = Declara.FrmTABTABx
        wCidades.txtTAB1.Text = "2611606"
        wCidades.txtTAB2.Text = "RECIFE"
        Using Responder("OK", "OK")
            wCidades.cmdGravar.PerformClick()
        End Using
        Assert.Equal("&Cadastrar" & vbLf & vbLf & "BAIRROS", wCidades.cmdVoltar.Text)
        wCidades.Hide()

        ' The company being included (FrmEmp's eSocial part).
        Call Empresa_com_Dois_Funcionarios()
        Declara.ELop = 0
        Declara.Opcao = "CAD_EMPRESA_INCLUIR"
        Clicar(Declara.FrmEmpESocialx.lblIndDesoneracao2)
        Assert.Equal(2, Declara.FrmListx.ListSele.Items.Count)
        Escolher_na_Lista("1 - ")
        Assert.Equal("1 - Empresa enquadrada nos Art 7 a 9 da Lei 12.546/2011", Declara.FrmEmpESocialx.lblIndDesoneracao2.Text)

        Gravar("DELETE FROM tabfolhas", "tabfolhas", "FOLHAnnn")
        Using Responder("OK")
            Call SR_Preenche.Preenche_LBLFOLHA()
        End Using
        Assert.True(Declara.FrmListx.Visible)
        Assert.Equal("Mes/Ano da 1a. Folha", Declara.FrmListx.lblLIST.Text)
        Declara.Implantando = 0
        Call Fechar_Telas()
    End Sub

    ' cmdCodigoCliente (client 999999): the site of the definitive code opens through the desktop's
    ' opener (the browser stand-in, which records it) and the program goes on.
    <Fact>
    Public Sub Site_do_codigo_de_cliente_aberto_pelo_navegador()
        Environment.SetEnvironmentVariable("BROWSER", IO.Path.Combine(Raiz(), "stubs", "opener", "navegador"))
        Dim wMenu = Abrir_Menu_Principal()
        wMenu.cmdCodigoCliente.Visible = True
        Using Responder("OK")
            wMenu.cmdCodigoCliente.PerformClick()
        End Using
        For wEspera As Integer = 1 To 50
            If IO.File.Exists("stubs.log") Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Environment.SetEnvironmentVariable("BROWSER", Nothing)
        Assert.Contains("opener" & vbTab & "http://www.payroll-site.example/index.php?option=com_codcliente", IO.File.ReadAllText("stubs.log"))
        Assert.False(wMenu.LinkCodigoCliente.Visible)
        Call Fechar_Telas()
    End Sub

    ' Teste de email (cmdemail) sends to localhost's default SMTP port: the stand-in's start
    ' (stubs/smtp/start.sh) receives there too, and the test message arrives.
    <Fact>
    Public Sub Teste_de_email_recebido_pelo_servidor_do_stand_in()
        Dim wPasta As String = IO.Path.Combine(Environment.CurrentDirectory, "eMail_Recebidos")
        Dim wLivre As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        wLivre.Start()
        Dim wPorta As Integer = CType(wLivre.LocalEndpoint, Net.IPEndPoint).Port
        wLivre.Stop()
        Using wInicio As Process = Process.Start(New ProcessStartInfo("bash", """" & IO.Path.Combine(Raiz(), "stubs", "smtp", "start.sh") & """ """ & wPasta & """ " & wPorta) With {.UseShellExecute = False})
            wInicio.WaitForExit()
            Assert.Equal(0, wInicio.ExitCode)
        End Using
        Try
            Dim wMenu = Abrir_Menu_Principal()
            ' The support's buttons (gb_Extra), shown on the support's machines.
            wMenu.gb_Extra.Visible = True
            Using Responder("OK", "OK")
                Clicar(wMenu.cmdemail)
            End Using
            Assert.DoesNotContain(Mensagens, Function(m) m.Contains("ERRO NO ENVIO"))
            Assert.Contains(Mensagens, Function(m) m.Contains("e-mail de Teste enviado"))
            For wEspera As Integer = 1 To 50
                If IO.Directory.GetFiles(wPasta, "*.eml").Length > 0 Then Exit For
                Threading.Thread.Sleep(100)
            Next
            Dim wMensagem As String = IO.Directory.GetFiles(wPasta, "*.eml").Single()
            Assert.Contains("Subject: Testando email para Clinica Modelo", IO.File.ReadAllText(wMensagem))
            Call Fechar_Telas()
        Finally
            For Each wPid In IO.File.ReadAllLines(IO.Path.Combine(wPasta, "receiver.pid"))
                Process.GetProcessById(CInt(wPid)).Kill()
            Next
        End Try
    End Sub
End Class
