''' <summary>
''' The company of Folha_de_Teste with what the employee's screens choose from (a union, two
''' schedules, two cost centres, a city and its neighbourhood), the client row the start leaves
''' (the licence checks of the menus read it), and the steps a user takes in the screens: a line
''' ticked in FrmList, a value typed in FrmTexto.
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
        ' The company's parameter 2 (read when the menu opens): it uses cost centres.
        Gravar("UPDATE tabparat SET resposta = 'S' WHERE codigo = 2", "tabparat", "folhafix")
        ' Parameters 21 and 22: the monthly and weekly hours the company's employees work.
        Gravar("UPDATE tabparat SET resposta = '220180' WHERE codigo = 21", "tabparat", "folhafix")
        Gravar("UPDATE tabparat SET resposta = '4436' WHERE codigo = 22", "tabparat", "folhafix")
        Call SR_Leitura.Leitura_TabParaT(0)
        ' Verifica_Qtd_Filial_CC_LT_Sindicato_Horario counts these once a run: they are taken
        ' again for this test's company, not kept from an earlier test's.
        Declara.QtdReg1_HorasSem = 0 : Declara.QtdReg1_HorasMes = 0 : Declara.QtdReg1_Filial = 0
        Declara.QtdReg1_CC = 0 : Declara.QtdReg1_LT = 0 : Declara.QtdReg1_Horario = 0 : Declara.QtdReg1_SIND = 0
        Declara.ELop = 0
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
            Call Esperar_Tela()
        End Using
    End Sub

    ''' <summary>1-2-1 behind the licence notice: FrmFun2 with the registration, the dados iniciais and the address.</summary>
    Public Sub Incluir_Dados_e_Endereco(wRegistro As String, wNome As String, wCPF As String)
        Call SR_Menu.Rotina_MENU_Frm200_Cadastro_Funcionarios_Inclusao_121()
        Dim wFun2 = Declara.FrmFun2x
        wFun2.txtREG.Text = wRegistro
        Call Tecla(wFun2, "txtREG", ChrW(13))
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
        ' The employees (and, by the list of centres, the centres) chosen here stay chosen for the
        ' program's next operations, not for the next test's.
        Declara.ELselREG = 0
        Declara.ELselCC = 0
    End Sub

    ' 1-2-1 through the screens: the menu stops at the licence notice of the unregistered client;
    ' behind it, the registration, dados iniciais, address and the lists of FrmFun2, and Gravar.
    ' A 1-2-2 of BRUNO before it (his CTPS, blood type O+; his address has a phone and e-mail) leaves the new employee,
    ' whose documents and blood type are not given, neither BRUNO's father's name, blood type, documents, phone nor e-mail.
    ' BRUNO then made an intern (901) and shown by 1-2-5 leaves the new employee neither the intern box ticked nor its
    ' check of the internship screen (1001 "Natureza do Estágio").
    <Fact>
    Public Sub Inclusao_pelas_telas_grava_o_funcionario_e_o_endereco()
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabtab WHERE tabela < 3 ORDER BY tabela DESC", "tabtab", "folhafix")
        Dim wBairro_Cidade As String = String.Join("", Declara.xTabTab.Rows.Cast(Of DataRow).Select(Function(r) Format(CInt(r("acesso")), "000000")))
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, comentario) VALUES (2, 202403, 1, 61, '20240301', '" & "RUA DO BRUNO".PadRight(66) & wBairro_Cidade & "01001000SP1133334444912345673bruno@exemplo.com.br')", "tabreg", "FOLHAnnn")
        Gravar("UPDATE tabcad SET sangue = 'O+' WHERE registro = 2", "tabcad", "FOLHAnnn")
        Declara.Frm200x.Menu_Cadastro_Funcionarios_Alteracao.PerformClick()
        Call Alterar_BRUNO()
        Gravar("UPDATE tabcad SET esocial_tab01_categoria = 901 WHERE registro = 2", "tabcad", "FOLHAnnn")
        Declara.Frm200x.Menu_Cadastro_Funcionarios_Consulta.PerformClick()
        Escolher_Funcionario(2)
        Assert.True(Declara.FrmFunDadosFixosx.chk_Estagiario.Checked)
        Declara.FrmFun2x.Hide()

        Using Responder("OK", "OK")
            Declara.Frm200x.Menu_Cadastro_Funcionarios_Inclusao.PerformClick()
        End Using
        Assert.Contains(Mensagens, Function(m) m.Contains("12001") Or m.Contains("12002"))
        Assert.False(Declara.FrmFun2x.Visible)

        Using Responder("OK")
            Call Incluir_Dados_e_Endereco("10", "CARLA DIAS", "39053344705")
        End Using
        Assert.False(Declara.FrmFunDadosFixosx.chk_Estagiario.Checked)
        Assert.DoesNotContain(Mensagens, Function(m) m.Contains("Natureza do Estágio"))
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
        ' The only union is already in; the hours chosen among the company's (parameters 21 and 22).
        Assert.Equal("000001 - SIND PADEIROS", wFun2.ListVariavel2.Items(0))
        Assert.Equal("Horas Trab Mes/Semana: 220/44", wFun2.ListVariavel2.Items(3))
        Using Responder("OK", "OK", "OK")
            wFun2.cmdGravar.PerformClick()
        End Using
        Assert.False(wFun2.Visible)

        Dim wCad = Cadastro(10)
        For Each wCampo In {"nome=CARLA DIAS", "sexo=F", "raca=8", "estadocivil=1", "grauinstrucao=07", "nacionalidade=10", "cpf=39053344705", "datanascimento=19900510",
                            "dataadmissao=20240304", "centrocusto=PROD", "horario=2", "sindicato=1", "funcao=2", "salario=250000", "horastrab=220", "horastrabsemana=44",
                            "tiposal=M", "periculosidade=3000", "vinculo=10", "esocial_tab01_categoria=101", "agentenocivo=4",
                            "nomepai=", "sangue=", "ctps_numero=0", "ctps_serie=0", "ctps_uf=0", "ctps_data=0"}
            Assert.Equal(wCampo, Split(wCampo, "=")(0) & "=" & RTrim(CStr(wCad(Split(wCampo, "=")(0)))))
        Next
        Call SR_Leitura.Leitura_TabREG(10, 1, 61, "", "", "", "", "", "", "", "", "", "acesso")
        Assert.StartsWith("RUA DAS FLORES                          100", Declara.xTabREG.Rows(0)("comentario"))
        Assert.EndsWith("01001000SP", RTrim(Declara.xTabREG.Rows(0)("comentario")))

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
            .txtNomePai.Text = "JOSE LIMA"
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

''' <summary>Menu 1-3: the dependants of an employee.</summary>
Public Class CadastroDependentesTestes
    Implements IDisposable

    Public Sub New()
        Call Empresa_para_Cadastro()
        Call Abrir_Menu_Principal()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Call Fechar_Telas()
        ' The employees (and, by the list of centres, the centres) chosen here stay chosen for the
        ' program's next operations, not for the next test's.
        Declara.ELselREG = 0
        Declara.ELselCC = 0
    End Sub

    ' 1-3-1: BRUNO chosen, a daughter included with her kinship; saved under his registration.
    <Fact>
    Public Sub Dependente_incluido_com_o_parentesco()
        Declara.Frm200x.Menu_Cadastro_Dependentes_INCLUIR.PerformClick()
        Escolher_Funcionario(2)
        With Declara.FrmDEPx
            Assert.True(.Visible)
            .Menu_FrmDEP_Inclusao.PerformClick()
            .txtDep_Nome.Text = "JULIA LIMA"
            .txtDep_DataNasc.Text = "15032015"
            .txtDep_DataEntrega.Text = "01092023"
            .txtCPF.Text = "52998224725"
            .chkSexoF.Checked = True
            .chkSFam.Checked = True
            Dim wFilho As Integer = .ListGrau.Items.Cast(Of Object).ToList().FindIndex(Function(i) i.ToString().Contains("FILHO(A) OU ENTEADO(A)"))
            .ListGrau.SetItemChecked(wFilho, True)
            Using Responder("OK", "OK", "OK")
                .cmdGravar.PerformClick()
            End Using
        End With
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabdep", "tabdep", "FOLHAnnn")
        Assert.Equal(1, Declara.xTabDEP.Rows.Count)
        Dim wDep = Declara.xTabDEP.Rows(0)
        Assert.Equal(2, CInt(wDep("registro")))
        Assert.Equal("JULIA LIMA", RTrim(wDep("nome")))
        Assert.Equal("20150315", wDep("datanasc"))
        Assert.Equal(21, CInt(Val(wDep("relacao"))))
        Assert.Equal("F", wDep("sexo"))
        Assert.Equal("S", wDep("descsf"))
    End Sub

    ' Without a kinship ticked the dependant is refused and nothing is written.
    <Fact>
    Public Sub Dependente_sem_parentesco_recusado()
        Declara.Frm200x.Menu_Cadastro_Dependentes_INCLUIR.PerformClick()
        Escolher_Funcionario(2)
        With Declara.FrmDEPx
            .Menu_FrmDEP_Inclusao.PerformClick()
            .txtDep_Nome.Text = "JULIA LIMA"
            For wItem As Integer = 0 To .ListGrau.Items.Count - 1
                .ListGrau.SetItemChecked(wItem, False)
            Next
            Using Responder("OK")
                .cmdGravar.PerformClick()
            End Using
        End With
        Assert.Contains(Mensagens, Function(m) m.Contains("1001") And m.Contains("Parentesco"))
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabdep", "tabdep", "FOLHAnnn")
        Assert.Equal(0, Declara.xTabDEP.Rows.Count)
    End Sub

End Class

''' <summary>
''' Menu 1-2-4: changes of a group of employees through FrmFun5 (chosen in FrmRegSel, the new value
''' chosen in FrmList by cmdOutra, then Gravar); the register row and its history (tabreg).
''' </summary>
Public Class CadastroMudancasTestes
    Implements IDisposable

    Public Sub New()
        Call Empresa_para_Cadastro()
        Gravar("INSERT INTO tabreg (registro, op1, op2, campotxt16, campotxt24, ref1, data1i) VALUES (0, 4, 1, 'F01', 'FAIXA UM', 250000, '20240101')", "tabreg", "FOLHAnnn")
        Gravar("INSERT INTO tabfilial (situacao, cnpj, nome, endereco, numero) VALUES ('A', '000262', 'FILIAL CENTRO', 'RUA A', '1')", "tabfilial", "FOLHAnnn")
        Gravar("INSERT INTO tabtab (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 22, '1', 'UNIMED TOTAL', '30000')", "tabtab", "folhafix")
        Gravar("UPDATE tabcad SET centrocusto = 'ADM', centrocustow = 'ADM', esocial_tab01_categoria = 101", "tabcad", "FOLHAnnn")
        Call Abrir_Menu_Principal()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Call Fechar_Telas()
        ' The employees (and, by the list of centres, the centres) chosen here stay chosen for the
        ' program's next operations, not for the next test's.
        Declara.ELselREG = 0
        Declara.ELselCC = 0
    End Sub

    ''' <summary>Both employees chosen in FrmRegSel; FrmFun5 waits for the new value (Gravar hidden),
    ''' cmdOutra's list gives it, Gravar writes it.</summary>
    Private Sub Mudar(wMenu As System.Windows.Forms.MenuItem, wEscolha As String, ParamArray wRespostas() As String)
        wMenu.PerformClick()
        With Declara.FrmRegSelx
            For i = 0 To .ListRegs.Items.Count - 1
                .ListRegs.SetItemChecked(i, True)
            Next
            .cmdSelecao.PerformClick()
        End With
        Dim wFun5 = Declara.FrmFun5x
        Assert.Equal(2, wFun5.ListREG.Items.Count)
        Assert.False(wFun5.cmdGravar.Visible)
        wFun5.cmdOutra.PerformClick()
        Escolher(wEscolha)
        Assert.True(wFun5.cmdGravar.Visible)
        Using Responder(If(wRespostas.Length > 0, wRespostas, {"OK", "OK", "OK"}))
            wFun5.cmdGravar.PerformClick()
        End Using
    End Sub

    ' 1-2-4-2: the new cost centre written to both, the old one kept in the history (tabreg 1/11).
    <Fact>
    Public Sub Centro_de_custo_mudado()
        Mudar(Declara.Frm200x.Menu_Cadastro_Funcionarios_Mudancas_CentroCusto, "PROD")
        For Each wReg In {1, 2}
            Assert.Equal("PROD", RTrim(Cadastro(wReg)("centrocustow")))
        Next
        Call SR_Leitura.Leitura_TabREG(2, 1, 11, "", "", "", "", "", "", "", "", "", "acesso")
        Assert.Equal("ADM", RTrim(Declara.xTabREG.Rows(0)("campotxt16")))
        Assert.Equal("PROD", RTrim(Declara.xTabREG.Rows(0)("campotxt24")))
    End Sub

    ' 1-2-4-1: BRUNO's open job row (tabreg 1/1) closed on the change date; his open salary row
    ' (5/1) stays open; a contract change (S-2206) is queued for each of the two.
    <Fact>
    Public Sub Funcao_mudada_fecha_a_funcao_aberta()
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, ref2) VALUES (2, 1, 1, '20230801', 2)", "tabreg", "FOLHAnnn")
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, ref2) VALUES (2, 5, 1, '20230801', 200000)", "tabreg", "FOLHAnnn")
        Mudar(Declara.Frm200x.Menu_Cadastro_Funcionarios_Mudancas_Funcoes, "GERENTE")
        Call SR_Leitura.Leitura_TabREG(2, 1, 1, "", "", "", "", "", "", "", "", "", "acesso")
        Assert.Equal("20240301", RTrim(Declara.xTabREG.Rows(0)("data1f")))
        Call SR_Leitura.Leitura_TabREG(2, 5, 1, "", "", "", "", "", "", "", "", "", "acesso")
        Assert.Equal("0", RTrim(Declara.xTabREG.Rows(0)("data1f")))
        Assert.Equal("2206:1;2206:2", Na_Fila_eSocial())
    End Sub

    ''' <summary>The eSocial events queued, as layout:registro.</summary>
    Private Function Na_Fila_eSocial() As String
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabesocial ORDER BY codigo1", "tabesocial", "FOLHAnnn")
        Return String.Join(";", Declara.xTabeSocial.Rows.Cast(Of DataRow).Select(Function(r) r("layout") & ":" & r("codigo1")))
    End Function

    ' 1-2-4-7: the band's code (up to 6 columns) in faixasal and faixasalw.
    <Fact>
    Public Sub Faixa_salarial_mudada()
        Mudar(Declara.Frm200x.Menu_Cadastro_Funcionarios_Mudancas_FaixaSalarial, "F01")
        Assert.Equal("F01", RTrim(Cadastro(1)("faixasal")))
        Assert.Equal("F01", RTrim(Cadastro(2)("faixasalw")))
    End Sub

    ' 1-2-4-8: the SEFIP code of the agente nocivo (4 = special retirement at 25 years).
    <Fact>
    Public Sub Agente_nocivo_mudado()
        Mudar(Declara.Frm200x.Menu_Cadastro_Funcionarios_Mudancas_AgenteNocivo, "4 - ")
        Assert.Equal("4", RTrim(Cadastro(1)("agentenocivow")))
    End Sub

    ' 1-2-4-W-1: the eSocial category from table 01.
    <Fact>
    Public Sub Categoria_mudada()
        Mudar(Declara.Frm200x.Menu_Cadastro_Funcionarios_Mudancas_eSocial_Tabela01_Categoria, "111 ")
        Assert.Equal(111, CInt(Cadastro(2)("esocial_tab01_categoria")))
    End Sub

    ' 1-2-4-W-1 to the category both already have (101): the whole change is cancelled.
    <Fact>
    Public Sub Categoria_igual_a_atual_cancelada()
        Mudar(Declara.Frm200x.Menu_Cadastro_Funcionarios_Mudancas_eSocial_Tabela01_Categoria, "101 ", "Sim")
        Assert.Contains(Mensagens, Function(m) m.Contains("IGUAL a ATUAL"))
        Call SR_Leitura.Leitura_TabREG(1, 1, 189, "", "", "", "", "", "", "", "", "", "acesso")
        Assert.Equal(0, Declara.xTabREG.Rows.Count)
    End Sub

    ' 1-2-4-F: one filial ticked is taken (no "Escolha APENAS UM"); its 6 digits are written.
    <Fact>
    Public Sub Filial_mudada()
        ' The company's parameter 1: it has filiais.
        Gravar("UPDATE tabparat SET resposta = 'S' WHERE codigo = 1", "tabparat", "folhafix")
        Call SR_Leitura.Leitura_TabParaT(0)
        Mudar(Declara.Frm200x.Menu_Cadastro_Funcionarios_Mudancas_Filial, "FILIAL CENTRO")
        Assert.DoesNotContain(Mensagens, Function(m) m.Contains("APENAS UM"))
        Assert.Equal("000262", RTrim(Cadastro(1)("filialw")))
        ' A contract change (S-2206) queued for each of the two.
        Assert.Equal("2206:1;2206:2", Na_Fila_eSocial())
    End Sub

    ' 1-2-4-P-1: the plan chosen linked to each employee (tabreg 32, op2 = the plan).
    <Fact>
    Public Sub Plano_de_saude_vinculado()
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabtab WHERE tabela = 22", "tabtab", "folhafix")
        Dim wPlano As Integer = CInt(Declara.xTabTab.Rows(0)("acesso"))
        Mudar(Declara.Frm200x.Menu_Cadastro_Funcionarios_Mudancas_PlanoSaude_Novos_Mantendo, "UNIMED TOTAL")
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabreg WHERE op1 = 32 ORDER BY registro", "tabreg", "FOLHAnnn")
        Assert.Equal(2, Declara.xTabREG.Rows.Count)
        Assert.Equal(wPlano, CInt(Declara.xTabREG.Rows(1)("op2")))
    End Sub

    ' 1-2-4-P-8 for both: ANA's plan from an earlier payroll is ended, BRUNO's from the payroll
    ' now open (202403) is deleted, each as its own row says.
    <Fact>
    Public Sub Planos_de_saude_parados()
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, data1f) VALUES (1, 202401, 32, 1, '20240101', '0'), (2, 202403, 32, 1, '20240301', '0')", "tabreg", "FOLHAnnn")
        Declara.Frm200x.Menu_Cadastro_Funcionarios_Mudancas_PlanoSaude_Parar.PerformClick()
        With Declara.FrmRegSelx
            .ListRegs.SetItemChecked(0, True) : .ListRegs.SetItemChecked(1, True)
            .cmdSelecao.PerformClick()
        End With
        Using Responder("Sim", "OK", "OK")
            Declara.FrmFun5x.cmdGravar.PerformClick()
        End Using
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabreg WHERE op1 = 32", "tabreg", "FOLHAnnn")
        Assert.Equal("1", String.Join(";", Declara.xTabREG.Rows.Cast(Of DataRow).Select(Function(r) r("registro"))))
        Assert.NotEqual("0", CStr(Declara.xTabREG.Rows(0)("data1f")))
    End Sub


    ' 1-2-4-B: BRUNO's new account (bank chosen in the list, agency, type and account typed) is
    ' written to his register.
    <Fact>
    Public Sub Conta_bancaria_mudada()
        Declara.Frm200x.Menu_Cadastro_Funcionarios_Mudancas_Banco.PerformClick()
        Escolher_Funcionario(2)
        Escolher("BRASIL")
        With Declara.FrmBancox
            Assert.True(.Visible)
            Assert.StartsWith("001", .lblBanco2.Text)
            .txtAgencia.Text = "1234"
            .txtAgenciaDV.Text = "5"
            .txtConta.Text = "98765"
            .txtContaDAC.Text = "1"
            .ListTipoConta.SetItemChecked(0, True)
            Using Responder("OK", "OK", "OK")
                .cmdGravar.PerformClick()
            End Using
        End With
        Dim wCad = Cadastro(2)
        Assert.Equal(1, CInt(Val(wCad("banco_numerow"))))
        Assert.Equal("98765", Trim(wCad("banco_contaw")))
    End Sub

    ' 1-2-4-V: a voucher type chosen in the list, its daily quantity typed, Gravar: one voucher
    ' row (tabreg 1/145) for each employee chosen.
    <Fact>
    Public Sub Vale_transporte_gravado()
        Gravar("INSERT INTO tabtab (situacao, tabela, codigo, nome) VALUES ('A', 21, 'U1', 'ONIBUS URBANO')", "tabtab", "folhafix")
        Gravar("UPDATE tabempresas SET pervalet = 600", "tabempresas", "folhafix")
        Call SR_Leitura.Leitura_TabEmpresas(1, "codigo")
        Declara.xRow_EMP = Declara.xTabEmpresas.Rows(0)
        Declara.Frm200x.Menu_Cadastro_Funcionarios_Mudancas_ValeTransporte.PerformClick()
        With Declara.FrmRegSelx
            .ListRegs.SetItemChecked(1, True)
            .cmdSelecao.PerformClick()
        End With
        With Declara.FrmFunVTx
            Clicar(.chkOperacao1)
            Escolher("ONIBUS")
            Assert.True(.txtQtdDia.Visible)
            .txtQtdDia.Text = "2"
            Tecla(Declara.FrmFunVTx, "txtQtdDia", ChrW(13))
            ' Enter moves on to Incluir: leaving the quantity shows Gravar.
            GetType(System.Windows.Forms.Control).GetMethod("OnLostFocus", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(.txtQtdDia, {EventArgs.Empty})
            Assert.Equal("U1=2", .lblValeT2.Text)
            Using Responder("OK", "OK")
                .cmdGravar.PerformClick()
            End Using
        End With
        Call SR_Leitura.Leitura_TabREG(2, 1, 145, "", "", "", "", "", "", "", "", "", "acesso")
        Assert.Equal(1, Declara.xTabREG.Rows.Count)
        Assert.Equal("U1", RTrim(Declara.xTabREG.Rows(0)("campotxt16")))
        Assert.Equal(2.0, CDbl(Declara.xTabREG.Rows(0)("ref1")))
    End Sub

    ' 1-2-4-D: an impossible date is refused and asked again; a valid one is written as dataats.
    <Fact>
    Public Sub Data_admissao_especial_pergunta_de_novo_e_grava()
        Declara.Frm200x.Menu_Cadastro_Funcionarios_Mudancas_DataAdmissaoEspecial.PerformClick()
        Escolher_Funcionario(1)
        Using Responder("OK")
            Digitar("32132019")
        End Using
        Assert.NotEmpty(Mensagens)
        Assert.True(Declara.FrmTextox.Visible)
        Using Responder("OK")
            Digitar("01012019")
        End Using
        Assert.Equal("20190101", CStr(Cadastro(1)("dataats")))
    End Sub

    ' 1-2-4-5: the group change opens only the selection (no empty FrmFun1 beside it); the rate
    ' typed (2 decimals) is written.
    <Fact>
    Public Sub Insalubridade_mudada()
        Declara.Frm200x.Menu_Cadastro_Funcionarios_Mudancas_Insalubridade.PerformClick()
        Assert.False(Declara.FrmFun1x.Visible)
        With Declara.FrmRegSelx
            .ListRegs.SetItemChecked(1, True)
            .cmdSelecao.PerformClick()
        End With
        With Declara.FrmFun5x
            .txtNovo.Text = "2000"
            Using Responder("OK", "OK", "OK")
                .cmdGravar.PerformClick()
            End Using
        End With
        Assert.Equal(2000.0, CDbl(Cadastro(2)("insalubridadew")))
    End Sub

    ' 1-2-4-9: likewise for the advance's percentage.
    <Fact>
    Public Sub Adiantamento_mudado()
        Declara.Frm200x.Menu_Cadastro_Funcionarios_Mudancas_Adiantamento.PerformClick()
        Assert.False(Declara.FrmFun1x.Visible)
        With Declara.FrmRegSelx
            .ListRegs.SetItemChecked(1, True)
            .cmdSelecao.PerformClick()
        End With
        With Declara.FrmFun5x
            .txtNovo.Text = "50"
            Using Responder("OK", "OK", "OK")
                .cmdGravar.PerformClick()
            End Using
        End With
        Assert.Equal(50.0, CDbl(Cadastro(2)("peradiantaw")))
    End Sub
End Class

''' <summary>
''' Menu 1-4: BRUNO's pensions (FrmFun1 picks him, FrmPensao takes the pension) and the pension
''' formulas (tabtab 99, menu 1-4-6) the calculation reads by their acesso.
''' </summary>
Public Class CadastroPensoesTestes
    Implements IDisposable

    Private ReadOnly Formula As String

    Public Sub New()
        Call Empresa_para_Cadastro()
        Gravar("INSERT INTO tabtab (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 99, '', 'PROVENTOS', '+TT02')", "tabtab", "folhafix")
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabtab WHERE tabela = 99", "tabtab", "folhafix")
        Call SubRot.ZeroAntes(Declara.xTabTab.Rows(0)("acesso"), 6)
        Formula = Declara.CampoZero
        Call Abrir_Menu_Principal()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Call Fechar_Telas()
        Declara.ELselREG = 0
        Declara.ELselCC = 0
    End Sub

    Private Sub Pensao_de_BRUNO(wFormula As String, wRelacionamento As String)
        Gravar("INSERT INTO tabpensao (registro, pensionista_codigo, nome, cpf, datanascimento, datainicial, datafinal, formula, valorfixo, qtdsm, perdesconto, relacionamento) VALUES (2, 1000002, 'CARLA LIMA', '52998224725', '19900510', '20240301', '0', '" & wFormula & "', 50000, 0, 0, '" & wRelacionamento & "')", "tabpensao", "FOLHAnnn")
    End Sub

    Private Function Pensao() As DataRow
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabpensao", "tabpensao", "FOLHAnnn")
        Assert.Equal(1, Declara.xTabPensao.Rows.Count)
        Return Declara.xTabPensao.Rows(0)
    End Function

    Private Sub Marcar(wLista As System.Windows.Forms.CheckedListBox, wInicio As String)
        For i = 0 To wLista.Items.Count - 1
            wLista.SetItemChecked(i, wLista.Items(i).ToString().StartsWith(wInicio))
        Next
    End Sub

    ' 1-4-1: 30% of the proventos by the formula chosen, saved with its 6 digits; the
    ' calculation reads the formula and discounts the pension (verba 281).
    <Fact>
    Public Sub Pensao_incluida_com_a_formula_e_descontada_no_calculo()
        Declara.Frm200x.Menu_Cadastro_Pensao_Incluir.PerformClick()
        Escolher_Funcionario(2)
        With Declara.FrmPensaox
            Assert.True(.Visible)
            .txtPensao_Nome.Text = "CARLA LIMA"
            .txtPensao_CPF.Text = "52998224725"
            .txtPensao_DataNascimento.Text = "10/05/1990"
            .ListFormula.SelectedIndex = .ListFormula.Items.Cast(Of Object).ToList().FindIndex(Function(i) i.ToString().StartsWith(Formula))
            .txtPensao_Desconto.Text = "30,00"
            Marcar(.ListRelacionamento, "04")
            Using Responder("OK")
                .cmdGravar.PerformClick()
            End Using
        End With
        Dim wPensao = Pensao()
        Assert.Equal(Formula, wPensao("formula"))
        Assert.Equal("04", wPensao("relacionamento"))
        Assert.Equal(3000, CInt(wPensao("perdesconto")))

        Call Calcular_Folha()
        Dim wVerbas = Verbas(2, "N")
        Assert.True(wVerbas.ContainsKey(281), String.Join(" ", wVerbas.Keys))
        Assert.Equal(Int(CLng(Total(2, "N")("valor_proventos")) * 0.3 + 0.5), wVerbas(281))
    End Sub

    ' 1-4-2: the pension opens with its relationship ticked; a change of name keeps it.
    <Fact>
    Public Sub Pensao_alterada_mantem_o_parentesco()
        Pensao_de_BRUNO("000000", "06")
        Declara.Frm200x.Menu_Cadastro_Pensao_Alterar.PerformClick()
        Escolher_Funcionario(2)
        With Declara.FrmPensaox
            Assert.True(.Visible)
            Assert.Equal("06 - Enteado(a)", .ListRelacionamento.CheckedItems.Cast(Of Object).Single().ToString())
            .txtPensao_Nome.Text = "CARLA LIMA SOUZA"
            Using Responder("OK")
                .cmdGravar.PerformClick()
            End Using
        End With
        Dim wPensao = Pensao()
        Assert.Equal("CARLA LIMA SOUZA", wPensao("nome"))
        Assert.Equal("06", wPensao("relacionamento"))
    End Sub

    ' 1-4-3: the fixed value changed to the formula's percentage.
    <Fact>
    Public Sub Formula_da_pensao_alterada()
        Pensao_de_BRUNO("000000", "04")
        Declara.Frm200x.Menu_Cadastro_Pensao_Alterando_Formula.PerformClick()
        Escolher_Funcionario(2)
        With Declara.FrmPensaox
            Assert.True(.Visible)
            .ListFormula.SelectedIndex = .ListFormula.Items.Cast(Of Object).ToList().FindIndex(Function(i) i.ToString().StartsWith(Formula))
            .txtPensao_Desconto.Text = "20,00"
            Using Responder("OK")
                .cmdGravar.PerformClick()
            End Using
        End With
        Assert.DoesNotContain(Mensagens, Function(m) m.Contains("0900"))
        Dim wPensao = Pensao()
        Assert.Equal(Formula, wPensao("formula"))
        Assert.Equal(2000, CInt(wPensao("perdesconto")))
        Assert.Equal("04", wPensao("relacionamento"))
    End Sub

    ' 1-4-4: the closing date written; the pension is no longer active.
    <Fact>
    Public Sub Pensao_encerrada()
        Pensao_de_BRUNO("000000", "03")
        Declara.Frm200x.Menu_Cadastro_Pensao_Cancelando.PerformClick()
        Escolher_Funcionario(2)
        With Declara.FrmPensaox
            Assert.True(.Visible)
            .txtPensao_DataFinal.Text = "31/03/2024"
            Using Responder("OK")
                .cmdGravar.PerformClick()
            End Using
        End With
        Dim wPensao = Pensao()
        Assert.Equal("20240331", wPensao("datafinal"))
        Assert.Equal("03", wPensao("relacionamento"))
        Declara.Acesso_TabCAD = 0
        Call SR_Leitura.Leitura_TabPensao("ATIVA")
        Assert.Equal(0, Declara.xTabPensao.Rows.Count)
    End Sub

    ' 1-4-6: a formula included, then altered; one a pension can't compute is refused.
    <Fact>
    Public Sub Formula_de_pensao_incluida_e_alterada()
        Declara.Frm200x.Menu_Cadastro_Pensao_Formulas.PerformClick()
        With Declara.FrmFormula1x
            Assert.True(.Visible And .cmdGravar.Visible)
            .cmdNova.PerformClick()
            .txtNome.Text = "LIQUIDO"
            .txtFormula.Text = "+TT02-TT03"
            .cmdGravar.PerformClick()
            Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabtab WHERE tabela = 99 AND nome = 'LIQUIDO'", "tabtab", "folhafix")
            Assert.Equal("+TT02-TT03", Declara.xTabTab.Rows(0)("textomemo"))
            Call SubRot.ZeroAntes(Declara.xTabTab.Rows(0)("acesso"), 6)
            Dim wCodigo As String = Declara.CampoZero

            .ListFormula.SelectedIndex = .ListFormula.Items.Cast(Of Object).ToList().FindIndex(Function(i) i.ToString().StartsWith(wCodigo))
            Assert.Equal("+TT02-TT03", .txtFormula.Text)
            .txtFormula.Text = "+TT02-0032"
            .cmdGravar.PerformClick()
            Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabtab WHERE tabela = 99 AND nome = 'LIQUIDO'", "tabtab", "folhafix")
            Assert.Equal("+TT02-0032", Declara.xTabTab.Rows(0)("textomemo"))

            .cmdNova.PerformClick()
            .txtNome.Text = "ERRADA"
            .txtFormula.Text = "+TT0"
            Using Responder("OK")
                .cmdGravar.PerformClick()
            End Using
            Assert.Contains(Mensagens, Function(m) m.Contains("2200") And m.Contains("Fórmula"))
        End With
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabtab WHERE tabela = 99", "tabtab", "folhafix")
        Assert.Equal(2, Declara.xTabTab.Rows.Count)
    End Sub

End Class

''' <summary>
''' Menu 1-5: the movement of an individual contributor (CARLOS, acesso 5) in this payroll, his
''' income from other sources, and the RPA (1-5-4).
''' </summary>
Public Class ContribuintesIndividuaisTestes
    Implements IDisposable

    Public Sub New()
        Call Empresa_para_Cadastro()
        Gravar("INSERT INTO tabci (acesso, situacao, nome, cpf, categoria, cbo, centrocusto, filial, datanascimento, datacadastro, sexo) VALUES (5, 'A', 'CARLOS PINTOR', '39053344705', '701', '716610', 'ADM', '0', '19800101', '20240301', 'M')", "tabci", "folhafix")
        ' The contributors' list is read again for this company.
        Declara.ELCI = 0
        Call Abrir_Menu_Principal()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Call Fechar_Telas()
        Declara.ELCI = 0
        Declara.ELselCI = 0
    End Sub

    Private Function Movimentos() As DataTable
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabcim ORDER BY acesso", "tabcim", "FOLHAnnn")
        Return Declara.xtabcim
    End Function

    ' 1-5-2: CARLOS chosen in the list; his service of the 15th written to this payroll. The list
    ' opens after one sized 280 x 180 (Frm400's cost-centre filter) and still shows its rows.
    <Fact>
    Public Sub Movimento_do_contribuinte_incluido()
        Declara.mParaForm(1) = "CENTRO" : Declara.mParaForm(2) = "280" : Declara.mParaForm(3) = "120" : Declara.mParaForm(4) = "180"
        Declara.Frm200x.Menu_Cadastro_CI_Movimento.PerformClick()
        With Declara.FrmCImx
            Assert.True(.Visible)
            .Menu_FrmCIm_Incluir.PerformClick()
            Escolher("CARLOS PINTOR")
            Assert.True(.gb1.Visible)
            Assert.StartsWith("000005", .lblCI.Text)
            .txtData.Text = "15" : .txtValor.Text = "1.500,00" : .txtISS.Text = "75,00" : .txtINSS.Text = "165,00"
            .txtHistorico.Text = "PINTURA DA LOJA"
            .cmdGravar.PerformClick()
            Assert.Equal(1, .ListOutrosLancamentos.Items.Count)
        End With
        Dim wMov = Movimentos().Rows(0)
        Assert.Equal(5, CInt(wMov("registro")))
        Assert.Equal(202403, CInt(wMov("folha")))
        Assert.Equal("20240315", wMov("datamov"))
        Assert.Equal(150000, CLng(wMov("valor")))
        Assert.Equal(7500, CLng(wMov("valoriss")))
        Assert.Equal(16500, CLng(wMov("valorinss")))
        Assert.Equal("PINTURA DA LOJA", wMov("historico"))
        Assert.Equal("39053344705", wMov("cpf"))
    End Sub

    ' 1-5-3: his pay from another company (its CNPJ) and the INSS it withheld.
    <Fact>
    Public Sub Outra_fonte_do_contribuinte_incluida()
        Declara.Frm200x.Menu_Cadastro_CI_OutrasFontes.PerformClick()
        With Declara.FrmCiOx
            Assert.True(.Visible)
            .Menu_FrmCiO_Incluir.PerformClick()
            Escolher("CARLOS PINTOR")
            Assert.True(.gb1.Visible)
            .txtCNPJ.Text = "11222333000181" : .txtValor.Text = "2.000,00" : .txtINSS.Text = "220,00" : .txtIRRF.Text = "0,00"
            .cmdGravar.PerformClick()
        End With
        Dim wMov = Movimentos().Rows(0)
        Assert.Equal(5, CInt(wMov("registro")))
        Assert.Equal("11222333000181", wMov("cnpj"))
        Assert.Equal(200000, CLng(wMov("valor")))
        Assert.Equal(22000, CLng(wMov("valorinss")))
        Assert.Equal("OUTRAS FONTES", wMov("historico"))
    End Sub

    ' 1-5-4: the RPA printed for a movement whose branch has no row in tabfilial.
    <Fact>
    Public Sub RPA_impresso_com_filial_sem_cadastro()
        Gravar("INSERT INTO tabcim (situacao, registro, folha, datamov, valor, valorinss, historico, cnpj, centrocusto, filial, cpf) VALUES ('A', 5, 202403, '20240310', 100000, 11000, 'PINTURA', '0', 'ADM', '000777', '39053344705')", "tabcim", "FOLHAnnn")
        Using Responder("OK", "OK", "OK")
            Declara.Frm200x.Menu_Cadastro_CI_RPA.PerformClick()
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Dim wTexto = Imprimir_em_PDF()
        Assert.Contains("CARLOS PINTOR", wTexto)
        Assert.Contains("1.000,00", wTexto)
    End Sub

End Class
