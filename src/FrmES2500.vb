' Event handlers for a Windows Forms data-entry screen that navigate away, reveal a panel,
' highlight the active field and step through fields by keyboard. The return button hides the
' FrmES2500X instance and calls Load_Frm200, and another button shows the month-by-month values
' group box. Each GotFocus handler turns its text box white and writes the same two shared
' variables, Timer1x = 1 and wwTimer1x = a caption naming the field, so both always reflect the
' field focused most recently. The matching LostFocus handlers turn boxes back to Gainsboro. The
' KeyPress handlers send Enter to the next field and Escape to the previous one along fixed
' chains, such as txtNumProcesso to txtDtSentenca to txtVaraUF, and txtCodMunic to txtVaraID to
' txtMesAnoI.
Option Strict Off
Option Explicit On


Partial Public Class FrmES2500
    Inherits System.Windows.Forms.Form

    Private Sub cmdVoltar_Click(sender As Object, e As System.EventArgs) Handles cmdVoltar.Click
        ' This hides the instance referenced as FrmES2500X, not necessarily Me, and does so before
        ' Load_Frm200 runs, so whatever that call shows comes up after this screen is already
        ' hidden.
        FrmES2500X.Visible = False
        Call Load_Frm200()
    End Sub

    Private Sub cmdValoresMes_a_Mes_Click(sender As Object, e As System.EventArgs) Handles cmdValoresMes_a_Mes.Click
        ' The group box is only ever made visible here; nothing in these handlers hides it again,
        ' so repeated clicks leave it shown.
        Me.gb13_Valores_Mes_a_Mes.Visible = True
    End Sub

    Private Sub txtCategoriaNova_Data_GotFocus(sender As Object, e As System.EventArgs) Handles txtCategoriaNova_Data.GotFocus
        ' White marks the field being edited, and the matching LostFocus handler restores
        ' Gainsboro, so at most one of the paired boxes appears white at a time.
        txtCategoriaNova_Data.BackColor = Color.White
        ' Timer1x and wwTimer1x are set together in every GotFocus handler, and the caption string
        ' is the only difference between them, so whatever reads them sees the label of the last
        ' field entered.
        Timer1x = 1
        wwTimer1x = "Data da Troca da Categoria"
    End Sub

    Private Sub txtCodMunic_GotFocus(sender As Object, e As System.EventArgs) Handles txtCodMunic.GotFocus

        txtCodMunic.BackColor = Color.White
        Timer1x = 1
        ' The caption describes the field for the user, for example the IBGE municipality code
        ' here. Changing the text changes only what is reported for this field, not any value read
        ' from the box.
        wwTimer1x = "Código IBGE do Município da Ação"

    End Sub

    Private Sub txtDataFinalContrato_GotFocus(sender As Object, e As System.EventArgs) Handles txtDataFinalContrato.GotFocus

        txtDataFinalContrato.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Data Final do Contrato"

    End Sub

    Private Sub txtDiretor_DataTermino_GotFocus(sender As Object, e As System.EventArgs) Handles txtDiretor_DataTermino.GotFocus

        txtDiretor_DataTermino.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Data Término Contrato do Diretor"

    End Sub

    Private Sub txtDtRemuneracao_GotFocus(sender As Object, e As System.EventArgs) Handles txtDtRemuneracao.GotFocus

        txtDtRemuneracao.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Data da Remuneração"

    End Sub

    Private Sub txtDtSentenca_GotFocus(sender As Object, e As System.EventArgs) Handles txtDtSentenca.GotFocus

        txtDtSentenca.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Data da Sentença"

    End Sub

    Private Sub txtEmpresaAnterior_CNPJ_GotFocus(sender As Object, e As System.EventArgs) Handles txtEmpresaAnterior_CNPJ.GotFocus
        txtEmpresaAnterior_CNPJ.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "CNPJ Empresa Anterior"
    End Sub

    Private Sub txtEmpresaAnterior_DataTransf_GotFocus(sender As Object, e As System.EventArgs) Handles txtEmpresaAnterior_DataTransf.GotFocus
        txtEmpresaAnterior_DataTransf.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Data da Transferência da Empresa Anterior"
    End Sub

    Private Sub txtEmpresaAnterior_Matricula_GotFocus(sender As Object, e As System.EventArgs) Handles txtEmpresaAnterior_Matricula.GotFocus
        txtEmpresaAnterior_Matricula.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Matricula na Empresa Anterior"
    End Sub

    Private Sub txtMatAnterior_GotFocus(sender As Object, e As System.EventArgs) Handles txtMatAnterior.GotFocus

        txtMatAnterior.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Matrícula Anterior na Unicidade Contratual"

    End Sub

    Private Sub txtNAOes_BaseFGTS_GotFocus(sender As Object, e As System.EventArgs)
    End Sub

    Private Sub txtMesAnoF_GotFocus(sender As Object, e As System.EventArgs) Handles txtMesAnoF.GotFocus
        txtMesAnoF.BackColor = Color.White
        Timer1x = 1
        ' The caption for txtMesAnoF and txtMesAnoI differs only in Final versus Inicial, which is
        ' how the two month/year bounds are told apart through wwTimer1x.
        wwTimer1x = "Mes e Ano Final para Valores NÂO declarados no eSocial"
    End Sub

    Private Sub txtMesAnoI_GotFocus(sender As Object, e As System.EventArgs) Handles txtMesAnoI.GotFocus
        txtMesAnoI.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Mes e Ano Inicial para Valores NÂO declarados no eSocial"
    End Sub

    Private Sub txtTotal_AvisoPrevio13_GotFocus(sender As Object, e As System.EventArgs) Handles txtTotal_AvisoPrevio13.GotFocus
        txtTotal_AvisoPrevio13.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Valor Total Aviso Previo do 13o. Salário"
    End Sub

    Private Sub txtNumProcesso_GotFocus(sender As Object, e As System.EventArgs) Handles txtNumProcesso.GotFocus

        txtNumProcesso.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Numero do Processo"

    End Sub

    Private Sub txtSalarioBase_GotFocus(sender As Object, e As System.EventArgs) Handles txtSalarioBase.GotFocus
        txtSalarioBase.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Salário Base"
    End Sub

    Private Sub txtUnicidade_DataInicial_GotFocus(sender As Object, e As System.EventArgs) Handles txtUnicidade_DataInicial.GotFocus

        txtUnicidade_DataInicial.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Data Incial da Unicidade Contratual"

    End Sub

    Private Sub txtVaraID_GotFocus(sender As Object, e As System.EventArgs) Handles txtVaraID.GotFocus

        txtVaraID.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Identificação da Vara"

    End Sub

    Private Sub txtVaraUF_GotFocus(sender As Object, e As System.EventArgs) Handles txtVaraUF.GotFocus

        txtVaraUF.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Unidade da Federação da Vara"

    End Sub

    Private Sub txtCategoriaNova_Data_LostFocus(sender As Object, e As System.EventArgs) Handles txtCategoriaNova_Data.LostFocus
        ' This restores the resting colour set on entry by txtCategoriaNova_Data_GotFocus. Each
        ' LostFocus handler touches only its own box, so leaving one field never changes another
        ' field's colour.
        txtCategoriaNova_Data.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtCodMunic_LostFocus(sender As Object, e As System.EventArgs) Handles txtCodMunic.LostFocus

        txtCodMunic.BackColor = Color.Gainsboro

    End Sub

    Private Sub txtDataFinalContrato_LostFocus(sender As Object, e As System.EventArgs) Handles txtDataFinalContrato.LostFocus

        txtDataFinalContrato.BackColor = Color.Gainsboro

    End Sub

    Private Sub txtDiretor_DataTermino_LostFocus(sender As Object, e As System.EventArgs) Handles txtDiretor_DataTermino.LostFocus

        txtDiretor_DataTermino.BackColor = Color.Gainsboro

    End Sub

    Private Sub txtDtRemuneracao_LostFocus(sender As Object, e As System.EventArgs) Handles txtDtRemuneracao.LostFocus

        txtDtRemuneracao.BackColor = Color.Gainsboro

    End Sub

    Private Sub txtDtSentenca_LostFocus(sender As Object, e As System.EventArgs) Handles txtDtSentenca.LostFocus

        txtDtSentenca.BackColor = Color.Gainsboro

    End Sub

    Private Sub txtEmpresaAnterior_CNPJ_LostFocus(sender As Object, e As System.EventArgs) Handles txtEmpresaAnterior_CNPJ.LostFocus
        txtEmpresaAnterior_CNPJ.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtEmpresaAnterior_DataTransf_LostFocus(sender As Object, e As System.EventArgs) Handles txtEmpresaAnterior_DataTransf.LostFocus
        txtEmpresaAnterior_DataTransf.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtEmpresaAnterior_Matricula_LostFocus(sender As Object, e As System.EventArgs) Handles txtEmpresaAnterior_Matricula.LostFocus
        txtEmpresaAnterior_Matricula.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtMatAnterior_LostFocus(sender As Object, e As System.EventArgs) Handles txtMatAnterior.LostFocus

        txtMatAnterior.BackColor = Color.Gainsboro

    End Sub

    Private Sub txtNumProcesso_LostFocus(sender As Object, e As System.EventArgs) Handles txtNumProcesso.LostFocus

        txtNumProcesso.BackColor = Color.Gainsboro

    End Sub

    Private Sub txtSalarioBase_LostFocus(sender As Object, e As System.EventArgs) Handles txtSalarioBase.LostFocus

        txtSalarioBase.BackColor = Color.Gainsboro

    End Sub

    Private Sub txtVaraID_LostFocus(sender As Object, e As System.EventArgs) Handles txtVaraID.LostFocus

        txtVaraID.BackColor = Color.Gainsboro

    End Sub

    Private Sub txtUnicidade_DataInicial_LostFocus(sender As Object, e As System.EventArgs) Handles txtUnicidade_DataInicial.LostFocus

        txtUnicidade_DataInicial.BackColor = Color.Gainsboro

    End Sub

    Private Sub txtVaraUF_LostFocus(sender As Object, e As System.EventArgs) Handles txtVaraUF.LostFocus

        txtVaraUF.BackColor = Color.Gainsboro

    End Sub

    Private Sub txtNumProcesso_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtNumProcesso.KeyPress

        ' Escape on txtNumProcesso does nothing because it is the first field of its chain.
        ' Neither branch sets e.Handled, so the typed character still reaches the text box after
        ' focus moves.
        If e.KeyChar = Chr(27) Then
            Exit Sub
        End If

        ' Chr(13) is the Enter key, so Enter in txtNumProcesso jumps to txtDtSentenca instead of
        ' waiting for Tab.
        If e.KeyChar = Chr(13) Then
            txtDtSentenca.Focus()
        End If

    End Sub

    Private Sub txtDtSentenca_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtDtSentenca.KeyPress

        ' Escape steps back one field to txtNumProcesso and Enter steps forward to txtVaraUF. The
        ' two If blocks are independent, but one key code can match only one of them.
        If e.KeyChar = Chr(27) Then
            txtNumProcesso.Focus()
        End If

        If e.KeyChar = Chr(13) Then
            txtVaraUF.Focus()
        End If

    End Sub

    Private Sub txtCodMunic_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodMunic.KeyPress

        ' Escape from txtCodMunic returns to txtVaraUF, so for this screen's keyboard order the
        ' municipality code follows the state field.
        If e.KeyChar = Chr(27) Then
            txtVaraUF.Focus()
        End If

        If e.KeyChar = Chr(13) Then
            txtVaraID.Focus()
        End If

    End Sub

    Private Sub txtVaraID_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtVaraID.KeyPress

        If e.KeyChar = Chr(27) Then
            txtCodMunic.Focus()
        End If

        ' Enter from txtVaraID leaves the court fields and moves to txtMesAnoI, the start of the
        ' month/year range for values not declared in eSocial.
        If e.KeyChar = Chr(13) Then
            txtMesAnoI.Focus()
        End If

    End Sub

    Private Sub txtDtRemuneracao_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtDtRemuneracao.KeyPress

        ' Like txtNumProcesso, txtDtRemuneracao has no previous field for Escape, so that key just
        ' returns and only Enter moves on, here to txtSalarioBase.
        If e.KeyChar = Chr(27) Then
            Exit Sub
        End If

        If e.KeyChar = Chr(13) Then
            txtSalarioBase.Focus()
        End If

    End Sub

End Class
