''' <summary>
''' Movimento (3), Movimento Fixo (4) and Cálculo (5) from the main menu, on the company of
''' Empresa_com_Dois_Funcionarios (ANA 1, BRUNO 2; March 2024 open).
''' </summary>
Public Class MovimentoTestes

    Public Sub New()
        Call Empresa_com_Dois_Funcionarios()
    End Sub

    ' ANA at R$ 4.800,00 with 2 days' absence (verba 90, 320,00): INSS on 4.480,00 = 105,90 +
    ' 112,92 + 160,00 + 479,97 x 14% (67,19) = 446,01; the simplified base 4.480,00 - 564,80 =
    ' 3.915,20 is below 4.480,00 - 446,01, so IRRF 3.915,20 x 22,5% - 662,77 = 218,15.
    <Fact>
    Public Sub IRRF_desconto_simplificado_sobre_o_salario_com_faltas()
        Gravar("UPDATE tabcad SET salariow = 480000 WHERE registro = 1", "tabcad", "FOLHAnnn")
        ' The day verbas' base (i20's seed fix): the day's salary alone.
        Gravar("UPDATE tabverba SET verbasbase = '*' WHERE codigo = 90", "tabverba", "folhafix")
        Gravar("INSERT INTO tabmov (empresa, situacao, registro, folha, verba, folhatipo, folhaseq, complemento, qtd, valor, lote, origem) VALUES (1, 'A', 1, 202403, 90, 'N', 1, 0, 2, 0, 0, 'M')", "tabmov", "FOLHAnnn")
        Using Responder("OK", "OK", "OK")
            Call Calcular_Folha()
        End Using
        Dim wAna = Verbas(1, "N")
        Assert.Equal(32000L, wAna(90))
        Assert.Equal(44601L, wAna(101))
        Assert.Equal(21815L, wAna(120))
    End Sub
End Class
