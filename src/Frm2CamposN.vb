''' <summary>
''' Collects pairs of an age limit and a discount amount as formatted list lines, then replaces the
''' stored rows for the selected entry with one tabreg record per line. The two text boxes feed
''' cmdList2, which builds each line only when the mode value equals "PLANO-VALOR-IDADE". cmdGravar
''' later slices those lines back by fixed column positions, so the line layout and that parsing
''' must change together. The list stays disabled while typing and is enabled only through
''' cmdList2Excluir, so removing a row with Delete needs that button first. Closing or saving clears
''' the form, hides it and returns to FrmTABTABx.
''' </summary>
Public Class Frm2CamposN

    Private Sub txtCampo1_GotFocus(sender As Object, e As EventArgs) Handles txtCampo1.GotFocus
        txtCampo1.BackColor = Color.White
        ' Only cmdList2Excluir re-enables the list, so it stays locked while entries are typed.
        List2Campos.Enabled = False
    End Sub

    Private Sub txtCampo1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCampo1.KeyPress
        If e.KeyChar = vbCr Then txtCampo2.Focus()
    End Sub

    Private Sub txtCampo1_LostFocus(sender As Object, e As EventArgs) Handles txtCampo1.LostFocus
        txtCampo1.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtCampo2_GotFocus(sender As Object, e As EventArgs) Handles txtCampo2.GotFocus
        ' Puts the CampoNumero result of Texto_NumeroTotal back into the box, so editing starts
        ' from that value rather than the PONTUA-formatted text written on leaving.
        If Opcao1(ELop) = "PLANO-VALOR-IDADE" Then
            Call Texto_NumeroTotal(txtCampo2.Text)
            txtCampo2.Text = CampoNumero
        End If
        List2Campos.Enabled = False
        txtCampo2.BackColor = Color.White
    End Sub

    Private Sub txtCampo2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCampo2.KeyPress
        ' Escape goes back to the age field; Enter reformats the amount in place through PONTUA
        ' with argument 2, whose result is read from wwsNew(1).
        If e.KeyChar = Chr(27) Then
            txtCampo1.Focus()
        ElseIf e.KeyChar = vbCr Then
            Call Texto_NumeroTotal(txtCampo2.Text)
            Call PONTUA(Val(CampoNumero), 2)
            txtCampo2.Text = wwsNew(1)
        End If
    End Sub

    Private Sub txtCampo2_LostFocus(sender As Object, e As EventArgs) Handles txtCampo2.LostFocus
        If Opcao1(ELop) = "PLANO-VALOR-IDADE" Then
            Call Texto_NumeroTotal(txtCampo2.Text)
            Call PONTUA(Val(CampoNumero), 2)
            txtCampo2.Text = wwsNew(1)
        End If
        txtCampo2.BackColor = Color.Gainsboro
    End Sub

    Private Sub cmdList2_Click(sender As Object, e As EventArgs) Handles cmdList2.Click
        If Opcao1(ELop) = "PLANO-VALOR-IDADE" Then
            ' Example: age 5 and amount 150 give "Até 05 anos desconto de R$ " followed by the
            ' amount right-aligned in 12 columns; zero-padding the age to two digits keeps every
            ' line in the same layout.
            Call ZeroAntes(Val(txtCampo1.Text), 2)
            wwsNew(11) = CampoZero

            Call Texto_NumeroTotal(txtCampo2.Text)
            Call PONTUA(Val(CampoNumero), 2)
            wwsNew(12) = wwsNew(1)
            List2Campos.Items.Add("Até " + wwsNew(11) + " anos desconto de R$ " + Space(12 - Len(wwsNew(12))) + wwsNew(12))
        End If
        ' The fields are cleared and focus returns to the age field even when the mode does not
        ' match and nothing was added.
        txtCampo1.Text = ""
        txtCampo2.Text = ""
        txtCampo1.Focus()
    End Sub

    Private Sub cmdVoltar_Click(sender As Object, e As EventArgs) Handles cmdVoltar.Click
        txtCampo1.Text = ""
        txtCampo2.Text = ""
        List2Campos.Items.Clear()
        Frm2CamposNx.Visible = False
        FrmTABTABx.Visible = True
        FrmTABTABx.Enabled = True
        FrmTABTABx.Focus()
    End Sub

    Private Sub cmdList2Excluir_Click(sender As Object, e As EventArgs) Handles cmdList2Excluir.Click
        MsgBox("Para Excluir da Lista Marque a Linha e Aperte <Delete>",
                MsgBoxStyle.Information, "Mensagem 10429:  Exclusão de Faixa de Idade")
        List2Campos.Enabled = True
        List2Campos.Focus()
    End Sub

    Private Sub cmdGravar_Click(sender As Object, e As EventArgs) Handles cmdGravar.Click
        ' Loads existing code-32 rows keyed by the first six characters of the FrmListx selection,
        ' ordered by data1i and acesso.
        Call Leitura_TabREG("0", "32", Mid(FrmListx.ListSele.Text, 1, 6), "", "", "", "", "", "", "", "", "", "data1i, acesso")
        If xTabREG.Rows.Count > 0 Then
            For z1 = 0 To xTabREG.Rows.Count - 1
                xRow_REG = xTabREG.Rows(z1)
                Acesso_TabREG = xRow_REG("acesso")
                nTabREG = 2
                ' Only rows with registro 0 change: rows of the current FolhaUSU are deleted,
                ' while other rows are kept and closed by setting data1f to the date from
                ' FolhaCalc_Localizando_DataInicial_DataFinal(-1).
                If xRow_REG("registro") = 0 Then
                    If xRow_REG("folha") = FolhaUSU Then
                        SQLTEXTO = "DELETE FROM tabreg WHERE acesso = " + Str(Acesso_TabREG)
                        Call ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")
                    Else
                        Call FolhaCalc_Localizando_DataInicial_DataFinal(-1)
                        SQLTEXTO = "UPDATE tabreg SET data1f = " + FolhaCALC_DataF + " WHERE acesso = " + Str(Acesso_TabREG)
                        Call ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")
                    End If
                End If
                nTabREG = 0
            Next
        End If

        For z1 = 0 To List2Campos.Items.Count - 1
            ' Selecting each index makes List2Campos.Text the current line for the Mid slices
            ' below.
            List2Campos.SelectedIndex = z1
            ' Position 5 holds the two-digit age; position 26 starts at the "$", and 15 characters
            ' cover it, the space and the 12-column amount.
            wwsNew(72) = Mid(List2Campos.Text, 5, 2)
            wwsNew(71) = Mid(List2Campos.Text, 26, 15)
            Call Texto_NumeroTotal(wwsNew(71))
            wwsNew(71) = CampoNumero


            ' With a dd/MM/yyyy HH:mm:ss text form of the date, these slices give the hour and
            ' minute as HHmm.
            wTabReg_Hora = RTrim(Mid(DateTime.Now, 12, 2) + Mid(DateTime.Now, 15, 2))

            wTabReg_Empresa = 0
            wTabReg_Registro = 0

            wTabReg_OP1 = 32
            ' Links each new row to the record held in the shared xRow_TABTAB row.
            wTabReg_OP2 = xRow_TABTAB("acesso")

            wTabReg_data1i = FolhaUSU_DataI
            wTabReg_data2i = "0"
            wTabReg_data1f = "0"
            wTabReg_data2f = "0"
            wTabReg_Ref1 = wwsNew(71)
            wTabReg_Ref2 = wwsNew(72)
            wTabReg_Ref3 = 0
            wTabReg_campotxt16 = "0"
            wTabReg_campotxt24 = "0"
            wTabReg_Motivo = 0

            wTabReg_OS = Str(nOS)
            wTabReg_Comentario = ""
            Call Gravacao_TabREG()

            Call ZeroAntes(xRow_TABTAB("acesso"), 6)
            Call PONTUA(Val(CampoNumero), 2)
            ' Logs the six-digit zero-padded acesso, the trimmed name and the full list line for
            ' each saved row.
            Call Gravacao_LOG(wwTimer3x, 0, "Plano Saude:  " + CampoZero + "-" + RTrim(xRow_TABTAB("nome")) + List2Campos.Text)
        Next z1

        List2Campos.Items.Clear()
        txtCampo1.Text = ""
        txtCampo2.Text = ""
        Frm2CamposNx.Visible = False
        FrmTABTABx.Visible = True
        FrmTABTABx.Focus()
    End Sub

    Private Sub List2Campos_KeyDown(sender As Object, e As KeyEventArgs) Handles List2Campos.KeyDown
        If e.KeyCode = Keys.Delete Then
            ' SelectedIndex is -1 when no row is marked, so Delete then does nothing.
            If List2Campos.SelectedIndex <> -1 Then
                List2Campos.Items.RemoveAt(List2Campos.SelectedIndex)
            End If
        End If
    End Sub

    Private Sub List2Campos_KeyPress(sender As Object, e As KeyPressEventArgs) Handles List2Campos.KeyPress
        If e.KeyChar = Chr(27) Then
            txtCampo1.Focus()
        End If
    End Sub

End Class
