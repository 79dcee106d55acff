''' <summary>
''' The state every job rests on (issue 20): the payroll month and the company's parameters the
''' login loads, HOJE, the employee flag of the main menu, the print window, the calculation's
''' open mark, the payroll month switched, the reference seeds.
''' </summary>
Public Class EstadoTestes

    Public Sub New()
        Call Empresa_com_Dois_Funcionarios()
    End Sub


    ' The employee check of the main menu runs when the menu is shown (no GotFocus under Mono):
    ' with employees the eSocial panel opens; a company without employees hides the menus and
    ' its calculation asks for them first.
    <Fact>
    Public Sub Menu_libera_as_opcoes_quando_ha_funcionarios()
        Declara.Flag(2) = 0
        Dim wMenu = Abrir_Menu_Principal()
        Assert.Equal(1, CInt(Declara.Flag(2)))
        Assert.True(wMenu.gb_eSocial.Visible)
        wMenu.cmdeSocial200.PerformClick()
        Assert.True(Declara.Frm300x.Visible)
        Call Fechar_Telas()

        Gravar("DELETE FROM tabcad", "tabcad", "FOLHAnnn")
        Declara.Flag(2) = 0
        wMenu = Abrir_Menu_Principal()
        Assert.False(wMenu.gb_eSocial.Visible)
        Assert.Equal("Próxima Etapa: Cadastrar os Funcionários - Menu 1-2-1", wMenu.LBLMENSAG.Text)
        Using Responder("OK")
            wMenu.Menu_Calculo_Calculo.PerformClick()
        End Using
        Assert.Contains(Mensagens, Function(m) m.Contains("Cadastre primeiro os Funcionários"))
        Call Fechar_Telas()
    End Sub
End Class
