''' <summary>
''' Windows Forms screen where a user assembles a report definition (columns with widths, filters, a
''' classification, totals and formulas), then prints it, saves it as a TABTAB record or sends it to
''' a text or CSV file. Most buttons follow one pattern: they fill slots of the shared mParaForm
''' array, raise ELop by one, store an operation name in Opcao1(ELop), and then open a shared list,
''' text, formula or verba form that continues the work. ListCampos and ListEspaco are parallel
''' lists (column name and column width at the same index), and lblTotalEspaco2 holds their running
''' width total, so every edit touches all three together. Saved definitions go to TABTAB table 110
''' (reports) or 111 (files), under a new code one above the highest existing codigo.
''' </summary>
Public Class FrmGeraR
    Private Sub cmdCampos_Click(sender As Object, e As EventArgs) Handles cmdCampos.Click
        ' mParaForm slots are filled before LOAD_FrmLIST runs, and Opcao1(ELop) is set one level
        ' above the current ELop, so the list form opens already set for column picking
        ' (GERAR_CAMPOS).
        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "* ' TOP"
        mParaForm(4) = "560"
        mParaForm(20) = "GERAR_CAMPOS"
        mParaForm(11) = "Lannelor - Gerador de Relatórios"
        mParaForm(12) = "Colunas para Gerador de Relatório"
        mParaForm(41) = "LISTSELE"
        mParaForm(80) = ""
        ELop += 1
        Opcao1(ELop) = "GERAR_CAMPOS"
        Call LOAD_FrmLIST()
        FrmListx.Show()
        FrmListx.Focus()
    End Sub

    Private Sub CmdCamposLimpa_Click(sender As Object, e As EventArgs) Handles CmdCamposLimpa.Click
        ' The two parallel lists and the width total are cleared together, so names and widths
        ' stay matched index for index.
        FrmGeraRx.ListCampos.Items.Clear()
        FrmGeraRx.ListEspaco.Items.Clear()
        FrmGeraRx.lblTotalEspaco2.Text = ""
    End Sub

    Private Sub cmdCLA_Click(sender As Object, e As EventArgs) Handles cmdCLA.Click
        mParaForm(1) = "CENTRO"
        mParaForm(2) = "480"
        mParaForm(3) = "100"
        mParaForm(4) = "400"
        mParaForm(11) = "OPÇÕES DE CLASSIFICAÇÃO"
        mParaForm(12) = "Escolher uma Classificação"
        mParaForm(20) = "CLASSIFICACAO"
        mParaForm(41) = "LISTSELE"
        mParaForm(80) = "1"
        mParaForm(82) = "1"
        mParaForm(83) = "1"
        ' wClaOpcoes grows only in two-character pairs and always starts with 01 and 02. The
        ' 03/04, 05/06 and 07/08 pairs are added only when mPara1(2), mPara1(3) and mPara1(1) are
        ' "S". For example, with only mPara1(2) = "S", the result is 01 02 03 04 09 10 11 12 21 22
        ' 28 36 37 71 72 74 75 76 78 79 85 86 91. cmdImprimir later warns about 03/04 and 05/06
        ' under these same mPara1 flags.
        wClaOpcoes = "0102"
        If mPara1(2) = "S" Then wClaOpcoes += "0304"
        If mPara1(3) = "S" Then wClaOpcoes += "0506"
        If mPara1(1) = "S" Then wClaOpcoes += "0708"
        wClaOpcoes += "09101112"
        wClaOpcoes += "212228"
        wClaOpcoes += "3637"
        wClaOpcoes += "7172"
        wClaOpcoes += "747576"
        wClaOpcoes += "7879"
        wClaOpcoes += "8586"
        wClaOpcoes += "91"
        ELop += 1
        Opcao1(ELop) = "FRM400_CLASSIFICA"
        Call LOAD_FrmLIST()
        ' Preenche_Frm400_ListCLA runs after LOAD_FrmLIST, once wClaOpcoes is complete, so the
        ' list is filled from the finished option string.
        Call Preenche_Frm400_ListCLA()
        FrmListx.Show()
        FrmListx.Focus()
    End Sub

    Private Sub CmdFiltrosLimpa_Click(sender As Object, e As EventArgs) Handles CmdFiltrosLimpa.Click
        ' Only the filter list is cleared; columns and widths are left as they are.
        FrmGeraRx.ListFiltros.Items.Clear()
    End Sub

    Private Sub cmdFiltro_Click(sender As Object, e As EventArgs) Handles cmdFiltro.Click
        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(20) = "FILTRO"
        mParaForm(11) = "Lannelor - Gerador de Relatórios"
        mParaForm(12) = "FILTROS PARA GERADOR DE RELATÓRIOS"
        mParaForm(41) = "LISTSELE"
        mParaForm(82) = "0"
        mParaForm(83) = "0"
        ELop += 1
        Opcao1(ELop) = "GERAR_FILTROS"
        Call LOAD_FrmLIST()
        FrmListx.Show()
        FrmListx.Focus()
    End Sub

    Private Sub cmdFormula_Click(sender As Object, e As EventArgs) Handles cmdFormula.Click
        ' No mParaForm slots are set here; only the operation name GERAR_FORMULA is recorded
        ' before the formula form is loaded.
        ELop += 1
        Opcao1(ELop) = "GERAR_FORMULA"
        Call LOAD_FrmFormula1()
    End Sub

    Private Sub cmdTotais_Click(sender As Object, e As EventArgs) Handles cmdTotais.Click
        mParaForm(80) = "0"
        mParaForm(20) = "TOTAIS"
        mParaForm(11) = "Lannelor - Gerador de Relatórios"
        mParaForm(12) = "Colunas para Gerador de Relatório"
        mParaForm(41) = "LISTSELE"
        mParaForm(80) = "*"
        ' w1s is set to "999999" just before the totals list opens; whatever w1s held before is
        ' overwritten.
        w1s = "999999"
        ELop = ELop + 1
        Opcao1(ELop) = "GERAR_NOVOSTOTAIS"
        Call LOAD_FrmLIST()
        FrmListx.Show()
        FrmListx.Focus()
    End Sub

    Private Sub cmdVerbas_Click(sender As Object, e As EventArgs) Handles cmdVerbas.Click
        ' ELLocal/LocalPro gets the handler name, and Opcao1 gets GERAR_VERBAS, so the verba form
        ' knows it was opened from this screen for verbas and not for quantities (compare
        ' cmdQTD_Click).
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "FrmGeraR.cmdVerbas_Click"
        ELop += 1
        Opcao1(ELop) = "GERAR_VERBAS"
        FrmVerba0x.Show()
        FrmVerba0x.TxtVerba.Focus()
        ' The cmdLivre button on the verba form is hidden for this use.
        FrmVerba0x.cmdLivre.Visible = False
        FrmVerba0x.TxtVerba.Focus()
    End Sub

    Private Sub ListCampos_KeyDown(sender As Object, e As KeyEventArgs) Handles ListCampos.KeyDown
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "FrmGeraR.ListCampos_KeyDown"
        ' Delete removes the selected column and the width at the same index, then lowers the
        ' total by that width. The index is saved in wPos before the removal because SelectedIndex
        ' changes once the item is gone. For example, a total of 45 and a removed width of 10
        ' gives 35. Str puts a leading space before positive numbers, and Val reads that back
        ' correctly. With nothing selected, nothing happens.
        If e.KeyCode = Keys.Delete Then
            If ListCampos.SelectedIndex = -1 Then
            Else
                Dim wEspAtual, wPos, wEspList As Integer
                wPos = ListCampos.SelectedIndex
                ListCampos.Items.RemoveAt(ListCampos.SelectedIndex)
                wEspAtual = Val(lblTotalEspaco2.Text)
                ' The width is read by selecting the matching row in ListEspaco and taking its
                ' Text. Val returns 0 for empty or non-numeric text, so the total then stays the
                ' same.
                ListEspaco.SelectedIndex = wPos
                wEspList = Val(ListEspaco.Text)
                lblTotalEspaco2.Text = Str(wEspAtual - wEspList)
                ListEspaco.Items.RemoveAt(wPos)
            End If
        End If

    End Sub

    Private Sub ListEspaco_Click(sender As Object, e As EventArgs) Handles ListEspaco.Click
        ' The default button of this Yes/No prompt is Yes. On Yes, ListCampos is moved to the same
        ' index as the clicked width, so ListCampos.Text names the matching column for the title
        ' built below.
        Resposta = MsgBox("Deseja realmente ALTERAR o tamanho desta Coluna?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Mensagem 10056 - Alterar o Tamanho pode truncar a informação")
        If Resposta = vbYes Then
            ListCampos.SelectedIndex = ListEspaco.SelectedIndex
            mParaForm(11) = "Coluna: " & ListCampos.Text
            mParaForm(101) = "Tamanho Atual = " & ListEspaco.Text
            mParaForm(20) = "CAMPO1"
            ELop += 1
            Opcao1(ELop) = "GERAR_TAMANHO_COLUNA"
            ' The resize is handed to the text form under GERAR_TAMANHO_COLUNA. The current width
            ' goes in mParaForm(101) for display only; this handler does not change ListEspaco or
            ' the total.
            Call Configura_FrmTexto(0)
        End If
    End Sub

    Private Sub ListFiltros_KeyDown(sender As Object, e As KeyEventArgs) Handles ListFiltros.KeyDown
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "FrmGeraR.ListFiltros_KeyDown"
        ' Delete removes only the selected filter; with no selection the key is ignored.
        If e.KeyCode = Keys.Delete Then
            If ListFiltros.SelectedIndex = -1 Then
            Else
                ListFiltros.Items.RemoveAt(ListFiltros.SelectedIndex)
            End If
        End If
    End Sub


    Private Sub txtCabecalho_GotFocus(sender As Object, e As EventArgs) Handles txtCabecalho.GotFocus
        ' LocalHelp is set to this field's help key on entry. The white/Gainsboro swap used across
        ' this form marks the control that has focus.
        LocalHelp = "06-03=001"
        txtCabecalho.BackColor = Color.White
    End Sub

    Private Sub txtCabecalho_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCabecalho.KeyPress
        ' Escape does nothing here, and Enter moves on to txtDataBase.
        If e.KeyChar = Chr(27) Then
        ElseIf e.KeyChar = Chr(13) Then
            txtDataBase.Focus()
        End If
    End Sub

    Private Sub txtCabecalho_LostFocus(sender As Object, e As EventArgs) Handles txtCabecalho.LostFocus
        txtCabecalho.BackColor = Color.Gainsboro
    End Sub

    Private Sub txtDataBase_GotFocus(sender As Object, e As EventArgs) Handles txtDataBase.GotFocus
        LocalHelp = "06-03=002"
        txtDataBase.BackColor = Color.White
    End Sub

    Private Sub txtDataBase_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDataBase.KeyPress
        ' Escape goes back to txtCabecalho, and Enter does nothing, which is the reverse of
        ' txtCabecalho's keys.
        If e.KeyChar = Chr(27) Then
            txtCabecalho.Focus()
        ElseIf e.KeyChar = Chr(13) Then
        End If
    End Sub

    Private Sub txtDataBase_LostFocus(sender As Object, e As EventArgs) Handles txtDataBase.LostFocus
        txtDataBase.BackColor = Color.Gainsboro
    End Sub

    Private Sub cmdGravar_Imprimir_Click(sender As Object, e As EventArgs)
        ' A report name is required before anything is saved or printed.
        If RTrim(txtCabecalho.Text) = "" Then
            Call MSGBOX_ROTINA("2200", "Nome do Relatório")
            GoTo SAIDA
        End If
        If chkGravar.Checked = True Then
            TabTab = 110
            Call Leitura_TABTAB("", "acesso DESC")
            If xTabTab.Rows.Count > 0 Then
                xRow_TABTAB = xTabTab.Rows(0)
                w1 = xRow_TABTAB("codigo") + 1
            Else
                w1 = 1
            End If
            Call Gravacao_Gerador_Relatorio(w1)
        End If
        ' mParaForm(400), ELmLinhas and Cabec0 are reset just before Imprimir_Gerador_Relatorio,
        ' so each print run starts with fresh values.
        mParaForm(400) = "N"
        ELmLinhas = 0
        Cabec0 = 0
        Call Imprimir_Gerador_Relatorio()
SAIDA:
    End Sub

    Private Sub txtEspacoEntre_GotFocus(sender As Object, e As EventArgs) Handles txtEspacoEntre.GotFocus
        txtEspacoEntre.BackColor = Color.White
    End Sub

    Private Sub txtEspacoEntre_LostFocus(sender As Object, e As EventArgs) Handles txtEspacoEntre.LostFocus
        ' A blank spacing is replaced with 1 when the field is left, so a value is always present
        ' after the user leaves it. Unlike the other fields, the unfocused colour here is
        ' DarkGray.
        If RTrim(txtEspacoEntre.Text) = "" Then
            txtEspacoEntre.Text = "1"
        End If
        txtEspacoEntre.BackColor = Color.DarkGray
    End Sub

    Private Sub lblEspacoEntre1_Click(sender As Object, e As EventArgs) Handles lblEspacoEntre1.Click
        txtEspacoEntre.Focus()
    End Sub

    Private Sub cmdImprimir_Click(sender As Object, e As EventArgs) Handles cmdImprimir.Click
        ' The processing notice is turned on first, and the SAIDA label turns it off. Every exit,
        ' including each GoTo SAIDA, passes through that closing call.
        Call EvitaDUP_Aviso_em_Processamento(1, "")
        Frm001x.SendToBack()
        ' With all companies checked, the classification, date and name checks below are skipped
        ' and EvitaDUP_Todas_Empresas does the work. The chkTodasEmpresas handler also clears
        ' chkGravar, so nothing is saved on this path.
        If chkTodasEmpresas.Checked = True Then
            Call EvitaDUP_Todas_Empresas()
        Else
            Frm001x.SendToBack()
            ' ERRO collects every "No" answer. All three confirmations are asked before the single
            ' abort test, so the user may see more than one prompt before printing stops.
            ERRO = ""
            If mPara1(2) = "N" Then
                ' The first two characters of lblCla2 hold the chosen classification code. 03/04
                ' are questioned when mPara1(2) is "N", matching the flag that cmdCLA_Click uses
                ' to offer them. The default button here is No.
                If Mid(FrmGeraRx.lblCla2.Text, 1, 2) = "03" Or Mid(FrmGeraRx.lblCla2.Text, 1, 2) = "04" Then
                    Resposta = MsgBox("Classificação por Centro de Custo mas esta Empresa não Usa", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Mensagem 10390:  Imprimir assim mesmo?")
                    If Resposta = vbYes Then
                    Else
                        ERRO = "E"
                    End If
                End If
            End If
            If mPara1(3) = "N" Then
                If Mid(FrmGeraRx.lblCla2.Text, 1, 2) = "05" Or Mid(FrmGeraRx.lblCla2.Text, 1, 2) = "06" Then
                    Resposta = MsgBox("Classificação por Local de Trabalho mas esta Empresa não Usa", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Mensagem 10390:  Imprimir assim mesmo?")
                    If Resposta = vbYes Then
                    Else
                        ERRO = "E"
                    End If
                End If
            End If
            w1s = txtDataBase.Text
            Call Texto_NumeroTotal(w1s)
            ' Resultado is preset to "NII" before EntreDatas, so only a fresh "DENTRO" counts as
            ' inside the payroll period. Any other result leads to the confirmation prompt.
            Resultado = "NII"
            Call EntreDatas(CampoNumero, FolhaUSU_DataI, FolhaUSU_DataF)
            If Resultado <> "DENTRO" Then
                Resposta = MsgBox("Data Base do Gerador está fora do Período desta Folha.  CONFIRMA?", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "Mensagem 2223 - " & Frm200x.LBLFolhaAtual.Text)
                If Resposta = vbYes Then
                Else
                    ERRO = "E"
                End If
            End If
            If ERRO = "E" Then
                GoTo SAIDA
            End If
            ' The name check runs after the three confirmations, so a missing name is reported
            ' only once those have been answered Yes.
            If RTrim(txtCabecalho.Text) = "" Then
                Call MSGBOX_ROTINA("2200", "Nome do Relatório")
                GoTo SAIDA
            End If
            If chkGravar.Checked = True Then
                TabTab = 110
                ' When wwsNew(183) already holds a code, the old table-110 record under that code
                ' is deleted and rewritten under the same code. Otherwise the new code is the
                ' highest codigo plus one, stored in six-digit form; for example, a highest codigo
                ' of 41 gives 42, and an empty table gives 1.
                If wwsNew(183) <> "" Then
                    Call Gravacao_TABTAB_EXCLUSAO(0, 110, wwsNew(183))
                Else
                    Call Leitura_TABTAB("", "codigo DESC")
                    If xTabTab.Rows.Count > 0 Then
                        xRow_TABTAB = xTabTab.Rows(0)
                        w1 = xRow_TABTAB("codigo") + 1
                    Else
                        w1 = 1
                    End If
                    Call ZeroAntes(w1, 6)
                    wwsNew(183) = CampoZero
                End If
                ' Val turns the stored text code back into a number for saving.
                ' BANCODADOS_FECHAR_2022 is called only after a save, before printing starts.
                Call Gravacao_Gerador_Relatorio(Val(wwsNew(183)))
                Call BANCODADOS_FECHAR_2022("S", "S", "N")
            End If
            mParaForm(400) = "N"
            ELmLinhas = 0
            Cabec0 = 0
            Call Imprimir_Gerador_Relatorio()
        End If
SAIDA:
        Call EvitaDUP_Aviso_em_Processamento(0, "")
    End Sub

    Private Sub cmdVoltar_Click(sender As Object, e As EventArgs) Handles cmdVoltar.Click
        ' cmdGravar is hidden when leaving, and this form is hidden, not closed, before Frm200 is
        ' reloaded and shown.
        cmdGravar.Visible = False
        FrmGeraRx.Hide()
        Call Load_Frm200()
        Frm200x.Show()
        Frm200x.Focus()
    End Sub
    Private Sub cmdVoltar_GotFocus(sender As Object, e As EventArgs) Handles cmdVoltar.GotFocus
        cmdVoltar.BackColor = Color.White
    End Sub
    Private Sub cmdVoltar_LostFocus(sender As Object, e As EventArgs) Handles cmdVoltar.LostFocus
        cmdVoltar.BackColor = Color.Gainsboro
    End Sub
    Private Sub cmdCLA_GotFocus(sender As Object, e As EventArgs) Handles cmdCLA.GotFocus
        cmdCLA.BackColor = Color.White
    End Sub
    Private Sub cmdCLA_LostFocus(sender As Object, e As EventArgs) Handles cmdCLA.LostFocus
        cmdCLA.BackColor = Color.Gainsboro
    End Sub
    Private Sub cmdFiltro_GotFocus(sender As Object, e As EventArgs) Handles cmdFiltro.GotFocus
        cmdFiltro.BackColor = Color.White
    End Sub
    Private Sub cmdFiltro_LostFocus(sender As Object, e As EventArgs) Handles cmdFiltro.LostFocus
        cmdFiltro.BackColor = Color.Gainsboro
    End Sub
    Private Sub CmdFiltrosLimpa_GotFocus(sender As Object, e As EventArgs) Handles CmdFiltrosLimpa.GotFocus
        CmdFiltrosLimpa.BackColor = Color.White
    End Sub
    Private Sub CmdFiltrosLimpa_LostFocus(sender As Object, e As EventArgs) Handles CmdFiltrosLimpa.LostFocus
        CmdFiltrosLimpa.BackColor = Color.Gainsboro
    End Sub
    Private Sub cmdFormula_GotFocus(sender As Object, e As EventArgs) Handles cmdFormula.GotFocus
        cmdFormula.BackColor = Color.White
    End Sub
    Private Sub cmdFormula_LostFocus(sender As Object, e As EventArgs) Handles cmdFormula.LostFocus
        cmdFormula.BackColor = Color.Gainsboro
    End Sub
    Private Sub cmdImprimir_GotFocus(sender As Object, e As EventArgs) Handles cmdImprimir.GotFocus
        cmdImprimir.BackColor = Color.White
    End Sub
    Private Sub cmdImprimir_LostFocus(sender As Object, e As EventArgs) Handles cmdImprimir.LostFocus
        cmdImprimir.BackColor = Color.Gainsboro
    End Sub
    Private Sub cmdTotais_GotFocus(sender As Object, e As EventArgs) Handles cmdTotais.GotFocus
        cmdTotais.BackColor = Color.White
    End Sub
    Private Sub cmdTotais_LostFocus(sender As Object, e As EventArgs) Handles cmdTotais.LostFocus
        cmdTotais.BackColor = Color.Gainsboro
    End Sub
    Private Sub cmdVerbas_GotFocus(sender As Object, e As EventArgs) Handles cmdVerbas.GotFocus
        cmdVerbas.BackColor = Color.White
    End Sub
    Private Sub cmdVerbas_LostFocus(sender As Object, e As EventArgs) Handles cmdVerbas.LostFocus
        cmdVerbas.BackColor = Color.Gainsboro
    End Sub

    Private Sub cmdGravar_Click(sender As Object, e As EventArgs) Handles cmdGravar.Click
        If chkGravar.Checked = True Then
            ' TabTab is chosen by Opcao: 110 for report generation and 111 for file generation.
            ' With any other Opcao, TabTab keeps whatever value it had before.
            If Opcao = "GERADOR_RELATORIOS" Then
                TabTab = 110
            End If
            If Opcao = "GERADOR_ARQUIVOS" Then
                TabTab = 111
            End If
            ' Each save deletes the record under the previous code ww1(183), if there is one, and
            ' writes a new record under highest codigo plus one. ww1(183) then holds the new code,
            ' so the next save replaces it again.
            If ww1(183) > 0 Then
                Call ZeroAntes(ww1(183), 6)
                Call Gravacao_TABTAB_EXCLUSAO(0, TabTab, CampoZero)
            End If
            Call Leitura_TABTAB("", "codigo DESC")
            If xTabTab.Rows.Count > 0 Then
                xRow_TABTAB = xTabTab.Rows(0)
                w1 = xRow_TABTAB("codigo") + 1
            Else
                w1 = 1
            End If
            ww1(183) = w1
            Call Gravacao_Gerador_Relatorio(w1)
        End If
        ' k counts the checked separator options. The CheckedChanged handlers below keep at most
        ' one checked, so this test mostly catches the case where none is chosen. The definition
        ' above has already been saved even if this check then stops the export.
        k = 0
        If FrmGeraRx.chkTXT1.Checked = True Then
            k += 1
        End If
        If FrmGeraRx.chkTXT2.Checked = True Then
            k += 1
        End If
        If FrmGeraRx.chkTXT3.Checked = True Then
            k += 1
        End If
        If FrmGeraRx.chkTXT4.Checked = True Then
            k += 1
        End If
        ERRO = ""
        If k <> 1 Then
            ERRO = "E"
            MsgBox("Informe o que devo gravar entre cada campo", MsgBoxStyle.Information, "Mensagem 10220 - Gravaçao de Arquivo em TXT")
        End If
        If ERRO = "E" Then
            GoTo SAIDA
        End If
        Resposta = MsgBox("Relatório vai ser gravado para um Arquivo em Formato TXT", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "Mensagem 10183:  Gravando em Formato TXT - CONFIRMA?")
        If Resposta = vbNo Then
            GoTo SAIDA
        End If
        mParaForm(1) = "CENTRO"
        mParaForm(2) = "500"
        mParaForm(3) = "120"
        mParaForm(4) = "300"
        mParaForm(11) = "Local onde será Gravado o arquivo TEXTO"
        mParaForm(20) = "CAMPO1"
        mParaForm(101) = mParaForm(11)
        ' The suggested output path is C:\001\ followed by the report name with .TXT added; for
        ' example, the name FOLHA gives C:\001\FOLHA.TXT. The text form shows this path under
        ' GERADOR_ARQUIVO_TEXTO.
        mParaForm(102) = "C:\001\" & txtCabecalho.Text & ".TXT"
        mParaForm(103) = 80
        ELop += 1
        Opcao1(ELop) = "GERADOR_ARQUIVO_TEXTO"
        Call Configura_FrmTexto(0)
SAIDA:
    End Sub

    Private Sub chkTXT1_CheckedChanged(sender As Object, e As EventArgs) Handles chkTXT1.CheckedChanged
        ' Checking one separator option clears the other three. Unchecking one leaves the rest
        ' alone, so zero checked is possible.
        If chkTXT1.Checked = True Then
            chkTXT2.Checked = False
            chkTXT3.Checked = False
            chkTXT4.Checked = False
        End If
    End Sub
    Private Sub chkTXT2_CheckedChanged(sender As Object, e As EventArgs) Handles chkTXT2.CheckedChanged
        If chkTXT2.Checked = True Then
            chkTXT1.Checked = False
            chkTXT3.Checked = False
            chkTXT4.Checked = False
        End If
    End Sub
    Private Sub chkTXT3_CheckedChanged(sender As Object, e As EventArgs) Handles chkTXT3.CheckedChanged
        If chkTXT3.Checked = True Then
            chkTXT1.Checked = False
            chkTXT2.Checked = False
            chkTXT4.Checked = False
        End If
    End Sub
    Private Sub chkTXT4_CheckedChanged(sender As Object, e As EventArgs) Handles chkTXT4.CheckedChanged
        If chkTXT4.Checked = True Then
            chkTXT1.Checked = False
            chkTXT2.Checked = False
            chkTXT3.Checked = False
        End If
    End Sub

    Private Sub cmdApagar_Click(sender As Object, e As EventArgs) Handles cmdApagar.Click
        If Opcao = "GERADOR_RELATORIOS" Then
            TabTab = 110
        End If
        If Opcao = "GERADOR_ARQUIVOS" Then
            TabTab = 111
        End If
        ' MSGBOX_ROTINA is expected to leave the user's answer in Resposta, which is read on the
        ' next line. Without a saved code (ww1(183) = 0), nothing is deleted and the form stays
        ' open.
        Call MSGBOX_ROTINA("1022", Opcao)
        If Resposta = vbYes Then
            If ww1(183) > 0 Then
                Call ZeroAntes(ww1(183), 6)
                Call Gravacao_TABTAB_EXCLUSAO(0, TabTab, CampoZero)
                FrmGeraRx.Hide()
                Call Load_Frm200()
            End If
        End If
    End Sub

    Private Sub chkPaisagem_CheckedChanged(sender As Object, e As EventArgs) Handles chkPaisagem.CheckedChanged
        ' The landscape choice is mirrored onto FrmPRINTx and sets the lines per page: 57 in
        ' landscape, 95 in portrait.
        If chkPaisagem.Checked = True Then
            FrmPRINTx.chkPaisagem.Checked = True
            Qtd_Linhas_Papel = 57
        Else
            FrmPRINTx.chkPaisagem.Checked = False
            Qtd_Linhas_Papel = 95
        End If
    End Sub

    Private Sub cmdColunaFixa_Click(sender As Object, e As EventArgs) Handles cmdColunaFixa.Click
        mParaForm(1) = "CENTRO"
        mParaForm(2) = "500"
        mParaForm(3) = "120"
        mParaForm(4) = "250"
        mParaForm(11) = "Atencão --- >  CABEÇALHO da Coluna Fixa"
        mParaForm(20) = "CAMPO1"
        mParaForm(101) = mParaForm(11)
        mParaForm(102) = ""
        mParaForm(103) = 20
        ' wwsNew(123) is cleared before the prompt so that a "VALOR" from an earlier fixed column
        ' does not carry over on a "No". No is the default button, so the column is not summed
        ' unless the user picks Yes.
        wwsNew(123) = ""
        Resposta = MsgBox("Esta Coluna Fixa é um VALOR (neste caso vamos Somar)", MsgBoxStyle.Information + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Mensagem 10452: Coluna Fixa - Valor para Somar?")
        If Resposta = vbYes Then
            wwsNew(123) = "VALOR"
        End If
        ELop += 1
        Opcao1(ELop) = "GERADOR_ARQUIVO_TEXTO_COLUNAFIXA_CABEC"
        ' The header text, up to the value in mParaForm(103), is entered in the text form under
        ' GERADOR_ARQUIVO_TEXTO_COLUNAFIXA_CABEC.
        Call Configura_FrmTexto(0)

    End Sub

    Private Sub chkTodasEmpresas_CheckedChanged(sender As Object, e As EventArgs) Handles chkTodasEmpresas.CheckedChanged
        ' Selecting all companies turns off saving, because the all-companies print path never
        ' saves the definition.
        If chkTodasEmpresas.Checked = True Then
            chkGravar.Checked = False
        End If
    End Sub

    Private Sub cmdQTD_Click(sender As Object, e As EventArgs) Handles cmdQTD.Click
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "FrmGeraR.cmdQtd_Click"
        ELop += 1
        ' This is the same flow as cmdVerbas_Click, except Opcao1 is GERAR_VERBAS_QTD, so the
        ' verba form can handle the pick as a quantity.
        Opcao1(ELop) = "GERAR_VERBAS_QTD"
        FrmVerba0x.Show()
        FrmVerba0x.TxtVerba.Focus()
        FrmVerba0x.cmdLivre.Visible = False
        FrmVerba0x.TxtVerba.Focus()

    End Sub

    Private Sub cmdExcel_Click(sender As Object, e As EventArgs) Handles cmdExcel.Click

        ' Saving and separator validation work exactly as in cmdGravar_Click, including the new
        ' code on every save.
        If chkGravar.Checked = True Then
            If Opcao = "GERADOR_RELATORIOS" Then
                TabTab = 110
            End If
            If Opcao = "GERADOR_ARQUIVOS" Then
                TabTab = 111
            End If
            If ww1(183) > 0 Then
                Call ZeroAntes(ww1(183), 6)
                Call Gravacao_TABTAB_EXCLUSAO(0, TabTab, CampoZero)
            End If
            Call Leitura_TABTAB("", "codigo DESC")
            If xTabTab.Rows.Count > 0 Then
                xRow_TABTAB = xTabTab.Rows(0)
                w1 = xRow_TABTAB("codigo") + 1
            Else
                w1 = 1
            End If
            ww1(183) = w1
            Call Gravacao_Gerador_Relatorio(w1)
        End If
        k = 0
        If FrmGeraRx.chkTXT1.Checked = True Then
            k += 1
        End If
        If FrmGeraRx.chkTXT2.Checked = True Then
            k += 1
        End If
        If FrmGeraRx.chkTXT3.Checked = True Then
            k += 1
        End If
        If FrmGeraRx.chkTXT4.Checked = True Then
            k += 1
        End If
        ERRO = ""
        If k <> 1 Then
            ERRO = "E"
            MsgBox("Informe o que devo gravar entre cada campo", MsgBoxStyle.Information, "Mensagem 10220 - Gravaçao de Arquivo em CVS")
        End If
        If ERRO = "E" Then
            GoTo SAIDA
        End If
        Resposta = MsgBox("Relatório vai ser gravado para um Arquivo em Formato CVS", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "Mensagem 10183:  Gravando em Formato CVS - CONFIRMA?")
        If Resposta = vbNo Then
            GoTo SAIDA
        End If
        mParaForm(1) = "CENTRO"
        mParaForm(2) = "500"
        mParaForm(3) = "120"
        mParaForm(4) = "300"
        mParaForm(11) = "Local onde será Gravado o arquivo TEXTO"
        mParaForm(20) = "CAMPO1"
        mParaForm(101) = mParaForm(11)
        ' Only the suggested extension (.CVS) and the message texts differ from the TXT export.
        ' The same GERADOR_ARQUIVO_TEXTO operation name continues the export.
        mParaForm(102) = "C:\001\" & txtCabecalho.Text & ".CVS"
        mParaForm(103) = 80
        ELop += 1
        Opcao1(ELop) = "GERADOR_ARQUIVO_TEXTO"
        Call Configura_FrmTexto(0)
SAIDA:
    End Sub
End Class
