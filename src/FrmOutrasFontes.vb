''' <summary>
''' Maintains an employee's income from other payers, called "outras fontes". The inclusion, stop
''' and exclusion menu handlers each set the shared Opcao mode and a wwTimer3x code, hide this
''' form's entry widgets and hand control to FrmFun1x so an employee can be chosen. The listing
''' handler goes to Frm400x instead. cmdGravar_Click branches on Opcao. Inclusion copies the text
''' boxes into the shared wTabReg_ globals and calls Gravacao_TabREG. Stop and exclusion take the
''' tabreg key from the first ListJaExiste row, run an UPDATE or DELETE, and log it. The key
''' handlers chain Enter and Escape through the CNPJ, term, total and INSS boxes. Because all state
''' lives in module globals, a menu handler must set Opcao before cmdGravar is pressed, or no branch
''' runs.
''' </summary>
Public Class FrmOutrasFontes
    ''' <summary>
    ''' Inclusion entry point: Opcao selects the insert branch of cmdGravar_Click, and this form
    ''' stays hidden until the employee is picked in FrmFun1x.
    ''' </summary>
    Private Sub Menu_FrmOutrasFontes_Inclusao_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_FrmOutrasFontes_Inclusao.Click
        Opcao = "CAD_OUTRASFONTES"
        Timer3x = 1
        wwTimer3x = "3-4-1"

        Me.lblREG.Visible = False
        Me.gb1.Visible = False
        Me.cmdGravar.Visible = False
        Me.cmdReg.Visible = False

        Me.lblJaExiste.Visible = False
        Me.ListJaExiste.Visible = False

        FrmOutrasFontesx.Text = "Lannelor: OUTRAS FONTES - INCLUSÃO"
        FrmOutrasFontesx.lblJaExiste.Text = "Valor de Outras Fontes Ativos para este Funcionário"

        FrmFun1x.lblMotivo.Text = "Escolher FUNCIONÁRIO para INCLUIR RECEBIMENTOS DE OUTRAS FONTES"
        FrmFun1x.Activate()
        FrmFun1x.Show()
        FrmFun1x.TxtRegistro.Focus()
    End Sub

    Private Sub cmdVoltar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVoltar.Click
        ' Clears the fields before returning to Frm200x so that the next mode opened starts empty.
        Limpa_FrmOutrasFontes()

        Me.gb1.Visible = False
        Me.lblJaExiste.Visible = False
        Me.ListJaExiste.Visible = False

        Load_Frm200()
        Frm200x.Show()
        Frm200x.Focus()
    End Sub

    Private Sub txtCNPJ_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCNPJ.GotFocus
        txtCNPJ.BackColor = Color.White

        ' Sets the shared prompt flag and text for this field, a pattern every GotFocus handler
        ' below repeats with its own message.
        Timer1x = 1
        wwTimer1x = "Informe o CNPJ ou CPF que pagou ao Funcionário."
        LocalHelp = "0-0-0-0=000"
    End Sub
    Private Sub txtCNPJ_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCNPJ.KeyPress
        ' Escape is ignored here because CNPJ is the first field in the chain.
        If Asc(e.KeyChar) = Keys.Escape Then

        ElseIf Asc(e.KeyChar) = Keys.Enter Then
            ' Enter skips txtPrazo when either term checkbox has already filled it, going straight
            ' to the total.
            If Me.chkPrazo1Mes.Checked = False And Me.chkPrazoNmeses.Checked = False Then
                Me.txtPrazo.Focus()
            Else
                Me.txtValorTotal.Focus()
            End If
        End If
    End Sub
    Private Sub txtCNPJ_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCNPJ.LostFocus
        txtCNPJ.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtPrazo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrazo.GotFocus
        txtPrazo.BackColor = Color.White

        Timer1x = 1
        wwTimer1x = "Informe o Prazo Final (MesAno) que o funcionário vai ficar recebendo este valor"
        LocalHelp = "0-0-0-0=000"
    End Sub
    Private Sub txtPrazo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPrazo.KeyPress
        If Asc(e.KeyChar) = Keys.Escape Then
            Me.txtCNPJ.Focus()
        ElseIf Asc(e.KeyChar) = Keys.Enter Then
            Me.txtValorTotal.Focus()
        End If
    End Sub
    Private Sub txtPrazo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrazo.LostFocus
        txtPrazo.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtValorTotal_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValorTotal.GotFocus
        txtValorTotal.BackColor = Color.White

        Timer1x = 1
        wwTimer1x = "Informe o VALOR TOTAL RECEBIDO."
        LocalHelp = "0-0-0-0=000"
    End Sub
    Private Sub txtValorTotal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValorTotal.KeyPress
        If Asc(e.KeyChar) = Keys.Escape Then
            ' Escape walks the chain backwards and mirrors the Enter rule on txtCNPJ, so txtPrazo
            ' is skipped whenever a checkbox filled it.
            If Me.chkPrazo1Mes.Checked = False And Me.chkPrazoNmeses.Checked = False Then
                Me.txtPrazo.Focus()
            Else
                Me.txtCNPJ.Focus()
            End If
        ElseIf Asc(e.KeyChar) = Keys.Enter Then
            Me.txtValorINSS.Focus()
        End If
    End Sub
    Private Sub txtValorTotal_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValorTotal.LostFocus
        txtValorTotal.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtValorINSS_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValorINSS.GotFocus
        txtValorINSS.BackColor = Color.White

        Timer1x = 1
        wwTimer1x = "Informe o VALOR do INSS DESCONTADO pela outra fonte."
        LocalHelp = "0-0-0-0=000"
    End Sub
    Private Sub txtValorINSS_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValorINSS.KeyPress
        ' Enter does nothing on the last field; the record is saved only through cmdGravar.
        If Asc(e.KeyChar) = Keys.Escape Then
            Me.txtValorTotal.Focus()
        ElseIf Asc(e.KeyChar) = Keys.Enter Then

        End If
    End Sub
    Private Sub txtValorINSS_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValorINSS.LostFocus
        txtValorINSS.BackColor = Color.Gainsboro
    End Sub

    Private Sub chkPrazo1Mes_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPrazo1Mes.CheckedChanged
        If Me.chkPrazo1Mes.Checked = True Then
            ' Unchecking the other box fires its CheckedChanged, which clears txtPrazo and focuses
            ' it. Because this runs first, the next line's value overwrites that clearing.
            Me.chkPrazoNmeses.Checked = False
            ' Takes characters 4 to 10 of the payroll date. For a dd/mm/yyyy value this is
            ' mm/yyyy, the same shape txtPrazo is parsed in when saving.
            Me.txtPrazo.Text = Mid(FolhaUSU_DataI_Barras, 4, 7)
            Me.txtCNPJ.Focus()
        Else
            Me.txtPrazo.Enabled = True
            Me.txtPrazo.Text = ""
            Me.txtPrazo.Focus()
        End If
    End Sub
    Private Sub chkPrazoNmeses_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPrazoNmeses.CheckedChanged
        If Me.chkPrazoNmeses.Checked = True Then
            Me.chkPrazo1Mes.Checked = False
            ' Fixed text typed into the term. It passes through the same month/year swap as any
            ' typed term when cmdGravar saves it.
            Me.txtPrazo.Text = "99/9999"
            Me.txtCNPJ.Focus()
        Else
            Me.txtPrazo.Enabled = True
            Me.txtPrazo.Text = ""
            Me.txtPrazo.Focus()
        End If
    End Sub

    Private Sub cmdGravar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGravar.Click
        If Opcao = "CAD_OUTRASFONTES" Then
            ' The argument 999 is passed to the validation routine, and only ERRO = "E" stops the
            ' save.
            Call Teste_Erro_FrmOutrasFontes(999)
            If ERRO = "E" Then
                Exit Sub                                        'ERRO=S é erro de Help - Retorna Normal
            End If

            ' Characters 12-13 and 15-16 of the culture-formatted timestamp. For a "dd/MM/yyyy
            ' HH:mm:ss" string this gives HHmm, but another date format would yield different
            ' characters.
            wTabReg_Hora = RTrim(Mid(CStr(DateTime.Now), 12, 2) & Mid(CStr(DateTime.Now), 15, 2))
            wTabReg_Registro = Acesso_TabCAD
            wTabReg_OP1 = 26
            wTabReg_OP2 = 1
            ' The start period is the current payroll, which is what the exclusion branch later
            ' checks against FolhaUSU.
            wTabReg_data1i = FolhaUSU
            Texto_Numero(FrmOutrasFontesx.txtPrazo.Text)
            ' When CampoNumero holds the six digits MMYYYY, this reorders them to YYYYMM, e.g.
            ' 032024 becomes 202403.
            CampoNumero = Mid(CampoNumero, 3, 4) & Mid(CampoNumero, 1, 2)
            wTabReg_data1f = CampoNumero
            wTabReg_data2i = "0"
            wTabReg_data2f = "0"
            Texto_Numero(FrmOutrasFontesx.txtValorINSS.Text)
            ' CLng throws if CampoNumero is empty or non-numeric, so an unvalidated INSS value
            ' aborts the save here.
            wTabReg_Ref1 = CLng(CampoNumero)
            wTabReg_Ref2 = 0
            wTabReg_Ref3 = 0
            Texto_Numero(FrmOutrasFontesx.txtCNPJ.Text)
            wTabReg_campotxt16 = CampoNumero
            Texto_Numero(FrmOutrasFontesx.txtValorTotal.Text)
            wTabReg_campotxt24 = CampoNumero
            wTabReg_Motivo = 0
            wTabReg_OS = Str(nOS)
            wTabReg_Comentario = ""

            ' Gravacao_TabREG reads the wTabReg_ globals, so every one of them must be assigned
            ' above before this call.
            Call Gravacao_TabREG()

            Call Limpa_FrmOutrasFontes()

            cmdGravar.Visible = False
            cmdReg.Visible = False
            gb1.Visible = False

            lblCNPJ.Visible = True

            ListJaExiste.Visible = True

            ' Prefixes the existing label text so the last record written stays visible.
            lblREG.Text = "Ultimo Gravado: " & lblREG.Text
        End If

        If Opcao = "CAD_OUTRASFONTES_PARADA" Then
            ' Forces the first row, so only that row is acted on, whatever the user highlighted.
            ListJaExiste.SelectedIndex = 0
            ' Characters 101-108 of the row hold the tabreg key. Val gives 0 for non-numeric text,
            ' which would make the statement target acesso = 0.
            Acesso_TabREG = Val(Mid(ListJaExiste.Text, 101, 8))

            ' Called with -1 before FolhaCALC_DataF is read for the SQL and the log below.
            Call FolhaUSU_Rewind_Forward(-1)
            ' Ends the record by setting its final period to the first six characters of
            ' FolhaCALC_DataF, read as yyyymm since the log takes the month from 5-6 and the year
            ' from 1-4. The record itself is kept.
            SQLTEXTO = "UPDATE tabreg" & _
                       " SET data1f = " & Mid(FolhaCALC_DataF, 1, 6) & _
                       " WHERE acesso = " & Str(Acesso_TabREG)
            Gravacao_BANCODADOS(SQLTEXTO, "tabreg", "FOLHAnnn")
            Gravacao_LOG(wwTimer3x, Acesso_TabCAD, "Outras Fontes PARADA na Folha " & Mid(FolhaCALC_DataF, 5, 2) & "/" & Mid(FolhaCALC_DataF, 1, 4) & "   " & Mid(ListJaExiste.Text, 1, 90))

            Call Limpa_FrmOutrasFontes()

            Me.lblJaExiste.Visible = False
            Me.ListJaExiste.Visible = False

            FrmOutrasFontesx.Text = "Lannelor:  OUTRAS FONTES"

            Me.cmdGravar.Visible = False
        End If

        If Opcao = "CAD_OUTRASFONTES_EXCLUSAO" Then
            ListJaExiste.SelectedIndex = 0
            ' Rebuilds yyyymm from the row's month (columns 39-40) and year (42-45), e.g. "03" and
            ' "2024" give "202403". Only rows started in the current payroll FolhaUSU may be
            ' deleted; older ones must be stopped instead.
            ww1s = Mid(ListJaExiste.Text, 42, 4) & Mid(ListJaExiste.Text, 39, 2)
            If Val(ww1s) <> FolhaUSU Then
                MsgBox("Registro de Outras Fontes só pode ser excluido se tiver sido incluido neste mes", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Mensagem 10141:  OUTRAS FONTES NÃO PODE SER EXCLUIDO - TENTE PARADA")
            Else
                ListJaExiste.SelectedIndex = 0
                Acesso_TabREG = Val(Mid(ListJaExiste.Text, 101, 8))

                Call FolhaUSU_Rewind_Forward(-1)
                ' Removes the row outright, unlike the stop branch, which only closes its period.
                SQLTEXTO = "DELETE FROM tabreg" & _
                           " WHERE acesso = " & Str(Acesso_TabREG)
                Gravacao_BANCODADOS(SQLTEXTO, "tabreg", "FOLHAnnn")
                Gravacao_LOG(wwTimer3x, Acesso_TabCAD, "Outras Fontes EXCLUSÃO na Folha " & Mid(FolhaCALC_DataF, 5, 2) & "/" & Mid(FolhaCALC_DataF, 1, 4) & "   " & Mid(ListJaExiste.Text, 1, 90))

                Call Limpa_FrmOutrasFontes()

                Me.lblJaExiste.Visible = False
                Me.ListJaExiste.Visible = False

                FrmOutrasFontesx.Text = "Lannelor:  OUTRAS FONTES"

                Me.cmdGravar.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Restarts employee selection for another entry. Opcao is not changed, so the mode chosen from
    ''' the menu stays in force.
    ''' </summary>
    Private Sub cmdReg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReg.Click
        Limpa_FrmOutrasFontes()

        Me.lblREG.Visible = False
        Me.lblJaExiste.Visible = False
        Me.ListJaExiste.Visible = False
        Me.gb1.Visible = False
        Me.cmdGravar.Visible = False
        Me.cmdReg.Visible = False

        FrmFun1x.lblMotivo.Text = "Escolher FUNCIONÁRIO para INCLUIR RECEBIMENTOS DE OUTRAS FONTES"
        FrmFun1x.Activate()
        FrmFun1x.Show()
        FrmFun1x.TxtRegistro.Focus()
    End Sub

    Private Sub Menu_FrmOutrasFontes_Parada_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_FrmOutrasFontes_Parada.Click
        Opcao = "CAD_OUTRASFONTES_PARADA"
        Timer3x = 1
        wwTimer3x = "3-4-2"

        Me.lblJaExiste.Visible = False
        Me.ListJaExiste.Visible = False
        Me.lblREG.Visible = False
        Me.gb1.Visible = False
        Me.cmdGravar.Visible = False
        Me.cmdReg.Visible = False

        FrmOutrasFontesx.Text = "Lannelor: OUTRAS FONTES - INTERROPENDO."

        FrmFun1x.lblMotivo.Text = "Escolher FUNCIONÁRIO: PARADA de OUTRAS FONTES"
        FrmFun1x.Activate()
        FrmFun1x.Show()
        FrmFun1x.TxtRegistro.Focus()
    End Sub

    Private Sub Menu_FrmOutrasFontes_Exclusao_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_FrmOutrasFontes_Exclusao.Click
        Opcao = "CAD_OUTRASFONTES_EXCLUSAO"
        Timer3x = 1
        wwTimer3x = "3-4-3"

        Me.lblJaExiste.Visible = False
        Me.ListJaExiste.Visible = False
        Me.lblREG.Visible = False
        Me.gb1.Visible = False
        Me.cmdGravar.Visible = False
        Me.cmdReg.Visible = False

        FrmOutrasFontesx.Text = "Lannelor: OUTRAS FONTES - EXCLUSÃO."

        FrmFun1x.lblMotivo.Text = "Escolher FUNCIONÁRIO: EXCLUSÃO DE OUTRAS FONTES"
        FrmFun1x.Activate()
        FrmFun1x.Show()
        FrmFun1x.TxtRegistro.Focus()
    End Sub

    Private Sub Menu_FrmOutrasFontes_Listagem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_FrmOutrasFontes_Listagem.Click
        ' The listing skips the employee chooser, and clearing Timer1x drops any field prompt
        ' still pending.
        Timer1x = 0

        Timer2x = 1
        wwTimer2x = "LISTAGEM"

        Timer3x = 1
        wwTimer3x = "3-4-5"

        Call Preenche_Help_MENU()

        ' Opcao is set before Preenche_Frm400 is called, so that routine runs with the listing
        ' mode already in place.
        Opcao = "CAD_OUTRASFONTES_LISTAGEM"
        Preenche_Frm400()
        Frm400x.Show()
        Frm400x.Focus()
    End Sub

End Class
