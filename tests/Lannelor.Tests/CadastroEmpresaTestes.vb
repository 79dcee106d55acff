''' <summary>
''' Menu 1 (Cadastro) behind the start's checks: the payroll in use on this computer
''' only, a verba's incidence, the company's calculation data, the union's advance percentage, a
''' health plan's single value and the verbas' accounts of the accounting export.
''' </summary>
Partial Public Class CadastroTestes

    ' 1-1-3 "Apenas Neste Computador": February becomes this computer's payroll (the main menu
    ' shows it in red) while the company's payroll of every computer stays March.
    <Fact>
    Public Sub Folha_temporaria_pelo_menu_1_1_3_deixa_a_da_empresa()
        Gravar("INSERT INTO tabfolhas (folha, folhatipo, folhaseq, situacao) VALUES (202402, 'N', 1, 'C')", "tabfolhas", "FOLHAnnn")
        Declara.Frm200x.Menu_Cadastro_Folha_Temporario.PerformClick()
        Marcar_e_Confirmar("02/2024")
        Assert.Equal(202402, Declara.FolhaUSU)
        Assert.EndsWith("Fevereiro  Uso TEMPORÁRIO", Declara.Frm200x.LBLFolhaAtual.Text)
        Assert.Equal(202403, CInt(Linha("SELECT * FROM tabempresas WHERE codigo = 1", "folhafix")("folhaatual")))
    End Sub

    ' 1-6-1: a new verba with INSS and FGTS ticked (IRRF and PIS left empty) is written with
    ' incidencia SNSNN, the positions the calculation reads; opened again it shows them.
    <Fact>
    Public Sub Verba_nova_com_incidencia_pelo_menu_1_6_1()
        Declara.ELeSocial(3) = 0
        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_Verbas_Cadastramento)
        Escolher_Verba("1060")
        Dim wTela = Declara.FrmVerbax
        wTela.txtVerba_NomeC.Text = "PREMIO PRODUTIVIDADE"
        wTela.txtVerba_NomeR.Text = "PREMIO PROD"
        wTela.chkSinal_Provento.Checked = True
        wTela.chkUnidade_Valor.Checked = True
        For Each wMarca In {wTela.chkIncFerias_NAO, wTela.chkIncRescisao_NAO, wTela.chkInc13_NAO, wTela.chkInc13a_NAO}
            wMarca.Checked = True
        Next
        wTela.chkIncidencia01.Checked = True
        wTela.chkIncidencia03.Checked = True
        wTela.lblEsocial.Text = "1000 - SALARIO, VENCIMENTO, SOLDO"
        Using Responder("OK", "OK", "OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Assert.False(wTela.Visible, String.Join(" | ", Mensagens))
        Assert.Equal("SNSNN", CStr(Linha("SELECT * FROM tabverba WHERE codigo = 1060", "folhafix")("incidencia")))
        Escolher_Verba("1060")
        Assert.Equal("True|False|True|False", String.Join("|", {wTela.chkIncidencia01, wTela.chkIncidencia02, wTela.chkIncidencia03, wTela.chkIncidencia05}.Select(Function(c) c.Checked)))
    End Sub

    ' 1-E-1 > 6- Informações para Cálculo: the VT percentage typed is written with the company,
    ' and 1-2-4-V then goes on to the choice of employees instead of ALERTA 6202.
    <Fact>
    Public Sub Percentual_do_vale_transporte_pela_tela_da_empresa_1_E_1()
        Gravar("INSERT INTO tabtab (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 21, 'B1', 'ONIBUS', '440')", "tabtab", "folhafix")
        ' A company the program wrote (1-E-2) has its Simples answer and its class (eSocial table 08).
        Gravar("UPDATE tabempresas SET simples = '1', esocial_tab08_classetrib = '99'", "tabempresas", "folhafix")
        Dim wEmp = Alterar_Empresa_de_Teste()
        wEmp.Menu_Empresas_INFO.PerformClick()
        Dim wInfo = Declara.FrmEmpINFOx
        Assert.True(wInfo.Visible)
        Assert.False(wEmp.Enabled)
        wInfo.txtPerVT.Text = "6,00"
        wInfo.cmdVoltar.PerformClick()
        Assert.True(wEmp.Enabled And wEmp.cmdGravar.Visible)
        Using Responder("OK", "OK", "OK", "OK")
            wEmp.cmdGravar.PerformClick()
        End Using
        Assert.True(600 = CInt(Linha("SELECT * FROM tabempresas WHERE codigo = 1", "folhafix")("pervalet")), String.Join(" | ", Mensagens))
        Mensagens.Clear()
        Using Responder("OK", "OK")
            Declara.Frm200x.Menu_Cadastro_Funcionarios_Mudancas_ValeTransporte.PerformClick()
        End Using
        Assert.DoesNotContain(Mensagens, Function(m) m.Contains("VALE TRANSPORTE"))
        Assert.True(Declara.FrmRegSelx.Visible)
    End Sub

    ' 1-E-1 opened; what the test company's row leaves empty filled on its screens.
    Private Shared Function Alterar_Empresa_de_Teste() As FrmEmp
        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_Empresas_Alterar)
        Declara.FrmEmpDadosIniciaisx.txtCNAE.Text = "1091102"
        Declara.FrmEmpDadosIniciaisx.ListMes.SelectedIndex = 4
        Declara.FrmEmpESocialx.lblEsocial_Tab08_ClassTrib2.Text = "99 - PESSOAS JURIDICAS EM GERAL"
        Declara.FrmEmpESocialx.lblEsocial_Tabela_Natureza_Juridica2.Text = "206-2 - SOCIEDADE EMPRESARIA LIMITADA"
        Declara.FrmEmpESocialx.lblIndDesoneracao2.Text = "0 - NAO APLICAVEL"
        With Declara.FrmEnderecox
            .txtEndereco.Text = "RUA DIREITA" : .txtNumero.Text = "10" : .txtUF.Text = "SP" : .txtCEP.Text = "01002000"
            .lblBairro1.Text = "000902 - CENTRO" : .lblCidade1.Text = "000901 - SAO PAULO"
        End With
        Return Declara.FrmEmpx
    End Function

    ' 1-7-7: a union's advance percentage (40, the empty one of another union reads 0) is written
    ' and comes back when the union is changed.
    <Fact>
    Public Sub Percentual_de_adiantamento_do_sindicato_pelo_menu_1_7_7()
        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_TabAuxiliares_Sindicatos)
        Dim wTela = Declara.FrmSindX
        wTela.Menu_FrmSind_Incluir.PerformClick()
        wTela.txtSind0.Text = "SEAAC"
        wTela.TxtSind1.Text = "SINDICATO DOS EMPREGADOS"
        wTela.txtSind2.Text = "11.222.333/0001-81"
        wTela.txtSind3.Text = "40"
        Declara.FrmEnderecox.lblBairro1.Text = "000000"
        Declara.FrmEnderecox.lblCidade1.Text = "000000"
        Using Responder("OK", "OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Dim wSind = Linha("SELECT * FROM tabsind", "folhafix")
        Assert.Equal(40, CInt(wSind("peradianta")))
        Assert.Equal("", wTela.txtSind3.Text)
        wTela.Menu_FrmSind_Alterar.PerformClick()
        Marcar_e_Confirmar(Format(CInt(wSind("acesso")), "000000"))
        Assert.Equal("40", wTela.txtSind3.Text)
    End Sub

    ' 1-7-S > 7- Valores Desconto > 1- Valor Único: the plan chosen in the list opens the value
    ' box; R$ 150,00 is written as its value for every age (tabreg 32, registro 0, ref2 999),
    ' which the calculation discounts from an employee in the plan and 1-3-5-5 then lists.
    <Fact>
    Public Sub Valor_unico_do_plano_de_saude_pelo_menu_1_7_S_7_1()
        Gravar("INSERT INTO tabtab (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 22, '1', 'UNIMED TOTAL', '')", "tabtab", "folhafix")
        Dim wPlano = CInt(Linha("SELECT * FROM tabtab WHERE tabela = 22", "folhafix")("acesso"))
        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_TabAuxiliares_PlanoSaude)
        Declara.FrmTABTABx.Menu_FrmTab_Valores_Unico.PerformClick()
        Marcar_e_Confirmar(Format(wPlano, "000000"))
        Assert.True(Declara.FrmTextox.Visible, "FrmTexto not shown")
        Using Responder("OK", "OK")
            Digitar_FrmTexto("150,00")
        End Using
        Dim wValor = Linha("SELECT * FROM tabreg WHERE op1 = 32", "FOLHAnnn")
        Assert.Equal("0|" & wPlano & "|15000|999", String.Join("|", {"registro", "op2", "ref1", "ref2"}.Select(Function(c) CStr(CLng(wValor(c))))))

        ' BRUNO in the plan (its discount verba 0150 at column 21 of the plan): the calculation
        ' discounts the value, and 1-3-5-5 lists it.
        Gravar("INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, ferias, rescisao, [13sal], [13sala], receita, indicadort, situacao, formula, verbasbase) VALUES (150, 'PLANO DE SAUDE', 'PLANO SAUDE', '-', 'V', 'NNNNN', 'NAO', 'NAO', 'NAO', 'NAO', 'NNNNNNNNNN', 'NNNNNNNNNNNNNNNNNNN', 'A', '*', '*')", "tabverba", "folhafix")
        Gravar("UPDATE tabtab SET textomemo = '" & Space(20) & "0150' WHERE acesso = " & wPlano, "tabtab", "folhafix")
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, data1f) VALUES (2, 32, " & wPlano & ", '20240101', '0')", "tabreg", "FOLHAnnn")
        Declara.ELselVerbas = 0
        Using Responder("OK", "OK", "OK")
            Call Calcular_Folha()
        End Using
        Assert.Equal(15000, Verbas(2, "N")(150))
        Declara.ELselREG = 0
        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_Dependentes_PlanoSaude_Listagem)
        Using Responder("OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Assert.Matches("03/2024 +UNIMED TOTAL +150,00", Imprimir_em_PDF())
    End Sub

    ' 1-7-I > 6- Contas das Verbas: the debit and the credit account typed for the verbas chosen in
    ' FrmVerba0 are written in tabtab 300 (verba D, verba C); 7-I then writes its file with a
    ' line for each side of each verba of the payroll on its account.
    <Fact>
    Public Sub Contas_das_verbas_pelo_menu_1_7_I_6_e_arquivo_da_integracao_7_I()
        Gravar("INSERT INTO tabparat (codigo, descricao, empresa, nivel, resposta, tamanhomaxresposta) VALUES (7, '', 1, 99, 'GESTOR', 1)", "tabparat", "folhafix")
        Call SR_Leitura.Leitura_TabParaT(0)
        Gravar("INSERT INTO tabmov (situacao, registro, folha, verba, folhatipo, folhaseq, valor) VALUES ('A', 1, 202403, 1, 'N', 1, 500000)", "tabmov", "FOLHAnnn")
        Gravar("INSERT INTO tabmov (situacao, registro, folha, verba, folhatipo, folhaseq, valor) VALUES ('A', 1, 202403, 120, 'N', 1, 500000)", "tabmov", "FOLHAnnn")
        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_TabAuxiliares_IntegracaoContabil)
        Declara.FrmContabilx.Menu_ContaContabil_VERBAS.PerformClick()
        Dim wTela = System.Windows.Forms.Application.OpenForms.OfType(Of FrmContabil2).Single()
        wTela.Menu_Conta2_Inclusao.PerformClick()
        For Each wConta In {"0001|3.1.01|2.1.01", "0120|2.1.01|2.1.05"}
            wTela.cmdVerbas.PerformClick()
            Escolher_Verba(Split(wConta, "|")(0))
            Assert.True(wTela.ListVerbas.Items.Count = 1 And Not Declara.FrmVerba0x.Visible)
            wTela.txtConta.Text = Split(wConta, "|")(1)
            wTela.txtContaC.Text = Split(wConta, "|")(2)
            Using Responder("OK")
                wTela.cmdGravar.PerformClick()
            End Using
        Next
        Assert.Equal("0001C=2.1.01|0001D=3.1.01|0120C=2.1.05|0120D=2.1.01", String.Join("|", Ler("SELECT * FROM tabtab WHERE tabela = 300 ORDER BY codigo", "folhafix").Select(Function(r) r("codigo") & "=" & r("nome"))))
        wTela.cmdVoltar.PerformClick()
        Declara.FrmContabilx.cmdVoltar.PerformClick()

        Call Abrir_Menu(Declara.Frm200x.Menu_Conexoes_Contabil)
        Using Responder("OK", "OK", "OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Dim wArquivo = IO.Directory.GetFiles(".").Single(Function(f) IO.Path.GetFileName(f).StartsWith("C:\001\INFORM"))
        Dim wLinhas = IO.File.ReadAllLines(wArquivo)
        Assert.Equal(4, wLinhas.Length)
        Assert.Contains("3.1.01", wLinhas(1))
        Assert.Contains("000000000500000", wLinhas(1))
        Assert.Contains("2.1.05", wLinhas(2))
    End Sub

    ' 1-6-1 > Contas Contábeis: a double click on the verba's accounts opens FrmContaVerbaFilial,
    ' whose account chosen (1-7-I's, tabreg 104) comes back as Crédito; Gravar writes it in
    ' tabtab 300 as 7-I reads it, and the verba opened again shows it.
    <Fact>
    Public Sub Conta_da_verba_pela_tela_da_verba_1_6_1()
        Gravar("INSERT INTO tabreg (registro, op1, op2, campotxt24, comentario) VALUES (0, 104, 1, '2.1.07', 'DESCONTOS DIVERSOS')", "tabreg", "FOLHAnnn")
        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_Verbas_Cadastramento)
        Escolher_Verba("1070")
        Dim wTela = Declara.FrmVerbax
        wTela.txtVerba_NomeC.Text = "DESCONTO UNIFORME"
        wTela.txtVerba_NomeR.Text = "UNIFORME"
        wTela.chkSinal_Desconto.Checked = True
        wTela.chkUnidade_Valor.Checked = True
        For Each wMarca In {wTela.chkIncFerias_NAO, wTela.chkIncRescisao_NAO, wTela.chkInc13_NAO, wTela.chkInc13a_NAO}
            wMarca.Checked = True
        Next
        wTela.lblEsocial.Text = "9299 - OUTROS DESCONTOS"
        wTela.chkCredito.Checked = True
        GetType(FrmVerba).GetMethod("ListContas_DoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(wTela, {wTela.ListContas, EventArgs.Empty})
        Assert.True(Declara.FrmContaVerbaFilialx.Visible And Not wTela.Enabled)
        Declara.FrmContaVerbaFilialx.cmdSelecao.PerformClick()
        Marcar_e_Confirmar("2.1.07")
        Assert.True(wTela.Enabled And Not Declara.FrmContaVerbaFilialx.Visible)
        Assert.Equal({"C 2.1.07"}, wTela.ListContas.Items.Cast(Of String).Select(Function(c) RTrim(Mid(c, 1, 24))).ToArray())
        Using Responder("OK", "OK", "OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Assert.Equal("1070C=2.1.07", String.Join("|", Ler("SELECT * FROM tabtab WHERE tabela = 300", "folhafix").Select(Function(r) r("codigo") & "=" & r("nome"))))
        Escolher_Verba("1070")
        Assert.Equal(1, wTela.ListContas.Items.Count)
        Assert.True(wTela.chkCredito.Checked)
    End Sub
End Class
