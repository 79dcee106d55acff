''' <summary>
''' Manages courses. The Inclusão menu item shows the entry group and save button. Saving checks the
''' name, inserts the workload, name and description, logs the insert, then clears the fields for
''' the next course. The Alteração menu item hides the entry group and fills the course list
''' instead. Each menu item sets Opcao to its own mode. The text boxes turn white while focused and
''' grey otherwise. Enter moves focus from workload to name to description, and Escape in the name
''' box moves back to workload.
''' </summary>
Public Class FrmCursos
    '................................ Procedimentos do Form/botões ..............................

    Private Sub cmdVoltar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdVoltar.Click
        FrmCursosx.Hide()
        Load_Frm200()
    End Sub

    Private Sub InclusãoToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles InclusãoToolStripMenuItem.Click
        ' Hiding the list leaves only the entry group visible. Focus starts on the workload box,
        ' the first stop in the Enter-key chain.
        Opcao = "CURSO_INC"
        ListCursos.Visible = False
        gb1.Visible = True
        cmdGravar.Visible = True
        txtCargaH.Focus()
    End Sub

    ''' <summary>
    ''' 2-R-1 Inclusão: the course goes to TABTAB 450 (nome = the name, which the list of courses
    ''' shows; codigo = the workload in hours; textomemo = the description).
    ''' </summary>
    Private Sub cmdGravar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdGravar.Click
        ' Only the name is checked, and Trim makes a blank-only name count as empty. An empty
        ' workload or description is still inserted, as an empty string.
        If Trim(txtNome.Text) = "" Then
            MSGBOX_ROTINA("2200", "Nome do Curso")
            txtNome.Focus()
            Exit Sub
        End If
        ' Situacao is fixed to 'A'. The three trailing arguments of Gravacao_BANCODADOS come in
        ' the same order as the placeholders: workload, name, then description.
        SQLTEXTO = "INSERT INTO tabtab (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 450, ?, ?, ?)"
        Gravacao_BANCODADOS(SQLTEXTO, "tabtab", "folhafix", Trim(txtCargaH.Text), Trim(txtNome.Text), Trim(txtDescricao.Text))
        Gravacao_LOG(wwTimer3x, 0, "Inclusão de Curso: " & Trim(txtNome.Text))
        MSGBOX_ROTINA("0090", "Curso Gravado: " & Trim(txtNome.Text))
        ' The boxes are emptied and focus returns to workload, so several courses can be entered
        ' one after another.
        txtCargaH.Text = "" : txtNome.Text = "" : txtDescricao.Text = ""
        txtCargaH.Focus()
    End Sub

    Private Sub AlteraçãoToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AlteraçãoToolStripMenuItem.Click
        Opcao = "CURSO_ALT"
        ListCursos.Visible = True
        gb1.Visible = False
        ' The list is refilled each time Alteração is chosen.
        Preenche_Cursos_ListCursos()
    End Sub

    '................................ GETFOCUS e LOSTFOCUS............................................
    '............................................. txtCargaH ........................................

    Private Sub txtCargaH_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtCargaH.GotFocus
        ' The same white-when-focused, Gainsboro-when-left pattern is used for all three boxes.
        txtCargaH.BackColor = Color.White
    End Sub

    Private Sub txtCargaH_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtCargaH.LostFocus
        txtCargaH.BackColor = Color.Gainsboro
    End Sub

    '............................................. txtDescricao ........................................

    Private Sub txtDescricao_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtDescricao.GotFocus
        txtDescricao.BackColor = Color.White
    End Sub

    Private Sub txtDescricao_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtDescricao.LostFocus
        txtDescricao.BackColor = Color.Gainsboro
    End Sub
   
    '............................................. txtNome ........................................

    Private Sub txtNome_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtNome.GotFocus
        txtNome.BackColor = Color.White
    End Sub

    Private Sub txtNome_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtNome.LostFocus
        txtNome.BackColor = Color.Gainsboro
    End Sub

    '............................................. txtCargaH ........................................

    Private Sub txtCargaH_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtCargaH.KeyPress
        ' Escape is ignored here because workload is the first field. Enter moves to the name.
        If e.KeyChar = Chr(27) Then
        ElseIf e.KeyChar = Chr(13) Then
            txtNome.Focus()
        End If
    End Sub

    '............................................. txtNome ........................................

    Private Sub txtNome_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtNome.KeyPress
        ' Escape steps back to workload and Enter moves on to description, which has no key
        ' handler, so the chain stops there.
        If e.KeyChar = Chr(27) Then
            txtCargaH.Focus()
        ElseIf e.KeyChar = Chr(13) Then
            txtDescricao.Focus()
        End If
    End Sub

End Class
