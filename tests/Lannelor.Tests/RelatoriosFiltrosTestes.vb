''' <summary>
''' The Frm400 filter lines not joined: 6-L's users (line 6) and payrolls (line 8), and
''' 6-4's links (line 7). Part of RelatoriosNovosTestes (ANA, BRUNO and CARLOS, March 2024).
''' </summary>
Partial Public Class RelatoriosNovosTestes

    ' 6-L with ADMIN ticked on line 6 and March 2024 on line 8: MARIA's line and ADMIN's line of
    ' February's payroll are left out.
    <Fact>
    Public Sub LOG_com_usuario_e_folha_escolhidos()
        Gravar("INSERT INTO tabusuario (acesso, nome, senha, grupo, datalimite, login, situacao) VALUES (2, 'MARIA DO RH', '1234', 1, 0, 'MARIA', 'A')", "tabusuario", "folhafix")
        Gravar("INSERT INTO tabfolhas (folha, folhatipo, folhaseq, situacao) VALUES (202402, 'N', 1, 'C')", "tabfolhas", "FOLHAnnn")
        For Each wLog In {"1, 202403, 'ADMIN NA FOLHA DE MARCO'", "2, 202403, 'MARIA NA FOLHA DE MARCO'", "1, 202402, 'ADMIN NA FOLHA DE FEVEREIRO'"}
            Gravar("INSERT INTO tablog (datausu, horausu, registro, menu, usuario, folha, historico) VALUES ('20240315', '1030', 0, '2-7-1', " & wLog & ")", "tablog", "FOLHAnnn")
        Next
        Dim wTexto = Relatorio(Abrir_Menu_Principal().Menu_Relatorios_LOG, Sub()
                                                                               Clicar(Declara.Frm400x.chk406)
                                                                               Assert.Contains("000002 - MARIA DO RH", Declara.FrmListx.ListSele.Items.Cast(Of Object).Select(Function(x) x.ToString()))
                                                                               Marcar_e_Confirmar("000001 - ")
                                                                               Clicar(Declara.Frm400x.chk408)
                                                                               Marcar_e_Confirmar("03/2024")
                                                                           End Sub)
        Assert.StartsWith("000001 - ", Declara.Frm400x.lbl406b.Text)
        Assert.StartsWith("03/2024", Declara.Frm400x.lbl408b.Text)
        Assert.Contains("ADMIN NA FOLHA DE MARCO", wTexto)
        Assert.DoesNotContain("MARIA NA FOLHA", wTexto)
        Assert.DoesNotContain("FEVEREIRO", wTexto)
        Fechar_Telas()
        ' The users and payrolls chosen stay chosen for the program, not for the next test.
        Declara.ELselUSU = 0 : Declara.ELselFOLHAS = 0
    End Sub

    ' 6-4 with CARLOS an apprentice (vínculo 12) and only 012 ticked on line 7: ANA and BRUNO
    ' (vínculo 10) are left out.
    <Fact>
    Public Sub Listagem_Simples_com_o_vinculo_escolhido()
        Gravar("UPDATE tabcad SET vinculo = 12 WHERE registro = 3", "tabcad", "FOLHAnnn")
        Dim wTexto = Relatorio(Abrir_Menu_Principal().Menu_Relatorios_ListaFuncionario, Sub()
                                                                                           Clicar(Declara.Frm400x.chk407)
                                                                                           Marcar_e_Confirmar("012 - ")
                                                                                       End Sub)
        Assert.Equal("012", Declara.Frm400x.lbl407b.Text)
        Assert.Contains("CARLOS NUNES", wTexto)
        Assert.DoesNotContain("ANA SOUZA", wTexto)
        Assert.DoesNotContain("BRUNO LIMA", wTexto)
        Fechar_Telas()
        Declara.ELselVINC = 0
    End Sub

End Class
