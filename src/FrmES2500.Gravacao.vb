' Saves the eSocial 2500 process data entered on this form as a series of records and drives the
' form's option toggles and pickers. cmdGravar_Click runs Teste_Erro_FrmES2500 first, then fills
' the shared wTabReg_* fields section by section and calls Gravacao_TabREG once per record.
' wTabReg_OP1 stays 400 and wTabReg_OP2 tells the sections apart. Because the wTabReg_* fields are
' shared, each section resets them before filling its own. Rows of ListMesaMes and
' FrmES2500vX.ListValores are cut at fixed character columns, and remittance entries for events
' 2500 and 2501 are created when none is found. The other handlers keep checkbox groups mutually
' exclusive, show or hide group boxes, and open FrmListx with settings passed through mParaForm.
Imports System.IO.Directory
Imports System.IO.Path
Imports System.Math
Imports System.Convert
Imports System.Data.OleDb
Imports System.Runtime.InteropServices.Marshal

Partial Public Class FrmES2500
    Inherits System.Windows.Forms.Form

    Private Sub cmdGravar_Click(sender As System.Object, e As System.EventArgs) Handles cmdGravar.Click
        k = 1
        ' Validation comes first: when it leaves ERRO = "E", nothing is written and the form stays
        ' as filled.
        Teste_Erro_FrmES2500(999)
        If ERRO = "E" Then Exit Sub

        wTabReg_OP1 = 400
        ' Hour and minute are cut from the default string form of Date.Now, so this assumes the
        ' current culture puts the hour at character 12 and the minute at character 15.
        wTabReg_Hora = RTrim(Mid(Date.Now, 12, 2) + Mid(Date.Now, 15, 2))
        ' Every record written below shares this registro key and this time. Only OP2 and the data
        ' fields change between calls.
        wTabReg_Registro = xRow_CAD!registro

        '1------------------------------------------------------------------------------------------------------------------------------------------------
        If chkOrigem1.Checked Then
            wTabReg_OP1 = 400
            wTabReg_OP2 = 1
            ' The wTabReg_* fields are shared by every Gravacao_TabREG call. Resetting them keeps
            ' values from an earlier record out of this one.
            wTabReg_data1i = "0"
            wTabReg_data1f = "0"
            wTabReg_data2i = "0"
            wTabReg_data2f = "0"
            wTabReg_campotxt16 = "0"
            wTabReg_campotxt24 = "0"
            wTabReg_Comentario = ""

            Texto_NumeroTotal(txtDtSentenca.Text)
            ' Digits are read as day(1-2), month(3-4), year(5-8) and reordered to year, month,
            ' day. For example, DDMMAAAA becomes AAAAMMDD.
            wTabReg_data1i = Mid(CampoNumero, 5, 4) + Mid(CampoNumero, 3, 2) + Mid(CampoNumero, 1, 2)

            ' The key is built as "1", the UF text, the municipality code and the vara ID passed
            ' through ZeroAntes with widths 7 and 4 (each result read from CampoZero), and the
            ' first character of the contract-type label.
            wTabReg_campotxt16 = "1"
            wTabReg_campotxt16 += txtVaraUF.Text
            ZeroAntes(Val(txtCodMunic.Text), 7)
            wTabReg_campotxt16 += CampoZero
            ZeroAntes(Val(txtVaraID.Text), 4)
            wTabReg_campotxt16 += CampoZero
            wTabReg_campotxt16 += Mid(lblTipoContrato2.Text, 1, 1)

            wTabReg_campotxt24 = txtNumProcesso.Text

            Gravacao_TabREG()

        End If
        If chkOrigem2.Checked Then
            wTabReg_OP1 = 400
            wTabReg_OP2 = 1
            wTabReg_data1i = "0"
            wTabReg_data1f = "0"
            wTabReg_data2i = "0"
            wTabReg_data2f = "0"
            wTabReg_campotxt16 = "0"
            wTabReg_campotxt24 = "0"
            wTabReg_Comentario = ""

            Texto_NumeroTotal(txtDataConciliacao.Text)
            wTabReg_data1i = Mid(CampoNumero, 5, 4) + Mid(CampoNumero, 3, 2) + Mid(CampoNumero, 1, 2)

            ' Origin 2 marks campotxt16 with "2". When chk2_ccpE is checked, the union CNPJ is
            ' left out as "0", matching the handler that hides that field.
            wTabReg_campotxt16 = "2"
            If chk2_ccpE.Checked Then
                wTabReg_campotxt24 = "0"
            Else
                Texto_NumeroTotal(txtCNPJ_Sindicato.Text)
                wTabReg_campotxt24 = CampoNumero
            End If

            Gravacao_TabREG()
        End If

        '2------------------------------------------------------------------------------------------------------------------------------------------------
        wTabReg_data1i = "0"
        wTabReg_data1f = "0"
        wTabReg_data2i = "0"
        wTabReg_data2f = "0"
        wTabReg_campotxt16 = "0"
        wTabReg_campotxt24 = "0"
        wTabReg_Comentario = ""

        wTabReg_OP2 = 10
        ' Record OP2 = 10 packs the contract type's first character and six S/N flags. For
        ' example, type "1" with only chkIND_eSocial checked gives "1SNNNNN".
        wTabReg_campotxt16 = Mid(lblTipoContrato2.Text, 1, 1)

        If chkIND_eSocial.Checked Then
            wTabReg_campotxt16 += "S"
        Else
            wTabReg_campotxt16 += "N"
        End If
        If chkIND_Reintegra.Checked Then
            wTabReg_campotxt16 += "S"
        Else
            wTabReg_campotxt16 += "N"
        End If
        If chkIND_Categoria.Checked Then
            wTabReg_campotxt16 += "S"
        Else
            wTabReg_campotxt16 += "N"
        End If

        If chkIND_Nat_Atividade.Checked Then
            wTabReg_campotxt16 += "S"
        Else
            wTabReg_campotxt16 += "N"
        End If
        If chkIND_MotivoRescisao.Checked Then
            wTabReg_campotxt16 += "S"
        Else
            wTabReg_campotxt16 += "N"
        End If
        If chkIND_UnicidadeContratual.Checked Then
            wTabReg_campotxt16 += "S"
        Else
            wTabReg_campotxt16 += "N"
        End If

        ' The part-time code is 0, 1 or 2. If several boxes are checked, the later test wins, and
        ' if none is checked campotxt24 keeps its reset "0". The contract-type digit and the S/N
        ' clause flag are then appended. For example, 25h, type 2 and the clause give "12S".
        If chkTempoParcial_NAO.Checked Then wTabReg_campotxt24 = "0"
        If chkTempoParcial_25h.Checked Then wTabReg_campotxt24 = "1"
        If chkTempoParcial_30h.Checked Then wTabReg_campotxt24 = "2"

        If chkTipoContrato1.Checked Then wTabReg_campotxt24 += "1"
        If chkTipoContrato2.Checked Then wTabReg_campotxt24 += "2"
        If chkTipoContrato3.Checked Then wTabReg_campotxt24 += "3"
        If chkTipoContrato2.Checked Then
            Texto_NumeroTotal(txtDataFinalContrato.Text)
            ' Unlike the origin dates, these eight digits are copied in their typed order, not
            ' reordered. The same slicing is used for the other data2i dates below.
            wTabReg_data2i = Mid(CampoNumero, 1, 4) + Mid(CampoNumero, 5, 2) + Mid(CampoNumero, 7, 2)
        Else
            wTabReg_data2i = "0"
        End If
        If chkClausulaAssecuratoria.Checked Then
            wTabReg_campotxt24 += "S"
        Else
            wTabReg_campotxt24 += "N"
        End If

        ' The label holds a text starting with "Clique" until a reason is chosen. In that case "0"
        ' is stored instead of the prompt text.
        If Mid(lblMotivoDeterminado_Fato.Text, 1, 6) <> "Clique" Then
            wTabReg_Comentario = lblMotivoDeterminado_Fato.Text
        Else
            wTabReg_Comentario = "0"
        End If

        Gravacao_TabREG()

        '3------------------------------------------------------------------------------------------------------------------------------------------------
        If chkIND_Categoria.Checked Then
            wTabReg_data1i = "0"
            wTabReg_data1f = "0"
            wTabReg_data2i = "0"
            wTabReg_data2f = "0"
            wTabReg_campotxt16 = "0"
            wTabReg_campotxt24 = "0"
            wTabReg_Comentario = ""
            wTabReg_OP2 = 30

            Texto_NumeroTotal(txtCategoriaNova_Data.Text)
            wTabReg_data2i = Mid(CampoNumero, 1, 4) + Mid(CampoNumero, 5, 2) + Mid(CampoNumero, 7, 2)

            wTabReg_Ref1 = Val(Mid(lblCategoriaNova.Text, 1, 3))

            ' campotxt16 stays "0" when neither urban nor rural is checked.
            If chkCategoriaNova_Urbano.Checked Then wTabReg_campotxt16 = "1"
            If chkCategoriaNova_Rural.Checked Then wTabReg_campotxt16 = "2"

            Gravacao_TabREG()

        End If

        '4------------------------------------------------------------------------------------------------------------------------------------------------
        If chkIND_UnicidadeContratual.Checked Then
            wTabReg_data1i = "0"
            wTabReg_data1f = "0"
            wTabReg_data2i = "0"
            wTabReg_data2f = "0"
            wTabReg_campotxt16 = "0"
            wTabReg_campotxt24 = "0"
            wTabReg_Comentario = ""
            wTabReg_OP2 = 60

            wTabReg_campotxt16 = txtMatAnterior.Text

            Texto_NumeroTotal(txtUnicidade_DataInicial.Text)
            wTabReg_data2i = Mid(CampoNumero, 1, 4) + Mid(CampoNumero, 5, 2) + Mid(CampoNumero, 7, 2)

            wTabReg_Ref1 = Val(Mid(lblCatMatAnterior.Text, 1, 3))

            Gravacao_TabREG()

        End If

        '5------------------------------------------------------------------------------------------------------------------------------------------------
        If chkTransferencia_Empresas.Checked Then
            wTabReg_data1i = "0"
            wTabReg_data1f = "0"
            wTabReg_data2i = "0"
            wTabReg_data2f = "0"
            wTabReg_campotxt16 = "0"
            wTabReg_campotxt24 = "0"
            wTabReg_Comentario = ""
            wTabReg_OP2 = 70

            Texto_NumeroTotal(txtEmpresaAnterior_CNPJ.Text)
            wTabReg_campotxt16 = CampoNumero

            wTabReg_campotxt24 = txtEmpresaAnterior_Matricula.Text

            Texto_NumeroTotal(txtEmpresaAnterior_DataTransf.Text)
            wTabReg_data2i = Mid(CampoNumero, 1, 4) + Mid(CampoNumero, 5, 2) + Mid(CampoNumero, 7, 2)

            Gravacao_TabREG()

        End If

        '6  (Mesa Mes)-----------------------------------------------------------------------------------------------------------------------------------
        wTabReg_data1i = "0"
        wTabReg_data1f = "0"
        wTabReg_data2i = "0"
        wTabReg_data2f = "0"
        wTabReg_campotxt16 = "0"
        wTabReg_campotxt24 = "0"
        wTabReg_Comentario = ""
        ' OP2 = 100 holds the period and the totals. Month-year text is read as month(1-2),
        ' year(3-6) and rearranged to year then month, so MMAAAA becomes AAAAMM.
        wTabReg_OP2 = 100
        Texto_NumeroTotal(txtMesAnoI.Text)
        wTabReg_data1i = Mid(CampoNumero, 3, 4) + Mid(CampoNumero, 1, 2)
        Texto_NumeroTotal(txtMesAnoF.Text)
        wTabReg_data1f = Mid(CampoNumero, 3, 4) + Mid(CampoNumero, 1, 2)
        ' data2f is left at "0" unless one of the repercussion boxes is checked.
        If chkNAOes_RepercussaoCom.Checked Then wTabReg_data2f = "1"
        If chkNAOes_RepercussaoSEM.Checked Then wTabReg_data2f = "2"

        Texto_NumeroTotal(txtTotal_vrRemuneratoria.Text)
        wTabReg_Ref1 = Val(CampoNumero)

        Texto_NumeroTotal(txtTotal_AvisoPrevio.Text)
        wTabReg_Ref2 = Val(CampoNumero)

        Texto_NumeroTotal(txtTotal_AvisoPrevio13.Text)
        wTabReg_Ref3 = Val(CampoNumero)

        Texto_NumeroTotal(txtTotal_vrIndenizatoria.Text)
        ' The indemnity total goes through wwsNew(100) and is trimmed into campotxt16, while the
        ' other three totals go to Ref1..Ref3 as numbers.
        wwsNew(100) = CampoNumero

        wTabReg_campotxt16 = Trim(wwsNew(100))
        ' The process number comes from the FrmES2500X form here, not from this form's own
        ' txtNumProcesso used in origin 1.
        wTabReg_campotxt24 = FrmES2500X.txtNumProcesso.Text
        Gravacao_TabREG()

        '18o   (Mesa Mes)---------------------------------------------------------------------------------------------------------------------------------
        Texto_NumeroTotal(txtMesAnoI.Text)
        wTabReg_data2i = Mid(CampoNumero, 3, 4) + Mid(CampoNumero, 1, 2)

        If ListMesaMes.Items.Count > 0 Then
            wTabReg_data1i = "0"
            wTabReg_data1f = "0"
            wTabReg_data2i = "0"
            wTabReg_data2f = "0"
            wTabReg_campotxt16 = "0"
            wTabReg_campotxt24 = "0"
            wTabReg_Comentario = ""

            ' Selecting each index makes ListMesaMes.Text return that row. OP2 numbers the rows
            ' 1001, 1002 and so on, so each row becomes its own record.
            For z1 = 0 To ListMesaMes.Items.Count - 1
                ListMesaMes.SelectedIndex = z1

                wTabReg_OP1 = 400

                wTabReg_OP2 = 1000 + z1 + 1

                Texto_NumeroTotal(txtMesAnoI.Text)
                wTabReg_data1i = Mid(CampoNumero, 3, 4) + Mid(CampoNumero, 1, 2)
                Texto_NumeroTotal(txtMesAnoF.Text)
                wTabReg_data1f = Mid(CampoNumero, 3, 4) + Mid(CampoNumero, 1, 2)

                '111-----------------------------------------------------------------------------------------------------------------------------------------
                Texto_NumeroTotal(Mid(ListMesaMes.Text, 1, 8))
                wTabReg_data2i = Mid(CampoNumero, 3, 4) + Mid(CampoNumero, 1, 2)

                'Cargo (exc-campo 1 e 2)-----------------------------------------------------------------------------------------------------------------------
                Texto_NumeroTotal(Mid(ListMesaMes.Text, 8, 12))
                wRS(11) = CampoNumero

                '112-----------------------------------------------------------------------------------------------------------------------------------------
                Texto_NumeroTotal(Mid(ListMesaMes.Text, 20, 12))
                wRS(12) = CampoNumero
                '113-----------------------------------------------------------------------------------------------------------------------------------------
                Texto_NumeroTotal(Mid(ListMesaMes.Text, 32, 12))
                wRS(13) = CampoNumero
                '114-----------------------------------------------------------------------------------------------------------------------------------------
                Texto_NumeroTotal(Mid(ListMesaMes.Text, 44, 12))
                wRS(14) = CampoNumero

                wTabReg_Ref1 = wRS(11)
                wTabReg_Ref2 = wRS(12)
                wTabReg_Ref3 = wRS(13)
                ' The fourth amount goes into the text field campotxt16, since only three Ref
                ' fields exist. data2f takes the first character of the retirement label.
                wTabReg_campotxt16 = wRS(14)
                wTabReg_campotxt24 = txtNumProcesso.Text
                wTabReg_data2f = Mid(lblAposentadoria.Text, 1, 1)
                Gravacao_TabREG()
            Next
        End If

        'ID=7---DETALHAMENTO REPERCUSSÕES - 
        Verifica_eSocial_Remessa_Existe("2500", xRow_CAD!registro, "", "", 0, 1)
        If ww1(2) = 0 Then
            Preenche_eSocial_ID_Inicial("2500", CampoZero)
            Gravacao_TabeSocial(wwsNew(1), "", "2500", xRow_CAD!registro, "0", "I=" + HojeInvertido, "N")
        End If

        '7------------------------------------------------------------------------------------------------------------------

        If FrmES2500vX.ListValores.Items.Count > 0 Then
            wTabReg_data1i = "0"
            wTabReg_data1f = "0"
            wTabReg_data2i = "0"
            wTabReg_data2f = "0"
            wTabReg_campotxt16 = "0"
            wTabReg_campotxt24 = "0"
            wTabReg_Comentario = ""

            ' Rows of the values grid on FrmES2500vX are numbered 2001, 2002 and so on in OP2.
            ' Amounts sit in 15-character columns at 38, 53, 104 and 119. Two 7-character texts at
            ' 31 and 97 are stored unchanged in data2i and data2f.
            For z1 = 0 To FrmES2500vX.ListValores.Items.Count - 1
                FrmES2500vX.ListValores.SelectedIndex = z1

                wTabReg_OP1 = 400

                wTabReg_OP2 = 2000 + z1 + 1

                Texto_NumeroTotal(Mid(FrmES2500vX.ListValores.Text, 1, 8))
                wTabReg_data1i = Mid(CampoNumero, 3, 4) + Mid(CampoNumero, 1, 2)

                Texto_NumeroTotal(Mid(FrmES2500vX.ListValores.Text, 38, 15))
                wRS(11) = CampoNumero
                Texto_NumeroTotal(Mid(FrmES2500vX.ListValores.Text, 53, 15))
                wRS(12) = CampoNumero
                Texto_NumeroTotal(Mid(FrmES2500vX.ListValores.Text, 104, 15))
                wRS(13) = CampoNumero
                Texto_NumeroTotal(Mid(FrmES2500vX.ListValores.Text, 119, 15))
                wRS(14) = CampoNumero

                wRS(21) = Mid(FrmES2500vX.ListValores.Text, 31, 7)
                wRS(22) = Mid(FrmES2500vX.ListValores.Text, 97, 7)

                wTabReg_Ref1 = Val(wRS(11))
                wTabReg_Ref2 = Val(wRS(12))
                wTabReg_Ref3 = Val(wRS(13))
                ' Val turns each amount text into a number before storing. The fourth value goes
                ' into campotxt16.
                wTabReg_campotxt16 = Val(wRS(14))
                wTabReg_campotxt24 = FrmES2500X.txtNumProcesso.Text
                wTabReg_data2i = wRS(21)
                wTabReg_data2f = wRS(22)

                Gravacao_TabREG()
            Next

            'ID=8---VALORES
            Verifica_eSocial_Remessa_Existe("2501", xRow_CAD!registro, "", "", 0, 1)
            If ww1(2) = 0 Then
                Preenche_eSocial_ID_Inicial("2501", CampoZero)
                Gravacao_TabeSocial(wwsNew(1), "", "2501", xRow_CAD!registro, "0", "I=" + HojeInvertido, "N")
            End If

        End If

        ' After all records are written, the form and the list are cleared, the helper forms are
        ' hidden, and Load_Frm200 runs.
        ListMesaMes.Items.Clear()
        LimparTextBoxes(Me)

        FrmES2500X.Visible = False
        FrmES2500vX.Visible = False

        Load_Frm200()

    End Sub
    Private Sub chkTransferencia_Empresas_Click(sender As System.Object, e As System.EventArgs) Handles chkTransferencia_Empresas.Click
        ' Fields are cleared on every click, so unchecking discards any company data typed.
        ' Checking again starts the three fields empty.
        txtEmpresaAnterior_CNPJ.Text = ""
        txtEmpresaAnterior_Matricula.Text = ""
        txtEmpresaAnterior_DataTransf.Text = ""

        If chkTransferencia_Empresas.Checked Then
            gb8_Sucessao.Enabled = True
            gb8_Sucessao.Visible = True
            gb8_Sucessao.BackColor = Color.Azure
            txtEmpresaAnterior_CNPJ.Focus()
        Else
            gb8_Sucessao.BackColor = Color.Gainsboro
            gb8_Sucessao.Enabled = False
            gb8_Sucessao.Visible = False
        End If

    End Sub
    Private Sub chkIND_Categoria_Click(sender As System.Object, e As System.EventArgs) Handles chkIND_Categoria.Click
        ' Only the group box is toggled here. cmdGravar_Click reads chkIND_Categoria itself to
        ' decide whether to write record 30, so hidden fields are not saved.
        If chkIND_Categoria.Checked Then
            gb10_Categoria.Visible = True
            gb10_Categoria.Enabled = True
            gb10_Categoria.BackColor = Color.Azure
        Else
            gb10_Categoria.Visible = False
            gb10_Categoria.Enabled = False
            gb10_Categoria.BackColor = Color.Gainsboro
        End If

    End Sub
    Private Sub chkIND_UnicidadeContratual_Click(sender As System.Object, e As System.EventArgs) Handles chkIND_UnicidadeContratual.Click
        ' Same toggle for the unicity group. Record 60 is written only while this box is checked.
        If chkIND_UnicidadeContratual.Checked Then
            gb11_UnicidadeContrato.Visible = True
            gb11_UnicidadeContrato.Enabled = True
            gb11_UnicidadeContrato.BackColor = Color.Azure
        Else
            gb11_UnicidadeContrato.Visible = False
            gb11_UnicidadeContrato.Enabled = False
            gb11_UnicidadeContrato.BackColor = Color.Gainsboro
        End If

    End Sub
    Private Sub lblDiretor_MotivoDesligamento_Click(sender As Object, e As EventArgs) Handles lblDiretor_MotivoDesligamento.Click
        ' mParaForm carries the picker settings to Load_FrmLIST. Index 20 names the list, and
        ' indexes 1-4 hold position and size values.
        mParaForm(20) = "FrmES2500_DIRETOR_MOTIVO"

        mParaForm(1) = "CENTRO"
        mParaForm(2) = "*"
        mParaForm(3) = "120"
        mParaForm(4) = "280"
        mParaForm(41) = "LISTSELE"
        mParaForm(80) = ""
        mParaForm(82) = "1"
        mParaForm(83) = "1"

        ' ELop is advanced and Opcao1 at that slot gets the name of the target label for the
        ' picker.
        ELop = ELop + 1
        Opcao1(ELop) = "lblMotivoDesligamento"

        w1s = "999999"

        Load_FrmLIST()

        FrmListx.Show()
        FrmListx.Focus()

        ' These two entries are assigned only after FrmListx has been loaded and shown.
        mParaForm(105) = "120"
        mParaForm(106) = "120"

    End Sub
    Private Sub chkOrigem1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkOrigem1.CheckedChanged
        If chkOrigem1.Checked Then
            gb2_INFO.Visible = True
            gb2_Info_CCP_INTER.Visible = False
            ' Unchecking chkOrigem2 raises its CheckedChanged, but that handler does nothing when
            ' unchecked, so the two handlers do not call each other in a loop.
            chkOrigem2.Checked = False
        Else
        End If
    End Sub
    Private Sub chkOrigem2_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkOrigem2.CheckedChanged
        If chkOrigem2.Checked Then
            gb2_INFO.Visible = False
            gb2_Info_CCP_INTER.Visible = True
            chkOrigem1.Checked = False
            ' The CCP panel takes the place of gb2_INFO. Its three sub-options and the union CNPJ
            ' field start cleared and hidden each time this origin is chosen.
            gb2_Info_CCP_INTER.Top = gb2_INFO.Top
            gb2_Info_CCP_INTER.Left = gb2_INFO.Left
            chk2_ccpE.Checked = False
            chk2_ccpS.Checked = False
            chk2_Ninter.Checked = False
            lblCNPJ_Sindicato.Visible = False
            txtCNPJ_Sindicato.Visible = False
        Else
        End If
    End Sub
    Private Sub chk2_ccpE_CheckedChanged(sender As Object, e As EventArgs) Handles chk2_ccpE.CheckedChanged
        ' chk2_ccpE, chk2_ccpS and chk2_Ninter act as one exclusive group. The unchecked handlers
        ' do nothing, so clearing the others causes no chain.
        If chk2_ccpE.Checked Then
            chk2_ccpS.Checked = False
            chk2_Ninter.Checked = False
            lblCNPJ_Sindicato.Visible = False
            txtCNPJ_Sindicato.Visible = False
        End If
    End Sub
    Private Sub chk2_ccpS_CheckedChanged(sender As Object, e As EventArgs) Handles chk2_ccpS.CheckedChanged
        If chk2_ccpS.Checked Then
            chk2_ccpE.Checked = False
            chk2_Ninter.Checked = False
            ' The union CNPJ field is shown for both ccpS and Ninter. cmdGravar_Click saves it
            ' whenever ccpE is not checked.
            lblCNPJ_Sindicato.Visible = True
            txtCNPJ_Sindicato.Visible = True
        End If
    End Sub
    Private Sub chk2_Ninter_CheckedChanged(sender As Object, e As EventArgs) Handles chk2_Ninter.CheckedChanged
        If chk2_Ninter.Checked Then
            chk2_ccpE.Checked = False
            chk2_ccpS.Checked = False
            lblCNPJ_Sindicato.Visible = True
            txtCNPJ_Sindicato.Visible = True
        End If
    End Sub
    Private Sub txtDataConciliacao_GotFocus(sender As Object, e As EventArgs) Handles txtDataConciliacao.GotFocus
        txtDataConciliacao.BackColor = Color.White
        ' On focus, Timer1x is set to 1 and wwTimer1x holds this field's caption.
        Timer1x = 1
        wwTimer1x = "Data da Conciliação"
    End Sub
    Private Sub txtDataConciliacao_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDataConciliacao.KeyPress
        ' Esc (character 27) empties the date field.
        If e.KeyChar = Chr(27) Then
            txtDataConciliacao.Text = ""
        ElseIf e.KeyChar = Chr(13) Then
        End If
    End Sub
    Private Sub txtDataConciliacao_LostFocus(sender As Object, e As EventArgs) Handles txtDataConciliacao.LostFocus
        txtDataConciliacao.BackColor = Color.Gainsboro
    End Sub
    Private Sub txtCNPJ_Sindicato_GotFocus(sender As Object, e As EventArgs) Handles txtCNPJ_Sindicato.GotFocus
        txtCNPJ_Sindicato.BackColor = Color.White
        Timer1x = 1
        wwTimer1x = "CNPJ do SINDICATO que homologou o Acordo"
    End Sub
    Private Sub txtCNPJ_Sindicato_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCNPJ_Sindicato.KeyPress
        If e.KeyChar = Chr(27) Then
            ' Esc in the CNPJ field sends focus back to the conciliation date instead of clearing.
            txtDataConciliacao.Focus()
        ElseIf e.KeyChar = Chr(13) Then
        End If
    End Sub
    Private Sub lblTipoContrato2_Click(sender As Object, e As EventArgs) Handles lblTipoContrato2.Click
        ' This picker fills lblTipoContrato2, whose first character is saved in records 1 and 10.
        ' Index 11 gives the picker's title text and index 12 copies it.
        mParaForm(20) = "ES2500_TIPOCONTRATO"

        mParaForm(1) = "CENTRO"
        mParaForm(2) = "*"
        mParaForm(3) = "120"
        mParaForm(4) = "240"
        mParaForm(11) = "eSocial - s2500 = Tipo da Alteração do Processo"
        mParaForm(12) = mParaForm(11)
        mParaForm(41) = "LISTSELE"
        mParaForm(80) = ""
        mParaForm(82) = "1"
        mParaForm(83) = "1"

        ELop = ELop + 1
        Opcao1(ELop) = "ES2500_TIPOCONTRATO"

        w1s = "999999"

        Load_FrmLIST()

        FrmListx.Show()
        FrmListx.Focus()

    End Sub

End Class
