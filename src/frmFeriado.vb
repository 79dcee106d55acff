''' <summary>
''' Drives a holiday maintenance screen whose menu handlers set shared state (Opcao, TabTab, the
''' Timer flags and messages, and the mParaForm parameter slots) before opening the shared selection
''' list FrmListx or the print form FrmPRINTx. A holiday is typed into txtData either as DDMM,
''' repeating every year, or as DDMMAAAA, depending on chkTipoData, and can be tied to one city
''' shown in lblCidade2. cmdGravar turns that into a key of date digits plus a six-character city
''' code and then inserts or updates a tabtab row with tabela '006'; Opcao decides which of the two
''' happens. Each handler that pushes its name onto LocalPro through ELLocal pops it again before
''' returning.
''' </summary>
Public Class FrmFeriado

    ''' <summary>
    ''' Shows the format hint for the chosen date type and, for the yearly DDMM form, limits txtData
    ''' to four characters; the other branch leaves MaxLength as it was.
    ''' </summary>
    Public Sub chkTipoData_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Timer1x = 1
        If chkTipoData.Checked Then
            wwTimer1x = _
             "Data do Feriado:  Formato DDMM --> Repetido na mesma data todos os anos.  " & _
             "Exemplo: 25/12"
            txtData.MaxLength = 4
        Else
            wwTimer1x = _
             "Data do Feriado:  Formato DDMMAAAA.  " & _
             "Exemplo: Sexta-Feira Santa que todos os anos cai em um dia diferente"
        End If
        txtData.Focus()
    End Sub
    Sub ListSindicatos_GotFocus( _
        ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Pushes this handler's name onto the LocalPro trace; the decrement and the clamp at zero
        ' below undo the push, the same pattern the other handlers follow.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "FrmFeriados = ListSindicatos/GotFocus"
        Timer1x = 0
        Timer2x = 0
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then
            ELLocal = 0
        End If
    End Sub
    ''' <summary>
    ''' Puts the form in insert mode: Opcao = CAD_FERIADO_INC later makes cmdGravar issue an INSERT
    ''' and send focus back to txtData for the next entry.
    ''' </summary>
    Private Sub Menu_Feriado_Incluir_Click( _
        ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles Menu_FrmFeriado_Incluir.Click

        Opcao = "CAD_FERIADO_INC"
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "FrmFeriados = Menu_Feriado_Incluir"
        Timer1x = 0
        Timer2x = 1
        wwTimer2x = "INCLUINDO"
        Timer3x = 1
        wwTimer3x = "1-7-8-1"
        TabTab = 6
        Preenche_FrmFeriado_ListFeriados()
        Limpa_FrmFeriado()
        Posicao_FrmFeriado(1)
        txtData.Focus()

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then
            ELLocal = 0
        End If
    End Sub
    ''' <summary>
    ''' Both branches set MaxLength here, so focusing the box always matches its limit to the
    ''' checkbox: 4 for DDMM, 8 for DDMMAAAA.
    ''' </summary>
    Private Sub txtData_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles txtData.GotFocus

        txtData.BackColor = Color.White
        Timer1x = 1
        LocalHelp = "1-7-7=011"
        If chkTipoData.Checked Then
            wwTimer1x = _
             "Data do Feriado:  Formato DDMM --> Repetido na mesma data todos os anos.  " & _
             "Exemplo: 25/12"
            txtData.MaxLength = 4
        Else
            wwTimer1x = _
             "Data do Feriado:  Formato DDMMAAAA.  " & _
             "Exemplo: Sexta-Feira Santa que todos os anos cai em um dia diferente"
            txtData.MaxLength = 8
        End If
    End Sub
    ''' <summary>
    ''' Only moves focus to txtData, whose GotFocus handler then refreshes the hint and MaxLength
    ''' for the new checkbox state.
    ''' </summary>
    Private Sub chkTipoData_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTipoData.CheckedChanged
        txtData.Focus()
    End Sub
    Private Sub txtData_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles txtData.LostFocus

        txtData.BackColor = Color.Gainsboro

    End Sub
    ''' <summary>
    ''' Esc (27) moves focus to the holiday list. Enter (13) stores the format in wwsNew(0) and the
    ''' trimmed text in wwsNew(1), then shows the city labels unless ERRO is "E".
    ''' </summary>
    Private Sub txtData_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
     Handles txtData.KeyPress

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "FrmTabTab = txtData/KeyPress"
        If e.KeyChar = Chr(27) Then
            ListFeriados.Focus()
        ElseIf e.KeyChar = Chr(13) Then
            ' A trimmed length other than 4 or 8 leaves wwsNew(0) holding whatever it held before.
            If Len(RTrim(txtData.Text)) = 4 Then
                wwsNew(0) = "DDMM"
            ElseIf Len(RTrim(txtData.Text)) = 8 Then
                wwsNew(0) = "DDMMAAAA"
            End If
            wwsNew(1) = RTrim(txtData.Text)
            If ERRO = "E" Then
                txtData.Focus()
            Else
                lblCidade1.Visible = True
                lblCidade2.Visible = True
            End If
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then
            ELLocal = 0
        End If
    End Sub

    ''' <summary>
    ''' Puts the form in edit mode and opens FrmListx to pick the holiday. cmdVoltar becomes
    ''' &amp;Cancelar, so cmdVoltar_Click clears the form instead of leaving it.
    ''' </summary>
    Private Sub Menu_FrmFeriado_Alterar_Click( _
        ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles Menu_FrmFeriado_Alterar.Click

        Opcao = "CAD_FERIADO_ALT"
        Timer1x = 0
        Timer2x = 1
        wwTimer2x = "ALTERANDO"
        TabTab = 6
        wwTimer3x = "1-7-8-2"
        cmdMostrar.Visible = True

        Ordem_Servico()
        Posicao_FrmFeriado(0)
        Preenche_FrmFeriado_ListFeriados()
        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(20) = "tabtab"
        mParaForm(11) = "Lannelor: Listagem dos FERIADOS"
        mParaForm(12) = "Escolha o FERIADO para ALTERAR"
        mParaForm(41) = "LISTSELE"
        mParaForm(80) = "1"
        mParaForm(82) = "0"
        mParaForm(83) = "0"
        cmdVoltar.Text = "&Cancelar"
        FrmListx.Visible = True
        FrmListx.Activate()
        LOAD_FrmLIST()
        FrmListx.Focus()

    End Sub

    ''' <summary>
    ''' Sets Opcao = TABTAB_DES and opens FrmListx with slots 80, 82 and 83 set to 0, 2, 2, instead
    ''' of the 1, 0, 0 used for editing; cmdGravar's SQL branches handle only the insert and edit
    ''' options.
    ''' </summary>
    Private Sub Menu_FrmFeriado_Desativar_Click( _
     ByVal sender As System.Object, ByVal e As System.EventArgs) _
     Handles Menu_FrmFeriado_Desativar.Click

        Opcao = "TABTAB_DES"
        Timer1x = 0
        Timer2x = 1
        wwTimer2x = "DESATIVANDO"
        TabTab = 6
        wwTimer3x = "1-7-8-3"
        cmdGravar.Text = "&GRAVAR  DESATIVAÇÃO"

        Ordem_Servico()
        Posicao_FrmFeriado(0)

        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(20) = "TABTAB"
        mParaForm(11) = "Lannelor: Listagem dos FERIADOS DESATIVADOS"
        mParaForm(12) = "Escolha o(s) FERIADO(S) para DESATIVAR"
        mParaForm(41) = "LISTSELE"
        mParaForm(80) = "0"
        mParaForm(82) = "2"
        mParaForm(83) = "2"
        FrmListx.Visible = True
        FrmListx.Activate()
        LOAD_FrmLIST()

        FrmListx.Focus()

    End Sub

    ''' <summary>
    ''' Builds the print lines: Preenche_Matriz_TABTAB fills mselTABTAB up to ELtabtab, and each
    ''' entry is written to mLinhas(ELmLinhas) after a Nova_Linha call, starting from ELmLinhas = 0.
    ''' </summary>
    Private Sub Menu_Feriado_Listagem_Click( _
     ByVal sender As System.Object, ByVal e As System.EventArgs) _
     Handles Menu_FrmFeriado_Listagem.Click

        Opcao = "CAD_FERIADO_LIS"
        Timer1x = 0
        Timer2x = 1
        wwTimer2x = "LISTAGEM"
        Timer3x = 1
        wwTimer3x = "1-7-8-3"

        Cabec0 = 0
        Cabec1 = "Relacao dos Feriados"
        Cabec2 = "ACESSO   D A T A"
        Cabec3 = "*"

        Posicao_FrmFeriado(0)
        TabTab = 6

        Preenche_Matriz_TABTAB("ATIVOS", "S", "N", "nome", "nome DESC")
        ELmLinhas = 0
        ' When ELtabtab is 0 the loop does not run and the listing has no lines.
        For z = 1 To ELtabtab
            Nova_Linha()
            mLinhas(ELmLinhas) = mselTABTAB(z)
        Next
        ' Opcao switches to CAD_FERIADO_LISTA only after the lines are built, before
        ' Preenche_FrmPrint runs and the print form is shown.
        Opcao = "CAD_FERIADO_LISTA"
        mParaForm(400) = "VOLTAR_PARA_CA"
        Preenche_FrmPrint(0, 0, "", "", "", "", "")
        FrmPRINTx.Show()
        FrmPRINTx.Activate()
        FrmPRINTx.Focus()

    End Sub
    ''' <summary>
    ''' Mirrors the deactivation handler, with Opcao = TABTAB_REA, its own titles and the log code
    ''' 1-7-8-4.
    ''' </summary>
    Private Sub Menu_FrmFeriado_Reativar_Click( _
        ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles Menu_FrmFeriado_Reativar.Click

        Opcao = "TABTAB_REA"
        Timer1x = 0
        Timer2x = 1
        wwTimer2x = "REATIVANDO"
        TabTab = 6
        wwTimer3x = "1-7-8-4"

        Ordem_Servico()
        Posicao_FrmFeriado(0)

        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(20) = "TABTAB"
        mParaForm(11) = "Lannelor: Listagem dos FERIADOS ATIVOS"
        mParaForm(12) = "Escolha o(s) FERIADO(S) para REATIVAR"
        mParaForm(41) = "LISTSELE"
        mParaForm(80) = "0"
        mParaForm(82) = "2"
        mParaForm(83) = "2"
        FrmListx.Visible = True
        FrmListx.Activate()
        LOAD_FrmLIST()
        FrmListx.Focus()

    End Sub

    ''' <summary>
    ''' Refills the list and then toggles it together with its label; when the refill leaves
    ''' ELtabtab at zero, visibility stays as it was.
    ''' </summary>
    Private Sub cmdMostrar_Click( _
     ByVal sender As System.Object, ByVal e As System.EventArgs) _
     Handles cmdMostrar.Click

        TabTab = 6
        Preenche_FrmFeriado_ListFeriados()
        If ELtabtab > 0 Then
            If ListFeriados.Visible Then
                LBLFeriado.Visible = False
                ListFeriados.Visible = False
            Else
                LBLFeriado.Visible = True
                ListFeriados.Visible = True
            End If
        End If

    End Sub
    ''' <summary>
    ''' Acts as a toggle. With no city in lblCidade2 it opens FrmListx over the cities (TabTab = 1)
    ''' and registers CIDADE_PARA_FERIADO on the Opcao1 stack. With a city already shown it clears
    ''' the link and restores the button caption.
    ''' </summary>
    Private Sub cmdCidade_Click( _
    ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles cmdCidade.Click

        Dim z5 As Integer

        ' When parameter 3 is N, only an explanatory message is shown and nothing is linked.
        If mPara1(3) = "N" Then
            MsgBox("Vincular um Feriado a uma cidade só tem sentido se a empresa usa" & Chr(10) & _
                   "Local de Trabalho (Parâmetro 3 = S) no Cadastro do Funcionário." & Chr(10) & Chr(10) & _
                   "No cálculo do Repouso Remunerado é verificado se a cidade do Feriado" & Chr(10) & _
                   "é a mesma do Local de Trabalho do Funcionário.", MsgBoxStyle.Information, "Mensagem 10324:  VINCULAR UM FERIADO A UMA CIDADE")
        Else
            If RTrim(lblCidade2.Text) = "" Then
                TabTab = 1
                ELop = ELop + 1
                Opcao1(ELop) = "CIDADE_PARA_FERIADO"
                mParaForm(20) = "tabtab"
                mParaForm(1) = "CENTRO"
                mParaForm(2) = "*"
                mParaForm(3) = "50"
                mParaForm(4) = "*"
                If TabTab = 1 Then
                    mParaForm(11) = "Lannelor: Listagem das CIDADES"
                    mParaForm(12) = "Escolha a CIDADE do FERIADO"
                End If
                mParaForm(41) = "LISTSELE"
                mParaForm(80) = "1"
                mParaForm(82) = "0"
                mParaForm(83) = "0"
                FrmListx.Visible = True
                FrmListx.Activate()
                ' Acesso_TABTAB is kept around LOAD_FrmLIST and put back afterwards, so the
                ' holiday row chosen for editing stays the target of cmdGravar's UPDATE.
                z5 = Acesso_TABTAB
                LOAD_FrmLIST()
                Acesso_TABTAB = z5
                FrmListx.Focus()
            Else
                lblCidade2.Text = ""
                cmdCidade.Text = "VINCULAR  uma  CIDADE  ao  FERIADO"
            End If
        End If

    End Sub
    Private Sub ListFeriados_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListFeriados.GotFocus

        Timer1x = 1
        wwTimer1x = "Listagem apenas para visualizar os Feriados.  Para alguma ação clique no menu do topo"

    End Sub
    Private Sub cmdGravar_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) _
     Handles cmdGravar.GotFocus

    End Sub
    ''' <summary>
    ''' Builds the stored key in wwsNew(2), checks it with Teste_Erro_FrmFeriado, writes the row,
    ''' logs it and resets the form. ERRO is cleared first, so only an error raised during this
    ''' click stops the write.
    ''' </summary>
    Private Sub cmdGravar_Click( _
     ByVal sender As System.Object, _
     ByVal e As System.EventArgs) _
    Handles cmdGravar.Click

        Dim Cidade As String
        Dim z5 As Integer

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "FrmFeriado = cmdGravar"
        ERRO = ""
        Texto_Numero(txtData.Text)

        ' Reorders the digits from day-first to year-first. With CampoNumero 2512 in yearly mode
        ' this gives 99991225; with 25122024 it gives 20241225.
        If chkTipoData.Checked Then
            wwsNew(2) = "9999" & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
        Else
            wwsNew(2) = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
        End If
        ' The first six characters of lblCidade2 are taken as the city code. With no city the
        ' suffix is -000000, so 25/12 for all cities is stored as 99991225-000000.
        If RTrim(lblCidade2.Text) = "" Then
            wwsNew(2) = wwsNew(2) & "-000000"
        Else
            wwsNew(2) = wwsNew(2) & "-" & Mid(lblCidade2.Text, 1, 6)
        End If

        If ERRO <> "E" Then
            ' Acesso_TABTAB is saved and restored around the check because the UPDATE below uses
            ' it to find the row.
            z5 = Acesso_TABTAB
            Teste_Erro_FrmFeriado(999)
            Acesso_TABTAB = z5

            If ERRO <> "E" Then
                wwsNew(1) = "0"
                CampoZero = "006"
                If Opcao = "CAD_FERIADO_INC" Then
                    ' Single quotes in the key are doubled so they stay inside the SQL literal.
                    ' New rows are inserted with situacao 'A' and codigo '0'.
                    SQLTEXTO = "INSERT INTO tabtab (tabela, situacao, codigo, nome) VALUES (" & _
                     "'" & CampoZero & "','A','0','" & Replace(wwsNew(2), "'", "''") & "')"
                    ww2s = "Inclusao de Feriado: "
                ElseIf Opcao = "CAD_FERIADO_ALT" Then
                    SQLTEXTO = _
                     "UPDATE tabtab set nome = '" & Replace(wwsNew(2), "'", "''") & "' WHERE acesso = " & Str(Acesso_TABTAB)
                    ww2s = "Alteracao de Feriado: "
                End If
                Gravacao_BANCODADOS(SQLTEXTO, "tabtab", "folhafix")
                ' BarraData receives the eight date digits before the log line is built from wd.
                ' The log records TODAS when no city is linked.
                BarraData(Mid(wwsNew(2), 1, 8), "I")
                If RTrim(lblCidade2.Text) = "" Then
                    Cidade = "TODAS"
                Else
                    Cidade = lblCidade2.Text
                End If
                Gravacao_LOG(wwTimer3x, "0", ww2s & wd & "  -  Cidade: " & Cidade)
                Limpa_FrmFeriado()
                Preenche_FrmFeriado_ListFeriados()
                ' After an insert the user can type the next date at once; after an edit the
                ' selection list reopens for another pick.
                If Opcao = "CAD_FERIADO_INC" Then
                    txtData.Focus()
                ElseIf Opcao = "CAD_FERIADO_ALT" Then
                    Posicao_FrmFeriado(0)
                    mParaForm(20) = "tabtab"
                    mParaForm(11) = "Lannelor: Listagem dos FERIADOS"
                    mParaForm(12) = "Escolha o FERIADO para ALTERAR"
                    mParaForm(41) = "LISTSELE"
                    mParaForm(80) = "1"
                    mParaForm(82) = "0"
                    mParaForm(83) = "0"
                    FrmListx.Visible = True
                    FrmListx.Activate()
                    LOAD_FrmLIST()
                    FrmListx.Focus()
                End If
            Else
                txtData.Focus()
            End If
            ' Runs whenever the date was parsed without error. The hint, the main message label
            ' and the Voltar caption are reset even when Teste_Erro_FrmFeriado reported an error.
            wwTimer1x = ""
            Timer1x = 0
            Frm200x.LBLMENSAG.Text = ""
            cmdVoltar.Text = "Voltar para" & Chr(13) & Chr(10) & "Tela Principal"
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then
            ELLocal = 0
        End If
    End Sub

    Private Sub cmdGravar_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) _
     Handles cmdGravar.LostFocus

    End Sub

    ''' <summary>
    ''' The caption decides the action. With the accelerator removed, &amp;Cancelar starts with
    ''' Canc, so the click only leaves edit mode and restores the normal caption. Any other caption
    ''' hides this form and returns to Frm200x after Load_Frm200.
    ''' </summary>
    Private Sub cmdVoltar_Click( _
         ByVal sender As System.Object, _
         ByVal e As System.EventArgs) _
        Handles cmdVoltar.Click

        Limpa_FrmFeriado()
        gbForm.Visible = False
        If Mid(Replace(cmdVoltar.Text, "&", ""), 1, 4) = "Canc" Then
            wwTimer1x = ""
            Timer1x = 0
            Frm200x.LBLMENSAG.Text = ""
            cmdVoltar.Text = "Voltar para" & Chr(13) & Chr(10) & "Tela Principal"
        Else
            FrmFeriadox.Hide()
            Load_Frm200()
            Frm200x.Show()
            Frm200x.Focus()
        End If

    End Sub
    ''' <summary>
    ''' Highlights the button while it has focus; the LostFocus handler below restores Gainsboro,
    ''' the same pair of colours txtData uses.
    ''' </summary>
    Private Sub cmdVoltar_GotFocus( _
     ByVal sender As System.Object, _
     ByVal e As System.EventArgs) _
    Handles cmdVoltar.GotFocus

        cmdVoltar.BackColor = Color.White

    End Sub
    Private Sub cmdVoltar_LostFocus( _
     ByVal sender As System.Object, _
     ByVal e As System.EventArgs) _
    Handles cmdVoltar.LostFocus

        cmdVoltar.BackColor = Color.Gainsboro

    End Sub

End Class
