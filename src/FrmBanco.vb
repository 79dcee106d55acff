''' <summary>
''' Bank account screen, used for the company's paying account (Opcao1 "BANCO_PAGADOR"), for the
''' account of an employee being included (Opcao1 "FRMFUN2_CONTABANCO") and for the change of an
''' employee's account (Opcao "CAD_FUN_ALT_CONTABANCO"). The routines that open it prepare the
''' labels and lists; the buttons here save, switch to payment at the company cashier, or go back.
''' </summary>
Public Class FrmBanco

    Private Sub lblBanco2_Click(sender As Object, e As EventArgs) Handles lblBanco2.Click
        ' The bank is chosen again through the same routine the openers use.
        EvitaDUP_FrmBanco_1Banco()
    End Sub

    Private Sub txtAgencia_GotFocus(sender As Object, e As EventArgs) Handles txtAgencia.GotFocus
        txtAgencia.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Número da Agência, sem o dígito"
    End Sub

    Private Sub txtAgencia_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtAgencia.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then txtAgenciaDV.Focus()
    End Sub

    Private Sub txtAgencia_LostFocus(sender As Object, e As EventArgs) Handles txtAgencia.LostFocus
        txtAgencia.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtAgenciaDV_GotFocus(sender As Object, e As EventArgs) Handles txtAgenciaDV.GotFocus
        txtAgenciaDV.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Dígito da Agência"
    End Sub

    Private Sub txtAgenciaDV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtAgenciaDV.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtAgencia.Focus()
        ElseIf e.KeyChar = ChrW(Keys.Enter) Then
            txtConta.Focus()
        End If
    End Sub

    Private Sub txtAgenciaDV_LostFocus(sender As Object, e As EventArgs) Handles txtAgenciaDV.LostFocus
        txtAgenciaDV.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtConta_GotFocus(sender As Object, e As EventArgs) Handles txtConta.GotFocus
        txtConta.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Número da Conta, sem os dígitos"
    End Sub

    Private Sub txtConta_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtConta.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtAgenciaDV.Focus()
        ElseIf e.KeyChar = ChrW(Keys.Enter) Then
            txtContaDAC.Focus()
        End If
    End Sub

    Private Sub txtConta_LostFocus(sender As Object, e As EventArgs) Handles txtConta.LostFocus
        txtConta.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtContaDAC_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtContaDAC.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtConta.Focus()
        ElseIf e.KeyChar = ChrW(Keys.Enter) Then
            txtContaC2.Focus()
        End If
    End Sub

    Private Sub txtContaC2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtContaC2.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtContaDAC.Focus()
        ElseIf e.KeyChar = ChrW(Keys.Enter) Then
            ' The convenio is asked only for the company account, where its box is shown.
            If gb_Convenio.Visible = True Then
                txtConvenio.Focus()
            ElseIf cmdGravar.Visible = True Then
                cmdGravar.Focus()
            Else
                cmdVoltar.Focus()
            End If
        End If
    End Sub

    Private Sub txtConvenio_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtConvenio.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtContaC2.Focus()
        ElseIf e.KeyChar = ChrW(Keys.Enter) Then
            cmdGravar.Focus()
        End If
    End Sub

    Private Sub cmdGravar_Click(sender As Object, e As EventArgs) Handles cmdGravar.Click
        ' The account line is built in wwsNew(1) first; the writer reads the agency, type and
        ' account from its fixed columns.
        ERRO = ""
        EvitaDUP_Banco_Prepara_Linha()
        Gravacao_BANCO_Empresa_Funcionario()
        If ERRO = "E" Then Exit Sub

        Volta_Frm200()
    End Sub

    ''' <summary>
    ''' Clears the screen, leaves the bank choice (BANCO_PAGADOR) and goes back to the main screen.
    ''' </summary>
    Private Sub Volta_Frm200()
        Limpa_FrmBanco()
        If Opcao1(ELop) = "BANCO_PAGADOR" Then
            ELop = ELop - 1
            If ELop < 0 Then ELop = 0
        End If
        FrmBancox.Hide()
        Load_Frm200()
        Frm200x.Show()
        Frm200x.Focus()
    End Sub

    Private Sub cmdPgCaixa_Click(sender As Object, e As EventArgs) Handles cmdPgCaixa.Click
        ' Payment at the company cashier: bank "000", no agency and no account, as
        ' Preenche_FrmBanco_Funcionario shows a saved cashier payment.
        Limpa_FrmBanco()
        lblBanco2.Text = "000 = PAGAMENTO NO CAIXA DA EMPRESA"
        cmdVoltarConta.Visible = True
        cmdPgCaixa.Visible = False
        gb_Agencia.Visible = False
        gb_Conta.Visible = False
        gb_Convenio.Visible = False
        gb_Caixa.Visible = False
        If Opcao = "CAD_FUN_ALT_CONTABANCO" Then cmdGravar.Visible = True
    End Sub

    Private Sub cmdVoltarConta_Click(sender As Object, e As EventArgs) Handles cmdVoltarConta.Click
        ' Back from cashier payment to a bank account: the bank is chosen again.
        lblBanco2.Text = ""
        cmdVoltarConta.Visible = False
        cmdPgCaixa.Visible = True
        gb_Agencia.Visible = True
        gb_Conta.Visible = True
        EvitaDUP_FrmBanco_1Banco()
    End Sub

    Private Sub cmdVoltar_Click(sender As Object, e As EventArgs) Handles cmdVoltar.Click
        ' Opened from the employee inclusion: the account goes back, untested, as the third line of
        ' FrmFun2's ListOutros, in the layout the inclusion writer reads.
        If Opcao1(ELop) = "FRMFUN2_CONTABANCO" Then
            EvitaDUP_Banco_Prepara_Linha()
            Dim Linhas As New List(Of String)
            For z2 As Integer = 0 To FrmFun2x.ListOutros.Items.Count - 1
                FrmFun2x.ListOutros.SelectedIndex = z2
                Linhas.Add(FrmFun2x.ListOutros.Text)
            Next z2
            Do While Linhas.Count < 3
                Linhas.Add("")
            Loop
            Linhas(2) = wwsNew(1)
            FrmFun2x.ListOutros.Items.Clear()
            For Each Linha As String In Linhas
                FrmFun2x.ListOutros.Items.Add(Linha)
            Next
            ELop = ELop - 1
            If ELop < 0 Then ELop = 0
            FrmBancox.Hide()
            FrmFun2x.Visible = True
            FrmFun2x.Enabled = True
            FrmFun2x.Focus()
            Exit Sub
        End If

        Volta_Frm200()
        wwTimer1x = ""
        Timer1x = 0
    End Sub

End Class
