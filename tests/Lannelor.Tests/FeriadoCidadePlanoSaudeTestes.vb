''' <summary>
''' From the main menu behind the start's checks: a holiday linked to a
''' city (1-7-8) and a health plan's discount verba (1-7-S > 6) that the payroll then discounts.
''' </summary>
Partial Public Class CadastroTestes

    ' 1-7-8 > Incluir with parameter 3 = S: the city chosen on "VINCULAR uma CIDADE ao FERIADO"
    ' comes back to the holiday's screen and is written after its date.
    <Fact>
    Public Sub Feriado_vinculado_a_uma_cidade_pelo_menu_1_7_8()
        Call Parametros(3, "S")
        Gravar("INSERT INTO tabtab (acesso, tabela, situacao, codigo, nome) VALUES (901, 1, 'A', '3550308', 'SAO PAULO')", "tabtab", "folhafix")
        Declara.ELCidades = 0
        Declara.Frm200x.Menu_Cadastro_TabAuxiliares_Feriados.PerformClick()
        Dim wTela = Declara.FrmFeriadox
        wTela.Menu_FrmFeriado_Incluir.PerformClick()
        wTela.txtData.Text = "20112024"
        wTela.cmdCidade.PerformClick()
        Marcar_e_Confirmar("000901")
        Assert.Equal("000901 - SAO PAULO", wTela.lblCidade2.Text)
        Assert.Equal(0, Declara.ELop)
        Using Responder("OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabtab WHERE tabela = 6", "tabtab", "folhafix")
        Assert.Equal("20241120-000901", Declara.xTabTab.Rows.Cast(Of DataRow).Single()("nome"))
        Assert.Contains(wTela.ListFeriados.Items.Cast(Of String), Function(l) l.Contains("20/11/2024   SAO PAULO"))
    End Sub

    ' 1-7-S > 6- Verbas Associadas: verba 150 typed for the plan chosen is written in columns
    ' 21-24 of its textomemo (the CNPJ kept before); ANA in the plan (R$ 300,00 for all ages)
    ' then has it discounted by 5-2: net 4.146,04 - 300,00.
    <Fact>
    Public Sub Verba_do_plano_de_saude_pelo_menu_1_7_S_6_descontada_no_calculo()
        Gravar("INSERT INTO tabverba (codigo, nomec, nomer, sinal, unidade, incidencia, ferias, rescisao, [13sal], [13sala], receita, indicadort, situacao, formula, verbasbase) VALUES (150, 'PLANO DE SAUDE', 'PLANO SAUDE', '-', 'V', 'NNNNN', 'NAO', 'NAO', 'NAO', 'NAO', 'NNNNNNNNNN', 'NNNNNNNNNNNNNNNNNNN', 'A', '*', '*')", "tabverba", "folhafix")
        Gravar("INSERT INTO tabtab (acesso, situacao, tabela, codigo, nome, textomemo) VALUES (931, 'A', 22, '1', 'UNIMED TOTAL', '11222333000181')", "tabtab", "folhafix")
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, data1f, ref1, ref2) VALUES (0, 32, 931, '20240101', '0', 30000, 999)", "tabreg", "FOLHAnnn")
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, data1f) VALUES (1, 32, 931, '20240101', '0')", "tabreg", "FOLHAnnn")
        Declara.Frm200x.Menu_Cadastro_TabAuxiliares_PlanoSaude.PerformClick()
        Declara.FrmTABTABx.Menu_FrmTab_Verbas.PerformClick()
        Marcar_e_Confirmar("000931")
        Using Responder("OK")
            Digitar_FrmTexto("150")
        End Using
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabtab WHERE acesso = 931", "tabtab", "folhafix")
        Assert.Equal("11222333000181" & Space(6) & "0150", Declara.xTabTab.Rows(0)("textomemo"))
        ' 1-7-S Alterar of the plan keeps its verba after the CNPJ shown.
        Declara.Frm200x.Menu_Cadastro_TabAuxiliares_PlanoSaude.PerformClick()
        Declara.FrmTABTABx.Menu_FrmTab_Alterar.PerformClick()
        Clicar_na_Lista("000931")
        Assert.Equal("11222333000181", Declara.FrmTABTABx.txtTAB3.Text)
        Declara.FrmTABTABx.txtTAB2.Text = "UNIMED MAIS"
        Declara.FrmTABTABx.chkPlanoFun.Checked = True
        Using Responder("OK")
            Declara.FrmTABTABx.cmdGravar.PerformClick()
        End Using
        Assert.Equal("UNIMED MAIS|11222333000181" & Space(6) & "0150", String.Join("|", {"nome", "textomemo"}.Select(Function(c) RTrim(Linha("SELECT * FROM tabtab WHERE acesso = 931", "folhafix")(c)))))

        Declara.ELselVerbas = 0
        Using Responder("OK", "OK", "OK")
            Call Calcular_Folha()
        End Using
        Assert.Equal(30000L, Verbas(1, "N")(150))
        Assert.Equal(384604.0, CDbl(Total(1, "N")("valor_liquido")))
    End Sub
End Class
