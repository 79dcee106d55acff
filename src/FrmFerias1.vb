''' <summary>
''' Período de gozo das férias: início e quantidade de dias; o final é calculado por
''' EvitaDUP_FrmFerias1_TxtQtdDIAS em lblFerias_DataF_Gozo2.
''' </summary>
Public Class FrmFerias1

    ' Which employee of the selection (mselREG) the screen shows.
    Friend nFerias1 As Integer = 1

    Private Sub txtFerias_DataI_Gozo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFerias_DataI_Gozo.GotFocus
        txtFerias_DataI_Gozo.BackColor = Color.White
        Timer1x = 1 : wwTimer1x = "Data INICIO do GOZO das Férias DD/MM/AAAA"
    End Sub
    Private Sub txtFerias_DataI_Gozo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFerias_DataI_Gozo.LostFocus
        txtFerias_DataI_Gozo.BackColor = Color.Gainsboro
    End Sub
    Private Sub txtQtdDias_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtQtdDias.GotFocus
        txtQtdDias.BackColor = Color.White
        Timer1x = 1 : wwTimer1x = "Quantidade de Dias de Gozo"
    End Sub
    Private Sub txtQtdDias_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtQtdDias.LostFocus
        txtQtdDias.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtFerias_DataI_Gozo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFerias_DataI_Gozo.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            txtQtdDias.Focus()
        End If
    End Sub

    Private Sub txtQtdDias_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtQtdDias.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then e.Handled = True : txtFerias_DataI_Gozo.Focus() : Exit Sub
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            Call EvitaDUP_FrmFerias1_TxtQtdDIAS()
        End If
    End Sub

    ''' <summary>
    ''' The period goes to TABREG (op1 3, op2 1: data1i-data1f the gozo, data2i-data2f the twelve
    ''' months of the acquisition period that Verifica_Folhas_Periodo_Aquisitivo finds open) in
    ''' this payroll, and the screen
    ''' goes on to the next employee of the selection; after the last one, back to the menu.
    ''' </summary>
    Private Sub cmdGravar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGravar.Click
        Call EvitaDUP_FrmFerias1_TxtQtdDIAS()
        If ERRO <> "E" Then Call Teste_Erro_FrmFerias1(999)
        If ERRO = "E" Then Exit Sub
        Call Verifica_Folhas_Periodo_Aquisitivo()
        wTabReg_Registro = xRow_CAD("registro")
        wTabReg_OP1 = 3
        wTabReg_OP2 = 1
        Call Texto_NumeroTotal(txtFerias_DataI_Gozo.Text)
        wTabReg_data1i = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
        Call Texto_NumeroTotal(lblFerias_DataF_Gozo2.Text)
        wTabReg_data1f = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
        wTabReg_data2i = CStr(FolhaPAqProxI)
        Call Data_Xmeses_Data(wTabReg_data2i, 12, "I")
        Call Data_Xdias_Data(wd, -1, "I")
        wTabReg_data2f = wd
        wTabReg_Ref1 = 0 : wTabReg_Ref2 = 0 : wTabReg_Ref3 = 0
        wTabReg_campotxt16 = "0" : wTabReg_campotxt24 = "0" : wTabReg_Comentario = "0"
        wTabReg_Motivo = 0
        wTabReg_OS = nOS
        Call Gravacao_TabREG()
        Call Gravacao_LOG(wwTimer3x, xRow_CAD("registro"), "Férias: " & txtFerias_DataI_Gozo.Text & " a " & lblFerias_DataF_Gozo2.Text)
        If nFerias1 < ELselREG Then
            Call FrmRegSelx.RegSel_Ferias_Info(nFerias1 + 1)
        Else
            Me.Hide()
            Call MSGBOX_ROTINA("0090", "Férias de" & Str(ELselREG) & " Funcionário(s)")
            Call Load_Frm200()
        End If
    End Sub

    Private Sub cmdVoltar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVoltar.Click
        wwTimer1x = ""
        Timer1x = 0
        Me.Hide()
    End Sub

End Class
