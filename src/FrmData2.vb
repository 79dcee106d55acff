''' <summary>
''' Período (data inicial e final). O resultado vai para quem abriu a janela: FrmRegSel
''' (FrmRegSel_Altera 101 férias, 102 admissão, 103 demissão) ou as linhas do Frm400.
''' </summary>
Public Class FrmData2

    Private Sub txtData2_DataI_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtData2_DataI.GotFocus
        txtData2_DataI.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Data Inicial no formato DD/MM/AAAA"
    End Sub

    Private Sub txtData2_DataI_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtData2_DataI.LostFocus
        txtData2_DataI.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtData2_DataF_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtData2_DataF.GotFocus
        txtData2_DataF.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Data Final no formato DD/MM/AAAA"
    End Sub

    Private Sub txtData2_DataF_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtData2_DataF.LostFocus
        txtData2_DataF.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtData2_DataI_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtData2_DataI.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            ' Escape in the initial date cancels the whole period through cmdVoltar_Click. Handled
            ' keeps the key from reaching the text box.
            e.Handled = True
            Call cmdVoltar_Click(sender, e)
            Exit Sub
        End If
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            Texto_NumeroTotal(txtData2_DataI.Text)
            ' Data_Teste only marks an error: a date refused before is not this one's.
            ERRO = ""
            ' An empty format argument is passed here, unlike the "DDMMAAAA" used by the
            ' single-date screens.
            Data_Teste(CampoNumero, "")
            If ERRO = "E" Then
                MSGBOX_ROTINA("2200", "Data Inicial")
                txtData2_DataI.Focus()
                Exit Sub
            End If
            ' BarraData returns the formatted date in wd. The field is rewritten with it, and
            ' Periodo_Informado later reads the digits back from this text.
            BarraData(CampoNumero, "N")
            txtData2_DataI.Text = wd
            txtData2_DataF.Focus()
        End If
    End Sub

    Private Sub txtData2_DataF_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtData2_DataF.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
            ' Escape in the final date only returns to the initial date; the window stays open.
            txtData2_DataI.Focus()
            Exit Sub
        End If
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            Call Periodo_Informado()
        End If
    End Sub

    Private Sub Periodo_Informado()
        ' The routine name is pushed on the LocalPro stack. Every exit therefore goes through
        ' Final_Periodo_Informado, which pops it, rather than Exit Sub.
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "FrmData2.Periodo_Informado"

        Dim wDataI As String
        Dim wDataF As String

        Texto_NumeroTotal(txtData2_DataF.Text)
        ERRO = ""
        Data_Teste(CampoNumero, "")
        If ERRO = "E" Then
            MSGBOX_ROTINA("2200", "Data Final")
            txtData2_DataF.Focus()
            GoTo Final_Periodo_Informado
        End If
        BarraData(CampoNumero, "N")
        txtData2_DataF.Text = wd
        ' AAAAMMDD para comparar as duas datas
        wDataF = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
        ' The initial date is read back from its field as it is shown now.
        Texto_NumeroTotal(txtData2_DataI.Text)
        wDataI = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
        ' Both values are eight-digit year-first strings, so text comparison follows the calendar.
        ' Day-first digits would order by day regardless of year. An equal start and end is
        ' accepted.
        If wDataF < wDataI Then
            MsgBox("Data Final ANTERIOR à Data Inicial", MsgBoxStyle.Information, "Lannelor:  Período")
            txtData2_DataF.Focus()
            GoTo Final_Periodo_Informado
        End If

        ' Destinations are tried in a fixed order: a FrmRegSel filter first, then the FrmData2
        ' caller recorded at Opcao1(ELop), then the Opcao report. This FrmRegSel branch leaves
        ' ELop unchanged.
        If FrmRegSel_Altera = 101 Or FrmRegSel_Altera = 102 Or FrmRegSel_Altera = 103 Then
            If FrmRegSel_Altera = 101 Then
                FrmRegSelx.lblSele_Ferias1.Text = txtData2_DataI.Text
                FrmRegSelx.lblSele_Ferias2.Text = txtData2_DataF.Text
            ElseIf FrmRegSel_Altera = 102 Then
                FrmRegSelx.lblSele_Admissao1.Text = txtData2_DataI.Text
                FrmRegSelx.lblSele_Admissao2.Text = txtData2_DataF.Text
            Else
                FrmRegSelx.lblSele_Demissao1.Text = txtData2_DataI.Text
                FrmRegSelx.lblSele_Demissao2.Text = txtData2_DataF.Text
            End If
            ' 1 deixa o Timer1 do FrmRegSel refazer a lista com o período
            FrmRegSel_Altera = 1
            Me.Hide()
            FrmRegSelx.Focus()
        ElseIf Opcao1(ELop) = "FRM400" Then
            ' The Frm400 entry pushed by the caller is popped before returning.
            ELop = ELop - 1
            Frm400x.lbl404b.Text = txtData2_DataI.Text & " a " & txtData2_DataF.Text
            Me.Hide()
            Frm400x.Focus()
        ElseIf Opcao1(ELop) = "FRM400=LINHA07" Then
            ELop = ELop - 1
            Frm400x.lbl407b.Text = txtData2_DataI.Text & " a " & txtData2_DataF.Text
            Me.Hide()
            Frm400x.Focus()
        ElseIf Opcao = "RELATO_FORMULARIO_FICHAAPONTAMENTO" Then
            Frm400x.lbl405b.Text = txtData2_DataI.Text & "  a  " & txtData2_DataF.Text
            Me.Hide()
            Frm400x.Focus()
        End If

Final_Periodo_Informado:
        ' The pop never lets the counter go below zero.
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    Private Sub cmdVoltar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVoltar.Click
        Me.Hide()
        wwTimer1x = ""
        Timer1x = 0
        ' Cancelling a FrmRegSel period unchecks the matching filter and sets FrmRegSel_Altera to
        ' 1, just as a confirmed period does.
        If FrmRegSel_Altera = 101 Or FrmRegSel_Altera = 102 Or FrmRegSel_Altera = 103 Then
            ' Sem período o filtro fica desmarcado
            If FrmRegSel_Altera = 101 Then FrmRegSelx.chkSele_Ferias.Checked = False
            If FrmRegSel_Altera = 102 Then FrmRegSelx.chkSele_Admitidos.Checked = False
            If FrmRegSel_Altera = 103 Then FrmRegSelx.chkSele_Demitidos.Checked = False
            FrmRegSel_Altera = 1
            FrmRegSelx.Focus()
        ElseIf Opcao1(ELop) = "FRM400" Or Opcao1(ELop) = "FRM400=LINHA07" Then
            ELop = ELop - 1
            Frm400x.Focus()
        Else
            Frm400x.Focus()
        End If
    End Sub

End Class
