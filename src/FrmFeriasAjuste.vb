''' <summary>
''' Lets the user build a list of vacation adjustments, each pairing an enjoyment period with an
''' acquisition period, and then writes every list entry as a record plus a log line. Date boxes
''' take eight digits. Enter runs through the fields in order, filling default end dates, and Enter
''' on the last field triggers cmdIncluir, which formats the four dates into one fixed-width list
''' line. cmdGravar later slices that line back into dates by character position, so the text layout
''' built in cmdIncluir and the offsets read in cmdGravar must stay in step. The chkPerda mode locks
''' the enjoyment dates to 99999999 so that only acquisition periods are entered.
''' </summary>
Public Class FrmFeriasAjuste

    ''' <summary>
    ''' Load_Frm200 runs before Frm200x is shown, and this form is left open.
    ''' </summary>
    Private Sub cmdVoltar_Click(sender As Object, e As EventArgs) Handles cmdVoltar.Click
        Call Load_Frm200()
        Frm200x.Show()
        Frm200x.Focus()
    End Sub
    ''' <summary>
    ''' Each GotFocus handler whitens its box, sets Timer1x to 1 and stores a description of the
    ''' field in wwTimer1x.
    ''' </summary>
    Private Sub txtGozo1_GotFocus(sender As Object, e As EventArgs) Handles txtGozo1.GotFocus
        txtGozo1.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Data INICIO do GOZO das Férias"
    End Sub
    Private Sub txtGozo2_GotFocus(sender As Object, e As EventArgs) Handles txtGozo2.GotFocus
        txtGozo2.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Data FINAL do GOZO das Férias"
    End Sub
    Private Sub txtPerAQ1_GotFocus(sender As Object, e As EventArgs) Handles txtPerAQ1.GotFocus
        txtPerAQ1.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Data INICIAL do PERÍODO AQUISITIVO das Férias"
    End Sub
    Private Sub txtPerAQ2_GotFocus(sender As Object, e As EventArgs) Handles txtPerAQ2.GotFocus
        txtPerAQ2.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Data FINAL do PERÍODO AQUISITIVO das Férias"
    End Sub
    Private Sub txtGozo1_LostFocus(sender As Object, e As EventArgs) Handles txtGozo1.LostFocus
        ' The box is reformatted from wd only when exactly eight characters were typed; any other
        ' text is left as entered. Gainsboro restores the unfocused colour.
        If Len(txtGozo1.Text) = 8 Then BarraData(txtGozo1.Text, "N") : txtGozo1.Text = wd
        txtGozo1.BackColor = Color.Gainsboro
    End Sub
    Private Sub txtGozo2_LostFocus(sender As Object, e As EventArgs) Handles txtGozo2.LostFocus
        If Len(txtGozo2.Text) = 8 Then BarraData(txtGozo2.Text, "N") : txtGozo2.Text = wd
        txtGozo2.BackColor = Color.Gainsboro
    End Sub
    Private Sub txtPerAQ1_LostFocus(sender As Object, e As EventArgs) Handles txtPerAQ1.LostFocus
        If Len(txtPerAQ1.Text) = 8 Then BarraData(txtPerAQ1.Text, "N") : txtPerAQ1.Text = wd
        txtPerAQ1.BackColor = Color.Gainsboro
    End Sub
    Private Sub txtPerAQ2_LostFocus(sender As Object, e As EventArgs) Handles txtPerAQ2.LostFocus
        If Len(txtPerAQ2.Text) = 8 Then BarraData(txtPerAQ2.Text, "N") : txtPerAQ2.Text = wd
        txtPerAQ2.BackColor = Color.Gainsboro
    End Sub
    Private Sub txtGozo1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtGozo1.KeyPress
        ' Escape does nothing in the first field, while in the later fields it moves focus back
        ' one field.
        If e.KeyChar = Chr(27) Then Exit Sub
        If e.KeyChar = ChrW(Keys.Enter) Then
            Texto_Numero(txtGozo1.Text)
            w1 = Val(Mid(CampoNumero, 5, 4))
            ' Characters 5–8 of the digits are treated as the year, so a default end date is
            ' filled only once a full year above 1900 is present. The value is passed to
            ' Data_Xdias_Data with an offset of 29.
            If w1 > 1900 Then
                Data_Xdias_Data(CampoNumero, 29, "N")
                BarraData(wd, "I") : txtGozo2.Text = wd
            End If
            txtGozo2.Focus()
        End If
    End Sub


    Private Sub txtGozo2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtGozo2.KeyPress
        If e.KeyChar = Chr(27) Then txtGozo1.Focus() : Exit Sub
        If e.KeyChar = ChrW(Keys.Enter) Then txtPerAQ1.Focus()
    End Sub
    Private Sub txtPerAQ1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPerAQ1.KeyPress
        If e.KeyChar = Chr(27) Then txtGozo2.Focus() : Exit Sub
        If e.KeyChar = ChrW(Keys.Enter) Then
            Texto_Numero(txtPerAQ1.Text)
            w1 = Val(Mid(CampoNumero, 5, 4))
            If w1 > 1900 Then
                ' The year is raised by one and zero-padded to four digits, then joined to the
                ' first four digits. For example, 01032023 becomes 01032024 before the offset of
                ' -1 is applied.
                w1 += 1 : Call ZeroAntes(w1, 4)
                w1s = Mid(CampoNumero, 1, 4) & CampoZero
                Data_Xdias_Data(w1s, -1, "N")
                BarraData(wd, "I") : txtPerAQ2.Text = wd
            End If
            txtPerAQ2.Focus()
        End If
    End Sub
    Private Sub txtPerAQ2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPerAQ2.KeyPress
        If e.KeyChar = Chr(27) Then txtPerAQ1.Focus() : Exit Sub
        If e.KeyChar = ChrW(Keys.Enter) Then
            ' Enter on a focused button clicks it, so this adds the entry exactly as a click on
            ' cmdIncluir would.
            cmdIncluir.Focus()
            SendKeys.Send("{ENTER}")
        End If
    End Sub

    Private Sub cmdIncluir_Click(sender As Object, e As EventArgs) Handles cmdIncluir.Click
        '------------------------------------
        'CONSISTE DATAS DE DIAS A INCLUIR
        '------------------------------------
        Call Teste_Erro_FrmFeriasAjuste_Teste1(999)
        If ERRO = "E" Then Exit Sub
        Call Texto_Numero(txtGozo1.Text)
        Call BarraData(CampoNumero, "N")
        wwsNew(1) = wd
        Call Texto_Numero(txtGozo2.Text)
        Call BarraData(CampoNumero, "N")
        wwsNew(2) = wd
        Call Texto_Numero(txtPerAQ1.Text)
        Call BarraData(CampoNumero, "N")
        wwsNew(3) = wd
        Call Texto_Numero(txtPerAQ2.Text)
        Call BarraData(CampoNumero, "N")
        wwsNew(4) = wd
        For z = 1 To 4
            ' Each date that is not ten characters long becomes ten spaces, which keeps every list
            ' line the same width for the slicing in cmdGravar.
            If Len(RTrim(wwsNew(z))) <> 10 Then wwsNew(z) = Space(10)
        Next
        ' The fixed prefixes put the four dates at characters 7, 20, 46 and 59 of the line.
        ListFerias.Items.Add("Gozo: " & wwsNew(1) & " a " & wwsNew(2) &
                             "     Aquisição: " & wwsNew(3) & " a " & wwsNew(4))
        ' In loss mode the 99999999 enjoyment values stay in place, so several acquisition periods
        ' can be added in a row.
        If Not chkPerda.Checked Then
            txtGozo1.Text = ""
            txtGozo2.Text = ""
        End If
        txtPerAQ1.Text = ""
        txtPerAQ2.Text = ""
        If chkPerda.Checked Then txtPerAQ1.Focus() Else txtGozo1.Focus()
    End Sub

    Private Sub cmdGravar_Click(sender As Object, e As EventArgs) Handles cmdGravar.Click
        Call Teste_Erro_FrmFeriasAjuste_Teste2(999)
        If ERRO = "E" Then Exit Sub
        For z = 0 To ListFerias.Items.Count - 1
            ' Selecting each index makes ListFerias.Text return that entry's line.
            ListFerias.SelectedIndex = CInt(z)
            wTabReg_Empresa = CInt(Val(Empresa_Codigo))
            Dim wAgora As String = CStr(Now)
            ' Characters 12–13 and 15–16 of the current date-time string are taken, so the result
            ' depends on the culture's date format.
            wTabReg_Hora = RTrim(Mid(wAgora, 12, 2) & Mid(wAgora, 15, 2))
            wTabReg_OP1 = 3
            wTabReg_OP2 = 1
            wTabReg_Registro = CLng(xRow_CAD.Item("registro"))
            wTabReg_campotxt16 = "AJ"
            wTabReg_campotxt24 = "0"
            wTabReg_Folha = CInt(FolhaUSU)
            wTabReg_Motivo = 0
            wTabReg_Ref1 = 0
            wTabReg_Ref2 = 0
            wTabReg_Comentario = "0"
            wwsNew(20) = Mid(ListFerias.Text, 7, 10) : Call Texto_Numero(wwsNew(20))
            ' The eight digits are reordered as characters 5–8, then 3–4, then 1–2; for example,
            ' 15032024 becomes 20240315.
            wwsNew(21) = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
            wwsNew(20) = Mid(ListFerias.Text, 20, 10) : Call Texto_Numero(wwsNew(20))
            wwsNew(22) = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
            wwsNew(20) = Mid(ListFerias.Text, 46, 10) : Call Texto_Numero(wwsNew(20))
            wwsNew(23) = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
            wwsNew(20) = Mid(ListFerias.Text, 59, 10) : Call Texto_Numero(wwsNew(20))
            wwsNew(24) = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
            wTabReg_data1i = wwsNew(21)
            wTabReg_data1f = wwsNew(22)
            wTabReg_data2i = wwsNew(23)
            wTabReg_data2f = wwsNew(24)
            Call Gravacao_TabREG()
            ' The log text reuses the same four slices of the list line.
            Call Gravacao_LOG(wwTimer3x, CLng(xRow_CAD.Item("registro")), "Gozada em " & Mid(ListFerias.Text, 7, 10) & " a " & Mid(ListFerias.Text, 20, 10) & "   Periodo Aquisitivo: " & Mid(ListFerias.Text, 46, 10) & " a " & Mid(ListFerias.Text, 59, 10))
        Next
        ' Both lists and all date boxes are cleared only after every entry has been written.
        ListFerias.Items.Clear()
        ListFERIASgravadas.Items.Clear()
        txtGozo1.Text = ""
        txtGozo2.Text = ""
        txtPerAQ1.Text = ""
        txtPerAQ2.Text = ""
        FrmFun1x.TxtRegistro.Focus()
    End Sub

    Private Sub ListFerias_KeyDown(sender As Object, e As KeyEventArgs) Handles ListFerias.KeyDown
        ' The handler name is pushed onto the LocalPro stack on entry and popped on exit, and the
        ' counter is clamped so it never goes below zero.
        ELLocal += 1 : LocalPro(ELLocal) = "FrmFeriasAjuste.ListFerias_KeyDown"
        If e.KeyCode = Keys.Delete Then
            ' Delete removes only the selected entry and does nothing when nothing is selected.
            If ListFerias.SelectedIndex <> -1 Then ListFerias.Items.RemoveAt(ListFerias.SelectedIndex)
            txtGozo1.Focus()
        End If
        ELLocal -= 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    Private Sub cmdLimpar_Click(sender As Object, e As EventArgs) Handles cmdLimpar.Click
        ListFerias.Items.Clear()
        txtGozo1.Focus()
    End Sub

    Private Sub chkPerda_CheckedChanged(sender As Object, e As EventArgs) Handles chkPerda.CheckedChanged
        If chkPerda.Checked = True Then
            ' The 99999999 values fill the enjoyment boxes while they are disabled, and unchecking
            ' the box clears them and enables them again.
            txtGozo1.Text = "99999999"
            txtGozo2.Text = "99999999"
            txtGozo1.Enabled = False
            txtGozo2.Enabled = False
            txtPerAQ1.Focus()
        Else
            txtGozo1.Text = ""
            txtGozo2.Text = ""
            txtGozo1.Enabled = True
            txtGozo2.Enabled = True
            txtGozo1.Focus()
        End If
    End Sub
End Class
