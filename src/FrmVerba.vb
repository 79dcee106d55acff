''' <summary>
''' Pay item (verba) screen, opened by FrmVerba0 once a verba is chosen for registration
''' (Opcao "CAD_VERBA", or "CAD_VERBA_INFO" for an informative verba), deactivation
''' ("VERBA_DESATIVAR") or reactivation ("VERBA_REATIVAR").
''' </summary>
Public Class FrmVerba

    Private Sub txtVerba_NomeC_GotFocus(sender As Object, e As EventArgs) Handles txtVerba_NomeC.GotFocus
        txtVerba_NomeC.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Nome da Verba para os Relatórios"
    End Sub

    Private Sub txtVerba_NomeC_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtVerba_NomeC.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then txtVerba_NomeR.Focus()
    End Sub

    Private Sub txtVerba_NomeC_LostFocus(sender As Object, e As EventArgs) Handles txtVerba_NomeC.LostFocus
        txtVerba_NomeC.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtVerba_NomeR_GotFocus(sender As Object, e As EventArgs) Handles txtVerba_NomeR.GotFocus
        txtVerba_NomeR.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Nome Reduzido da Verba para o Contracheque"
    End Sub

    Private Sub txtVerba_NomeR_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtVerba_NomeR.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtVerba_NomeC.Focus()
        ElseIf e.KeyChar = ChrW(Keys.Enter) Then
            txtPercentual.Focus()
        End If
    End Sub

    Private Sub txtVerba_NomeR_LostFocus(sender As Object, e As EventArgs) Handles txtVerba_NomeR.LostFocus
        txtVerba_NomeR.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtPercentual_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPercentual.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtVerba_NomeR.Focus()
        ElseIf e.KeyChar = ChrW(Keys.Enter) Then
            cmdGravar.Focus()
        End If
    End Sub

    Private Sub cmdLimparVerbasBase_Click(sender As Object, e As EventArgs) Handles cmdLimparVerbasBase.Click
        ListVerbasBase.Items.Clear()
    End Sub

    Private Sub cmdGravar_Click(sender As Object, e As EventArgs) Handles cmdGravar.Click
        ' Every rule of the verba screen is checked; ERRO = "E" keeps the screen for correction.
        Teste_Erro_FrmVerba(999)
        If ERRO = "E" Then Exit Sub
        Gravacao_TabVERBA()
        If ERRO = "E" Then Exit Sub
        Preenche_Matriz_TabVERBA()
        Limpa_FrmVerba()
        Volta_FrmVerba0()
    End Sub

    ''' <summary>
    ''' The verba's nature in the eSocial (its table 03), chosen in FrmList; check 30 of the verba
    ''' asks for it ("clique no botão Amarelo").
    ''' </summary>
    Private Sub cmdEsocial_Click(sender As Object, e As EventArgs) Handles cmdEsocial.Click
        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(11) = ""
        mParaForm(12) = "e-Social:  Natureza das Rubricas (Tabela 03)"
        mParaForm(20) = "ESOCIAL=03"
        mParaForm(41) = "LISTSELE"
        mParaForm(80) = "1"
        ELop = ELop + 1
        Opcao1(ELop) = "VERBA_ESOCIAL_TAB03"
        LOAD_FrmLIST()
        FrmListx.Show()
        FrmListx.Focus()
    End Sub

    ''' <summary>
    ''' The verba's accounts for the accounting export (7-I): a double click on the list opens
    ''' FrmContaVerbaFilial, whose account chosen comes back to the list as Débito or Crédito
    ''' (as ticked); Gravar writes them in tabtab 300.
    ''' </summary>
    Private Sub ListContas_DoubleClick(sender As Object, e As EventArgs) Handles ListContas.DoubleClick
        FrmContaVerbaFilialx.lblVerba2.Text = lblVerba_Numero2.Text & " - " & RTrim(txtVerba_NomeC.Text)
        FrmVerbax.Enabled = False
        FrmContaVerbaFilialx.Show()
        FrmContaVerbaFilialx.Focus()
    End Sub

    Private Sub cmdDesativa_Click(sender As Object, e As EventArgs) Handles cmdDesativa.Click
        ' Deactivation and reactivation only change situacao ('D' or 'A') of the chosen verba.
        If Val(lblVerba_Numero2.Text) = 0 Then Exit Sub
        If Opcao = "VERBA_DESATIVAR" Then
            SQLTEXTO = "UPDATE tabverba SET situacao = 'D'"
            wwsNew(11) = "Desativando Verba: "
        ElseIf Opcao = "VERBA_REATIVAR" Then
            SQLTEXTO = "UPDATE tabverba SET situacao = 'A'"
            wwsNew(11) = "Reativando Verba: "
        Else
            Exit Sub
        End If
        SQLTEXTO = SQLTEXTO & " WHERE codigo = ?"
        Gravacao_BANCODADOS(SQLTEXTO, "tabverba", "folhafix", Val(lblVerba_Numero2.Text))
        If ERRO = "E" Then Exit Sub
        Gravacao_LOG(wwTimer3x, 0, wwsNew(11) & lblVerba_Numero2.Text & " - " & RTrim(txtVerba_NomeC.Text))
        Volta_FrmVerba0()
    End Sub

    Private Sub cmdVoltar_Click(sender As Object, e As EventArgs) Handles cmdVoltar.Click
        Volta_FrmVerba0()
    End Sub

    ''' <summary>
    ''' Back to the verba choice for the next verba of the same operation.
    ''' </summary>
    Private Sub Volta_FrmVerba0()
        FrmVerbax.Hide()
        FrmVerba0x.TxtVerba.Text = ""
        FrmVerba0x.Show()
        FrmVerba0x.TxtVerba.Focus()
        wwTimer1x = ""
        Timer1x = 0
    End Sub

End Class
