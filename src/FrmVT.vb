''' <summary>
''' Vale Transporte (lista preenchida por Preenche_FrmValeT_ListValeT). chkTodasEmpresas só
''' aparece com mais de uma empresa ativa.
''' </summary>
Public Class FrmVT

    ''' <summary>
    ''' 2-V: Enter on a voucher asks its new fare (FrmTexto VT_NOVO_VALOR, which records it with
    ''' Gravacao_ValeT_Valor from the open payroll on).
    ''' </summary>
    Private Sub ListValeT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ListValeT.KeyPress
        If e.KeyChar <> ChrW(13) Or ListValeT.SelectedIndex < 0 Then Exit Sub
        Frm400x.lbl405b.Text = Mid(ListValeT.Text, 1, 2) & " " & RTrim(Mid(ListValeT.Text, 8, 40))
        mParaForm(1) = "*" : mParaForm(2) = "*" : mParaForm(3) = "*" : mParaForm(4) = "*"
        mParaForm(11) = "Novo Valor do Vale " & RTrim(Mid(ListValeT.Text, 1, 47))
        mParaForm(101) = "Novo Valor"
        mParaForm(103) = 10
        mParaForm(20) = "VALOR"
        ELop = ELop + 1 : Opcao1(ELop) = "VT_NOVO_VALOR"
        Call Configura_FrmTexto(0)
    End Sub

    Private Sub cmdVoltar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVoltar.Click
        wwTimer1x = ""
        Timer1x = 0
        chkTodasEmpresas.Checked = False
        Me.Hide()
        Load_Frm200()
        Frm200x.Show()
        Frm200x.Focus()
    End Sub

End Class
