''' <summary>
''' The pay slips (6-1-3) and the payroll summary (6-1-2) of the calculated payroll of
''' Folha_de_Teste, printed by FrmPRINT to the PDF printer (cups-pdf, the default printer, writing
''' into the folder of LANNELOR_PDF, /tmp/pdf when unset) and read back with pdftotext.
''' </summary>
Public Class RelatoriosTestes

    Public Sub New()
        Call Empresa_com_Dois_Funcionarios()
        Using Responder("OK", "OK", "OK")
            Call Calcular_Folha()
        End Using
    End Sub

    <Fact>
    Public Sub ContraCheques_impressos_com_nomes_verbas_e_liquidos()
        ' Menu 6-1-3, Frm400's Iniciar: the pay slips fill the print window, which stays shown
        ' after the return to the main menu and prints what was built.
        Dim wMenu = Abrir_Menu_Principal()
        wMenu.Menu_Relatorios_FolhaMes_ContraCheque.PerformClick()
        Using Responder("OK", "OK", "OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Assert.True(Declara.FrmPRINTx.Visible)
        Assert.Equal(0, CInt(Declara.ELmLinhas))
        Dim wTexto As String = Imprimir_em_PDF()
        Assert.DoesNotContain("MEMÓRIA DE CÁLCULO", wTexto)
        For Each wEsperado In {"CONTRACHEQUE - Março / 2024", "ANA SOUZA", "BRUNO LIMA", "SALARIO", "INSS", "IRRF", "RISCO DE VIDA",
                               "5.000,00", "518,81", "335,15", "4.146,04", "1.933,33", "200,00", "170,81", "1.962,52"}
            Assert.Contains(wEsperado, wTexto)
        Next
        Call Fechar_Telas()
    End Sub

    ' Menu 6-1-3 with line 9 (the service taker) ticked: ANA's cost centre has a taker, whose CNPJ
    ' heads her slip in place of the company's.
    <Fact>
    Public Sub ContraCheque_com_o_CNPJ_do_tomador_da_linha_9()
        Gravar("INSERT INTO tabcc (situacao, empresa, codigo, nome, tomador) VALUES ('A', 1, 'OBRA1', 'OBRA UM', '99888777000166')", "tabcc", "FOLHAnnn")
        Gravar("INSERT INTO tabtoma (situacao, empresa, cnpj, cnpj_tipo, nome) VALUES ('A', 1, '99888777000166', '1', 'CONSTRUTORA TOMADORA')", "tabtoma", "folhafix")
        Gravar("UPDATE tabcad SET centrocustow = 'OBRA1' WHERE registro = 1", "tabcad", "FOLHAnnn")
        Dim wMenu = Abrir_Menu_Principal()
        wMenu.Menu_Relatorios_FolhaMes_ContraCheque.PerformClick()
        Clicar(Declara.Frm400x.chk409)
        Using Responder("OK", "OK", "OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Dim wTexto As String = Imprimir_em_PDF()
        Assert.Contains("CNPJ: 99.888.777/0001-66", wTexto)
        Call Fechar_Telas()
    End Sub

    ' Menu 6-1-2, Frm400's Iniciar with the lines as offered; the company's RAT typed "2,00" on
    ' its screen (200) and FPAS 20,00%.
    <Fact>
    Public Sub Resumo_da_folha_impresso_com_os_totais()
        Gravar("UPDATE tabempresas SET risco = 200, fap_codigo = 10000, gps_fpasper = 2000", "tabempresas", "folhafix")
        Call SR_Leitura.Leitura_TabEmpresas(1, "codigo")
        Declara.xRow_EMP = Declara.xTabEmpresas.Rows(0)
        Dim wMenu = Abrir_Menu_Principal()
        Dim wTexto As String = Relatorio(wMenu.Menu_Relatorios_FolhaMes_Resumo)
        ' Totals by verba of the two employees: earnings 5.000,00 + 1.933,33 + 200,00, INSS
        ' 518,81 + 170,81, IRRF 335,15, net 4.146,04 + 1.962,52; RAT 2% of 7.133,33 = 142,66;
        ' FGTS 8% of 5.000,00 + 2.133,33 = 400,00 + 170,66.
        Assert.DoesNotContain("MEMÓRIA DE CÁLCULO", wTexto)
        For Each wEsperado In {"PADARIA EXEMPLO", "RESUMO - 2024 Mes Março", "SALARIO MES", "SALARIO PROPORCIONAL", "RISCO DE VIDA", "INSS", "IRRF",
                               "5.000,00", "1.933,33", "200,00", "7.133,33", "689,62", "335,15", "6.108,56", "2,0000", "142,66", "570,66"}
            Assert.Contains(wEsperado, wTexto)
        Next
        Fechar_Telas()
    End Sub
End Class
