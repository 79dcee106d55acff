''' <summary>
''' The intern: the internship screen is saved with the intern (tabreg 1/212), shown
''' again by 1-2-2 and read by his S-2300 and S-2306.
''' </summary>
Partial Public Class CadastroFuncionariosTestes

    ' 1-2-1 of CARLA, an intern (vínculo 102, category 901) with the internship screen filled: Gravar
    ' writes her 1/212 and queues her S-2300, written with infoEstagiario; 1-2-2 shows it back (the dados iniciais' OK passes) and its Gravar queues her
    ' S-2306, which N of the eSocial panel writes with the school's CNPJ, not Mensagem 12010.
    <Fact>
    Public Sub Estagiario_gravado_com_o_estagio_no_S2300_mostrado_em_1_2_2_e_no_S2306()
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
        Call SR_Leitura.Leitura_TabREG(10, 1, 212)
        Assert.True(Declara.xTabREG.Rows.Count = 1, String.Join(" | ", Mensagens))
        Dim wEstagio = Declara.xTabREG.Rows(0)
        Assert.Equal("20251231|12345678000195|SNNNNSNN|UNIVERSIDADE EXEMPLO", String.Join("|", {"data1f", "campotxt16", "campotxt24", "comentario"}.Select(Function(c) RTrim(CStr(wEstagio(c))))))

        ' Her S-2300, queued by that Gravar, carries infoEstagiario after remuneracao (M of the panel).
        Gravar("INSERT INTO tabreg (registro, op1, op2, campotxt16) VALUES (0, 101, 1, '" & "99".PadRight(15, "0"c) & "2')", "tabreg", "FOLHAnnn")
        ' No certificate (1-C) in this company, nor kept from another class's: the lots are only written.
        Declara.Certificado_Digital = ""
        Painel_eSocial().Menu_F300_Remessa_s2300.PerformClick()
        Call Iniciar("Não", "OK", "OK", "OK", "OK", "OK")
        Dim wS2300 = IO.Directory.GetFiles(Environment.CurrentDirectory, "*Layout=S-2300*Tipo=1-Eventos.xml")
        Assert.True(wS2300.Length = 1, String.Join(" | ", Mensagens))
        Dim wInfo = XElement.Parse(IO.File.ReadAllText(wS2300(0))).Descendants().Single(Function(x) x.Name.LocalName = "infoComplementares")
        Assert.Equal("cargoFuncao|remuneracao|infoEstagiario", String.Join("|", wInfo.Elements().Select(Function(x) x.Name.LocalName)))
        Assert.Equal("O|4|2025-12-31|12345678000195", String.Join("|", {"natEstagio", "nivEstagio", "dtPrevTerm", "cnpjInstEnsino"}.Select(Function(n) Valor(wInfo, n))))

        ' The internship screen as a new login has it, empty.
        Call LimparTextBoxes(Declara.FrmEstagiox)
        Declara.Frm200x.Menu_Cadastro_Funcionarios_Alteracao.PerformClick()
        Escolher_Funcionario(10)
        Assert.Equal("31/12/2025|12345678000195|UNIVERSIDADE EXEMPLO", Declara.FrmEstagiox.txtDataTermino.Text & "|" & Declara.FrmEstagiox.txtEnsino_CNPJ.Text & "|" & Declara.FrmEstagiox.txtEnsino_RazaoSocial.Text)
        wFun2.Menu_Cadastro_DadosIniciais.PerformClick()
        Using Responder("OK")
            Declara.FrmFunDadosFixosx.cmdVoltarcomTeste.PerformClick()
        End Using
        Assert.False(Declara.FrmFunDadosFixosx.Visible, String.Join(" | ", Mensagens))
        Using Responder("OK")
            wFun2.cmdGravar.PerformClick()
        End Using

        Painel_eSocial().Menu_F300_Remessa_s2306.PerformClick()
        Call Iniciar("Não", "OK", "OK", "OK", "OK", "OK")
        Dim wArquivos = IO.Directory.GetFiles(Environment.CurrentDirectory, "*Layout=S-2306*Tipo=1-Eventos.xml")
        Assert.True(wArquivos.Length = 1, String.Join(" | ", Mensagens))
        Dim wEvento = XElement.Parse(IO.File.ReadAllText(wArquivos(0))).Descendants().Single(Function(x) x.Name.LocalName = "evento")
        Assert.Equal("O|4|2025-12-31|12345678000195", String.Join("|", {"natEstagio", "nivEstagio", "dtPrevTerm", "cnpjInstEnsino"}.Select(Function(n) Valor(wEvento, n))))
    End Sub
End Class
