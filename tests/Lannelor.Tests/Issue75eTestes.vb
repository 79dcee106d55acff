''' <summary>
''' Issue 75 (the intern's S-2300): the S-2300 that 1-2-1 of an intern queues carries his internship
''' (infoEstagiario, from his 1/212) as his S-2306 does.
''' </summary>
Partial Public Class CadastroFuncionariosTestes

    ' 1-2-1 of CARLA, an intern (vínculo 102, category 901) with the internship screen filled, queues
    ' her S-2300; M of the eSocial panel writes it with infoEstagiario after remuneracao in
    ' infoComplementares.
    <Fact>
    Public Sub Estagiario_incluido_pelo_menu_1_2_1_com_o_estagio_no_S2300()
        Using Responder("OK")
            Call Incluir_Dados_e_Endereco("10", "CARLA DIAS", "39053344705")
        End Using
        Dim wFun2 = Declara.FrmFun2x
        wFun2.Menu_Cadastro_DadosIniciais.PerformClick()
        Declara.FrmFunDadosFixosx.chk_Estagiario.Checked = True
        With Declara.FrmEstagiox
            .txtDataTermino.Text = "31/12/2025"
            .chkNat_Obriga.Checked = True
            .chkNivel_Superior.Checked = True
            .txtEnsino_CNPJ.Text = "12345678000195"
            .txtEnsino_RazaoSocial.Text = "UNIVERSIDADE EXEMPLO"
        End With
        Declara.FrmFunDadosFixosx.cmdVoltarcomTeste.PerformClick()
        wFun2.Menu_Cadastro_Variaveis_CC.PerformClick() : Escolher("PROD")
        wFun2.Menu_Cadastro_Variaveis_Horario.PerformClick() : Escolher("09:00")
        wFun2.Menu_Cadastro_Variaveis_Funcao.PerformClick() : Escolher("PADEIRO")
        wFun2.Menu_Cadastro_Variaveis_HorasTrab.PerformClick() : Escolher("220")
        wFun2.Menu_Cadastro_Variaveis_HorasTrab_Semanal.PerformClick() : Escolher("44")
        wFun2.Menu_Cadastro_Vinculo.PerformClick() : Escolher("102 ")
        wFun2.Menu_Cadastro_Variaveis_eSocial_Categoria.PerformClick() : Escolher("901 ")
        wFun2.Menu_Cadastro_Variaveis_Salario.PerformClick() : Digitar("1200,00")
        Using Responder("OK", "OK", "OK")
            wFun2.cmdGravar.PerformClick()
        End Using

        Gravar("INSERT INTO tabreg (registro, op1, op2, campotxt16) VALUES (0, 101, 1, '" & "99".PadRight(15, "0"c) & "2')", "tabreg", "FOLHAnnn")
        ' No certificate (1-C), as in the S-2306 test: the lot is only written.
        Declara.Certificado_Digital = ""
        Painel_eSocial().Menu_F300_Remessa_s2300.PerformClick()
        Call Iniciar("Não", "OK", "OK", "OK", "OK", "OK")
        Dim wArquivos = IO.Directory.GetFiles(Environment.CurrentDirectory, "*Layout=S-2300*Tipo=1-Eventos.xml")
        Assert.True(wArquivos.Length = 1, String.Join(" | ", Mensagens))
        Dim wInfo = XElement.Parse(IO.File.ReadAllText(wArquivos(0))).Descendants().Single(Function(x) x.Name.LocalName = "infoComplementares")
        Assert.Equal("cargoFuncao|remuneracao|infoEstagiario", String.Join("|", wInfo.Elements().Select(Function(x) x.Name.LocalName)))
        Assert.Equal("O|4|2025-12-31|12345678000195", String.Join("|", {"natEstagio", "nivEstagio", "dtPrevTerm", "cnpjInstEnsino"}.Select(Function(n) Valor(wInfo, n))))
    End Sub
End Class
