' Opens a shared list form from two labels, and reformats an arrival date box when it loses focus.
' Each label click fills the shared mParaForm array and must do so before LOAD_FrmLIST is called,
' so the list form can read it. The two return buttons hide FrmEstrangx and focus
' FrmFunDadosFixosx; only cmdVoltar also clears the date.
Option Strict Off
Option Explicit On


Public Class FrmEstrang

    Private Sub lblNacion2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblNacion2.Click

        '*******************IDENTIFICAR O "FORM" DE RETORNO, SEU NOME E A TAG CONTIVERA***************
        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        '*****PROCURAR O NOME DO FORM PELA CLASS NO FICHEIRO MODULO ACIMA, E MANDAR A TAG PARA MParaForm(4)**
        mParaForm(4) = "*"
        mParaForm(41) = "LISTSELE"
        mParaForm(80) = "1"
        mParaForm(82) = "0"
        mParaForm(83) = "0"
        ' Index 20 is the only setting that differs from lblCondEntrada2_Click, which sends
        ' ESOCIAL=127 instead of 126.
        mParaForm(20) = "ESOCIAL=126"
        Call LOAD_FrmLIST()
        FrmListx.Show()
        FrmListx.Focus()
    End Sub

    Private Sub cmdVoltar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVoltar.Click
        ' The date is cleared here, unlike in cmdVoltarcomTeste_Click, which leaves it as typed.
        txtDataChegada.Text = ""
        FrmEstrangx.Visible = False
        FrmFunDadosFixosx.Focus()
        Exit Sub

    End Sub

    Private Sub lblCondEntrada2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCondEntrada2.Click

        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(41) = "LISTSELE"
        mParaForm(80) = "1"
        mParaForm(82) = "0"
        mParaForm(83) = "0"
        mParaForm(20) = "ESOCIAL=127"
        Call LOAD_FrmLIST()
        FrmListx.Show()
        FrmListx.Focus()

    End Sub


    Private Sub txtDataChegada_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataChegada.GotFocus
        ' White while editing; LostFocus sets it back to Gainsboro.
        txtDataChegada.BackColor = System.Drawing.Color.White
    End Sub

    Private Sub txtDataChegada_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataChegada.KeyPress
        If e.KeyChar = Chr(27) Then
            Exit Sub
        ElseIf e.KeyChar = Chr(13) Then
        End If
    End Sub

    Private Sub txtDataChegada_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataChegada.LostFocus

        ' Only a trimmed entry of exactly 8 characters is passed to BarraData; any other length
        ' stays as typed.
        If Len(Trim(txtDataChegada.Text)) = 8 Then
            Call SubRot.BarraData(Trim(txtDataChegada.Text), "N")
            ' The box takes whatever the shared wd holds after the call.
            txtDataChegada.Text = wd
        End If
        txtDataChegada.BackColor = System.Drawing.Color.Gainsboro

    End Sub

    Private Sub cmdVoltarcomTeste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdVoltarcomTeste.Click
        FrmEstrangx.Hide()
        FrmFunDadosFixosx.Focus()
    End Sub
End Class
