''' <summary>
''' Edição das linhas de um Texto/Contrato (tabtab, tabela 200: codigo = número do texto, nome
''' = número da linha, textomemo = a linha). lblLinha2 traz "número - título" do texto aberto.
''' Como em EvitaDUP_FrmTexto1_Entrada, ELop = 0 inclui no final e ELop > 0 altera a linha ELop.
''' </summary>
Public Class FrmTexto1

    ''' <summary>
    ''' The field is white while editing and Gainsboro once left. wwTimer1x carries the help text,
    ''' which cmdVoltar_Click clears again.
    ''' </summary>
    Private Sub txtLinha_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLinha.GotFocus
        txtLinha.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Texto da Linha  -  Enter Grava a Linha"
    End Sub

    Private Sub txtLinha_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLinha.LostFocus
        txtLinha.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtLinha_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLinha.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            ' RTrim keeps leading spaces, so a line can be indented by hand. Only centring drops
            ' them.
            Dim wLinha As String = RTrim(txtLinha.Text)
            ' Centring pads half the free width of an 80-column line: a 20-character line gets (80
            ' - 20) \ 2 = 30 spaces. Lines of 80 or more are kept as typed.
            If chkCentraliza.Checked = True And Len(Trim(wLinha)) < 80 Then
                wLinha = Space((80 - Len(Trim(wLinha))) \ 2) & Trim(wLinha)
            End If
            ' ELop is 1-based, hence the -1, and 0 or a number past the list end appends instead.
            ' Nothing reaches the database before cmdGravar_Click.
            If ELop > 0 And ELop <= ListTexto.Items.Count Then
                ListTexto.Items(ELop - 1) = wLinha
            Else
                ListTexto.Items.Add(wLinha)
            End If
            Call EvitaDUP_FrmTexto1_Entrada()
            ' This scrolls to the end even after altering a middle line.
            ListTexto.TopIndex = ListTexto.Items.Count - 1
            txtLinha.Focus()
        End If
    End Sub

    Private Sub cmdIncluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdIncluir.Click
        Call EvitaDUP_FrmTexto1_Entrada()
        txtLinha.Focus()
    End Sub

    Private Sub cmdAlterar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAlterar.Click
        If ListTexto.SelectedIndex < 0 Then
            MsgBox("Escolha na Lista a Linha a Alterar", MsgBoxStyle.Information, "Lannelor:  Textos e Contratos")
            Exit Sub
        End If
        ' For example, the third row has SelectedIndex 2, giving ELop 3, and the next Enter
        ' replaces Items(2).
        ELop = ListTexto.SelectedIndex + 1
        lblMensagem.Text = "Modo: ALTERANDO A LINHA " & Str(ELop)
        txtLinha.Text = RTrim(ListTexto.Text)
        cmdSaida_Modo.Visible = True
        cmdLinhaBranco.Visible = True
        txtLinha.Focus()
    End Sub

    ''' <summary>Insere uma linha em branco antes da linha em alteração.</summary>
    Private Sub cmdLinhaBranco_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLinhaBranco.Click
        If ELop > 0 And ELop <= ListTexto.Items.Count Then
            ' With ELop 3 the blank goes to index 2 and pushes the altered line to index 3, so
            ' ELop becomes 4 to keep pointing at it.
            ListTexto.Items.Insert(ELop - 1, "")
            ELop = ELop + 1
            lblMensagem.Text = "Modo: ALTERANDO A LINHA " & Str(ELop)
        End If
        txtLinha.Focus()
    End Sub

    Private Sub cmdExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExcluir.Click
        If ListTexto.SelectedIndex < 0 Then
            MsgBox("Escolha na Lista a Linha a Excluir", MsgBoxStyle.Information, "Lannelor:  Textos e Contratos")
            Exit Sub
        End If
        ListTexto.Items.RemoveAt(ListTexto.SelectedIndex)
        Call EvitaDUP_FrmTexto1_Entrada()
    End Sub

    Private Sub cmdSaida_Modo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaida_Modo.Click
        Call EvitaDUP_FrmTexto1_Entrada()
        txtLinha.Focus()
    End Sub

    ''' <summary>
    ''' Regrava as linhas do texto: apaga as linhas antigas (nome diferente de 000000, que é o
    ''' título) e grava as da lista, como na cópia de textos do FrmTexto.
    ''' </summary>
    Private Sub cmdGravar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGravar.Click
        ' LocalPro and ELLocal push the routine name, and Final_cmdGravar pops it, so every exit
        ' goes through that label. The pop never goes below 0.
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "FrmTexto1.cmdGravar_Click"

        ' The text number is the first 6 characters of lblLinha2. An empty label, as
        ' cmdVoltar_Click leaves it, gives Val 0.
        Dim wTexto As String = Trim(Mid(lblLinha2.Text, 1, 6))
        Dim nLinha As Integer
        If Val(wTexto) = 0 Then
            MsgBox("Nenhum Texto escolhido para Gravar", MsgBoxStyle.Information, "Lannelor:  Textos e Contratos")
            GoTo Final_cmdGravar
        End If
        ZeroAntes(Val(wTexto), 6)
        wTexto = CampoZero

        ' Old lines are deleted and the list is written back in order, numbered from 1, so
        ' insertions and deletions renumber the lines. The title row 000000 stays, and an empty
        ' list leaves only it.
        SQLTEXTO = "DELETE FROM tabtab WHERE tabela = '200' AND codigo = ? AND nome <> '000000'"
        Gravacao_BANCODADOS(SQLTEXTO, "tabtab", "folhafix", wTexto)
        For nLinha = 0 To ListTexto.Items.Count - 1
            ZeroAntes(nLinha + 1, 5)
            SQLTEXTO = "INSERT INTO tabtab (situacao, tabela, codigo, nome, textomemo) " &
                "VALUES ('A','200',?,?,?)"
            ' Parameters follow the placeholders: the text number, the line number from ZeroAntes,
            ' then the line itself.
            Gravacao_BANCODADOS(SQLTEXTO, "tabtab", "folhafix", wTexto, CampoZero, ListTexto.Items(nLinha).ToString)
        Next nLinha
        Gravacao_LOG(wwTimer3x, 0, "Texto/Contrato Gravado: " & RTrim(lblLinha2.Text))
        MsgBox("Texto " & RTrim(lblLinha2.Text) & " Gravado", MsgBoxStyle.Information, "Lannelor:  Textos e Contratos")

Final_cmdGravar:
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    Private Sub cmdVoltar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVoltar.Click
        ' ELop 0 makes the next text start in append mode.
        ELop = 0
        ListTexto.Items.Clear()
        txtLinha.Text = ""
        lblLinha2.Text = ""
        lblMensagem.Text = ""
        wwTimer1x = ""
        Timer1x = 0
        Me.Hide()
        Load_Frm200()
        Frm200x.Show()
        Frm200x.Focus()
    End Sub

End Class
