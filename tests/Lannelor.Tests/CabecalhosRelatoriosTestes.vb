''' <summary>
''' A report's page 1 carries its own title and column heading, never those
''' of the report printed before.
''' </summary>
Partial Public Class RelatoriosMenuTestes

    ' 6-1-1, its print window and Frm400 left, then 6-1-2: the Resumo's page 1 has its own title
    ' and no column heading (it has none), not the payroll's columns.
    <Fact>
    Public Sub Resumo_depois_da_Folha_sem_as_colunas_da_Folha()
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "OK", "OK")
            wMenu.Menu_Relatorios_FolhaMes_Folha.PerformClick()
            Declara.Frm400x.cmdIniciar.PerformClick()
            Declara.FrmPRINTx.cmdSair.PerformClick()
            Declara.Frm400x.cmdSaida.PerformClick()
            wMenu.Menu_Relatorios_FolhaMes_Resumo.PerformClick()
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Dim wLinhas = Declara.FrmPRINTx.ListPrint.Items.Cast(Of String).ToList()
        Assert.Matches("^PADARIA EXEMPLO.*Página:0001$", wLinhas(0))
        Assert.StartsWith("RESUMO - ", wLinhas(1))
        Assert.DoesNotContain(wLinhas, Function(l) l.StartsWith("REGISTRO"))
        Fechar_Telas()
    End Sub
End Class

Partial Public Class ConexoesDiversosTestes

    ' 7-9-1 with the listing (line 8): its page 1 has Sagres's own title and columns.
    <Fact>
    Public Sub Sagres_com_a_listagem_com_o_seu_cabecalho()
        Using Responder("OK")
            Menu.Menu_Conexoes_ESPECIAIS_SagresPE.PerformClick()
        End Using
        Linha(408)
        Using Responder("OK", "OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Dim wLinhas = Declara.FrmPRINTx.ListPrint.Items.Cast(Of String).ToList()
        Assert.Matches("^PADARIA EXEMPLO.*Página:0001$", wLinhas(0))
        Assert.StartsWith("SAGRES - Folha de 03/2024", wLinhas(1))
        Assert.StartsWith("EMPRESA  REGISTRO  NOME", wLinhas(3))
    End Sub

    ' 6-1-1, its print window and Frm400 left, then 7-3 with the listing (line 9): no title or
    ' columns of the payroll over CAGED's rows, and the print window not titled after it.
    <Fact>
    Public Sub CAGED_depois_da_Folha_sem_o_cabecalho_da_Folha()
        Using Responder("OK", "OK", "OK", "OK")
            Menu.Menu_Relatorios_FolhaMes_Folha.PerformClick()
            Declara.Frm400x.cmdIniciar.PerformClick()
            Declara.FrmPRINTx.cmdSair.PerformClick()
            Declara.Frm400x.cmdSaida.PerformClick()
            Menu.Menu_Conexoes_CAGED.PerformClick()
        End Using
        IO.Directory.CreateDirectory("C:\CAGED\")
        Linha(407)
        Digitar("C:\CAGED\")
        Linha(409)
        Using Responder("OK", "OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Dim wLinhas = Declara.FrmPRINTx.ListPrint.Items.Cast(Of String).ToList()
        Assert.Matches("^PADARIA EXEMPLO.*Página:0001$", wLinhas(0))
        Assert.StartsWith("Arquivo CAGED gravado", wLinhas(3))
        Assert.Equal("Lannelor - Impressão", Declara.FrmPRINTx.Text)
    End Sub
End Class
