''' <summary>
''' Movement of the individual contributors (tabcim) of the current payroll, the companion of
''' FrmCIO (other sources). The menu sets Opcao ("CI_MOV_INC", "CI_MOV_ALT", "CI_MOV_EXC",
''' "CI_MOV_LISTA") and the contributor or movement is picked in FrmList.
''' </summary>
Public Class FrmCIm

    Private Sub Menu_FrmCIm_Incluir_Click(sender As Object, e As EventArgs) Handles Menu_FrmCIm_Incluir.Click
        Opcao = "CI_MOV_INC"
        Timer2x = 1 : wwTimer2x = "INCLUINDO"
        Timer3x = 1 : wwTimer3x = "1-5-2-1"
        Escolhe_CI()
    End Sub

    Private Sub Menu_FrmCIm_Alterar_Click(sender As Object, e As EventArgs) Handles Menu_FrmCIm_Alterar.Click
        Opcao = "CI_MOV_ALT"
        Timer2x = 1 : wwTimer2x = "ALTERANDO"
        Timer3x = 1 : wwTimer3x = "1-5-2-2"
        mParaForm(82) = "0"
        mParaForm(83) = "0"
        Escolhe_CI()
    End Sub

    Private Sub Menu_FrmCIm_Excluir_Click(sender As Object, e As EventArgs) Handles Menu_FrmCIm_Excluir.Click
        Opcao = "CI_MOV_EXC"
        ' Ordem_Servico is called here, before the movement is picked, just as FrmASO calls it
        ' before the insert that stores nOS.
        Ordem_Servico()
        Timer2x = 1 : wwTimer2x = "EXCLUINDO"
        Timer3x = 1 : wwTimer3x = "1-5-2-3"
        ' Deletion lists the movements of this payroll rather than the contributors.
        Posicao_FrmCIm(0)
        ' Compared with Escolhe_CI, this list is keyed "CIM" instead of "CI", and it clears
        ' mParaForm(80) where Escolhe_CI sets "1". It also resets ELww and sets mParaForm(82) and
        ' mParaForm(83) to "2", the values the alteration menu puts back to "0".
        mParaForm(20) = "CIM"
        ELww = 0
        mParaForm(80) = ""
        mParaForm(82) = "2"
        mParaForm(83) = "2"
        ' The list is loaded before it is shown and focused. From here the chosen movement reaches
        ' cmdGravar_Click with Opcao still "CI_MOV_EXC".
        LOAD_FrmLIST()
        FrmListx.Show()
        FrmListx.Focus()
    End Sub

    Private Sub Menu_FrmCIm_Listagem_Click(sender As Object, e As EventArgs) Handles Menu_FrmCIm_Listagem.Click
        Opcao = "CI_MOV_LISTA"
        Timer3x = 1 : wwTimer3x = "1-5-2-4"
        Timer2x = 1 : wwTimer2x = "LISTAGEM"
        ' The screen is reset, then Frm400 is shown before Preenche_Frm400 fills it. Opcao
        ' "CI_MOV_LISTA" is the mode this form leaves behind for that report.
        Posicao_FrmCIm(0)
        Frm400x.Show()
        Preenche_Frm400()
        Frm400x.Focus()
    End Sub

    Private Sub cmdOutro_CI_Click(sender As Object, e As EventArgs) Handles cmdOutro_CI.Click
        ' The list is reopened without touching Opcao, so the next contributor is handled in the
        ' same mode: inclusion or alteration.
        Escolhe_CI()
    End Sub

    ''' <summary>
    ''' Opens FrmList with the active contributors.
    ''' </summary>
    Private Sub Escolhe_CI()
        Posicao_FrmCIm(0)
        mParaForm(20) = "CI"
        ' One contributor, ticked in the list (FrmList's timer hands him to EvitaDUP_CI_Escolhido).
        mParaForm(11) = "Lannelor - Contribuintes Individuais" : mParaForm(12) = "Escolha o Contribuinte Individual"
        mParaForm(41) = "LISTSELE" : mParaForm(80) = "1"
        ' The contributor matrix is read only while ELCI is 0. Later calls in the same session
        ' reuse what was loaded.
        If ELCI = 0 Then
            Preenche_Matriz_CI("ATIVO")
        End If
        LOAD_FrmLIST()
        FrmListx.Show()
        FrmListx.Focus()
    End Sub

    ' The amounts are typed as plain digits and shown formatted; the net amount follows them.
    Private Sub Valores_GotFocus(sender As Object, e As EventArgs) Handles txtValor.GotFocus, txtISS.GotFocus, txtPensao.GotFocus, txtINSS.GotFocus, txtIRRF.GotFocus
        Dim Campo As TextBox = CType(sender, TextBox)
        Campo.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Valor com 2 decimais sem pontos.  Exemplo: R$ 1.234,56 digite 123456"
        ' A blank field is left blank. Otherwise the formatted amount is turned back into the text
        ' held in CampoNumero, so the user edits the typed form and not the displayed one.
        If RTrim(Campo.Text) <> "" Then
            Texto_Numero(Campo.Text)
            Campo.Text = CampoNumero
        End If
    End Sub

    Private Sub Valores_LostFocus(sender As Object, e As EventArgs) Handles txtValor.LostFocus, txtISS.LostFocus, txtPensao.LostFocus, txtINSS.LostFocus, txtIRRF.LostFocus
        Dim Campo As TextBox = CType(sender, TextBox)
        Campo.BackColor = Color.Gainsboro
        ' Val reads the typed digits and PONTUA leaves the formatted text in the shared wwsNew(1),
        ' which must be copied at once. Following the hint, typing 123456 is meant to show as R$
        ' 1.234,56. The net amount is recomputed each time any of the five amount fields loses
        ' focus.
        PONTUA(Val(Campo.Text), 2)
        Campo.Text = wwsNew(1)
        EvitaDUP_Calcula_Liquido_FrmCIM()
    End Sub

    Private Sub txtData_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtData.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then txtValor.Focus()
    End Sub

    ''' <summary>
    ''' The amount fields form one chain: Enter moves forward and Escape moves back, from data
    ''' through valor, ISS, pensão, INSS, IRRF and histórico to filial and then Gravar. Only txtData
    ''' has no Escape step.
    ''' </summary>
    Private Sub txtValor_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtValor.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtData.Focus()
        ElseIf e.KeyChar = ChrW(Keys.Enter) Then
            txtISS.Focus()
        End If
    End Sub

    Private Sub txtISS_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtISS.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtValor.Focus()
        ElseIf e.KeyChar = ChrW(Keys.Enter) Then
            txtPensao.Focus()
        End If
    End Sub

    Private Sub txtPensao_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPensao.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtISS.Focus()
        ElseIf e.KeyChar = ChrW(Keys.Enter) Then
            txtINSS.Focus()
        End If
    End Sub

    Private Sub txtINSS_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtINSS.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtPensao.Focus()
        ElseIf e.KeyChar = ChrW(Keys.Enter) Then
            txtIRRF.Focus()
        End If
    End Sub

    Private Sub txtIRRF_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtIRRF.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtINSS.Focus()
        ElseIf e.KeyChar = ChrW(Keys.Enter) Then
            txtHistorico.Focus()
        End If
    End Sub

    Private Sub txtHistorico_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtHistorico.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtIRRF.Focus()
        ElseIf e.KeyChar = ChrW(Keys.Enter) Then
            txtFilial2.Focus()
        End If
    End Sub

    Private Sub txtFilial2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFilial2.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            txtHistorico.Focus()
        ElseIf e.KeyChar = ChrW(Keys.Enter) Then
            cmdGravar.Focus()
        End If
    End Sub

    Private Sub cmdGravar_Click(sender As Object, e As EventArgs) Handles cmdGravar.Click
        ERRO = ""
        ' Opcao picks the writer. Each writer reports failure through ERRO = "E", and on failure
        ' the screen stays as it is so the user can correct it. Exclusion also runs when Opcao is
        ' "CI_MOV_OUTRA_EXC".
        If Opcao = "CI_MOV_INC" Then
            Gravacao_tabcim_INCLUSAO()
            If ERRO <> "E" Then
                ' After an inclusion the form stays on the same contributor for another entry.
                txtData.Text = "" : txtValor.Text = "" : txtISS.Text = "" : txtPensao.Text = ""
                txtINSS.Text = "" : txtIRRF.Text = "" : txtHistorico.Text = "" : lblLiquido2.Text = ""
                ' The contributor shown in lblCI is chosen again, so his data is reloaded for the
                ' next entry.
                EvitaDUP_CI_Escolhido(lblCI.Text)
            End If
        ElseIf Opcao = "CI_MOV_ALT" Then
            Gravacao_tabcim_ALTERACAO()
            ' After an alteration the contributor list reopens so the next change can be picked.
            If ERRO <> "E" Then Escolhe_CI()
        ElseIf Opcao = "CI_MOV_EXC" Or Opcao = "CI_MOV_OUTRA_EXC" Then
            Gravacao_tabcim_EXCLUSAO()
            If ERRO <> "E" Then
                ' The deletion log is written only after Gravacao_tabcim_EXCLUSAO succeeded. It
                ' uses the access key shown in lblAcesso, and the screen is then reset.
                Gravacao_tabcim_Exclusao_LOG(lblAcesso.Text)
                Posicao_FrmCIm(0)
            End If
        End If
    End Sub

    Private Sub cmdVoltar_Click(sender As Object, e As EventArgs) Handles cmdVoltar.Click
        ' The screen is reset before it is hidden. The main screen is reloaded and the field hint
        ' is cleared.
        Posicao_FrmCIm(0)
        FrmCImx.Hide()
        Load_Frm200()
        Frm200x.Show()
        Frm200x.Focus()
        wwTimer1x = ""
        Timer1x = 0
    End Sub

End Class
