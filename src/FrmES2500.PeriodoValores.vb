' Drives the period and values part of the FrmES2500 form: month/year fields that are reformatted
' on focus and on Enter, checkboxes that show or hide their group boxes, and a month-by-month
' entry panel. The detail button checks the initial and final month/year against the admission and
' dismissal months from xRow_CAD. It also requires at least one positive total, then opens the
' monthly panel and seeds lblMesAno with the initial month. The previous and next buttons step
' lblMesAno one month at a time within that period, and the include button appends a fixed-width
' row for the current month to ListMesaMes. Month comparisons use six-character YYYYMM strings
' built from CampoNumero and kept in slots of the shared wRS array, so string order matches
' calendar order.
Partial Public Class FrmES2500
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' On entry a non-blank field is passed through Texto_NumeroTotal and replaced with
    ''' CampoNumero, so the user edits the value in that form; the KeyPress handler puts the slash
    ''' back on Enter. A blank field is left untouched.
    ''' </summary>
    Private Sub txt_Periodo_MesAnoI_GotFocus(sender As System.Object, e As System.EventArgs) Handles txt_Periodo_MesAnoI.GotFocus
        txt_Periodo_MesAnoI.BackColor = Color.White

        ' Timer1x and wwTimer1x are shared form fields; each focus handler that sets them gives
        ' wwTimer1x a description of the field that now has focus.
        Timer1x = 1
        wwTimer1x = "Mes e Ano INICIAL do Periodo do Processo"

        If Len(Trim(txt_Periodo_MesAnoI.Text)) <> 0 Then
            Call Texto_NumeroTotal(txt_Periodo_MesAnoI.Text)
            txt_Periodo_MesAnoI.Text = CampoNumero
        End If

    End Sub

    Private Sub txt_Periodo_MesAnoF_GotFocus(sender As System.Object, e As System.EventArgs) Handles txt_Periodo_MesAnoF.GotFocus
        txt_Periodo_MesAnoF.BackColor = Color.White

        Timer1x = 1
        wwTimer1x = "Mes e Ano FINAL do Periodo do Processo"

        If Len(Trim(txt_Periodo_MesAnoF.Text)) <> 0 Then
            Call Texto_NumeroTotal(txt_Periodo_MesAnoF.Text)
            txt_Periodo_MesAnoF.Text = CampoNumero
        End If

    End Sub

    ''' <summary>
    ''' Focused fields turn white and get Gainsboro back when focus leaves; the handlers below
    ''' follow the same pattern.
    ''' </summary>
    Private Sub txt_Periodo_MesAnoI_LostFocus(sender As System.Object, e As System.EventArgs) Handles txt_Periodo_MesAnoI.LostFocus
        txt_Periodo_MesAnoI.BackColor = Color.Gainsboro
    End Sub

    ''' <summary>
    ''' Escape does nothing here, while Enter formats and moves to the final field. Only a trimmed
    ''' length of exactly six triggers the slash: 032021 becomes 03/2021 (month from characters 1-2,
    ''' year from 3-6). Any other length, including text that already holds a slash, is left as
    ''' typed.
    ''' </summary>
    Private Sub txt_Periodo_MesAnoI_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Periodo_MesAnoI.KeyPress
        If e.KeyChar = ChrW(27) Then
            Exit Sub
        ElseIf e.KeyChar = ChrW(13) Then
            If Len(Trim(txt_Periodo_MesAnoI.Text)) = 6 Then
                txt_Periodo_MesAnoI.Text = Mid(txt_Periodo_MesAnoI.Text, 1, 2) + "/" + Mid(txt_Periodo_MesAnoI.Text, 3, 4)
            End If
            txt_Periodo_MesAnoF.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Mirrors the initial field, except that Escape returns focus to the initial field and Enter
    ''' does not move focus after formatting.
    ''' </summary>
    Private Sub txt_Periodo_MesAnoF_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Periodo_MesAnoF.KeyPress
        If e.KeyChar = ChrW(27) Then
            txt_Periodo_MesAnoI.Focus()
        ElseIf e.KeyChar = ChrW(13) Then
            If Len(Trim(txt_Periodo_MesAnoF.Text)) = 6 Then
                txt_Periodo_MesAnoF.Text = Mid(txt_Periodo_MesAnoF.Text, 1, 2) + "/" + Mid(txt_Periodo_MesAnoF.Text, 3, 4)
            End If
        End If
    End Sub

    Private Sub txt_Periodo_MesAnoF_LostFocus(sender As System.Object, e As System.EventArgs) Handles txt_Periodo_MesAnoF.LostFocus
        txt_Periodo_MesAnoF.BackColor = Color.Gainsboro
    End Sub

    ''' <summary>
    ''' Bound to Click rather than CheckedChanged, so the group box follows user clicks; setting
    ''' Checked from code does not raise Click and leaves the box as it was. A hidden box is also
    ''' disabled and greyed.
    ''' </summary>
    Private Sub chkIND_Categoria721_Click(sender As System.Object, e As System.EventArgs) Handles chkIND_Categoria721.Click
        If chkIND_Categoria721.Checked = True Then
            gb9_Categoria721.Visible = True
            gb9_Categoria721.Enabled = True
            gb9_Categoria721.BackColor = Color.Azure
        Else
            gb9_Categoria721.Visible = False
            gb9_Categoria721.Enabled = False
            gb9_Categoria721.BackColor = Color.Gainsboro
        End If
    End Sub

    ''' <summary>
    ''' Same toggle as the category checkbox, applied to the remuneration group box.
    ''' </summary>
    Private Sub chkIND_Remuneracao_Click(sender As System.Object, e As System.EventArgs) Handles chkIND_Remuneracao.Click
        If chkIND_Remuneracao.Checked = True Then
            gbA_Remuneracao.Visible = True
            gbA_Remuneracao.Enabled = True
            gbA_Remuneracao.BackColor = Color.Azure
        Else
            gbA_Remuneracao.Visible = False
            gbA_Remuneracao.Enabled = False
            gbA_Remuneracao.BackColor = Color.Gainsboro
        End If
    End Sub

    ''' <summary>
    ''' Gatekeeper for the month-by-month panel. ERRO starts empty and any failed check sets it to
    ''' E, after which later checks are skipped because each is guarded by ERRO being empty; only a
    ''' run that leaves ERRO without E opens the panel.
    ''' </summary>
    Private Sub cmdDetalhe_Click(sender As System.Object, e As System.EventArgs) Handles cmdDetalhe.Click
        ERRO = ""

        ' Only the first six characters of the stored admission and dismissal dates are used, and
        ' they are compared as strings against the YYYYMM keys built below.
        Dim W_CORRENTE_ADMISSAO As String = Mid(xRow_CAD("dataadmissao"), 1, 6)
        Dim W_CORRENTE_DATADEMISSAO As String = Trim(Mid(xRow_CAD("datademissao"), 1, 6))
        ' A dismissal whose first six characters are blank or zero is replaced by a fixed value,
        ' so the upper-bound checks still have a bound to compare against for a record with no
        ' dismissal date.
        If Val(W_CORRENTE_DATADEMISSAO) = 0 Then
            W_CORRENTE_DATADEMISSAO = "205404"
        End If

        Call Texto_NumeroTotal(txtMesAnoI.Text)
        ' Reorders month and year into a sortable key: characters 1-2 of CampoNumero are taken as
        ' month and 3-6 as year, so 032021 gives 202103, and 202103 < 202110 puts March before
        ' October.
        wRS(21) = Mid(CampoNumero, 3, 4) + Mid(CampoNumero, 1, 2)

        ' A short key means the month or year was incomplete: CampoNumero 0321 gives the key 2103,
        ' whose length of 4 fails this check.
        If Len(Trim(wRS(21))) < 6 Then
            MsgBox("Mes/Ano Inicial INCOMPLETO ou NÃO INFORMADO", 64 + 0, "Mensagem 14525: Informe Mes/Ano Inicial")
            ERRO = "E"
        End If

        If ERRO = "" Then
            ' A plain string comparison orders months correctly when both sides are six-digit
            ' YYYYMM strings of equal length.
            If wRS(21) < W_CORRENTE_ADMISSAO Then
                ERRO = "E"
                MsgBox("Mes/Ano Inicial ANTERIOR a Data Admissão", 64 + 0, "Mensagem 14525: Informe Mes/Ano Inicial")
                txtMesAnoI.Focus()
            End If
        End If

        If ERRO = "" Then
            If wRS(21) > W_CORRENTE_DATADEMISSAO Then
                ERRO = "E"
                MsgBox("Mes/Ano Inicial APÓS a Data Demissão", 64 + 0, "Mensagem 14525: Informe Mes/Ano Inicial")
                txtMesAnoI.Focus()
            End If
        End If

        If ERRO = "" Then

            If wRS(21) < W_CORRENTE_ADMISSAO Then
                ERRO = "E"
                MsgBox("Mes/Ano Inicial ANTERIOR a Data Admissão", 64 + 0, "Mensagem 14525: Informe Mes/Ano Inicial")
                txtMesAnoI.Focus()
            End If

            If ERRO = "" Then
                If wRS(21) > W_CORRENTE_DATADEMISSAO Then
                    ERRO = "E"
                    MsgBox("Mes/Ano Inicial APÓS a Data da Demissão", 64 + 0, "Mensagem 14525: Informe Mes/Ano Inicial")
                    txtMesAnoI.Focus()
                End If
            End If

        End If

        If ERRO = "" Then
            ' The final month/year gets the same key treatment into wRS(22) and is held to the
            ' same admission and dismissal bounds.
            Call Texto_NumeroTotal(txtMesAnoF.Text)
            wRS(22) = Mid(CampoNumero, 3, 4) + Mid(CampoNumero, 1, 2)

            If Len(Trim(wRS(22))) < 6 Then
                MsgBox("Mes/Ano Inicial INCOMPLETO ou NÃO INFORMADO", 64 + 0, "Mensagem 14525: Informe Mes/Ano Inicial")
                ERRO = "E"
            End If

            If ERRO = "" Then
                If wRS(22) < W_CORRENTE_ADMISSAO Then
                    ERRO = "E"
                    MsgBox("Mes/Ano Final ANTERIOR a Data Admissão", 64 + 0, "Mensagem 14526: Informe Mes/Ano Inicial")
                    txtMesAnoF.Focus()
                End If

                If ERRO = "" Then
                    If wRS(22) > W_CORRENTE_DATADEMISSAO Then
                        ERRO = "E"
                        MsgBox("Mes/Ano Final APÓS a Data da Demissão", 64 + 0, "Mensagem 14527: Informe Mes/Ano Inicial")
                        txtMesAnoF.Focus()
                    End If
                End If
            End If

        End If

        If ERRO = "" Then

            If wRS(22) < W_CORRENTE_ADMISSAO Then
                ERRO = "E"
                MsgBox("Mes/Ano Inicial ANTERIOR a Data Admissão", 64 + 0, "Mensagem 14528: Informe Mes/Ano Final")
                txtMesAnoF.Focus()
            End If

            If ERRO = "" Then
                If wRS(21) > W_CORRENTE_DATADEMISSAO Then
                    ERRO = "E"
                    MsgBox("Mes/Ano Inicial APÓS a Data Admissão", 64 + 0, "Mensagem 14529: Informe Mes/Ano Final")
                    txtMesAnoF.Focus()
                End If
            End If

        End If

        If ERRO = "" Then
            ' The four totals are read into wRS(11) to wRS(14) through Texto_NumeroTotal.
            Call Texto_NumeroTotal(txtTotal_vrRemuneratoria.Text)
            wRS(11) = CampoNumero
            Call Texto_NumeroTotal(txtTotal_AvisoPrevio.Text)
            wRS(12) = CampoNumero
            Call Texto_NumeroTotal(txtTotal_AvisoPrevio13.Text)
            wRS(13) = CampoNumero
            Call Texto_NumeroTotal(txtTotal_vrIndenizatoria.Text)
            wRS(14) = CampoNumero

            ' ERRO is preset to E and cleared by the first total whose Val is above zero, so at
            ' least one positive total is required; with all four blank or zero the loop ends with
            ' ERRO still E and the message below is shown.
            ERRO = "E"
            For z = 11 To 14
                If Val(wRS(z)) > 0 Then
                    ERRO = ""
                    Exit For
                End If
            Next z

            If ERRO = "E" Then
                MsgBox("Para Detalhar Mês a Mês precisa dos Valores Totais", 64 + 0, "Mensagem 14528: Informe pelo Menos 1 Valor")
                txtTotal_vrRemuneratoria.Focus()
            End If

        End If

        ' lblMesAno starts at the initial month text. cmdAnterior, cmdSeguinte and cmdIncluirMes
        ' all work from this label, so they depend on this step having set it.
        If ERRO <> "E" Then
            lblMesAno.Text = txtMesAnoI.Text
            gb13_Valores_Mes_a_Mes.Visible = True
            txtMes_BaseINSS.Focus()
        End If

    End Sub

    Private Sub FrmES2500_Load(sender As System.Object, e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Total fields only recolour and set the Timer1x fields on focus; cmdDetalhe reads their
    ''' values.
    ''' </summary>
    Private Sub txtTotal_vrIndenizatoria_GotFocus(sender As Object, e As EventArgs) Handles txtTotal_vrIndenizatoria.GotFocus
        txtTotal_vrIndenizatoria.BackColor = Color.White

        Timer1x = 1
        wwTimer1x = "Valor Total das Verbas INDENIZADORAS"

    End Sub

    Private Sub txtTotal_vrRemuneratoria_GotFocus(sender As Object, e As EventArgs) Handles txtTotal_vrRemuneratoria.GotFocus
        txtTotal_vrRemuneratoria.BackColor = Color.White

        Timer1x = 1
        wwTimer1x = "Valor Total das Verbas REMUNERATÓRIAS"

    End Sub

    Private Sub txtTotal_AvisoPrevio_GotFocus(sender As Object, e As EventArgs) Handles txtTotal_AvisoPrevio.GotFocus
        txtTotal_AvisoPrevio.BackColor = Color.White

        Timer1x = 1
        wwTimer1x = "Valor Total do AVISO PRÉVIO"

    End Sub

    Private Sub txtTotal_AvisoPrevio_LostFocus(sender As Object, e As EventArgs) Handles txtTotal_AvisoPrevio.LostFocus
        txtTotal_AvisoPrevio.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtTotal_vrRemuneratoria_LostFocus(sender As Object, e As EventArgs) Handles txtTotal_vrRemuneratoria.LostFocus
        txtTotal_vrRemuneratoria.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtTotal_vrIndenizatoria_LostFocus(sender As Object, e As EventArgs) Handles txtTotal_vrIndenizatoria.LostFocus
        txtTotal_vrIndenizatoria.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtTotal_AvisoPrevio13_LostFocus(sender As Object, e As EventArgs) Handles txtTotal_AvisoPrevio13.LostFocus
        txtTotal_AvisoPrevio13.BackColor = Color.Gainsboro
    End Sub

    ''' <summary>
    ''' The Handles clause, not the method name, picks the control: this one serves txtMes_BaseINSS,
    ''' and the three below serve the INSS13, FGTS and FGTS13 fields.
    ''' </summary>
    Private Sub txtMes_vrRemuneratoria_GotFocus(sender As Object, e As EventArgs) Handles txtMes_BaseINSS.GotFocus
        txtMes_BaseINSS.BackColor = Color.White
    End Sub

    Private Sub txtMes_AvisoPrevio_GotFocus(sender As Object, e As EventArgs) Handles txtMes_BaseINSS13.GotFocus
        txtMes_BaseINSS13.BackColor = Color.White
    End Sub

    Private Sub txtMes_AvisoPrevio13_GotFocus(sender As Object, e As EventArgs) Handles txtMes_BaseFGTS.GotFocus
        txtMes_BaseFGTS.BackColor = Color.White
    End Sub

    Private Sub txtMes_vrIndenizatoria_GotFocus(sender As Object, e As EventArgs) Handles txtMes_BaseFGTS13.GotFocus
        txtMes_BaseFGTS13.BackColor = Color.White
    End Sub

    Private Sub txtMes_vrRemuneratoria_LostFocus(sender As Object, e As EventArgs) Handles txtMes_BaseINSS.LostFocus
        txtMes_BaseINSS.BackColor = Color.Gainsboro
    End Sub
    Private Sub txtMes_AvisoPrevio_LostFocus(sender As Object, e As EventArgs) Handles txtMes_BaseINSS13.LostFocus
        txtMes_BaseINSS13.BackColor = Color.Gainsboro
    End Sub
    Private Sub txtMes_AvisoPrevio13_LostFocus(sender As Object, e As EventArgs) Handles txtMes_BaseFGTS.LostFocus
        txtMes_BaseFGTS.BackColor = Color.Gainsboro

    End Sub
    Private Sub txtMes_vrIndenizatoria_LostFocus(sender As Object, e As EventArgs) Handles txtMes_BaseFGTS13.LostFocus
        txtMes_BaseFGTS13.BackColor = Color.Gainsboro
    End Sub

    ''' <summary>
    ''' Enter normalises the typed value through Texto_NumeroTotal, passes Val of the result to
    ''' PONTUA with 2, writes back wwsNew(1) and moves to the next base field. The chain runs INSS,
    ''' INSS13, FGTS, FGTS13, and Escape steps back, here to the remuneration total.
    ''' </summary>
    Private Sub txtMes_vrRemuneratoria_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtMes_BaseINSS.KeyPress
        If e.KeyChar = ChrW(27) Then
            txtTotal_vrRemuneratoria.Focus()
        ElseIf e.KeyChar = ChrW(13) Then
            Call Texto_NumeroTotal(txtMes_BaseINSS.Text)
            Call PONTUA(Val(CampoNumero), 2)
            txtMes_BaseINSS.Text = wwsNew(1)
            txtMes_BaseINSS13.Focus()
        End If
    End Sub
    ''' <summary>
    ''' FGTS field: Escape goes back to INSS13, and Enter formats the value and moves on to FGTS13.
    ''' </summary>
    Private Sub txtMes_AvisoPrevio13_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtMes_BaseFGTS.KeyPress
        If e.KeyChar = ChrW(27) Then
            txtMes_BaseINSS13.Focus()
        ElseIf e.KeyChar = ChrW(13) Then
            Call Texto_NumeroTotal(txtMes_BaseFGTS.Text)
            Call PONTUA(Val(CampoNumero), 2)
            txtMes_BaseFGTS.Text = wwsNew(1)
            txtMes_BaseFGTS13.Focus()
        End If
    End Sub

    ''' <summary>
    ''' INSS13 field: Escape returns to INSS, and Enter formats the value and moves on to FGTS.
    ''' </summary>
    Private Sub txtMes_AvisoPrevio_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtMes_BaseINSS13.KeyPress
        If e.KeyChar = ChrW(27) Then
            txtMes_BaseINSS.Focus()
        ElseIf e.KeyChar = ChrW(13) Then
            Call Texto_NumeroTotal(txtMes_BaseINSS13.Text)
            Call PONTUA(Val(CampoNumero), 2)
            txtMes_BaseINSS13.Text = wwsNew(1)
            txtMes_BaseFGTS.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Last field of the chain: Enter formats in place without moving focus.
    ''' </summary>
    Private Sub txtMes_vrIndenizatoria_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtMes_BaseFGTS13.KeyPress
        If e.KeyChar = ChrW(27) Then
            txtMes_BaseFGTS.Focus()
        ElseIf e.KeyChar = ChrW(13) Then
            Call Texto_NumeroTotal(txtMes_BaseFGTS13.Text)
            Call PONTUA(Val(CampoNumero), 2)
            txtMes_BaseFGTS13.Text = wwsNew(1)
        End If
    End Sub

    ''' <summary>
    ''' Steps lblMesAno back one month. Both the initial month and the label are turned into YYYYMM
    ''' keys in wRS(30) and wRS(31).
    ''' </summary>
    Private Sub cmdAnterior_Click(sender As Object, e As EventArgs) Handles cmdAnterior.Click
        Call Texto_NumeroTotal(txtMesAnoI.Text)
        wRS(30) = Mid(CampoNumero, 3, 4) + Mid(CampoNumero, 1, 2)

        Call Texto_NumeroTotal(lblMesAno.Text)
        wRS(31) = Mid(CampoNumero, 3, 4) + Mid(CampoNumero, 1, 2)

        ' Only equality stops the walk, so it halts when the label reaches the initial month
        ' exactly. The next button stops once the label reaches or passes the final month.
        If wRS(30) = wRS(31) Then
            MsgBox("Mês/Ano Atual já igual ao Mês/Ano Inicial", 64 + 0, "Mensagem 12922:  Mes/Ano Atual = Mes/Ano Inicial")
            Exit Sub
        End If

        ' In a YYYYMM key the year is characters 1-4 and the month 5-6.
        Mes = Val(Mid(wRS(31), 5, 2))
        Ano = Val(Mid(wRS(31), 1, 4))

        Mes = Mes - 1
        ' January rolls back into December of the prior year: label 01/2022 gives key 202201, Mes
        ' 0 becomes 12 and Ano 2021, so the label reads 12/2021.
        If Mes = 0 Then
            Mes = 12
            Ano = Ano - 1
        End If

        ' ZeroAntes is called with widths 2 and 4 and its result is read from CampoZero. The label
        ' is rebuilt as month, slash, year, which the duplicate check in cmdIncluirMes compares
        ' against.
        Call ZeroAntes(Mes, 2)
        w1s = CampoZero
        Call ZeroAntes(Ano, 4)
        w2s = CampoZero

        lblMesAno.Text = w1s + "/" + w2s
    End Sub

    ''' <summary>
    ''' Steps lblMesAno forward one month, using keys in wRS(30) for the final month and wRS(32) for
    ''' the label.
    ''' </summary>
    Private Sub cmdSeguinte_Click(sender As Object, e As EventArgs) Handles cmdSeguinte.Click
        Call Texto_NumeroTotal(txtMesAnoF.Text)
        wRS(30) = Mid(CampoNumero, 3, 4) + Mid(CampoNumero, 1, 2)

        Call Texto_NumeroTotal(lblMesAno.Text)
        wRS(32) = Mid(CampoNumero, 3, 4) + Mid(CampoNumero, 1, 2)

        ' Stops when the final key is not past the current one, e.g. final 202112 with current
        ' 202112, or a label already beyond the final month.
        If wRS(30) <= wRS(32) Then
            MsgBox("Mês/Ano Atual já igual ao Mês/Ano Final", 64 + 0, "Mensagem 12922:  Mes/Ano Atual = Mes/Ano Final")
            Exit Sub
        End If

        Mes = Val(Mid(wRS(32), 5, 2))
        Ano = Val(Mid(wRS(32), 1, 4))

        Mes = Mes + 1
        ' December rolls into January of the next year: 12/2021 becomes 01/2022.
        If Mes = 13 Then
            Mes = 1
            Ano = Ano + 1
        End If

        Call ZeroAntes(Mes, 2)
        w1s = CampoZero
        Call ZeroAntes(Ano, 4)
        w2s = CampoZero

        lblMesAno.Text = w1s + "/" + w2s

    End Sub

    ''' <summary>
    ''' Appends one row for the month in lblMesAno, refusing a month already listed.
    ''' </summary>
    Private Sub cmdIncluirMes_Click(sender As Object, e As EventArgs) Handles cmdIncluirMes.Click
        Dim Mes_Ano_Base As String = ""
        Mes_Ano_Base = lblMesAno.Text

        'Não inclui ano/mes já existente
        ERRO = ""
        ' Setting SelectedIndex makes ListMesaMes.Text return that item, and the first seven
        ' characters of a row are its MM/YYYY month, so they are compared to the trimmed label.
        ' The selection is left on the last item visited.
        For z1 = 0 To ListMesaMes.Items.Count - 1
            ListMesaMes.SelectedIndex = z1
            If Mid(ListMesaMes.Text, 1, 7) = Trim(lblMesAno.Text) Then
                ERRO = "E"
                MsgBox("MES/ANO  JÁ  INCLUIDO", 64 + 0, "Mensagem 12871: Linha NÃO será inclusa")
                Exit For
            End If
        Next

        If ERRO = "E" Then
            Exit Sub
        End If

        ' Blank values default to 0,00 so every row carries four value columns.
        If Trim(txtMes_BaseINSS.Text) = "" Then
            txtMes_BaseINSS.Text = "0,00"
        End If
        If Trim(txtMes_BaseINSS13.Text) = "" Then
            txtMes_BaseINSS13.Text = "0,00"
        End If

        If Trim(txtMes_BaseFGTS.Text) = "" Then
            txtMes_BaseFGTS.Text = "0,00"
        End If
        If Trim(txtMes_BaseFGTS13.Text) = "" Then
            txtMes_BaseFGTS13.Text = "0,00"
        End If


        ' Each value is right-aligned in a 12-character column by prefixing 12 minus its trimmed
        ' length in spaces: 1.234,56 has 8 characters and gets 4 spaces. A value longer than 12
        ' characters makes the count negative, and Space raises an error for a negative count.
        Mes_Ano_Base = Mes_Ano_Base + Space(12 - Len(Trim(txtMes_BaseINSS.Text))) + txtMes_BaseINSS.Text
        Mes_Ano_Base = Mes_Ano_Base + Space(12 - Len(Trim(txtMes_BaseINSS13.Text))) + txtMes_BaseINSS13.Text

        Mes_Ano_Base = Mes_Ano_Base + Space(12 - Len(Trim(txtMes_BaseFGTS.Text))) + txtMes_BaseFGTS.Text
        Mes_Ano_Base = Mes_Ano_Base + Space(12 - Len(Trim(txtMes_BaseFGTS13.Text))) + txtMes_BaseFGTS13.Text


        ListMesaMes.Visible = True
        ' Trim strips only the ends of the row; the inner padding stays, so the value columns line
        ' up after the seven-character month.
        ListMesaMes.Items.Add(Trim(Mes_Ano_Base))

    End Sub

    ''' <summary>
    ''' Removes every row at once, with no confirmation. Afterwards any month can be included again,
    ''' because the duplicate check only looks at rows in the list.
    ''' </summary>
    Private Sub cmdLimpaLista_Click(sender As Object, e As EventArgs) Handles cmdLimpaLista.Click
        ListMesaMes.Items.Clear()
    End Sub


    ''' <summary>
    ''' Runs on any change of Checked, including changes made in code. Unchecking sets the label to
    ''' the non-special text. Checking fills slots 20 and 41 of mParaForm, calls LOAD_FrmLIST and
    ''' shows FrmListX, leaving the label unchanged here.
    ''' </summary>
    Private Sub chkAposentadoria_CheckedChanged(sender As Object, e As EventArgs) Handles chkAposentadoria.CheckedChanged
        If chkAposentadoria.Checked = False Then
            lblAposentadoria.Text = "1 - Não ensejador de aposentadoria especial"
        Else
            'LISTA OPÇÕES DE AGENTE NOCIVO
            mParaForm(20) = "FrmES2500_AGENTE_NOCIVO_MES" : mParaForm(41) = "LISTSELE" : LOAD_FrmLIST()
            FrmListX.Show() : FrmListX.Focus()
        End If
    End Sub


    ''' <summary>
    ''' Makes FrmES2500vX visible and puts focus on its txtMesAno field; this form is not hidden or
    ''' closed.
    ''' </summary>
    Private Sub cmdValoresPagar_Click(sender As Object, e As EventArgs) Handles cmdValoresPagar.Click
        FrmES2500vX.Visible = True
        FrmES2500vX.txtMesAno.Focus()
    End Sub

    Private Sub txtMesAnoF_LostFocus(sender As Object, e As EventArgs) Handles txtMesAnoF.LostFocus
        txtMesAnoF.BackColor = Color.Gainsboro
    End Sub

End Class
