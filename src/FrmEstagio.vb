''' <summary>
''' Drives keyboard navigation and focus highlighting for a form's three text fields (end date,
''' school CNPJ, school company name), plus two buttons that hide it. Each field turns white on
''' focus and Gainsboro on leaving, and sets Timer1x to 1 with its own hint text in wwTimer1x. Enter
''' moves forward along that chain and Escape moves back. Both buttons hide FrmEstagiox and move
''' focus to FrmFunDadosFixosx.
''' </summary>
Public Class FrmEstagio


    Private Sub txtDataTermino_GotFocus(sender As Object, e As EventArgs) Handles txtDataTermino.GotFocus

        txtDataTermino.BackColor = Color.White

        Timer1x = 1
        wwTimer1x = "Data Final Prevista para o Estágio"

    End Sub

    Private Sub txtDataTermino_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDataTermino.KeyPress
        ' Only Enter is handled here, as this field starts the chain and has nowhere to go back
        ' to.
        If e.KeyChar = ChrW(Keys.Return) Then
            txtEnsino_CNPJ.Focus()
        End If
    End Sub


    Private Sub txtDataTermino_LostFocus(sender As Object, e As EventArgs) Handles txtDataTermino.LostFocus
        txtDataTermino.BackColor = Color.Gainsboro
    End Sub


    Private Sub txtEnsino_CNPJ_GotFocus(sender As Object, e As EventArgs) Handles txtEnsino_CNPJ.GotFocus

        txtEnsino_CNPJ.BackColor = Color.White

        Timer1x = 1
        wwTimer1x = "CNPJ da Entidade de Ensino (NÃO OBRIGATÓRIO)"

    End Sub

    Private Sub txtEnsino_CNPJ_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtEnsino_CNPJ.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtDataTermino.Focus()
        ElseIf e.KeyChar = ChrW(Keys.Return) Then
            txtEnsino_RazaoSocial.Focus()
        End If
    End Sub


    Private Sub txtEnsino_CNPJ_LostFocus(sender As Object, e As EventArgs) Handles txtEnsino_CNPJ.LostFocus
        txtEnsino_CNPJ.BackColor = Color.Gainsboro
    End Sub


    Private Sub txtEnsino_RazaoSocial_GotFocus(sender As Object, e As EventArgs) Handles txtEnsino_RazaoSocial.GotFocus

        txtEnsino_RazaoSocial.BackColor = Color.White

        Timer1x = 1
        wwTimer1x = "Razão Social da Entidade de Ensino"

    End Sub

    Private Sub txtEnsino_RazaoSocial_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtEnsino_RazaoSocial.KeyPress
        ' Only Escape is handled; Enter does nothing, so this field ends the chain.
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtEnsino_CNPJ.Focus()
        End If
    End Sub


    Private Sub txtEnsino_RazaoSocial_LostFocus(sender As Object, e As EventArgs) Handles txtEnsino_RazaoSocial.LostFocus
        txtEnsino_RazaoSocial.BackColor = Color.Gainsboro
    End Sub


    Private Sub cmdVoltarcomTeste_Click(sender As Object, e As EventArgs) Handles cmdVoltarcomTeste.Click
        ' The form hides only if ERRO is not "E" after this check; otherwise it stays open with
        ' focus unchanged.
        Call TestErro.Teste_Erro_FrmEstagio(999)
        If ERRO <> "E" Then
            FrmEstagiox.Hide()
            FrmFunDadosFixosx.txtNomeMae.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Hides without running the check, and focuses txtNome rather than txtNomeMae.
    ''' </summary>
    Private Sub cmdVoltar_Click(sender As Object, e As EventArgs) Handles cmdVoltar.Click
        FrmEstagiox.Hide()
        FrmFunDadosFixosx.txtNome.Focus()
    End Sub


End Class
