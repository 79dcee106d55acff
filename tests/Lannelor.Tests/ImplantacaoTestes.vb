''' <summary>The fresh install's setup: the first company saved from FrmEmp, then its first payroll month.</summary>
Public Class ImplantacaoTestes
    Implements IDisposable

    Public Sub New()
        Call Novo_Ambiente()
        Call SR_Leitura.Leitura_TABUSU("A", "acesso")
        Declara.xRow_USU = Declara.xTabUSU.Rows(0)
        Call SR_Leitura.Leitura_TABGRUPOUSU("", "")
        Declara.xRow_gUSU = Declara.xTabGusu.Rows(0)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each wForm As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form).ToArray()
            wForm.Close()
        Next
        Declara.Implantando = 0
        Declara.Frm200_Unload = 0
    End Sub

    <Fact>
    Public Sub Primeira_empresa_gravada_pelo_FrmEmp_abre_o_mes_da_primeira_folha()
        ' Etapas 1 e 2 done: one city and its neighbourhood (the code of a neighbourhood is its city).
        Call SR_BancoDados_2022.Gravacao_BANCODADOS("INSERT INTO tabtab (situacao, tabela, codigo, nome) VALUES ('A', 1, '3550308', 'SAO PAULO')", "tabtab", "folhafix")
        Call SR_BancoDados_2022.Gravacao_BANCODADOS("INSERT INTO tabtab (situacao, tabela, codigo, nome) VALUES ('A', 2, '000002', 'CENTRO')", "tabtab", "folhafix")
        Declara.Implantando = 9
        ' Etapa 3 answered Yes; any other message than the first payroll's is answered and counted.
        Using Responder("Sim", "OK", "OK", "OK")
            Call SR_Implanta.Implantando_90_Empresa()

            ' What the person types in the parts of the company (the eSocial tables come from FrmList).
            Declara.FrmEmpx.Menu_Empresas_DadosIniciais.PerformClick()
            With Declara.FrmEmpDadosIniciaisx
                .txtNome.Text = "EMPRESA TESTE LTDA"
                .txtInscricao.Text = "11222333000181"
                .txtNomeFantasia.Text = "TESTE"
                .txtCNAE.Text = "6201501"
                .ListMes.SelectedIndex = 4
                .txtDataAbertura.Text = "01012020"
                .cmdVoltarcomTeste.PerformClick()
            End With
            With Declara.FrmEnderecox
                .txtEndereco.Text = "RUA DIREITA"
                .txtNumero.Text = "100"
                .txtCEP.Text = "01001000"
                .txtUF.Text = "SP"
            End With
            Declara.FrmEmpx.Menu_Empresas_ESocial.PerformClick()
            With Declara.FrmEmpESocialx
                .txtDataInfo.Text = "01012020"
                .lblEsocial_Tab08_ClassTrib2.Text = "99 - PESSOAS JURIDICAS EM GERAL"
                .lblEsocial_Tabela_Natureza_Juridica2.Text = "206-2 - SOCIEDADE EMPRESARIA LIMITADA"
                .cmdVoltarcomTeste.PerformClick()
            End With
            Declara.FrmEmpRespx.txtRespEmp_Nome.Text = "JOSE DA SILVA"
            Declara.FrmEmpRespx.txtRespEmp_CPF.Text = "52998224725"
            Declara.FrmEmpINSS2x.txtCodigoFPAS.Text = "515"
            Declara.FrmEmpINSS2x.txtCodPag.Text = "2100"
            Declara.FrmEmpINFOx.txtArredAdianta.Text = "1,00"
            Declara.FrmEmpINFOx.txtArredFerias.Text = "5,00"
            Declara.FrmEmpx.cmdGravar.PerformClick()
        End Using

        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabempresas", "tabempresas", "folhafix")
        Dim wEmp As DataRow = Declara.xTabEmpresas.Rows.Cast(Of DataRow).Single()
        Assert.Equal(1, CInt(wEmp("codigo")))
        Assert.Equal("EMPRESA TESTE LTDA", wEmp("razaosocial"))
        Assert.Equal("11222333000181", wEmp("cnpj"))
        ' City and neighbourhood: the tabtab keys the address screen offered (acesso 13 and 14; 1 is the base
        ' version, 2 to 11 the verba complements, 12 the salary-change motive).
        Assert.Equal(13, CInt(wEmp("cidade")))
        Assert.Equal(14, CInt(wEmp("bairro")))
        Assert.Equal(5, CInt(wEmp("dissidio_mes")))
        Assert.Equal({100, 500}, {CInt(wEmp("valor_arredondar_adq")), CInt(wEmp("valor_arredondar_fer"))})
        Assert.True(IO.File.Exists("C:\Lannelor\Banco_de_Dados\F999999_0001.ACCDB"))
        ' The company base holds its eSocial record (classe 99, natureza 206-2) and the opening date.
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabreg WHERE op1 = 101", "tabreg", "FOLHAnnn")
        Assert.StartsWith("99-206-2-", CStr(Declara.xTabREG.Rows(0)("campotxt16")))
        ' The company is open and its first payroll month is asked for: FrmFolha and the months.
        Assert.Equal("0001 - TESTE", Declara.Empresa_Atual)
        Assert.Equal(2, Mensagens.Count)
        Assert.Contains("EMPRESA NOVA", Mensagens(1))
        Assert.True(Declara.FrmFolhax.Visible)
        Dim wMes As Date = DateSerial(Now.Year, Now.Month + 1, 1)
        Assert.Equal(wMes.ToString("MM") & "/" & wMes.ToString("yyyy"), Declara.FrmListx.ListSele.Items(0).ToString())
    End Sub
End Class
