''' <summary>
''' Maintains cost-center ("centro de custo") records in the tabcc table, with keyboard-driven
''' entry, selection lists and a change log. Menu handlers set the shared mode in Opcao, fill the
''' mParaForm slots and call LOAD_FrmLIST to open the FrmListx picker. cmdGravar_Click then builds
''' an INSERT or UPDATE for tabcc from the text boxes and labels, and on update also copies a
''' changed tomador to the tabcad rows of that cost center. Return paths treat the Opcao1 array as a
''' stack indexed by ELop: pickers push an entry, and leaving toward FrmFun2x pops a CAD_FUN_CC
''' entry. Field help is turned on by setting Timer1x to 1 with text in wwTimer1x, and both are
''' reset after a save or cancel.
''' </summary>
Public Class FrmCC

    ''' <summary>
    ''' A focused field turns white and goes back to Gainsboro on LostFocus, as each text box on
    ''' this form does.
    ''' </summary>
    Private Sub txtCodigo_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCodigo.GotFocus

        '------------------------------------------------------------------------------------------
        txtCodigo.BackColor = Color.White
        '------------------------------------------------------------------------------------------
        '                    PREENCHE HELP DE campoX DA TELA
        '------------------------------------------------------------------------------------------
        Timer1x = 1
        ' mPara1(12) supplies the code format shown at the end of the help line.
        wwTimer1x = "Código do Centro de Custo no Formato: " & mPara1(12)

    End Sub

    ''' <summary>
    ''' ESC acts only when the top Opcao1 entry is CAD_FUN_CC; then it pops that entry and hands
    ''' control back to FrmFun2x, and otherwise ESC is ignored. Enter first relabels cmdVoltar to
    ''' "&amp;Cancelar", which matters because cmdVoltar_Click chooses between cancelling and
    ''' leaving for the main screen by the first four characters of that caption.
    ''' </summary>
    Private Sub txtCodigo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigo.KeyPress

        'ESC
        If e.KeyChar = ChrW(Keys.Escape) Then
            If Opcao1(ELop) = "CAD_FUN_CC" Then
                ' Decrementing ELop pops the CAD_FUN_CC entry; cmdGravar_Click and cmdVoltar_Click
                ' do the same pop, so each of the three routes back to FrmFun2x in this form
                ' leaves the stack one entry shorter.
                ELop = ELop - 1
                FrmCCx.Hide()
                FrmFun2x.Visible = True
                FrmFun2x.Focus()
            End If
            Exit Sub
        End If
        '------------------------------------------------------------------------------------------
        '     TECLA ENTER
        '------------------------------------------------------------------------------------------
        If e.KeyChar = ChrW(Keys.Enter) Then
            cmdVoltar.Text = "&Cancelar"
            '------------------------------------------------------------------------------------------
            '                    MUDANCA DE CAMPO
            '------------------------------------------------------------------------------------------
            txtNome.Focus()
        End If

    End Sub

    Private Sub txtCodigo_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCodigo.LostFocus

        '------------------------------------------------------------------------------------------
        txtCodigo.BackColor = Color.Gainsboro
        '------------------------------------------------------------------------------------------

    End Sub

    Private Sub txtNome_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNome.GotFocus

        '------------------------------------------------------------------------------------------
        txtNome.BackColor = Color.White
        '------------------------------------------------------------------------------------------
        '                    PREENCHE HELP DE campoX DA TELA
        '------------------------------------------------------------------------------------------
        Timer1x = 1
        wwTimer1x = "Nome do Centro de Custo"

    End Sub

    ''' <summary>
    ''' ESC returns to the code field only in include mode, because in alter mode Menu_CC_ALT has
    ''' disabled txtCodigo; in other modes ESC does nothing. Enter moves focus to the lotação
    ''' control, and if it takes focus its Enter handler below pushes a picker entry and opens
    ''' FrmListx; the queued Enter keystroke then goes to whichever control holds focus at that
    ''' point.
    ''' </summary>
    Private Sub txtNome_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNome.KeyPress

        'ESC
        If e.KeyChar = ChrW(Keys.Escape) Then
            If Opcao = "CAD_CC_INC" Then
                Me.txtCodigo.Focus()
                Exit Sub
            End If
            Exit Sub
        End If
        '------------------------------------------------------------------------------------------
        '     TECLA ENTER
        '------------------------------------------------------------------------------------------
        If e.KeyChar = ChrW(Keys.Enter) Then
            lblEsocial_Tab10_TipoLotacao2.Focus()
            SendKeys.Send("{ENTER}")
        End If

    End Sub

    Private Sub txtNome_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNome.LostFocus

        '------------------------------------------------------------------------------------------
        txtNome.BackColor = Color.Gainsboro
        '------------------------------------------------------------------------------------------

    End Sub
    ''' <summary>
    ''' Saves in the mode held by Opcao: "CAD_CC_INC" runs the INSERT that follows, "CAD_CC_ALT"
    ''' jumps to the UPDATE at CAD_CC_ALT, and any other value skips both and goes straight to the
    ''' list refresh at SAIDA1. Nothing is written when Teste_Erro_FrmCC leaves ERRO set to "E".
    ''' </summary>
    Private Sub cmdGravar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGravar.Click

        Teste_Erro_FrmCC(999)
        If ERRO = "E" Then
            Exit Sub
        End If

        ' The include branch is empty, so include mode simply continues into the INSERT below.
        If Opcao = "CAD_CC_INC" Then
        ElseIf Opcao = "CAD_CC_ALT" Then
            GoTo CAD_CC_ALT
        Else
            GoTo SAIDA1
        End If
        '------------------------------------------------------------------------------------
        '   EXISTE CPF OU CNPJ DO TOMADOR ?
        '------------------------------------------------------------------------------------
        SQLTEXTO = "INSERT INTO tabcc (situacao, empresa, codigo, nome, tomador, esocial_tablotacao, gps_identificador, cnpj_contratante, cnpj_proprietario, esocial_tabrisco, esocial_lote, esocial_recibo ) VALUES ('"
        ' Values follow the twelve listed columns in order: situacao "A", empresa, codigo, nome,
        ' tomador, esocial_tablotacao, the contratante text twice (for gps_identificador and
        ' cnpj_contratante), cnpj_proprietario, "0" for esocial_tabrisco and esocial_lote, and the
        ' "I=" stamp for esocial_recibo. Each piece begins with "','" to close the previous quoted
        ' value and open the next, and typed text has single quotes doubled so it stays inside its
        ' literal.
        SQLTEXTO = SQLTEXTO & "A','"
        SQLTEXTO = SQLTEXTO & Empresa_Codigo & "','"
        SQLTEXTO = SQLTEXTO & txtCodigo.Text.Replace("'", "''") & "','" & txtNome.Text.Replace("'", "''")
        ' tomador is "0" when mPara1(4) is "N" or the label is blank. Otherwise the length is read
        ' from the label layout: if its 13th character is a space the first 12 characters are
        ' taken, else the first 14, so "123456789012 - X" gives "123456789012" and "12345678000199
        ' X" gives "12345678000199", with trailing spaces trimmed.
        If mPara1(4) = "N" Then
            SQLTEXTO = SQLTEXTO & "','0"
        Else
            If Microsoft.VisualBasic.RTrim(lblTomador.Text) = "" Then
                SQLTEXTO = SQLTEXTO & "','0"
            Else
                If Mid(lblTomador.Text, 13, 1) = " " Then
                    SQLTEXTO = SQLTEXTO & "','" & Microsoft.VisualBasic.RTrim(Mid(lblTomador.Text, 1, 12))
                Else
                    SQLTEXTO = SQLTEXTO & "','" & Microsoft.VisualBasic.RTrim(Mid(lblTomador.Text, 1, 14))
                End If
            End If
        End If
        ' Only the first two characters of the lotação label are stored, so its text has to begin
        ' with the two-character code; a label reading "01 - ..." stores "01".
        SQLTEXTO = SQLTEXTO & "','" & Mid(FrmCCx.lblEsocial_Tab10_TipoLotacao2.Text, 1, 2)
        ' A blank contratante stores "0" in both gps_identificador and cnpj_contratante, so the
        ' value count stays at twelve either way.
        If Microsoft.VisualBasic.RTrim(txtCNPJ_Contratante.Text) = "" Then
            SQLTEXTO = SQLTEXTO & "','0"
            SQLTEXTO = SQLTEXTO & "','0"
        Else
            SQLTEXTO = SQLTEXTO & "','" & Microsoft.VisualBasic.RTrim(txtCNPJ_Contratante.Text).Replace("'", "''")
            SQLTEXTO = SQLTEXTO & "','" & Microsoft.VisualBasic.RTrim(txtCNPJ_Contratante.Text).Replace("'", "''")
        End If
        If Microsoft.VisualBasic.RTrim(txtCNPJ_Proprietario.Text) = "" Then
            SQLTEXTO = SQLTEXTO & "','0"
        Else
            SQLTEXTO = SQLTEXTO & "','" & Microsoft.VisualBasic.RTrim(txtCNPJ_Proprietario.Text).Replace("'", "''")
        End If
        '--------------------------------------------------------------------------------------
        '   OUTROS
        '--------------------------------------------------------------------------------------
        wwsNew(1) = "I=" & HojeInvertido
        ' The "I=" stamp in wwsNew(1) is written to esocial_recibo and passed again to
        ' Gravacao_TabeSocial below, so wwsNew(1) must not be reassigned between the two. That
        ' call also builds a key ending in "=" plus hour and minute cut from characters 12–13 and
        ' 15–16 of Now's text, which hold those values only when the date part is ten characters
        ' followed by a space.
        SQLTEXTO = SQLTEXTO & "','0','0','" & wwsNew(1)
        SQLTEXTO = SQLTEXTO & "')"
        '--------------------------------------------------------------------------------------
        Gravacao_BANCODADOS(SQLTEXTO, "tabcc", "FOLHAnnn")
        '--------------------------------------------------------------------------------------
        '   e-Social - Preenchimento Inicial para o Lote
        '--------------------------------------------------------------------------------------
        Preenche_eSocial_ID_Inicial("1020", Microsoft.VisualBasic.RTrim(txtCodigo.Text))
        '--------------------------------------------------------------------------------------
        '   e-Social - Lote para envio pelo Webservice
        '--------------------------------------------------------------------------------------
        Gravacao_TabeSocial(wwsNew(1), "0", "1020", 0, txtCodigo.Text, "I=" & HojeInvertido & "=" & Microsoft.VisualBasic.RTrim(Mid(Now, 12, 2) & Mid(Now, 15, 2)), "0")
        '--------------------------------------------------------------------------------------
        QtdReg1_CC = QtdReg1_CC + 1
        ' The inclusion is logged only when ERRO is still not "E" after the writes above.
        If ERRO <> "E" Then
            Gravacao_LOG(wwTimer3x, 0, "Inclusao de Centro de Custo: " & Microsoft.VisualBasic.RTrim(txtCodigo.Text) & " - " & Microsoft.VisualBasic.RTrim(txtNome.Text))
        End If
        OK = 1
        ' When the count reaches 1, mQtdRegU(2) gets the code padded to 16 characters, " - " and
        ' the name, so code "001" becomes "001" followed by 13 spaces. wwsNew(1) is reused here
        ' only after both writes have consumed its stamp.
        If QtdReg1_CC = 1 Then
            wwsNew(1) = txtCodigo.Text
            wwsNew(1) = wwsNew(1) & Space(16 - Len(wwsNew(1)))
            mQtdRegU(2) = wwsNew(1) & " - " & txtNome.Text
        End If
        '   FUNCIONÁRIO
        If Opcao1(ELop) = "CAD_FUN_CC" Then
            ELop = ELop - 1
            FrmCCx.Hide()
            Opcao = "CAD_FUNCIONARIO_INC"
            FrmFun2x.Visible = True
            FrmFun2x.Focus()
            GoTo SAIDA1
        End If
        ' Any positive Implantando becomes 8, and with 8 cmdVoltar_Click only hides this form
        ' instead of running its normal exit logic.
        If Implantando > 0 Then
            Implantando = 8
            cmdVoltar.Visible = True
            cmdVoltar.Text = "&Cadastrar" & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "Local Trabalho"
        End If
        txtCodigo.Focus()
        GoTo SAIDA1
' In alter mode txtCodigo cannot be edited, so the WHERE clause below matches the code already on
' screen. nome, contratante, proprietario and lotação are rewritten on every save, while tomador
' joins the SET only when it changed.
CAD_CC_ALT:
        '------------------------------------------------------------------------------------------------------------------
        ' PRIMEIRO:  Evita repetição de lançamento de tomador ($xRow_ ... está em DECLARA):
        '------------------------------------------------------------------------------------
        '   EXISTE CPF OU CNPJ DO TOMADOR ?
        '------------------------------------------------------------------------------------
        SQLTEXTO = "UPDATE tabcc SET nome = '" & txtNome.Text.Replace("'", "''") & "'"
        ' tomador is added to SET only when the stored value in xRow_CC is null or differs after
        ' trimming, so xRow_CC must already hold this code's tabcc row.
        If mPara1(4) = "S" Then
            ' ww1s holds the service-taker ID, taken from the label as in the INSERT, for the
            ' comparison below.
            ww1s = Microsoft.VisualBasic.RTrim(Mid(lblTomador.Text, 1, 14))
            If Mid(lblTomador.Text, 13, 1) = " " Then
                ww1s = Microsoft.VisualBasic.RTrim(Mid(lblTomador.Text, 1, 12))
            End If
            If xRow_CC.IsNull("tomador") Then
                SQLTEXTO = SQLTEXTO & " ,tomador = '" & ww1s & "'"
            Else
                If Microsoft.VisualBasic.RTrim(ww1s) <> Microsoft.VisualBasic.RTrim(xRow_CC("tomador")) Then
                    SQLTEXTO = SQLTEXTO & " ,tomador = '" & ww1s & "'"
                End If
            End If
        End If
        ' Unlike the INSERT, blank contratante or proprietario text is written as an empty string
        ' rather than "0". esocial_tabrisco and esocial_lote are reset to zero, and esocial_recibo
        ' becomes "A=" plus HojeInvertido against "I=" on insert.
        SQLTEXTO = SQLTEXTO & " ,cnpj_contratante = '" & Microsoft.VisualBasic.RTrim(FrmCCx.txtCNPJ_Contratante.Text).Replace("'", "''") & "'"
        SQLTEXTO = SQLTEXTO & " ,cnpj_proprietario = '" & Microsoft.VisualBasic.RTrim(FrmCCx.txtCNPJ_Proprietario.Text).Replace("'", "''") & "'"
        SQLTEXTO = SQLTEXTO & " ,esocial_tablotacao = '" & Mid(FrmCCx.lblEsocial_Tab10_TipoLotacao2.Text, 1, 2) & "'"
        SQLTEXTO = SQLTEXTO & " ,esocial_tabrisco = '0'"
        SQLTEXTO = SQLTEXTO & " ,esocial_lote = 0"
        wwsNew(1) = "A=" & HojeInvertido
        SQLTEXTO = SQLTEXTO & " ,esocial_recibo = '" & wwsNew(1) & "'"
        ' ww1s can be reused for the key because the tomador value it held has already been
        ' appended to SQLTEXTO.
        ww1s = Microsoft.VisualBasic.RTrim(txtCodigo.Text)
        SQLTEXTO = SQLTEXTO & " WHERE codigo = '" & ww1s.Replace("'", "''") & "'"
        Gravacao_BANCODADOS(SQLTEXTO, "tabcc", "FOLHAnnn")

        '--------------------------------------------------------------------------------------
        If mPara1(4) = "S" Then
            ww1s = Microsoft.VisualBasic.RTrim(Mid(lblTomador.Text, 1, 14))
            Texto_NumeroTotal(ww1s)
            ww1s = CampoNumero
            ww2s = "1"
            If Len(Microsoft.VisualBasic.RTrim(ww1s)) = 12 Then
                ww2s = "2"
            End If
            ' OK serves as a local flag here: it stays 0 when the stored tomador matches and
            ' becomes 1 when tabcad must be updated.
            OK = 0
            If xRow_CC.IsNull("tomador") Then
                OK = 1
            Else
                If Microsoft.VisualBasic.RTrim(ww1s) <> Microsoft.VisualBasic.RTrim(xRow_CC("tomador")) Then
                    OK = 1
                End If
            End If
            If OK = 1 Then
                ' A blank result is stored as "0", the same value the INSERT uses for an absent
                ' tomador; the value and its type go to both the tomador_ and tomadorw_ columns,
                ' and the rows also get esocial_lote 0 and an "A=" recibo.
                If Microsoft.VisualBasic.RTrim(ww1s) = "" Then
                    ww1s = "0"
                End If
                SQLTEXTO = "UPDATE tabcad SET tomador_cnpj = '" & ww1s & "'"
                SQLTEXTO = SQLTEXTO & " ,tomadorw_cnpj = '" & ww1s & "'"
                SQLTEXTO = SQLTEXTO & " ,tomador_cnpj_tipo = '" & ww2s & "'"
                SQLTEXTO = SQLTEXTO & " ,tomadorw_cnpj_tipo = '" & ww2s & "'"

                SQLTEXTO = SQLTEXTO & " ,esocial_lote = 0"
                wwsNew(1) = "A=" & HojeInvertido
                SQLTEXTO = SQLTEXTO & " ,esocial_recibo = '" & wwsNew(1) & "'"

                SQLTEXTO = SQLTEXTO & " where centrocusto = '" & Microsoft.VisualBasic.RTrim(FrmCCx.txtCodigo.Text).Replace("'", "''") & "'"
                Gravacao_BANCODADOS(SQLTEXTO, "tabcad", "FOLHAnnn")
            End If
        End If
        '--------------------------------------------------------------------------------------
        wwsNew(11) = "Alteracao de Centro de Custo:"
        ' On the alteration path the log is written without checking ERRO, naming code, name and,
        ' when mPara1(4) is "S", the full tomador label text.
        wwsNew(11) = wwsNew(11) & txtCodigo.Text & " - " & Microsoft.VisualBasic.RTrim(txtNome.Text)
        If mPara1(4) = "S" Then
            wwsNew(11) = wwsNew(11) & " - Tomador = " & FrmCCx.lblTomador.Text
        End If
        Gravacao_LOG(wwTimer3x, 0, wwsNew(11))
' All three branches at the top reach SAIDA1. After Pausa(1), and only while ERRO is not "E", the
' form is cleared and ListCC is rebuilt after Preenche_Matriz_CC runs with "ATIVOS" and "codigo".
SAIDA1:
        Pausa(1)

        If ERRO <> "E" Then
            Limpa_FrmCC()
            ' ListCC is filled here from mselCC up to ELselCC, while cmdMostrar_Click fills it
            ' from mCC up to ELcc after the same Preenche_Matriz_CC call.
            ListCC.Items.Clear()
            Preenche_Matriz_CC("ATIVOS", "codigo")
            For z = 1 To ELselCC
                ListCC.Items.Add(mselCC(z))
            Next z
            ListCC.Visible = True
            ' Include mode stays ready for the next code; alter mode clears again, calls
            ' Posicao_FrmCC(0) and hides cmdGravar, so another change has to start from
            ' Menu_CC_ALT. The caption reset below sends the caption branch of cmdVoltar_Click to
            ' the main screen on its next press.
            If Opcao = "CAD_CC_INC" Then
                txtCodigo.Focus()
            Else
                If Opcao = "CAD_CC_ALT" Then
                    Limpa_FrmCC()
                    Posicao_FrmCC(0)
                    cmdGravar.Visible = False
                End If
            End If
            cmdVoltar.Text = "&Tela Principal"
            '------------------------------------------------------------------------------------------
            '                    LIMPA HELP DE campoX DA TELA
            '------------------------------------------------------------------------------------------
            wwTimer1x = ""
            Timer1x = 0
            Frm200x.LBLMENSAG.Text = ""
            '------------------------------------------------------------------------------------------
        Else
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Include mode is set up entirely by EvitaDUP_Menu_CC_INC.
    ''' </summary>
    Private Sub Menu_CC_INC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_CC_INC.Click

        EvitaDUP_Menu_CC_INC()

    End Sub

    ''' <summary>
    ''' Alter mode shows "ALTERANDO" in the status help and keeps "1-7-3-2" in wwTimer3x, which
    ''' Gravacao_LOG later receives when a change is saved. The picker is set up through the
    ''' mParaForm slots, which are all filled before LOAD_FrmLIST runs; slot 20 differs per list in
    ''' this form ("CC", "TOMADOR", "ESOCIAL=10", "ESOCIAL=23").
    ''' </summary>
    Private Sub Menu_CC_ALT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_CC_ALT.Click

        '------------------------------------------------------------------------------------------
        '                    LIMPA E PREENCHE HELP DE campoX DA TELA
        '------------------------------------------------------------------------------------------
        Timer1x = 0
        Timer2x = 1
        wwTimer2x = "ALTERANDO"
        '------------------------------------------------------------------------------------------
        '                    LIMPA E PREENCHE HELP DE PADRINHO
        '------------------------------------------------------------------------------------------
        Timer3x = 1
        wwTimer3x = "1-7-3-2"
        '------------------------------------------------------------------------------------------
        Preenche_Help_MENU()
        '------------------------------------------------------------------------------------------
        '------------------------------------------------------------------------------------------
        Opcao = "CAD_CC_ALT"
        ' cmdGravar is shown only in alter mode; the deactivate and reactivate menus hide it, so
        ' cmdGravar_Click is not their route in this form.
        FrmCCx.cmdGravar.Visible = True

        Ordem_Servico()
        Posicao_FrmFuncao(0)
        '------------------------------------------------------------------------------------------
        FrmCCx.lblCodigo.Text = "Código (NÃO ALTERA)"
        FrmCCx.txtCodigo.Enabled = False
        '------------------------------------------------------------------------------------------
        mParaForm(20) = "CC"
        mParaForm(1) = "*"
        mParaForm(2) = "464"
        mParaForm(3) = "50"
        mParaForm(4) = "300"
        mParaForm(80) = "1"                             'NOME
        mParaForm(82) = "0"
        mParaForm(83) = "0"

        mParaForm(11) = "Lannelor: Listagem dos CENTROS DE CUSTO ATIVOS"
        mParaForm(12) = "Escolha o CENTRO DE CUSTO para ALTERAR"
        mParaForm(41) = "LISTSELE"
        '------------------------------------------------------------------------------------------
        FrmListx.Visible = True
        FrmListx.Activate()
        LOAD_FrmLIST()
        FrmListx.Focus()
        Exit Sub

    End Sub

    ''' <summary>
    ''' Checks run in a fixed order: Implantando 7 ends the whole application with End, 8 only hides
    ''' the form, a top Opcao1 entry of CAD_FUN_CC is popped with a return to FrmFun2x, and only
    ''' then does the caption decide. With "&amp;Tela Principal" the form hides and Frm200 is loaded
    ''' and shown, with the caption preset to "&amp;Cancelar" for next time; with any other caption
    ''' the groups are hidden and the caption becomes "&amp;Tela Principal", so a first press
    ''' cancels the entry and a second one leaves.
    ''' </summary>
    Private Sub cmdVoltar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVoltar.Click

        '------------------------------------------------------------------------------------------
        If Implantando = 7 Then                     'VEIO DO IMPLANTA DA INICIALIZAÇÃO
            End
        End If
        If Implantando = 8 Then
            FrmCCx.Hide()
            Exit Sub
        End If
        '------------------------------------------------------------------------------------------
        If Opcao1(ELop) = "CAD_FUN_CC" Then
            ELop = ELop - 1
            FrmCCx.Hide()
            FrmFun2x.Visible = True
            FrmFun2x.Focus()
            Exit Sub
        End If
        '----------------------------------------------------------------------------------
        '                    LIMPA HELP DE campoX DA TELA
        '----------------------------------------------------------------------------------
        Limpa_FrmCC()
        gbForm.Visible = False
        '------------------------------------------------------------------------------------------
        cmdVoltar.Visible = True
        ' Only four characters are compared, so "&Tel" matches "&Tela Principal" while "&Cancelar"
        ' and the two-line caption set during Implantando take the cancel branch.
        If Mid(cmdVoltar.Text, 1, 4) = "&Tel" Then
            cmdVoltar.Text = "&Cancelar"
            FrmCCx.Hide()
            Load_Frm200()
            Frm200x.Show()
            Frm200x.Focus()
        Else
            cmdVoltar.Text = "&Tela Principal"
            gb1.Visible = False
            gbForm.Visible = False
        End If
        '------------------------------------------------------------------------------------------
        cmdGravar.Visible = False
        '------------------------------------------------------------------------------------------
        '                    LIMPA HELP DE campoX DA TELA
        '------------------------------------------------------------------------------------------
        wwTimer1x = ""
        Timer1x = 0
        Frm200x.LBLMENSAG.Text = ""
        '----------------------------------------------------------------------------------

    End Sub

    ''' <summary>
    ''' Toggles the list: it is emptied first, refilled from mCC up to ELcc only when it was hidden,
    ''' and the code box is made visible in both cases.
    ''' </summary>
    Private Sub cmdMostrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMostrar.Click
        '------------------------------------------------------------------------------
        '                   MOSTRAR CENTROS CC REGISTRADAS
        ' ------------------------------------------------------------------------------
        FrmCCx.ListCC.Items.Clear()
        If ListCC.Visible = False Then
            Preenche_Matriz_CC("ATIVOS", "codigo")
            For z As Integer = 1 To ELcc
                FrmCCx.ListCC.Items.Add(mCC(z))
            Next z
            LBLcc.Visible = True
            ListCC.Visible = True
        Else
            LBLcc.Visible = False
            ListCC.Visible = False
        End If
        txtCodigo.Visible = True
        Exit Sub

    End Sub

    ''' <summary>
    ''' Same picker set-up as Menu_CC_ALT, with status "DESATIVANDO", help code "1-7-3-3" and mode
    ''' "CAD_CC_DES"; if cmdGravar is pressed in this mode, cmdGravar_Click goes straight to SAIDA1.
    ''' Slot 80 is "*" here, against "1" for alteration.
    ''' </summary>
    Private Sub Menu_CC_DES_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_CC_DES.Click
        '------------------------------------------------------------------------------------------
        '                    LIMPA E PREENCHE HELP DE FONTE DE campoX DA TELA
        '------------------------------------------------------------------------------------------
        Timer1x = 0
        Timer2x = 1
        wwTimer2x = "DESATIVANDO"
        '------------------------------------------------------------------------------------------
        '                    LIMPA E PREENCHE HELP PARA O PADRINHO
        '------------------------------------------------------------------------------------------
        Timer3x = 1
        wwTimer3x = "1-7-3-3"
        '------------------------------------------------------------------------------------------
        Preenche_Help_MENU()
        '------------------------------------------------------------------------------------------
        Opcao = "CAD_CC_DES"
        FrmCCx.cmdGravar.Visible = False

        Ordem_Servico()
        Posicao_FrmFuncao(0)
        '------------------------------------------------------------------------------------------
        mParaForm(20) = "CC"
        mParaForm(1) = "*"
        mParaForm(2) = "464"
        mParaForm(3) = "50"
        mParaForm(4) = "300"
        mParaForm(80) = "*"                             'NOME
        mParaForm(82) = "0"
        mParaForm(83) = "0"

        mParaForm(11) = "Lannelor: Listagem dos CENTROS DE CUSTO ATIVOS"
        mParaForm(12) = "Escolha o CENTRO DE CUSTO para DESATIVAR"
        mParaForm(41) = "LISTSELE"
        '-------------------------------------------------------------------------------------
        FrmListx.Visible = True
        FrmListx.Activate()
        LOAD_FrmLIST()
        FrmListx.Focus()
        Exit Sub

    End Sub

    ''' <summary>
    ''' Same as Menu_CC_DES apart from status "REATIVANDO", help code "1-7-3-4", mode "CAD_CC_REA"
    ''' and the prompt text.
    ''' </summary>
    Private Sub Menu_CC_REA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_CC_REA.Click
        '------------------------------------------------------------------------------------------
        '                    LIMPA E PREENCHE HELP DE campoX DA TELA
        '------------------------------------------------------------------------------------------
        Timer1x = 0
        Timer2x = 1
        wwTimer2x = "REATIVANDO"
        '------------------------------------------------------------------------------------------
        '                    LIMPA E PREENCHE HELP PARA O PADRINHO
        '------------------------------------------------------------------------------------------
        Timer3x = 1
        wwTimer3x = "1-7-3-4"
        '------------------------------------------------------------------------------------------
        Preenche_Help_MENU()
        '------------------------------------------------------------------------------------------
        Opcao = "CAD_CC_REA"
        FrmCCx.cmdGravar.Visible = False

        Ordem_Servico()
        Posicao_FrmFuncao(0)
        '------------------------------------------------------------------------------------------
        mParaForm(20) = "CC"                           '   NÃO INATIVO
        mParaForm(1) = "*"
        mParaForm(2) = "464"
        mParaForm(3) = "50"
        mParaForm(4) = "300"
        mParaForm(80) = "*"                             'NOME
        mParaForm(82) = "0"
        mParaForm(83) = "0"

        mParaForm(11) = "Lannelor: Listagem dos CENTROS DE CUSTO ATIVOS"
        mParaForm(12) = "Escolha o CENTRO DE CUSTO para REATIVAR"
        mParaForm(41) = "LISTSELE"
        '------------------------------------------------------------------------------------------
        FrmListx.Visible = True
        FrmListx.Activate()
        LOAD_FrmLIST()
        FrmListx.Focus()
        Exit Sub

    End Sub

    ''' <summary>
    ''' Builds the simple report: headers go in Cabec0 to Cabec3, ELmLinhas is reset to 0, and each
    ''' of the ELcc entries of mCCTomador is stored at mLinhas(ELmLinhas) after Nova_Linha, so the
    ''' loop relies on Nova_Linha to advance ELmLinhas. mParaForm(400) is set before FrmPRINTx is
    ''' filled and shown.
    ''' </summary>
    Private Sub Menu_CC_Lista_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_CC_Lista.Click
        '------------------------------------------------------------------------------------------
        '                    LIMPA E PREENCHE HELP DE campoX DA TELA
        '------------------------------------------------------------------------------------------
        Timer1x = 0
        Timer2x = 1
        wwTimer2x = "LISTAGEM"
        '------------------------------------------------------------------------------------------
        '                    LIMPA E PREENCHE HELP PARA O PADRINHO
        '------------------------------------------------------------------------------------------
        Timer3x = 1
        wwTimer3x = "1-7-3-5"
        '------------------------------------------------------------------------------------------
        Preenche_Help_MENU()
        '------------------------------------------------------------------------------------------
        '------------------------------------------------------------------------------------------
        '  LISTAGEM SIMPLIFICADA
        Cabec0 = 0
        Cabec1 = "Relacao Simplificada dos Centros de Custo"
        Cabec2 = "CODIGO           NOME DO CENTRO DE CUSTO"
        Cabec3 = "*"
        ELmLinhas = 0
        Preenche_Matriz_CC_Tomador("ATIVOS", "codigo")
        For D As Short = 1 To ELcc
            Nova_Linha()
            mLinhas(ELmLinhas) = mCCTomador(D)
        Next D

        mParaForm(400) = "VOLTAR_PARA_CA"

        Preenche_FrmPrint(0, 0, "", "", "", "", "")
        FrmPRINTx.Show()
        FrmPRINTx.Focus()
        '------------------------------------------------------------------------------------------
        Exit Sub

    End Sub
    ''' <summary>
    ''' ELop is incremented and "CC-TOMADOR" pushed onto Opcao1 before LOAD_FrmLIST, so that is the
    ''' top entry while the list loads. Save reads the tomador from lblTomador with the 12- or
    ''' 14-character rule.
    ''' </summary>
    Private Sub cmdTomador_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTomador.Click
        '------------------------------------------------------------------------------------------
        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(20) = "TOMADOR"                      '   TODOS
        mParaForm(80) = "1"                             'NOME
        mParaForm(82) = "0"
        mParaForm(83) = "0"

        mParaForm(11) = "Lannelor: Listagem dos TOMADORES Ativos"
        mParaForm(12) = "Escolha um Tomador"
        mParaForm(41) = "LISTSELE"
        '------------------------------------------------------------------------------------------
        FrmListx.Visible = True
        FrmListx.Activate()
        ELop = ELop + 1
        Opcao1(ELop) = "CC-TOMADOR"
        LOAD_FrmLIST()
        FrmListx.Focus()
        '------------------------------------------------------------------------------------------
        Exit Sub

    End Sub

    Private Sub cmdGravar_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGravar.GotFocus
        '------------------------------------------------------------------------------------------
    End Sub

    Private Sub cmdGravar_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGravar.LostFocus
        '------------------------------------------------------------------------------------------
    End Sub

    ''' <summary>
    ''' The button is highlighted and restored like the text boxes.
    ''' </summary>
    Private Sub cmdVoltar_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVoltar.GotFocus
        '------------------------------------------------------------------------------------------
        cmdVoltar.BackColor = Color.White
    End Sub

    Private Sub cmdVoltar_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVoltar.LostFocus
        '------------------------------------------------------------------------------------------
        cmdVoltar.BackColor = Color.Gainsboro
    End Sub

    ''' <summary>
    ''' Opens the e-Social lotação list; the Enter handler below repeats these steps. Each run
    ''' raises ELop by one and pushes "EMPRESA_ESOCIAL_TAB10_TIPO_LOTACAO_FRMCC", and w1s is set
    ''' before LOAD_FrmLIST. Save keeps the first two characters of this label's text as
    ''' esocial_tablotacao.
    ''' </summary>
    Private Sub lblEsocial_Tab10_TipoLotacao2_Click(sender As Object, e As EventArgs) Handles lblEsocial_Tab10_TipoLotacao2.Click

        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(20) = "ESOCIAL=10"       '  10
        mParaForm(80) = "1"                             'NOME
        mParaForm(82) = "0"
        mParaForm(83) = "0"

        mParaForm(12) = "e-Social:  Tipos de Lotação"
        mParaForm(41) = "LISTSELE"
        '------------------------------------------------------------------------------------------
        ELop = ELop + 1
        Opcao1(ELop) = "EMPRESA_ESOCIAL_TAB10_TIPO_LOTACAO_FRMCC"
        w1s = "999999"
        LOAD_FrmLIST()
        '------------------------------------------------------------------------------------------
        LOAD_FrmLIST()
        FrmListx.Show()
        FrmListx.Focus()
    End Sub
    ''' <summary>
    ''' Identical to the Click handler and taken when focus arrives here, as from txtNome's Enter
    ''' key; opening by click and by focus each push their own Opcao1 entry.
    ''' </summary>
    Private Sub lblEsocial_Tab10_TipoLotacao2_Enter(sender As Object, e As EventArgs) Handles lblEsocial_Tab10_TipoLotacao2.Enter

        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(20) = "ESOCIAL=10"       '  10
        mParaForm(80) = "1"                             'NOME
        mParaForm(82) = "0"
        mParaForm(83) = "0"

        mParaForm(12) = "e-Social:  Tipos de Lotação"
        mParaForm(41) = "LISTSELE"
        '------------------------------------------------------------------------------------------
        ELop = ELop + 1
        Opcao1(ELop) = "EMPRESA_ESOCIAL_TAB10_TIPO_LOTACAO_FRMCC"
        w1s = "999999"
        LOAD_FrmLIST()
        '------------------------------------------------------------------------------------------
        LOAD_FrmLIST()
        FrmListx.Show()
        FrmListx.Focus()

    End Sub

    Private Sub txtCNPJ_Contratante_GotFocus(sender As Object, e As EventArgs) Handles txtCNPJ_Contratante.GotFocus
        '------------------------------------------------------------------------------------------
        txtCNPJ_Contratante.BackColor = Color.White
        '------------------------------------------------------------------------------------------
        '                    PREENCHE HELP DE campoX DA TELA
        '------------------------------------------------------------------------------------------
        Timer1x = 1
        wwTimer1x = "CPF ou CNPJ do CONTRATANTE da Obra"

    End Sub

    ''' <summary>
    ''' Keyboard order of the two document fields: ESC steps back to txtNome and Enter moves on to
    ''' txtCNPJ_Proprietario, whose own Enter goes to cmdGravar and whose ESC comes back here.
    ''' </summary>
    Private Sub txtCNPJ_Contratante_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCNPJ_Contratante.KeyPress
        'Tecla ESC
        If e.KeyChar = ChrW(Keys.Escape) Then
            Me.txtNome.Focus()
            Exit Sub
        End If

        'Tecla ENTER
        If e.KeyChar = ChrW(Keys.Enter) Then
            Me.txtCNPJ_Proprietario.Focus()
        End If
    End Sub

    Private Sub txtCNPJ_Contratante_LostFocus(sender As Object, e As EventArgs) Handles txtCNPJ_Contratante.LostFocus
        '------------------------------------------------------------------------------------------
        txtCNPJ_Contratante.BackColor = Color.Gainsboro
        '------------------------------------------------------------------------------------------

    End Sub

    Private Sub txtCNPJ_Proprietario_GotFocus(sender As Object, e As EventArgs) Handles txtCNPJ_Proprietario.GotFocus
        '------------------------------------------------------------------------------------------
        txtCNPJ_Proprietario.BackColor = Color.White
        '------------------------------------------------------------------------------------------
        '                    PREENCHE HELP DE campoX DA TELA
        '------------------------------------------------------------------------------------------
        Timer1x = 1
        wwTimer1x = "CPF ou CNPJ do PROPRIETÁRIO da Obra"

    End Sub

    Private Sub txtCNPJ_Proprietario_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCNPJ_Proprietario.KeyPress
        'Tecla ESC
        If e.KeyChar = ChrW(Keys.Escape) Then
            Me.txtCNPJ_Contratante.Focus()
            Exit Sub
        End If

        'Tecla ENTER
        If e.KeyChar = ChrW(Keys.Enter) Then
            Me.cmdGravar.Focus()
        End If
    End Sub

    Private Sub txtCNPJ_Proprietario_LostFocus(sender As Object, e As EventArgs) Handles txtCNPJ_Proprietario.LostFocus
        '------------------------------------------------------------------------------------------
        txtCNPJ_Proprietario.BackColor = Color.Gainsboro
        '------------------------------------------------------------------------------------------

    End Sub

    ''' <summary>
    ''' Opens the e-Social risk-factor list with its own Opcao1 entry; both save paths in this form
    ''' write esocial_tabrisco as "0".
    ''' </summary>
    Private Sub lblEsocial_Tab23_FatoresRisco2_Click(sender As Object, e As EventArgs) Handles lblEsocial_Tab23_FatoresRisco2.Click

        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(20) = "ESOCIAL=23"       '  23
        mParaForm(80) = "1"                             'NOME
        mParaForm(82) = "0"
        mParaForm(83) = "0"

        mParaForm(12) = "e-Social:  Fatores de Risco"
        mParaForm(41) = "LISTSELE"
        '------------------------------------------------------------------------------------------
        ELop = ELop + 1
        Opcao1(ELop) = "EMPRESA_ESOCIAL_TAB23_FATOR_RISCO"
        w1s = "999999"
        LOAD_FrmLIST()
        '------------------------------------------------------------------------------------------
        LOAD_FrmLIST()
        FrmListx.Show()
        FrmListx.Focus()

    End Sub
End Class
