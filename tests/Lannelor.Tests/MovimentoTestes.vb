''' <summary>
''' Movimento (3), Movimento Fixo (4) and Cálculo (5) from the main menu, on the company of
''' Empresa_com_Dois_Funcionarios (ANA 1, BRUNO 2; March 2024 open).
''' </summary>
Public Class MovimentoTestes

    Public Sub New()
        Call Empresa_com_Dois_Funcionarios()
        ' What Frm200's Timer3 sets once the company has employees (the menus 3-1, 5-2 ... check it).
        Declara.Flag(2) = 1
    End Sub

    ' ANA at R$ 4.800,00 with 2 days' absence (verba 90, 320,00): INSS on 4.480,00 = 105,90 +
    ' 112,92 + 160,00 + 479,97 x 14% (67,19) = 446,01; the simplified base 4.480,00 - 564,80 =
    ' 3.915,20 is below 4.480,00 - 446,01, so IRRF 3.915,20 x 22,5% - 662,77 = 218,15.
    <Fact>
    Public Sub IRRF_desconto_simplificado_sobre_o_salario_com_faltas()
        Gravar("UPDATE tabcad SET salariow = 480000 WHERE registro = 1", "tabcad", "FOLHAnnn")
        ' The day verbas' base (as in the seed): the day's salary alone.
        Gravar("UPDATE tabverba SET verbasbase = '*' WHERE codigo = 90", "tabverba", "folhafix")
        Call SR_Preenche.Preenche_Matriz_TabVERBA()
        Gravar("INSERT INTO tabmov (empresa, situacao, registro, folha, verba, folhatipo, folhaseq, complemento, qtd, valor, lote, origem) VALUES (1, 'A', 1, 202403, 90, 'N', 1, 0, 2, 0, 0, 'M')", "tabmov", "FOLHAnnn")
        Using Responder("OK", "OK", "OK")
            Call Calcular_Folha()
        End Using
        Dim wAna = Verbas(1, "N")
        Assert.Equal(32000L, wAna(90))
        Assert.Equal(44601L, wAna(101))
        Assert.Equal(21815L, wAna(120))
    End Sub

    ' 3-2: the employee chosen in FrmFun1, his movements shown; the first marked gets a new value,
    ' the second is deleted.
    <Fact>
    Public Sub Movimento_3_2_altera_e_exclui()
        Gravar("INSERT INTO tabmov (empresa, situacao, registro, folha, verba, folhatipo, folhaseq, complemento, qtd, valor, lote, origem) VALUES (1, 'A', 1, 202403, 32, 'N', 1, 0, 0, 15000, 0, 'M')", "tabmov", "FOLHAnnn")
        Gravar("INSERT INTO tabmov (empresa, situacao, registro, folha, verba, folhatipo, folhaseq, complemento, qtd, valor, lote, origem) VALUES (1, 'A', 1, 202403, 111, 'N', 1, 0, 0, 5000, 0, 'M')", "tabmov", "FOLHAnnn")
        Call Abrir_Menu_Principal()
        Declara.Frm200x.Menu_Mov_Alteracao.PerformClick()
        Call Escolher_Funcionario(1)
        Dim wTela = Declara.FrmMovAx
        Assert.True(wTela.Visible)
        Assert.Equal("00000001 - ANA SOUZA", wTela.ListREGS.Items(0))
        wTela.cmdMostrar.PerformClick()
        Assert.Equal(2, wTela.ListChkMOV.Items.Count)
        Assert.StartsWith("0032 - ADICIONAL DE RISCO", wTela.ListChkMOV.Items(0).ToString())
        wTela.ListChkMOV.SetItemChecked(0, True)
        wTela.lblMOV_Valor.Text = "R$ 250,00"
        wTela.cmdAlterarValor.PerformClick()
        wTela.ListChkMOV.SetItemChecked(1, True)
        Using Responder("Sim")
            wTela.cmdExcluir.PerformClick()
        End Using
        Assert.Equal(New Dictionary(Of Integer, Long) From {{32, 25000}}, Verbas(1, "N"))
        Call Fechar_Telas()
    End Sub
    ' 4-1: verba 30 chosen in FrmVerba0, ANA in FrmFun1, no end typed (open-ended), R$ 150,00, integral
    ' in the vacations and kept when away; the line included and recorded, and the calculation
    ' pays it.
    <Fact>
    Public Sub MovFixo_4_1_inclusao_gravada_e_calculada()
        Call Abrir_Menu_Principal()
        Declara.Frm200x.Menu_MovFixo_Inclusao.PerformClick()
        Dim wTela = Declara.FrmMFixox
        Assert.True(wTela.Visible)
        Call Clicar(wTela.lblVerba)
        Call Teclar(Declara.FrmVerba0x, "TxtVerba", "30")
        Assert.Equal("0030 - INSALUBRIDADE", wTela.lblVerba.Text)
        Call Clicar(wTela.ListREG)
        Call Escolher_Funcionario(1)
        Assert.StartsWith("00000001 -", wTela.ListREG.Items(0))
        wTela.txtValor.Text = "15000"
        wTela.ListMovFixo_FERIAS.SetItemChecked(1, True)
        wTela.ListMovFixo_AFASTA.SetItemChecked(0, True)
        wTela.cmdIncluir.PerformClick()
        Assert.Equal(1, wTela.ListMovFixo.Items.Count)
        Using Responder("OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Call Fechar_Telas()

        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabfix WHERE registro = 1", "tabfix", "FOLHAnnn")
        Dim wFixo = Declara.xTabFIX.Rows(0)
        Assert.Equal({"30", "15000", "202403", "999999", "0", "1", "5"}, {wFixo("verba"), wFixo("valor"), wFixo("folhai"), wFixo("folhaf"), wFixo("centrocusto"), wFixo("nas_ferias"), wFixo("se_afastado")}.Select(Function(v) CStr(v)).ToArray())
        Using Responder("OK", "OK", "OK")
            Call Calcular_Folha()
        End Using
        Assert.Equal(15000L, Verbas(1, "N")(30))
    End Sub

    ' 4-1: an amount of a million or more (twelve characters with its dots) is included and recorded whole.
    <Fact>
    Public Sub MovFixo_4_1_inclusao_de_um_milhao()
        Call Abrir_Menu_Principal()
        Declara.Frm200x.Menu_MovFixo_Inclusao.PerformClick()
        Dim wTela = Declara.FrmMFixox
        Call Clicar(wTela.lblVerba)
        Call Teclar(Declara.FrmVerba0x, "TxtVerba", "30")
        Call Clicar(wTela.ListREG)
        Call Escolher_Funcionario(1)
        wTela.txtValor.Text = "100000000"
        wTela.ListMovFixo_FERIAS.SetItemChecked(1, True)
        wTela.ListMovFixo_AFASTA.SetItemChecked(0, True)
        wTela.cmdIncluir.PerformClick()
        Using Responder("OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Call Fechar_Telas()

        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabfix WHERE registro = 1", "tabfix", "FOLHAnnn")
        Dim wFixo = Declara.xTabFIX.Rows(0)
        Assert.Equal({"30", "100000000", "1", "5"}, {wFixo("verba"), wFixo("valor"), wFixo("nas_ferias"), wFixo("se_afastado")}.Select(Function(v) CStr(v)).ToArray())
    End Sub

    ' 4-2: BRUNO chosen in FrmFun1 and verba 32 in FrmVerba0; his fixed movement marked and deleted.
    <Fact>
    Public Sub MovFixo_4_2_exclusao()
        Call Abrir_Menu_Principal()
        Declara.Frm200x.Menu_MovFixo_Exclusao.PerformClick()
        Call Escolher_Funcionario(2)
        Dim wTela = Declara.FrmMFixox
        Assert.True(wTela.Visible)
        Call Clicar(wTela.lblVerba)
        Call Teclar(Declara.FrmVerba0x, "TxtVerba", "32")
        Assert.StartsWith("0032 ", wTela.ListMovFixo.Items(0))
        wTela.ListMovFixo.SelectedIndex = 0
        Using Responder("Sim", "OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Call Fechar_Telas()
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabfix", "tabfix", "FOLHAnnn")
        Assert.Equal(0, Declara.xTabFIX.Rows.Count)
    End Sub
    ' 4-4: line 5 the verba (FrmVerba0), lines 6 and 7 the current and the new value (FrmTexto);
    ' Iniciar changes the fixed movements of that verba and value.
    <Fact>
    Public Sub MovFixo_4_4_altera_valor()
        Call Abrir_Menu_Principal()
        Declara.Frm200x.Menu_MovFixo_Valor.PerformClick()
        Dim wTela = Declara.Frm400x
        Assert.True(wTela.chk407.Visible)
        Call Clicar(wTela.chk405)
        Call Teclar(Declara.FrmVerba0x, "TxtVerba", "32")
        Call Clicar(wTela.chk406)
        Call Teclar(Declara.FrmTextox, "txtTexto", "20000")
        Call Clicar(wTela.chk407)
        Call Teclar(Declara.FrmTextox, "txtTexto", "25000")
        Assert.Equal({"0032 - RISCO DE VIDA", "200,00", "250,00"}, {wTela.lbl405b.Text, wTela.lbl406b.Text, wTela.lbl407b.Text})
        Using Responder("OK")
            wTela.cmdIniciar.PerformClick()
        End Using
        Call Fechar_Telas()
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabfix WHERE registro = 2", "tabfix", "FOLHAnnn")
        Assert.Equal(25000.0, CDbl(Declara.xTabFIX.Rows(0)("valor")))
    End Sub

    ' 4-3-1: Iniciar lists the running fixed movements; the one marked stops in this payroll and
    ' the calculation leaves it out.
    <Fact>
    Public Sub MovFixo_4_3_1_interrompe()
        Call Abrir_Menu_Principal()
        Declara.Frm200x.Menu_MovFixo_Interromper_Interromper.PerformClick()
        Declara.Frm400x.cmdIniciar.PerformClick()
        Dim wLista = Declara.FrmListx
        Assert.True(wLista.Visible)
        Assert.Contains("BRUNO LIMA", wLista.ListSele.Items(0).ToString())
        wLista.ListSele.SetItemChecked(0, True)
        Using Responder("OK")
            Call Confirmar_Lista()
        End Using
        Call Fechar_Telas()
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabfix WHERE registro = 2", "tabfix", "FOLHAnnn")
        Assert.Equal(202403L, CLng(Declara.xTabFIX.Rows(0)("folhaparada")))
        Using Responder("OK", "OK", "OK")
            Call Calcular_Folha()
        End Using
        Assert.False(Verbas(2, "N").ContainsKey(32))
    End Sub

    ' 4-5: the listing of the fixed movements in the print window, printed.
    <Fact>
    Public Sub MovFixo_4_5_listagem()
        Call Abrir_Menu_Principal()
        Declara.Frm200x.Menu_MovFixo_Listagem.PerformClick()
        Declara.Frm400x.cmdIniciar.PerformClick()
        Assert.True(Declara.FrmPRINTx.Visible)
        Dim wTexto = Imprimir_em_PDF()
        Call Fechar_Telas()
        Assert.Matches("00000002 +BRUNO LIMA +0032 - RISCO DE VIDA +200,00", wTexto)
    End Sub
    ' 5-1-2 through the menu (ANA 40% of R$ 5.000,00), then 5-1-1 tells the advance calculated.
    ' BRUNO, 40% too but on vacation from 11/03, gets none (parameter 43 = 0), also when those
    ' admitted in the month get it whole (parameter 42 = 1).
    <Fact>
    Public Sub Adiantamento_5_1_2_calculado_e_5_1_1_informado()
        Gravar("UPDATE tabcad SET peradiantaw = 40 WHERE registro = 2", "tabcad", "FOLHAnnn")
        Gravar("UPDATE tabparat SET resposta = '1' WHERE codigo = 42", "tabparat", "folhafix")
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, data1f, data2i, data2f) VALUES (2, 202403, 3, 1, '20240311', '20240330', '20230801', '20240731')", "tabreg", "FOLHAnnn")
        Call Calcular_Adiantamento()
        Assert.Equal(200000L, Verbas(1, "N")(161))
        Assert.False(Verbas(2, "N").ContainsKey(161))
        Mensagens.Clear()
        Using Responder("OK")
            Declara.Frm200x.Menu_Calculo_Adiantamento_DataHora.PerformClick()
        End Using
        Assert.Contains(Mensagens, Function(m) Text.RegularExpressions.Regex.IsMatch(m, "Último Adiantamento Calculado: +161"))
        Call Fechar_Telas()
    End Sub

    ' 5-1-6: the listing of the advance in the print window, printed.
    <Fact>
    Public Sub Adiantamento_5_1_6_listagem()
        Call Calcular_Adiantamento()
        Declara.Frm200x.Menu_Calculo_Adiantamento_Listagem.PerformClick()
        Declara.Frm400x.cmdIniciar.PerformClick()
        Assert.True(Declara.FrmPRINTx.Visible)
        Dim wTexto = Imprimir_em_PDF()
        Call Fechar_Telas()
        Assert.Matches("00000001 +ANA SOUZA +06/01/2020 +0161 - ADIANTAMENTO +2.000,00", wTexto)
    End Sub

    ' 5-1-7: the receipt of the advance, printed; 5-1-3 then finds that advance to erase (of
    ' the two a month the company allows, 162 not calculated).
    <Fact>
    Public Sub Adiantamento_5_1_7_recibo()
        Call Calcular_Adiantamento()
        Gravar("UPDATE tabparat SET resposta = '2' WHERE codigo = 41", "tabparat", "folhafix")
        Call SR_Leitura.Leitura_TabParaT(0)
        Declara.Frm200x.Menu_Calculo_Adiantamento_Recibo.PerformClick()
        Using Responder("OK", "OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Dim wTexto = Imprimir_em_PDF()
        Assert.Contains("ANA SOUZA", wTexto)
        Assert.Matches("ADIANTAMENTO.*2.000,00", wTexto)
        Declara.Frm200x.Menu_Calculo_Adiantamento_Apagar.PerformClick()
        Assert.StartsWith(" 161", Declara.Frm400x.lbl405b.Text)
        Call Fechar_Telas()
    End Sub

    ' 5-1-3: the last advance found, Iniciar erases it.
    <Fact>
    Public Sub Adiantamento_5_1_3_apagado()
        Call Calcular_Adiantamento()
        Declara.Frm200x.Menu_Calculo_Adiantamento_Apagar.PerformClick()
        Assert.StartsWith(" 161", Declara.Frm400x.lbl405b.Text)
        Using Responder("OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Call Fechar_Telas()
        Assert.False(Verbas(1, "N").ContainsKey(161))
    End Sub
    ' 3-E-6 Mov CI: the file chosen (date, CPF, value, branch) gives the contributor's payment of
    ' this payroll, recorded after the listing is confirmed. R$ 5.000,00: INSS 11% = 550,00 and
    ' IRRF on the simplified base 5.000,00 - 564,80 = 4.435,20 (below 5.000,00 - 550,00): x 22,5%
    ' - 662,77 = 335,15.
    <Fact>
    Public Sub Importacao_especial_3_E_6_movimento_de_CI()
        Gravar("INSERT INTO tabci (situacao, nome, cpf, categoria, cbo, centrocusto, datanascimento) VALUES ('A', 'CARLOS PINTOR', '39053344705', 701, '716610', '1', '19800101')", "tabci", "folhafix")
        Dim wArquivo = IO.Path.Combine(Environment.CurrentDirectory, "MovCI.txt")
        IO.File.WriteAllText(wArquivo, "20240315" & "00039053344705" & "0000500000" & Space(8) & "000140" & vbCrLf)
        Call Abrir_Menu_Principal()
        Declara.Frm200x.Menu_Mov_ImportarEspecial_Coral_CI_Lojas.PerformClick()
        Dim wTela = Declara.Frm400x
        Call Escolher_Arquivo(wTela, wArquivo)
        Call Clicar(wTela.chk406)
        Using Responder("Sim", "OK", "OK", "OK")
            wTela.cmdIniciar.PerformClick()
        End Using
        Call Fechar_Telas()
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabcim", "tabcim", "FOLHAnnn")
        Dim wCim = Declara.xTabcim.Rows.Cast(Of DataRow).Single()
        Assert.Equal(500000.0, CDbl(wCim("valor")))
        Assert.Equal(33515.0, CDbl(wCim("valorir")))
        Assert.Equal(202403L, CLng(wCim("folha")))
    End Sub

    ' 3-6-6: the city hall's NFS-e file (ABRASF XML) chosen in line 5; two invoices of the taker
    ' registered are summed and recorded as its invoice value of this payroll, the unregistered
    ' taker only listed.
    <Fact>
    Public Sub NF_Tomador_3_6_6_importada_da_prefeitura()
        Gravar("INSERT INTO tabtoma (situacao, empresa, cnpj, cnpj_tipo, nome) VALUES ('A', 0, '33444555000166', '1', 'CONSTRUTORA ALFA')", "tabtoma", "folhafix")
        Dim wArquivo = IO.Path.Combine(Environment.CurrentDirectory, "NFSe.xml")
        Dim wNota = Function(wCNPJ As String, wValor As String) "<CompNfse><Nfse><InfNfse><Servico><Valores><ValorServicos>" & wValor & "</ValorServicos></Valores></Servico><TomadorServico><IdentificacaoTomador><CpfCnpj><Cnpj>" & wCNPJ & "</Cnpj></CpfCnpj></IdentificacaoTomador></TomadorServico></InfNfse></Nfse></CompNfse>"
        IO.File.WriteAllText(wArquivo, "<ConsultarNfseResposta xmlns=""http://www.abrasf.org.br/nfse.xsd""><ListaNfse>" & wNota("33444555000166", "1000.00") & wNota("33444555000166", "500.50") & wNota("11222333000181", "80.00") & "</ListaNfse></ConsultarNfseResposta>")
        Call Abrir_Menu_Principal()
        Declara.Frm200x.Menu_Mov_NF_Tomador_Importar.PerformClick()
        Dim wTela = Declara.Frm400x
        Call Escolher_Arquivo(wTela, wArquivo)
        Call Clicar(wTela.chk406)
        Using Responder("OK")
            wTela.cmdIniciar.PerformClick()
        End Using
        Dim wTexto = Imprimir_em_PDF()
        Call Fechar_Telas()
        Assert.Matches("11.222.333/0001-81 +\*\* TOMADOR NÃO CADASTRADO.* 80,00", wTexto)
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabreg WHERE op1 = 27", "tabreg", "FOLHAnnn")
        Assert.Equal({"33444555000166", "150050", "202403"}, {CStr(Declara.xTabREG.Rows.Cast(Of DataRow).Single()("campotxt16")), CStr(Declara.xTabREG.Rows(0)("ref1")), CStr(Declara.xTabREG.Rows(0)("folha"))})
    End Sub

    ' 5-1-4 seals the advance calculated, 5-1-3 then keeps it; 5-1-5 takes the seal off.
    <Fact>
    Public Sub Adiantamento_5_1_4_lacrado_e_5_1_5_deslacrado()
        Call Calcular_Adiantamento()
        Declara.Frm200x.Menu_Calculo_Adiantamento_Lacrar.PerformClick()
        Assert.StartsWith(" 161", Declara.Frm400x.lbl405b.Text)
        Using Responder("OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Assert.True(Lacre_do_Adiantamento() > 0)
        Mensagens.Clear()
        Using Responder("OK")
            Declara.Frm200x.Menu_Calculo_Adiantamento_Apagar.PerformClick()
        End Using
        Assert.Contains(Mensagens, Function(m) m.Contains("ADIANTAMENTO LACRADO"))
        Declara.Frm200x.Menu_Calculo_Adiantamento_Deslacrar.PerformClick()
        Using Responder("OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Call Fechar_Telas()
        Assert.Equal(0L, Lacre_do_Adiantamento())
        Assert.Equal(200000L, Verbas(1, "N")(161))
    End Sub

    ' Line 5 of the import screens: the file is chosen in FrmFile.
    Private Sub Escolher_Arquivo(wTela As Frm400, wArquivo As String)
        Call Clicar(wTela.chk405)
        Declara.FrmFilex.TxtArquivo.Text = wArquivo
        Declara.FrmFilex.cmdFinal.PerformClick()
    End Sub

    Private Function Lacre_do_Adiantamento() As Long
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabmov WHERE verba = 161 AND registro = 1", "tabmov", "FOLHAnnn")
        Return CLng(Declara.xTabMOV.Rows(0)("controle"))
    End Function

    ' cmdMenu_6_R Consulta Rápida: the employee typed in FrmFun1, his registration card printed.
    <Fact>
    Public Sub Consulta_Rapida_6_R_ficha_de_registro()
        Call Abrir_Menu_Principal()
        Declara.Frm200x.cmdMenu_6_R.PerformClick()
        Call Escolher_Funcionario(1)
        Assert.True(Declara.Frm400x.Visible)
        Using Responder("OK", "OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Dim wTexto = Imprimir_em_PDF()
        Call Fechar_Telas()
        Assert.Contains("FICHA DE REGISTRO DO EMPREGADO", wTexto)
        Assert.Contains("ANA SOUZA", wTexto)
        Assert.DoesNotContain("BRUNO LIMA", wTexto)
    End Sub
    ' 3-3: ANA's verba 32 of February (R$ 100,00) goes to verba 31 of March, lote 90001, times the
    ' factor (1,5 with a decimal comma); Salvar without the destination verba asks for it.
    <Theory>
    <InlineData("1", 10000L)>
    <InlineData("1,5", 15000L)>
    Public Sub Movimento_3_3_transferencia(wFator As String, wValor As Long)
        Gravar("INSERT INTO tabfolhas (folha, folhatipo, folhaseq, situacao) VALUES (202402, 'N', 1, 'L')", "tabfolhas", "FOLHAnnn")
        Gravar("INSERT INTO tabmov (empresa, situacao, registro, folha, verba, folhatipo, folhaseq, complemento, qtd, valor, lote, origem) VALUES (1, 'A', 1, 202402, 32, 'N', 1, 0, 0, 10000, 0, 'M')", "tabmov", "FOLHAnnn")
        Call Abrir_Menu_Principal()
        Declara.Frm200x.Menu_Mov_Transferencia.PerformClick()
        Dim wTela = Declara.FrmMovTx
        Assert.True(wTela.Visible)
        wTela.cmdFolha.PerformClick()
        Dim wLista = Declara.FrmListx.ListSele
        wLista.SetItemChecked(wLista.Items.Cast(Of Object).ToList().FindIndex(Function(i) i.ToString().StartsWith("02/2024")), True)
        Call Confirmar_Lista()
        Assert.Equal("2024 - Fevereiro", wTela.lblFolhaOrigem.Text)
        wTela.lblFator.Text = wFator
        wTela.cmdVerbaOrigem.PerformClick()
        Call Teclar(Declara.FrmVerba0x, "TxtVerba", "32")
        wTela.ListMovT.SetItemChecked(0, True)
        Using Responder("OK", "Não")
            wTela.cmdGravar.PerformClick()
        End Using
        Assert.Contains(Mensagens, Function(m) m.Contains("Verba de Destino"))
        wTela.cmdVerbaDestino.PerformClick()
        Call Teclar(Declara.FrmVerba0x, "TxtVerba", "31")
        Using Responder("Não", "OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Call Fechar_Telas()
        Assert.Equal(wValor, Verbas(1, "N")(31))
    End Sub
    ' 3-3 of a day verba after a value verba: ANA's 2 days of 0090 FALTAS of February go to March as
    ' 2 days (no value), not as the 100,00 of the verba 32 transferred just before.
    <Fact>
    Public Sub Movimento_3_3_transferencia_de_verba_em_dias()
        Gravar("INSERT INTO tabfolhas (folha, folhatipo, folhaseq, situacao) VALUES (202402, 'N', 1, 'L')", "tabfolhas", "FOLHAnnn")
        Gravar("INSERT INTO tabmov (empresa, situacao, registro, folha, verba, folhatipo, folhaseq, complemento, qtd, valor, lote, origem) VALUES (1, 'A', 1, 202402, 32, 'N', 1, 0, 0, 10000, 0, 'M'), (1, 'A', 1, 202402, 90, 'N', 1, 0, 2, 0, 0, 'M')", "tabmov", "FOLHAnnn")
        Call Abrir_Menu_Principal()
        For Each wVerbas In {({"32", "31"}), ({"90", "90"})}
            Declara.Frm200x.Menu_Mov_Transferencia.PerformClick()
            Dim wTela = Declara.FrmMovTx
            wTela.cmdFolha.PerformClick()
            Dim wLista = Declara.FrmListx.ListSele
            wLista.SetItemChecked(wLista.Items.Cast(Of Object).ToList().FindIndex(Function(i) i.ToString().StartsWith("02/2024")), True)
            Call Confirmar_Lista()
            wTela.cmdVerbaOrigem.PerformClick()
            Call Teclar(Declara.FrmVerba0x, "TxtVerba", wVerbas(0))
            wTela.ListMovT.SetItemChecked(0, True)
            wTela.cmdVerbaDestino.PerformClick()
            Call Teclar(Declara.FrmVerba0x, "TxtVerba", wVerbas(1))
            Using Responder("Não", "OK")
                wTela.cmdGravar.PerformClick()
            End Using
            Call Fechar_Telas()
        Next
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabmov WHERE registro = 1 AND folha = 202403 AND verba = 90", "tabmov", "FOLHAnnn")
        Assert.Equal({"2", "0"}, {"qtd", "valor"}.Select(Function(c) CStr(Declara.xTabMOV.Rows(0)(c))))
    End Sub
    ' 5-3 with no employee in line 2: the calculation of the first calculated employee, Próximo
    ' goes to the next.
    <Fact>
    Public Sub Calculo_5_3_visualiza_todos()
        Using Responder("OK", "OK", "OK")
            Call Calcular_Folha()
        End Using
        Call Abrir_Menu_Principal()
        Declara.Frm200x.Menu_Calculo_Visualiza.PerformClick()
        Declara.Frm400x.cmdIniciar.PerformClick()
        Dim wTela = Declara.FrmCalcVx
        Assert.True(wTela.Visible)
        Assert.Contains("ANA SOUZA", wTela.lblNome2.Text)
        Assert.Contains(wTela.ListCalc.Items.Cast(Of Object), Function(l) l.ToString().Contains("5.000,00"))
        wTela.cmdProximo.PerformClick()
        Assert.Contains("BRUNO LIMA", wTela.lblNome2.Text)
        Call Fechar_Telas()
    End Sub
    ' 3-4-2 and 3-4-3: the other source chosen in FrmList after the employee; Gravar stops it in
    ' the month before this payroll or, entered in this payroll, deletes it.
    <Theory>
    <InlineData(2, 202401, "202402")>
    <InlineData(3, 202403, "")>
    Public Sub OutrasFontes_3_4_parada_e_exclusao(wItem As Integer, wInicio As Integer, wFim As String)
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, data1f, ref1, campotxt16, campotxt24) VALUES (1, 26, 1, '" & wInicio & "', '999999', 30000, '11222333000181', '300000')", "tabreg", "FOLHAnnn")
        Call Abrir_Menu_Principal()
        Declara.Frm200x.Menu_Mov_OutrasFontes.PerformClick()
        Dim wTela = Declara.FrmOutrasFontesx
        If wItem = 2 Then wTela.Menu_FrmOutrasFontes_Parada.PerformClick() Else wTela.Menu_FrmOutrasFontes_Exclusao.PerformClick()
        Call Escolher_Funcionario(1)
        Declara.FrmListx.ListSele.SetItemChecked(0, True)
        Call Confirmar_Lista()
        Assert.True(wTela.cmdGravar.Visible)
        wTela.cmdGravar.PerformClick()
        Call Fechar_Telas()
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabreg WHERE op1 = 26", "tabreg", "FOLHAnnn")
        Assert.Equal(wFim, String.Join("", Declara.xTabREG.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("data1f")))))
    End Sub

    ' 3-4-5: the listing of the other sources, printed.
    <Fact>
    Public Sub OutrasFontes_3_4_5_listagem()
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, data1f, ref1, campotxt16, campotxt24) VALUES (1, 26, 1, '202401', '999999', 30000, '11222333000181', '300000')", "tabreg", "FOLHAnnn")
        Call Abrir_Menu_Principal()
        Declara.Frm200x.Menu_Mov_OutrasFontes.PerformClick()
        Declara.FrmOutrasFontesx.Menu_FrmOutrasFontes_Listagem.PerformClick()
        Declara.Frm400x.cmdIniciar.PerformClick()
        Dim wTexto = Imprimir_em_PDF()
        Call Fechar_Telas()
        Assert.Matches("00000001 +ANA SOUZA +11.222.333/0001-81 +01/2024 a \(em aberto\) +3.000,00 +300,00", wTexto)
    End Sub
    ' 3-6-1: the taker chosen in FrmList, the value of its invoice typed in FrmFun5 and recorded
    ' (none typed: 0).
    <Theory>
    <InlineData("1.500,00", "150000")>
    <InlineData("", "0")>
    Public Sub NF_Tomador_3_6_1_valor_gravado(wValor As String, wGravado As String)
        Gravar("INSERT INTO tabtoma (situacao, empresa, cnpj, cnpj_tipo, nome) VALUES ('A', 0, '33444555000166', '1', 'CONSTRUTORA ALFA')", "tabtoma", "folhafix")
        Call Abrir_Menu_Principal()
        Declara.Frm200x.Menu_Mov_NF_Tomador_Inclusao_Valor.PerformClick()
        Declara.FrmListx.ListSele.SetItemChecked(0, True)
        Call Confirmar_Lista()
        Dim wTela = Declara.FrmFun5x
        Assert.True(wTela.Visible)
        wTela.txtNovo.Text = wValor
        Using Responder("OK", "OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Call Fechar_Telas()
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabreg WHERE op1 = 27", "tabreg", "FOLHAnnn")
        Assert.Equal({"33444555000166", wGravado, "202403"}, {CStr(Declara.xTabREG.Rows(0)("campotxt16")), CStr(Declara.xTabREG.Rows(0)("ref1")), CStr(Declara.xTabREG.Rows(0)("folha"))})
    End Sub
    ' 3-6-5: the invoice values of the payroll's takers, printed.
    <Fact>
    Public Sub NF_Tomador_3_6_5_listagem()
        Gravar("INSERT INTO tabtoma (situacao, empresa, cnpj, cnpj_tipo, nome) VALUES ('A', 0, '33444555000166', '1', 'CONSTRUTORA ALFA')", "tabtoma", "folhafix")
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, ref1, campotxt16) VALUES (0, 202403, 27, 1, 150000, '33444555000166')", "tabreg", "FOLHAnnn")
        Call Abrir_Menu_Principal()
        Declara.Frm200x.Menu_Mov_NF_Tomador_Listagem.PerformClick()
        Declara.Frm400x.cmdIniciar.PerformClick()
        Dim wTexto = Imprimir_em_PDF()
        Call Fechar_Telas()
        Assert.Matches("03/2024 +33.444.555/0001-66 +CONSTRUTORA ALFA +1.500,00", wTexto)
    End Sub
    ' 3-D: without the verba (line 5) Iniciar asks for it; with verba 28, February as the base
    ' (BRUNO R$ 1.800,00 then, R$ 2.000,00 now: 11,11%) and line 9 (Gravar), BRUNO gets 200,00
    ' over his February salary and ANA, with no raise, nothing.
    <Fact>
    Public Sub Dissidio_3_D_diferenca_gravada()
        Gravar("INSERT INTO tabfolhas (folha, folhatipo, folhaseq, situacao) VALUES (202402, 'N', 1, 'L')", "tabfolhas", "FOLHAnnn")
        For Each wSalario In {({1, 500000}), ({2, 180000})}
            Gravar("INSERT INTO tabtotal (registro, folha, folhatipo, folhaseq, valor_salario) VALUES (" & wSalario(0) & ", 202402, 'N', 1, " & wSalario(1) & ")", "tabtotal", "FOLHAnnn")
            Gravar("INSERT INTO tabmov (empresa, situacao, registro, folha, verba, folhatipo, folhaseq, complemento, qtd, valor, lote, origem) VALUES (1, 'A', " & wSalario(0) & ", 202402, 1, 'N', 1, 0, 30, " & wSalario(1) & ", 0, 'C')", "tabmov", "FOLHAnnn")
        Next
        Call Abrir_Menu_Principal()
        Using Responder("Sim")
            Declara.Frm200x.Menu_Mov_DissidioDiferenca.PerformClick()
        End Using
        Dim wTela = Declara.Frm400x
        Using Responder("OK")
            wTela.cmdIniciar.PerformClick()
        End Using
        Assert.Contains(Mensagens, Function(m) m.Contains("Verba do Dissídio (Linha 5)"))
        Call Clicar(wTela.chk405)
        Call Teclar(Declara.FrmVerba0x, "TxtVerba", "28")
        Call Clicar(wTela.chk406)
        Dim wLista = Declara.FrmListx.ListSele
        wLista.SetItemChecked(wLista.Items.Cast(Of Object).ToList().FindIndex(Function(i) i.ToString().StartsWith("02/2024")), True)
        Call Confirmar_Lista()
        Assert.Equal("2024 - Fevereiro", wTela.lbl406b.Text)
        Call Clicar(wTela.chk409)
        Assert.Equal("Gravar a Diferença e Emitir Relatório", wTela.lbl409b.Text)
        Using Responder("OK")
            wTela.cmdIniciar.PerformClick()
        End Using
        Assert.True(Declara.FrmPRINTx.Visible)
        Call Fechar_Telas()
        Assert.Equal(20000L, Verbas(2, "N")(28))
        Assert.False(Verbas(1, "N").ContainsKey(28))
    End Sub
    ' 3-I-3 with no layout yet: the import shows the standard layout (26 columns); the
    ' registration typed again through line 8, Iniciar records the layout row.
    <Fact>
    Public Sub Importacao_3_I_3_layout_gravado()
        Call Abrir_Menu_Principal()
        Using Responder("OK")
            Declara.Frm200x.Menu_Mov_Importar_Layout.PerformClick()
        End Using
        Dim wTela = Declara.Frm400x
        Assert.Equal({"01 a 02", "03 a 04", "05 a 08", "09 a 14", "15 a 18", "19 a 26"}, {wTela.lbl405b.Text, wTela.lbl406b.Text, wTela.lbl407b.Text, wTela.lbl408b.Text, wTela.lbl409b.Text, wTela.lbl410b.Text})
        Call Clicar(wTela.chk408)
        Call Teclar(Declara.FrmTextox, "txtTexto", "09 a 14")
        Assert.Equal("09 a 14", wTela.lbl408b.Text)
        Using Responder("OK")
            wTela.cmdIniciar.PerformClick()
        End Using
        Call Fechar_Telas()
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabreg WHERE op1 = 31 AND op2 = 1", "tabreg", "FOLHAnnn")
        Assert.Equal({"0102 0304 0508", "0914 1518 1926"}, {CStr(Declara.xTabREG.Rows(0)("campotxt16")), CStr(Declara.xTabREG.Rows(0)("campotxt24"))})
    End Sub

    ' 3-I-1: the file chosen in FrmFile (one line: company 1, March 2024, ANA, verba 32, 150,00),
    ' line 6 Gravação; the listing has no error and the movement is written with lote 33001.
    <Fact>
    Public Sub Importacao_3_I_1_movimento_gravado()
        Gravar("INSERT INTO tabreg (registro, op1, op2, campotxt16, campotxt24) VALUES (0, 31, 1, '0102 0304 0508', '0914 1518 1926')", "tabreg", "FOLHAnnn")
        Dim wArquivo = IO.Path.Combine(Environment.CurrentDirectory, "movimento.txt")
        IO.File.WriteAllText(wArquivo, "01032024000001003200015000" & vbCrLf)
        Call Abrir_Menu_Principal()
        Declara.Frm200x.Menu_Mov_Importar_Importar.PerformClick()
        Dim wTela = Declara.Frm400x
        Call Escolher_Arquivo(wTela, wArquivo)
        Assert.Equal(wArquivo, wTela.lbl405b.Text)
        Call Clicar(wTela.chk406)
        Using Responder("Sim", "OK")
            wTela.cmdIniciar.PerformClick()
        End Using
        Call Fechar_Telas()
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabmov WHERE registro = 1 AND verba = 32", "tabmov", "FOLHAnnn")
        Assert.Equal({"15000", "33001"}, {CStr(Declara.xTabMOV.Rows(0)("valor")), CStr(Declara.xTabMOV.Rows(0)("lote"))})
    End Sub

    ' 3-I-2: the imported lotes (33001 and the PIS credit's 201009) erased, a typed one kept.
    <Fact>
    Public Sub Importacao_3_I_2_apaga_importados()
        For Each wLote In {33001, 201009, 0}
            Gravar("INSERT INTO tabmov (empresa, situacao, registro, folha, verba, folhatipo, folhaseq, complemento, qtd, valor, lote, origem) VALUES (1, 'A', 1, 202403, 32, 'N', 1, 0, 0, 1000, " & wLote & ", 'M')", "tabmov", "FOLHAnnn")
        Next
        Call Abrir_Menu_Principal()
        Using Responder("Sim", "OK")
            Declara.Frm200x.Menu_Mov_Importar_Cancelar_Ultima.PerformClick()
        End Using
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabmov", "tabmov", "FOLHAnnn")
        Assert.Equal({"0"}, Declara.xTabMOV.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("lote"))).ToArray())
    End Sub
    ' 3-E-1 and 3-E-2: the file chosen in FrmFile, Gravação; Madis writes the meals (verba 341)
    ' of each employee, its last line too, Escala MP the change of cost centre (tabreg 1/11) of its
    ' second record (its file ends with a trailer record that is not read).
    <Theory>
    <InlineData("Madis")>
    <InlineData("EscalaMP")>
    Public Sub Importacao_especial_3_E_1_e_3_E_2(wImportacao As String)
        Dim wArquivo = IO.Path.Combine(Environment.CurrentDirectory, wImportacao & ".txt")
        If wImportacao = "Madis" Then
            IO.File.WriteAllText(wArquivo, String.Join("", {"01", "01"}.Select(Function(q) "01" & "0000000000000002" & Space(6) & q & vbCrLf)))
        Else
            Dim wLinha = Function(r As String) "001" & "01032024" & "0800" & r & "001001" & "01032024" & "31032024" & "001" & "1.01".PadRight(16) & "1.02".PadRight(16) & Space(48) & vbCrLf
            IO.File.WriteAllText(wArquivo, wLinha("00000001") & wLinha("00000002") & wLinha("00000002"))
        End If
        Call Abrir_Menu_Principal()
        If wImportacao = "Madis" Then Declara.Frm200x.Menu_Mov_ImportarEspecial_MadisRefeitorio.PerformClick() Else Declara.Frm200x.Menu_Mov_ImportarEspecial_EscalaMP.PerformClick()
        Dim wTela = Declara.Frm400x
        Call Escolher_Arquivo(wTela, wArquivo)
        Call Clicar(wTela.chk406)
        Using Responder("Sim", "OK")
            wTela.cmdIniciar.PerformClick()
        End Using
        Call Fechar_Telas()
        If wImportacao = "Madis" Then
            Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabmov WHERE verba = 341", "tabmov", "FOLHAnnn")
            Assert.Equal({"2", "2"}, {CStr(Declara.xTabMOV.Rows(0)("registro")), CStr(Declara.xTabMOV.Rows(0)("qtd"))})
        Else
            Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabreg WHERE op1 = 1 AND op2 = 11", "tabreg", "FOLHAnnn")
            Assert.Equal({"2", "20240301", "1.01", "1.02"}, {CStr(Declara.xTabREG.Rows(0)("registro")), CStr(Declara.xTabREG.Rows(0)("data1i")), CStr(Declara.xTabREG.Rows(0)("campotxt16")), CStr(Declara.xTabREG.Rows(0)("campotxt24"))})
        End If
    End Sub
    ' 3-E-1 listing only: a line of another company (registration 1) after BRUNO's is listed
    ' without a name, not with BRUNO's.
    <Fact>
    Public Sub Importacao_especial_3_E_1_linha_de_outra_empresa_sem_nome()
        Dim wArquivo = IO.Path.Combine(Environment.CurrentDirectory, "Madis2.txt")
        IO.File.WriteAllText(wArquivo, "01" & "0000000000000002" & Space(6) & "01" & vbCrLf & "02" & "0000000000000001" & Space(6) & "01" & vbCrLf)
        Call Abrir_Menu_Principal()
        Declara.Frm200x.Menu_Mov_ImportarEspecial_MadisRefeitorio.PerformClick()
        Call Escolher_Arquivo(Declara.Frm400x, wArquivo)
        Using Responder("Não")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Call Fechar_Telas()
        Dim wTexto As String = String.Join(vbLf, Declara.mLinhas.Take(Declara.ELmLinhas + 1))
        Assert.Matches("0000000000000002-BRUNO", wTexto)
        Assert.Matches("0000000000000001- {23}0341", wTexto)
    End Sub
    ' 3-E-3: the file of commissions by CPF chosen in FrmFile (ANA, R$ 123,45), Gravação; the
    ' commission (verba 15) is written to ANA.
    <Fact>
    Public Sub Importacao_especial_3_E_3_comissao_pelo_CPF()
        Dim wArquivo = IO.Path.Combine(Environment.CurrentDirectory, "comissao.txt")
        IO.File.WriteAllText(wArquivo, "529.982.247-25 " & Space(3) & "000000012345" & vbCrLf)
        Call Abrir_Menu_Principal()
        Declara.Frm200x.Menu_Mov_ImportarEspecial_Comissao.PerformClick()
        Dim wTela = Declara.Frm400x
        Call Escolher_Arquivo(wTela, wArquivo)
        Call Clicar(wTela.chk406)
        Using Responder("Sim", "OK")
            wTela.cmdIniciar.PerformClick()
        End Using
        Call Fechar_Telas()
        Assert.Equal(12345L, Verbas(1, "N")(15))
    End Sub
    ' 3-E-4 and 3-E-5: the file chosen in FrmFile, Gravação; Ponto Palas (a workbook: ANA with 2
    ' absences, verba 132, and R$ 50,00 in verba 202) and PontoMais (the company's CNPJ, ANA, 10
    ' hours of verba 80; a blank last line) write ANA's movement.
    <Theory>
    <InlineData("Palas")>
    <InlineData("PontoMais")>
    Public Sub Importacao_especial_3_E_4_e_3_E_5(wImportacao As String)
        Dim wArquivo = IO.Path.Combine(Environment.CurrentDirectory, wImportacao & ".xml")
        If wImportacao = "Palas" Then
            IO.File.WriteAllText(wArquivo, "<?xml version=""1.0""?><Workbook xmlns=""urn:schemas-microsoft-com:office:spreadsheet"" xmlns:ss=""urn:schemas-microsoft-com:office:spreadsheet""><Worksheet ss:Name=""WorkSheet""><Table>" &
                "<Row ss:Index=""2""><Cell ss:Index=""1""><Data ss:Type=""String"">ANA SOUZA</Data></Cell><Cell ss:Index=""2""><Data ss:Type=""Number"">1</Data></Cell>" &
                "<Cell ss:Index=""5""><Data ss:Type=""String"">2</Data></Cell><Cell ss:Index=""8""><Data ss:Type=""String"">50,00</Data></Cell></Row></Table></Worksheet></Workbook>")
        Else
            IO.File.WriteAllText(wArquivo, "11222333000181" & "000001" & "0080" & "0000001000" & Space(8) & vbCrLf & vbCrLf)
        End If
        Call Abrir_Menu_Principal()
        If wImportacao = "Palas" Then Declara.Frm200x.Menu_Mov_ImportarEspecial_PontoPalas2021.PerformClick() Else Declara.Frm200x.Menu_Mov_ImportarEspecial_PontoMais.PerformClick()
        Dim wTela = Declara.Frm400x
        Call Escolher_Arquivo(wTela, wArquivo)
        Call Clicar(wTela.chk406)
        Assert.Equal("GRAVAR no Lannelor", wTela.lbl406b.Text)
        Using Responder("Sim", "OK")
            wTela.cmdIniciar.PerformClick()
        End Using
        Call Fechar_Telas()
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabmov WHERE registro = 1 ORDER BY verba", "tabmov", "FOLHAnnn")
        Dim wMov = String.Join(" ", Declara.xTabMOV.Rows.Cast(Of DataRow).Select(Function(r) r("verba") & ":" & r("qtd") & "/" & r("valor")))
        Assert.Equal(If(wImportacao = "Palas", "132:2/0 202:0/5000", "80:1000/0"), wMov)
    End Sub

    ' 3-E-4 Ponto Palas with a second row of a registration not in the register (9): that row is
    ' not written, neither under ANA (the row read before it) nor at all.
    <Fact>
    Public Sub Importacao_especial_3_E_4_sem_a_linha_de_matricula_inexistente()
        Dim wArquivo = IO.Path.Combine(Environment.CurrentDirectory, "Palas9.xml")
        IO.File.WriteAllText(wArquivo, "<?xml version=""1.0""?><Workbook xmlns=""urn:schemas-microsoft-com:office:spreadsheet"" xmlns:ss=""urn:schemas-microsoft-com:office:spreadsheet""><Worksheet ss:Name=""WorkSheet""><Table>" &
            "<Row ss:Index=""2""><Cell ss:Index=""1""><Data ss:Type=""String"">ANA SOUZA</Data></Cell><Cell ss:Index=""2""><Data ss:Type=""Number"">1</Data></Cell><Cell ss:Index=""5""><Data ss:Type=""String"">2</Data></Cell></Row>" &
            "<Row ss:Index=""3""><Cell ss:Index=""1""><Data ss:Type=""String"">OUTRO</Data></Cell><Cell ss:Index=""2""><Data ss:Type=""Number"">9</Data></Cell><Cell ss:Index=""5""><Data ss:Type=""String"">3</Data></Cell></Row></Table></Worksheet></Workbook>")
        Call Abrir_Menu_Principal()
        Declara.Frm200x.Menu_Mov_ImportarEspecial_PontoPalas2021.PerformClick()
        Dim wTela = Declara.Frm400x
        Call Escolher_Arquivo(wTela, wArquivo)
        Call Clicar(wTela.chk406)
        Using Responder("OK", "Sim", "OK")
            wTela.cmdIniciar.PerformClick()
        End Using
        Call Fechar_Telas()
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabmov ORDER BY registro, verba", "tabmov", "FOLHAnnn")
        Assert.Equal("1:132:2", String.Join(" ", Declara.xTabMOV.Rows.Cast(Of DataRow).Select(Function(r) r("registro") & ":" & r("verba") & ":" & r("qtd"))))
    End Sub

    ' 3-E-7 Mov HBR: the time records' workbook (layout 1: ANA with 2 absences, 10:30 night hours and
    ' a balance of R$ 150,00) listed in the print window and, with line 6, written in ANA's movement.
    <Fact>
    Public Sub Importacao_especial_3_E_7_HBR()
        Dim wArquivo = IO.Path.Combine(Environment.CurrentDirectory, "HBR.xml")
        IO.File.WriteAllText(wArquivo, "<?xml version=""1.0""?><Workbook xmlns=""urn:schemas-microsoft-com:office:spreadsheet"" xmlns:ss=""urn:schemas-microsoft-com:office:spreadsheet""><Worksheet ss:Name=""WorkSheet""><Table>" &
            "<Row ss:Index=""2""><Cell ss:Index=""1""><Data ss:Type=""Number"">1</Data></Cell><Cell ss:Index=""2""><Data ss:Type=""String"">ANA SOUZA</Data></Cell>" &
            "<Cell ss:Index=""3""><Data ss:Type=""String"">2</Data></Cell><Cell ss:Index=""4""><Data ss:Type=""String"">10:30</Data></Cell><Cell ss:Index=""6""><Data ss:Type=""String"">150,00</Data></Cell></Row></Table></Worksheet></Workbook>")
        Call Abrir_Menu_Principal()
        Declara.Frm200x.Menu_Mov_ImportarEspecial_HBR.PerformClick()
        Dim wTela = Declara.Frm400x
        Call Escolher_Arquivo(wTela, wArquivo)
        Call Clicar(wTela.chk406)
        Using Responder("Sim", "OK")
            wTela.cmdIniciar.PerformClick()
        End Using
        Dim wTexto = Imprimir_em_PDF()
        Call Fechar_Telas()
        Assert.Matches("ANA SOUZA[\s\S]*2 +10:30 +150,00", wTexto)
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabmov WHERE registro = 1 ORDER BY verba", "tabmov", "FOLHAnnn")
        Dim wMov = String.Join(" ", Declara.xTabMOV.Rows.Cast(Of DataRow).Select(Function(r) r("verba") & ":" & r("qtd") & "/" & r("valor")))
        Assert.Equal("21:1030/0 73:0/15000 132:2/0", wMov)
    End Sub

    ' 3-E-8: the food basket (R$ 132,14, no absence last month) of the employees of union 2 (ANA,
    ' absent only this month; CARLA, absent one day last month, 75%), written in verba 1036 with
    ' line 6.
    <Fact>
    Public Sub Importacao_especial_3_E_8_cesta_basica()
        Gravar("UPDATE tabcad SET sindicatow = 2 WHERE registro = 1", "tabcad", "FOLHAnnn")
        Gravar("INSERT INTO tabcad (situacao, registro, empresa, nome, funcao, funcaow, tiposalw, salariow, horastrabw, horariow, vinculo, datanascimento, dataadmissao, cpf, sindicatow) VALUES ('A', 3, 1, 'CARLA DIAS', 2, 2, 'M', 200000, 220, 1, 10, '19920101', '20230801', '39053344705', 2)", "tabcad", "FOLHAnnn")
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, data1f) VALUES (3, 202402, 21, 1, '20240215', '20240215')", "tabreg", "FOLHAnnn")
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, data1f) VALUES (1, 202403, 21, 1, '20240305', '20240305')", "tabreg", "FOLHAnnn")
        Call Abrir_Menu_Principal()
        Declara.Frm200x.Menu_Mov_ImportarEspecial_PE_Cesta.PerformClick()
        Dim wTela = Declara.Frm400x
        Call Clicar(wTela.chk406)
        Assert.Equal("Listagem com GRAVAÇÃO", wTela.lbl406b.Text)
        Using Responder("OK")
            wTela.cmdIniciar.PerformClick()
        End Using
        Call Fechar_Telas()
        Assert.Equal(New Dictionary(Of Integer, Long) From {{1036, 13214}}, Verbas(1, "N"))
        Assert.Empty(Verbas(2, "N"))
        Assert.Equal(New Dictionary(Of Integer, Long) From {{1036, 9910}}, Verbas(3, "N"))
    End Sub
End Class

''' <summary>The steps of the screens the menu opens, as a user does them.</summary>
Public Module Telas_do_Movimento

    ''' <summary>
    ''' 5-1-2 from the main menu: ANA with 40% of advance, one advance a month (parameter 041,
    ''' not yet among the seeds).
    ''' </summary>
    Public Sub Calcular_Adiantamento()
        Gravar("UPDATE tabcad SET peradiantaw = 40 WHERE registro = 1", "tabcad", "FOLHAnnn")
        Gravar("INSERT INTO tabparat (codigo, empresa, resposta) VALUES (41, 0, '1')", "tabparat", "folhafix")
        Call SR_Leitura.Leitura_TabParaT(0)
        Call Abrir_Menu_Principal()
        Declara.Frm200x.Menu_Calculo_Adiantamento_Calcular.PerformClick()
        Using Responder("OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Call Fechar_Telas()
        Call Abrir_Menu_Principal()
    End Sub

    ''' <summary>Text typed in a box of a form and Enter (the box's KeyPress handler).</summary>
    Public Sub Teclar(wTela As System.Windows.Forms.Form, wCaixa As String, wTexto As String)
        Dim wControle = wTela.Controls.Find(wCaixa, True)(0)
        wControle.Text = wTexto
        Dim wTecla = wTela.GetType().GetMethod(wCaixa & "_KeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        wTecla.Invoke(wTela, {wControle, New System.Windows.Forms.KeyPressEventArgs(ChrW(13))})
        Call Esperar_Tela()
    End Sub

    ''' <summary>FrmList's Confirmar on the lines marked.</summary>
    Public Sub Confirmar_Lista()
        Declara.FrmListx.cmdFinal.PerformClick()
        Call Esperar_Tela()
    End Sub

End Module
