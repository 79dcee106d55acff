''' <summary>
''' Records an employee's leave start and return dates, fills in a return date for some leave
''' motives, and on saving writes the leave as "2230" entries through sr_Gravacao, adding "2210" and
''' accident or illness entries from the FrmAfastaAcidentex and FrmAfastaDoencax sub-forms. The date
''' boxes show bare digits while focused and the BarraData-formatted text after focus leaves.
''' Handlers pass data through shared module state: helper calls leave results in CampoNumero,
''' CampoZero and wd, and Opcao, ERRO, wwsNew, ELop and mParaForm carry the mode, the validation
''' outcome and list settings between forms. Saving or leaving clears the sub-forms and date boxes
''' and returns to Frm200x.
''' </summary>
Public Class FrmAfasta
    ''' <summary>
    ''' Drops the current entry and returns to the registration box of FrmFun1x so the next employee
    ''' can be chosen.
    ''' </summary>
    Private Sub chkSele_Click(sender As Object, e As EventArgs) Handles chkSele.Click
        ' The leave given up leaves nothing to the next employee, as Tela Principal and the menu openers.
        FrmAfastaAcidentex.Hide() : FrmAfastaDoencax.Hide()
        sr_Diversos.Limpa_FrmAfastaAcidente_Doenca()
        FrmAfastax.txtDataAfasta.Text = "" : FrmAfastax.txtDataRetorno.Text = ""
        FrmAfastax.lblMotivo2.Text = "" : FrmAfastax.lblMotivo3.Text = ""
        Declara.FrmFun1x.Show()
        Declara.FrmFun1x.TxtRegistro.Focus()
    End Sub
    Private Sub txtDataAfasta_GotFocus(sender As Object, e As EventArgs) Handles txtDataAfasta.GotFocus
        txtDataAfasta.BackColor = Color.White
        cmdEsocial.Visible = True

        ' The reformatted text is swapped for the digits left in CampoNumero, so the user edits
        ' unformatted digits.
        If RTrim(txtDataAfasta.Text) <> "" Then
            Texto_Numero(txtDataAfasta.Text)
            txtDataAfasta.Text = CampoNumero
        End If

        ' Sets the shared timer flag and the caption of the field being edited.
        Timer1x = 1 : wwTimer1x = "Data Afastamento"
    End Sub
    Private Sub txtDataAfasta_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDataAfasta.KeyPress
        ' Escape does nothing here; Enter is the only key acted on.
        If e.KeyChar = Chr(27) Then
        ElseIf e.KeyChar = Chr(13) Then

            ' In the "EVENTOS_AFASTA_AFASTA" mode Enter computes nothing and only shows
            ' cmdEsocial.
            If Opcao = "EVENTOS_AFASTA_AFASTA" Then
            Else
                ' The first two characters of the motive pick a default leave length: Q1 and Q4
                ' give 120 days, Q5 gives 60, Q6 gives 30, and any other code gives 0 and leaves
                ' the return date alone. For "Q6", 30 and the start digits go to Data_Xdias_Data,
                ' and its result wd becomes the return date and wwsNew(1).
                w1s = Mid(lblMotivo2.Text, 1, 2) : w1 = 0
                If w1s = "Q1" Then w1 = 120
                If w1s = "Q4" Then w1 = 120
                If w1s = "Q5" Then w1 = 60
                If w1s = "Q6" Then w1 = 30
                If w1 > 0 Then
                    Texto_Numero(txtDataAfasta.Text)
                    Data_Xdias_Data(CampoNumero, CInt(w1), "N") : wwsNew(1) = wd
                    BarraData(wwsNew(1), "I")
                    txtDataRetorno.Text = wd
                End If

                ' Copies the formatted start date into the accident sub-form's accident date.
                If RTrim(txtDataAfasta.Text) <> "" Then
                    Texto_NumeroTotal(txtDataAfasta.Text)
                    BarraData(CampoNumero, "N")
                    FrmAfastaAcidentex.lblDataAcidente1.Text = wd
                End If

                txtDataRetorno.Focus()
            End If

            cmdEsocial.Visible = True
        End If
    End Sub
    Private Sub txtDataAfasta_LostFocus(sender As Object, e As EventArgs) Handles txtDataAfasta.LostFocus
        txtDataAfasta.BackColor = Color.Gainsboro

        ' Turns the typed digits back into formatted text when leaving the box; an empty box stays
        ' empty.
        If RTrim(txtDataAfasta.Text) <> "" Then
            Texto_NumeroTotal(txtDataAfasta.Text)
            BarraData(CampoNumero, "N")
            txtDataAfasta.Text = wd
        End If
    End Sub
    Private Sub txtDataRetorno_GotFocus(sender As Object, e As EventArgs) Handles txtDataRetorno.GotFocus
        txtDataRetorno.BackColor = Color.White

        If RTrim(txtDataRetorno.Text) <> "" Then
            Texto_Numero(txtDataRetorno.Text)
            txtDataRetorno.Text = CampoNumero
        End If

        Timer1x = 1 : wwTimer1x = "Data do Retorno"
    End Sub
    Private Sub txtDataRetorno_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDataRetorno.KeyPress
        ' Escape steps back to the start date.
        If e.KeyChar = Chr(27) Then
            txtDataAfasta.Focus()
        End If
    End Sub
    Private Sub txtDataRetorno_LostFocus(sender As Object, e As EventArgs) Handles txtDataRetorno.LostFocus
        txtDataRetorno.BackColor = Color.Gainsboro

        If RTrim(txtDataRetorno.Text) <> "" Then
            Texto_NumeroTotal(txtDataRetorno.Text)
            BarraData(CampoNumero, "N")
            txtDataRetorno.Text = wd
        End If
    End Sub
    Private Sub cmdOutra_Click(sender As Object, e As EventArgs) Handles cmdOutra.Click

        ' Opens FrmListx in the motive-list mode and hides FrmFun1x while a motive is chosen.
        mParaForm(20) = "AFASTA_MOTIVOS"
        LOAD_FrmLIST() : FrmListx.Show() : FrmListx.Focus() : FrmFun1x.Hide()

    End Sub
    Private Sub cmdGravar_Click(sender As Object, e As EventArgs) Handles cmdGravar.Click

        ' Teste_Erro_FrmAFASTA reads the record set here and reports a failed check by setting
        ' ERRO to "E".
        Acesso_TabCAD = xRow_CAD("registro")
        Call Teste_Erro_FrmAFASTA(999)

        If ERRO <> "E" Then
            If Opcao = "EVENTOS_AFASTA_AFASTA_RET" Then
                If RTrim(txtDataRetorno.Text) = "" Or RTrim(txtDataRetorno.Text) = "0" Then
                    ' Style 16+4+256 is a critical icon with Yes and No buttons and No as the
                    ' default; only Yes (6) lets a leave with no return date be saved.
                    Resposta = MsgBox("ATENÇÃO:  Registro de AFASTAMENTO SEM RETORNO", 16 + 4 + 256, "Mensagem 10026 - Confirme Afastamento SEM DATA do RETORNO?")
                    If Resposta <> 6 Then
                        ERRO = "E"
                    End If
                End If
            End If

            If ERRO <> "E" Then
                'Certifica:  Datas invertidas
                Texto_NumeroTotal(FrmAfastax.txtDataAfasta.Text) : wwsNew(100) = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
                ' With Opcao "EVENTOS_AFASTA_RET" only the return is recorded; otherwise the start
                ' ("1") and return ("2") entries are each written only when their date is
                ' non-zero.
                If Opcao <> "EVENTOS_AFASTA_RET" Then
                    SubRot.ZeroAntes(xRow_CAD("registro"), 6) : sr_Preenche.Preenche_eSocial_ID_Inicial("2230", CampoZero)
                    ' This second ZeroAntes replaces CampoZero, so the entries below get the
                    ' padded nOS, not the padded registration; wwsNew(1) holds whatever was last
                    ' stored there, such as the return date computed on Enter.
                    SubRot.ZeroAntes(nOS, 6)
                    Texto_NumeroTotal(FrmAfastax.txtDataAfasta.Text)
                    If Val(CampoNumero) > 0 Then
                        sr_Gravacao.Gravacao_TabeSocial(wwsNew(1), "0", "2230", xRow_CAD("registro"), CampoZero, "I=" & HojeInvertido, "1") 'AFASTAMENTO
                    End If
                    Texto_NumeroTotal(FrmAfastax.txtDataRetorno.Text)
                    If Val(CampoNumero) > 0 Then
                        sr_Gravacao.Gravacao_TabeSocial(wwsNew(1), "0", "2230", xRow_CAD("registro"), CampoZero, "I=" & HojeInvertido, "2") 'RETORNO
                    End If

                    Call sr_Gravacao.Gravacao_Afastamento() 'Afastamento
                Else
                    SubRot.ZeroAntes(xRow_CAD("registro"), 6) : sr_Preenche.Preenche_eSocial_ID_Inicial("2230", CampoZero)
                    SubRot.ZeroAntes(nOS, 6)
                    Texto_NumeroTotal(FrmAfastax.txtDataRetorno.Text)
                    If Val(CampoNumero) > 0 Then
                        sr_Gravacao.Gravacao_TabeSocial(wwsNew(1), "0", "2230", xRow_CAD("registro"), CampoZero, "I=" & HojeInvertido, "2") 'RETORNO
                    End If
                    Call sr_Gravacao.Gravacao_Retorno_Afastamento() 'Retorno
                End If

                ' Accident entries need a motive starting with "O", wwsNew(74) not "E", and both
                ' the accident hour and hours worked filled in.
                If Mid(FrmAfastax.lblMotivo2.Text, 1, 1) = "O" And wwsNew(74) <> "E" Then 'Acidente eSocial
                    If RTrim(FrmAfastaAcidentex.txtHoraAcidente.Text) <> "" And RTrim(FrmAfastaAcidentex.txtHorasTrabAntes.Text) <> "" Then
                        SubRot.ZeroAntes(nOS, 6)
                        sr_Gravacao.Gravacao_TabeSocial(wwsNew(1), "0", "2210", xRow_CAD("registro"), CampoZero, "I=" & wwsNew(100), "1") 'AFASTAMENTO
                        Call sr_Gravacao.Gravacao_Afastamento_Acidente_eSocial()
                    End If
                End If

                ' Illness entries need a motive starting with "P", wwsNew(74) not "E", and both
                ' the days away and the doctor's name filled in.
                If Mid(FrmAfastax.lblMotivo2.Text, 1, 1) = "P" And wwsNew(74) <> "E" Then 'Doença eSocial
                    If RTrim(FrmAfastaDoencax.txtDiasAfastado.Text) <> "" And RTrim(FrmAfastaDoencax.txtMedico_Nome.Text) <> "" Then
                        Call sr_Gravacao.Gravacao_Afastamento_Doenca_eSocial()
                    End If
                End If


                ' Resetting ELop drops the list choices stacked in Opcao1 by cmdNovosMotivos.
                FrmAfastax.lblMotivo2.Text = "" : ELop = 0

                ' An extra recording step runs only when F10CliN is 430.
                If F10CliN = 430 Then Call sr_Gravacao.Gravacao_MELDETRA_MEGA_2018("AFASTA")

                sr_Diversos.Limpa_FrmAfastaAcidente_Doenca()
                FrmAfastax.txtDataAfasta.Text = ""
                FrmAfastax.txtDataRetorno.Text = ""
                FrmAfastax.ListHistorico.Items.Clear()
                FrmAfastax.lblREG2.Text = ""

                Load_Frm200()
            End If
        End If

    End Sub

    Private Sub cmdEsocial_Click(sender As Object, e As EventArgs) Handles cmdEsocial.Click

        If Mid(lblMotivo2.Text, 1, 1) = "O" Then 'Acidente eSocial
            ' ww1(100) works as a once-only flag, so the accident sub-form is prepared on the
            ' first open only; the illness sub-form is prepared on every open.
            If ww1(100) <> 100 Then
                ww1(100) = 100
                EvitaDUP_FrmAfastaAcidente_Prepara()
            End If
            FrmAfastaAcidentex.Visible = True : FrmAfastaAcidentex.txtHoraAcidente.Focus()
        Else
            If Mid(lblMotivo2.Text, 1, 1) = "P" Then 'Doença eSocial
                Call EvitaDUP_FrmAfastaDoenca_Prepara()
                FrmAfastaDoencax.Visible = True

            End If
        End If

    End Sub

    Private Sub cmdSaida_Click(sender As Object, e As EventArgs) Handles cmdVoltar.Click
        FrmAfastax.Hide()
        FrmAfastaAcidentex.Hide()
        FrmAfastaDoencax.Hide()
        sr_Diversos.Limpa_FrmAfastaAcidente_Doenca()
        FrmAfastax.txtDataAfasta.Text = "" : FrmAfastax.txtDataRetorno.Text = ""
        Load_Frm200() : Frm200x.Visible = True : Frm200x.Show() : Frm200x.Focus()
    End Sub

    Private Sub cmdNovosMotivos_Click(sender As Object, e As EventArgs) Handles cmdNovosMotivos.Click

        Call EvitaDUP_FrmAfastaDoenca_Prepara()
        FrmAfastaDoencax.Visible = True
        mParaForm(1) = "CENTRO" : mParaForm(2) = "100" : mParaForm(3) = "*" : mParaForm(4) = "*"
        mParaForm(20) = "ESOCIAL=18" : mParaForm(80) = "1" : mParaForm(82) = "0" : mParaForm(83) = "0"
        mParaForm(12) = "e-Social:  Motivo do Afastamento (Tabela 18 do eSocial)"
        ' Each press pushes one more Opcao1 entry by raising ELop, which is reset only after a
        ' save.
        mParaForm(41) = "LISTSELE" : ELop += 1 : Opcao1(ELop) = "ESOCIAL_TAB18_MOTIVO_AFASTAMENTO" : w1s = "999999"
        LOAD_FrmLIST() : LOAD_FrmLIST() : FrmListx.Show() : FrmListx.Focus()

    End Sub
End Class
