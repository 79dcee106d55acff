''' <summary>
''' The foreigner's data: the dados iniciais of a foreigner bring up FrmEstrang, whose
''' country and condition of entry Gravar keeps (tabreg 1/223) and his S-2200 sends. Part of
''' ESocialRemessasTestes (its company of Empresa_no_eSocial).
''' </summary>
Partial Public Class ESocialRemessasTestes

    ' 1-2-1 of JUAN with 21 - ARGENTINA clicked in the dados iniciais: FrmEstrang comes up, its two
    ' lists give 063 - ARGENTINA and condition 4; Gravar writes his 1/223; 1-2-5 in a new session
    ' shows it on FrmEstrang; A (s2200) of the panel sends his paisNac 063.
    <Fact>
    Public Sub Estrangeiro_incluido_pelo_menu_1_2_1_com_pais_no_S2200()
        Gravar("UPDATE tabempresas SET estado = 'SP', peradianta = '40'", "tabempresas", "folhafix")
        Gravar("INSERT INTO tabhorario (situacao, horario, nome) VALUES ('A', 1, '08:00 12:00 13:00 17:00')", "tabhorario", "folhafix")
        Gravar("INSERT INTO tabtab (situacao, tabela, codigo, nome) VALUES ('A', 2, '003550', 'MOOCA')", "tabtab", "folhafix")
        Gravar("UPDATE tabparat SET resposta = CASE codigo WHEN 21 THEN '220180' ELSE '4436' END WHERE codigo IN (21, 22)", "tabparat", "folhafix")
        Call SR_Leitura.Leitura_TabEmpresas(1, "codigo")
        Declara.xRow_EMP = Declara.xTabEmpresas.Rows(0)
        Declara.QtdReg1_HorasSem = 0 : Declara.QtdReg1_HorasMes = 0 : Declara.QtdReg1_Horario = 0 : Declara.QtdReg1_SIND = 0 : Declara.ELop = 0
        Call Abrir_Menu_Principal()
        Using Responder("OK")
            Call Incluir_Dados_e_Endereco("5", "JUAN PEREZ", "39053344705")
        End Using
        Dim wFun2 = Declara.FrmFun2x
        wFun2.Menu_Cadastro_DadosIniciais.PerformClick()
        With Declara.FrmFunDadosFixosx.ListNacionalidade
            .Focus()
            .SelectedIndex = .Items.Cast(Of Object).ToList().FindIndex(Function(i) i.ToString().StartsWith("21"))
        End With
        Dim wTela = Declara.FrmEstrangx
        Assert.True(wTela.Visible, "FrmEstrang not shown")
        Call Clicar(wTela.lblNacion2) : Call Escolher_na_Lista("063 ")
        Call Clicar(wTela.lblCondEntrada2) : Call Escolher_na_Lista("4 ")
        Assert.Equal("063 - ARGENTINA", wTela.lblNacion2.Text)
        wTela.txtDataChegada.Text = "01/02/2020"
        wTela.cmdVoltarcomTeste.PerformClick()
        Using Responder("OK")
            Declara.FrmFunDadosFixosx.cmdVoltarcomTeste.PerformClick()
        End Using
        wFun2.Menu_Cadastro_Variaveis_Funcao.PerformClick() : Escolher("GERENTE")
        wFun2.Menu_Cadastro_Variaveis_HorasTrab.PerformClick() : Escolher("220")
        wFun2.Menu_Cadastro_Variaveis_HorasTrab_Semanal.PerformClick() : Escolher("44")
        wFun2.Menu_Cadastro_Vinculo.PerformClick() : Escolher("010 ")
        wFun2.Menu_Cadastro_Variaveis_eSocial_Categoria.PerformClick() : Escolher("101 ")
        wFun2.Menu_Cadastro_Variaveis_Salario.PerformClick() : Digitar("2500,00")
        Using Responder("OK", "OK", "OK")
            wFun2.cmdGravar.PerformClick()
        End Using
        Call SR_Leitura.Leitura_TabREG(5, 1, 223, "", "", "", "", "", "", "", "", "", "acesso")
        Assert.Equal("63|4|20200201", String.Join("|", {"ref1", "ref2", "data1f"}.Select(Function(c) CStr(Val(Declara.xTabREG.Rows.Cast(Of DataRow).Single()(c))))))

        ' As in a new session, the employees not counted yet.
        Declara.QtdReg1_CAD = 0
        Declara.Frm200x.Menu_Cadastro_Funcionarios_Consulta.PerformClick()
        Escolher_Funcionario(5)
        Assert.Equal("063 - ARGENTINA|4 - BENEFICIADO PELO ACORDO ENTRE PAISES DO MERCOSUL|01/02/2020",
                     String.Join("|", Declara.FrmEstrangx.lblNacion2.Text, Declara.FrmEstrangx.lblCondEntrada2.Text, Declara.FrmEstrangx.txtDataChegada.Text))
        Call Fechar_Telas()

        Mensagens.Clear()
        Call Remeter("Menu_F300_Remessa_s2200")
        Assert.Equal("063", Valor(Eventos_Assinados("2200").Single(), "paisNac"))
        Assert.DoesNotContain(Mensagens, Function(m) m.Contains("12010"))
        Call Fechar_Telas()
    End Sub
End Class
