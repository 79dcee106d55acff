' Lets the user build a list of transport-voucher codes with daily quantities and either save them
' for the employees in ListREG or stop vouchers for those employees. Entries accumulate in
' lblValeT2 as seven-character slots, each holding a two-character code at offset 1 and a quantity
' character at offset 4. The code comes from FrmListx, the quantity from txtQtdDia, and cmdGravar
' parses the slots into one TabREG record per employee per code. When Opcao1(ELop) is "CADFUN_VT",
' cmdVoltar returns to FrmFun2x with a voucher summary; otherwise control goes back to Frm200x.
Partial Public Class FrmFunVT

    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Selecting the add mode clears any previous entries and quantity.
    ''' </summary>
    Private Sub chkOperacao1_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkOperacao1.CheckedChanged
        If chkOperacao1.Checked Then
            FrmFunVTx.gb_Vales.Visible = False
            lblValeT2.Text = ""
            txtQtdDia.Text = ""
            ' Both statements after the colon run only outside the "CADFUN_VT" context: option 2
            ' is unchecked and the voucher selection list opens.
            If Opcao1(ELop) <> "CADFUN_VT" Then chkOperacao2.Checked = False : EvitaDUP_Load_FrmList_ValeT()
        End If
    End Sub

    Private Sub chkOperacao2_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkOperacao2.CheckedChanged
        If chkOperacao2.Checked Then
            FrmFunVTx.cmdIncluir.Visible = False
            FrmFunVTx.cmdLimpar.Visible = False
            chkOperacao1.Checked = False
            If chkOperacao2.Checked Then
                ' 4+256+32 asks Yes/No with the second button as default and a question icon, and
                ' 6 is the Yes result, so the stop is recorded only on Yes. The list is cleared
                ' and the form closed either way.
                Resposta = MsgBox("Os Funcionários da Lista acima terão os descontos de" & Chr(10) & "Vale Transporte Interrompidos a partir deste mes", 4 + 256 + 32, "Mensagem 10192:  Confirme a PARADA de todos os Vales Transportes")
                If Resposta = 6 Then Gravacao_ValeT_Parada_Funcionario()
            End If
            ListREG.Items.Clear()
            FrmFunVTx.Hide()
            Load_Frm200()
            Frm200x.Show()
            Frm200x.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Hiding Incluir and Gravar while the quantity is being typed means it must be confirmed with
    ''' Enter or Esc, which bring Incluir back, before the next entry or save.
    ''' </summary>
    Private Sub txtQtdDia_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtQtdDia.GotFocus
        txtQtdDia.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "Qtd de Vales DIA. Se Ida e Volta = 2 -> CONFIRME A QTD COM ENTER ANTES DE GRAVAR"
        cmdIncluir.Visible = False
        cmdGravar.Visible = False
    End Sub

    Private Sub txtQtdDia_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtQtdDia.LostFocus
        Timer1x = 0
        ' Gravar is offered only outside the "CADFUN_VT" context, so in that context only
        ' cmdVoltar carries the entries back.
        If Opcao1(ELop) <> "CADFUN_VT" Then
            cmdGravar.Visible = True
        Else
            cmdGravar.Visible = False
        End If
        txtQtdDia.BackColor = Color.Gainsboro
        cmdIncluir.Visible = True
        cmdLimpar.Visible = True
    End Sub

    Private Sub txtQtdDia_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtQtdDia.KeyPress
        ' Esc drops the last six characters of lblValeT2, or clears it if it is shorter, and then
        ' hides the quantity input.
        If eventArgs.KeyChar = Chr(27) Then
            If Len(lblValeT2.Text) < 6 Then
                lblValeT2.Text = ""
            Else
                lblValeT2.Text = Mid(lblValeT2.Text, 1, Len(lblValeT2.Text) - 6)
            End If
            cmdIncluir.Visible = True
            cmdLimpar.Visible = True
            cmdIncluir.Focus()
            lblQtd.Visible = False
            txtQtdDia.Visible = False
        ElseIf eventArgs.KeyChar = Chr(13) Then
            ' If lblValeT2 already holds more than three characters, only the quantity is
            ' appended. Otherwise a new entry is built from characters 10–11 of the item selected
            ' in FrmListx, for example "12=2".
            If Len(RTrim(FrmFunVTx.lblValeT2.Text)) > 3 Then
                lblValeT2.Text = lblValeT2.Text & RTrim(txtQtdDia.Text)
            Else
                ww1s = ""
                lblValeT2.Text = ww1s & Mid(FrmListx.ListSele.Text, 10, 2) & "=" & RTrim(txtQtdDia.Text)
            End If
            cmdIncluir.Visible = True
            cmdLimpar.Visible = True
            cmdIncluir.Focus()
            lblQtd.Visible = False
            txtQtdDia.Visible = False
        End If
    End Sub

    Private Sub cmdLimpar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLimpar.Click
        lblValeT2.Text = ""
        cmdIncluir.Visible = True
        cmdLimpar.Visible = True
        cmdIncluir.Focus()
        lblQtd.Visible = False
        txtQtdDia.Visible = False
    End Sub

    Private Sub cmdIncluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdIncluir.Click
        txtQtdDia.Text = ""
        EvitaDUP_Load_FrmList_ValeT()
    End Sub

    ''' <summary>
    ''' Ordem_Servico runs first because nOS is written into every record.
    ''' </summary>
    Private Sub cmdGravar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGravar.Click
        Ordem_Servico()
        If chkOperacao1.Checked Then
            Teste_Erro_FrmFunVT(999)
            ' Teste_Erro_FrmFunVT sets ERRO$ to "E" to block saving.
            If ERRO$ <> "E" Then
                EvitaDUP_Parar_VT()
                Pbar1_Prepara(FrmFunVTx.ListREG.Items.Count)
                ' Positions 12–13 and 15–16 of the current date-time string give hour and minute
                ' under a "dd/MM/yyyy HH:mm:ss" layout, so 14:37 yields "1437". The result depends
                ' on the culture's date format.
                wwsNew$(39) = RTrim(Mid(CStr(DateTime.Now), 12, 2) & Mid(CStr(DateTime.Now), 15, 2))
                For k As Integer = 0 To FrmFunVTx.ListREG.Items.Count - 1
                    Pbar1_Rotina()
                    ' Setting SelectedIndex makes ListREG.Text return row k, whose first eight
                    ' characters are the employee key.
                    FrmFunVTx.ListREG.SelectedIndex = k
                    Acesso_TabCAD% = Mid(FrmFunVTx.ListREG.Text, 1, 8)
                    ' Up to seven slots are read. For "12=2   34=1", slot 1 gives code "12" and
                    ' quantity "2", and slot 2 reads positions 8–9 and 11, giving "34" and "1".
                    ' Blank slots are skipped, and only one quantity character is read per slot.
                    For i As Short = 1 To 7
                        wwsNew$(10) = Mid(FrmFunVTx.lblValeT2.Text, (i - 1) * 7 + 1, 2)
                        wwsNew$(11) = Mid(FrmFunVTx.lblValeT2.Text, (i - 1) * 7 + 4, 1)
                        If RTrim(wwsNew$(10)) <> "" Then
                            wTabReg_Hora = wwsNew$(39)
                            wTabReg_Registro = Acesso_TabCAD%
                            wTabReg_OP1 = 1
                            wTabReg_OP2 = 145            'Vale Transporte
                            wTabReg_data1i = FolhaUSU_DataI
                            wTabReg_data2i = "0"
                            wTabReg_data1f = "0"
                            wTabReg_data2f = "0"
                            wTabReg_Ref1 = Val(wwsNew$(11))  ' Qtd por dia
                            wTabReg_Ref2 = 0
                            wTabReg_Ref3 = 0
                            wTabReg_campotxt16 = wwsNew$(10)   'Cod_Vale
                            wTabReg_campotxt24 = "0"
                            wTabReg_Motivo = 0
                            wTabReg_OS = Str(nOS)
                            ' Each record carries the full entry string, not just its own slot.
                            wTabReg_Comentario = lblValeT2.Text
                            Gravacao_TabREG()
                            Gravacao_LOG(wwTimer3x, Acesso_TabCAD%, "Vale Transporte: " & wwsNew$(10) & "  -  Quantidade dia = " & wwsNew$(11))

                        End If
                    Next
                Next
                ' After saving, the form is cleared and prepared for the next batch.
                Limpa_Campos_FrmFunVT()
                EvitaDUP_FrmFunVT_Prepara()
            End If
        End If
    End Sub

    Private Sub cmdVoltar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdVoltar.Click

        FrmFunVTx.Hide()
        ' ELop is stepped back, and FrmFun2x.ListOutros, which must hold at least five items, is
        ' rebuilt with its fourth line replaced by the voucher summary.
        If Opcao1(ELop) = "CADFUN_VT" Then
            ELop -= 1
            FrmFun2x.ListOutros.SelectedIndex = 0
            wwsNew$(0) = FrmFun2x.ListOutros.Text
            FrmFun2x.ListOutros.SelectedIndex = 1
            wwsNew$(1) = FrmFun2x.ListOutros.Text
            FrmFun2x.ListOutros.SelectedIndex = 2
            wwsNew$(2) = FrmFun2x.ListOutros.Text
            FrmFun2x.ListOutros.SelectedIndex = 3
            wwsNew$(3) = FrmFun2x.ListOutros.Text
            FrmFun2x.ListOutros.SelectedIndex = 4
            wwsNew$(4) = FrmFun2x.ListOutros.Text
            FrmFun2x.ListOutros.Items.Clear()
            FrmFun2x.ListOutros.Items.Add(wwsNew$(0))
            FrmFun2x.ListOutros.Items.Add(wwsNew$(1))
            FrmFun2x.ListOutros.Items.Add(wwsNew$(2))
            ' p1 becomes 1 if any "=" is followed by a zero or non-numeric value. "12=0", or a
            ' trailing "=" whose Val is 0, therefore shows NENHUM instead of the entries.
            p1 = 0
            For y = 1 To Len(lblValeT2.Text)
                If Mid(lblValeT2.Text, y, 1) = "=" Then
                    If Val(Mid(lblValeT2.Text, y + 1, 3)) = 0 Then p1 = 1
                End If
            Next
            If p1 = 1 Then
                FrmFun2x.ListOutros.Items.Add("Vale Transporte: NENHUM")
            Else
                FrmFun2x.ListOutros.Items.Add("Vale Transporte: " & lblValeT2.Text)
            End If
            FrmFun2x.ListOutros.Items.Add(wwsNew$(4))
            FrmFun2x.Visible = True
            FrmFun2x.Enabled = True
            FrmFun2x.Focus()
        Else
            Load_Frm200()
            Frm200x.Show()
            Frm200x.Focus()
        End If

    End Sub

    Private Sub cmdGravar_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGravar.GotFocus
    End Sub
    Private Sub cmdGravar_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGravar.LostFocus
    End Sub

    ''' <summary>
    ''' The white background marks the focused button, and Gainsboro restores the resting color.
    ''' </summary>
    Private Sub cmdVoltar_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdVoltar.GotFocus
        cmdVoltar.BackColor = Color.White
    End Sub
    Private Sub cmdVoltar_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdVoltar.LostFocus
        cmdVoltar.BackColor = Color.Gainsboro
    End Sub
End Class
