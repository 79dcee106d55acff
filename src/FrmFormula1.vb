''' <summary>
''' Cadastro de Fórmulas de Pensão (menu 1-F); LOAD_FrmFormula1 prepara a tela.
''' </summary>
Public Class FrmFormula1

    Private Sub cmdVoltar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVoltar.Click
        wwTimer1x = ""
        Timer1x = 0
        gbForm.Visible = False
        Me.Hide()
        Load_Frm200()
        Frm200x.Show()
        Frm200x.Focus()
    End Sub

    ' Fórmulas de Pensão (1-4-6): the formula picked in the list is altered; with none picked
    ' (Nova Fórmula) a new one is included in tabtab 99. Its acesso is the code FrmPensao saves
    ' and the calculation reads (Calculo_Folha_Pensao).
    Private Sub ListFormula_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListFormula.SelectedIndexChanged
        If Opcao <> "CAD_FORMULAS_PENSAO" Or ListFormula.SelectedIndex < 0 Then Exit Sub
        TabTab = 99 : Acesso_TABTAB = Val(Mid(ListFormula.Text, 1, 6))
        Call Leitura_TABTAB("", "")
        Acesso_TABTAB = 0
        If xTabTab.Rows.Count = 0 Then Exit Sub
        txtNome.Text = RTrim(Preenche_Campo(xTabTab.Rows(0), "nome"))
        txtFormula.Text = RTrim(Preenche_Campo(xTabTab.Rows(0), "textomemo"))
    End Sub

    Private Sub cmdNova_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNova.Click
        ListFormula.SelectedIndex = -1
        txtNome.Text = "" : txtFormula.Text = ""
        txtNome.Focus()
    End Sub

    Private Sub cmdGravar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGravar.Click
        If Opcao <> "CAD_FORMULAS_PENSAO" Then Exit Sub
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "FrmFormula1.cmdGravar_Click"

        ' The formula is read as Calculo_Pensao_Alimenticia reads it: 5-character tokens, each a
        ' sign (+ or -) then TT02 (proventos), TT03 (descontos), TT08 (maior remuneração) or the
        ' 4-digit number of a registered verba.
        Dim wFormula As String = UCase(Replace(txtFormula.Text, " ", ""))
        Dim wCerta As Boolean = (wFormula <> "" And Len(wFormula) Mod 5 = 0)
        If RTrim(mVerbas(1)) = "" Then Call Preenche_Matriz_TabVERBA()
        For z9 As Integer = 1 To Len(wFormula) Step 5
            w1s = Mid(wFormula, z9 + 1, 4)
            If InStr("+-", Mid(wFormula, z9, 1)) = 0 Then wCerta = False
            If Not (w1s = "TT02" Or w1s = "TT03" Or w1s = "TT08" Or (IsNumeric(w1s) AndAlso Val(w1s) > 0 AndAlso RTrim(mVerbas(Val(w1s))) <> "")) Then wCerta = False
        Next
        If RTrim(txtNome.Text) = "" Then
            MSGBOX_ROTINA("2200", "Nome da Fórmula")
            txtNome.Focus()
            GoTo Final_cmdGravar
        End If
        If Not wCerta Then
            MSGBOX_ROTINA("2200", "Fórmula: sinal (+ ou -) e TT02, TT03, TT08 ou o número da Verba (4 dígitos), ex.: +TT02-0101")
            txtFormula.Focus()
            GoTo Final_cmdGravar
        End If

        If ListFormula.SelectedIndex < 0 Then
            SQLTEXTO = "INSERT INTO tabtab (situacao, tabela, codigo, nome, textomemo) VALUES ('A','99','',?,?)"
            Gravacao_BANCODADOS(SQLTEXTO, "tabtab", "folhafix", RTrim(txtNome.Text), wFormula)
            Gravacao_LOG(wwTimer3x, 0, "Inclusão de Fórmula de Pensão: " & RTrim(txtNome.Text) & " " & wFormula)
        Else
            SQLTEXTO = "UPDATE tabtab SET nome = ?, textomemo = ? WHERE acesso = ?"
            Gravacao_BANCODADOS(SQLTEXTO, "tabtab", "folhafix", RTrim(txtNome.Text), wFormula, Val(Mid(ListFormula.Text, 1, 6)))
            Gravacao_LOG(wwTimer3x, 0, "Alteração de Fórmula de Pensão " & Mid(ListFormula.Text, 1, 6) & ": " & RTrim(txtNome.Text) & " " & wFormula)
        End If
        txtNome.Text = "" : txtFormula.Text = ""
        Call LOAD_FrmFormula1()

Final_cmdGravar:
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

End Class
