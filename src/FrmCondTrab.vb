''' <summary>
''' Condições de Trabalho: a data (Opcao1 FRMCONDTRAB_DATA) é pedida no FrmTexto, que a devolve
''' em lblData2 e passa a txtIntensidade.
''' </summary>
Public Class FrmCondTrab

    Private Sub lblData2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblData2.Click
        ELop = ELop + 1 : Opcao1(ELop) = "FRMCONDTRAB_DATA"
        mParaForm(1) = "*" : mParaForm(2) = "*" : mParaForm(3) = "*" : mParaForm(4) = "*"
        mParaForm(20) = "DATA1"
        mParaForm(11) = "Data de Início das Condições de Trabalho"
        mParaForm(101) = "Data de Início"
        Configura_FrmTexto(0)
    End Sub

    Private Sub txtIntensidade_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIntensidade.GotFocus
        txtIntensidade.BackColor = Color.White
        Timer1x = 1 : wwTimer1x = "Intensidade / Concentração do Agente"
    End Sub

    Private Sub txtIntensidade_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIntensidade.LostFocus
        txtIntensidade.BackColor = Color.Gainsboro
    End Sub

    Private Sub cmdVoltar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVoltar.Click
        wwTimer1x = ""
        Timer1x = 0
        Me.Hide()
    End Sub

End Class
