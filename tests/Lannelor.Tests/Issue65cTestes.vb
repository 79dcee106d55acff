''' <summary>
''' Issue 65 (third part): 5-3's OK after FrmCalcV's "Nova Seleção" walks the whole list again.
''' </summary>
Partial Public Class RelatoriosTestes

    ' 5-3 with March picked on line 5 and no employee on line 2: OK shows ANA, "Nova Seleção" and
    ' OK again show ANA, and Próximo still goes to BRUNO (not a list cut after the ANA last shown).
    <Fact>
    Public Sub Calculo_5_3_nova_selecao_percorre_de_novo_toda_a_folha()
        Call Abril_aberta_Marco_na_linha_5(Function(m) m.Menu_Calculo_Visualiza)
        Dim wTela = Declara.FrmCalcVx
        Using Responder("OK", "OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
            Assert.Contains("ANA SOUZA", wTela.lblNome2.Text)
            wTela.cmdNova.PerformClick()
            Assert.True(Declara.Frm400x.Visible)
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Assert.Contains("ANA SOUZA", wTela.lblNome2.Text)
        wTela.cmdProximo.PerformClick()
        Assert.Contains("BRUNO LIMA", wTela.lblNome2.Text)
        Call Fechar_Telas()
    End Sub
End Class
