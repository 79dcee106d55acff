''' <summary>
''' Data-entry screen for a process record: number, decision date, city and state of the judicial
''' section, court division, author, type, decision and a suspension code. Enter moves focus forward
''' and Escape moves it back, but Enter in the date field, or a click on the city label, opens the
''' shared list form FrmListx configured through mParaForm. A focused field turns white and goes
''' back to Gainsboro on leaving. Saving validates, writes, logs the action found in Opcao, clears
''' and returns to Frm200; going back returns without saving.
''' </summary>
Public Class FrmProcessos
    ''' <summary>
    ''' Leaves without writing anything: the FrmProcessosx instance is hidden and Frm200 is
    ''' reloaded.
    ''' </summary>
    Private Sub cmdVoltar_Click(sender As Object, e As EventArgs) Handles cmdVoltar.Click
        FrmProcessosx.Hide()

        Call Load_Frm200()
    End Sub

    Private Sub txtData_GotFocus(sender As Object, e As EventArgs) Handles txtData.GotFocus
        ' On entry to a described field, Timer1x is set to 1 and wwTimer1x gets that field's
        ' description text.
        Timer1x = 1
        wwTimer1x = "Data da decisão, sentença ou despacho administrativo"

        ' An empty date is left alone; otherwise Texto_NumeroTotal runs on the text and the field
        ' is replaced by whatever CampoNumero holds afterwards, so this happens again on every
        ' entry.
        If txtData.Text <> "" Then
            Call Texto_NumeroTotal(txtData.Text)

            txtData.Text = CampoNumero
        End If

        txtData.BackColor = Color.White
    End Sub

    Private Sub txtData_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtData.KeyPress
        ' Escape goes back to the process number; Enter does not move to txtUF but opens the city
        ' list instead.
        If e.KeyChar = Chr(Keys.Escape) Then
            txtNumProcesso.Focus()

        ElseIf e.KeyChar = Chr(13) Then
            ' Each opening of the list raises ELop by one and writes this screen's name into the
            ' new slot of Opcao1.
            ELop = ELop + 1
            Opcao1(ELop) = "E-SOCIAL_PROCESSOS"

            ' All the mParaForm slots are filled before FrmListx is shown and LOAD_FrmLIST runs.
            ' lblCidade_Click repeats exactly the same values, so a change here must be copied
            ' there.
            mParaForm(1) = "*"
            mParaForm(2) = "*"
            mParaForm(3) = "*"
            mParaForm(4) = "*"
            mParaForm(11) = "Lannelor - Cidade da Seção Judiciária"
            mParaForm(12) = "Processo: Cidade da Seção Judiciária"
            mParaForm(20) = "CIDADES"
            mParaForm(41) = "LISTSELE"
            mParaForm(80) = "1"
            mParaForm(82) = "1"
            mParaForm(83) = "1"

            FrmListx.Visible = True
            FrmListx.Activate()
            Call LOAD_FrmLIST()
            FrmListx.Focus()

            Exit Sub
        End If
    End Sub

    Private Sub txtData_LostFocus(sender As Object, e As EventArgs) Handles txtData.LostFocus
        txtData.BackColor = Color.Gainsboro
    End Sub

    ''' <summary>
    ''' Clicking the city label opens the same city list as Enter in the date field, with identical
    ''' parameters.
    ''' </summary>
    Private Sub lblCidade_Click(sender As Object, e As EventArgs) Handles lblCidade.Click
        ELop = ELop + 1
        Opcao1(ELop) = "E-SOCIAL_PROCESSOS"

        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(11) = "Lannelor - Cidade da Seção Judiciária"
        mParaForm(12) = "Processo: Cidade da Seção Judiciária"
        mParaForm(20) = "CIDADES"
        mParaForm(41) = "LISTSELE"
        mParaForm(80) = "1"
        mParaForm(82) = "1"
        mParaForm(83) = "1"

        FrmListx.Visible = True
        FrmListx.Activate()
        Call LOAD_FrmLIST()
        FrmListx.Focus()

        Exit Sub
    End Sub

    Private Sub txtUF_GotFocus(sender As Object, e As EventArgs) Handles txtUF.GotFocus
        Timer1x = 1
        wwTimer1x = "Estado da Secão Judiciária"

        txtUF.BackColor = Color.White
    End Sub

    Private Sub txtUF_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtUF.KeyPress
        If e.KeyChar = Chr(Keys.Escape) Then
            txtData.Focus()

        ElseIf e.KeyChar = Chr(13) Then
            txtVara.Focus()
        End If
    End Sub

    Private Sub txtUF_LostFocus(sender As Object, e As EventArgs) Handles txtUF.LostFocus
        txtUF.BackColor = Color.Gainsboro
    End Sub

    Private Sub ListAutor_GotFocus(sender As Object, e As EventArgs) Handles ListAutor.GotFocus
        ListAutor.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Checking any author item sends focus straight on to the type list, so Enter is not needed
    ''' here.
    ''' </summary>
    Private Sub ListAutor_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles ListAutor.ItemCheck
        ListTipo.Focus()
    End Sub

    Private Sub ListAutor_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ListAutor.KeyPress
        If e.KeyChar = Chr(Keys.Escape) Then
            txtUF.Focus()
        End If
    End Sub

    Private Sub ListAutor_LostFocus(sender As Object, e As EventArgs) Handles ListAutor.LostFocus
        ListAutor.BackColor = Color.Gainsboro
    End Sub

    Private Sub ListTipo_GotFocus(sender As Object, e As EventArgs) Handles ListTipo.GotFocus
        ListTipo.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Checking a type moves focus to the decision list.
    ''' </summary>
    Private Sub ListTipo_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles ListTipo.ItemCheck
        If FrmProcessosx.ListTipo.GetItemChecked(2) = True Then
        End If

        ListDecisao.Focus()
    End Sub

    Private Sub ListTipo_KeyDown(sender As Object, e As KeyEventArgs) Handles ListTipo.KeyDown
    End Sub

    Private Sub ListTipo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ListTipo.KeyPress
        If e.KeyChar = Chr(Keys.Escape) Then
            ListAutor.Focus()
        End If
    End Sub

    Private Sub ListTipo_LostFocus(sender As Object, e As EventArgs) Handles ListTipo.LostFocus
        ListTipo.BackColor = Color.Gainsboro
    End Sub

    Private Sub ListDecisao_GotFocus(sender As Object, e As EventArgs) Handles ListDecisao.GotFocus
        ListDecisao.BackColor = Color.White
    End Sub

    Private Sub ListDecisao_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ListDecisao.KeyPress
        If e.KeyChar = Chr(Keys.Escape) Then
            ListTipo.Focus()

        ElseIf e.KeyChar = Chr(13) Then
            txtCodIndSusp.Focus()
        End If
    End Sub

    Private Sub ListDecisao_LostFocus(sender As Object, e As EventArgs) Handles ListDecisao.LostFocus
        ListDecisao.BackColor = Color.Gainsboro
    End Sub

    Private Sub cmdGravar_Click(sender As Object, e As EventArgs) Handles cmdGravar.Click
        ' ERRO is checked after Teste_Erro_FrmProcessos(999); a value of "E" stops the save before
        ' anything is written or logged.
        Call Teste_Erro_FrmProcessos(999)

        If ERRO = "E" Then
            Exit Sub
        End If

        'Grava os dados na Tabela
        Call Gravacao_Processos_eSocial()

        'Log de Utilização do Sistema
        If Mid(Opcao, 29, 7) = "INCLUIR" Then
            wwsNew(1) = "Inclusão de Processo (e-Social)"
        End If
        If Mid(Opcao, 29, 7) = "ALTERAR" Then
            wwsNew(1) = "Alteração de um Processo (e-Social)"
        End If
        If Mid(Opcao, 29, 7) = "EXCLUIR" Then
            wwsNew(1) = "Exclusão de um Processo (e-Social)"
        End If

        ' The log text comes from the seven characters of Opcao starting at position 29:
        ' "INCLUIR", "ALTERAR" or "EXCLUIR" each pick a message. Any other value leaves wwsNew(1)
        ' as it was before this save, and that older text is logged along with wwTimer3x and
        ' Acesso_TabCAD.
        Call Gravacao_LOG(wwTimer3x, Acesso_TabCAD, wwsNew(1))

        'Prepara nova Gravação
        Call Limpa_FrmProcessos()

        ' The form is cleared before Frm200 is reloaded and this form is hidden, so the next
        ' opening starts from empty fields.
        Call Load_Frm200()

        FrmProcessosx.Hide()
    End Sub

    Private Sub txtNumProcesso_GotFocus(sender As Object, e As EventArgs) Handles txtNumProcesso.GotFocus
        txtNumProcesso.BackColor = Color.White
    End Sub

    Private Sub txtNumProcesso_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNumProcesso.KeyPress
        ' Escape in the first field has no earlier field to return to, so it does nothing.
        If e.KeyChar = Chr(Keys.Escape) Then

        ElseIf e.KeyChar = Chr(13) Then
            txtData.Focus()
        End If
    End Sub

    Private Sub txtNumProcesso_LostFocus(sender As Object, e As EventArgs) Handles txtNumProcesso.LostFocus
        txtNumProcesso.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtVara_GotFocus(sender As Object, e As EventArgs) Handles txtVara.GotFocus
        Timer1x = 1
        wwTimer1x = "Identificação da Vara"

        txtVara.BackColor = Color.White
    End Sub

    Private Sub txtVara_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtVara.KeyPress
        If e.KeyChar = Chr(Keys.Escape) Then
            txtUF.Focus()

        ElseIf e.KeyChar = Chr(13) Then
            ' Enter from the division moves to the author list; from there, checking items moves
            ' focus forward.
            ListAutor.Focus()
        End If
    End Sub

    Private Sub txtVara_LostFocus(sender As Object, e As EventArgs) Handles txtVara.LostFocus
        txtVara.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtCodIndSusp_GotFocus(sender As Object, e As EventArgs) Handles txtCodIndSusp.GotFocus
        txtCodIndSusp.BackColor = Color.White
    End Sub

    Private Sub txtCodIndSusp_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCodIndSusp.KeyPress
        If e.KeyChar = Chr(Keys.Escape) Then
            ListDecisao.Focus()

        ElseIf e.KeyChar = Chr(13) Then
            ' Enter moves on to ListMateria, the last field that this chain of handlers sends
            ' focus to.
            ListMateria.Focus()
        End If
    End Sub

    Private Sub txtCodIndSusp_LostFocus(sender As Object, e As EventArgs) Handles txtCodIndSusp.LostFocus
        txtCodIndSusp.BackColor = Color.Gainsboro
    End Sub
End Class
