''' <summary>
''' eSocial S-2240 (Condições Ambientais do Trabalho): dados conferidos por Teste_Erro_FrmES2240.
''' ListAgNoc: um agente nocivo por linha, código nas posições 3 a 11.
''' </summary>
Public Class FrmES2240

    ''' <summary>
    ''' One handler serves seven boxes, and `Is` compares references, so only one If matches. A new
    ''' field needs both an entry in Handles and its own If.
    ''' </summary>
    Private Sub Campo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataI.GotFocus, txt_DescLocal.GotFocus, txtAgNoc.GotFocus, txt_Medico_Nome.GotFocus, txt_Medico_CRM.GotFocus, txt_Medico_CRM_UF.GotFocus, txt_Medico_CPF.GotFocus
        CType(sender, TextBox).BackColor = Color.White
        Timer1x = 1
        If sender Is txtDataI Then wwTimer1x = "Data Inicial da Exposição DD/MM/AAAA"
        If sender Is txt_DescLocal Then wwTimer1x = "Descrição do Local de Trabalho Habitual"
        If sender Is txtAgNoc Then wwTimer1x = "Código do Agente Nocivo (Tabela 24)  -  Enter vazio segue"
        If sender Is txt_Medico_Nome Then wwTimer1x = "Nome do Médico/Engenheiro Responsável"
        If sender Is txt_Medico_CRM Then wwTimer1x = "Número no Órgão de Classe"
        If sender Is txt_Medico_CRM_UF Then wwTimer1x = "UF do Órgão de Classe"
        If sender Is txt_Medico_CPF Then wwTimer1x = "CPF do Responsável (11 dígitos)"
    End Sub

    Private Sub Campo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataI.LostFocus, txt_DescLocal.LostFocus, txtAgNoc.LostFocus, txt_Medico_Nome.LostFocus, txt_Medico_CRM.LostFocus, txt_Medico_CRM_UF.LostFocus, txt_Medico_CPF.LostFocus
        CType(sender, TextBox).BackColor = Color.Gainsboro
    End Sub

    ''' <summary>
    ''' After the check, the date text is replaced by the formatted wd. Gravar_Agentes_Nocivos later
    ''' re-extracts its digits.
    ''' </summary>
    Private Sub txtDataI_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataI.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            Teste_Erro_FrmES2240(1)
            If ERRO <> "E" Then
                Texto_NumeroTotal(txtDataI.Text)
                BarraData(CampoNumero, "N")
                txtDataI.Text = wd
                txt_DescLocal.Focus()
            End If
        End If
    End Sub

    Private Sub txt_DescLocal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_DescLocal.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then e.Handled = True : txtDataI.Focus() : Exit Sub
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            Teste_Erro_FrmES2240(2)
            If ERRO <> "E" Then txtAgNoc.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter on an empty box ends the list and moves to the responsible's name.
    ''' </summary>
    Private Sub txtAgNoc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAgNoc.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then e.Handled = True : txt_DescLocal.Focus() : Exit Sub
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            If Trim(txtAgNoc.Text) = "" Then
                txt_Medico_Nome.Focus()
                Exit Sub
            End If
            ' The row is two spaces plus the code padded to 9, so "12345" becomes "  12345    "
            ' and the code sits at positions 3 to 11. A code longer than 9 characters gives Space
            ' a negative argument, which raises an error.
            ListAgNoc.Items.Add("  " & Trim(txtAgNoc.Text) & Space(9 - Len(Trim(txtAgNoc.Text))))
            Teste_Erro_FrmES2240(4)
            ' Check 4 runs with the new row already in the list. On "E" the last row, the one just
            ' added, is removed.
            If ERRO = "E" Then ListAgNoc.Items.RemoveAt(ListAgNoc.Items.Count - 1)
            ListAgNoc.SelectedIndex = -1
            ' The box is emptied and keeps focus, so codes can be entered one after another.
            txtAgNoc.Text = ""
            txtAgNoc.Focus()
        End If
    End Sub

    Private Sub ListAgNoc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListAgNoc.KeyDown
        ' Delete removes only the selected row. With no selection the index is -1 and nothing
        ' happens.
        If e.KeyCode = Keys.Delete And ListAgNoc.SelectedIndex >= 0 Then
            ListAgNoc.Items.RemoveAt(ListAgNoc.SelectedIndex)
        End If
    End Sub

    Private Sub txt_Medico_Nome_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Medico_Nome.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then e.Handled = True : txtAgNoc.Focus() : Exit Sub
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            Teste_Erro_FrmES2240(3)
            If ERRO <> "E" Then txt_Medico_CRM.Focus()
        End If
    End Sub

    ''' <summary>Órgão de classe (ideOC do eSocial): 1 = CRM, 4 = CREA, 9 = Outros.</summary>
    Private Sub lbl_Medico_OC_Tipo2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbl_Medico_OC_Tipo2.Click
        ' Each click advances the first character 1 → 4 → 9 → 1. Any other leading character also
        ' resets to "1 - CRM".
        If Mid(lbl_Medico_OC_Tipo2.Text, 1, 1) = "1" Then
            lbl_Medico_OC_Tipo2.Text = "4 - CREA"
        ElseIf Mid(lbl_Medico_OC_Tipo2.Text, 1, 1) = "4" Then
            lbl_Medico_OC_Tipo2.Text = "9 - Outros"
        Else
            lbl_Medico_OC_Tipo2.Text = "1 - CRM"
        End If
    End Sub

    Private Sub txt_Medico_CRM_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Medico_CRM.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then e.Handled = True : txt_Medico_Nome.Focus() : Exit Sub
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            Teste_Erro_FrmES2240(4)
            If ERRO <> "E" Then txt_Medico_CRM_UF.Focus()
        End If
    End Sub

    Private Sub txt_Medico_CRM_UF_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Medico_CRM_UF.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then e.Handled = True : txt_Medico_CRM.Focus() : Exit Sub
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            Teste_Erro_FrmES2240(5)
            If ERRO <> "E" Then txt_Medico_CPF.Focus()
        End If
    End Sub

    Private Sub txt_Medico_CPF_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Medico_CPF.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then e.Handled = True : txt_Medico_CRM_UF.Focus() : Exit Sub
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            Teste_Erro_FrmES2240(6)
            ' The second If re-reads ERRO, so a failure in field check 6 also skips the whole-form
            ' check 999 and the save.
            If ERRO <> "E" Then Teste_Erro_FrmES2240(999)
            If ERRO <> "E" Then Call Gravar_Agentes_Nocivos()
        End If
    End Sub

    ''' <summary>
    ''' 2-L-1: the exposure of each employee selected (mselREG) as the S-2240 writer reads it:
    ''' TABREG 301/10, data1i the start, campotxt16 the agents (table 24) separated by spaces,
    ''' comentario the place (1-100) and the responsible's CPF (101-111), number (112-119) and UF
    ''' (120-121); the S-2240 of each is queued.
    ''' </summary>
    Private Sub Gravar_Agentes_Nocivos()
        Texto_NumeroTotal(txtDataI.Text)
        ' The digits in day-month-year order become year-month-day, for example "25032024" →
        ' "20240325".
        wwsNew(2) = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
        wwsNew(3) = ""
        For Each wAgente As Object In ListAgNoc.Items
            ' Joins the codes at positions 3 to 11 with single spaces. Trim drops the leading
            ' space on the first pass, so rows for A1 and B2 give "A1 B2".
            wwsNew(3) = Trim(wwsNew(3) & " " & Trim(Mid(wAgente.ToString(), 3, 9)))
        Next
        ' Each part is padded and then cut to its width, giving 100 + 11 + 8 + 2 = 121 characters.
        ' A longer place description keeps only its first 100 characters.
        wwsNew(4) = Mid(Trim(txt_DescLocal.Text) & Space(100), 1, 100) & Mid(Trim(txt_Medico_CPF.Text) & Space(11), 1, 11) & Mid(Trim(txt_Medico_CRM.Text) & Space(8), 1, 8) & Mid(Trim(txt_Medico_CRM_UF.Text) & Space(2), 1, 2)
        ' Covers mselREG(1) through mselREG(ELselREG). With ELselREG 0 nothing is written, but the
        ' message still appears.
        For z1 = 1 To ELselREG
            SQLTEXTO = "INSERT INTO tabreg (datagravacao, usuario, registro, folha, op1, op2, data1i, data1f, data2i, data2f, campotxt16, os, empresa, comentario) VALUES (?, ?, ?, ?, 301, 10, ?, '0', '0', '0', ?, ?, ?, ?)"
            ' The placeholders are filled in argument order. op1/op2 301/10 and the other dates
            ' ('0') are fixed in the SQL.
            Gravacao_BANCODADOS(SQLTEXTO, "tabreg", "FOLHAnnn", HojeInvertido, AcessoFixo_TabUSU, mselREG(z1), FolhaUSU, wwsNew(2), wwsNew(3), nOS, Empresa_Codigo, wwsNew(4))
            ZeroAntes(mselREG(z1), 6)
            ' The record data use wwsNew slots 2 to 4, so slot 1 is free for the event id. It must
            ' be set here, once per employee and before Gravacao_TabeSocial reads it.
            Preenche_eSocial_ID_Inicial("2240", CampoZero)
            Gravacao_TabeSocial(wwsNew(1), "0", "2240", mselREG(z1), Str(nOS), "I=" & HojeInvertido, "0")
            Gravacao_LOG(wwTimer3x, mselREG(z1), "Agentes Nocivos desde " & txtDataI.Text & ": " & wwsNew(3))
        Next
        ' Str puts a leading space before a positive count, for example Str(3) = " 3".
        MSGBOX_ROTINA("0090", Str(ELselREG) & " Funcionário(s) com Agentes Nocivos Gravados")
        wwTimer1x = ""
        Timer1x = 0
        Me.Hide()
        Load_Frm200()
    End Sub

    Private Sub cmdVoltar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVoltar.Click
        ' Leaving only hides the form. The fields and ListAgNoc keep their contents for the next
        ' showing.
        wwTimer1x = ""
        Timer1x = 0
        Me.Hide()
    End Sub

End Class
