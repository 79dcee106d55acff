Imports System.Windows.Forms

''' <summary>
''' The company of Folha_de_Teste with what the employee's screens choose from (a union, two
''' schedules, two cost centres, a city and its neighbourhood), the client row the start leaves
''' (the licence checks of the menus read it), and the steps a user takes in the screens: a line
''' ticked in FrmList, a value typed in FrmTexto, Enter in a box.
''' </summary>
Public Module Cadastro_de_Teste

    Public Sub Empresa_para_Cadastro()
        Call Empresa_com_Dois_Funcionarios()
        Gravar("INSERT INTO tabsind (situacao, nome, codigo) VALUES ('A', 'SIND PADEIROS', '1')", "tabsind", "folhafix")
        Gravar("INSERT INTO tabhorario (situacao, horario, nome) VALUES ('A', 1, '08:00 12:00 13:00 17:00')", "tabhorario", "folhafix")
        Gravar("INSERT INTO tabhorario (situacao, horario, nome) VALUES ('A', 2, '09:00 13:00 14:00 18:00')", "tabhorario", "folhafix")
        Gravar("INSERT INTO tabcc (situacao, codigo, nome) VALUES ('A', 'ADM', 'ADMINISTRACAO')", "tabcc", "FOLHAnnn")
        Gravar("INSERT INTO tabcc (situacao, codigo, nome) VALUES ('A', 'PROD', 'PRODUCAO')", "tabcc", "FOLHAnnn")
        Gravar("INSERT INTO tabtab (situacao, tabela, codigo, nome) VALUES ('A', 1, '3550308', 'SAO PAULO')", "tabtab", "folhafix")
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabtab WHERE tabela = 1", "tabtab", "folhafix")
        Call SubRot.ZeroAntes(Declara.xTabTab.Rows(0)("acesso"), 6)
        Gravar("INSERT INTO tabtab (situacao, tabela, codigo, nome) VALUES ('A', 2, '" & Declara.CampoZero & "', 'MOOCA')", "tabtab", "folhafix")
        Gravar("UPDATE tabempresas SET estado = 'SP', peradianta = '40'", "tabempresas", "folhafix")
        Call SR_Leitura.Leitura_TabEmpresas(1, "codigo")
        Declara.xRow_EMP = Declara.xTabEmpresas.Rows(0)
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabclientes WHERE cliente_codigo = 999999", "tabclientes", "lannelorx")
        Declara.xRow_CLI = Declara.xTabCLI.Rows(0)
        ' The company's parameter 2: it uses cost centres.
        Declara.mPara1(2) = "S"
        Declara.ELop = 0
    End Sub

    ''' <summary>Pumps the windows' messages (the screens' timers) until wFeito or 5 seconds.</summary>
    Public Sub Esperar(wFeito As Func(Of Boolean))
        For wVez As Integer = 1 To 100
            Application.DoEvents()
            If wFeito() Then Exit Sub
            Threading.Thread.Sleep(50)
        Next
    End Sub

    ''' <summary>Ticks in FrmList the line that holds wTexto and confirms; its timer hands the line back.</summary>
    Public Sub Escolher(wTexto As String, ParamArray wRespostas() As String)
        Dim wLista = Declara.FrmListx.ListSele
        Dim wLinha As Integer = wLista.Items.Cast(Of Object).ToList().FindIndex(Function(i) i.ToString().Contains(wTexto))
        Assert.True(wLinha >= 0, wTexto & " not in " & Declara.FrmListx.Text & ": " & String.Join(" | ", wLista.Items.Cast(Of Object)))
        wLista.SelectedIndex = wLinha
        wLista.SetItemChecked(wLinha, True)
        Using Responder(wRespostas)
            Declara.FrmListx.cmdFinal.PerformClick()
            Esperar(Function() Declara.Resposta <> 10501)
        End Using
    End Sub

    Public Sub Enter(wCaixa As Control)
        GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(wCaixa, {New KeyPressEventArgs(ChrW(13))})
    End Sub

    ''' <summary>1-2-1 behind the licence notice: FrmFun2 with the registration, the dados iniciais and the address.</summary>
    Public Sub Incluir_Dados_e_Endereco(wRegistro As String, wNome As String, wCPF As String)
        Call SR_Menu.Rotina_MENU_Frm200_Cadastro_Funcionarios_Inclusao_121()
        Dim wFun2 = Declara.FrmFun2x
        wFun2.txtREG.Text = wRegistro
        Enter(wFun2.txtREG)
        With Declara.FrmFunDadosFixosx
            .txtNome.Text = wNome
            .txtNomeMae.Text = "MARIA DIAS"
            .txtCPF.Text = wCPF
            .txtDataNasc.Text = "10051990"
            .txtDataAdmissao.Text = "04032024"
            .ListSexo.SelectedIndex = 1
            .ListRaca.SelectedIndex = 2
            .ListEstCivil.SelectedIndex = 0
            .ListGrauI.SelectedIndex = 6
            .ListNacionalidade.SelectedIndex = 0
            .cmdVoltarcomTeste.PerformClick()
        End With
        wFun2.Menu_Cadastro_Enderecos.PerformClick()
        With Declara.FrmEnderecox
            .txtEndereco.Text = "RUA DAS FLORES"
            .txtNumero.Text = "100"
            .txtCEP.Text = "01001000"
            ' The only city and neighbourhood recorded are already chosen.
            .cmdVoltarcomTeste.PerformClick()
        End With
    End Sub

    Public Function Cadastro(wRegistro As Integer) As DataRow
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabcad WHERE registro = ?", "tabcad", "FOLHAnnn2", wRegistro)
        Assert.Equal(1, Declara.xTabCAD2.Rows.Count)
        Return Declara.xTabCAD2.Rows(0)
    End Function
End Module

''' <summary>Menu 1-2: inclusion, alteration and the other jobs of the employee's record.</summary>
Public Class CadastroFuncionariosTestes
    Implements IDisposable

    Public Sub New()
        Call Empresa_para_Cadastro()
        Call Abrir_Menu_Principal()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Call Fechar_Telas()
    End Sub

    ' 1-2-1 through the screens: the menu stops at the licence notice of the unregistered client;
    ' behind it, the registration, dados iniciais, address and the lists of FrmFun2, and Gravar.
    <Fact>
    Public Sub Inclusao_pelas_telas_grava_o_funcionario_e_o_endereco()
        Using Responder("OK", "OK")
            Declara.Frm200x.Menu_Cadastro_Funcionarios_Inclusao.PerformClick()
        End Using
        Assert.Contains(Mensagens, Function(m) m.Contains("12001") Or m.Contains("12002"))
        Assert.False(Declara.FrmFun2x.Visible)

        Call Incluir_Dados_e_Endereco("10", "CARLA DIAS", "39053344705")
        Dim wFun2 = Declara.FrmFun2x
        Assert.Equal("Nome: CARLA DIAS   ()", wFun2.ListDadosI.Items(0))

        wFun2.Menu_Cadastro_Variaveis_CC.PerformClick() : Escolher("PROD")
        wFun2.Menu_Cadastro_Variaveis_Horario.PerformClick() : Escolher("09:00")
        wFun2.Menu_Cadastro_Variaveis_Funcao.PerformClick() : Escolher("PADEIRO")
        wFun2.Menu_Cadastro_Variaveis_HorasTrab.PerformClick() : Escolher("220")
        wFun2.Menu_Cadastro_Variaveis_HorasTrab_Semanal.PerformClick() : Escolher("44")
        wFun2.Menu_Cadastro_Vinculo.PerformClick() : Escolher("010 ")
        wFun2.Menu_Cadastro_Variaveis_eSocial_Categoria.PerformClick() : Escolher("101 ")
        wFun2.Menu_Cadastro_Variaveis_AgenteNocivo.PerformClick() : Escolher("4 - ")
        wFun2.Menu_Cadastro_Variaveis_Salario.PerformClick() : Digitar("2500,00")
        wFun2.Menu_Cadastro_Variaveis_Periculosidade.PerformClick() : Digitar("3000")
        Assert.Equal("000001 - SIND PADEIROS", wFun2.ListVariavel2.Items(0))
        Using Responder("OK", "OK", "OK")
            wFun2.cmdGravar.PerformClick()
        End Using
        Assert.False(wFun2.Visible)

        Dim wCad = Cadastro(10)
        For Each wCampo In {"nome=CARLA DIAS", "sexo=F", "raca=8", "estadocivil=1", "grauinstrucao=07", "nacionalidade=10", "cpf=39053344705", "datanascimento=19900510",
                            "dataadmissao=20240304", "centrocusto=PROD", "horario=2", "sindicato=1", "funcao=2", "salario=250000", "horastrab=220", "horastrabsemana=44",
                            "tiposal=M", "periculosidade=3000", "vinculo=10", "esocial_tab01_categoria=101", "agentenocivo=4"}
            Assert.Equal(wCampo, Split(wCampo, "=")(0) & "=" & RTrim(CStr(wCad(Split(wCampo, "=")(0)))))
        Next
        Call SR_Leitura.Leitura_TabREG(10, 1, 61, "", "", "", "", "", "", "", "", "", "acesso")
        Assert.StartsWith("RUA DAS FLORES                          100", Declara.xTabREG.Rows(0)("comentario"))
        Assert.Contains("01001000SP", Declara.xTabREG.Rows(0)("comentario"))

        ' 1-2-5 Consulta shows the address recorded.
        Declara.Frm200x.Menu_Cadastro_Funcionarios_Consulta.PerformClick()
        Escolher_Funcionario(10)
        Assert.StartsWith("RUA DAS FLORES  100", wFun2.ListEndereco.Items(0))
    End Sub

    ' The checks of the inclusion: the dados iniciais stay open without a list chosen; Gravar
    ' refuses a registration without a schedule, then one whose eSocial category does not fit its
    ' vínculo (010 takes 101 or 111), and writes nothing; the next registration offered follows the last.
    <Fact>
    Public Sub Inclusao_recusada_sem_escolha_ou_com_categoria_incompativel()
        Call Incluir_Dados_e_Endereco("11", "DIEGO ROCHA", "39053344705")
        Dim wFun2 = Declara.FrmFun2x
        wFun2.Menu_Cadastro_DadosIniciais.PerformClick()
        Declara.FrmFunDadosFixosx.ListSexo.SelectedIndex = -1
        Using Responder("OK")
            Declara.FrmFunDadosFixosx.cmdVoltarcomTeste.PerformClick()
        End Using
        Assert.Contains(Mensagens, Function(m) m.Contains("1001") And m.Contains("Sexo"))
        Assert.True(Declara.FrmFunDadosFixosx.Visible)
        Declara.FrmFunDadosFixosx.ListSexo.SelectedIndex = 0
        Declara.FrmFunDadosFixosx.cmdVoltarcomTeste.PerformClick()

        wFun2.Menu_Cadastro_Variaveis_CC.PerformClick() : Escolher("ADM")
        wFun2.Menu_Cadastro_Variaveis_Funcao.PerformClick() : Escolher("GERENTE")
        wFun2.Menu_Cadastro_Variaveis_HorasTrab.PerformClick() : Escolher("220")
        wFun2.Menu_Cadastro_Variaveis_HorasTrab_Semanal.PerformClick() : Escolher("44")
        wFun2.Menu_Cadastro_Vinculo.PerformClick() : Escolher("010 ")
        wFun2.Menu_Cadastro_Variaveis_eSocial_Categoria.PerformClick() : Escolher("103 ")
        wFun2.Menu_Cadastro_Variaveis_Salario.PerformClick() : Digitar("1800,00")
        Mensagens.Clear()
        Using Responder("OK", "OK")
            wFun2.cmdGravar.PerformClick()
        End Using
        Assert.Contains(Mensagens, Function(m) m.Contains("HORÁRIO NÃO DEFINIDO"))
        Assert.DoesNotContain(Mensagens, Function(m) m.Contains("10267"))

        wFun2.Menu_Cadastro_Variaveis_Horario.PerformClick() : Escolher("08:00")
        Mensagens.Clear()
        Using Responder("OK")
            wFun2.cmdGravar.PerformClick()
        End Using
        Assert.Equal(1, Mensagens.Count)
        Assert.Contains("10267", Mensagens(0))
        Assert.True(wFun2.Visible)
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabcad WHERE registro = 11", "tabcad", "FOLHAnnn2")
        Assert.Equal(0, Declara.xTabCAD2.Rows.Count)
        ' The check's look for a repeated CPF leaves the next reads where they were.
        wFun2.cmdProxima.PerformClick()
        Assert.Equal("3", wFun2.txtREG.Text)
    End Sub

    ' 1-2-2: the record shown, the dados iniciais and documents changed and Gravar writes them,
    ' with the eSocial alteration (S-2205) queued.
    <Fact>
    Public Sub Alteracao_grava_dados_iniciais_e_documentos()
        Declara.Frm200x.Menu_Cadastro_Funcionarios_Alteracao.PerformClick()
        Call Alterar_BRUNO()
        Dim wCad = Cadastro(2)
        Assert.Equal("BRUNO LIMA SILVA", RTrim(wCad("nome")))
        Assert.Equal("2", wCad("estadocivil"))
        Assert.Equal("M", wCad("sexo"))
        Assert.Equal("7654321", wCad("ctps_numero"))
        Assert.Equal("20150201", wCad("ctps_data"))
        Assert.Equal(10, CInt(wCad("vinculo")))
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabesocial WHERE codigo1 = 2", "tabesocial", "FOLHAnnn")
        Assert.Equal("2205", CStr(Declara.xTabeSocial.Rows(0)("layout")))
    End Sub

    ' 1-2-6 (Sagres) is the same alteration under its own menu code.
    <Fact>
    Public Sub Sagres_grava_a_alteracao()
        Declara.Frm200x.Menu_Cadastro_Funcionarios_Sagres.PerformClick()
        Call Alterar_BRUNO()
        Assert.Equal("BRUNO LIMA SILVA", RTrim(Cadastro(2)("nome")))
    End Sub

    Private Sub Alterar_BRUNO()
        Escolher_Funcionario(2)
        Dim wFun2 = Declara.FrmFun2x
        Assert.True(wFun2.Visible)
        Assert.StartsWith("Nome: BRUNO LIMA", wFun2.ListDadosI.Items(0))
        wFun2.Menu_Cadastro_DadosIniciais.PerformClick()
        With Declara.FrmFunDadosFixosx
            Assert.Equal("BRUNO LIMA", .txtNome.Text)
            .txtNome.Text = "BRUNO LIMA SILVA"
            .txtNomeMae.Text = "JOANA LIMA"
            .ListSexo.SelectedIndex = 0
            .ListRaca.SelectedIndex = 0
            .ListEstCivil.SelectedIndex = 1
            .ListGrauI.SelectedIndex = 6
            .ListNacionalidade.SelectedIndex = 0
            .cmdVoltarcomTeste.PerformClick()
        End With
        wFun2.Menu_Cadastro_Documentos.PerformClick()
        With Declara.FrmFunDOCx
            .txtdoc_CTPSNum.Text = "7654321"
            .txtdoc_CTPSSerie.Text = "0012"
            .txtdoc_CTPSEstado.Text = "SP"
            .txtdoc_CTPSData.Text = "01022015"
            .cmdVoltarcomTeste.PerformClick()
        End With
        Using Responder("OK")
            wFun2.cmdGravar.PerformClick()
        End Using
        Assert.Contains(Mensagens, Function(m) m.Contains("ALTERADO"))
        Assert.False(wFun2.Visible)
    End Sub

    ' 1-2-3 (hidden in the menu) is the inclusion under its own code: the same licence notice
    ' stops the unregistered client before the screens.
    <Fact>
    Public Sub Registro_inicial_passa_pela_licenca_da_inclusao()
        Using Responder("OK", "OK")
            Declara.Frm200x.Menu_Cadastro_Funcionarios_RegistroInicial.PerformClick()
        End Using
        Assert.Contains(Mensagens, Function(m) m.Contains("12001") Or m.Contains("12002"))
        Assert.False(Declara.FrmFun2x.Visible)
        Assert.Equal("CAD_FUNCIONARIO_REGISTRO_INICIAL", Declara.Opcao)
    End Sub
End Class
