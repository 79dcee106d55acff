''' <summary>
''' 5-3 with no employee on line 2 goes through the payroll picked on line 5.
''' </summary>
Partial Public Class RelatoriosTestes

    ' 5-3 with April open (not calculated), March picked on line 5 and no employee on line 2: OK
    ' shows March's first employee, ANA (not April's empty list, 0500); "Nova Seleção" and OK show ANA again,
    ' and Próximo goes to BRUNO (not a list cut after the ANA last shown).
    <Fact>
    Public Sub Calculo_5_3_sem_funcionario_percorre_a_folha_da_linha_5()
        Call Abril_aberta_Marco_na_linha_5(Function(m) m.Menu_Calculo_Visualiza)
        Using Responder("OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Dim wTela = Declara.FrmCalcVx
        Assert.True(wTela.Visible, String.Join(" | ", Mensagens))
        Assert.Contains("ANA SOUZA", wTela.lblNome2.Text)
        Using Responder("OK")
            wTela.cmdNova.PerformClick()
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Assert.Contains("ANA SOUZA", wTela.lblNome2.Text)
        wTela.cmdProximo.PerformClick()
        Assert.Contains("BRUNO LIMA", wTela.lblNome2.Text)
        Call Fechar_Telas()
    End Sub
End Class
