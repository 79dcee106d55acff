''' <summary>
''' 1-5-2-4: the contributors' listing after another report of the session.
''' </summary>
Partial Public Class ContribuintesIndividuaisTestes

    ' 6-1-1 of the calculated payroll, then 1-5-2-4 with the month's totals (line 8): CARLOS's
    ' service (no branch) shows its ISS, and the net takes it off: 3.000,00 - 150,00 - 375,00; the
    ' month, the last one listed, closes with those amounts.
    <Fact>
    Public Sub Listagem_do_1_5_2_4_depois_da_folha_mostra_o_ISS()
        Gravar("INSERT INTO tabcim (situacao, registro, folha, datamov, valor, valoriss, valorinss, historico, cnpj, centrocusto, filial, cpf) VALUES ('A', 5, 202403, '20240315', 300000, 15000, 37500, 'PINTURA', '0', 'ADM', '0', '39053344705')", "tabcim", "FOLHAnnn")
        Using Responder("OK", "OK", "OK")
            Call Calcular_Folha()
            Declara.Frm200x.Menu_Relatorios_FolhaMes_Folha.PerformClick()
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Declara.Frm200x.Menu_Cadastro_CI_Movimento.PerformClick()
        Using Responder("OK", "OK", "OK")
            Declara.FrmCImx.Menu_FrmCIm_Listagem.PerformClick()
            Clicar(Declara.Frm400x.chk408)
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Dim wLinha = Declara.FrmPRINTx.ListPrint.Items.Cast(Of String).FirstOrDefault(Function(l) l.Contains("CARLOS PINTOR"))
        Assert.Matches("3\.000,00 +150,00 +0,00 +375,00 +0,00 +2\.475,00", wLinha)
        Assert.Contains(Declara.FrmPRINTx.ListPrint.Items.Cast(Of String), Function(l) l.Contains("TOTAL MES") And l.Contains("2.475,00"))
    End Sub

    ' 1-5-2-4 over March and April with the month's totals: CARLOS's April income from another
    ' source (1-5-3, not listed) closes no month, so March's TOTAL MES, with its amounts, is the last.
    <Fact>
    Public Sub Listagem_do_1_5_2_4_com_outra_fonte_fecha_o_mes_listado()
        Gravar("INSERT INTO tabcim (situacao, registro, folha, datamov, valor, valoriss, valorinss, historico, cnpj, centrocusto, filial, cpf) VALUES ('A', 5, 202403, '20240315', 300000, 15000, 37500, 'PINTURA', '0', 'ADM', '0', '39053344705')", "tabcim", "FOLHAnnn")
        Gravar("INSERT INTO tabcim (situacao, registro, folha, datamov, valor, valorinss, historico, cnpj, centrocusto, filial, cpf) VALUES ('A', 5, 202404, '20240410', 200000, 22000, 'OUTRAS FONTES', '11222333000181', '0', '0', '39053344705')", "tabcim", "FOLHAnnn")
        Declara.Frm200x.Menu_Cadastro_CI_Movimento.PerformClick()
        Using Responder("OK", "OK", "OK")
            Declara.FrmCImx.Menu_FrmCIm_Listagem.PerformClick()
            Clicar(Declara.Frm400x.chk408)
            Declara.Frm400x.lbl404b.Text = "01/03/2024 a 30/04/2024"
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Assert.Contains("2.475,00", Declara.FrmPRINTx.ListPrint.Items.Cast(Of String).Last(Function(l) l.Contains("TOTAL MES")))
    End Sub

    ' 1-2-4-P-9 by cost centre (line 1 = 03), then 1-5-2-4: CARLOS's service still shows its ISS.
    <Fact>
    Public Sub Listagem_do_1_5_2_4_depois_dos_planos_por_centro_de_custo_mostra_o_ISS()
        Gravar("INSERT INTO tabcim (situacao, registro, folha, datamov, valor, valoriss, valorinss, historico, cnpj, centrocusto, filial, cpf) VALUES ('A', 5, 202403, '20240315', 300000, 15000, 37500, 'PINTURA', '0', 'ADM', '0', '39053344705')", "tabcim", "FOLHAnnn")
        Using Responder("OK", "OK", "OK")
            Declara.Frm200x.Menu_Cadastro_Funcionarios_Mudancas_PlanoSaude_Listagem.PerformClick()
            Clicar(Declara.Frm400x.chk401)
            Escolher_na_Lista("03")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Declara.FrmPRINTx.Hide()
        Call SR_LOAD.Load_Frm200()
        Declara.Frm200x.Menu_Cadastro_CI_Movimento.PerformClick()
        Using Responder("OK", "OK", "OK")
            Declara.FrmCImx.Menu_FrmCIm_Listagem.PerformClick()
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Dim wLinha = Declara.FrmPRINTx.ListPrint.Items.Cast(Of String).FirstOrDefault(Function(l) l.Contains("CARLOS PINTOR"))
        Assert.Matches("3\.000,00 +150,00 +0,00 +375,00 +0,00 +2\.475,00", wLinha)
    End Sub

End Class
