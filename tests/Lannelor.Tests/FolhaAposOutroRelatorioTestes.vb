''' <summary>
''' 6-1-1 after another report: the payroll starts on its own first page, with its heading.
''' </summary>
Partial Public Class RelatoriosMenuTestes

    ' 6-1-5 (net pay) first, its print window and Frm400 left, then 6-1-1: the print window opens
    ' on the company's page 1, the payroll's title and its columns.
    <Fact>
    Public Sub Folha_depois_de_outro_relatorio_com_o_seu_cabecalho()
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "OK", "OK")
            wMenu.Menu_Relatorios_FolhaMes_Liquido.PerformClick()
            Declara.Frm400x.cmdIniciar.PerformClick()
            Declara.FrmPRINTx.cmdSair.PerformClick()
            Declara.Frm400x.cmdSaida.PerformClick()
            wMenu.Menu_Relatorios_FolhaMes_Folha.PerformClick()
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Dim wLinhas = Declara.FrmPRINTx.ListPrint.Items.Cast(Of String).ToList()
        Assert.Matches("^PADARIA EXEMPLO.*Página:0001$", wLinhas(0))
        Assert.StartsWith("FOLHA DE PAGAMENTO", wLinhas(1))
        Assert.StartsWith("REGISTRO  NOME", wLinhas(3))
        Fechar_Telas()
    End Sub
End Class
