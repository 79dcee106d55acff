''' <summary>
''' A Windows Forms screen that maintains one shared lookup table, tabtab, whose rows are told apart
''' by the table number in TabTab: cities, neighborhoods, salary raise reasons, verba complements,
''' workplaces, absence justifications, transport voucher types and health plan operators. Menu
''' handlers set the operation in Opcao, help codes and picker parameters in mParaForm, and then
''' open FrmListx to pick entries. The entry boxes move focus on Enter and Escape and turn white
''' while focused. cmdGravar validates the input, builds codigo, nome and textomemo, runs an INSERT
''' or an UPDATE, writes a log line, and then either returns to the screen recorded on the Opcao1
''' stack (top index ELop) or stays ready for the next entry. State passes through module-level
''' variables rather than parameters, so TabTab, Opcao and ELop must be set before a handler uses
''' them; Implantando drives a first-time setup sequence through cities, neighborhoods and the first
''' company.
''' </summary>
Public Class FrmTabTab
    ''' <summary>
    ''' Turns a mouse click on the list into an Enter keystroke sent to the focused control, so
    ''' choosing with the mouse follows the same keyboard path as pressing Enter.
    ''' </summary>
    Private Sub ListTAB_Click(sender As Object, e As EventArgs) Handles ListTAB.Click
        SendKeys.Send("{ENTER}")
    End Sub
    Private Sub txtTAB1_GotFocus(sender As Object, e As EventArgs) Handles txtTAB1.GotFocus
        txtTAB1.BackColor = Color.White
        txtTAB1.MaxLength = Val(mParaTAB(1))
        Timer1x = 1
        ' ListTAB shrinks to 349x214 whenever an entry box gets focus; the Show button and the
        ' post-alter path widen it again to 469x186.
        ListTAB.Size = New System.Drawing.Size(349, 214)
        ' The same form serves every table, so the city-only hint, help code, link label and
        ' hidden extra button are set for table 1, and the link is hidden again for any other
        ' table.
        If TabTab = 1 Then
            wwTimer1x = "Código da Cidade - Use o Código da RAIS"
            LocalHelp = "1-7-C-1=001"
            lblExtra.Text = "Tabela de Municípios usada no Programa RAIS - Veja LINK acima"
            cmdExtra.Visible = False
            LinkLabel1.Visible = True
            LinkLabel1.Text = "http://www.ibge.gov.br/home/geociencias/areaterritorial/area.shtm"
        Else
            LinkLabel1.Visible = False
        End If
        ' Voucher types (21) get their own hint, which is replaced below when the table has no
        ' code field.
        If TabTab = 21 Then wwTimer1x = "Código do VT:  Exemplo: A ou A1"
        ' A "0" in mParaTAB(1) marks a table without a typed code field (see the insert path in
        ' cmdGravar), so the hint for this box becomes "***".
        If mParaTAB(1) = "0" Then wwTimer1x = "***"
    End Sub
    Private Sub ListTAB_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ListTAB.KeyPress
        ' ELLocal and LocalPro form a running trace: each logging handler raises the index and
        ' stores its own name in that slot, and cmdGravar lowers the index again before some of
        ' its early exits.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "FrmTabTab = ListTAB/KeyPress"
    End Sub
    Private Sub txtTAB1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTAB1.KeyPress
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "FrmTabTab = txtTAB1/KeyPress"
        ' Escape hides the entry group, the save and show buttons and the message, then returns
        ' focus to ListTAB; Enter moves on to the name box.
        If e.KeyChar = ChrW(27) Then
            If Opcao = "TABTAB_INC" Then
                gb1.Visible = False
                cmdGravar.Visible = False
                cmdMostrar.Visible = False
                lblMensag.Visible = False
                gbForm.Visible = False
            Else
                gb1.Visible = False
                cmdGravar.Visible = False
                cmdMostrar.Visible = False
                lblMensag.Visible = False
                gbForm.Visible = False
            End If
            ListTAB.Focus()
        ElseIf e.KeyChar = ChrW(13) Then
            txtTAB2.Focus()
        End If
    End Sub
    Private Sub txtTAB1_LostFocus(sender As Object, e As EventArgs) Handles txtTAB1.LostFocus
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "FrmTabTab = txtTAB1/LostFocus"
        ' For cities the typed code is replaced with the value Texto_NumeroTotal leaves in
        ' CampoNumero before the box loses its highlight; other tables keep the text as typed.
        If TabTab = 1 Then
            Texto_NumeroTotal(txtTAB1.Text)
            txtTAB1.Text = CampoNumero
        End If
        txtTAB1.BackColor = Color.Gainsboro
    End Sub
    ''' <summary>
    ''' Follows the same pattern as txtTAB1: white while focused, length from mParaTAB(2), and a
    ''' narrow list; the hint in wwTimer1x is picked by table number, and a table without a case
    ''' keeps the hint set before.
    ''' </summary>
    Private Sub txtTAB2_GotFocus(sender As Object, e As EventArgs) Handles txtTAB2.GotFocus
        txtTAB2.BackColor = Color.White
        txtTAB2.MaxLength = Val(mParaTAB(2))
        ListTAB.Size = New System.Drawing.Size(349, 214)
        Timer1x = 1
        If TabTab = 1 Then
            wwTimer1x = "Nome da Cidade"
            LocalHelp = "1-7-C-1=002"
        End If
        If TabTab = 2 Then wwTimer1x = "Nome do Bairro"
        If TabTab = 9 Then wwTimer1x = "Nome do Local de Trabalho"
        If TabTab = 21 Then wwTimer1x = "Código do Vale Transporte.  Exemplo: A1 "
        If TabTab = 22 Then wwTimer1x = "Razão Social da Operadora de Plano de Saude"
    End Sub
    Private Sub txtTAB2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTAB2.KeyPress
        If e.KeyChar = ChrW(27) Then
            ' Escape goes back to the code box only for a new entry (Acesso_TABTAB is 0) in a
            ' table that has a code field (mParaTAB(1) above 0); otherwise, for example while
            ' editing an entry picked from the list, it returns to ListTAB.
            If Acesso_TABTAB = 0 And Val(mParaTAB(1)) > 0 Then
                txtTAB1.Focus()
            Else
                ListTAB.Focus()
            End If
        ElseIf e.KeyChar = ChrW(13) Then
            ' Enter moves to the extra field a table needs before saving: the CNPJ box for
            ' operators (22), the description box for workplaces (9), and the save button for the
            ' rest.
            If TabTab = 22 Then
                txtTAB3.Focus()
            ElseIf TabTab = 9 Then
                txtDescLocal.Focus()
            Else
                cmdGravar.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Only the highlight is restored here; unlike txtTAB1, the name text is never rewritten on
    ''' leaving.
    ''' </summary>
    Private Sub txtTAB2_LostFocus(sender As Object, e As EventArgs) Handles txtTAB2.LostFocus
        txtTAB2.BackColor = Color.Gainsboro
    End Sub
    Private Sub txtTAB3_GotFocus(sender As Object, e As EventArgs) Handles txtTAB3.GotFocus
        txtTAB3.BackColor = Color.White
        txtTAB3.MaxLength = Val(mParaTAB(3))
        Timer1x = 1
        ListTAB.Size = New System.Drawing.Size(349, 214)
        ' For operators, the text already in the CNPJ box goes through Texto_NumeroTotal when the
        ' box gets focus, and the result in CampoNumero is written back through the FrmTABTABx
        ' instance.
        If TabTab = 22 Then
            wwTimer1x = "CNPJ da Operadora de Plano de Saude"
            Texto_NumeroTotal(txtTAB3.Text)
            FrmTABTABx.txtTAB3.Text = CampoNumero
        End If
    End Sub
    Private Sub txtTAB3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTAB3.KeyPress
        If e.KeyChar = ChrW(27) Then
            ' Uses the same Escape rule as txtTAB2: back to the code box only for a new entry in a
            ' table with a code field, otherwise to the list.
            If Acesso_TABTAB = 0 And Val(mParaTAB(1)) > 0 Then
                txtTAB1.Focus()
            Else
                ListTAB.Focus()
            End If
        ElseIf e.KeyChar = ChrW(13) Then
            cmdGravar.Focus()
        End If
    End Sub
    Private Sub txtTAB3_LostFocus(sender As Object, e As EventArgs) Handles txtTAB3.LostFocus
        txtTAB3.BackColor = Color.Gainsboro
    End Sub
    ''' <summary>
    ''' Alter menu: sets Opcao to "TABTAB_ALT", which cmdGravar reads to choose UPDATE over INSERT.
    ''' It stores the help code for the current table and opens FrmListx on this table; cmdGravar
    ''' later takes the acesso of the row to update from the first six characters of the line picked
    ''' there.
    ''' </summary>
    Private Sub Menu_FrmTab_Alterar_Click(sender As Object, e As EventArgs) Handles Menu_FrmTab_Alterar.Click
        Opcao = "TABTAB_ALT"
        Timer1x = 0
        Timer2x = 1
        wwTimer2x = "ALTERANDO"
        If TabTab = 1 Then
            wwTimer3x = "1-7-C-2"
            LocalHelp = "1-7-C-2=001"
        End If
        If TabTab = 2 Then
            wwTimer3x = "1-7-B-2"
        End If
        If TabTab = 3 Then
            wwTimer3x = "1-7-M-2"
        End If
        If TabTab = 9 Then
            wwTimer3x = "1-7-6-2"
        End If
        If TabTab = 21 Then
            wwTimer3x = "1-7-V-2"
        End If

        If TabTab = 22 Then
            wwTimer3x = "1-7-S"
        End If
        ' Cities, workplaces, voucher types and table 23 show the extra label and button used to
        ' link an entry to a city. For workplaces and voucher types the label starts with a "not
        ' linked" text; on save, Val of its first six characters then gives 0.
        If TabTab = 1 Or TabTab = 9 Or TabTab = 21 Or TabTab = 23 Then
            ' cidade-local de trabalho-vale t
            FrmTABTABx.lblExtra.Visible = True
            FrmTABTABx.cmdExtra.Visible = True
            If TabTab = 9 Then cmdExtra.Text = "&Vincular Local de Trabalho a uma Cidade"
            If TabTab = 21 Then cmdExtra.Text = "&Vincular Vale a uma Cidade"
            If TabTab = 9 Then lblExtra.Text = "Local Trab NÃO vinculado a nenhuma cidade"
            If TabTab = 21 Then lblExtra.Text = "Vale Transp NÃO vinculado a nenhuma cidade"
            If TabTab = 23 Then lblExtra.Text = "e-Social - Tabela 23 = RISCOS"
        Else
            FrmTABTABx.lblExtra.Visible = False
            FrmTABTABx.cmdExtra.Visible = False
        End If

        ' Help text, service order and form position are set before the picker parameters are
        ' filled.
        Preenche_Help_MENU()
        Ordem_Servico()
        Posicao_FrmTabTab(0)
        gbForm.Visible = True
        ' mParaForm is the set of inputs that LOAD_FrmLIST reads: slot 20 names the source
        ' ("TABTAB" here), 11 the window title and 12 the prompt, while slots 1 to 4 are reset to
        ' "*" unless a table needs something else.
        mParaForm(20) = "TABTAB"
        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        If TabTab = 1 Then
            mParaForm(11) = "Lannelor: Listagem das CIDADES"
            mParaForm(12) = "Escolha a CIDADE para ALTERAR"
        ElseIf TabTab = 2 Then
            ' Neighborhoods and verba complements put 280 in slot 4 instead of "*".
            mParaForm(4) = 280
            mParaForm(11) = "Lannelor: Listagem dos BAIRROS"
            mParaForm(12) = "Escolha o BAIRRO para ALTERAR"
        ElseIf TabTab = 8 Then
            mParaForm(4) = 280
            mParaForm(11) = "Lannelor: Listagem dos Complementos de Verbas"
            mParaForm(12) = "Escolha o COMPLEMENTO para ALTERAR"
        ElseIf TabTab = 9 Then
            mParaForm(11) = "Lannelor: LOCAIS DE TRABALHO"
            mParaForm(12) = "Escolha o Local de Trabalho"
            ' For workplaces the branch button and label are shown only when mPara1(1) is "S".
            If mPara1(1) = "S" Then
                FrmTABTABx.cmdFilial.Visible = True
                FrmTABTABx.lblFilial.Visible = True
            Else
                FrmTABTABx.cmdFilial.Visible = False
                FrmTABTABx.lblFilial.Visible = False
            End If
            FrmTABTABx.cmdExtra.Text = "&Vincular Local de Trabalho a uma Cidade"
        ElseIf TabTab = 21 Then
            mParaForm(11) = "Lannelor: Listagem dos Tipos de Vale Transporte"
            mParaForm(12) = "Escolha o Tipo de Vale para ALTERAR"
        ElseIf TabTab = 22 Then
            mParaForm(11) = "Lannelor: Listagem das Operadoras de Plano de Saude"
            mParaForm(12) = "Escolha o Plano de Saude para ALTERAR"
        ElseIf TabTab = 23 Then
            mParaForm(11) = "Lannelor: e-Social - Listagem da Tabela 23 - FATOR DE RISCO"
            mParaForm(12) = "Escolha o Fator de Risco deste Local de Trabalho"
        End If
        mParaForm(41) = "LISTSELE"   ' se for filtrar algum campo
        mParaForm(80) = "1"         ' se for UPCASE
        mParaForm(82) = "1"         ' com ESC
        mParaForm(83) = "1"               ' se com Right
        ' EvitaDUP_CMDVOLTAR_TEXTO_MENU_PRINCIPAL(0) leaves the back button caption in wRS(1);
        ' cmdVoltar_Click later branches on the first letters of that caption.
        EvitaDUP_CMDVOLTAR_TEXTO_MENU_PRINCIPAL(0)
        FrmTABTABx.cmdVoltar.Text = wRS(1)
        ' The picker is made visible and activated before LOAD_FrmLIST fills it, and it takes
        ' focus last so it receives the keyboard.
        FrmListx.Visible = True
        FrmListx.Activate()
        LOAD_FrmLIST()
        FrmListx.Focus()
    End Sub
    ''' <summary>
    ''' Verbas menu: like Alter, but fixed to the health plan operators. It pushes "PLANO_VERBA" so
    ''' the context is known when the picked operator comes back; a nonzero TabTabG overrides the
    ''' current table number.
    ''' </summary>
    Private Sub Menu_FrmTab_Verbas_Click(sender As Object, e As EventArgs) Handles Menu_FrmTab_Verbas.Click
        Opcao = "TABTAB_ALT"
        Timer1x = 0
        Timer2x = 1
        wwTimer2x = "VERBAS ASSOCIADAS"
        If TabTabG <> 0 Then
            TabTab = TabTabG
        End If
        ' Operadoras Verbas - OK
        If TabTab = 22 Then
            ' The plan group box is hidden while an operator is being chosen for its verbas.
            FrmTABTABx.gbPlanoSaude.Visible = False
            wwTimer3x = "1-7-S-6"
        End If
        FrmTABTABx.lblExtra.Visible = False
        FrmTABTABx.cmdExtra.Visible = False
        Preenche_Help_MENU()
        Ordem_Servico()
        Posicao_FrmTabTab(0)
        ' The two line feeds put "VERBAS ASSOCIADAS" on its own line in the button caption.
        cmdGravar.Text = "&GRAVAR" + Chr(10) + Chr(10) + "VERBAS ASSOCIADAS"
        ' Pushing onto Opcao1: ELop is raised first and the new context is written at the new top;
        ' the handlers that return pop the stack by lowering ELop.
        ELop += 1
        Opcao1(ELop) = "PLANO_VERBA"
        gbForm.Visible = True
        mParaForm(20) = "TABTAB"
        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(11) = "Lannelor: Listagem das Operadoras de Plano de Saude"
        mParaForm(12) = "Escolha a Operadora de Plano de Saude Vincular VERBAS"
        mParaForm(41) = "LISTSELE"   ' se for filtrar algum campo
        mParaForm(80) = "1"         ' se for UPCASE
        mParaForm(82) = "1"         ' com ESC
        mParaForm(83) = "1"               ' se com Right
        FrmListx.Visible = True
        FrmListx.Activate()
        LOAD_FrmLIST()
        FrmListx.Focus()
    End Sub
    ''' <summary>
    ''' Deactivate menu: sets Opcao to "TABTAB_DES", hides the save button, and opens FrmListx with
    ''' slot 3 set to "50" and the upcase flag (slot 80) off, unlike the alter path.
    ''' </summary>
    Private Sub Menu_FrmTab_Desativar_Click(sender As Object, e As EventArgs) Handles Menu_FrmTab_Desativar.Click
        '============================================================
        ' CIDADE - BAIRRO - MOTIVO DE AUMENTO DE SALARIO
        '============================================================
        Opcao = "TABTAB_DES"
        Timer1x = 0
        Timer2x = 1
        wwTimer2x = "DESATIVANDO"
        ' A nonzero TabTabG replaces TabTab, so the group's table number takes the place of the
        ' last one used.
        If TabTabG > 0 Then TabTab = TabTabG
        If TabTab = 1 Then
            wwTimer3x = "1-7-C-3"
            LocalHelp = "1-7-C-3=001"
        End If
        If TabTab = 2 Then
            wwTimer3x = "1-7-B-3"
        End If
        If TabTab = 3 Then
            wwTimer3x = "1-7-M-3"
        End If
        If TabTab = 8 Then
            wwTimer3x = "1-6-5-3"
        End If
        If TabTab = 9 Then
            ' The workplace branch button and label are hidden here whatever mPara1(1) holds.
            cmdFilial.Visible = False
            lblFilial.Visible = False
            wwTimer3x = "1-7-6-3"
        End If
        If TabTab = 10 Then
            wwTimer3x = "1-7-J-3"
        End If
        If TabTab = 21 Then
            wwTimer3x = "1-7-V-3"
        End If


        If TabTab = 22 Then
            wwTimer3x = "1-7-S-3"
        End If
        Preenche_Help_MENU()
        cmdGravar.Visible = False
        gbForm.Visible = True
        Ordem_Servico()
        Posicao_FrmTabTab(0)
        mParaForm(20) = "TABTAB"
        mParaForm(1) = "*"
        mParaForm(2) = "*"
        ' Deactivate and reactivate pass "50" in slot 3, where alter passes "*".
        mParaForm(3) = "50"
        mParaForm(4) = "*"
        If TabTab = 1 Then
            mParaForm(11) = "Lannelor: Listagem das CIDADES"
            mParaForm(12) = "Escolha as CIDADES para DESATIVAR"
        ElseIf TabTab = 2 Then
            mParaForm(4) = 280
            mParaForm(11) = "Lannelor: Listagem dos BAIRROS"
            mParaForm(12) = "Escolha os BAIRROS para DESATIVAR"
        ElseIf TabTab = 8 Then
            mParaForm(11) = "Lannelor: Listagem dos Complementos de Nome de Verba"
            mParaForm(12) = "Escolha os COMPLEMENTOS para DESATIVAR"
        ElseIf TabTab = 9 Then
            mParaForm(11) = "Lannelor: Listagem dos Locais de Trabalho"
            mParaForm(12) = "Escolha os LOCAIS DE TRABALHO para DESATIVAR"
        ElseIf TabTab = 10 Then
            mParaForm(11) = "Lannelor: Listagem das Justificativas de Faltas"
            mParaForm(12) = "Escolha as JUSTIFICATIVAS para DESATIVAR"
        ElseIf TabTab = 21 Then
            mParaForm(11) = "Lannelor: Listagem dos Tipos de Vale Transporte"
            mParaForm(12) = "Escolha o Tipo de Vale para Desativar"
        ElseIf TabTab = 22 Then
            mParaForm(11) = "Lannelor: Listagem dos Planos de Saúde"
            mParaForm(12) = "Escolha o Plano de Saúde para Desativar"
        End If
        mParaForm(41) = "LISTSELE"    ' se for filtrar algum campo
        mParaForm(80) = "0"               ' se for UPCASE
        mParaForm(82) = "1"               ' com ESC
        mParaForm(83) = "1"               ' se com Right
        FrmListx.Visible = True
        FrmListx.Activate()
        LOAD_FrmLIST()
        FrmListx.Focus()
    End Sub
    Private Sub Menu_FrmTab_Incluir_Click(sender As Object, e As EventArgs) Handles Menu_FrmTab_Inclusao.Click
        EvitaDUP_Menu_FrmTab_Incluir()
    End Sub
    ''' <summary>
    ''' Listing menu: builds a printable report instead of opening the picker. The headers go to
    ''' Cabec1 and Cabec2 (Cabec1 defaults to the caption in LBLTabela), rows read by Leitura_TABTAB
    ''' ordered by "nome" are loaded into ListTAB, and then copied line by line into mLinhas for
    ''' FrmPRINTx.
    ''' </summary>
    Private Sub Menu_FrmTab_Listagem_Click(sender As Object, e As EventArgs) Handles Menu_FrmTab_Listagem.Click
        Timer1x = 0
        Timer2x = 1
        wwTimer2x = "LISTAGEM"
        If TabTabG > 0 Then TabTab = TabTabG
        If TabTab = 1 Then
            wwTimer3x = "1-7-C-5"
            LocalHelp = "1-7-C-5=001"
        End If
        If TabTab = 2 Then
            wwTimer3x = "1-7-B-5"
        End If
        If TabTab = 3 Then
            wwTimer3x = "1-7-M-5"
        End If
        If TabTab = 8 Then
            wwTimer3x = "1-6-5"
        End If
        If TabTab = 9 Then
            wwTimer3x = "1-7-6-5"
        End If
        If TabTab = 10 Then
            wwTimer3x = "1-7-J-5"
        End If
        If TabTab = 22 Then
            wwTimer3x = "1-7-S-5"
        End If
        Preenche_Help_MENU()
        Posicao_FrmTabTab(0)
        Cabec0 = 0
        Cabec1 = LBLTabela.Text
        If TabTab = 1 Then Cabec2 = "CODIGO    CIDADE"
        If TabTab = 2 Then
            Cabec1 = "LISTAGEM DOS BAIRROS"
            Cabec2 = "CODIGO  BAIRRO"
        End If
        If TabTab = 3 Then Cabec2 = "ACESSO   MOTIVO AUMENTO"
        If TabTab = 8 Then
            Cabec1 = "LISTAGEM DOS COMPLEMENTOS DAS VERBAS"
            Cabec2 = "ACESSO   COMPLEMENTO DO NOME DA VERBA"
        End If
        If TabTab = 9 Then
            Cabec1 = "LISTAGEM DOS LOCAIS DE TRABALHO"
            Cabec2 = "ACESSO   LOCAL DE TRABALHO"
        End If
        If TabTab = 10 Then
            Cabec1 = "Listagem das JUSTIFICATIVAS DE FALTAS"
            Cabec2 = "ACESSO   JUSTIFICATIVA"
        End If
        If TabTab = 22 Then
            Cabec1 = "Listagem das Operadoras de Plano de Saude"
            Cabec2 = "ACESSO  CÓDIGO ANS    NOME--------------------------  CNPJ                Verbas Vinculadas"
        End If
        ' Table 4 skips this read.
        If TabTab <> 4 Then
            Leitura_TABTAB("", "nome")
        End If
        ' ELmLinhas is reset so the report starts empty; each Nova_Linha call is followed by a
        ' write to mLinhas(ELmLinhas), the slot it opens.
        ELmLinhas = 0
        Preenche_FrmTabTab_ListTAB()
        Cabec3 = "*"
        ' Selecting each index makes ListTAB.Text the text of that row.
        For z = 0 To ListTAB.Items.Count - 1
            ListTAB.SelectedIndex = z
            ' For workplaces, the first six characters of the row are the acesso used to reread
            ' the full record, so "000015 ..." gives 15. Its textomemo is printed in two parts:
            ' columns 21 to 130 as the description and 221 to 330 as the table 23 part, matching
            ' the layout cmdGravar writes (20 columns of CNPJ/CPF, description padded to column
            ' 220, risk factor after).
            If TabTab = 9 Then
                Acesso_TABTAB = Val(Mid(ListTAB.Text, 1, 6))
                Leitura_TABTAB("", "")
                xRow_TABTAB = xTabTab.Rows(0)
            End If
            Nova_Linha()
            mLinhas(ELmLinhas) = ListTAB.Text
            If TabTab = 9 Then
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(9) + "Descrição: " + Mid(xRow_TABTAB!textomemo, 21, 110)
                Nova_Linha()
                mLinhas(ELmLinhas) = Space(9) + "Tabela 23: " + Mid(xRow_TABTAB!textomemo, 221, 110)
                Nova_Linha()
                mLinhas(ELmLinhas) = Linha_Tracos
            End If
        Next z
        Nova_Linha()
        Nova_Linha()
        ' Str puts a leading space before a positive count, so 12 entries print as " 12".
        mLinhas(ELmLinhas) = Space(20) + "Quantidade = " + Str(ListTAB.Items.Count)
        Preenche_FrmPrint(0, 0, "", "", "", "", "")
        ' Slot 400 is set before FrmPRINTx is shown, so that form has the value when it opens.
        mParaForm(400) = "VOLTAR_PARA_CA"
        FrmPRINTx.Show()
        FrmPRINTx.Focus()
    End Sub
    ''' <summary>
    ''' Reactivate menu: sets Opcao to "TABTAB_REA". Unlike deactivate, it also hides the entry
    ''' group, the table caption, the list and the show button, and it skips Posicao_FrmTabTab.
    ''' </summary>
    Private Sub Menu_FrmTab_Reativar_Click(sender As Object, e As EventArgs) Handles Menu_FrmTab_Reativar.Click
        Opcao = "TABTAB_REA"
        Timer1x = 0
        Timer2x = 1
        wwTimer2x = "REATIVANDO"
        If TabTabG > 0 Then TabTab = TabTabG
        If TabTab = 1 Then
            wwTimer3x = "1-7-C-4"
            LocalHelp = "1-7-C-4=001"
        End If
        If TabTab = 2 Then
            wwTimer3x = "1-7-B-4"
        End If
        If TabTab = 3 Then
            wwTimer3x = "1-7-M-4"
        End If
        If TabTab = 8 Then
            wwTimer3x = "1-6-5-4"
        End If
        If TabTab = 9 Then
            wwTimer3x = "1-7-6-4"
        End If
        If TabTab = 10 Then
            wwTimer3x = "1-7-J-4"
        End If
        If TabTab = 21 Then
            wwTimer3x = "1-7-V-4"
        End If
        Preenche_Help_MENU()
        cmdGravar.Visible = False
        gbForm.Visible = True
        Ordem_Servico()
        gb1.Visible = False
        LBLTabela.Visible = False
        ListTAB.Visible = False
        cmdMostrar.Visible = False
        mParaForm(20) = "TABTAB"
        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "50"
        mParaForm(4) = "*"
        ' Table 22 has no case in this chain, so slots 11 and 12 keep whatever values they held
        ' before.
        If TabTab = 1 Then
            mParaForm(11) = "Lannelor: Listagem das CIDADES"
            mParaForm(12) = "Escolha as CIDADES para REATIVAR"
        ElseIf TabTab = 2 Then
            mParaForm(4) = 280
            mParaForm(11) = "Lannelor: Listagem dos BAIRROS"
            mParaForm(12) = "Escolha os BAIRROS para REATIVAR"
        ElseIf TabTab = 8 Then
            mParaForm(11) = "Lannelor: Listagem dos COMPLEMENTOS DE VERBAS"
            mParaForm(12) = "Escolha os COMPLEMENTOS DE VERBA"
        ElseIf TabTab = 9 Then
            mParaForm(11) = "Lannelor: Listagem dos LOCAIS DE TRABALHO"
            mParaForm(12) = "Escolha os LOCAIS DE TRABALHO REATIVAR"
        ElseIf TabTab = 10 Then
            mParaForm(11) = "Lannelor: Listagem das JUSTIFICATIVAS DE FALTAS"
            mParaForm(12) = "Escolha as JUSTIFICATIVAS PARA REATIVAR"
        ElseIf TabTab = 21 Then
            mParaForm(11) = "Lannelor: Listagem dos Tipos de Vale Transporte"
            mParaForm(12) = "Escolha o Tipo de Vale Transporte"
        End If
        mParaForm(41) = "LISTSELE"   ' se for filtrar algum campo
        mParaForm(80) = "0"         ' se for UPCASE
        mParaForm(82) = "1"         ' com ESC
        mParaForm(83) = "1"               ' se com Right
        FrmListx.Visible = True
        FrmListx.Activate()
        LOAD_FrmLIST()
        FrmListx.Focus()
    End Sub
    ''' <summary>
    ''' The Show button reloads ListTAB. When ELtabtab reports entries, the list is widened to
    ''' 469x186 and the list and caption are toggled, so a second press hides them again; focus goes
    ''' to the code box, or to the name box when the table has no code field.
    ''' </summary>
    Private Sub cmdMostrar_Click(sender As Object, e As EventArgs) Handles cmdMostrar.Click
        Preenche_FrmTabTab_ListTAB()
        If ELtabtab > 0 Then
            ListTAB.Size = New System.Drawing.Size(469, 186)
            If LBLTabela.Visible = True Then
                LBLTabela.Visible = False
                ListTAB.Visible = False
            Else
                LBLTabela.Visible = True
                ListTAB.Visible = True
            End If
            If Val(mParaTAB(1)) = 0 Then
                txtTAB2.Focus()
            Else
                txtTAB1.Focus()
            End If
        Else
            ' cidade-bairro-motivo de aumento-complemento nome de verba-local de trabalho-justificativa-planos de saúde
            If TabTab = 1 Then wws(1) = "DE CIDADES"
            If TabTab = 2 Then wws(1) = "DE BAIRROS"
            If TabTab = 3 Then wws(1) = "DE MOTIVO AUMENTO SALARIO"
            If TabTab = 8 Then wws(1) = "DE COMPLEMENTO DE VERBAS"
            If TabTab = 9 Then wws(1) = "DE LOCAL DE TRABALHO"
            If TabTab = 10 Then wws(1) = "DE JUSTIFICATIVAS DE FALTAS"
            If TabTab = 22 Then wws(1) = "DE PLANOS DE SAUDE"
            If TabTab = 200 Then wws(1) = "DE TEXTOS/CONTRATOS"
            MSGBOX_ROTINA("0500", "TABELA " + wws(1))
            ' After the empty-table message, cities go back to their code box and the other tables
            ' to the name box.
            If TabTab = 1 Then
                txtTAB1.Focus()
            Else
                txtTAB2.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Extra button: pushes a context ("CAD_LT" for workplaces, "CAD_VALET" otherwise) and opens
    ''' FrmListx on the "CIDADES" source; cmdGravar later reads the city acesso from the first six
    ''' characters of lblExtra.
    ''' </summary>
    Private Sub cmdExtra_Click(sender As Object, e As EventArgs) Handles cmdExtra.Click
        ELop += 1
        Opcao1(ELop) = "CAD_VALET"
        If TabTab = 9 Then
            Opcao1(ELop) = "CAD_LT"
        End If
        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(20) = "CIDADES"
        mParaForm(41) = "LISTSELE"   ' se for filtrar algum campo
        mParaForm(80) = "1"         ' se for UPCASE
        mParaForm(82) = "1"         ' com ESC
        mParaForm(83) = "1"         ' se com Right
        FrmListx.Visible = True
        FrmListx.Activate()
        LOAD_FrmLIST()
        FrmListx.Focus()
    End Sub
    ''' <summary>
    ''' Save: copies the two boxes into wwsNew and lets Teste_Erro_FrmTabTab(999) stop the save by
    ''' setting ERRO to "E". It then works out the codigo and inserts (Opcao "TABTAB_INC") or
    ''' updates, logs the change, and finally either returns to the screen on the Opcao1 stack or
    ''' clears the fields for the next entry. wwsNew(1) holds codigo, wwsNew(2) nome and wwsNew(3)
    ''' textomemo.
    ''' </summary>
    Private Sub cmdGravar_Click(sender As Object, e As EventArgs) Handles cmdGravar.Click
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "FrmTabTab = cmdGravar"
        Dim w7 As Short = 0
        wwsNew(1) = txtTAB1.Text
        wwsNew(2) = txtTAB2.Text
        ERRO = ""
        Teste_Erro_FrmTabTab(999)
        If ERRO <> "E" Then
            ' With no code field the code is generated: a new entry takes the highest acesso plus
            ' one, and an edited entry reuses its own acesso. Example: with rows read "acesso
            ' DESC" and a top acesso of 41, w1 becomes 42, and ZeroAntes(42, 6) puts the formatted
            ' code in CampoZero. The loop reads only the first row before Exit For.
            If Val(mParaTAB(1)) = 0 Then       ' significa  que nao usa campo de codigo (INSERIR)
                If Acesso_TABTAB = 0 Then
                    SQLTEXTO = "SELECT * FROM tabtab"
                    SQLTEXTO = SQLTEXTO + " ORDER BY acesso DESC"
                    ACCESS_DATASET(SQLTEXTO, "tabtab", "folhafix")
                    If ERRO <> "E" Then
                        For z = 0 To xTabTab.Rows.Count - 1
                            xRow = xTabTab.Rows(z)
                            w1 = xRow!acesso + 1
                            Exit For
                        Next z
                    Else
                        ' On a failed read w1 falls back to 1, but ERRO stays "E", so the save
                        ' block below is skipped.
                        w1 = 1
                    End If
                    ZeroAntes(w1, 6)
                    wwsNew(1) = CampoZero
                Else
                    ZeroAntes(Acesso_TABTAB, 6)
                    wwsNew(1) = CampoZero
                End If
            Else
                ' aqui é para corrigir o codigo do complemento ou local de trabalho
            End If
        End If
        If ERRO <> "E" Then
            ' Verba complement codes start above 10. With no rows w7 is 10; otherwise the highest
            ' codigo (read "codigo DESC") is taken and raised to 10 if lower, and the insert uses
            ' w7 + 1. An empty table gives 11, a top codigo of 7 gives 11, and a top codigo of 25
            ' gives 26.
            If TabTab = 8 Then
                Leitura_TABTAB("", "codigo DESC")
                If xTabTab.Rows.Count = 0 Then
                    w7 = 10  'primeiro codigo do complemento
                Else
                    xRow_TABTAB = xTabTab.Rows(0)
                    w7 = xRow_TABTAB!codigo
                    If w7 < 10 Then
                        w7 = 10
                    End If
                    ' The message at 99 only informs; execution continues to the insert with w7 +
                    ' 1.
                    If w7 = 99 Then
                        MsgBox("Quantidade de Complemento de Verba = 99 (valor máximo)", MsgBoxStyle.Critical, "PENDENCIA DE MENSAGEM")
                    End If
                End If
            End If
            ' CampoZero gets the table number formatted three wide for the tabela column. The code
            ' formatting below overwrites CampoZero, so each INSERT branch formats TabTab again
            ' right before building its SQL.
            ZeroAntes(TabTab, 3)
            If Opcao = "TABTAB_INC" Then
                ' wwsNew(3) starts as "0"; workplaces and operators overwrite it, and only their
                ' INSERT statements include textomemo.
                wwsNew(3) = "0"
                ' A neighborhood's codigo is the acesso of its city (Acesso_TABTAB_Cidade),
                ' formatted six wide.
                If TabTab = 2 Then
                    ZeroAntes(Acesso_TABTAB_Cidade, 6)
                    wwsNew(1) = CampoZero
                End If

                If TabTab = 8 Then
                    ZeroAntes(w7 + 1, 6)
                    wwsNew(1) = CampoZero
                End If

                ' A workplace's codigo is the city acesso at the start of lblExtra. Its textomemo
                ' is built in fixed columns: CNPJ/CPF padded to 20, then the description padded to
                ' column 220, then the risk factor label text; a 14-character CNPJ gets 6 spaces,
                ' so the description starts at column 21.
                If TabTab = 9 Then
                    w1 = Val(Mid(FrmTABTABx.lblExtra.Text, 1, 6))
                    ZeroAntes(w1, 6)
                    wwsNew(1) = CampoZero
                    If chkLocal.Checked = True Then
                        wwsNew(3) = RTrim(txtCNPJ_CPF.Text)
                        wwsNew(3) = wwsNew(3) + Space(20 - Len(wwsNew(3))) + RTrim(FrmTABTABx.txtDescLocal.Text)
                        wwsNew(3) = wwsNew(3) + Space(220 - Len(wwsNew(3))) + RTrim(Mid(FrmTABTABx.lblFatorRisco.Text, 1, Len(RTrim(FrmTABTABx.lblFatorRisco.Text))))
                    Else
                        ' Without the tick the first 20 columns stay blank, which keeps the
                        ' description at column 21 for the listing and the update.
                        wwsNew(3) = Space(20) + RTrim(FrmTABTABx.txtDescLocal.Text)
                        wwsNew(3) = wwsNew(3) + Space(220 - Len(wwsNew(3))) + RTrim(Mid(FrmTABTABx.lblFatorRisco.Text, 1, Len(RTrim(FrmTABTABx.lblFatorRisco.Text))))
                    End If
                End If
                ' A voucher code is the typed code padded to two characters, then "-" and the
                ' formatted city acesso from lblExtra; a typed "A" becomes "A " and then "A -"
                ' followed by CampoZero.
                If TabTab = 21 Then
                    wwsNew(1) = RTrim(FrmTABTABx.txtTAB1.Text)
                    If Len(RTrim(wwsNew(1))) < 2 Then      ' significa que so tem 1 posicao
                        wwsNew(1) = RTrim(wwsNew(1)) + " "
                    End If
                    w1 = Val(Mid(FrmTABTABx.lblExtra.Text, 1, 6))
                    ZeroAntes(w1, 6)
                    wwsNew(1) = wwsNew(1) + "-" + CampoZero
                End If

                ' Operadoras Gravacao - OK
                If TabTab = 22 Then
                    ' An operator's codigo is the typed code plus "A" or "D" from the ticked box;
                    ' each box's CheckedChanged clears the other, so at most one letter is added.
                    ' nome comes from the name box and textomemo from the CNPJ box.
                    wwsNew(1) = RTrim(FrmTABTABx.txtTAB1.Text)
                    If chkPlanoFun.Checked = True Then wwsNew(1) = wwsNew(1) + "A"
                    If chkPlanoDep.Checked = True Then wwsNew(1) = wwsNew(1) + "D"
                    wwsNew(2) = RTrim(FrmTABTABx.txtTAB2.Text)
                    wwsNew(3) = RTrim(FrmTABTABx.txtTAB3.Text)
                    ZeroAntes(TabTab, 3)
                    Acesso_TABTAB = Val(Mid(FrmTABTABx.ListTAB.Text, 1, 6))
                    ' Single quotes are doubled with Replace so the values stay inside their SQL
                    ' string literals; each of the three INSERT statements writes situacao as 'A'.
                    SQLTEXTO = ("INSERT INTO tabtab (situacao, tabela, codigo, nome, textomemo) VALUES") + (" ('A','" + CampoZero + "','" + Replace(wwsNew(1), "'", "''") + "','" + Replace(wwsNew(2), "'", "''") + "','" + Replace(wwsNew(3), "'", "''") + "')")
                    Gravacao_BANCODADOS(SQLTEXTO, "tabtab", "folhafix")
                ElseIf TabTab = 9 Then
                    ZeroAntes(TabTab, 3)
                    SQLTEXTO = ("INSERT INTO tabtab (situacao, tabela, codigo, nome, textomemo) VALUES") + (" ('A','" + CampoZero + "','" + Replace(wwsNew(1), "'", "''") + "','" + Replace(wwsNew(2), "'", "''") + "','" + Replace(wwsNew(3), "'", "''") + "')")
                    Gravacao_BANCODADOS(SQLTEXTO, "tabtab", "folhafix")
                Else
                    ZeroAntes(TabTab, 3)
                    SQLTEXTO = ("INSERT INTO tabtab (situacao, tabela, codigo, nome) VALUES") + (" ('A','" + CampoZero + "','" + Replace(wwsNew(1), "'", "''") + "','" + Replace(wwsNew(2), "'", "''") + "')")
                    Gravacao_BANCODADOS(SQLTEXTO, "tabtab", "folhafix")
                End If
                ' QtdReg1_VT is raised after each voucher type insert.
                If TabTab = 21 Then QtdReg1_VT += 1
                ' Reloads the in-memory list of active ("A") entries. For complements,
                ' mselTABTAB(1..ELtabtab) is copied into mVerbasComplemento, and MaiorComplemento
                ' ends up holding the numeric prefix of the last entry copied.
                Preenche_Matriz_TABTAB("A", CStr(0), "", "nome", "codigo")
                If TabTab = 8 Then
                    ELselVerbasComplemento = 0
                    For o As Short = 1 To ELtabtab
                        ELselVerbasComplemento += 1
                        mVerbasComplemento(ELselVerbasComplemento) = mselTABTAB(o)
                        MaiorComplemento = Val(Mid(mselTABTAB(o), 1, 6))
                    Next o
                End If

                ' wws(1) names the table in the log text and is cleared first, so a table without
                ' a case below logs an empty name.
                wws(1) = ""
                ' cidade-bairro-motivo de aumento de salario-complemento nome de verba-local de trabalho-justificativa-tipo do vt
                If TabTab = 1 Then
                    wws(1) = "CIDADE"
                    ' Cities also raise Acesso_Cidade1.
                    Acesso_Cidade1 += 1
                End If
                If TabTab = 2 Then wws(1) = "BAIRRO"
                If TabTab = 3 Then wws(1) = "MOTIVO AUMENTO SALARIO"
                If TabTab = 8 Then wws(1) = "COMPLEMENTO DE DESCRIÇÃO DA VERBA"
                If TabTab = 9 Then wws(1) = "LOCAL DE TRABALHO"
                If TabTab = 10 Then wws(1) = "JUSTIFICATIVAS DE FALTAS"
                If TabTab = 21 Then wws(1) = "Tipo do Vale Transporte"
                w1s = "0"
                ' The log gets the current help code from wwTimer3x, "0", and a text with the
                ' table name, code and name.
                Gravacao_LOG(wwTimer3x, w1s, "Inclusao na Tabela de " + wws(1) + " codigo " + wwsNew(1) + " -  " + wwsNew(2))
                If TabTab = 21 Then                   'Vale_Transporte
                    Verifica_ValeT()
                End If
                ' QtdReg1_LT counts workplaces. When this insert brings it to 1, mQtdRegU(3) gets
                ' the "acesso - nome" of the first active workplace read in acesso order.
                If TabTab = 9 Then
                    QtdReg1_LT += 1                       ' contar qual a linha do local de trabalho
                    If QtdReg1_LT = 1 Then
                        TabTab = 9
                        Leitura_TABTAB("A", "acesso")
                        If xTabTab.Rows.Count > 0 Then
                            xRow_TABTAB = xTabTab.Rows(0)
                            ZeroAntes(xRow_TABTAB!acesso, 6)
                            mQtdRegU(3) = CampoZero + " - " + xRow_TABTAB!nome
                        End If
                    End If
                End If
            Else    ' aqui eh alterar
                Acesso_TABTAB = xRow_TABTAB!acesso
                ' The acesso used in the WHERE clauses comes from the first six characters of the
                ' line picked in FrmListx.
                Acesso_TABTAB = Val(Mid(FrmListx.ListSele.Text, 1, 6))
                ' Tables with a code field update both nome and codigo; voucher types rebuild
                ' their composite code exactly as on insert, so an edited entry keeps the
                ' code-dash-city form.
                If Val(mParaTAB(1)) > 0 Then
                    If TabTab = 21 Then                        'Vale_Transporte
                        wwsNew(1) = RTrim(FrmTABTABx.txtTAB1.Text)
                        If Len(RTrim(wwsNew(1))) < 2 Then      ' significa que so tem 1 posicao
                            wwsNew(1) = RTrim(wwsNew(1)) + " "
                        End If
                        w1 = Val(Mid(FrmTABTABx.lblExtra.Text, 1, 6))
                        ZeroAntes(w1, 6)
                        wwsNew(1) = wwsNew(1) + "-" + CampoZero
                    End If
                    ZeroAntes(TabTab, 3)
                    If TabTab = 22 Then
                        ' The code keeps the letter of the box ticked (A / D), as Incluir writes it.
                        wwsNew(1) = RTrim(FrmTABTABx.txtTAB1.Text)
                        If chkPlanoFun.Checked = True Then wwsNew(1) = wwsNew(1) + "A"
                        If chkPlanoDep.Checked = True Then wwsNew(1) = wwsNew(1) + "D"
                        Texto_NumeroTotal(FrmTABTABx.txtTAB3.Text)
                        ' The plan's discount verba (1-7-S > 6, columns 21-24) stays after the CNPJ.
                        If Len(RTrim(Preenche_Campo(xRow_TABTAB, "textomemo"))) > 20 Then CampoNumero = CampoNumero & Space(20 - Len(CampoNumero)) & Mid(xRow_TABTAB("textomemo"), 21)
                        ' Str puts a leading space before a positive acesso inside the SQL text.
                        SQLTEXTO = ("UPDATE tabtab set nome = '" + Replace(wwsNew(2), "'", "''")) + ("' , codigo = '" + Replace(wwsNew(1), "'", "''")) + ("' , textomemo = '" + Replace(CampoNumero, "'", "''")) + ("' WHERE acesso = " + Str(Acesso_TABTAB))
                    Else
                        SQLTEXTO = ("UPDATE tabtab set nome = '" + Replace(wwsNew(2), "'", "''")) + ("' , codigo = '" + Replace(wwsNew(1), "'", "''")) + "' WHERE acesso = " + Str(Acesso_TABTAB)
                    End If
                Else
                    ' Workplaces without a code field update codigo (the city acesso from
                    ' lblExtra) and textomemo, using the same fixed-column layout as the insert.
                    If TabTab = 9 Then
                        w1 = Val(Mid(FrmTABTABx.lblExtra.Text, 1, 6))
                        ZeroAntes(w1, 6)
                        wwsNew(1) = CampoZero
                        If chkLocal.Checked = True Then
                            wwsNew(3) = RTrim(txtCNPJ_CPF.Text)
                            wwsNew(3) = wwsNew(3) + Space(20 - Len(wwsNew(3))) + RTrim(FrmTABTABx.txtDescLocal.Text)
                            wwsNew(3) = wwsNew(3) + Space(220 - Len(wwsNew(3))) + RTrim(Mid(FrmTABTABx.lblFatorRisco.Text, 1, Len(RTrim(FrmTABTABx.lblFatorRisco.Text))))
                        Else
                            wwsNew(3) = Space(20) + RTrim(FrmTABTABx.txtDescLocal.Text)
                            wwsNew(3) = wwsNew(3) + Space(220 - Len(wwsNew(3))) + RTrim(Mid(FrmTABTABx.lblFatorRisco.Text, 1, Len(RTrim(FrmTABTABx.lblFatorRisco.Text))))
                        End If
                        SQLTEXTO = ("UPDATE tabtab set nome = '" + Replace(wwsNew(2), "'", "''")) + ("' , codigo = '" + Replace(wwsNew(1), "'", "''")) + ("' , textomemo = '" + Replace(wwsNew(3), "'", "''")) + ("' WHERE acesso = " + Str(Acesso_TABTAB))

                    Else
                        ' Other tables without a code field change only nome, matching the row by
                        ' the generated code in wwsNew(1).
                        SQLTEXTO = "UPDATE TABTAB set nome = '" + Replace(wwsNew(2), "'", "''") + "' WHERE acesso = " + wwsNew(1)
                    End If
                End If
                Gravacao_BANCODADOS(SQLTEXTO, "tabtab", "folhafix")
                If TabTab = 1 Then wws(1) = "CIDADE"
                If TabTab = 2 Then wws(1) = "BAIRRO"
                If TabTab = 3 Then wws(1) = "MOTIVO AUMENTO SALARIO"
                If TabTab = 9 Then wws(1) = "LOCAL DE TRABALHO"
                If TabTab = 10 Then wws(1) = "JUSTIFICATIVAS DE FALTAS"
                If TabTab = 21 Then wws(1) = "Tipo do Vale Transporte"
                If TabTab = 22 Then wws(1) = "Operadora de Plano de Saude"
                ' The alteration log records the code and the new name.
                Gravacao_LOG(wwTimer3x, "0", "Alteracao na Tabela de " + wws(1) + " codigo " + wwsNew(1) + " para " + wwsNew(2))
                ' After an update the entry panels are hidden and Limpa_FrmTABTAB clears the
                ' fields, so the next edit starts from the list.
                gbForm.Visible = False
                gb2.Visible = False
                Limpa_FrmTABTAB()
                cmdGravar.Visible = False
            End If
            If ERRO <> "E" Then
                ' Returns to the calling screen when a context is on the stack. The
                ' "EVENTOS_SALARIOS_GRUPO" test must stay before the prefix test below, because
                ' its first 15 characters are also "EVENTOS_SALARIO".
                If ELop > 0 Then       ' Chamar Eventos e Desconto
                    If Opcao1(ELop) = "EVENTOS_SALARIOS_GRUPO" Then       ' Chamar Letras
                        ' The newest salary raise reason (highest acesso) goes to Frm400x as
                        ' "acesso - nome". The context is popped, the trace index lowered (floored
                        ' at 0), and the handler exits so the list refresh below does not run.
                        TabTab = 3 ' Motivo de Aumento de Salarios // Letras
                        Leitura_TABTAB("", "ACESSO DESC")
                        xRow_TABTAB = xTabTab.Rows(0)
                        w1 = xRow_TABTAB!acesso
                        ZeroAntes(w1, 6)
                        Frm400x.lbl411b.Text = CampoZero + " - " + xRow_TABTAB!nome
                        FrmTABTABx.Hide()
                        Frm400x.Show()
                        ELop -= 1
                        ELLocal -= 1
                        If ELLocal < 0 Then
                            ELLocal = 0
                        End If
                        Exit Sub
                    End If
                    If Mid(Opcao1(ELop), 1, 15) = "EVENTOS_SALARIO" Then            ' Voltar tela de Cadastro de Eventos FrmFun5x
                        TabTab = 3 ' Motivo de Aumento de Salarios // Letras
                        Leitura_TABTAB("", "ACESSO DESC")
                        xRow_TABTAB = xTabTab.Rows(0)
                        w1 = xRow_TABTAB!acesso
                        ZeroAntes(w1, 6)
                        ' The individual and record-card contexts are blanked and popped, and the
                        ' new reason goes to FrmFun5x with focus on its entry box; the value
                        ' context goes to FrmFun6x instead. In every case here the trace index is
                        ' lowered and the handler exits.
                        If Opcao1(ELop) = "EVENTOS_SALARIO_IND" Or Opcao1(ELop) = "EVENTOS_SALARIO_FICHAREG" Then
                            Opcao1(ELop) = ""
                            ELop -= 1
                            FrmFun5x.lblNova2.Text = CampoZero + " - " + xRow_TABTAB!nome
                            FrmTABTABx.Hide()
                            FrmFun5x.Show()
                            FrmFun5x.txtNovo.Focus()
                        End If
                        If Opcao1(ELop) = "EVENTOS_SALARIO_VALOR_VALOR" Then
                            ELop -= 1
                            FrmFun6x.lblNova2.Text = CampoZero + " - " + xRow_TABTAB!nome
                            FrmTABTABx.Hide()
                            FrmFun6x.Show()
                        End If
                        ELLocal -= 1
                        If ELLocal < 0 Then
                            ELLocal = 0
                        End If
                        Exit Sub
                    End If
                End If
                Pausa(1)
                Preenche_FrmTabTab_ListTAB()
                ' The last-saved message shows for every table except neighborhoods and
                ' workplaces; it reads txtTAB1 and txtTAB2 before they are cleared below.
                If TabTab <> 2 And TabTab <> 9 Then             ' bairro
                    lblMensag.Text = "Última Gravação: " + txtTAB1.Text + "  -  " + txtTAB2.Text
                End If
                txtTAB1.Text = ""
                txtTAB2.Text = ""
                txtTAB3.Text = ""   ' Operadora de Plano de Saude
                txtCNPJ_CPF.Text = ""
                txtDescLocal.Text = ""
                ' The workplace save copies this label's text into textomemo after column 220, so
                ' after the reset the prompt text is what gets saved when no factor is chosen.
                lblFatorRisco.Text = "Informe aqui a Tabela 23-Fatores de Riscos Meio Ambiente do Trabalho. ÚLTIMO = SEM RISCOS"
                ' Saved from the employee form: pop the context and return to FrmFun2x with Opcao
                ' set back to employee inclusion.
                If Opcao1(ELop) = "CAD_FUN_LT" Then
                    ELop -= 1
                    FrmTABTABx.Hide()
                    Opcao = "CAD_FUNCIONARIO_INC"
                    FrmFun2x.Visible = True
                    FrmFun2x.Focus()
                ElseIf Opcao1(ELop) = "FRMENDERECO_CIDADE" Then
                    Opcao = Opcao1(ELop - 1)
                    ELop -= 2
                    TabTab = 1
                    Leitura_TABTAB("A", "acesso DESC")
                    If xTabtab.Rows.Count > 0 Then
                        xRow_TABTAB = xTabTab.Rows(0)
                        ZeroAntes(xRow_TABTAB!acesso, 6)
                        FrmEnderecox.lblCidade1.Text = CampoZero + " - " + xRow_TABTAB!nome
                        FrmEnderecox.lblBairro1.Text = "Clique AQUI para Escolher o Bairro"
                    End If
                    FrmTABTABx.Hide()
                    FrmEnderecox.Visible = True
                    FrmEnderecox.txtUF.Focus()
                ElseIf Opcao1(ELop) = "FRMENDERECO_BAIRRO" Then
                    Opcao1(ELop) = ""
                    Opcao = Opcao1(ELop - 1)
                    ELop -= 2
                    TabTab = 2  ' Bairro
                    Leitura_TABTAB("A", "acesso DESC")
                    If xTabtab.Rows.Count > 0 Then
                        xRow_TABTAB = xTabTab.Rows(0)
                        ZeroAntes(xRow_TABTAB!acesso, 6)
                        FrmEnderecox.lblBairro1.Text = CampoZero + " - " + xRow_TABTAB!nome
                    End If
                    FrmTABTABx.Hide()
                    FrmEnderecox.Visible = True
                    FrmEnderecox.txtUF.Focus()
                Else
                    ' Staying on this form: after an insert, focus goes back to the first entry
                    ' box for the next record; after an alter, the panel closes and the widened
                    ' list gets focus. ELCidades and ELBairros are zeroed after a city or
                    ' neighborhood save.
                    If Opcao = "TABTAB_INC" Then      ' Incluir
                        If TabTab = 1 Then ELCidades = 0
                        If TabTab = 2 Then ELBairros = 0
                        If Val(mParaTAB(1)) > 0 Then
                            txtTAB1.Focus()
                        Else
                            txtTAB2.Focus()
                        End If
                    ElseIf Opcao = "TABTAB_ALT" Then  ' Alterar
                        If TabTab = 1 Then ELCidades = 0
                        If TabTab = 2 Then ELBairros = 0
                        gb1.Visible = False
                        cmdGravar.Visible = False
                        ListTAB.Size = New System.Drawing.Size(469, 186)
                        ListTAB.Focus()
                    End If
                    ' First-time setup: Implantando moves from 1 to 2 after a city is saved, and
                    ' from 1 to 3 after a neighborhood; the back button caption then names the
                    ' next step, and cmdVoltar_Click acts on the same values.
                    If Implantando > 0 Then
                        cmdVoltar.Visible = True
                    End If
                    If Implantando = 1 Then
                        If TabTab = 1 Then Implantando = 2
                    End If
                    If Implantando = 1 Then
                        If TabTab = 2 Then Implantando = 3
                    End If
                    If Implantando = 2 Then
                        cmdVoltar.Text = "&Cadastrar" + Chr(10) + Chr(10) + "BAIRROS"
                    End If
                    If Implantando = 3 Then
                        cmdVoltar.Text = "&Cadastrar" + Chr(10) + Chr(10) + "1a. EMPRESA"
                    End If
                End If
            End If
            ' During the first-time setup the button keeps the caption of the next step set above.
            If Implantando = 0 Then cmdVoltar.Text = "&Tela Principal"
            wwTimer1x = ""
        End If
    End Sub
    ''' <summary>
    ''' Back button: hides the health plan menus and group, then either pops to the calling screen
    ''' (employee or address form) or, outside setup, clears the form and decides by the caption:
    ''' "Tela" or "Voltar" go to Frm200x, while "Canc" only restores the caption from wRS(1).
    ''' </summary>
    Private Sub cmdVoltar_Click(sender As Object, e As EventArgs) Handles cmdVoltar.Click
        LinkLabel1.Visible = False
        Menu_FrmTab_Verbas.Visible = False
        Menu_FrmTab_Valores.Visible = False
        Menu_FrmTab_ListaDescontos.Visible = False
        FrmTABTABx.gbPlanoSaude.Visible = False
        wwTimer1x = 0
        wwTimer1x = ""
        ' ELop is floored at 0 so that Opcao1(ELop) reads a valid slot.
        If ELop < 0 Then ELop = 0
        If Implantando = 0 Then
            If Opcao1(ELop) = "CAD_FUN_LT" Then
                ELop -= 1
                FrmTABTABx.Hide()
                FrmFun2x.Visible = True
                FrmFun2x.Focus()
            ElseIf UCase(Mid(Opcao1(ELop), 1, 11)) = "FRMENDERECO" Then
                Opcao = Opcao1(ELop - 1)
                ELop -= 2
                FrmTABTABx.Hide()
                FrmEnderecox.Visible = True
                FrmEnderecox.txtUF.Focus()
            Else
                If ELop > 0 Then ELop -= 1
                Limpa_FrmTABTAB()
                gbForm.Visible = False
                cmdGravar.Visible = False
                ' The ampersand is stripped before the "Tela" test, so "&Tela Principal" matches.
                If Mid(Replace(FrmTABTABx.cmdVoltar.Text, "&", ""), 1, 4) = "Tela" Or Mid(FrmTABTABx.cmdVoltar.Text, 1, 6) = "Voltar" Then
                    FrmTABTABx.Hide()
                    Load_Frm200()
                    Frm200x.Show()
                    Frm200x.Focus()
                ElseIf Mid(FrmTABTABx.cmdVoltar.Text, 1, 4) = "Canc" Then
                    EvitaDUP_CMDVOLTAR_TEXTO_MENU_PRINCIPAL(1)
                    FrmTABTABx.cmdVoltar.Text = wRS(1)
                End If
            End If
        Else
            ' During setup the button advances the sequence: 2 opens neighborhood registration and
            ' sets 3, 3 hands over to the first company and sets 9, and 9 returns to the address
            ' form when that is the pending context. Any other value ends the application.
            If Implantando = 2 Then         ' BAIRRO
                Implantando = 3    ' Cadastrar 1a Empresa
                EvitaDUP_Menu_Cad_Bairro()
                Limpa_FrmTABTAB()
                FrmTABTABx.Hide()
            ElseIf Implantando = 3 Then
                Implantando = 9
                FrmTABTABx.Hide()
                Implantando_90_Empresa()
            ElseIf Implantando = 9 Then
                FrmTABTABx.Hide()
                If Mid(Opcao1(ELop), 1, 11) = "FRMENDERECO" Then
                    Opcao = Opcao1(ELop - 1)
                    ELop -= 2
                    FrmEnderecox.Show()
                    FrmEnderecox.Visible = True
                    FrmEnderecox.txtEndereco.Focus()
                End If
            Else
                End
            End If
        End If
    End Sub
    ''' <summary>
    ''' End stops the whole application at once, without raising form closing events.
    ''' </summary>
    Private Sub cmdSaida_Click(sender As Object, e As EventArgs) Handles cmdSaida.Click
        End
    End Sub
    ''' <summary>
    ''' Buttons use the same focus cue as the boxes: white while focused, Gainsboro otherwise.
    ''' </summary>
    Private Sub cmdVoltar_GotFocus(sender As Object, e As EventArgs) Handles cmdVoltar.GotFocus
        cmdVoltar.BackColor = Color.White
    End Sub
    Private Sub cmdVoltar_LostFocus(sender As Object, e As EventArgs) Handles cmdVoltar.LostFocus
        cmdVoltar.BackColor = Color.Gainsboro
    End Sub
    Private Sub cmdGravar_GotFocus(sender As Object, e As EventArgs) Handles cmdGravar.GotFocus
        cmdGravar.BackColor = Color.White
    End Sub
    Private Sub cmdGravar_LostFocus(sender As Object, e As EventArgs) Handles cmdGravar.LostFocus
        cmdGravar.BackColor = Color.Gainsboro
    End Sub
    ''' <summary>
    ''' Marks the link visited, opens the label's text with Process.Start, which hands it to the
    ''' system's default handler, and returns focus to the code box.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        LinkLabel1.LinkVisited = True
        System.Diagnostics.Process.Start(LinkLabel1.Text)
        txtTAB1.Focus()
    End Sub
    ''' <summary>
    ''' Single-value plan menu: pushes "PLANO-VALOR-UNICO", changes the save caption, and clears
    ''' FrmListx.ListSele before loading so entries from an earlier pick do not remain.
    ''' </summary>
    Private Sub Menu_FrmTab_Valores_Unico_Click(sender As Object, e As EventArgs) Handles Menu_FrmTab_Valores_Unico.Click
        '******* Plano de Saude
        Opcao = "TABTAB_ALT"
        Timer1x = 0
        Timer2x = 1
        wwTimer2x = "PLANO SAUDE-VALOR ÚNICO"
        wwTimer3x = "1-7-S-7-1"
        If TabTabG > 0 Then TabTab = TabTabG
        FrmTABTABx.lblExtra.Visible = False
        FrmTABTABx.cmdExtra.Visible = False
        Preenche_Help_MENU()
        Ordem_Servico()
        Posicao_FrmTabTab(0)
        cmdGravar.Text = "&GRAVAR VALOR"
        ELop += 1
        Opcao1(ELop) = "PLANO-VALOR-UNICO"
        gbForm.Visible = True
        mParaForm(20) = "TABTAB"
        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(11) = "Lannelor: Listagem dos Planos de Saude"
        mParaForm(12) = "Escolha o Plano de Saude para Informar o Valor do Desconto Único"
        mParaForm(41) = "LISTSELE"   ' se for filtrar algum campo
        mParaForm(80) = "1"         ' se for UPCASE
        mParaForm(82) = "1"         ' com ESC
        mParaForm(83) = "1"               ' se com Right
        FrmListx.ListSele.Items.Clear()
        FrmListx.Visible = True
        FrmListx.Activate()
        LOAD_FrmLIST()
        FrmListx.Focus()
    End Sub
    ''' <summary>
    ''' Age-band menu: prepares Frm2CamposNx for pairs of age and discount value before opening the
    ''' plan picker with the "PLANO-VALOR-IDADE" context.
    ''' </summary>
    Private Sub Menu_FrmTab_Valores_Idade_Click(sender As Object, e As EventArgs) Handles Menu_FrmTab_Valores_Idade.Click
        '------------ Planos de Saude
        Opcao = "TABTAB_ALT"
        Timer1x = 0
        Timer2x = 1
        wwTimer2x = "PLANO SAUDE-VALOR IDADE"
        wwTimer3x = "1-7-S-7-2"
        If TabTabG > 0 Then TabTab = TabTabG
        FrmTABTABx.lblExtra.Visible = False
        FrmTABTABx.cmdExtra.Visible = False
        Preenche_Help_MENU()
        Ordem_Servico()
        Posicao_FrmTabTab(0)
        Frm2CamposNx.lblCampo1.Text = "IDADE"
        Frm2CamposNx.lblCampo2.Text = "Valor Desconto"
        ' Two characters cap the age at 99, and twelve characters limit the value text.
        Frm2CamposNx.txtCampo1.MaxLength = 2
        Frm2CamposNx.txtCampo1.TextAlign = HorizontalAlignment.Center
        Frm2CamposNx.txtCampo2.TextAlign = HorizontalAlignment.Right
        Frm2CamposNx.txtCampo2.MaxLength = 12
        Frm2CamposNx.lblList2Campos.Text = "Faixas de Idade com o Valor do Desconto"
        cmdGravar.Text = "&GRAVAR VALOR"
        ELop += 1
        Opcao1(ELop) = "PLANO-VALOR-IDADE"
        gbForm.Visible = True
        mParaForm(20) = "TABTAB"
        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(11) = "Lannelor: Planos de Saude - Informando Valores por Idade"
        mParaForm(12) = "Escolha o Plano de Saude para Informar o Valor por Idade"
        Frm2CamposNx.Text = "Lannelor: Plano de Saúde - Informando os Valores por Faixa de Idade"
        Frm2CamposNx.lblInfo1.Text = "Plano de Saúde"
        mParaForm(41) = "LISTSELE"   ' se for filtrar algum campo
        mParaForm(80) = "1"         ' se for UPCASE
        mParaForm(82) = "1"         ' com ESC
        mParaForm(83) = "1"               ' se com Right
        FrmListx.ListSele.Items.Clear()
        FrmListx.Visible = True
        FrmListx.Activate()
        LOAD_FrmLIST()
        FrmListx.Focus()
    End Sub
    Private Sub txtDescLocal_GotFocus(sender As Object, e As EventArgs) Handles txtDescLocal.GotFocus
        txtDescLocal.BackColor = Color.White
    End Sub
    ''' <summary>
    ''' In the workplace description box, Escape goes back to the name box and Enter moves to the
    ''' save button; the CNPJ/CPF box below does the same.
    ''' </summary>
    Private Sub txtDescLocal_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDescLocal.KeyPress
        If e.KeyChar = ChrW(27) Then
            txtTAB2.Focus()
        ElseIf e.KeyChar = ChrW(13) Then
            cmdGravar.Focus()
        End If
    End Sub
    Private Sub txtDescLocal_LostFocus(sender As Object, e As EventArgs) Handles txtDescLocal.LostFocus
        txtDescLocal.BackColor = Color.Gainsboro
    End Sub
    Private Sub txtCNPJ_CPF_GotFocus(sender As Object, e As EventArgs) Handles txtCNPJ_CPF.GotFocus
        txtCNPJ_CPF.BackColor = Color.White
    End Sub
    Private Sub txtCNPJ_CPF_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCNPJ_CPF.KeyPress
        If e.KeyChar = ChrW(27) Then
            txtTAB2.Focus()
        ElseIf e.KeyChar = ChrW(13) Then
            cmdGravar.Focus()
        End If
    End Sub
    Private Sub txtCNPJ_CPF_LostFocus(sender As Object, e As EventArgs) Handles txtCNPJ_CPF.LostFocus
        txtCNPJ_CPF.BackColor = Color.Gainsboro
    End Sub
    ''' <summary>
    ''' The CNPJ/CPF box is shown only while the tick is set; cmdGravar writes that box into the
    ''' first 20 columns of textomemo only when the tick is set, and 20 spaces otherwise.
    ''' </summary>
    Private Sub chkLocal_CheckedChanged(sender As Object, e As EventArgs) Handles chkLocal.CheckedChanged
        If chkLocal.Checked = True Then
            lblCNPJ_CPF.Visible = True
            txtCNPJ_CPF.Visible = True
            txtCNPJ_CPF.Focus()
        Else
            lblCNPJ_CPF.Visible = False
            txtCNPJ_CPF.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Opens FrmListx on the "ESOCIAL=23" source with the upcase, Escape and Right flags off, and
    ''' pushes "ESOCIAL_TAB23" as the context for the pick.
    ''' </summary>
    Private Sub lblFatorRisco_Click(sender As Object, e As EventArgs) Handles lblFatorRisco.Click
        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(20) = "ESOCIAL=23"
        mParaForm(80) = "0"
        mParaForm(82) = "0"
        mParaForm(83) = "0"
        mParaForm(12) = "e-Social:  Fatores de Risco"
        mParaForm(41) = "LISTSELE"  ' se for filtrar algum campo
        ELop += 1
        Opcao1(ELop) = "ESOCIAL_TAB23"
        w1s = "999999"
        LOAD_FrmLIST()
        FrmListx.Show()
        FrmListx.Focus()
    End Sub
    ''' <summary>
    ''' Discount list: runs GrupoUsuario_Menu_Liberado first, and opens Frm400x only when it leaves
    ''' ERRO other than "E".
    ''' </summary>
    Private Sub Menu_FrmTab_ListaDescontos_Click(sender As Object, e As EventArgs) Handles Menu_FrmTab_ListaDescontos.Click
        Opcao = "PLANOSAUDE_LISTA_DESCONTOS"
        Timer2x = 1
        wwTimer2x = "Plano Saude - Lista Descontos"
        Timer3x = 1
        wwTimer3x = "1-7-S-8"
        GrupoUsuario_Menu_Liberado()
        If ERRO <> "E" Then
            Preenche_Help_MENU()
            Preenche_Frm400()
            Frm400x.Show()
            Frm400x.Focus()
        End If
    End Sub
    ''' <summary>
    ''' The two plan boxes clear each other, so a save adds at most one suffix letter. Setting the
    ''' other box to False raises its own handler, which only moves focus again.
    ''' </summary>
    Private Sub chkPlanoFun_CheckedChanged(sender As Object, e As EventArgs) Handles chkPlanoFun.CheckedChanged
        If chkPlanoFun.Checked = True Then
            chkPlanoDep.Checked = False
        End If
        txtTAB1.Focus()
    End Sub
    Private Sub chkPlanoDep_CheckedChanged(sender As Object, e As EventArgs) Handles chkPlanoDep.CheckedChanged
        If chkPlanoDep.Checked = True Then
            chkPlanoFun.Checked = False
        End If
        txtTAB1.Focus()
    End Sub
    Private Sub Menu_FrmTab_Valores_Click(sender As Object, e As EventArgs) Handles Menu_FrmTab_Valores.Click
        ' The Valores menu item itself only hides the plan group box.
        FrmTABTABx.gbPlanoSaude.Visible = False
    End Sub
End Class
