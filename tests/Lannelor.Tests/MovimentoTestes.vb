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
        ' The day verbas' base (i20's seed fix): the day's salary alone.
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
    ' 4-1: verba 30 chosen in FrmVerba0, ANA in FrmFun1, period without end, R$ 150,00, integral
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
        wTela.txtDataFinal.Text = "99/9999"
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
    <Fact>
    Public Sub Adiantamento_5_1_2_calculado_e_5_1_1_informado()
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

    ' 5-1-7: the receipt of the advance, printed.
    <Fact>
    Public Sub Adiantamento_5_1_7_recibo()
        Call Calcular_Adiantamento()
        Declara.Frm200x.Menu_Calculo_Adiantamento_Recibo.PerformClick()
        Using Responder("OK", "OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Dim wTexto = Imprimir_em_PDF()
        Call Fechar_Telas()
        Assert.Contains("ANA SOUZA", wTexto)
        Assert.Matches("ADIANTAMENTO.*2.000,00", wTexto)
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
    ' 3-3: ANA's verba 32 of February (R$ 100,00) goes to verba 31 of March, lote 90001.
    <Fact>
    Public Sub Movimento_3_3_transferencia()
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
        wTela.cmdVerbaOrigem.PerformClick()
        Call Teclar(Declara.FrmVerba0x, "TxtVerba", "32")
        wTela.cmdVerbaDestino.PerformClick()
        Call Teclar(Declara.FrmVerba0x, "TxtVerba", "31")
        wTela.ListMovT.SetItemChecked(0, True)
        Using Responder("Não", "OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Call Fechar_Telas()
        Assert.Equal(10000L, Verbas(1, "N")(31))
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
