''' <summary>
''' The reports of menu 6 that had no routine behind Frm400's Iniciar, from the main menu on the
''' calculated payroll of RelatoriosMenuTestes (ANA, BRUNO and CARLOS, March 2024).
''' </summary>
Public Class RelatoriosNovosTestes

    Public Sub New()
        Call Folha_com_Tres_Funcionarios()
    End Sub

    ' PIS 1,00% of the PIS base (5.000,00 + 1.933,33 + 200,00 + 1.500,00 = 8.633,33) due on
    ' 25/04/2024; IRRF withheld (ANA's 335,15) due on the 20th, a Saturday, so on 19/04/2024.
    <Fact>
    Public Sub DARF_PIS_e_IRRF_pelo_menu()
        Gravar("UPDATE tabempresas SET pis = 100, ddd = '11', telefone = '33334444'", "tabempresas", "folhafix")
        Call SR_Leitura.Leitura_TabEmpresas(1, "codigo")
        Declara.xRow_EMP = Declara.xTabEmpresas.Rows(0)
        Dim wMenu = Menu()
        Dim wTexto = Relatorio(wMenu.Menu_Relatorios_FolhaMes_DARF_PIS)
        For Each wEsperado In {"8301", "11.222.333/0001-81", "25/04/2024", "8.633,33", "86,33", "CARLOS NUNES"}
            Assert.Contains(wEsperado, wTexto)
        Next
        Call SR_LOAD.Load_Frm200()
        wTexto = Relatorio(wMenu.Menu_Relatorios_FolhaMes_DARF_IRRF)
        For Each wEsperado In {"0561", "19/04/2024", "ANA SOUZA", "335,15", "31/03/2024"}
            Assert.Contains(wEsperado, wTexto)
        Next
        Assert.DoesNotContain("BRUNO LIMA", wTexto)
        Fechar_Telas()
    End Sub
End Class
