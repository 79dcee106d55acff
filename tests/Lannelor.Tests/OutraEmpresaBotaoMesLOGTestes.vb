''' <summary>
''' "Outra Empresa" after a month button, and 6-L's second run of the session.
''' </summary>
Partial Public Class EstadoTestes

    ' A month button leaves Opcao FOLHA_ATIVA: "Outra Empresa" still opens the company chosen (one
    ' without payroll, so Aviso 10086 and its base).
    <Fact>
    Public Sub Outra_Empresa_depois_de_um_botao_de_mes()
        Gravar("INSERT INTO tabempresas (codigo, razaosocial, nomefantasia, cnpj_tipo, cnpj, folhaatual, folhatipo, folhaseq) VALUES (2, 'CONFEITARIA NOVA LTDA', 'CONFEITARIA', '1', '11444777000161', 0, 'N', 0)", "tabempresas", "folhafix")
        Dim wMenu = Abrir_Menu_Principal()
        wMenu.cmdMARCO.PerformClick()
        wMenu.cmdEmpresas.PerformClick()
        Using Responder("OK")
            Escolher_na_Lista("0002 - ")
        End Using
        Assert.Contains(Mensagens, Function(m) m.Contains("10086"))
        Assert.Equal("F999999_0002", Declara.NomeBaseFOLHA)
        Call Fechar_Telas()
    End Sub
End Class

Partial Public Class RelatoriosNovosTestes

    ' 6-L with ADMIN and March 2024 picked leaves out the setup's folha 0; the next 6-L shows
    ' TODOS / TODAS on lines 6 and 8 and prints every line.
    <Fact>
    Public Sub LOG_segunda_vez_imprime_todos()
        For Each wLog In {"1, 202403, 'ADMIN EM MARCO'", "2, 202403, 'MARIA EM MARCO'", "1, 202402, 'ADMIN EM FEVEREIRO'", "1, 0, 'ADMIN NA IMPLANTACAO'"}
            Gravar("INSERT INTO tablog (datausu, horausu, registro, menu, usuario, folha, historico) VALUES ('20240315', '1030', 0, '2-7-1', " & wLog & ")", "tablog", "FOLHAnnn")
        Next
        Dim wMenu = Abrir_Menu_Principal()
        Dim wTexto = Relatorio(wMenu.Menu_Relatorios_LOG, Sub()
                                                             Clicar(Declara.Frm400x.chk406)
                                                             Marcar_e_Confirmar("000001 - ")
                                                             Clicar(Declara.Frm400x.chk408)
                                                             Marcar_e_Confirmar("03/2024")
                                                         End Sub)
        Assert.Contains("ADMIN EM MARCO", wTexto)
        Assert.DoesNotContain("IMPLANTACAO", wTexto)
        Call SR_LOAD.Load_Frm200()
        wTexto = Relatorio(wMenu.Menu_Relatorios_LOG)
        Assert.Equal({"TODOS", "TODAS"}, {Declara.Frm400x.lbl406b.Text, Declara.Frm400x.lbl408b.Text})
        For Each wEsperado In {"MARIA EM MARCO", "ADMIN EM FEVEREIRO", "ADMIN NA IMPLANTACAO"}
            Assert.Contains(wEsperado, wTexto)
        Next
        Fechar_Telas()
    End Sub

End Class
