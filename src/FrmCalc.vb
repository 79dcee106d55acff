''' <summary>
''' Janela do Cálculo da Folha: lblEmpresa mostra a empresa em cálculo (CALCULO_FOLHA) e chk19
''' liga o cálculo da Ajuda Compensatória Mensal (BEm) nas folhas de 2020 e 2021.
''' </summary>
Public Class FrmCalc

    Private Sub cmdVoltar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVoltar.Click
        Me.Hide()
    End Sub

End Class
