''' <summary>
''' 5-3's calculation of another payroll, picked on line 5.
''' </summary>
Partial Public Class RelatoriosTestes

    ' 5-3 with April open (not calculated), March picked on line 5, then ANA on line 2: FrmCalcV
    ' shows March's calculation.
    <Fact>
    Public Sub Calculo_5_3_da_folha_escolhida_na_linha_5()
        Call Abril_aberta_Marco_na_linha_5(Function(m) m.Menu_Calculo_Visualiza)
        Clicar(Declara.Frm400x.chk402)
        Call Escolher_Funcionario(1)
        Dim wTela = Declara.FrmCalcVx
        Assert.Contains("ANA SOUZA", wTela.lblNome2.Text)
        Assert.Contains(wTela.ListCalc.Items.Cast(Of Object), Function(l) l.ToString().Contains("Valor Liquido = 4.146,04"))
        Call Fechar_Telas()
    End Sub
End Class
