''' <summary>
''' Drives an entry form for another company's CNPJ, service value, INSS and IRRF tied to an
''' individual contributor, working through shared state such as Opcao, mParaForm, ELCI and ERRO.
''' Each menu handler stores a mode string in Opcao, sets the timer status texts and opens FrmListx
''' so a record can be picked; include and alter list CI entries, while delete fills the CIM list
''' instead. Enter moves focus CNPJ, value, INSS, IRRF and then saves, and Escape steps back.
''' cmdGravar_Click validates, then uses Opcao to choose the insert or update routine, going on only
''' while ERRO is not "E".
''' </summary>
Public Class FrmCIO
    Private Sub Menu_FrmCiO_Incluir_Click(sender As Object, e As EventArgs) Handles Menu_FrmCiO_Incluir.Click
        ' cmdGravar_Click later reads Opcao to send the save to the insert routine, so it must be
        ' set before the picker opens.
        Opcao = "CI_MOV_OUTRA_INC"
        Timer2x = 1
        wwTimer2x = "INCLUINDO"
        Timer3x = 1
        wwTimer3x = "1-5-3-1"
        Call Posicao_FrmCiO(0)
        mParaForm(20) = "CI"
        mParaForm(11) = "Lannelor - Contribuintes Individuais" : mParaForm(12) = "Escolha o Contribuinte Individual"
        mParaForm(41) = "LISTSELE" : mParaForm(80) = "1"
        ' The CI list is rebuilt only while ELCI is 0; any other value reuses whatever the list
        ' already holds.
        If ELCI = 0 Then
            Call Preenche_Matriz_CI("ATIVO")
        End If
        Call LOAD_FrmLIST()
        FrmListx.Show()
        FrmListx.Focus()
    End Sub

    Private Sub Menu_FrmCiO_Alterar_Click(sender As Object, e As EventArgs) Handles Menu_FrmCiO_Alterar.Click
        Opcao = "CI_MOV_OUTRA_ALT"
        Timer2x = 1
        wwTimer2x = "ALTERANDO"
        Timer3x = 1
        wwTimer3x = "1-5-3-2"
        Call Posicao_FrmCiO(0)
        mParaForm(20) = "CI"
        mParaForm(41) = "LISTSELE" : mParaForm(80) = "1"
        mParaForm(82) = "0"
        mParaForm(83) = "0"
        If ELCI = 0 Then
            Call Preenche_Matriz_CI("ATIVO")
        End If
        ' With this caption, the next cmdVoltar click takes the "&Tela" branch and returns to
        ' Frm200x.
        cmdVoltar.Text = "&Tela Principal"
        Call LOAD_FrmLIST()
        FrmListx.Show()
        FrmListx.Focus()
    End Sub

    Private Sub Menu_FrmCiO_Excluir_Click(sender As Object, e As EventArgs) Handles Menu_FrmCiO_Excluir.Click
        Opcao = "CI_MOV_OUTRA_EXC"

        Call Ordem_Servico()

        Timer2x = 1
        wwTimer2x = "EXCLUINDO"
        Timer3x = 1
        wwTimer3x = "1-5-3-3"
        ' Delete picks from a CIM list built here with fixed arguments, so position and
        ' mParaForm(20) are set for CIM rather than CI.
        Call Posicao_FrmCIm(0)
        mParaForm(20) = "CIM"
        ELww = 0
        Call Preenche_Matriz_CIM("ATIVO", "OUTRAS", 0, "registro, datamov", "N")
        ' Slots 80, 82 and 83 get "", "2" and "2" here against "1", "0" and "0" in the alter path,
        ' and all are set before LOAD_FrmLIST runs.
        mParaForm(80) = ""
        mParaForm(82) = "2"
        mParaForm(83) = "2"
        Call LOAD_FrmLIST()
        FrmListx.Show()
        FrmListx.Focus()
    End Sub


    Private Sub Menu_FrmCiO_Listagem_Click(sender As Object, e As EventArgs) Handles Menu_FrmCiO_Listagem.Click
        Opcao = "CI_MOV_OUTRA_LISTA"
        Timer3x = 1
        wwTimer3x = "1-5-3-4"
        Timer2x = 1
        wwTimer2x = "LISTAGEM"
        Call Posicao_FrmCIm(0)
        Frm400x.Show()
        ' The report form is shown first and filled afterwards.
        Call Preenche_Frm400()
        Frm400x.Focus()
    End Sub
    Private Sub cmdOutro_CI_Click(sender As Object, e As EventArgs) Handles cmdOutro_CI.Click
        ' Opcao is left untouched, so the current include or alter mode carries over to the next
        ' contributor picked.
        Call Posicao_FrmCiO(0)
        mParaForm(20) = "CI"
        If ELCI = 0 Then
            Call Preenche_Matriz_CI("ATIVO")
        End If
        Call LOAD_FrmLIST()
        FrmListx.Show()
        FrmListx.Focus()
    End Sub

    Private Sub txtCNPJ_GotFocus(sender As Object, e As EventArgs) Handles txtCNPJ.GotFocus
        Timer1x = 1
        wwTimer1x = "CNPJ da Outra Empresa que o Contribuinte Trabalhou"
        LocalHelp = "1-5-3-1=001"
        txtCNPJ.BackColor = Color.White
    End Sub
    Private Sub txtCNPJ_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCNPJ.KeyPress
        ' Escape in the first field abandons the entry by clearing and repositioning the form,
        ' while Escape in later fields only moves back one field.
        If e.KeyChar = Chr(27) Then
            Call Limpa_FrmCiO()
            Call Posicao_FrmCiO(0)
        ElseIf e.KeyChar = Chr(13) Then
            txtValor.Focus()
        End If
    End Sub

    Private Sub txtValor_GotFocus(sender As Object, e As EventArgs) Handles txtValor.GotFocus
        LocalHelp = "1-5-3-1=002"
        Timer1x = 1
        wwTimer1x = "Valor do Serviço: com 2 decimais sem pontos.  Exemplo: R$ 1.234,56 digite 123456"
        txtValor.BackColor = Color.White
        ' On entry the displayed text goes through Texto_Numero and is replaced by CampoNumero; an
        ' empty box is left as is.
        If RTrim(txtValor.Text) <> "" Then
            Call Texto_Numero(txtValor.Text)
            txtValor.Text = CampoNumero
        End If
    End Sub
    Private Sub txtValor_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtValor.KeyPress
        If e.KeyChar = Chr(27) Then
            txtCNPJ.Focus()
        ElseIf e.KeyChar = Chr(13) Then
            txtINSS.Focus()
        End If
    End Sub
    Private Sub txtValor_LostFocus(sender As Object, e As EventArgs) Handles txtValor.LostFocus
        txtValor.BackColor = Color.Gainsboro
        ' Val stops at the first character it cannot parse and takes "." as the decimal point, so
        ' "123456" gives 123456 but "1.234,56" gives 1.234; the result of PONTUA is read back from
        ' wwsNew(1).
        Call PONTUA(Val(txtValor.Text), 2)
        txtValor.Text = wwsNew(1)
    End Sub

    Private Sub txtINSS_GotFocus(sender As Object, e As EventArgs) Handles txtINSS.GotFocus
        Timer1x = 1
        wwTimer1x = "Valor do INSS descontado"
        LocalHelp = "1-5-3-1=003"
        txtINSS.BackColor = Color.White
        If RTrim(txtINSS.Text) <> "" Then
            Call Texto_Numero(txtINSS.Text)
            txtINSS.Text = CampoNumero
        End If
    End Sub
    Private Sub txtINSS_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtINSS.KeyPress
        If e.KeyChar = Chr(27) Then
            txtValor.Focus()
        ElseIf e.KeyChar = Chr(13) Then
            txtIRRF.Focus()
        End If
    End Sub
    Private Sub txtINSS_LostFocus(sender As Object, e As EventArgs) Handles txtINSS.LostFocus
        txtINSS.BackColor = Color.Gainsboro
        Call PONTUA(Val(txtINSS.Text), 2)
        txtINSS.Text = wwsNew(1)
    End Sub

    Private Sub txtIRRF_GotFocus(sender As Object, e As EventArgs) Handles txtIRRF.GotFocus
        Timer1x = 1
        wwTimer1x = "Valor do IRRF, se houver."
        LocalHelp = "1-5-3-1=004"
        txtIRRF.BackColor = Color.White
        If RTrim(txtIRRF.Text) <> "" Then
            Call Texto_Numero(txtIRRF.Text)
            txtIRRF.Text = CampoNumero
        End If
    End Sub
    Private Sub txtIRRF_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtIRRF.KeyPress
        If e.KeyChar = Chr(27) Then
            txtINSS.Focus()
        ElseIf e.KeyChar = Chr(13) Then
            ' Sending Enter to the focused button clicks it, so Enter in the last field saves
            ' through cmdGravar_Click.
            cmdGravar.Focus()
            SendKeys.Send("{ENTER}")
        End If
    End Sub
    Private Sub txtIRRF_LostFocus(sender As Object, e As EventArgs) Handles txtIRRF.LostFocus
        txtIRRF.BackColor = Color.Gainsboro
        Call PONTUA(Val(txtIRRF.Text), 2)
        txtIRRF.Text = wwsNew(1)
    End Sub


    Private Sub txtCNPJ_LostFocus(sender As Object, e As EventArgs) Handles txtCNPJ.LostFocus
        txtCNPJ.BackColor = Color.Gainsboro
    End Sub

    Private Sub cmdGravar_Click(sender As Object, e As EventArgs) Handles cmdGravar.Click

        ' The check reports through ERRO, and any value other than "E" lets the save go ahead.
        Call Teste_Erro_FrmCiO(999)
        If ERRO <> "E" Then
            If Opcao = "CI_MOV_OUTRA_INC" Then
                Call Gravacao_tabciO_Inclusao()
                If ERRO <> "E" Then
                    Call Limpa_FrmCiO()
                    ' After an insert the form is cleared and focus returns to CNPJ for another
                    ' entry.
                    txtCNPJ.Focus()
                End If
            ElseIf Opcao = "CI_MOV_OUTRA_ALT" Then
                Call Gravacao_tabciO_Alteracao()
                If ERRO <> "E" Then
                    Call Limpa_FrmCiO()
                    ' After an update the user is sent back to the CI picker, with ELww reset to 0
                    ' first.
                    Call Posicao_FrmCiO(0)
                    mParaForm(20) = "CI"
                    ELww = 0
                    If ELCI = 0 Then
                        Call Preenche_Matriz_CI("ATIVO")
                    End If
                    Call LOAD_FrmLIST()
                    FrmListx.Show()
                    FrmListx.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub cmdVoltar_Click(sender As Object, e As EventArgs) Handles cmdVoltar.Click
        Call Limpa_FrmCiO()
        gbForm.Visible = False
        cmdGravar.Visible = False
        ' Only the first five characters are compared; with any other caption the click just hides
        ' the entry group and Save button and sets the caption, so a second click goes back.
        If Mid(cmdVoltar.Text, 1, 5) = "&Tela" Then
            FrmCiOx.Hide()
            Call Load_Frm200()
            Frm200x.Show()
            Frm200x.Focus()
            Exit Sub
        End If
        cmdVoltar.Text = "&Tela Principal"
    End Sub
End Class
