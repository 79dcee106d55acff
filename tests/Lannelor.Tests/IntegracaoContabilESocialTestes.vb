''' <summary>
''' 1-7-I-6's verbas with both accounts and 7-I balanced, S-2 (admissions without
''' receipt) beside a contributor's S-2300, E-X-C-E on the address changed in its own month.
''' </summary>
Public Class IntegracaoContabilESocialTestes
    Implements IClassFixture(Of Servidor_eSocial)

    Public Sub New(wServidor As Servidor_eSocial)
        Call Empresa_no_eSocial(wServidor)
    End Sub

    ' 1-7-I > 6- Contas das Verbas: the debit and the credit account typed for the verbas chosen;
    ' 7-I on the calculated payroll then writes both sides of each verba: debits equal credits.
    <Fact>
    Public Sub Contas_debito_e_credito_pelo_menu_1_7_I_6_e_7_I_sem_diferenca()
        Gravar("INSERT INTO tabparat (codigo, descricao, empresa, nivel, resposta, tamanhomaxresposta) VALUES (7, '', 1, 99, 'GESTOR', 1)", "tabparat", "folhafix")
        ' The company's FGTS and INSS accounts (tabreg 104: 21/22 FGTS debit/credit, 11/12 INSS).
        For Each wConta In {"21|3201", "22|2201", "11|3202", "12|2202"}
            Gravar("INSERT INTO tabreg (registro, op1, op2, campotxt24, campotxt16) VALUES (0, 104, " & Split(wConta, "|")(0) & ", '" & Split(wConta, "|")(1) & "', '')", "tabreg", "FOLHAnnn")
        Next
        Using Responder("OK", "OK", "OK")
            Call Calcular_Folha()
        End Using
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "OK")
            wMenu.Menu_Cadastro_TabAuxiliares_IntegracaoContabil.PerformClick()
        End Using
        Declara.FrmContabilx.Menu_ContaContabil_VERBAS.PerformClick()
        Dim wTela = System.Windows.Forms.Application.OpenForms.OfType(Of FrmContabil2).Single()
        wTela.Menu_Conta2_Inclusao.PerformClick()
        For Each wContas In {"0001 0002 0032|3.1.01|2.1.01", "0101 0120|2.1.01|2.1.05"}
            For Each wVerba In Split(Split(wContas, "|")(0))
                wTela.cmdVerbas.PerformClick()
                Declara.FrmVerba0x.TxtVerba.Text = wVerba
                Tecla(Declara.FrmVerba0x, "TxtVerba", ChrW(13))
            Next
            wTela.txtConta.Text = Split(wContas, "|")(1)
            wTela.txtContaC.Text = Split(wContas, "|")(2)
            Using Responder("OK", "OK")
                wTela.cmdGravar.PerformClick()
            End Using
        Next
        wTela.cmdVoltar.PerformClick()
        Declara.FrmContabilx.cmdVoltar.PerformClick()
        Using Responder("OK", "OK")
            wMenu.Menu_Conexoes_Contabil.PerformClick()
        End Using
        Using Responder("OK", "OK", "OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Dim wLinhas = IO.File.ReadAllLines(IO.Directory.GetFiles(".").Single(Function(f) IO.Path.GetFileName(f).StartsWith("C:\001\INFORM")))
        ' Credit, debit (20 each) and value (cents) at 129: each verba on both sides, as 7-I reads them.
        Assert.Equal({"2.1.01//000000000500000", "/3.1.01/000000000500000", "2.1.01//000000000193333", "/3.1.01/000000000193333",
                      "2.1.01//000000000020000", "/3.1.01/000000000020000", "2.1.05//000000000068962", "/2.1.01/000000000068962",
                      "2.1.05//000000000033515", "/2.1.01/000000000033515"}, wLinhas.Take(10).Select(Function(l) Trim(Mid(l, 49, 20)) & "/" & Trim(Mid(l, 69, 20)) & "/" & Mid(l, 129, 15)))
        Assert.DoesNotContain(Mensagens, Function(m) m.Contains("10339"))
        Call Fechar_Telas()
    End Sub

    ' S-2 with a contributor (CI 2, its S-2300 flagged C) in the base: BRUNO (registration 2)
    ' still gets his missing S-2200, as ANA hers.
    <Fact>
    Public Sub Gerador_S2_nao_toma_o_S2300_do_contribuinte_pela_admissao()
        Call SR_Preenche.Preenche_eSocial_ID_Inicial("2300", "000002")
        Call SR_Gravacao.Gravacao_TabeSocial(Declara.wwsNew(1), "0", "2300", 2, "", "I=" & Declara.HojeInvertido, "C")
        Using Responder("OK")
            Painel_eSocial().Menu_F300_Gerenciamento_Suporte_NAO_PERIODICOS_SEM_RECIBO.PerformClick()
        End Using
        Assert.Equal({1L, 2L}, Remessas("2200").Select(Function(r) CLng(r("codigo1"))))
        Call Fechar_Telas()
    End Sub

    ' ANA registered in March; her address changed by 1-2-4-E in March (the same data1i) to
    ' "RUAA DIREITA": E-X-C-E tests the new one and refuses its street type.
    <Fact>
    Public Sub Correcao_de_enderecos_E_X_C_E_testa_o_endereco_mudado_no_mes()
        Gravar("UPDATE tabreg SET data1i = '20240301' WHERE op1 = 1 AND op2 = 61", "tabreg", "FOLHAnnn")
        Dim wMenu = Abrir_Menu_Principal()
        wMenu.Menu_Cadastro_Funcionarios_Mudancas_Endereco.PerformClick()
        Call Escolher_Funcionario(1)
        Declara.FrmEnderecox.txtEndereco.Text = "RUAA DIREITA" : Declara.FrmEnderecox.lblBairro1.Text = "000902 - CENTRO"
        Using Responder("OK", "OK")
            Declara.FrmEnderecox.cmdGravar.PerformClick()
        End Using
        Using Responder("OK", "OK")
            wMenu.Menu_eSocial_Testes_Anteriores_Teste_Correcoes_Enderecos.PerformClick()
        End Using
        Assert.Matches("000001 - -ANA SOUZA +Endereço: RUAA DIREITA +>> Ve.+que Tipo Logradouro", Imprimir_em_PDF())
        Call Fechar_Telas()
    End Sub
End Class
