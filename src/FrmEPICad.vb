''' <summary>
''' Cadastro de EPI (tabtab, tabela 444): codigo = CA, nome = data de fabricação (AAAAMMDD) e a
''' validade em meses (4 dígitos), textomemo = descrição, como lê EvitaDUP_FrmEPICad_Botao_cmdMostrar.
''' </summary>
Public Class FrmEPICad

    ''' <summary>
    ''' Delegates to EvitaDUP_FrmEPICad_Botao_cmdMostrar. cmdGravar_Click calls the same routine
    ''' again after each insert, so both paths share one display routine.
    ''' </summary>
    Private Sub cmdMostrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMostrar.Click
        Call EvitaDUP_FrmEPICad_Botao_cmdMostrar()
    End Sub

    Private Sub txtEPI_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEPI.GotFocus
        txtEPI.BackColor = Color.White
        ' Every GotFocus handler sets the shared Timer1x to 1 and wwTimer1x to the field's prompt.
        ' cmdVoltar_Click resets both to 0 and "" when the form is left.
        Timer1x = 1 : wwTimer1x = "Descrição do EPI"
    End Sub
    Private Sub txtEPI_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEPI.LostFocus
        ' The focused field is white and every other field goes back to Gainsboro.
        txtEPI.BackColor = Color.Gainsboro
    End Sub
    Private Sub txtCA_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCA.GotFocus
        txtCA.BackColor = Color.White
        Timer1x = 1 : wwTimer1x = "Número do CA - Certificado de Aprovação"
    End Sub
    Private Sub txtCA_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCA.LostFocus
        txtCA.BackColor = Color.Gainsboro
    End Sub
    Private Sub txtDataFabric_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataFabric.GotFocus
        txtDataFabric.BackColor = Color.White
        Timer1x = 1 : wwTimer1x = "Data da Fabricação DD/MM/AAAA"
    End Sub
    Private Sub txtDataFabric_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataFabric.LostFocus
        txtDataFabric.BackColor = Color.Gainsboro
    End Sub
    Private Sub txtMeses_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMeses.GotFocus
        txtMeses.BackColor = Color.White
        Timer1x = 1 : wwTimer1x = "Validade do EPI em Meses"
    End Sub
    Private Sub txtMeses_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMeses.LostFocus
        txtMeses.BackColor = Color.Gainsboro
    End Sub

    ''' <summary>
    ''' Marking the Enter as handled stops the key from reaching the box. Teste_Erro_FrmEPIcad
    ''' checks the field by number (1 EPI, 2 CA, 3 date) and reports through the global ERRO. Focus
    ''' moves on only when ERRO is not "E".
    ''' </summary>
    Private Sub txtEPI_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEPI.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            Teste_Erro_FrmEPIcad(1)
            If ERRO <> "E" Then txtCA.Focus()
        End If
    End Sub

    Private Sub txtCA_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCA.KeyPress
        ' In a single-line If, all statements after Then run only when the condition holds. Escape
        ' therefore steps back one field with no check, and Exit Sub skips the Enter branch.
        If e.KeyChar = ChrW(Keys.Escape) Then e.Handled = True : txtEPI.Focus() : Exit Sub
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            Teste_Erro_FrmEPIcad(2)
            If ERRO <> "E" Then txtDataFabric.Focus()
        End If
    End Sub

    Private Sub txtDataFabric_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataFabric.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then e.Handled = True : txtCA.Focus() : Exit Sub
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            Teste_Erro_FrmEPIcad(3)
            If ERRO <> "E" Then
                ' After the check passes, the digits go into CampoNumero and the text is replaced
                ' by BarraData's result in wd. cmdGravar_Click re-extracts the digits from that
                ' text.
                Texto_NumeroTotal(txtDataFabric.Text)
                BarraData(CampoNumero, "N")
                txtDataFabric.Text = wd
                txtMeses.Focus()
            End If
        End If
    End Sub

    Private Sub txtMeses_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMeses.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then e.Handled = True : txtDataFabric.Focus() : Exit Sub
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            ' Validity has no per-field check. Enter only moves to cmdGravar, where the value is
            ' tested.
            cmdGravar.Focus()
        End If
    End Sub

    Private Sub cmdGravar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGravar.Click
        ' Pushes the routine name onto LocalPro. Every path leaves through Final_cmdGravar, so the
        ' decrement always pairs with this push.
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "FrmEPICad.cmdGravar_Click"

        Teste_Erro_FrmEPIcad(999)
        If ERRO = "E" Then GoTo Final_cmdGravar
        ' Val gives 0 for blank or non-numeric text, so an empty validity is rejected like zero.
        If Val(txtMeses.Text) <= 0 Then
            MSGBOX_ROTINA("2200", "Validade em Meses")
            txtMeses.Focus()
            GoTo Final_cmdGravar
        End If

        Texto_NumeroTotal(txtDataFabric.Text)
        ' The digits in day-month-year order become year-month-day, then the months are padded to
        ' four digits. For example, "25032024" and 18 give "20240325" + "0018" = "202403250018".
        wwsNew(1) = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
        ZeroAntes(Val(txtMeses.Text), 4)
        wwsNew(1) = wwsNew(1) & CampoZero
        ' The three placeholders are filled in argument order: CA, the combined date and months,
        ' then the description.
        SQLTEXTO = "INSERT INTO tabtab (situacao, tabela, codigo, nome, textomemo) " &
            "VALUES ('A','444',?,?,?)"
        Gravacao_BANCODADOS(SQLTEXTO, "tabtab", "folhafix", RTrim(txtCA.Text), wwsNew(1), RTrim(txtEPI.Text))
        Gravacao_LOG(wwTimer3x, 0, "Inclusão de EPI: CA " & RTrim(txtCA.Text) & " - " & RTrim(txtEPI.Text))

        ' The fields are cleared only after the insert and the log entry, and focus returns to the
        ' first field.
        txtEPI.Text = "" : txtCA.Text = "" : txtDataFabric.Text = "" : txtMeses.Text = ""
        Call EvitaDUP_FrmEPICad_Botao_cmdMostrar()
        txtEPI.Focus()

Final_cmdGravar:
        ELLocal = ELLocal - 1
        ' The floor at 0 keeps the counter from going negative.
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    Private Sub cmdVoltar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVoltar.Click
        ' Leaving clears every field and the list, resets the prompt state, then reloads and shows
        ' Frm200x.
        txtEPI.Text = "" : txtCA.Text = "" : txtDataFabric.Text = "" : txtMeses.Text = ""
        ListEPIs.Items.Clear()
        ListEPIs.Visible = False
        wwTimer1x = ""
        Timer1x = 0
        Me.Hide()
        Load_Frm200()
        Frm200x.Show()
        Frm200x.Focus()
    End Sub

End Class
