''' <summary>
''' 2-1-7-3 with 20-day vacations, the termination of the open month without the
''' questions of the payrolls not closed, and the Gerador de Arquivo's separated columns.
''' </summary>
Public Class FeriasRescisaoGeradorArquivoTestes

    Public Sub New()
        Call Empresa_com_Dois_Funcionarios()
    End Sub

    ' 2-1-7-3: ANA (admitted 06/01/2020) took 20 days in 07/2021 and 20 in 07/2022 (10 sold each
    ' year): the second, marked, stays in the period 2021/2022 typed (the first's is complete).
    <Fact>
    Public Sub Periodo_aquisitivo_de_ferias_de_20_dias()
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, data1f, data2i, data2f) VALUES (1, 202107, 3, 1, '20210701', '20210720', '20200106', '20210105')", "tabreg", "FOLHAnnn")
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, data1f, data2i, data2f) VALUES (1, 202207, 3, 1, '20220701', '20220720', '20210106', '20220105')", "tabreg", "FOLHAnnn")
        Dim wMenu = Abrir_Menu_Principal()
        wMenu.Menu_Eventuais_FERIAS_AJUSTES_PERIODO_AQUISITIVO.PerformClick()
        Call Escolher_Funcionario(1)
        Using Responder("OK")
            Call Marcar_e_Confirmar("Gozo: 01/07/2022")
        End Using
        Assert.Contains(Mensagens, Function(m) m.Contains("AJUSTADO"))
        Assert.Equal({"20210701-20210720 20200106-20210105 202107", "20220701-20220720 20210106-20220105 202207"}, FeriasTestes.Ferias_de(1))
        Fechar_Telas()
    End Sub

    ' 2-3-3: BRUNO (admitted 01/08/2023) dismissed on 15/03/2024, in his first acquisition period:
    ' no question about the payroll of March, open (10198, 10101); the salary balance (his
    ' absence of 12/03 removed) 1.000,00.
    <Fact>
    Public Sub Rescisao_sem_perguntar_pela_folha_do_mes()
        Gravar("UPDATE tabcad SET situacao = 'D', datademissao = '20240315', dataavisoprevio = '20240315', motivodemissao = 11 WHERE registro = 2", "tabcad", "FOLHAnnn")
        Gravar("DELETE FROM tabreg WHERE registro = 2 AND op1 = 21", "tabreg", "FOLHAnnn")
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "OK", "OK")
            Call RescisaoEventuaisTestes.Calcular_Rescisao(wMenu, "000002 - BRUNO LIMA")
        End Using
        Assert.DoesNotContain(Mensagens, Function(m) m.Contains("NÃO FECHADA"))
        Assert.Contains(Mensagens, Function(m) m.Contains("FINAL DO CÁLCULO DA RESCISÃO"))
        Assert.Equal(100000L, Verbas(2, "R")(10))
        Fechar_Telas()
    End Sub

    ' 6-2-2 with ";": name, salary (right-aligned), father (empty), mother and admission, each
    ' column its own; then 6-2-1 has its own title again.
    <Fact>
    Public Sub Gerador_de_Arquivo_com_separador_e_titulo_do_relatorio()
        Gravar("UPDATE tabcad SET nomemae = 'MARIA SOUZA' WHERE registro = 1", "tabcad", "FOLHAnnn")
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "OK")
            wMenu.Menu_Relatorios_GeraR_Arquivo.PerformClick()
        End Using
        Escolher_na_Lista("000000")
        Dim wGera = Declara.FrmGeraRx
        For Each wColuna In {"NOME", "SALARIOW", "NOMEPAI", "NOMEMAE", "DATAADMISSAO"}
            wGera.cmdCampos.PerformClick()
            Escolher_na_Lista(wColuna)
        Next
        wGera.chkTXT4.Checked = True
        Using Responder("Sim")
            wGera.cmdGravar.PerformClick()
        End Using
        Digitar("COLUNAS.TXT", "OK")
        Assert.Contains("ANA SOUZA;5.000,00;;MARIA SOUZA;06/01/2020", IO.File.ReadAllLines("COLUNAS.TXT"))
        Using Responder("OK", "OK")
            wGera.cmdVoltar.PerformClick()
            wMenu.Menu_Relatorios_GeraR_Relatorio.PerformClick()
        End Using
        Assert.Equal("Lannelor:  Gerador de Relatórios", wGera.Text)
        Fechar_Telas()
    End Sub

End Class
