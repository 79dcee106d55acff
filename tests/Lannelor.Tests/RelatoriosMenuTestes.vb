''' <summary>
''' The reports of menu 6 from the main menu, behind the start's checks, on the calculated payroll
''' of Folha_de_Teste with a third employee, CARLOS, who has no função, no bank and no cost centre:
''' the menu item opens Frm400 with the lines of the report, Iniciar fills the print window, and
''' the listing is printed to the PDF printer.
''' </summary>
Public Class RelatoriosMenuTestes

    Public Sub New()
        Call Empresa_com_Dois_Funcionarios()
        Gravar("UPDATE tabcad SET banco_numerow = 341, banco_agenciaw = '1234', banco_contaw = '56789' WHERE registro = 1", "tabcad", "FOLHAnnn")
        Gravar("INSERT INTO tabcad (situacao, registro, empresa, nome, funcao, funcaow, tiposalw, salariow, horastrabw, horariow, vinculo, datanascimento, dataadmissao, cpf) VALUES ('A', 3, 1, 'CARLOS NUNES', 0, 0, 'M', 150000, 220, 1, 10, '19800101', '20220301', '39053344705')", "tabcad", "FOLHAnnn")
        Using Responder("OK", "OK", "OK")
            Call Calcular_Folha()
        End Using
    End Sub

    ''' <summary>The main menu behind the checks, with the payroll month on its label (what the login
    ''' leaves on it; the titles of the reports take it).</summary>
    Public Shared Function Menu() As Frm200
        Dim wMenu = Abrir_Menu_Principal()
        Call SR_Preenche.Preenche_LBLFOLHA()
        Return wMenu
    End Function

    ''' <summary>The menu item, then Frm400's Iniciar (after wLinhas fills lines); the PDF's text.</summary>
    Public Shared Function Relatorio(wItem As System.Windows.Forms.MenuItem, Optional wLinhas As Action = Nothing) As String
        Using Responder("OK", "OK", "OK")
            wItem.PerformClick()
            If wLinhas IsNot Nothing Then wLinhas()
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Return Imprimir_em_PDF()
    End Function

    ''' <summary>A key typed in a control (KeyPress), as the user's Enter in a text box.</summary>
    Public Shared Sub Teclar(wControle As System.Windows.Forms.Control, wTexto As String, wTecla As Char)
        wControle.Text = wTexto
        GetType(System.Windows.Forms.Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(wControle, {New System.Windows.Forms.KeyPressEventArgs(wTecla)})
    End Sub

    ''' <summary>A click on a check box (it turns its mark and raises Click).</summary>
    Public Shared Sub Clicar(wCaixa As System.Windows.Forms.CheckBox)
        GetType(System.Windows.Forms.CheckBox).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(wCaixa, {EventArgs.Empty})
    End Sub

    ''' <summary>Pumps the UI (the forms' timers) until wFeito or five seconds.</summary>
    Public Shared Sub Esperar(wFeito As Func(Of Boolean))
        For z As Integer = 1 To 100
            System.Windows.Forms.Application.DoEvents()
            If wFeito() Then Exit Sub
            Threading.Thread.Sleep(50)
        Next
        Assert.True(wFeito(), "waited 5 s")
    End Sub

    ''' <summary>Line 2 of Frm400: the employee typed in FrmFun1, back on Frm400.</summary>
    Public Shared Sub Um_Funcionario(wRegistro As String)
        Clicar(Declara.Frm400x.chk402)
        Teclar(Declara.FrmFun1x.TxtRegistro, wRegistro, Chr(13))
        Esperar(Function() Declara.Frm400x.lbl402b.Text <> "")
    End Sub

    ''' <summary>A typed line of Frm400 (FrmTexto), confirmed with Enter.</summary>
    Public Shared Sub Digitar_Linha(wCaixa As System.Windows.Forms.CheckBox, wValor As String, wRotulo As System.Windows.Forms.Label)
        Clicar(wCaixa)
        Teclar(Declara.FrmTextox.txtTexto, wValor, Chr(13))
        Esperar(Function() wRotulo.Text = wValor)
    End Sub

    <Fact>
    Public Sub Folha_de_Pagamento_pelo_menu()
        Dim wMenu = Menu()
        Dim wTexto = Relatorio(wMenu.Menu_Relatorios_FolhaMes_Folha)
        For Each wEsperado In {"FOLHA DE PAGAMENTO", "ANA SOUZA", "BRUNO LIMA", "CARLOS NUNES", "GERENTE", "PADEIRO", "5.000,00", "4.146,04", "1.962,52", "Vínculos", "TODOS"}
            Assert.Contains(wEsperado, wTexto)
        Next
        Fechar_Telas()
    End Sub

    <Fact>
    Public Sub Liquidos_pelo_menu_por_banco()
        Dim wMenu = Menu()
        Dim wTexto = Relatorio(wMenu.Menu_Relatorios_FolhaMes_Liquido)
        For Each wEsperado In {"ANA SOUZA", "BRUNO LIMA", "CARLOS NUNES", "4.146,04", "1.962,52"}
            Assert.Contains(wEsperado, wTexto)
        Next
        ' Bank 341 only: ANA.
        wTexto = Relatorio(wMenu.Menu_Relatorios_FolhaMes_Liquido, Sub() Digitar_Linha(Declara.Frm400x.chk411, "341", Declara.Frm400x.lbl411b))
        Assert.Contains("ANA SOUZA", wTexto)
        Assert.DoesNotContain("BRUNO LIMA", wTexto)
        Assert.Contains("4.146,04", wTexto)
        Fechar_Telas()
    End Sub

    <Fact>
    Public Sub N_Verbas_pelo_menu()
        Dim wMenu = Menu()
        Dim wTexto = Relatorio(wMenu.Menu_Relatorios_FolhaMes_nVerba, Sub() Digitar_Linha(Declara.Frm400x.chk410, "0101 0120", Declara.Frm400x.lbl410b))
        For Each wEsperado In {"0101 0120", "ANA SOUZA", "BRUNO LIMA", "518,81", "335,15", "170,81"}
            Assert.Contains(wEsperado, wTexto)
        Next
        Fechar_Telas()
    End Sub

    <Fact>
    Public Sub Ficha_Financeira_pelo_menu()
        Dim wMenu = Menu()
        Dim wTexto = Relatorio(wMenu.Menu_Relatorios_FF, Sub() Um_Funcionario("1"))
        For Each wEsperado In {"FICHA FINANCEIRA - ANO: 2024", "ANA SOUZA", "5.000,00", "518,81"}
            Assert.Contains(wEsperado, wTexto)
        Next
        Fechar_Telas()
    End Sub

    <Fact>
    Public Sub Memoria_de_Calculo_pelo_menu()
        Dim wMenu = Menu()
        Dim wTexto = Relatorio(wMenu.Menu_Relatorios_MEMORIA, Sub() Um_Funcionario("2"))
        For Each wEsperado In {"MEMÓRIA DE CÁLCULO", "BRUNO LIMA", "1.933,33", "170,66"}
            Assert.Contains(wEsperado, wTexto)
        Next
        Fechar_Telas()
    End Sub
End Class
