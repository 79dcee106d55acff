''' <summary>
''' Handlers of the main menu items (and of the menu screen's buttons) that the first commit left
''' without a Handles clause. Each one sets Opcao and the navigation code shown in lblNavega
''' (wwTimer3x, the menu path of the item), passes the group check and then opens the screen the
''' item is for: Frm400 for reports and files, FrmFun1 to pick one employee, FrmRegSel (with
''' FrmFun5) to pick several, FrmList to pick a record, or calls the routine named after the item.
''' </summary>
Partial Public Class Frm200

#Region "Rotinas comuns aos itens do menu"

    ''' <summary>
    ''' Opcao, the operation text (lblOperacao) and the menu path (lblNavega), then the group check.
    ''' False when the user's group may not open this menu; the help of the option is filled
    ''' otherwise.
    ''' </summary>
    Private Function Menus_Liberado(ByVal wOpcao As String, ByVal wNavega As String, ByVal wOperacao As String) As Boolean
        ' An empty wOpcao keeps whatever Opcao already holds. Every caller in this file passes a
        ' non-empty option, so Opcao always ends up as the option the group check runs against.
        If wOpcao <> "" Then Opcao = wOpcao
        ' With an empty wOperacao, Timer2x and wwTimer2x are left as they were, so the operation
        ' text of the previous screen stays. Timer3x and wwTimer3x, the menu path, are always
        ' refreshed. Several handlers (1-5-2, 1-7-3, 1-9-2, 2-X-C-5) pass an empty operation.
        If wOperacao <> "" Then
            Timer2x = 1
            wwTimer2x = wOperacao
        End If
        ' The path stored here is what the handlers later give Gravacao_LOG as its first argument,
        ' for example 1-C for the certificate and 1-E-4 for the company listing. It is also what
        ' Button5_Click reports, so it has to be set before anything can fail.
        Timer3x = 1
        wwTimer3x = wNavega
        ' The check runs only after Opcao and the menu path are set. It reports a refusal only
        ' through the shared ERRO flag, which is why the flag is tested on the next line rather
        ' than a return value.
        Call GrupoUsuario_Menu_Liberado()
        ' ERRO = "E" is the only refusal signal. Every caller of this function leaves before
        ' touching a screen when it gets False, and on that path the help of the option is not
        ' filled.
        If ERRO = "E" Then Return False
        ' The help is filled only for an allowed option, so a refused option leaves the help list
        ' of the previous one in place.
        Call Preenche_Help_MENU()
        Return True
    End Function

    ''' <summary>
    ''' Reports, files and group operations: Frm400 is prepared for Opcao and shown; its Iniciar
    ''' button runs the job.
    ''' </summary>
    Private Sub Menus_Frm400(ByVal wOpcao As String, ByVal wNavega As String, ByVal wOperacao As String)
        ' ELLocal and LocalPro work as a stack of the routines in progress: pushed here, popped at
        ' the end of the Sub. Button5_Click numbers entries 1 to ELLocal into its message. The
        ' push comes before the group check, so a failure inside Menus_Liberado is still recorded
        ' under this option's name.
        ELLocal += 1 : LocalPro(ELLocal) = "Frm200.Menus: " & wOpcao
        If Menus_Liberado(wOpcao, wNavega, wOperacao) Then
            ' Preenche_Frm400 runs after Menus_Liberado has set Opcao, so Frm400 is prepared for
            ' the new option. The BEM buttons set chk405 and lbl405b only after this whole Sub
            ' returns, so the preparation done here cannot overwrite their settings.
            Call Preenche_Frm400()
            ' The main menu is unloaded before Frm400 appears, so the job screen is the only one
            ' in front. On a refusal nothing here runs and the menu stays as it was.
            Call Unload_Menu_Principal()
            Frm400x.Show()
            Frm400x.Focus()
        End If
        ' Pop of the trace stack. The clamp keeps the index at 0 or above even if pops ever
        ' outnumber pushes, so the next push still lands in slot 1 or higher.
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Operations on one employee: FrmFun1 asks for the employee and continues with Opcao.
    ''' </summary>
    Private Sub Menus_FrmFun1(ByVal wOpcao As String, ByVal wNavega As String, ByVal wMotivo As String)
        ELLocal += 1 : LocalPro(ELLocal) = "Frm200.Menus: " & wOpcao
        ' Opcao is set before Ordem_Servico and before the check, so both see this option.
        ' Menus_Liberado then sets it again to the same value.
        Opcao = wOpcao
        Call Ordem_Servico()
        ' The operation text is passed empty, so FrmFun1 flows keep the operation label they had.
        ' Only the option and the menu path change.
        If Menus_Liberado(wOpcao, wNavega, "") Then
            ' ELop is zeroed before FrmFun1 opens. The consultation handler (1-2-5) and the
            ' informative verba handler (1-6-6) zero it as well, but they do so before their group
            ' check.
            ELop = 0
            ' lblMotivo is the only text this Sub gives FrmFun1 for each option. What happens once
            ' the employee is typed is decided by Opcao, set above.
            FrmFun1x.lblMotivo.Text = wMotivo
            FrmFun1x.Activate()
            FrmFun1x.Show()
            ' Focus goes straight to the registration box, so the user can type the employee
            ' number without clicking.
            FrmFun1x.TxtRegistro.Focus()
        End If
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Employee selection for the operation in wOperacao. All the step slots are emptied, so no
    ''' filter left by another option reaches this selection.
    ''' </summary>
    Private Sub Menus_FrmRegSel(ByVal wOperacao As String)
        ' The selection screen is reset first. Then the step slots are emptied, and only then is
        ' Preenche_FrmRegSel called, so the fill never sees a value left by another option.
        Call FrmRegSel_Original()
        FrmRegSelx.lblRegSel_Operacao.Text = "Seleção de Funcionários:  " & wOperacao
        ' FrmRegSel_Altera is set to 1 on every entry through this Sub, before the screen is
        ' filled.
        FrmRegSel_Altera = 1
        ' Slots 201 to 205 and 211 to 219 are emptied. Slot 214 is not among them and keeps its
        ' value.
        mParaForm(201) = ""
        mParaForm(202) = ""
        mParaForm(203) = ""
        mParaForm(204) = ""
        mParaForm(205) = ""
        mParaForm(211) = ""
        mParaForm(212) = ""
        mParaForm(213) = ""
        mParaForm(215) = ""
        mParaForm(216) = ""
        mParaForm(217) = ""
        mParaForm(218) = ""
        mParaForm(219) = ""
        ' The order is fill, show, focus the list, then configure. Configura_FrmRegSel therefore
        ' acts on a form that is already visible with its list in place.
        Call Preenche_FrmRegSel()
        FrmRegSelx.Show()
        FrmRegSelx.ListRegs.Focus()
        Call Configura_FrmRegSel()
    End Sub

    ''' <summary>
    ''' FrmFun5 for the group events (faltas, advertências, suspensões): the employees come from
    ''' FrmRegSel into ListREG and the dates or reasons go to ListDados.
    ''' </summary>
    Private Sub Menus_FrmFun5_Eventos(ByVal wTitulo As String, ByVal wListREG As String, ByVal wNova As String, ByVal wOutra As String)
        ' Limpa_FrmFun5 runs first, then every control the event layouts share is set explicitly.
        ' This way a previous use of FrmFun5 with another layout cannot leave a date field or
        ' button showing. The callers switch on the date fields and Gravar they need after this
        ' returns.
        Call Limpa_FrmFun5()
        FrmFun5x.Text = "Lannelor:  " & wTitulo
        FrmFun5x.lblListREG.Text = wListREG
        FrmFun5x.lblData1.Visible = False
        FrmFun5x.lblData2.Visible = False
        FrmFun5x.cmdOutra_Data.Visible = False
        ' An empty wNova hides both lblNova1 and lblNova2. The justification flow passes
        ' "Justificativa", which makes both visible, and it then puts its prompt into lblNova2.
        FrmFun5x.lblNova1.Visible = (wNova <> "")
        ' The fixed Top and Left values put lblNova1 and cmdOutra in the same place for every
        ' event layout, whatever an earlier layout moved them to.
        FrmFun5x.lblNova1.Top = 170
        FrmFun5x.lblNova1.Text = wNova
        FrmFun5x.lblNova2.Visible = (wNova <> "")
        ' ListDados starts visible because the cancellation flows fill it with the absences found.
        ' The warning and suspension flows hide it again after this call.
        FrmFun5x.lblListDados.Visible = True
        FrmFun5x.ListDados.Visible = True
        FrmFun5x.cmdOutra.Visible = (wOutra <> "")
        FrmFun5x.cmdOutra.Top = 183
        FrmFun5x.cmdOutra.Left = 420
        FrmFun5x.cmdOutra.Text = wOutra
        FrmFun5x.chkFun5a.Visible = False
        FrmFun5x.chkFun5b.Visible = False
        ' Gravar starts hidden. Only the warning and suspension handlers turn it back on after
        ' this call; the two absence flows leave it as it is.
        FrmFun5x.cmdGravar.Visible = False
        ' FrmFun5 is shown here, before the caller opens FrmRegSel, so it is already open behind
        ' the selection screen when the employees are chosen.
        FrmFun5x.Show()
    End Sub

    ''' <summary>
    ''' FrmList with the lines the caller built (text up to column 200, key from column 201); the
    ''' choice comes back through FrmList.Timer1 with this Opcao.
    ''' </summary>
    Private Sub Menus_FrmList_Linhas(ByVal wLinhas As List(Of String), ByVal wTitulo As String, ByVal wLista As String, ByVal wUm As Boolean)
        ' An empty list ends the flow with message 0500 and the list's name. FrmList is not loaded
        ' and the main menu is not unloaded, so the user stays on the menu.
        If wLinhas.Count = 0 Then
            Call MSGBOX_ROTINA("0500", wLista)
            Exit Sub
        End If
        ' Slots 1 to 4 give LOAD_FrmLIST the position (CENTRO) and three size values. The same set
        ' is used by Menus_FrmList_TabREG and by the old-vacations handler.
        mParaForm(1) = "CENTRO"
        mParaForm(2) = "800"
        mParaForm(3) = "050"
        mParaForm(4) = "440"
        mParaForm(11) = "Lannelor - " & wTitulo
        mParaForm(12) = wLista
        ' Slot 20 is empty here because this Sub adds the lines itself after LOAD_FrmLIST.
        ' Menus_FrmList_TabREG sets * instead and adds no lines of its own.
        mParaForm(20) = ""
        mParaForm(41) = "LISTSELE"
        ' Slot 80 is "1" when only one line may be chosen (wUm) and empty for multiple choice. The
        ' print, message-interruption, text and help flows pass True.
        If wUm Then mParaForm(80) = "1" Else mParaForm(80) = ""
        ' Slots 82 and 83 are "0" for these ready-made lines and "2" in the TABREG variant. Each
        ' caller sets both, so no value from a previous list survives.
        mParaForm(82) = "0"
        mParaForm(83) = "0"
        ' The lines are added only after LOAD_FrmLIST has set up the form.
        Call LOAD_FrmLIST()
        ' BeginUpdate and EndUpdate suspend the list's repainting while the lines go in, so it
        ' repaints once at the end instead of after every line.
        FrmListx.ListSele.BeginUpdate()
        For Each wLinha As String In wLinhas
            FrmListx.ListSele.Items.Add(wLinha)
        Next
        FrmListx.ListSele.EndUpdate()
        ' The main menu is unloaded only after the list is full, so an empty list (handled above)
        ' never hides the menu.
        Call Unload_Menu_Principal()
        FrmListx.Show()
        FrmListx.Focus()
    End Sub

    ''' <summary>
    ''' A list line: the text padded to 200 columns, then the key with 8 digits.
    ''' </summary>
    Private Function Menus_Linha(ByVal wTexto As String, ByVal wChave As Long) As String
        ' Text longer than 200 characters is cut so the key always starts at column 201, where the
        ' return reads it. A 230-character text keeps only its first 200.
        If Len(wTexto) > 200 Then wTexto = Mid(wTexto, 1, 200)
        ' ZeroAntes leaves its result in the shared CampoZero, with the key at 8 digits. Key 1234
        ' gives 00001234, so a line with a key of up to 8 digits is exactly 208 characters long.
        Call ZeroAntes(wChave, 8)
        ' CampoZero is used at once, before any other ZeroAntes call can overwrite it. Callers
        ' that build w1s with ZeroAntes first have already copied their own value out.
        Return wTexto & Space(200 - Len(wTexto)) & CampoZero
    End Function


    ''' <summary>
    ''' FrmList with the TABREG rows read by wSQL (registro, name, dates and comment; key from
    ''' column 201), for the Opcao already set; the choice comes back through FrmList.Timer1.
    ''' </summary>
    Private Sub Menus_FrmList_TabREG(ByVal wSQL As String, ByVal wTitulo As String, ByVal wLista As String, ByVal wUm As Boolean, ParamArray wValores() As Object)
        ' nTabREG = 0 comes before the read. Menus_Nome shows the same pattern with nTabCAD = 2
        ' sending rows to xTabCAD2, and this Sub reads its result from xTabREG.
        nTabREG = 0
        ' wValores is handed on as the values of the ? markers in wSQL, in order. The vacation
        ' cancellation passes FolhaUSU_DataI and the BEM cancellation passes FolhaUSU; the other
        ' callers pass nothing, since their SQL has no markers.
        Call ACCESS_DATASET(wSQL, "tabreg", "FOLHAnnn", wValores)
        ' No rows ends the flow with message 0500 before any FrmList slot is changed.
        If xTabREG.Rows.Count = 0 Then
            Call MSGBOX_ROTINA("0500", wLista)
            Exit Sub
        End If
        mParaForm(1) = "CENTRO"
        mParaForm(2) = "800"
        mParaForm(3) = "050"
        mParaForm(4) = "440"
        mParaForm(11) = "Lannelor - " & wTitulo
        mParaForm(12) = wLista
        ' Slot 20 = * and no lines are added here; LOAD_FrmLIST is called with xTabREG still
        ' holding the rows just read.
        mParaForm(20) = "*"
        mParaForm(41) = "LISTSELE"
        If wUm Then mParaForm(80) = "1" Else mParaForm(80) = ""
        mParaForm(82) = "2"
        mParaForm(83) = "2"
        Call LOAD_FrmLIST()
        ' A failure inside LOAD_FrmLIST (ERRO = "E") stops before the main menu is unloaded, so
        ' the user is not left without a screen.
        If ERRO = "E" Then Exit Sub
        Call Unload_Menu_Principal()
        FrmListx.Show()
        FrmListx.Focus()
    End Sub

#End Region

#Region "1 - Cadastro"

    Private Sub Menu_Cadastro_CI_Movimento_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_CI_Movimento.Click
        ' 1-5-2: the individual contributors' movement screen; its own menu includes, alters,
        ' deletes and lists.
        If Not Menus_Liberado("CI_MOV", "1-5-2", "") Then Exit Sub
        ' The movement screen is positioned with 0 before it is shown, the same call pattern used
        ' for FrmCiO and FrmGrupoUSU. The inclusion of a user (1-9-1) passes 1 instead.
        Call Posicao_FrmCIm(0)
        Call Unload_Menu_Principal()
        FrmCImx.Activate()
        FrmCImx.Show()
        FrmCImx.Focus()
    End Sub

    Private Sub Menu_Cadastro_CI_OutrasFontes_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_CI_OutrasFontes.Click
        ' 1-5-3: the contributors' other sources of income.
        If Not Menus_Liberado("CI_MOV_OUTRA", "1-5-3", "") Then Exit Sub
        ' Same sequence as 1-5-2, for the other-income screen: position 0, unload the menu, then
        ' activate, show and focus.
        Call Posicao_FrmCiO(0)
        Call Unload_Menu_Principal()
        FrmCiOx.Activate()
        FrmCiOx.Show()
        FrmCiOx.Focus()
    End Sub

    ''' <summary>
    ''' 1-C: picks the digital certificate of the employer among the certificates with a private
    ''' key in the user's store. Certificado_Digital keeps the subject in 1-100 and the serial
    ''' number in 101-148, as the transmission reads it, and the choice is recorded in TABREG
    ''' 0/101/2 (comentario) of this company.
    ''' </summary>
    Private Sub Menu_Cadastro_Certificado_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Certificado.Click
        ELLocal += 1 : LocalPro(ELLocal) = "Frm200.Menus: Menu_Cadastro_Certificado"
        ' The store is the current user's personal (My) store, so only certificates installed for
        ' this Windows user are offered, not those of the machine.
        Dim wStore As New System.Security.Cryptography.X509Certificates.X509Store(System.Security.Cryptography.X509Certificates.StoreName.My, System.Security.Cryptography.X509Certificates.StoreLocation.CurrentUser)
        ' wQtd counts the certificates that passed the filter, whether or not the user accepted
        ' one. A count of zero after the loop is what triggers the "none found" message.
        Dim wQtd As Integer = 0
        Dim wNome As String

        ' GoTo SAI_Rotina is used instead of Exit Sub so that the trace pop at the end still runs.
        ' On this path the store is never opened, so nothing needs closing.
        If Not Menus_Liberado("CAD_CERTIFICADO", "1-C", "Certificado Digital") Then GoTo SAI_Rotina

        wStore.Open(System.Security.Cryptography.X509Certificates.OpenFlags.ReadOnly)
        For Each wCert As System.Security.Cryptography.X509Certificates.X509Certificate2 In wStore.Certificates
            ' Only certificates with a private key (needed to sign) whose NotAfter is not earlier
            ' than the local time right now are offered. An expired certificate is skipped
            ' silently and does not count in wQtd.
            If wCert.HasPrivateKey And wCert.NotAfter >= Now Then
                wQtd += 1
                ' BarraData with mode "I" takes the yyyyMMdd text and leaves the date with slashes
                ' in the shared wd, which the question uses as its "Válido até" date.
                Call BarraData(Format(wCert.NotAfter, "yyyyMMdd"), "I")
                ' One question per candidate, with No as the default button. The first Yes records
                ' that certificate and leaves the loop, so later certificates are never offered.
                Resposta = MsgBox("Usar este Certificado Digital no eSocial?" & vbLf & vbLf & wCert.Subject & vbLf & vbLf & "Válido até " & wd & vbLf & "Número de Série: " & wCert.SerialNumber, vbQuestion + vbYesNo + vbDefaultButton2, "Mensagem 12811:  CERTIFICADO DIGITAL")
                If Resposta = vbYes Then
                    ' The subject is cut to 100 characters and padded with spaces, and the serial
                    ' is cut to 48. A 60-character subject gets 40 spaces, then the serial starts
                    ' at column 101, so Certificado_Digital holds at most 148 characters.
                    wNome = Mid(wCert.Subject, 1, 100)
                    Certificado_Digital = wNome & Space(100 - Len(wNome)) & Mid(wCert.SerialNumber, 1, 48)

                    ' The earlier choice is deleted before the new row is written, so this company
                    ' ends with a single 0/101/2 row for the certificate.
                    SQLTEXTO = "DELETE FROM tabreg WHERE registro = 0 AND op1 = 101 AND op2 = 2"
                    Call Gravacao_BANCODADOS(SQLTEXTO, "tabreg", "FOLHAnnn")
                    ' Ordem_Servico runs just before the fields are filled, and its nOS goes into
                    ' wTabReg_OS a few lines down.
                    Call Ordem_Servico()
                    ' Every wTabReg_ field is set, even those that carry nothing here, because
                    ' these shared fields still hold whatever the last TABREG write left in them.
                    wTabReg_Registro = 0
                    wTabReg_OP1 = 101
                    wTabReg_OP2 = 2
                    ' The validity dates go in as yyyyMMdd, the same fixed-width form the TABREG
                    ' date filters in this file compare as text.
                    wTabReg_data1i = Format(wCert.NotBefore, "yyyyMMdd")
                    wTabReg_data1f = Format(wCert.NotAfter, "yyyyMMdd")
                    wTabReg_data2i = "0"
                    wTabReg_data2f = "0"
                    wTabReg_Ref1 = 0
                    wTabReg_Ref2 = 0
                    wTabReg_Ref3 = 0
                    wTabReg_campotxt16 = "0"
                    wTabReg_campotxt24 = "0"
                    wTabReg_Motivo = 0
                    wTabReg_OS = nOS
                    wTabReg_Comentario = Certificado_Digital
                    Call Gravacao_TabREG()
                    ' The log entry carries the menu path Menus_Liberado stored (1-C) and the
                    ' subject without trailing spaces.
                    Call Gravacao_LOG(wwTimer3x, 0, "Certificado Digital: " & RTrim(wNome))
                    Call MSGBOX_ROTINA("0090", "Certificado Digital Registrado: " & RTrim(wNome))
                    Exit For
                End If
            End If
        Next
        ' The store is closed after the loop whether or not a certificate was chosen.
        wStore.Close()
        ' The message appears only when no certificate passed the filter. Declining every
        ' candidate shows nothing.
        If wQtd = 0 Then Call MSGBOX_ROTINA("0500", "CERTIFICADO DIGITAL VÁLIDO neste Computador")

SAI_Rotina:
        ' Reached both after the loop and from the refused check, so the trace push at the top is
        ' always undone.
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    Private Sub Menu_Cadastro_Dependente_Pensionista_Registrar_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Dependente_Pensionista_Registrar.Click
        ' Same Opcao as 1-4-5; only the menu path differs, so FrmFun1 treats the two entries alike
        ' and only the log and navigation show which menu was used.
        Call Menus_FrmFun1("CAD_DEP_PENSAO_REGISTRAR", "1-3-2-1", "Escolher FUNCIONÁRIO para VINCULAR um DEPENDENTE a uma PENSIONISTA")
    End Sub

    Private Sub Menu_Cadastro_Pensao_Dependente_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Pensao_Dependente.Click
        ' 1-4-5 is the same link seen from the alimony menu.
        Call Menus_FrmFun1("CAD_DEP_PENSAO_REGISTRAR", "1-4-5", "Escolher FUNCIONÁRIO para VINCULAR um DEPENDENTE a uma PENSIONISTA")
    End Sub

    ''' <summary>
    ''' 1-3-2-2: lists the dependents linked to a pensioner (tabdep.pensionista); the marked ones
    ''' lose the link when FrmList returns.
    ''' </summary>
    Private Sub Menu_Cadastro_Dependente_Pensionista_Cancelar_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Dependente_Pensionista_Cancelar.Click
        Dim wLinhas As New List(Of String)
        If Not Menus_Liberado("CAD_DEP_PENSAO_CANCELAR", "1-3-2-2", "Cancelar Vínculo Dependente x Pensionista") Then Exit Sub
        ' Ordem_Servico runs once, before the list is built and before FrmList returns to unlink
        ' the chosen dependents.
        Call Ordem_Servico()
        ' Only dependents with pensionista > 0 are linked. Ordering by registro and then name
        ' keeps each employee's dependents together in the list.
        SQLTEXTO = "SELECT * FROM tabdep WHERE pensionista > 0 ORDER BY registro, nome"
        Call ACCESS_DATASET(SQLTEXTO, "tabdep", "FOLHAnnn")
        For z1 = 0 To xTabDEP.Rows.Count - 1
            xRow_DEP = xTabDEP.Rows(z1)
            Call ZeroAntes(xRow_DEP("registro"), 8)
            ' Employee registration (8 digits) and dependent name. CampoZero is copied into w1s
            ' here, because the next ZeroAntes overwrites it with the pensioner's number.
            w1s = CampoZero & " - " & RTrim(xRow_DEP("nome"))
            Call ZeroAntes(xRow_DEP("pensionista"), 8)
            ' The left part is padded to 60 columns so "Pensionista:" lines up. Mid caps the
            ' length at 60, so a longer text gets Space(0): 45 characters get 15 spaces, 70
            ' characters get none. The key is the row's acesso.
            wLinhas.Add(Menus_Linha(w1s & Space(60 - Len(Mid(w1s, 1, 60))) & "Pensionista: " & CampoZero, xRow_DEP("acesso")))
        Next
        ' Multiple choice (False), so several links can be cancelled in one go. An empty table
        ' ends with message 0500 and the list's name.
        Call Menus_FrmList_Linhas(wLinhas, "Escolher Dependente(s) para CANCELAR o Vínculo com a Pensionista", "DEPENDENTES VINCULADOS A PENSIONISTAS", False)
    End Sub

    Private Sub Menu_Cadastro_Dependentes_PlanoSaude_Registrar_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Dependentes_PlanoSaude_Registrar.Click
        ' ELselREG = 0 drops any employee selection kept from 2-S-2 before Frm400 opens, so
        ' linking starts with no employee chosen. The other Frm400 entries that zero it do so for
        ' the same reason.
        ELselREG = 0
        Call Menus_Frm400("CAD_DEP_PLANOSAUDE_REGISTRO", "1-3-5-1", "Plano de Saúde: Vincular Dependentes")
    End Sub

    ''' <summary>
    ''' 1-3-5-2: the active dependent plans (TABREG op1 33, ref1 = dependent) are listed; the
    ''' marked ones are closed today when FrmList returns.
    ''' </summary>
    Private Sub Menu_Cadastro_Dependentes_PlanoSaude_Cancelar_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Dependentes_PlanoSaude_Cancelar.Click
        Dim wLinhas As New List(Of String)
        If Not Menus_Liberado("CAD_DEP_PLANOSAUDE_CANCELAR", "1-3-5-2", "Plano de Saúde: Cancelar Vínculo de Dependentes") Then Exit Sub
        ' Ordem_Servico runs before the read, so the service order is ready when FrmList returns
        ' and the chosen links are closed.
        Call Ordem_Servico()
        ' A plan counts as active when data1f is '0', empty, or not before today. The text
        ' comparison works because both sides are fixed-width yyyyMMdd: '20240131' >= '20240115'
        ' is true.
        SQLTEXTO = "SELECT * FROM tabreg WHERE op1 = 33 AND (data1f = '0' OR data1f = '' OR data1f >= ?) ORDER BY registro, data1i"
        Call ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn", HojeInvertido)
        For z1 = 0 To xTabREG.Rows.Count - 1
            xRow_REG = xTabREG.Rows(z1)
            Call ZeroAntes(xRow_REG("registro"), 8)
            w1s = CampoZero
            ' The dependent is read by ref1 into xTabDEP. When no dependent is found the line
            ' simply has no name; it is still listed.
            Call Leitura_TabDEP(xRow_REG("ref1"), 0, "")
            If xTabDEP.Rows.Count > 0 Then w1s = w1s & " - Dependente: " & RTrim(xTabDEP.Rows(0)("nome"))
            Call BarraData(xRow_REG("data1i"), "I")
            ' op2 is shown as the plan number with 6 digits. It is written to CampoZero only after
            ' the registration has been copied into w1s.
            Call ZeroAntes(xRow_REG("op2"), 6)
            ' The left part is padded to 70 columns, then the plan and its start date (wd from
            ' BarraData). The key is the acesso of the TABREG row.
            wLinhas.Add(Menus_Linha(w1s & Space(70 - Len(Mid(w1s, 1, 70))) & "Plano: " & CampoZero & "  desde " & wd, xRow_REG("acesso")))
        Next
        Call Menus_FrmList_Linhas(wLinhas, "Escolher Vínculo(s) de Dependente com Plano de Saúde para CANCELAR", "DEPENDENTES COM PLANO DE SAÚDE", False)
    End Sub

    Private Sub Menu_Cadastro_Dependentes_PlanoSaude_Listagem_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Dependentes_PlanoSaude_Listagem.Click
        ' ELselREG is not zeroed here, unlike 1-3-5-1, so an employee selection that is still kept
        ' stays in force for this list.
        Call Menus_Frm400("PLANOSAUDE_LISTA_DESCONTOS", "1-3-5-5", "Plano Saude - Lista Descontos")
    End Sub

    ''' <summary>
    ''' 1-E-1: the company screens are filled with this company's data and FrmEmp opens in
    ''' alteration; Gravar compares each field with the stored one.
    ''' </summary>
    Private Sub Menu_Cadastro_Empresas_Alterar_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Empresas_Alterar.Click
        ELLocal += 1 : LocalPro(ELLocal) = "Frm200.Menus: Menu_Cadastro_Empresas_Alterar"
        ' GoTo SAI_Rotina instead of Exit Sub, so the trace pop at the end runs on every exit
        ' path.
        If Not Menus_Liberado("CAD_EMPRESA_ALTERAR", "1-E-1", "ALTERANDO") Then GoTo SAI_Rotina

        ' The open company is read by its numeric code. Empresa_Codigo is text, so Val converts it
        ' before the lookup.
        Call Leitura_TabEmpresas(Val(Empresa_Codigo), "codigo")
        If xTabEmpresas.Rows.Count = 0 Then
            Call MSGBOX_ROTINA("0500", "Empresa " & Empresa_Codigo)
            GoTo SAI_Rotina
        End If
        ' xRow_EMP must hold the open company before Menus_Empresa_Preenche runs, since that
        ' routine reads every company field from it.
        xRow_EMP = xTabEmpresas.Rows(0)
        Call Menus_Empresa_Preenche()

        FrmEmpx.Text = "Lannelor:  ALTERAÇÃO DA EMPRESA"
        ' Header with the code at 4 digits and the trade name, e.g. code 7 shows as "0007 - "
        ' followed by the name.
        Call ZeroAntes(xRow_EMP("codigo"), 4)
        FrmEmpx.lblNumeroEmp.Text = CampoZero & " - " & RTrim(xRow_EMP("nomefantasia"))
        FrmEmpx.gbInclusao.Text = "Esta Empresa:"
        ' Alteration mode: the exit button is hidden and Gravar shown. txtInscricao is disabled so
        ' the registration number cannot change through this screen.
        FrmEmpx.cmdSaida.Visible = False
        FrmEmpx.cmdGravar.Visible = True
        FrmEmpDadosIniciaisx.txtInscricao.Enabled = False
        Call Unload_Menu_Principal()
        FrmEmpx.Show()
        FrmEmpx.Focus()

SAI_Rotina:
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Fills the company screens from xRow_EMP (and the responsible people from TABREG 0/24/1),
    ''' so that only what the user changes differs from the stored row.
    ''' </summary>
    Private Sub Menus_Empresa_Preenche()
        With FrmEmpDadosIniciaisx
            .txtNome.Text = RTrim(xRow_EMP("razaosocial"))
            .txtNomeFantasia.Text = RTrim(xRow_EMP("nomefantasia"))
            .txtInscricao.Text = RTrim(xRow_EMP("cnpj"))
            .txtCNAE.Text = RTrim(xRow_EMP("cnae"))
            ' cnpj_tipo "1" or empty checks CNPJ, "2" checks CEI and "3" checks CPF. An empty
            ' value therefore shows as CNPJ, and any other value leaves all three unchecked.
            .chkTipoCNPJ.Checked = (RTrim(xRow_EMP("cnpj_tipo")) = "1" Or RTrim(xRow_EMP("cnpj_tipo")) = "")
            .chkTipoCEI.Checked = (RTrim(xRow_EMP("cnpj_tipo")) = "2")
            .chkTipoCPF.Checked = (RTrim(xRow_EMP("cnpj_tipo")) = "3")
            ' simples "2" and "3" check their boxes; any other value leaves both clear.
            .chkSimples.Checked = (RTrim(xRow_EMP("simples")) = "2")
            .chkMEI.Checked = (RTrim(xRow_EMP("simples")) = "3")
            .chkPAT.Checked = (RTrim(xRow_EMP("pat")) = "S")
            ' The twelve months are added only while the list is empty, so reopening the screen
            ' does not add them twice. Month 1 gives "01 - " followed by the first name in
            ' MesesNomes.
            If .ListMes.Items.Count = 0 Then
                For z = 1 To 12
                    Call ZeroAntes(z, 2)
                    .ListMes.Items.Add(CampoZero & " - " & MesesNomes(z))
                Next
            End If
            ' Only 1 to 12 select a month, at index month − 1 (5 selects item 4). A value outside
            ' that range leaves the current selection of ListMes as it is.
            If Val(xRow_EMP("dissidio_mes")) >= 1 And Val(xRow_EMP("dissidio_mes")) <= 12 Then .ListMes.SelectedIndex = Val(xRow_EMP("dissidio_mes")) - 1
        End With

        With FrmEnderecox
            .txtEndereco.Text = RTrim(xRow_EMP("endereco"))
            .txtNumero.Text = RTrim(xRow_EMP("numero"))
            .txtComplemento.Text = RTrim(xRow_EMP("complemento"))
            .txtCEP.Text = RTrim(xRow_EMP("cep"))
            .txtUF.Text = RTrim(xRow_EMP("estado"))
            .txtDDD.Text = RTrim(xRow_EMP("ddd"))
            .txtFoneFixo.Text = RTrim(xRow_EMP("telefone"))
            ' The mobile box is always emptied; no column of the company row is read for it.
            .txtFoneCEL.Text = ""
            ' The company's e-mail is its tabreg 0/29/1 row, the one Gravar rewrites.
            Call Leitura_TabREG("0", "029", "001", "", "", "", "", "", "", "", "", "", "acesso")
            ' The box is cleared first, so a company without the 0/29/1 row shows an empty e-mail
            ' instead of the one from the previous fill.
            .txteMail.Text = ""
            If xTabREG.Rows.Count > 0 Then .txteMail.Text = RTrim(Preenche_Campo(xTabREG.Rows(0), "comentario"))
            ' City and neighbourhood are shown as 6-digit codes; their names are not looked up
            ' here.
            Call ZeroAntes(xRow_EMP("cidade"), 6)
            .lblCidade1.Text = CampoZero
            Call ZeroAntes(xRow_EMP("bairro"), 6)
            .lblBairro1.Text = CampoZero
        End With

        With FrmEmpINFOx
            .txtPerAdianta.Text = RTrim(xRow_EMP("peradianta"))
            .txtPer13a.Text = RTrim(xRow_EMP("per13a"))
            ' Each PONTUA call leaves its text in the shared wwsNew(1), so each result is copied
            ' to its box before the next call overwrites it.
            Call PONTUA(xRow_EMP("pervalet"), 2)
            .txtPerVT.Text = wwsNew(1)
            Call PONTUA(xRow_EMP("iss"), 2)
            .txtPerISS.Text = wwsNew(1)
            Call PONTUA(xRow_EMP("pis"), 2)
            .txtPerPIS.Text = wwsNew(1)
            Call PONTUA(xRow_EMP("valor_arredondar_fol"), 2)
            .txtArredFolha.Text = wwsNew(1)
            Call PONTUA(xRow_EMP("valor_arredondar_fer"), 2)
            .txtArredFerias.Text = wwsNew(1)
            Call PONTUA(xRow_EMP("valor_arredondar_adq"), 2)
            .txtArredAdianta.Text = wwsNew(1)
        End With

        Call Preenche_FrmEmp_INSS2()
        Call Preenche_FrmEmpEsocial()

        ' The rows are read newest first (data1i DESC) and only row 0 is used. Its comentario is
        ' fixed-width: name in 1–30, CPF in 31–41, CAEPF in 101–114.
        Call Leitura_TabREG(0, "24", "1", "", "", "", "", "", "", "", "", "0", "data1i DESC")
        If xTabREG.Rows.Count > 0 Then
            xRow_REG = xTabREG.Rows(0)
            ' Mid beyond the end of a short comentario returns an empty string, so a comment
            ' shorter than 101 characters just leaves the CAEPF box empty.
            FrmEmpRespx.txtRespEmp_Nome.Text = RTrim(Mid(xRow_REG("comentario"), 1, 30))
            FrmEmpRespx.txtRespEmp_CPF.Text = RTrim(Mid(xRow_REG("comentario"), 31, 11))
            FrmEmpRespx.txtRespEmp_CAEPF.Text = RTrim(Mid(xRow_REG("comentario"), 101, 14))
            Call BarraData(xRow_REG("data1i"), "I")
            FrmEmpRespx.txtDataInicio.Text = wd
        End If

        ' The lists are filled last, after every box has its stored value.
        Call Preenche_FrmEmp_ListDadosI()
        Call Preenche_FrmEmp_ListESocial()
        Call Preenche_FrmEmp_ListINSS()
        Call Preenche_FrmEmp_ListResp()
    End Sub

    ''' <summary>
    ''' 1-E-E: a company can be deleted only while it has no employee; after two confirmations the
    ''' company row goes and the program closes, since this was the open company.
    ''' </summary>
    Private Sub Menu_Cadastro_Empresas_Excluir_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Empresas_Excluir.Click
        If Not Menus_Liberado("EMPRESA_EXCLUIR", "1-E-E", "EXCLUIR EMPRESA") Then Exit Sub

        ' Leitura_TABCAD reads with the SQLTEXTO set just before it, here every employee of the
        ' company, whatever their situation.
        SQLTEXTO = "SELECT * FROM tabcad"
        Call Leitura_TABCAD()
        ' Any employee row, active or not, blocks the deletion; the message points to 1-E-3
        ' instead.
        If xTabCAD.Rows.Count > 0 Then
            MsgBox("Esta Empresa tem " & Str(xTabCAD.Rows.Count) & " Funcionário(s) Cadastrado(s)" & vbLf & vbLf & "Uma Empresa com Funcionários NÃO pode ser Excluída.  Use o Menu 1-E-3 para Desativar", MsgBoxStyle.Information, "Mensagem 10301:  EXCLUIR ESTA EMPRESA")
            Exit Sub
        End If

        Call MSGBOX_ROTINA("1022", "EMPRESA: " & RTrim(LBLEmpresa.Text))
        ' MSGBOX_ROTINA leaves the user's answer in Resposta. Only a Yes goes on to the second
        ' question, whose default button is No.
        If Resposta <> vbYes Then Exit Sub
        Resposta = MsgBox("EXCLUIR DEFINITIVAMENTE a Empresa " & RTrim(LBLEmpresa.Text) & "?", vbYesNo + vbCritical + vbDefaultButton2, "Mensagem 10301 - CONFIRME NOVAMENTE COM CUIDADO")
        If Resposta <> vbYes Then Exit Sub

        SQLTEXTO = "DELETE FROM tabempresas WHERE codigo = ?"
        ' Only the company row in folhafix is deleted here, matched by its numeric code.
        Call Gravacao_BANCODADOS(SQLTEXTO, "tabempresas", "folhafix", Val(Empresa_Codigo))
        Call Gravacao_LOG(wwTimer3x, 0, "Empresa Excluída: " & Empresa_Codigo & " - " & RTrim(LBLEmpresa.Text))
        Call MSGBOX_ROTINA("9990", "")
        ' The databases are closed, then End stops the program at once; no form closing events run
        ' after it.
        Call BANCODADOS_FECHAR_2022("S", "S", "S")
        End
    End Sub

    Private Sub Menu_Cadastro_Empresas_Incluir_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Empresas_Incluir.Click
        If Not Menus_Liberado("CAD_EMPRESA_INCLUIR", "1-E-2", "INCLUINDO") Then Exit Sub
        Call EvitaDUP_Menu_Cadastro_Empresas_Incluir()
    End Sub

    ''' <summary>
    ''' 1-E-4: every company of this client, with its registration number, situation and current
    ''' payroll, on the print screen.
    ''' </summary>
    Private Sub Menu_Cadastro_Empresas_Listagem_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Empresas_Listagem.Click
        ' Unlike most listings here, this one is built directly in this Sub and shown on the print
        ' screen, without Frm400.
        If Not Menus_Liberado("EMPRESA_LISTAGEM", "1-E-4", "Listagem das Empresas") Then Exit Sub

        ' Listing reset, the same as in every listing of this file: no lines, page 0, line counter
        ' 999. Cabec3 = "*" in each of them.
        Cabec0 = 0
        Cabec1 = "Listagem das Empresas - Cliente Lannelor " & F10Cliente
        Cabec2 = "CODIGO  RAZÃO SOCIAL                              NOME FANTASIA             INSCRIÇÃO           FOLHA    SITUAÇÃO"
        Cabec3 = "*"
        ELmLinhas = 0
        Linha_Atual_Pagina = 999
        Pagina = 0

        ' Code 0 reads every company of the client, ordered by code; the alteration handler passes
        ' the open company's code instead.
        Call Leitura_TabEmpresas(0, "codigo")
        For z1 = 0 To xTabEmpresas.Rows.Count - 1
            xRow = xTabEmpresas.Rows(z1)
            Call ZeroAntes(xRow("codigo"), 4)
            ' Fixed-width columns: the corporate name is padded or cut to 40 characters, the trade
            ' name to 24 and the registration to 18, so the columns stay under the headings of
            ' Cabec2.
            w1s = CampoZero & "    " & Mid(RTrim(xRow("razaosocial")) & Space(40), 1, 40) & "  " & Mid(RTrim(xRow("nomefantasia")) & Space(24), 1, 24)
            ' folhaatual is a yyyyMM number. Str puts a leading space, so characters 2–5 are the
            ' year and 6–7 the month: 202403 becomes " 202403", which shows as 2024/03.
            w1s = w1s & "  " & Mid(RTrim(xRow("cnpj")) & Space(18), 1, 18) & "  " & Mid(Str(xRow("folhaatual")), 2, 4) & "/" & Mid(Str(xRow("folhaatual")), 6, 2) & "  "
            ' A fax column equal to that fixed value is what this listing prints as DESATIVADA;
            ' anything else is ATIVA.
            If RTrim(xRow("fax")) = "550000000000" Then w1s = w1s & "DESATIVADA" Else w1s = w1s & "ATIVA"
            ' Nova_Linha advances ELmLinhas, so each line is stored at the index it has just moved
            ' to.
            Call Nova_Linha()
            mLinhas(ELmLinhas) = w1s
        Next
        Call Nova_Linha()
        mLinhas(ELmLinhas) = Linha_Tracos
        Call Nova_Linha()
        mLinhas(ELmLinhas) = Space(10) & ">>  Total de Empresas: " & Str(xTabEmpresas.Rows.Count)

        ' The read above leaves the last company in xRow_EMP's table; the open one is read back.
        Call Leitura_TabEmpresas(Val(Empresa_Codigo), "codigo")
        ' The open company goes back into xRow_EMP only when it is found; otherwise xRow_EMP keeps
        ' what it had.
        If xTabEmpresas.Rows.Count > 0 Then xRow_EMP = xTabEmpresas.Rows(0)

        Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
        FrmPRINTx.Text = "Lannelor - Listagem das Empresas"
    End Sub

    Private Sub Menu_Cadastro_Folha_Autenticacao_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Folha_Autenticacao.Click
        ' Only Opcao is set before the shared authentication routine. Unlike the vacation,
        ' rescission and advance variants (2-1-A, 2-3-A, 5-1-A), no menu path is stored here.
        Opcao = "FOLHA_AUTENTICAR"
        Call Rotina_Menu_Frm200_Cadastro_Folha_Autenticar()
    End Sub

    ''' <summary>
    ''' 1-1-5: closes this company's payroll through the all-companies routine with only the open
    ''' company listed (payment date, seal, and the main menu reloaded).
    ''' </summary>
    Private Sub Menu_Cadastro_Folha_Lacrar_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Folha_Lacrar.Click
        If Not Menus_Liberado("FOLHA_LACRAR", "1-1-5", "Fechar esta Folha") Then Exit Sub
        ' The answer to this message is not tested; only the second question below decides whether
        ' the payroll is closed.
        Call MSGBOX_ROTINA("1103", "FECHAR (LACRAR) a Folha: " & RTrim(LBLFolhaAtual.Text))
        Resposta = MsgBox("Confirma o FECHAMENTO desta Folha?" & vbLf & vbLf & RTrim(LBLFolhaAtual.Text), vbQuestion + vbYesNo + vbDefaultButton2, "Mensagem 10120:  FECHAR ESTA FOLHA")
        ' Only a Yes to the second question, whose default is No, goes on to close the payroll.
        If Resposta <> vbYes Then Exit Sub
        ' ELEmpresas is zeroed just before the all-companies routine is called.
        ELEmpresas = 0
        Call EvitaDUP_Todas_Empresas()
    End Sub

    Private Sub Menu_Cadastro_Folha_Reabrir_Calculada_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Folha_Reabrir_Calculada.Click
        ' Straight to its routine; no Menus_Liberado is called here.
        Call Rotina_Menu_Frm200_Cadastro_FolhaCalculada_Reabrir()
    End Sub

    Private Sub Menu_Cadastro_Folha_Reabrir_Lacrada_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Folha_Reabrir_Lacrada.Click
        ' Straight to its routine, like 1-1-6 calculated; no group check or path is set in this
        ' handler.
        Call Rotina_Menu_Frm200_Cadastro_FolhaLacrada_Reabrir()
    End Sub

    Private Sub Menu_Cadastro_Funcionarios_Alteracao_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Funcionarios_Alteracao.Click
        ' The whole alteration flow, including any check, lives in the routine called.
        Call Rotina_MENU_Frm200_Cadastro_Funcionarios_Alteracao_122_Click()
    End Sub

    ''' <summary>
    ''' 1-2-3 "Registro Inicial" (hidden in the menu): the initial registration of an employee is
    ''' the inclusion's, behind the same licence checks (as 1-2-6 repeats 1-2-2 under its own code).
    ''' </summary>
    Private Sub Menu_Cadastro_Funcionarios_RegistroInicial_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Funcionarios_RegistroInicial.Click
        ' The inclusion routine runs under this option's own Opcao and path, so groups can allow
        ' 1-2-3 and 1-2-2 separately.
        If Not Menus_Liberado("CAD_FUNCIONARIO_REGISTRO_INICIAL", "1-2-3", "Registro Inicial") Then Exit Sub
        Call Rotina_Menu_Cadastro_Funcionarios_Inclusao()
    End Sub

    ''' <summary>
    ''' "Carga da Empresa" of the eSocial (item outside the menus): the same company event (layout
    ''' 0) that Frm300's cmdeSocial_1000 sends.
    ''' </summary>
    Private Sub Menu_Eventuais_Esocial_Gravacao_CargaInicial_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Esocial_Gravacao_CargaInicial.Click
        ' When Flag(2) = 0 the item is refused with message 1998 before the group check. The same
        ' guard comes first in 3-1, 5-2, 5-3, 5-4, 6-2-1, 6-2-2, 6-R and the eSocial panel.
        If Flag(2) = 0 Then
            Call MSGBOX_ROTINA("1998", "")
            Exit Sub
        End If
        If Not Menus_Liberado("EVENTOS_ESOCIAL_EMPRESA", "E-1", "eSocial: Carga da Empresa") Then Exit Sub
        ' eSocial_Layout1 and ELmLinhas are shared values set right before the writer runs. The
        ' menu screen is reloaded after it.
        eSocial_Layout1 = 0
        ELmLinhas = 0
        Call SR_eS_Gravacao.Gravacao_eSocial_XML_NAO_Periodicos()
        Call Load_Frm200()
    End Sub

    ''' <summary>
    ''' 1-2-5: the employee screens in consultation; FrmFun1 keeps the record from being altered
    ''' when Opcao is CAD_FUNCIONARIO_CON.
    ''' </summary>
    Private Sub Menu_Cadastro_Funcionarios_Consulta_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Funcionarios_Consulta.Click
        ' The operation text is "CONSULTANDO", so the screen shows a consultation even though it
        ' reuses the inclusion and alteration screens.
        If Not Menus_Liberado("CAD_FUNCIONARIO_CON", "1-2-5", "CONSULTANDO") Then Exit Sub
        Me.Text = "Lannelor - Cadastros - Funcionários - Consulta"
        ELop = 0
        ' The bank table is filled only while ELBanco is 0, so it is loaded once per session.
        If ELBanco = 0 Then Call Preenche_Matriz_Bancos()
        Call Limpa_FrmFun2()
        Call Verifica_Qtd_Filial_CC_LT_Sindicato_Horario()
        ' The three variable lists are emptied so no previous employee's entries show when the
        ' record opens.
        FrmFun2x.ListVariavel1.Items.Clear()
        FrmFun2x.ListVariavel2.Items.Clear()
        FrmFun2x.ListVariavel3.Items.Clear()
        ' Every group box and both write buttons of FrmFun2 are hidden before FrmFun1 asks for the
        ' employee; only the other-registration button stays visible.
        FrmFun2x.cmdOutraMat.Visible = True
        FrmFun2x.GB_DadosIniciais.Visible = False
        FrmFun2x.GB_Documentos.Visible = False
        FrmFun2x.GB_Endereco.Visible = False
        FrmFun2x.GB_Variavel1.Visible = False
        FrmFun2x.GB_Variavel2.Visible = False
        FrmFun2x.GB_Variavel3.Visible = False
        FrmFun2x.GB_MOVFIXO.Visible = False
        FrmFun2x.GB_Outros.Visible = False
        FrmFun2x.GB_Esocial.Visible = False
        FrmFun2x.cmdGravar.Visible = False
        FrmFun2x.cmdProxima.Visible = False
        FrmFun1x.lblMotivo.Text = "Escolher FUNCIONÁRIO para CONSULTA"
        FrmFun1x.Activate()
        FrmFun1x.Show()
        FrmFun1x.TxtRegistro.Focus()
    End Sub

    Private Sub Menu_Cadastro_Funcionarios_Mudancas_Aposentadoria_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Funcionarios_Mudancas_Aposentadoria.Click
        ' Ordem_Servico and the ELselREG reset come before Menus_Frm400, so Frm400 opens with a
        ' fresh service order and no employee selected.
        Call Ordem_Servico()
        ELselREG = 0
        Call Menus_Frm400("CAD_FUN_ALT_APOSENTADORIA", "1-2-4-A", "Registro de Aposentadoria")
    End Sub

    Private Sub Menu_Cadastro_Funcionarios_Mudancas_ContratoExperiencia_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Funcionarios_Mudancas_ContratoExperiencia.Click
        Call Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_ContratoExperiencia_124C()
    End Sub

    Private Sub Menu_Cadastro_Funcionarios_Mudancas_DataAdmissaoEspecial_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Funcionarios_Mudancas_DataAdmissaoEspecial.Click
        Call Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_DataAdmissaoEspecial()
    End Sub

    Private Sub Menu_Cadastro_Funcionarios_Mudancas_Endereco_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Funcionarios_Mudancas_Endereco.Click
        Call Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_Endereco_124E()
    End Sub

    Private Sub Menu_Cadastro_Funcionarios_Mudancas_Filial_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Funcionarios_Mudancas_Filial.Click
        Call Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_Filial_124F_Click()
    End Sub

    Private Sub Menu_Cadastro_Funcionarios_Mudancas_Horario_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Funcionarios_Mudancas_Horario.Click
        Call Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_Horario_124H_Click()
    End Sub

    Private Sub Menu_Cadastro_Funcionarios_Mudancas_HorasTrabMes_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Funcionarios_Mudancas_HorasTrabMes.Click
        Call Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_HorasTrabMes_124M_Click()
    End Sub

    Private Sub Menu_Cadastro_Funcionarios_Mudancas_HorasTrabSemana_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Funcionarios_Mudancas_HorasTrabSemana.Click
        Call Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_HorasTrabSemana_124R_Click()
    End Sub

    Private Sub Menu_Cadastro_Funcionarios_Mudancas_PlanoSaude_Listagem_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Funcionarios_Mudancas_PlanoSaude_Listagem.Click
        Call Menus_Frm400("FUNCIONARIOS_PLANOSAUDE_LISTAGEM", "1-2-4-P-9", "Listagem dos Planos de Saúde")
    End Sub

    Private Sub Menu_Cadastro_Funcionarios_Mudancas_PlanoSaude_Novos_Mantendo_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Funcionarios_Mudancas_PlanoSaude_Novos_Mantendo.Click
        ' The mode reaches the shared health-plan routine through wwsNew(1). It is set right
        ' before the call because PONTUA and other routines reuse that slot.
        wwsNew(1) = "NOVOS-MANTENDO"
        Call Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_PlanoSaude_124P()
    End Sub

    Private Sub Menu_Cadastro_Funcionarios_Mudancas_PlanoSaude_Novos_Parando_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Funcionarios_Mudancas_PlanoSaude_Novos_Parando.Click
        ' Same routine as NOVOS-MANTENDO; only the mode text differs.
        wwsNew(1) = "NOVOS-PARANDO"
        Call Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_PlanoSaude_124P()
    End Sub

    Private Sub Menu_Cadastro_Funcionarios_Mudancas_PlanoSaude_Parar_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Funcionarios_Mudancas_PlanoSaude_Parar.Click
        ' Third mode of the same routine. Each of the three handlers sets wwsNew(1) immediately
        ' before the call.
        wwsNew(1) = "PARAR"
        Call Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_PlanoSaude_124P()
    End Sub

    Private Sub Menu_Cadastro_Funcionarios_Mudancas_Sindicato_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Funcionarios_Mudancas_Sindicato.Click
        Call Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_Sindicato_124S()
    End Sub

    Private Sub Menu_Cadastro_Funcionarios_Mudancas_TipoSalario_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Funcionarios_Mudancas_TipoSalario.Click
        Call Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_TipoSalario()
    End Sub

    Private Sub Menu_Cadastro_Funcionarios_Mudancas_ValeTransporte_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Funcionarios_Mudancas_ValeTransporte.Click
        Call Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_ValeTrasporte_124V()
    End Sub

    Private Sub Menu_Cadastro_Funcionarios_Sagres_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Funcionarios_Sagres.Click
        Call Rotina_MENU_Frm200_Cadastro_Funcionarios_Sagres()
    End Sub

    Private Sub Menu_Cadastro_Pensao_Listagem_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Pensao_Listagem.Click
        Call Menus_Frm400("LISTAGEM_PENSIONISTAS", "1-4-7", "Listagem das Pensionistas")
    End Sub

    Private Sub Menu_Cadastro_TabAuxiliares_Bairros_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_TabAuxiliares_Bairros.Click
        ' The routine called does its own checks; nothing is set here.
        Call EvitaDUP_Menu_Cad_Bairro()
    End Sub

    Private Sub Menu_Cadastro_TabAuxiliares_BancoPagador_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_TabAuxiliares_BancoPagador.Click
        Call Rotina_Menu_Frm200_Cadastro_TabAuxiliares_Banco_Pagador_17P()
    End Sub

    ''' <summary>
    ''' 1-7-3: the cost centre screen; its own menu includes, alters, deactivates and lists.
    ''' </summary>
    Private Sub Menu_Cadastro_TabAuxiliares_CentroCusto_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_TabAuxiliares_CentroCusto.Click
        ' Both timers are zeroed before the check, and Menus_Liberado gets an empty operation, so
        ' no operation text shows for this screen.
        Timer1x = 0
        Timer2x = 0
        ' Cost centres need parameter 2 to be "S"; otherwise message 1211 is shown before any
        ' group check.
        If mPara1(2) <> "S" Then
            Call MSGBOX_ROTINA("1211", "")
            Exit Sub
        End If
        If Not Menus_Liberado("CAD_CC", "1-7-3", "") Then Exit Sub
        FrmCCx.Text = "Lannelor: CADASTRAMENTO DE CENTROS DE CUSTO - " & RTrim(LBLEmpresa.Text)
        FrmCCx.ListCC.Items.Clear()
        ' Only active centres, by code; the loop copies mCC(1) to mCC(ELcc) into the list. With no
        ' centres the list stays empty.
        Call Preenche_Matriz_CC("ATIVOS", "codigo")
        For z = 1 To ELcc
            FrmCCx.ListCC.Items.Add(mCC(z))
        Next z
        ' The form area and Gravar start hidden, so the screen opens showing the list; Voltar is
        ' shown and renamed to return to the main screen.
        FrmCCx.gbForm.Visible = False
        FrmCCx.cmdGravar.Visible = False
        FrmCCx.cmdVoltar.Visible = True
        FrmCCx.cmdVoltar.Text = "&Tela Principal"
        Call Unload_Menu_Principal()
        FrmCCx.Activate()
        FrmCCx.Show()
        FrmCCx.Focus()
    End Sub

    Private Sub Menu_Cadastro_TabAuxiliares_Cidades_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_TabAuxiliares_Cidades.Click
        Call EvitaDUP_Menu_Cad_Cidade()
    End Sub

    ''' <summary>
    ''' 1-7-F: the salary bands screen; its own menu includes, alters, deactivates and lists.
    ''' </summary>
    Private Sub Menu_Cadastro_TabAuxiliares_FaixasSalariais_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_TabAuxiliares_FaixasSalariais.Click
        If Not Menus_Liberado("FAIXASAL", "1-7-F", "") Then Exit Sub
        ' The title carries the company name, so the bands are visibly those of the open company.
        FrmFaixaSalx.Text = "Lannelor: FAIXAS SALARIAIS - " & RTrim(LBLEmpresa.Text)
        Call Unload_Menu_Principal()
        FrmFaixaSalx.Activate()
        FrmFaixaSalx.Show()
        FrmFaixaSalx.Focus()
    End Sub

    Private Sub Menu_Cadastro_TabAuxiliares_Mensagens_Incluir_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_TabAuxiliares_Mensagens_Incluir.Click
        ' The employee, centre and place selections are all zeroed, so the new message applies
        ' only to the choices made now in Frm400.
        ELselREG = 0
        ELselCC = 0
        ELselLT = 0
        Call Menus_Frm400("CAD_MENSAGENS_INCLUIR", "1-7-9-1", "Mensagens no Contracheque: Inclusão")
    End Sub

    ''' <summary>
    ''' 1-7-9-2: the payslip messages still in force (TABREG op1 11) are listed; the one chosen is
    ''' interrupted by Gravacao_TabREG_Mensagem_Interromper when FrmList returns.
    ''' </summary>
    Private Sub Menu_Cadastro_TabAuxiliares_Mensagens_Interromper_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_TabAuxiliares_Mensagens_Interromper.Click
        Dim wLinhas As New List(Of String)
        If Not Menus_Liberado("CAD_MENSAGENS_INTERROMPER", "1-7-9-2", "Mensagens no Contracheque: Interromper") Then Exit Sub
        ' An empty registro filter reads both company-wide and per-employee messages; the newest
        ' last month (ref1) comes first.
        Call Leitura_TabREG("", "11", "", "", "", "", "", "", "", "", "", "", "ref1 DESC, acesso")
        For z1 = 0 To xTabREG.Rows.Count - 1
            xRow_REG = xTabREG.Rows(z1)
            ' Only messages whose last month (ref1, yyyyMM) is this payroll's or later are listed.
            ' ref1 202405 with FolhaUSU 202403 stays; 202401 is left out.
            If Val(xRow_REG("ref1")) >= FolhaUSU Then
                ' MM/yyyy comes from ref1 through the same Str and Mid trick as the company
                ' listing, then campotxt24 padded to 24 columns, then the comment.
                w1s = Mid(Str(xRow_REG("ref1")), 6, 2) & "/" & Mid(Str(xRow_REG("ref1")), 2, 4) & "  " & Mid(RTrim(xRow_REG("campotxt24")) & Space(24), 1, 24) & "  " & RTrim(xRow_REG("comentario"))
                ' The registration is appended only for messages tied to one employee (registro >
                ' 0).
                If Val(xRow_REG("registro")) > 0 Then
                    Call ZeroAntes(xRow_REG("registro"), 8)
                    w1s = w1s & "  (Reg " & CampoZero & ")"
                End If
                wLinhas.Add(Menus_Linha(w1s, xRow_REG("acesso")))
            End If
        Next
        ' True allows a single message per run, the one the interruption receives.
        Call Menus_FrmList_Linhas(wLinhas, "Escolher a MENSAGEM do Contracheque para INTERROMPER", "MENSAGENS ATIVAS (até Mês/Ano)", True)
    End Sub

    Private Sub Menu_Cadastro_TabAuxiliares_Mensagens_Listagem_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_TabAuxiliares_Mensagens_Listagem.Click
        Call Menus_Frm400("CAD_MENSAGENS_LISTAGEM", "1-7-9-3", "Mensagens no Contracheque: Listagem")
    End Sub

    ''' <summary>
    ''' 1-7-M: table 3 (reasons for salary increases) in the table screen, as the other tables.
    ''' </summary>
    Private Sub Menu_Cadastro_TabAuxiliares_MotivoSalarios_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_TabAuxiliares_MotivoSalarios.Click
        If Not Menus_Liberado("CAD_MOTIVO_SALARIO", "1-7-M", "") Then Exit Sub
        ' The table screen is cleared, then table 3 is chosen with mParaTAB(1) = 0, before the
        ' labels for this table are set.
        Call Limpa_FrmTABTAB()
        mParaTAB(1) = 0
        TabTab = 3
        ' The extra label and button are hidden; this table has no extra field.
        FrmTABTABx.lblExtra.Visible = False
        FrmTABTABx.cmdExtra.Visible = False
        FrmTABTABx.Text = "Lannelor:  Motivos de Aumento de Salário"
        FrmTABTABx.cmdMostrar.Text = "&Mostrar os  MOTIVOS  já cadastrados"
        FrmTABTABx.cmdMostrar.Visible = True
        FrmTABTABx.LBLTabela.Text = "MOTIVOS já Cadastrados"
        FrmTABTABx.LBLTAB1.Text = ""
        FrmTABTABx.LBLTAB2.Text = "Descrição do Motivo"
        FrmTABTABx.Activate()
        FrmTABTABx.Show()
        FrmTABTABx.Focus()
    End Sub

    Private Sub Menu_Cadastro_TabAuxiliares_Responsavel_Sefip_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_TabAuxiliares_Responsavel_Sefip.Click
        Call Rotina_Menu_Frm200_Cadastro_TabAuxiliares_Responsavel_Sefip_17R()
    End Sub

    ''' <summary>
    ''' 1-9-2: the user group screen, with its groups listed; its own menu includes, alters,
    ''' deactivates and lists.
    ''' </summary>
    Private Sub Menu_Cadastro_Usuarios_GrupoUsu_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Usuarios_GrupoUsu.Click
        If Not Menus_Liberado("CAD_GRUPOUSU", "1-9-2", "") Then Exit Sub
        ' Position 0 before the screen is shown, as in the other register screens whose own menu
        ' does the work.
        Call Posicao_FrmGrupoUSU(0)
        Call Unload_Menu_Principal()
        FrmGrupoUSUx.Activate()
        FrmGrupoUSUx.Show()
        FrmGrupoUSUx.Focus()
    End Sub

    ''' <summary>
    ''' 1-9-1: a new user of the program (name, login, password, limit and group).
    ''' </summary>
    Private Sub Menu_Cadastro_Usuarios_Usuarios_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Usuarios_Usuarios.Click
        If Not Menus_Liberado("CAD_USU_INC", "1-9-1", "INCLUINDO") Then Exit Sub
        ' Position 1, and every field is emptied, so a user shown earlier never appears in an
        ' inclusion.
        Call Posicao_FrmUSU(1)
        FrmUSUx.txtNome.Text = ""
        FrmUSUx.txtLogin.Text = ""
        FrmUSUx.txtSenha.Text = ""
        FrmUSUx.txtDataLimite.Text = ""
        FrmUSUx.lblGrupo2.Text = ""
        Call Unload_Menu_Principal()
        FrmUSUx.Activate()
        FrmUSUx.Show()
        FrmUSUx.txtNome.Focus()
    End Sub

    ''' <summary>
    ''' 1-6-6: the verba screen as in 1-6-1, for an informative verba (one that informs and does not
    ''' enter the payment); the checks of FrmVerba skip the payment rules for CAD_VERBA_INFO.
    ''' </summary>
    Private Sub Menu_Cadastro_Verbas_INFO_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Verbas_INFO.Click
        ' ELop is zeroed before the check here, whereas Menus_FrmFun1 does it only after the check
        ' succeeds.
        ELop = 0
        If Not Menus_Liberado("CAD_VERBA_INFO", "1-6-6", "VERBA INFORMATIVA") Then Exit Sub
        ' The verba table is loaded only when its first entry is blank, so it is read once and
        ' then reused.
        If RTrim(mVerbas(1)) = "" Then Call Preenche_Matriz_TabVERBA()
        Call Unload_Menu_Principal()
        ' The accounting accounts box shows only when parameter 7 names an accounting supplier.
        ' "*", "N" or blank hide it, the same test 7-I uses to refuse.
        If RTrim(mPara1(7)) = "*" Or RTrim(mPara1(7)) = "N" Or RTrim(mPara1(7)) = "" Then
            FrmVerbax.gbContas.Visible = False
        Else
            FrmVerbax.gbContas.Visible = True
        End If
        FrmVerbax.lblPercentual.Text = "Percentual"
        FrmVerbax.Text = "Lannelor:  Cadastro de Verbas - VERBA INFORMATIVA"
        FrmVerbax.cmdGravar.Visible = True
        FrmVerbax.cmdDesativa.Visible = False
        ' The entry form FrmVerba0x is what opens, with focus on the verba code. FrmVerbax was
        ' only prepared above.
        FrmVerba0x.Show()
        FrmVerba0x.TxtVerba.Focus()
    End Sub

    Private Sub Menu_Cadastro_Verbas_Listagem_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Verbas_Listagem.Click
        Call Menus_Frm400("CAD_VERBA_LISTA", "1-6-4", "Listagem das Verbas")
    End Sub

#End Region

#Region "2 - Eventuais"

    Private Sub Menu_Eventuais_AG_Nocivo_Incluir_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_AG_Nocivo_Incluir.Click
        ' 2-L-1: the environmental conditions (s2240) of a workplace: exposure date, place,
        ' harmful agents (table 24) and the responsible professional.
        ' The employees exposed are selected first (FrmRegSel), then FrmES2240 opens.
        Call Ordem_Servico()
        ' Ordem_Servico has already run, so the exposure records written later share this service
        ' order.
        If Not Menus_Liberado("EVENTUAIS_LT_AG_NOC_INCLUIR", "2-L-1", "Agentes Nocivos - Local de Trabalho") Then Exit Sub
        ' FrmES2240 is emptied now, before the selection, so it opens blank once the employees are
        ' chosen.
        FrmES2240x.txtDataI.Text = ""
        FrmES2240x.txt_DescLocal.Text = ""
        FrmES2240x.txtAgNoc.Text = ""
        FrmES2240x.ListAgNoc.Items.Clear()
        ' ELselREG = 0 so no earlier selection joins the employees exposed.
        ELselREG = 0
        Call Unload_Menu_Principal()
        Call Menus_FrmRegSel("para AGENTES NOCIVOS")
    End Sub

    Private Sub Menu_Eventuais_AG_Nocivo_Fechar_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_AG_Nocivo_Fechar.Click
        Call Ordem_Servico()
        Call Menus_Frm400("EVENTUAIS_LT_AG_NOC_FECHAR", "2-L-2", "Agentes Nocivos - Fechar")
    End Sub

    Private Sub Menu_Eventuais_AG_Nocivo_Excluir_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_AG_Nocivo_Excluir.Click
        ' 2-L-3: the exposures (TABREG 301/10) are listed; those ticked are deleted.
        If Not Menus_Liberado("EVENTUAIS_LT_AG_NOC_EXCLUIR", "2-L-3", "Agentes Nocivos - Excluir") Then Exit Sub
        ' No extra values are passed, since this SQL has no ? markers. Several items may be ticked
        ' (False).
        Call Menus_FrmList_TabREG("SELECT * FROM tabreg WHERE op1 = 301 AND op2 = 10 ORDER BY registro, data1i", "Escolher Agente(s) Nocivo(s) para EXCLUIR", "AGENTES NOCIVOS", False)
    End Sub

    Private Sub Menu_Eventuais_AG_Nocivo_Listagem_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_AG_Nocivo_Listagem.Click
        Call Menus_Frm400("EVENTUAIS_LT_AG_NOC_LISTAGEM", "2-L-5", "Agentes Nocivos - Listagem")
    End Sub

    Private Sub Menu_Eventuais_ASO_Incluir_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_ASO_Incluir.Click
        ' 2-A-1: the employee in FrmFun1, then the examination in FrmASO.
        Call Menus_FrmFun1("EVENTUAIS_ESOCIAL_ASO_INCLUIR", "2-A-1", "Escolher FUNCIONÁRIO para INCLUIR um ASO")
    End Sub

    Private Sub Menu_Eventuais_ASO_Excluir_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_ASO_Excluir.Click
        ' 2-A-3: the ASO records (TABREG 106) are listed; the marked ones are deleted when FrmList
        ' returns.
        Call Ordem_Servico()
        If Not Menus_Liberado("EVENTUAIS_ESOCIAL_ASO_EXCLUIR", "2-A-3", "ASO - Excluir") Then Exit Sub
        ' All ASO rows, by employee and date. The empty-table message names "ASO REGISTRADOS".
        Call Menus_FrmList_TabREG("SELECT * FROM tabreg WHERE op1 = 106 ORDER BY registro, data1i", "Escolher ASO(s) para EXCLUIR", "ASO REGISTRADOS", False)
    End Sub

    Private Sub Menu_Eventuais_ASO_Lista_Exames_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_ASO_Lista_Exames.Click
        Call Menus_Frm400("EVENTOS_ESOCIAL_ASO_LISTAGEM", "2-A-4", "ASO - Listagem dos Exames")
    End Sub

    Private Sub Menu_Eventuais_ASO_Lista_Vencimentos_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_ASO_Lista_Vencimentos.Click
        Call Menus_Frm400("EVENTOS_ESOCIAL_ASO_LISTAGEM_VENCIMENTO", "2-A-5", "ASO - Listagem dos Vencimentos")
    End Sub

    Private Sub Menu_Eventuais_AdicionalTempoServico_Registro_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_AdicionalTempoServico_Registro.Click
        Call Rotina_Menu_Frm200_Eventuais_AdicionalTempoServico_2A_Click()
    End Sub

    Private Sub Menu_Eventuais_AdicionalTempoServico_Formula_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_AdicionalTempoServico_Formula.Click
        ' The base of the time-of-service bonus is a formula of the formula screen (menu 1-F, as the
        ' message of 2-?-1 tells the user).
        Call Rotina_Menu_Frm200_Cadastro_Pensao_Formulas_146()
    End Sub

    Private Sub Menu_Eventuais_Advertencias_Informar_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Advertencias_Informar.Click
        ' 2-7-1: the date and the reason of the warning go in FrmFun5; the employees come from the
        ' selection.
        Call Ordem_Servico()
        If Not Menus_Liberado("EVENTOS_ADVERTENCIAS_INFORMAR", "2-7-1", "Advertências") Then Exit Sub
        Call Menus_FrmFun5_Eventos("Advertências", "Funcionários ADVERTIDOS", "", "")
        FrmFun5x.lblData1.Text = "Data da Advertência"
        FrmFun5x.lblData1.Visible = True
        FrmFun5x.lblData2.Visible = True
        FrmFun5x.cmdOutra_Data.Visible = True
        FrmFun5x.lblTXTNova.Text = "Motivo da Advertência"
        FrmFun5x.lblListDados.Visible = False
        FrmFun5x.ListDados.Visible = False
        FrmFun5x.cmdGravar.Visible = True
        Call Menus_FrmRegSel("para ADVERTÊNCIA")
    End Sub

    Private Sub Menu_Eventuais_Advertencias_Cancelar_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Advertencias_Cancelar.Click
        Call Ordem_Servico()
        If Not Menus_Liberado("EVENTOS_ADVERTENCIAS_CANCELAR", "2-7-2", "Advertências - Cancelar") Then Exit Sub
        ' Same op1 22 rows as the warning letter (2-7-4), but ordered by employee and with several
        ' choices allowed.
        Call Menus_FrmList_TabREG("SELECT * FROM tabreg WHERE op1 = 22 ORDER BY registro, data1i", "Escolher Advertência(s) para CANCELAR", "ADVERTÊNCIAS REGISTRADAS", False)
    End Sub

    Private Sub Menu_Eventuais_Advertencias_Listagem_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Advertencias_Listagem.Click
        Call Menus_Frm400("EVENTOS_ADVERTENCIAS_LISTAGEM", "2-7-3", "Advertências - Listagem")
    End Sub

    Private Sub Menu_Eventuais_Advertencias_Imprimir1_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Advertencias_Imprimir1.Click
        ' 2-7-4: one warning is chosen and its letter is printed by Imprimir_Advertencia.
        If Not Menus_Liberado("EVENTOS_ADVERTENCIAS_IMPRIMIR", "2-7-4", "Advertências - Imprimir") Then Exit Sub
        ' Newest first and one choice only (True), since a single letter is printed.
        Call Menus_FrmList_TabREG("SELECT * FROM tabreg WHERE op1 = 22 ORDER BY data1i DESC, registro", "Escolher a Advertência para IMPRIMIR", "ADVERTÊNCIAS REGISTRADAS", True)
    End Sub

    Private Sub Menu_Eventuais_Afasta_AlteraData_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Afasta_AlteraData.Click
        Call Menus_FrmFun1("AFASTA_DATARETORNO", "2-2-6", "Escolher FUNCIONÁRIO para ALTERAR a DATA DE RETORNO do Afastamento")
    End Sub

    Private Sub Menu_Eventuais_Condicoes_Incluir_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Condicoes_Incluir.Click
        ' 2-9-1: the employee in FrmFun1, then the differentiated working condition (date,
        ' intensity) in FrmCondTrab.
        FrmCondTrabx.lblData2.Text = "Clique para Informar a Data"
        ' The condition screen is cleared before FrmFun1 opens, so the next employee starts with
        ' no date or intensity.
        FrmCondTrabx.txtIntensidade.Text = ""
        Call Menus_FrmFun1("EVENTUAIS_ESOCIAL_CONDICAO_DIFERENCIADA", "2-9-1", "Escolher FUNCIONÁRIO para as CONDIÇÕES DIFERENCIADAS de Trabalho")
    End Sub

    Private Sub Menu_Eventuais_Condicoes_Finalizar_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Condicoes_Finalizar.Click
        ' 2-9-2: the open conditions (TABREG 105) are listed with the key at column 101, as FrmTexto
        ' reads it when the final date is typed.
        Dim wLinhas As New List(Of String)
        ' Ordem_Servico runs before the check, so the final dates written later share one service
        ' order.
        Call Ordem_Servico()
        If Not Menus_Liberado("EVENTUAIS_ESOCIAL_CONDICAO_DIFERENCIADA_FINALIZAR", "2-9-2", "Condições Diferenciadas - Finalizar") Then Exit Sub
        nTabREG = 0
        ' Open conditions are those with data1f '0' or empty. The lines are built here without
        ' Menus_Linha because the key has to start at column 101, not 201.
        Call ACCESS_DATASET("SELECT * FROM tabreg WHERE op1 = 105 AND (data1f = '0' OR data1f = '') ORDER BY registro, data1i", "tabreg", "FOLHAnnn")
        For z1 = 0 To xTabREG.Rows.Count - 1
            xRow_REG = xTabREG.Rows(z1)
            ' The registration uses 6 digits in this list, where the other lists use 8.
            Call ZeroAntes(xRow_REG("registro"), 6)
            ' Menus_Nome reads into xTabCAD2, so the xTabREG being looped over is not replaced;
            ' the name is cut to 40 characters.
            w1s = CampoZero & " - " & Mid(Menus_Nome(xRow_REG("registro")), 1, 40)
            Call BarraData(xRow_REG("data1i"), "I")
            ' The name part is padded or cut to 50 columns, then the start date and comment. & ""
            ' turns a null comment into an empty string.
            w1s = Mid(w1s & Space(50), 1, 50) & wd & "  " & RTrim(xRow_REG("comentario") & "")
            ' Cut or padded to exactly 100 columns so the 8-digit acesso starts at column 101: a
            ' 73-character text gets 27 spaces. Each line is 108 characters.
            w1s = Mid(w1s & Space(100), 1, 100)
            Call ZeroAntes(xRow_REG("acesso"), 8)
            wLinhas.Add(w1s & CampoZero)
        Next
        Call Menus_FrmList_Linhas(wLinhas, "Escolher Condição(ões) Diferenciada(s) para FINALIZAR", "CONDIÇÕES DIFERENCIADAS EM ABERTO", False)
    End Sub

    Private Sub Menu_Eventuais_Condicoes_Excluir_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Condicoes_Excluir.Click
        Call Ordem_Servico()
        If Not Menus_Liberado("EVENTUAIS_ESOCIAL_CONDICAO_DIFERENCIADA_EXCLUIR", "2-9-3", "Condições Diferenciadas - Excluir") Then Exit Sub
        Call Menus_FrmList_TabREG("SELECT * FROM tabreg WHERE op1 = 105 ORDER BY registro, data1i", "Escolher Condição(ões) Diferenciada(s) para EXCLUIR", "CONDIÇÕES DIFERENCIADAS", False)
    End Sub

    Private Sub Menu_Eventuais_Condicoes_Listagem_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Condicoes_Listagem.Click
        Call Menus_Frm400("EVENTUAIS_ESOCIAL_CONDICAO_DIFERENCIADA_LISTAGEM", "2-9-4", "Condições Diferenciadas - Listagem")
    End Sub

    Private Sub Menu_Eventuais_FERIAS_AJUSTES_FERIAS_ANTIGAS_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_FERIAS_AJUSTES_FERIAS_ANTIGAS.Click
        Call Menus_FrmFun1("AJUSTE_FERIAS_ANTIGAS", "2-1-7-1", "Escolher FUNCIONÁRIO para INCLUIR FÉRIAS ANTIGAS")
    End Sub

    Private Sub Menu_Eventuais_FERIAS_AJUSTES_FERIAS_ANTIGAS_EXCLUINDO_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_FERIAS_AJUSTES_FERIAS_ANTIGAS_EXCLUINDO.Click
        ' The employee's vacations go to FrmList's check list, to be marked and deleted.
        mParaForm(1) = "CENTRO"
        ' The FrmList slots are filled here, before FrmFun1, because FrmList opens only after the
        ' employee is chosen. Slot 80 empty allows several vacations to be ticked.
        mParaForm(2) = "800"
        mParaForm(3) = "050"
        mParaForm(4) = "440"
        mParaForm(11) = "Lannelor - Escolher as FÉRIAS ANTIGAS para EXCLUIR"
        mParaForm(12) = "FÉRIAS REGISTRADAS"
        mParaForm(41) = "LISTSELE"
        mParaForm(80) = ""
        Call Menus_FrmFun1("AJUSTE_FERIAS_ANTIGAS_EXCLUINDO", "2-1-7-2", "Escolher FUNCIONÁRIO para EXCLUIR FÉRIAS ANTIGAS")
    End Sub

    Private Sub Menu_Eventuais_FERIAS_AJUSTES_PERIODO_AQUISITIVO_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_FERIAS_AJUSTES_PERIODO_AQUISITIVO.Click
        ' Same FrmFun1 path as the other vacation adjustments; only the option and the message
        ' change.
        Call Menus_FrmFun1("AJUSTE_FERIAS_PAQ", "2-1-7-3", "Escolher FUNCIONÁRIO para AJUSTAR o PERÍODO AQUISITIVO")
    End Sub

    Private Sub Menu_Eventuais_FERIAS_Adiantamento_Informar_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_FERIAS_Adiantamento_Informar.Click
        Call Menus_FrmFun1("EVENTOS_FERIAS_ADIANTA_INFORMAR", "2-1-8-1", "Escolher FUNCIONÁRIO para ADIANTAMENTO por Conta das FÉRIAS")
    End Sub

    Private Sub Menu_Eventuais_FERIAS_Adiantamento_Cancelar_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_FERIAS_Adiantamento_Cancelar.Click
        ' 2-1-8-2: one line per advance (the instalment with ref1 = 0); the advance chosen goes
        ' with all its instalments (same employee and OS) when FrmList returns.
        Call Ordem_Servico()
        ' Ordem_Servico ran first, so removing the instalments happens under a fresh service
        ' order.
        If Not Menus_Liberado("EVENTOS_FERIAS_ADIANTA_CANCELAR", "2-1-8-2", "Adiantamento Férias - Cancelar") Then Exit Sub
        ' ref1 = 0 keeps only the first instalment, so each advance is one line; ordering by
        ' datagravacao puts an employee's advances in the order they were written.
        Call Menus_FrmList_TabREG("SELECT * FROM tabreg WHERE op1 = 201 AND ref1 = 0 ORDER BY registro, datagravacao", "Escolher Adiantamento por Conta de Férias para CANCELAR", "ADIANTAMENTOS POR CONTA DE FÉRIAS", False)
    End Sub

    Private Sub Menu_Eventuais_FERIAS_Adiantamento_Listagem_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_FERIAS_Adiantamento_Listagem.Click
        Call Menus_Frm400("EVENTOS_FERIAS_ADIANTA_LISTAGEM", "2-1-8-3", "Adiantamento Férias - Listagem")
    End Sub

    Private Sub Menu_Eventuais_FERIAS_Autenticacao_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_FERIAS_Autenticacao.Click
        Opcao = "FERIAS_AUTENTICAR"
        ' The path is set by hand because Menus_Liberado is not called in this handler.
        Timer3x = 1
        wwTimer3x = "2-1-A"
        Call Rotina_Menu_Frm200_Cadastro_Folha_Autenticar()
    End Sub

    Private Sub Menu_Eventuais_FERIAS_CANCELANDO_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_FERIAS_CANCELANDO.Click
        ' 2-1-9: the vacations (TABREG 3) that end in this payroll or later are listed; the one
        ' chosen is deleted when FrmList returns.
        Call Ordem_Servico()
        If Not Menus_Liberado("FERIAS_CANCELAR", "2-1-9", "Cancelando umas Férias") Then Exit Sub
        ' FolhaUSU_DataI, the payroll's first day as yyyyMMdd, fills the ?. data1f >= it keeps
        ' vacations ending on or after that day: ending 20240301 with a start of 20240301 is
        ' listed.
        Call Menus_FrmList_TabREG("SELECT * FROM tabreg WHERE op1 = 3 AND data1f >= ? ORDER BY registro, data1i", "Escolher as FÉRIAS para CANCELAR", "FÉRIAS INFORMADAS", True, FolhaUSU_DataI)
    End Sub

    Private Sub Menu_Eventuais_FERIAS_MOV_Inclusao_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_FERIAS_MOV_Inclusao.Click
        ' 2-1-3-1: as 3-1, for the extra movement of the vacation.
        If Not Menus_Liberado("MOV_INC_FERIAS", "2-1-3-1", "INCLUINDO") Then Exit Sub
        ' Slot 151 is set to "S" only in this inclusion; the alteration at 2-1-3-2 does not touch
        ' it.
        mParaForm(151) = "S"
        FrmMovIx.Text = "Lannelor:  Inclusão de Movimento Extra de FÉRIAS"
        FrmMovIx.lblAviso.Text = ""
        FrmMovIx.lblAviso.Visible = False
        FrmMovIx.chkComplemento.Visible = True
        FrmMovIx.lblMOV_Complemento.Visible = True
        If RTrim(mVerbas(1)) = "" Then Call Preenche_Matriz_TabVERBA()
        Call LOAD_FrmFun1()
        Call Unload_Menu_Principal()
        ' Resposta = 10000 and BotaoVOLTAR = "FRM200" are set before FrmFun1 opens, as in the
        ' alteration, so Voltar leads back to the menu.
        Resposta = 10000
        BotaoVOLTAR = "FRM200"
        FrmFun1x.lblMotivo.Text = "Escolher FUNCIONÁRIO para INCLUIR MOVIMENTO EXTRA das FÉRIAS"
        FrmFun1x.Show()
        FrmFun1x.TxtRegistro.Focus()
    End Sub

    Private Sub Menu_Eventuais_FERIAS_MOV_Alteracao_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_FERIAS_MOV_Alteracao.Click
        ' 2-1-3-2: as 2-1-3-1, FrmFun1 asks for the employee; FrmMovA then lists the extra
        ' movement of the vacation to change or delete.
        FrmMovAx.lblAviso.Text = ""
        ' The notice is cleared before the group check, so it is cleared even when the user is
        ' refused.
        FrmMovAx.lblAviso.Visible = False
        If Not Menus_Liberado("MOV_ALT_FERIAS", "2-1-3-2", "ALTERANDO") Then Exit Sub
        If RTrim(mVerbas(1)) = "" Then Call Preenche_Matriz_TabVERBA()
        Call LOAD_FrmFun1()
        Call Unload_Menu_Principal()
        ' Same Resposta and BotaoVOLTAR as the inclusion; the difference is the option
        ' Menus_Liberado set and FrmMovA instead of FrmMovI.
        Resposta = 10000
        BotaoVOLTAR = "FRM200"
        FrmFun1x.lblMotivo.Text = "Escolher FUNCIONÁRIO para ALTERAR o MOVIMENTO EXTRA das FÉRIAS"
        FrmFun1x.Show()
        FrmFun1x.TxtRegistro.Focus()
    End Sub

    Private Sub Menu_Eventuais_FERIAS_RECIBO_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_FERIAS_RECIBO.Click
        ELselREG = 0
        ' ELselREG = 0 so the receipt job starts with no employee selected.
        Call Menus_Frm400("RELATO_CONTRACHEQUE_FERIAS", "2-1-5", "Recibo de Férias")
    End Sub

    Private Sub Menu_Eventuais_FERIAS_RELATORIOS_ListaFerias_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_FERIAS_RELATORIOS_ListaFerias.Click
        ' No selection reset here, so an employee selection kept from 2-S-2 still applies to this
        ' report.
        Call Menus_Frm400("FERIAS_RELATO_LISTA", "2-1-6-1", "Relação dos Funcionários em Férias")
    End Sub

    Private Sub Menu_Eventuais_FERIAS_RELATORIOS_Vencidas_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_FERIAS_RELATORIOS_Vencidas.Click
        Call Menus_Frm400("FERIAS_RELATO_VENCIDAS", "2-1-6-2", "Férias Vencidas")
    End Sub

    Private Sub Menu_Eventuais_FERIAS_RELATORIOS_Provisao_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_FERIAS_RELATORIOS_Provisao.Click
        Call Menus_Frm400("RELATO_PROVISAO_FERIAS", "2-1-6-3", "Provisão de Férias")
    End Sub

    Private Sub Menu_Eventuais_FERIAS_RELATORIOS_Extrato_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_FERIAS_RELATORIOS_Extrato.Click
        Call Menus_Frm400("FERIAS_RELATO_EXTRATO", "2-1-6-4", "Extrato de Férias")
    End Sub

    Private Sub Menu_Eventuais_FERIAS_RELATORIOS_Escalonamento_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_FERIAS_RELATORIOS_Escalonamento.Click
        Call Menus_Frm400("FERIAS_RELATO_ESCALONAMENTO", "2-1-6-5", "Escalonamento de Férias")
    End Sub

    Private Sub Menu_Eventuais_FERIAS_RELATORIOS_TotalDias_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_FERIAS_RELATORIOS_TotalDias.Click
        Call Menus_Frm400("FERIAS_RELATO_TOTALDIAS", "2-1-6-6", "Férias: Total de Dias")
    End Sub

    Private Sub Menu_Eventuais_Faltas_Informar_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Faltas_Informar.Click
        Call Menus_FrmFun1("EVENTOS_FALTAS_INFORMAR", "2-6-1", "Escolher FUNCIONÁRIO para INFORMAR FALTAS")
    End Sub

    Private Sub Menu_Eventuais_Faltas_Cancelar_Apagar_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Faltas_Cancelar_Apagar.Click
        ' 2-6-2-1: the absences of the employees selected go to FrmFun5's ListDados, and Gravar
        ' deletes them (or, when from an earlier payroll, closes them).
        Call Ordem_Servico()
        ' Ordem_Servico ran first, so deletions made by Gravar share one service order.
        If Not Menus_Liberado("EVENTOS_FALTAS_CANCELAR_APAGAR", "2-6-2-1", "Faltas - Apagar") Then Exit Sub
        ' No extra label and no extra button; the absences to delete go to ListDados, which the
        ' shared layout leaves visible.
        Call Menus_FrmFun5_Eventos("Apagar FALTAS lançadas", "Funcionários", "", "")
        FrmFun5x.lblListDados.Text = "Faltas a APAGAR  (retire da lista com <DELETE>)"
        Call Menus_FrmRegSel("para APAGAR FALTAS")
    End Sub

    Private Sub Menu_Eventuais_Faltas_Cancelar_Justificar_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Faltas_Cancelar_Justificar.Click
        ' 2-6-2-2: as 2-6-2-1; the reason of the justification (table 10) is chosen right after the
        ' selection (FrmRegSel) and goes to lblNova2.
        Call Ordem_Servico()
        If Not Menus_Liberado("EVENTOS_FALTAS_CANCELAR_JUSTIFICAR", "2-6-2-2", "Faltas - Justificar") Then Exit Sub
        Call Menus_FrmFun5_Eventos("Justificar FALTAS lançadas", "Funcionários", "Justificativa", "")
        ' lblNova2 starts with a prompt, which is replaced once a justification is chosen.
        FrmFun5x.lblNova2.Text = "*** Escolha a Justificativa"
        FrmFun5x.lblListDados.Text = "Faltas a JUSTIFICAR  (retire da lista com <DELETE>)"
        Call Menus_FrmRegSel("para JUSTIFICAR FALTAS")
    End Sub

    Private Sub Menu_Eventuais_Faltas_Listagem_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Faltas_Listagem.Click
        Call Menus_Frm400("EVENTOS_FALTAS_LISTAGEM", "2-6-3", "Listagem das Faltas")
    End Sub

    Private Sub Menu_Eventuais_NF_SEFIP_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_NF_SEFIP.Click
        ' 2-N: the invoices of the service takers that go to the SEFIP are the ones of menu 3-6-1.
        Call Rotina_Menu_Frm200_NF_Tomador_Movimento()
    End Sub

    Private Sub Menu_Eventuais_PPP_LocalTrabalho_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_PPP_LocalTrabalho.Click
        ' 2-P-1: the PPP data of the workplaces; FrmPPPCAD's own menu includes them.
        If Not Menus_Liberado("PPP_LOCALTRABALHO", "2-P-1", "PPP - Local de Trabalho") Then Exit Sub
        ' An open FrmPPPCAD is reused from Application.OpenForms. A new one is created only when
        ' none is open, so this item never opens a second copy.
        Dim wTela As FrmPPPCAD = Nothing
        For Each wForm As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms
            If TypeOf wForm Is FrmPPPCAD Then wTela = DirectCast(wForm, FrmPPPCAD) : Exit For
        Next
        If wTela Is Nothing Then wTela = New FrmPPPCAD
        Call Unload_Menu_Principal()
        ' Show and Focus work on whichever instance was found or created, after the main menu is
        ' unloaded.
        wTela.Show()
        wTela.Focus()
    End Sub

    Private Sub Menu_Eventuais_PPP_Responsavel_Tecnico_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_PPP_Responsavel_Tecnico.Click
        ' Unlike 2-P-1, this screen is used through its single default instance, FrmPPPRespx.
        If Not Menus_Liberado("PPP_RESPONSAVEL", "2-P-2", "PPP - Responsável Técnico") Then Exit Sub
        Call Unload_Menu_Principal()
        FrmPPPRespx.Show()
        FrmPPPRespx.Focus()
    End Sub

    Private Sub Menu_Eventuais_Relatorios_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Relatorios.Click
        ' 2-R-3: the trainings registered (TABREG 450) in the period, by employee.
        Call Menus_Frm400("TREINA_RELATORIOS", "2-R-3", "Treinamentos - Relatório")
    End Sub

    Private Sub Menu_Eventuais_Treina_Treina_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Treina_Treina.Click
        ' 2-R-2: the employees trained, then the course (TABREG 450 of 2-R-1) and the date.
        If Not Menus_Liberado("TREINA_TREINA", "2-R-2", "Registro de Treinamento") Then Exit Sub
        ' ELselREG = 0 before the selection, so only the employees chosen now are recorded as
        ' trained.
        ELselREG = 0
        Call Unload_Menu_Principal()
        Call Menus_FrmRegSel("para REGISTRAR TREINAMENTO")
    End Sub

    Private Sub Menu_Eventuais_Rescisao_Autenticacao_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Rescisao_Autenticacao.Click
        Opcao = "RESCISAO_AUTENTICAR"
        Timer3x = 1
        ' The path is set by hand, as in the other authentication entries, because the group check
        ' is not called here.
        wwTimer3x = "2-3-A"
        Call Rotina_Menu_Frm200_Cadastro_Folha_Autenticar()
    End Sub

    Private Sub Menu_Eventuais_Rescisao_Complementar_Apagar_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Rescisao_Complementar_Apagar.Click
        ' Same FrmFun1 path as the other single-employee rescission items; the option tells
        ' FrmFun1 to delete.
        Call Menus_FrmFun1("RESCISAO_COMPLEMENTAR_APAGAR", "2-3-6-2", "Escolher FUNCIONÁRIO para APAGAR a RESCISÃO COMPLEMENTAR")
    End Sub

    Private Sub Menu_Eventuais_Rescisao_Complementar_Imprimir_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Rescisao_Complementar_Imprimir.Click
        Call Menus_FrmFun1("RESCISAO_COMPLEMENTAR_IMPRIMIR", "2-3-6-3", "Escolher FUNCIONÁRIO para IMPRIMIR a RESCISÃO COMPLEMENTAR")
    End Sub

    Private Sub Menu_Eventuais_Rescisao_Complementar_Listagem_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Rescisao_Complementar_Listagem.Click
        Call Menus_Frm400("RESCISAO_COMPLEMENTAR_LISTAGEM", "2-3-6-4", "Rescisões Complementares - Listagem")
    End Sub

    Private Sub Menu_Eventuais_Rescisao_GRRF_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Rescisao_GRRF.Click
        Call Rotina_Menu_Frm200_Eventuais_Rescisao_GRRF()
    End Sub

    Private Sub Menu_Eventuais_Rescisao_HomologNet_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Rescisao_HomologNet.Click
        Call Menus_Frm400("RESCISAO_HOMOLOGNET", "2-3-H", "HomologNet")
    End Sub

    Private Sub Menu_Eventuais_Rescisao_INFO_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Rescisao_INFO.Click
        Call Ordem_Servico()
        ' Ordem_Servico runs before Frm400, so the additional information is written under a fresh
        ' service order.
        Call Menus_Frm400("RESCISAO_INFO", "2-3-I", "Rescisão: Informação Adicional")
    End Sub

    Private Sub Menu_Eventuais_Rescisao_TQ_TH_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Rescisao_TQ_TH.Click
        Call Menus_Frm400("RESCISAO_TQ_TH", "2-3-7", "Termo de Quitação / Homologação")
    End Sub

    Private Sub Menu_Eventuais_RotinasAnuais_DIRF_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_RotinasAnuais_DIRF.Click
        Call Menus_Frm400("ROTINA_ANUAL_DIRF", "2-Z-1", "DIRF")
    End Sub

    Private Sub Menu_Eventuais_RotinasAnuais_Ficha_IRRF_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_RotinasAnuais_Ficha_IRRF.Click
        Call Menus_Frm400("RELATO_FF_IRRF", "2-Z-3", "Ficha Anual do IRRF")
    End Sub

    Private Sub Menu_Eventuais_RotinasAnuais_RAIS_Gravacao_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_RotinasAnuais_RAIS_Gravacao.Click
        Call Menus_Frm400("ROTINA_ANUAL_RAIS", "2-Z-2-1", "RAIS - Gravação do Arquivo")
    End Sub

    Private Sub Menu_Eventuais_RotinasAnuais_RAIS_MultaRescisoria_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_RotinasAnuais_RAIS_MultaRescisoria.Click
        Call Menus_Frm400("RAIS_MULTARESCISORIA", "2-Z-2-2", "RAIS - Multa Rescisória")
    End Sub

    Private Sub Menu_Eventuais_Salarios_CBO_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Salarios_CBO.Click
        Call Ordem_Servico()
        ELselREG = 0
        ' Ordem_Servico and the ELselREG reset both come before Frm400, since this job rewrites
        ' salaries for the employees selected there.
        Call Menus_Frm400("EVENTOS_SALARIOS_CBO", "2-4-4", "Alteração de Salários pela CBO")
    End Sub

    Private Sub Menu_Eventuais_Salarios_Guardar_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Salarios_Guardar.Click
        ' 2-4-7: the salaries of now are kept (Gravacao_Salarios_Guardar) for 2-4-8 to bring back.
        If Not Menus_Liberado("SALARIOS_GUARDAR", "2-4-7", "Guardar Salários") Then Exit Sub
        ' Runs as soon as the group check allows; there is no confirmation question in this
        ' handler.
        Call Gravacao_Salarios_Guardar()
    End Sub

    Private Sub Menu_Eventuais_Salarios_Voltar_Guardados_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Salarios_Voltar_Guardados.Click
        If Not Menus_Liberado("SALARIOS_VOLTAR", "2-4-8", "Voltar Salários Guardados") Then Exit Sub
        ' Like 2-4-7, the restore starts as soon as the check allows, with no question here.
        Call Gravacao_Salarios_Voltar()
    End Sub

    ' The employees 2-S-2 chose (from index 1, as mselREG): Limpa_Frm400 puts them back at each
    ' job's start and end, until 2-S-1 empties them.
    Friend Selecao_REG() As Long = {0}

    Private Sub Menu_Eventuais_Selecao_Limpar_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Selecao_Limpar.Click
        ' 2-S-1: every selection kept for the next operations is emptied.
        If Not Menus_Liberado("SELECAO_LIMPAR", "2-S-1", "Limpar Seleções") Then Exit Sub
        ' Every selection counter goes to 0, Selecao_REG included, so the next reports and
        ' operations start with nothing selected.
        ELselREG = 0
        ' A new array holding only slot 0 replaces the old one, keeping the convention that
        ' entries start at index 1.
        Selecao_REG = {0}
        ELselCC = 0
        ELselLT = 0
        ELselFilial = 0
        ELselFuncao = 0
        ELselVINC = 0
        ELselVerbas = 0
        ELselCI = 0
        ' The list on the selection form is emptied too, so the next FrmRegSel opens blank.
        FrmRegSelx.ListRegs.Items.Clear()
        Call MSGBOX_ROTINA("0090", "Todas as Seleções foram LIMPAS")
    End Sub

    Private Sub Menu_Eventuais_Selecao_Selecao_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Selecao_Selecao.Click
        ' 2-S-2: the employees chosen stay in mselREG for the next reports and operations.
        If Not Menus_Liberado("SELECAO_FUNCIONARIOS", "2-S-2", "Seleção de Funcionários") Then Exit Sub
        ' Slot 333 is emptied only for this kept selection; the other entries to FrmRegSel leave
        ' it as it is.
        mParaForm(333) = ""
        Call Unload_Menu_Principal()
        Call Menus_FrmRegSel("para as PRÓXIMAS OPERAÇÕES")
    End Sub

    Private Sub Menu_Eventuais_Suspensoes_Informar_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Suspensoes_Informar.Click
        ' 2-8-1: start date and days (or return date) and the reason in FrmFun5; employees from the
        ' selection.
        Call Ordem_Servico()
        ' Ordem_Servico ran first, so the suspensions written by Gravar share one service order.
        If Not Menus_Liberado("EVENTOS_SUSPENSOES_INFORMAR", "2-8-1", "Suspensões") Then Exit Sub
        Call Menus_FrmFun5_Eventos("Suspensões", "Funcionários SUSPENSOS", "", "")
        FrmFun5x.lblData1.Text = "Início da Suspensão"
        FrmFun5x.lblData1.Visible = True
        FrmFun5x.lblData2.Visible = True
        FrmFun5x.cmdOutra_Data.Visible = True
        ' The second date field asks for the number of days, with its own date button shown as
        ' well.
        FrmFun5x.lblData12.Text = "Qtd Dias"
        FrmFun5x.lblData12.Visible = True
        FrmFun5x.lblData22.Visible = True
        FrmFun5x.cmdOutra_Data2.Visible = True
        FrmFun5x.lblTXTNova.Text = "Motivo da Suspensão"
        FrmFun5x.lblListDados.Visible = False
        FrmFun5x.ListDados.Visible = False
        FrmFun5x.cmdGravar.Visible = True
        Call Menus_FrmRegSel("para SUSPENSÃO")
    End Sub

    Private Sub Menu_Eventuais_Suspensoes_Cancelar_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Suspensoes_Cancelar.Click
        Call Ordem_Servico()
        If Not Menus_Liberado("EVENTOS_SUSPENSOES_CANCELAR", "2-8-2", "Suspensões - Cancelar") Then Exit Sub
        ' The same op1 23 rows as the letter (2-8-4), ordered by employee and with several choices
        ' allowed.
        Call Menus_FrmList_TabREG("SELECT * FROM tabreg WHERE op1 = 23 ORDER BY registro, data1i", "Escolher Suspensão(ões) para CANCELAR", "SUSPENSÕES REGISTRADAS", False)
    End Sub

    Private Sub Menu_Eventuais_Suspensoes_Listagem_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Suspensoes_Listagem.Click
        Call Menus_Frm400("EVENTOS_SUSPENSOES_LISTAGEM", "2-8-3", "Listagem das Suspensões")
    End Sub

    Private Sub Menu_Eventuais_Suspensao_Imprimir1_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Suspensao_Imprimir1.Click
        ' 2-8-4: one suspension is chosen and its letter is printed by Imprimir_Suspensao.
        If Not Menus_Liberado("EVENTOS_SUSPENSOES_IMPRIMIR", "2-8-4", "Suspensões - Imprimir") Then Exit Sub
        Call Menus_FrmList_TabREG("SELECT * FROM tabreg WHERE op1 = 23 ORDER BY data1i DESC, registro", "Escolher a Suspensão para IMPRIMIR", "SUSPENSÕES REGISTRADAS", True)
    End Sub

    Private Sub Menu_Eventuais_Texto_Inclusao_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Texto_Inclusao.Click
        ' 2-C-1: a new text (table 200 of folhafix: the title row has nome 000000, each line has
        ' its number) gets the next code and opens in FrmTexto1 to receive its lines.
        Dim wCodigo As Integer = 0
        ' Ordem_Servico runs before the check; the new title row below is written under it.
        Call Ordem_Servico()
        If Not Menus_Liberado("CAD_TEXTOS_INC", "2-C-1", "Novo Contrato/Texto") Then Exit Sub
        nTABTAB = 0
        ' Read with the highest code first, so row 0 holds the last code. An empty table leaves
        ' wCodigo at 0, so the first text gets 000001.
        Call ACCESS_DATASET("SELECT * FROM tabtab WHERE tabela = '200' ORDER BY codigo DESC", "tabtab", "folhafix")
        If xTabTab.Rows.Count > 0 Then wCodigo = Val(xTabTab.Rows(0)("codigo"))
        ' Next code with 6 digits: after 000017 comes 000018.
        Call ZeroAntes(wCodigo + 1, 6)
        w1s = CampoZero
        ' The title row has nome '000000' and its textomemo holds the default title. Code and
        ' title go in as the two ? values, in that order.
        SQLTEXTO = "INSERT INTO tabtab (situacao, tabela, codigo, nome, textomemo) VALUES ('A','200',?,'000000',?)"
        Call Gravacao_BANCODADOS(SQLTEXTO, "tabtab", "folhafix", w1s, "Texto/Contrato " & w1s)
        Call Gravacao_LOG(wwTimer3x, 0, "Novo Texto/Contrato: " & w1s)
        FrmTexto1x.Text = "Lannelor:  NOVO TEXTO ou CONTRATO"
        FrmTexto1x.ListTexto.Items.Clear()
        FrmTexto1x.lblLinha2.Text = w1s & " - Texto/Contrato " & w1s
        Call Unload_Menu_Principal()
        ' The title row exists before FrmTexto1 opens, so lines typed there belong to a code
        ' already recorded.
        Call EvitaDUP_FrmTexto1_Entrada()
        FrmTexto1x.txtLinha.Focus()
    End Sub

    Private Sub Menu_Eventuais_Texto_Alteracao_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Texto_Alteracao.Click
        Call Ordem_Servico()
        If Not Menus_Liberado("CAD_TEXTOS_ALT", "2-C-2", "Alterar Contrato/Texto") Then Exit Sub
        Call Menus_FrmList_Textos("Escolher o TEXTO/CONTRATO para ALTERAR")
    End Sub

    Private Sub Menu_Eventuais_Texto_Exclusao_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Texto_Exclusao.Click
        Call Ordem_Servico()
        If Not Menus_Liberado("CAD_TEXTOS_EXC", "2-C-3", "Excluir Contrato/Texto") Then Exit Sub
        Call Menus_FrmList_Textos("Escolher o TEXTO/CONTRATO para EXCLUIR")
    End Sub

    Private Sub Menu_Eventuais_Texto_Copiar_para_Novo_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Texto_Copiar_para_Novo.Click
        Call Ordem_Servico()
        If Not Menus_Liberado("CAD_TEXTOS_COPIAR", "2-C-7", "Copiar Contrato/Texto") Then Exit Sub
        Call Menus_FrmList_Textos("Escolher o TEXTO/CONTRATO que será COPIADO para um NOVO")
    End Sub

    Private Sub Menu_Eventuais_Texto_Imprimir_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Texto_Imprimir.Click
        ELselREG = 0
        Call Menus_Frm400("CAD_TEXTOS_IMP", "2-C-9", "Imprimir Contrato/Texto")
    End Sub

    ''' <summary>
    ''' The texts of table 200 (one line per title row, "code - title"), for the Opcao set.
    ''' </summary>
    Private Sub Menus_FrmList_Textos(ByVal wTitulo As String)
        Dim wLinhas As New List(Of String)
        nTABTAB = 0
        ' Only active title rows, by code, so each text appears once whatever its number of lines.
        Call ACCESS_DATASET("SELECT * FROM tabtab WHERE tabela = '200' AND nome = '000000' AND situacao = 'A' ORDER BY codigo", "tabtab", "folhafix")
        For z1 = 0 To xTabTab.Rows.Count - 1
            ' The key is the numeric value of the code, padded to 8 by Menus_Linha. & "" handles a
            ' title row whose textomemo is null.
            wLinhas.Add(Menus_Linha(RTrim(xTabTab.Rows(z1)("codigo")) & " - " & RTrim(xTabTab.Rows(z1)("textomemo") & ""), Val(xTabTab.Rows(z1)("codigo"))))
        Next
        ' One text at a time (True), for altering, deleting or copying alike.
        Call Menus_FrmList_Linhas(wLinhas, wTitulo, "TEXTOS E CONTRATOS", True)
    End Sub

    Private Sub Menu_Eventuais_Trab_Intermitente_Registro_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Trab_Intermitente_Registro.Click
        ' 2-I-1: the employees called, then the start and end of the call (TABREG 2260).
        If Not Menus_Liberado("INTERMITENTE_REGISTRO", "2-I-1", "Registro da Convocação") Then Exit Sub
        ' ELselREG = 0 so only the employees chosen now are called.
        ELselREG = 0
        Call Unload_Menu_Principal()
        Call Menus_FrmRegSel("para REGISTRAR CONVOCAÇÃO")
    End Sub

    Private Sub Menu_Eventuais_Trab_Intermitente_Listagem_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Trab_Intermitente_Listagem.Click
        ' 2-I-5: the calls (TABREG 2260) of the period, by employee.
        Call Menus_Frm400("INTERMITENTE_LISTAGEM", "2-I-5", "Listagem das Convocações")
    End Sub

    Private Sub Menu_Eventuais_TunelTempo_HOJE_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_TunelTempo_HOJE.Click
        ' 2-T-1: back from the time tunnel: today is today again and the register keeps its
        ' present values.
        If Not Menus_Liberado("TUNEL_HOJE", "2-T-1", "Túnel do Tempo: HOJE") Then Exit Sub
        ' Both tunnel labels are hidden; Menus_Avisos_Importantes uses the first one's visibility
        ' to decide whether to report the tunnel.
        lblTunelTempo1.Visible = False
        lblTunelTempo2.Visible = False
        ' The base dates go back to the real date. HojeBase is rebuilt as ddMMyyyy from yyyyMMdd:
        ' 20240315 becomes 15032024.
        HojeBaseI = HojeInvertido
        HojeBase_com_Barras = Hoje_com_Barras
        HojeBase = Mid(HojeInvertido, 7, 2) & Mid(HojeInvertido, 5, 2) & Mid(HojeInvertido, 1, 4)
        ' The empty argument is what this handler passes when returning to today; the log and
        ' message follow only after it.
        Call Gravacao_TuneldoTempo_HOJE("")
        Call Gravacao_LOG(wwTimer3x, 0, "Túnel do Tempo: volta para HOJE " & Hoje_com_Barras)
        Call MSGBOX_ROTINA("0090", "Túnel do Tempo: de volta para HOJE " & Hoje_com_Barras)
    End Sub

    Private Sub Menu_Eventuais_TunelTempo_Ir_para_Data_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_TunelTempo_Ir_para_Data.Click
        ' 2-T-2: the date of the tunnel is asked in FrmTexto (TUNEL_DATA), with the last day of this
        ' payroll offered.
        If Not Menus_Liberado("TUNEL_DATA", "2-T-2", "Túnel do Tempo") Then Exit Sub
        ' "*" in slots 1–4 leaves FrmTexto's position and size as they are. Slot 103 = 8 matches
        ' DDMMAAAA and slot 20 "DATA1" gives the kind of field.
        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(11) = "Túnel do Tempo: Data (DDMMAAAA)"
        mParaForm(101) = "Data Final desta Folha"
        mParaForm(103) = 8
        mParaForm(20) = "DATA1"
        Call Configura_FrmTexto(0)
        ' The box gets the payroll's last day converted from yyyyMMdd to ddMMyyyy: 20240331
        ' becomes 31032024. It is set after Configura_FrmTexto, so the configuration cannot clear
        ' it.
        FrmTextox.txtTexto.Text = Mid(FolhaUSU_DataF, 7, 2) & Mid(FolhaUSU_DataF, 5, 2) & Mid(FolhaUSU_DataF, 1, 4)
    End Sub

    Private Sub Menu_Eventuais_VT_Valores_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_VT_Valores.Click
        Call Rotina_Menu_Frm200_Eventuais_ValeT_Valor_2V()
    End Sub

    ''' <summary>
    ''' Name of an employee (read into xTabCAD2, so xRow_CAD is kept); Frm400's listing uses it too.
    ''' </summary>
    Friend Shared Function Menus_Nome(ByVal wRegistro As Long) As String
        ' nTabCAD is saved, set to 2 so the read lands in xTabCAD2, and then restored. A caller
        ' looping over xTabCAD keeps its rows. Being Shared, the function can be called without a
        ' Frm200 instance.
        Dim wn As Short = nTabCAD
        nTabCAD = 2
        Call ACCESS_DATASET("SELECT * FROM tabcad WHERE registro = ?", "tabcad", "FOLHAnnn", wRegistro)
        nTabCAD = wn
        ' An unknown registration gives an empty name; & "" turns a null name into an empty string
        ' as well.
        If xTabCAD2.Rows.Count = 0 Then Return ""
        Return RTrim(xTabCAD2.Rows(0)("nome") & "")
    End Function

#End Region

#Region "3 - Movimento, 4 - Mov Fixo e 5 - Cálculo"

    Private Sub Menu_Mov_Inclusao_Click(sender As Object, e As EventArgs) Handles Menu_Mov_Inclusao.Click
        ' Same Flag(2) guard as the other movement and calculation entries, checked before the
        ' routine runs.
        If Flag(2) = 0 Then
            Call MSGBOX_ROTINA("1998", "")
            Exit Sub
        End If
        Call Rotina_Menu_Menu_Mov_Inclusao()
    End Sub

    Private Sub Menu_Mov_Transferencia_Click(sender As Object, e As EventArgs) Handles Menu_Mov_Transferencia.Click
        ' 3-3: movement of another payroll (or verba) copied into this one; FrmMovT asks for the
        ' origin payroll, the verbas, the factor and the lote.
        Call Ordem_Servico()
        If Not Menus_Liberado("MOV_TRANSFERENCIA", "3-3", "Transferência de Movimento") Then Exit Sub
        ' The transfer screen is prepared before the menu is unloaded, so a failure in the fill
        ' leaves the user on the menu.
        Call Preenche_FrmMovT()
        Call Unload_Menu_Principal()
        FrmMovTx.Show()
        FrmMovTx.Focus()
    End Sub

    Private Sub Menu_Mov_OutrasFontes_Click(sender As Object, e As EventArgs) Handles Menu_Mov_OutrasFontes.Click
        Call Rotina_Menu_Frm200_Movimento_OutrasFontes()
    End Sub

    Private Sub Menu_Mov_Gerador_Click(sender As Object, e As EventArgs) Handles Menu_Mov_Gerador.Click
        ' 3-5 (hidden): there is no movement generator in this version; the notice for options not
        ' available is shown.
        If Not Menus_Liberado("MOV_GERADOR", "3-5", "") Then Exit Sub
        ' The group check still runs, so the menu path is recorded even though the item only shows
        ' the notice.
        Call MSGBOX_ROTINA("0999", "")
    End Sub

    Private Sub Menu_Mov_NF_Tomador_Inclusao_Valor_Click(sender As Object, e As EventArgs) Handles Menu_Mov_NF_Tomador_Inclusao_Valor.Click
        Call Rotina_Menu_Frm200_NF_Tomador_Movimento()
    End Sub

    Private Sub Menu_Mov_NF_Tomador_ValorCompensar_Click(sender As Object, e As EventArgs) Handles Menu_Mov_NF_Tomador_ValorCompensar.Click
        Call Rotina_Menu_Frm200_NF_Tomador_ValorCompensar()
    End Sub

    Private Sub Menu_Mov_NF_Tomador_Listagem_Click(sender As Object, e As EventArgs) Handles Menu_Mov_NF_Tomador_Listagem.Click
        ' A plain Frm400 entry; a kept employee selection is left in force.
        Call Menus_Frm400("NF_TOMADOR_LISTAGEM", "3-6-5", "NF de Tomadores - Listagem")
    End Sub

    Private Sub Menu_Mov_NF_Tomador_Importar_Click(sender As Object, e As EventArgs) Handles Menu_Mov_NF_Tomador_Importar.Click
        Call Ordem_Servico()
        ' Ordem_Servico runs before Frm400, so the imported invoices share one service order.
        Call Menus_Frm400("MOV_IMP_NF_PREFEITURA", "3-6-6", "NF de Tomadores - Importar da Prefeitura")
    End Sub

    Private Sub Menu_Mov_13Adianta_Informar_Click(sender As Object, e As EventArgs) Handles Menu_Mov_13Adianta_Informar.Click
        ' Same FrmFun1 path as the vacation advance (2-1-8-1), under the 13th-salary option.
        Call Menus_FrmFun1("EVENTOS_13SAL_ADIANTA_INFORMAR", "3-7-1", "Escolher FUNCIONÁRIO para ADIANTAMENTO por Conta do 13o SALÁRIO")
    End Sub

    Private Sub Menu_Mov_13Adianta_Cancelar_Click(sender As Object, e As EventArgs) Handles Menu_Mov_13Adianta_Cancelar.Click
        ' 3-7-2: as 2-1-8-2, for the advances on the 13th salary (TABREG 202).
        Call Ordem_Servico()
        If Not Menus_Liberado("EVENTOS_13SAL_ADIANTA_CANCELAR", "3-7-2", "Adiantamento 13o - Cancelar") Then Exit Sub
        ' As in 2-1-8-2, ref1 = 0 keeps one line per advance and datagravacao orders an employee's
        ' advances.
        Call Menus_FrmList_TabREG("SELECT * FROM tabreg WHERE op1 = 202 AND ref1 = 0 ORDER BY registro, datagravacao", "Escolher Adiantamento por Conta do 13o Salário para CANCELAR", "ADIANTAMENTOS POR CONTA DO 13o SALÁRIO", False)
    End Sub

    Private Sub Menu_Mov_13Adianta_Listagem_Click(sender As Object, e As EventArgs) Handles Menu_Mov_13Adianta_Listagem.Click
        Call Menus_Frm400("EVENTOS_13S_ADIANTA_LISTAGEM", "3-7-3", "Adiantamento 13o - Listagem")
    End Sub

    Private Sub Menu_Mov_ImportarEspecial_Comissao_Click(sender As Object, e As EventArgs) Handles Menu_Mov_ImportarEspecial_Comissao.Click
        Call Rotina_Menu_Frm200_Movimento_ImportarEspecial_Comissao()
    End Sub

    Private Sub Menu_Mov_ImportarEspecial_PontoPalas2021_Click(sender As Object, e As EventArgs) Handles Menu_Mov_ImportarEspecial_PontoPalas2021.Click
        Call Ordem_Servico()
        ' Each import entry in this group calls Ordem_Servico before Frm400, so the imported
        ' movement is written under a fresh order.
        Call Menus_Frm400("PONTO_PALAS_2021", "3-E-4", "Importar Ponto Palas 2021")
    End Sub

    Private Sub Menu_Mov_ImportarEspecial_PontoMais_Click(sender As Object, e As EventArgs) Handles Menu_Mov_ImportarEspecial_PontoMais.Click
        Call Ordem_Servico()
        Call Menus_Frm400("PONTOMAIS", "3-E-5", "Importar PontoMais")
    End Sub

    Private Sub Menu_Mov_ImportarEspecial_Coral_CI_Lojas_Click(sender As Object, e As EventArgs) Handles Menu_Mov_ImportarEspecial_Coral_CI_Lojas.Click
        Call Ordem_Servico()
        Call Menus_Frm400("CORAL_CI_IMPORT", "3-E-6", "Importar Movimento de CI")
    End Sub

    Private Sub Menu_Mov_ImportarEspecial_PE_Cesta_Click(sender As Object, e As EventArgs) Handles Menu_Mov_ImportarEspecial_PE_Cesta.Click
        Call Ordem_Servico()
        Call Menus_Frm400("PE_CESTA", "3-E-8", "PE - Cesta Básica")
    End Sub

    Private Sub Menu_MovFixo_Inclusao_Click(sender As Object, e As EventArgs) Handles Menu_MovFixo_Inclusao.Click
        ' 4-1: the fixed movement screen with its lists (centres, roles, places, unions, bonds) and
        ' the first month of this payroll.
        Call Ordem_Servico()
        If Not Menus_Liberado("MOV_FIXO_INCLUSAO", "4-1", "Movimento Fixo: Inclusão") Then Exit Sub
        ' The verba table is loaded only if still empty, before the fixed-movement screen is
        ' cleared and filled.
        If RTrim(mVerbas(1)) = "" Then Call Preenche_Matriz_TabVERBA()
        Call Limpa_FrmMFixo()
        Call Limpa_FrmMFixo_Vinculos()
        Call Preenche_FrmMFIXO_Inicial()
        ' Both lists are emptied after the fills, so the screen opens without employees or
        ' movements.
        FrmMFixox.ListREG.Items.Clear()
        FrmMFixox.ListMovFixo.Items.Clear()
        ' txtFolhaInicio gets MM/yyyy from FolhaUSU_DataI: 20240301 becomes 03/2024.
        FrmMFixox.txtFolhaInicio.Text = Mid(FolhaUSU_DataI, 5, 2) & "/" & Mid(FolhaUSU_DataI, 1, 4)
        Call Unload_Menu_Principal()
        ' Visible and Enabled are set explicitly before Show, whatever state an earlier use left
        ' the form in.
        FrmMFixox.Visible = True
        FrmMFixox.Enabled = True
        FrmMFixox.Show()
        FrmMFixox.Focus()
    End Sub

    Private Sub Menu_MovFixo_Exclusao_Click(sender As Object, e As EventArgs) Handles Menu_MovFixo_Exclusao.Click
        ' Same FrmFun1 path; the option tells FrmFun1 to open the deletion of the employee's fixed
        ' movement.
        Call Menus_FrmFun1("MOV_FIXO_EXCLUSAO", "4-2", "Escolher FUNCIONÁRIO para EXCLUIR MOVIMENTO FIXO")
    End Sub

    Private Sub Menu_MovFixo_Interromper_Interromper_Click(sender As Object, e As EventArgs) Handles Menu_MovFixo_Interromper_Interromper.Click
        Call Ordem_Servico()
        ELselREG = 0
        ' Ordem_Servico and the selection reset come before Frm400, because the job writes the
        ' interruption for the employees selected there.
        Call Menus_Frm400("MOV_FIXO_INTERROMPER", "4-3-1", "Movimento Fixo: Interromper")
    End Sub

    ''' <summary>
    ''' 4-3-2: the fixed movements interrupted (folhaparada filled) are listed; the marked ones go
    ''' on again when FrmList returns.
    ''' </summary>
    Private Sub Menu_MovFixo_Interromper_Cancelar_Click(sender As Object, e As EventArgs) Handles Menu_MovFixo_Interromper_Cancelar.Click
        Dim wLinhas As New List(Of String)
        Call Ordem_Servico()
        If Not Menus_Liberado("MOV_FIXO_INTERROMPER_CANCELAR", "4-3-2", "Movimento Fixo: Cancelar Interrupção") Then Exit Sub
        ' Interrupted means folhaparada > 0; the rows are ordered by employee, then verba.
        Call ACCESS_DATASET("SELECT * FROM tabfix WHERE folhaparada > 0 ORDER BY registro, verba", "tabfix", "FOLHAnnn")
        For z1 = 0 To xTabFIX.Rows.Count - 1
            xRow_FIX = xTabFIX.Rows(z1)
            Call ZeroAntes(xRow_FIX("registro"), 8)
            w1s = CampoZero
            ' Rows with registro 0 get no name; the others get theirs through Menus_Nome, cut to
            ' 30 characters.
            If Val(xRow_FIX("registro")) > 0 Then w1s = w1s & " - " & Mid(Menus_Nome(xRow_FIX("registro")), 1, 30)
            Call ZeroAntes(xRow_FIX("verba"), 4)
            ' Padded or cut to 45 columns, then the verba with 4 digits.
            w1s = Mid(w1s & Space(45), 1, 45) & "Verba " & CampoZero
            Call PONTUA(xRow_FIX("valor"), 2)
            ' The value is formatted by PONTUA, and folhaparada (yyyyMM) is shown as MM/yyyy
            ' through the Str and Mid trick: 202402 shows as 02/2024.
            w1s = w1s & "  Valor " & wwsNew(1) & "  Parada em " & Mid(Str(xRow_FIX("folhaparada")), 6, 2) & "/" & Mid(Str(xRow_FIX("folhaparada")), 2, 4)
            ' The key is the tabfix row's acesso, not a TABREG key.
            wLinhas.Add(Menus_Linha(w1s, xRow_FIX("acesso")))
        Next
        Call Menus_FrmList_Linhas(wLinhas, "Escolher Movimento(s) Fixo(s) para CANCELAR a Interrupção", "MOVIMENTOS FIXOS INTERROMPIDOS", False)
    End Sub

    Private Sub Menu_MovFixo_Valor_Click(sender As Object, e As EventArgs) Handles Menu_MovFixo_Valor.Click
        Call Ordem_Servico()
        ELselREG = 0
        Call Menus_Frm400("MOV_FIXO_VALOR", "4-4", "Movimento Fixo: Alterar Valor")
    End Sub

    Private Sub Menu_MovFixo_Listagem_Click(sender As Object, e As EventArgs) Handles Menu_MovFixo_Listagem.Click
        Call Menus_Frm400("MOV_FIXO_LISTAGEM", "4-5", "Movimento Fixo: Listagem")
    End Sub

    Private Sub Menu_Calculo_Adiantamento_DataHora_Click(sender As Object, e As EventArgs) Handles Menu_Calculo_Adiantamento_DataHora.Click
        ' 5-1-1: the last advance calculated in this company (number, date and time kept in
        ' tabempresas by the calculation).
        If Not Menus_Liberado("CALC_ADIANTA_INFO", "5-1-1", "Adiantamentos Calculados") Then Exit Sub
        ' The open company is read again, so the numbers shown are those the latest calculation
        ' stored.
        Call Leitura_TabEmpresas(Val(Empresa_Codigo), "codigo")
        ' No company row ends silently, with no message.
        If xTabEmpresas.Rows.Count = 0 Then Exit Sub
        xRow_EMP = xTabEmpresas.Rows(0)
        ' A number of 0 means no advance was ever calculated here, and message 0500 says so.
        If Val(xRow_EMP("adianta_calculado_numero")) = 0 Then
            Call MSGBOX_ROTINA("0500", "ADIANTAMENTO CALCULADO nesta Empresa")
            Exit Sub
        End If
        Call BarraData(xRow_EMP("adianta_calculado_data"), "I")
        w1s = RTrim(xRow_EMP("adianta_calculado_hora"))
        ' The time is stored as HHmm text: characters 1–2 and 3–4 give 09:30 from 0930.
        MsgBox("Último Adiantamento Calculado:  " & Str(xRow_EMP("adianta_calculado_numero")) & vbLf & vbLf & "Calculado em " & wd & " às " & Mid(w1s, 1, 2) & ":" & Mid(w1s, 3, 2), MsgBoxStyle.Information, "Mensagem 10460:  ADIANTAMENTOS CALCULADOS")
    End Sub

    Private Sub Menu_Calculo_Adiantamento_Calcular_Click(sender As Object, e As EventArgs) Handles Menu_Calculo_Adiantamento_Calcular.Click
        Call Ordem_Servico()
        ELselREG = 0
        Call Menus_Frm400("CALC_ADIANTA_CALCULAR", "5-1-2", "Cálculo do Adiantamento")
    End Sub

    Private Sub Menu_Calculo_Adiantamento_Lacrar_Click(sender As Object, e As EventArgs) Handles Menu_Calculo_Adiantamento_Lacrar.Click
        ' 5-1-4: the last advance of this payroll not yet sealed is shown; Iniciar seals it.
        Call Ordem_Servico()
        If Not Menus_Liberado("CALC_ADIANTA_LACRAR", "5-1-4", "Lacrar um Adiantamento Pago") Then Exit Sub
        ' False searches for an advance still to seal. A result of 0 ends with message 6101 and
        ' Frm400 is not opened.
        w1 = Calculo_Adiantamento_Lacre_Procura(False)
        If w1 = 0 Then Call MSGBOX_ROTINA("6101", "NADA PARA LACRAR") : Exit Sub
        Call Preenche_Frm400()
        Call Unload_Menu_Principal()
        ' Unlike Menus_Frm400, there is no Focus call and no trace push here.
        Frm400x.Show()
    End Sub

    Private Sub Menu_Calculo_Adiantamento_Deslacrar_Click(sender As Object, e As EventArgs) Handles Menu_Calculo_Adiantamento_Deslacrar.Click
        ' 5-1-5: the last sealed advance is shown; Iniciar takes its seal off.
        Call Ordem_Servico()
        If Not Menus_Liberado("CALC_ADIANTA_DESLACRAR", "5-1-5", "Deslacrar um Adiantamento") Then Exit Sub
        ' True searches for a sealed advance; 0 gives message 6101 with its own text.
        w1 = Calculo_Adiantamento_Lacre_Procura(True)
        If w1 = 0 Then Call MSGBOX_ROTINA("6101", "NENHUM ADIANTAMENTO LACRADO") : Exit Sub
        Call Preenche_Frm400()
        Call Unload_Menu_Principal()
        Frm400x.Show()
    End Sub

    Private Sub Menu_Calculo_Adiantamento_Listagem_Click(sender As Object, e As EventArgs) Handles Menu_Calculo_Adiantamento_Listagem.Click
        Call Menus_Frm400("CALC_ADIANTA_LISTA", "5-1-6", "Listagem do Adiantamento")
    End Sub

    Private Sub Menu_Calculo_Adiantamento_Recibo_Click(sender As Object, e As EventArgs) Handles Menu_Calculo_Adiantamento_Recibo.Click
        ELselREG = 0
        ' ELselREG = 0 so the receipts are printed for the employees chosen now.
        Call Menus_Frm400("CALC_ADIANTA_RECIBO", "5-1-7", "Recibo do Adiantamento")
    End Sub

    Private Sub Menu_Calculo_Adiantamento_Alterar_Click(sender As Object, e As EventArgs) Handles Menu_Calculo_Adiantamento_Alterar.Click
        ' 5-1-8: an advance is movement of this payroll (verbas 161 onwards); it is altered in the
        ' movement screen of 3-2.
        Call Rotina_Menu_Menu_Mov_Alteracao()
    End Sub

    Private Sub Menu_Calculo_Adiantamento_Autenticar_Click(sender As Object, e As EventArgs) Handles Menu_Calculo_Adiantamento_Autenticar.Click
        Opcao = "ADIANTA_AUTENTICAR"
        Timer3x = 1
        wwTimer3x = "5-1-A"
        ' The path is set by hand, as in 2-1-A and 2-3-A.
        Call Rotina_Menu_Frm200_Cadastro_Folha_Autenticar()
    End Sub

    Private Sub Menu_Calculo_Calculo_Click(sender As Object, e As EventArgs) Handles Menu_Calculo_Calculo.Click
        If Flag(2) = 0 Then
            Call MSGBOX_ROTINA("1998", "")
            Exit Sub
        End If
        ' The Flag(2) guard is the only check in this handler; the group check is left to the
        ' routine.
        Call Rotina_Menu_Frm200_Calculo_Calculo_52()
    End Sub

    Private Sub Menu_Calculo_Visualiza_Click(sender As Object, e As EventArgs) Handles Menu_Calculo_Visualiza.Click
        If Flag(2) = 0 Then
            Call MSGBOX_ROTINA("1998", "")
            Exit Sub
        End If
        Call Rotina_Menu_Frm200_Calculo_Visualiza_53()
    End Sub

    Private Sub Menu_Calculo_Calculo_1Reg_Click(sender As Object, e As EventArgs) Handles Menu_Calculo_Calculo_1Reg.Click
        ' 5-4: FrmFun1 calculates the employee chosen and shows the calculation (FrmCalcV).
        If Flag(2) = 0 Then
            Call MSGBOX_ROTINA("1998", "")
            Exit Sub
        End If
        ' A sealed payroll (situation "L") refuses a single-employee calculation and points to
        ' 1-1-6 for reopening.
        If FolhaUSU_Situacao = "L" Then
            Call MSGBOX_ROTINA("1103", "ESTA FOLHA JÁ ESTA FECHADA.  Reabrir pelo Menu: 1-1-6")
            Exit Sub
        End If
        ' The check is reached only after both guards pass, so a refused or sealed case never sets
        ' Opcao.
        Call Menus_FrmFun1("CALCULO_FOLHA", "5-4", "Escolher FUNCIONÁRIO para CALCULAR")
    End Sub

    Private Sub Menu_Calculo_DataPG_Click(sender As Object, e As EventArgs) Handles Menu_Calculo_DataPG.Click
        ' 5-5: the payment date of this payroll, typed in FrmTexto (DATA_PG_FOLHA).
        If Not Menus_Liberado("DATA_PG_FOLHA", "5-5", "Data do Pagamento") Then Exit Sub
        ' The same FrmTexto set-up as the time tunnel date: position kept, 8 characters, "DATA1";
        ' no value is suggested in the box.
        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(11) = "Data do Pagamento desta Folha (DDMMAAAA)"
        mParaForm(101) = "Data do Pagamento"
        mParaForm(103) = 8
        mParaForm(20) = "DATA1"
        Call Configura_FrmTexto(0)
    End Sub

#End Region

#Region "6 - Relatórios"

    Private Sub Menu_Relatorios_FolhaMes_Folha_Click(sender As Object, e As EventArgs) Handles Menu_Relatorios_FolhaMes_Folha.Click
        Call EvitaDUP_Menu_Relatorios_FolhaMes_Folha_611()
    End Sub

    Private Sub Menu_Relatorios_FolhaMes_Resumo_Click(sender As Object, e As EventArgs) Handles Menu_Relatorios_FolhaMes_Resumo.Click
        Call EvitaDUP_Menu_Relatorios_FolhaMes_Resumo_612()
    End Sub

    Private Sub Menu_Relatorios_FolhaMes_ContraCheque_Click(sender As Object, e As EventArgs) Handles Menu_Relatorios_FolhaMes_ContraCheque.Click
        Call EvitaDUP_Menu_Relatorios_FolhaMes_ContraCheque_613()
    End Sub

    Private Sub Menu_Relatorios_FolhaMes_ContraCheque_Email_Click(sender As Object, e As EventArgs) Handles Menu_Relatorios_FolhaMes_ContraCheque_Email.Click
        ' 6-1-E: the payslips as in 6-1-3, each sent by e-mail (Frm400's eMail button).
        Call EvitaDUP_Menu_Relatorios_FolhaMes_ContraCheque_613()
        ' The e-mail button is shown only when 6-1-3 opened without error. The path is then
        ' changed to 6-1-E, so the log records the e-mail entry.
        If ERRO = "E" Then Exit Sub
        wwTimer3x = "6-1-E"
        Frm400x.cmdeMail.Visible = True
        Frm400x.cmdeMail.Enabled = True
    End Sub

    Private Sub Menu_Relatorios_FolhaMes_ContraCheque_Terminal_Click(sender As Object, e As EventArgs) Handles Menu_Relatorios_FolhaMes_ContraCheque_Terminal.Click
        ELselREG = 0
        ' ELselREG = 0 before Frm400, so the terminal job starts with no employee selected.
        Call Menus_Frm400("RELATO_CONTRACHEQUE_TERMINAL", "6-1-T", "Contracheque - Terminal de AutoAtendimento")
    End Sub

    Private Sub Menu_Relatorios_FolhaMes_Liquido_Click(sender As Object, e As EventArgs) Handles Menu_Relatorios_FolhaMes_Liquido.Click
        Call Menus_Frm400("RELATO_LIQUIDOS", "6-1-4", "Relação dos Líquidos")
    End Sub

    Private Sub Menu_Relatorios_FolhaMes_nVerba_Click(sender As Object, e As EventArgs) Handles Menu_Relatorios_FolhaMes_nVerba.Click
        Call Menus_Frm400("RELATO_nVERBAS", "6-1-5", "Relação de n Verbas")
    End Sub

    Private Sub Menu_Relatorios_FolhaMes_DARF_IRRF_Click(sender As Object, e As EventArgs) Handles Menu_Relatorios_FolhaMes_DARF_IRRF.Click
        Call Menus_Frm400("RELATO_DARF_SALARIO", "6-1-D-I", "Emissão DARF IRRF")
    End Sub

    Private Sub Menu_Relatorios_FolhaMes_Gerenciais_Mapa01_Click(sender As Object, e As EventArgs) Handles Menu_Relatorios_FolhaMes_Gerenciais_Mapa01.Click
        Call Menus_Frm400("RELATO_GERENCIAL_MAPA_CUSTO", "6-1-G-1", "Mapa Custo da Folha")
    End Sub

    Private Sub Menu_Relatorios_FolhaMes_Gerenciais_Movimentacao_Interna_Click(sender As Object, e As EventArgs) Handles Menu_Relatorios_FolhaMes_Gerenciais_Movimentacao_Interna.Click
        Call Menus_Frm400("RELATO_GERENCIAL_MOV_INTERNA", "6-1-G-2", "Relação da Movimentação Interna")
    End Sub

    Private Sub Menu_Relatorios_FolhaMes_Outros_ContaCorrente_Mapa_Click(sender As Object, e As EventArgs) Handles Menu_Relatorios_FolhaMes_Outros_ContaCorrente_Mapa.Click
        Call Menus_Frm400("RELATO_CONTACORRENTE_MAPA", "6-1-9-1-1", "Conta Corrente: Mapa Analítico")
    End Sub

    Private Sub Menu_Relatorios_FolhaMes_Outros_ContaCorrente_Extrato_Click(sender As Object, e As EventArgs) Handles Menu_Relatorios_FolhaMes_Outros_ContaCorrente_Extrato.Click
        Call Menus_Frm400("RELATO_CONTACORRENTE_EXTRATO", "6-1-9-1-2", "Conta Corrente: Extrato")
    End Sub

    Private Sub Menu_Relatorios_FolhaMes_ReciboPensionista_Click(sender As Object, e As EventArgs) Handles Menu_Relatorios_FolhaMes_ReciboPensionista.Click
        Call Menus_Frm400("RELATO_RECIBO_PENSAO", "6-1-P", "Pensionistas: Listagem ou Recibo")
    End Sub

    Private Sub Menu_Relatorios_GeraR_Relatorio_Click(sender As Object, e As EventArgs) Handles Menu_Relatorios_GeraR_Relatorio.Click
        If Flag(2) = 0 Then
            Call MSGBOX_ROTINA("1998", "")
            Exit Sub
        End If
        ' Frm001x is sent to the back so that the screen the generator opens is not hidden behind
        ' it.
        Frm001x.SendToBack()
        Call Rotina_Menu_Frm200_Menu_Relatorios_GeraR_Relatorio()
    End Sub

    ''' <summary>
    ''' 6-2-2: the report generator (FrmGeraR) in its file mode: the same choices of fields,
    ''' filters and totals, written to a text file (GERADOR_ARQUIVOS).
    ''' </summary>
    Private Sub Menu_Relatorios_GeraR_Arquivo_Click(sender As Object, e As EventArgs) Handles Menu_Relatorios_GeraR_Arquivo.Click
        If Flag(2) = 0 Then
            Call MSGBOX_ROTINA("1998", "")
            Exit Sub
        End If
        Frm001x.SendToBack()
        Call Rotina_Menu_Frm200_Menu_Relatorios_GeraR_Relatorio()
        ' Opcao is changed to GERADOR_ARQUIVOS only after the report generator opened without
        ' error. The timers are set by hand because Menus_Liberado is not called.
        If ERRO = "E" Then Exit Sub
        Opcao = "GERADOR_ARQUIVOS"
        Call LOAD_FrmLIST()
        Timer2x = 1
        wwTimer2x = "GERADOR DE ARQUIVO"
        Timer3x = 1
        wwTimer3x = "6-2-2"
        ' The generator's title is changed last, so the file mode shows once everything else is in
        ' place.
        FrmGeraRx.Text = "Lannelor:  Gerador de ARQUIVO"
    End Sub

    Private Sub Menu_Relatorios_FF_Click(sender As Object, e As EventArgs) Handles Menu_Relatorios_FF.Click
        Call Menus_Frm400("RELATO_FF", "6-3", "Ficha Financeira")
    End Sub

    Private Sub Menu_Relatorios_ListaFuncionario_Click(sender As Object, e As EventArgs) Handles Menu_Relatorios_ListaFuncionario.Click
        Call Rotina_Menu_Frm200_Relatorios_ListaFuncionarios_64()
    End Sub

    Private Sub Menu_Relatorios_ListaSituacoes_Click(sender As Object, e As EventArgs) Handles Menu_Relatorios_ListaSituacoes.Click
        Call Menus_Frm400("LISTAGEM_INS_PER_RISCO", "6-5", "Listagens de Insalubridade/Periculosidade/Risco")
    End Sub

    Private Sub Menu_Relatorios_Cadastros_Enderecos_Click(sender As Object, e As EventArgs) Handles Menu_Relatorios_Cadastros_Enderecos.Click
        Call Rotina_Menu_Frm200_Relatorios_Cadastros_Enderecos_6CE()
    End Sub

    Private Sub Menu_Relatorios_Cadastros_VT_Click(sender As Object, e As EventArgs) Handles Menu_Relatorios_Cadastros_VT.Click
        Call Rotina_Menu_Frm200_Relatorios_Cadastros_VT_6CV()
    End Sub

    Private Sub Menu_Relatorios_Eventuais_Admitidos_na_Folha_Click(sender As Object, e As EventArgs) Handles Menu_Relatorios_Eventuais_Admitidos_na_Folha.Click
        Call Rotina_Menu_Frm200_Relatorios_Eventuais_Admitidos_na_Folha()
    End Sub

    Private Sub Menu_Relatorios_Eventuais_Demitidos_na_Folha_Click(sender As Object, e As EventArgs) Handles Menu_Relatorios_Eventuais_Demitidos_na_Folha.Click
        Call Rotina_Menu_Frm200_Relatorios_Eventuais_Demitidos_na_Folha()
    End Sub

    Private Sub Menu_Relatorios_Eventuais_ResumoAnual_Click(sender As Object, e As EventArgs) Handles Menu_Relatorios_Eventuais_ResumoAnual.Click
        Call Menus_Frm400("RELATO_RESUMO_ANUAL", "6-E-3", "Resumo Anual")
    End Sub

    Private Sub Menu_Relatorios_Eventuais_Transferidos_Click(sender As Object, e As EventArgs) Handles Menu_Relatorios_Eventuais_Transferidos.Click
        Call Rotina_Menu_Frm200_Relatorios_Eventuais_Transferidos()
    End Sub

    Private Sub Menu_Relatorios_Eventuais_Admitidos_Demitidos_Ferias_na_Folha_Click(sender As Object, e As EventArgs) Handles Menu_Relatorios_Eventuais_Admitidos_Demitidos_Ferias_na_Folha.Click
        Call Rotina_Menu_Frm200_Relatorios_Eventuais_Admitidos_Demitidos_Ferias_na_Folha()
    End Sub

    Private Sub Menu_Relatorios_Eventuais_ContratoExperiencia_Click(sender As Object, e As EventArgs) Handles Menu_Relatorios_Eventuais_ContratoExperiencia.Click
        Call EvitaDUP_Menu_Menu_Relatorios_Eventuais_ContratoExperiencia()
    End Sub

    Private Sub Menu_Relatorios_Eventuais_Ferias_Covid19_Click(sender As Object, e As EventArgs) Handles Menu_Relatorios_Eventuais_Ferias_Covid19.Click
        ' 6-E-7: the list of 1/3 of vacations of 12/2021 of the suspensions/reductions (Covid 19).
        Call Menus_Frm400("BEM_LISTAGEM", "6-E-7", "1/3 Férias (Covid19) 12/2021")
    End Sub

    Private Sub Menu_Relatorios_Eventuais_Movimentacao_Click(sender As Object, e As EventArgs) Handles Menu_Relatorios_Eventuais_Movimentacao.Click
        Call Menus_Frm400("LISTAGEM_EVENTUAIS_MOVIMENTACAO", "6-E-8", "Movimentação (Função/CC etc)")
    End Sub

    Private Sub Menu_Relatorios_FichaRegistro_Click(sender As Object, e As EventArgs) Handles Menu_Relatorios_FichaRegistro.Click
        If Flag(2) = 0 Then
            Call MSGBOX_ROTINA("1998", "")
            Exit Sub
        End If
        ' Same Flag(2) guard as the other report routines; the record sheet itself is produced by
        ' the routine.
        Call Rotina_Menu_Frm200_Relatorio_FichaRegistro()
    End Sub

    Private Sub Menu_Relatorios_Formularios_NIS_Click(sender As Object, e As EventArgs) Handles Menu_Relatorios_Formularios_NIS.Click
        Call Menus_Frm400("RELATO_FORMULARIO_NIS", "6-F-1", "Cadastro NIS (PIS)")
    End Sub

    Private Sub Menu_Relatorios_Formularios_FichaApontamento_Click(sender As Object, e As EventArgs) Handles Menu_Relatorios_Formularios_FichaApontamento.Click
        Call Menus_Frm400("RELATO_FORMULARIO_FICHAAPONTAMENTO", "6-F-A", "Ficha de Apontamento de Presença")
    End Sub

    Private Sub Menu_Relatorios_Formularios_DeclaracaoDependentesIRRF_Click(sender As Object, e As EventArgs) Handles Menu_Relatorios_Formularios_DeclaracaoDependentesIRRF.Click
        Call Menus_Frm400("RELATO_FORMULARIO_DEPENDENTES_IRRF", "6-F-D", "Declaração de Dependentes para IRRF")
    End Sub

    Private Sub Menu_Relatorios_Formularios_SalarioFamilia_TermoResponsabilidade_Click(sender As Object, e As EventArgs) Handles Menu_Relatorios_Formularios_SalarioFamilia_TermoResponsabilidade.Click
        Call Menus_Frm400("RELATO_FORMULARIO_SALARIOFAMILIA", "6-F-F", "Salário Família - Termo de Responsabilidade")
    End Sub

    Private Sub Menu_Relatorios_Formularios_ValeTransporte_Solicitacao_Click(sender As Object, e As EventArgs) Handles Menu_Relatorios_Formularios_ValeTransporte_Solicitacao.Click
        Call Menus_Frm400("RELATO_FORMULARIO_VALETRANSPORTE", "6-F-V", "Vale Transporte - Solicitação")
    End Sub

    Private Sub Menu_Relatorios_Etiquetas_CartaoPonto_Click(sender As Object, e As EventArgs) Handles Menu_Relatorios_Etiquetas_CartaoPonto.Click
        Call Menus_Frm400("RELATO_FORMULARIO_ETIQUETA_CARTAOPONTO", "6-F-E-P", "Etiquetas: Cartão de Ponto")
    End Sub

    Private Sub Menu_Relatorios_Etiquetas_CartaoPonto_Salario_Click(sender As Object, e As EventArgs) Handles Menu_Relatorios_Etiquetas_CartaoPonto_Salario.Click
        Call Menus_Frm400("RELATO_FORMULARIO_ETIQUETA_CTPS_SALARIO", "6-F-E-C-S", "Etiquetas CTPS: Salário")
    End Sub

    Private Sub Menu_Relatorios_Etiquetas_CartaoPonto_Ferias_Click(sender As Object, e As EventArgs) Handles Menu_Relatorios_Etiquetas_CartaoPonto_Ferias.Click
        Call Menus_Frm400("RELATO_FORMULARIO_ETIQUETA_CTPS_FERIAS", "6-F-E-C-F", "Etiquetas CTPS: Férias")
    End Sub

    Private Sub Menu_Relatorios_Etiquetas_CTPS_AvisoPrevio_Click(sender As Object, e As EventArgs) Handles Menu_Relatorios_Etiquetas_CTPS_AvisoPrevio.Click
        Call Menus_Frm400("RELATO_FORMULARIO_ETIQUETA_CTPS_AVISOPREVIO", "6-F-E-C-A", "Etiquetas CTPS: Aviso Prévio")
    End Sub

    Private Sub Menu_Relatorios_Etiquetas_CTPS_Gorjeta_Click(sender As Object, e As EventArgs) Handles Menu_Relatorios_Etiquetas_CTPS_Gorjeta.Click
        Call Menus_Frm400("RELATO_FORMULARIO_ETIQUETA_CTPS_GORJETA", "6-F-E-C-G", "Etiquetas CTPS: Gorjeta")
    End Sub

    Private Sub Menu_Relatorios_Etiquetas_Especiais_Click(sender As Object, e As EventArgs) Handles Menu_Relatorios_Etiquetas_Especiais.Click
        ' 6-F-E-E: the special label is the time card label of client 430 (MELDETRA).
        Call Menus_Frm400("RELATO_FORMULARIO_ETIQUETA_ESPECIAL", "6-F-E-E", "Etiquetas Especiais")
    End Sub

    Private Sub Menu_Relatorios_LOG_Click(sender As Object, e As EventArgs) Handles Menu_Relatorios_LOG.Click
        Call Menus_Frm400("RELATO_LOG", "6-L", "LOG - Registros da Utilização")
    End Sub

    Private Sub Menu_Relatorios_MEMORIA_Click(sender As Object, e As EventArgs) Handles Menu_Relatorios_MEMORIA.Click
        Call Menus_Frm400("RELATO_MEMO", "6-M", "Memória de Cálculo")
    End Sub

    Private Sub Menu_Relatorios_Provisao_Ferias_Click(sender As Object, e As EventArgs) Handles Menu_Relatorios_Provisao_Ferias.Click
        Call Menus_Frm400("RELATO_PROVISAO_FERIAS", "6-P-1", "Provisão de Férias")
    End Sub

    Private Sub Menu_Relatorios_Provisao13_Click(sender As Object, e As EventArgs) Handles Menu_Relatorios_Provisao13.Click
        Call Menus_Frm400("RELATO_PROVISAO_13SAL", "6-P-2", "Provisão do 13o. Salário")
    End Sub

#End Region

#Region "7 - Conexões, 8 - Verificações, 9 - Diversos, E - eSocial e Saída"

    Private Sub Menu_Conexoes_BANCOS_Credito_Click(sender As Object, e As EventArgs) Handles Menu_Conexoes_BANCOS_Credito.Click
        Call Rotina_Menu_Frm200_Conexoes_BANCOS_Credito_711_Click()
    End Sub

    Private Sub Menu_Conexoes_FGTSINSS_SEFIP_Click(sender As Object, e As EventArgs) Handles Menu_Conexoes_FGTSINSS_SEFIP.Click
        Call Rotina_Menu_Frm200_Conexoes_FGTSINSS_SEFIP_721()
    End Sub

    Private Sub Menu_Conexoes_FGTSINSS_GPS_Click(sender As Object, e As EventArgs) Handles Menu_Conexoes_FGTSINSS_GPS.Click
        ' 7-2-2 (hidden by its designer): the GPS of this payroll's month (Imprimir_GPS).
        If Not Menus_Liberado("RELATO_GPS", "7-2-2", "Emissão da GPS") Then Exit Sub
        Call Imprimir_GPS()
    End Sub

    Private Sub Menu_Conexoes_CAGED_Click(sender As Object, e As EventArgs) Handles Menu_Conexoes_CAGED.Click
        Call Rotina_Menu_Frm200_Conexoes_CAGED_73_Click()
    End Sub

    Private Sub Menu_Conexoes_Contabil_Click(sender As Object, e As EventArgs) Handles Menu_Conexoes_Contabil.Click
        ' Parameter 7 being "*", "N" or blank means no accounting supplier, so the integration is
        ' refused with a message before any group check.
        If RTrim(mPara1(7)) = "*" Or RTrim(mPara1(7)) = "N" Or RTrim(mPara1(7)) = "" Then
            MsgBox("Parâmetro 007 não informa o seu fornecedor do Sistema Contábil", vbInformation, "Mensagem 10250:  Menu 7-I - Linha 007")
            Exit Sub
        End If
        Call Menus_Frm400("CONEXAO_INTEGRACAO_CONTABIL", "7-I", "Integração Contábil")
    End Sub

    Private Sub Menu_Conexoes_MANAD_Click(sender As Object, e As EventArgs) Handles Menu_Conexoes_MANAD.Click
        Call Menus_Frm400("MANAD", "7-M", "MANAD")
    End Sub

    Private Sub Menu_Conexoes_VT_Pedido_Recife_Click(sender As Object, e As EventArgs) Handles Menu_Conexoes_VT_Pedido_Recife.Click
        Call Menus_Frm400("VT_PEDIDO_RECIFE", "7-V-R", "Vale Transporte - Pedido Recife (VEM)")
    End Sub

    Private Sub Menu_Conexoes_ESPECIAIS_SagresPE_Click(sender As Object, e As EventArgs) Handles Menu_Conexoes_ESPECIAIS_SagresPE.Click
        Call Rotina_Menu_Frm200_Conexao_Especiais_Sagres()
    End Sub

    Private Sub Menu_Conexoes_ESPECIAIS_ArgosFin_Click(sender As Object, e As EventArgs) Handles Menu_Conexoes_ESPECIAIS_ArgosFin.Click
        Call Rotina_Menu_Frm200_Conexao_Especiais_GestorFin()
    End Sub

    Private Sub Menu_Conexoes_ESPECIAIS_SIOPE_Click(sender As Object, e As EventArgs) Handles Menu_Conexoes_ESPECIAIS_SIOPE.Click
        Call Rotina_Menu_Frm200_Conexao_SIOPE()
    End Sub

    Private Sub Menu_Conexoes_ESPECIAIS_SODEXO_Click(sender As Object, e As EventArgs) Handles Menu_Conexoes_ESPECIAIS_SODEXO.Click
        Call Rotina_Menu_Frm200_Conexao_SODEXO()
    End Sub

    Private Sub Menu_Conexoes_ESPECIAIS_MEGA_FALTAS_Click(sender As Object, e As EventArgs) Handles Menu_Conexoes_ESPECIAIS_MEGA_FALTAS.Click
        ' 7-9-5: the absences typed in the MEGA system of client 430 are imported.
        Call Ordem_Servico()
        If Not Menus_Liberado("MEGA_FALTAS", "7-9-5", "Mega Agricola - Importar Faltas") Then Exit Sub
        ' Ordem_Servico ran before the check, so the imported absences share one service order.
        Call Especial_000430_MELDETRA_FALTAS_Importa_Agricola()
    End Sub

    Private Sub Menu_Conexoes_ESPECIAIS_MEGA_EXPORTACAO_Click(sender As Object, e As EventArgs) Handles Menu_Conexoes_ESPECIAIS_MEGA_EXPORTACAO.Click
        Call Menus_Frm400("MEGA_FERIAS", "7-9-6", "Mega - Exportação Férias")
    End Sub

    Private Sub Menu_Conexoes_ESPECIAIS_MEGA_Demissoes_Click(sender As Object, e As EventArgs) Handles Menu_Conexoes_ESPECIAIS_MEGA_Demissoes.Click
        Call Menus_Frm400("MEGA_RESCISAO", "7-9-7", "Mega - Exportar Rescisões")
    End Sub

    Private Sub Menu_Conexoes_ESPECIAIS_MEGA_Afastamentos_Click(sender As Object, e As EventArgs) Handles Menu_Conexoes_ESPECIAIS_MEGA_Afastamentos.Click
        Call Menus_Frm400("MEGA_AFASTAMENTOS", "7-9-8", "Mega - Exportar Afastamentos")
    End Sub

    Private Sub Menu_Conexoes_ESPECIAIS_Mentore_Cadastro_Click(sender As Object, e As EventArgs) Handles Menu_Conexoes_ESPECIAIS_Mentore_Cadastro.Click
        Call Menus_Frm400("MENTORE_CADASTRO", "7-9-B-1", "Banco Mentore - Cadastro de Funcionários")
    End Sub

    Private Sub Menu_Conexoes_ESPECIAIS_INDEXMED_Click(sender As Object, e As EventArgs) Handles Menu_Conexoes_ESPECIAIS_INDEXMED.Click
        Call Menus_Frm400("INDEXMED", "7-9-I", "IndexMed")
    End Sub

    Private Sub Menu_Conexoes_ESPECIAIS_PALAS_CAD_Click(sender As Object, e As EventArgs) Handles Menu_Conexoes_ESPECIAIS_PALAS_CAD.Click
        Call Menus_Frm400("PALAS_CADASTRO", "7-9-P", "Palas - Cadastro")
    End Sub

    Private Sub Menu_Conexoes_ESPECIAIS_Quality_Click(sender As Object, e As EventArgs) Handles Menu_Conexoes_ESPECIAIS_Quality.Click
        Call Menus_Frm400("QUALITY", "7-9-Q", "Quality Financeiro")
    End Sub

    Private Sub Menu_Conexoes_ESPECIAIS_VR_Click(sender As Object, e As EventArgs) Handles Menu_Conexoes_ESPECIAIS_VR.Click
        Call Menus_Frm400("VR", "7-9-V", "VR ou Comprocard")
    End Sub

    Private Sub Menu_Verificacoes_Qtd_Estagio_Deficiente_Click(sender As Object, e As EventArgs) Handles Menu_Verificacoes_Qtd_Estagio_Deficiente.Click
        Call Rotina_Menu_Frm200_Verificacoes_Qtd_Estagio_Deficiente_81()
    End Sub

    Private Sub Menu_Verificacoes_Totais_Folha_Click(sender As Object, e As EventArgs) Handles Menu_Verificacoes_Totais_Folha.Click
        Call Rotina_Menu_Frm200_Verificacoes_Totais_Folha_82()
    End Sub

    Private Sub Menu_Verificacoes_Bases_INSS_FGTS_Click(sender As Object, e As EventArgs) Handles Menu_Verificacoes_Bases_INSS_FGTS.Click
        Call Rotina_Menu_Frm200_Verificacoes_Compara_Bases_INSS_FGTS()
    End Sub

    ''' <summary>
    ''' 8-4: the important notices of this payroll (contracts ending, eSocial pending, the
    ''' version's notes) in the help list of the main screen.
    ''' </summary>
    Private Sub Menu_Verificacoes_AvisosImportantes_Click(sender As Object, e As EventArgs) Handles Menu_Verificacoes_AvisosImportantes.Click
        ' The same notices are shown by the cmdAvisosI button, which simply calls this handler.
        If Not Menus_Liberado("AVISOS_IMPORTANTES", "8-4", "Avisos Importantes") Then Exit Sub
        Call Menus_Avisos_Importantes()
    End Sub

    Private Sub Menu_Verificacoes_Ajustes_Diversos_Click(sender As Object, e As EventArgs) Handles Menu_Verificacoes_Ajustes_Diversos.Click
        ' 8-9: the checks of null fields of the register, which also correct them.
        If Not Menus_Liberado("VERIFICA_AJUSTES_DIVERSOS", "8-9", "Ajustes Diversos") Then Exit Sub
        ' Uses the same routine as 9-9-2, under its own option and path, so the two entries can be
        ' allowed separately.
        Call Verifica_Campos_Nulos()
    End Sub

    Private Sub Menu_Diversos_Parametros_Click(sender As Object, e As EventArgs) Handles Menu_Diversos_Parametros.Click
        ' 9-1: the company's parameters (tabparat) in FrmPara.
        If Not Menus_Liberado("PARAMETROS", "9-1", "Parâmetros") Then Exit Sub
        ' The parameter list is filled before the main menu is unloaded and the form is shown.
        Call Preenche_Frmpara_ListPara()
        Call Unload_Menu_Principal()
        FrmParax.Show()
        FrmParax.Focus()
    End Sub

    Private Sub Menu_Diversos_Limpeza_Funcionario_Click(sender As Object, e As EventArgs) Handles Menu_Diversos_Limpeza_Funcionario.Click
        ' 9-2-1: the employees chosen in FrmRegSel go with all their records
        ' (Gravacao_Limpeza_Funcionarios when the selection is confirmed).
        Call Menus_Limpeza("DIVERSOS_LIMPEZA_FUNCIONARIO", "9-2-1", "LIMPAR FUNCIONÁRIOS E TODOS OS SEUS REGISTROS")
    End Sub

    Private Sub Menu_Diversos_Limpeza_Empresa_Click(sender As Object, e As EventArgs) Handles Menu_Diversos_Limpeza_Empresa.Click
        ' 9-2-2: the company's employees and all their records go; the company and its payrolls stay.
        If Not Menus_Liberado("DIVERSOS_LIMPEZA_EMPRESA", "9-2-2", "Limpar Empresa") Then Exit Sub
        ' Starts as soon as the group check allows; there is no confirmation in this handler.
        Call Gravacao_Limpeza_Empresa()
    End Sub

    Private Sub Menu_Diversos_Limpeza_Folha_Click(sender As Object, e As EventArgs) Handles Menu_Diversos_Limpeza_Folha.Click
        ' 9-2-3: a payroll month chosen in FrmList goes with its movement and totals
        ' (Gravacao_Limpeza_Folha when the list returns).
        If Not Menus_Liberado("DIVERSOS_LIMPEZA_FOLHA", "9-2-3", "Limpar Folha") Then Exit Sub
        ' Slot 20 "MESES" and slot 80 "1": a single month is chosen. LOAD_FrmLIST is called
        ' without lines added here.
        mParaForm(1) = "CENTRO"
        mParaForm(2) = "*"
        mParaForm(3) = "120"
        mParaForm(4) = "300"
        mParaForm(11) = "Lannelor - Limpar Folha"
        mParaForm(12) = "Escolha o Mês/Ano da Folha para LIMPAR"
        mParaForm(20) = "MESES"
        mParaForm(41) = "LISTSELE"
        mParaForm(80) = "1"
        mParaForm(82) = "0"
        mParaForm(83) = "0"
        Call LOAD_FrmLIST()
        ' Unlike Menus_FrmList_Linhas, the main menu is not unloaded before the list is shown.
        FrmListx.Show()
        FrmListx.Focus()
    End Sub

    Private Sub Menu_Diversos_Limpeza_Eventos_CC_Click(sender As Object, e As EventArgs) Handles Menu_Diversos_Limpeza_Eventos_CC.Click
        Call Menus_Limpeza("DIVERSOS_LIMPEZA_EVENTOS_CC", "9-2-4-C", "LIMPAR REGISTROS DE CENTRO DE CUSTO")
    End Sub

    Private Sub Menu_Diversos_Limpeza_Eventos_Funcoes_Click(sender As Object, e As EventArgs) Handles Menu_Diversos_Limpeza_Eventos_Funcoes.Click
        Call Menus_Limpeza("DIVERSOS_LIMPEZA_EVENTOS_FUNCOES", "9-2-4-F", "LIMPAR REGISTROS DE FUNÇÕES")
    End Sub

    ''' <summary>
    ''' The cleanings of 9-2: the employees are chosen in FrmRegSel and the records go when the
    ''' selection is confirmed.
    ''' </summary>
    Private Sub Menus_Limpeza(ByVal wOpcao As String, ByVal wNavega As String, ByVal wOperacao As String)
        Opcao = wOpcao
        Call Ordem_Servico()
        ' Opcao and Ordem_Servico are set before the check; the operation text is passed empty, so
        ' the label keeps its previous text.
        If Not Menus_Liberado(wOpcao, wNavega, "") Then Exit Sub
        ' The operation text arrives at FrmRegSel as "para " followed by the cleaning's
        ' description.
        Call Menus_FrmRegSel("para " & wOperacao)
    End Sub

    Private Sub Menu_Diversos_Copia_Click(sender As Object, e As EventArgs) Handles Menu_Diversos_Copia.Click
        Timer3x = 1
        wwTimer3x = "9-3"
        ' Only the group check runs, with path 9-3; Opcao is not set by this handler.
        Call GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then Exit Sub
        Call Rotina_Menu_Menu_Diversos_Copia()
    End Sub

    Private Sub Menu_Diversos_Comprar_Click(sender As Object, e As EventArgs) Handles Menu_Diversos_Comprar.Click
        ' 9-C: the licence in force and the prices to hire it; nothing here makes a key.
        Timer3x = 1
        ' Only the path is set; the licence screen is opened by the routine.
        wwTimer3x = "9-C"
        Call EvitaDUP_Comprar_Licenca()
    End Sub

    Private Sub Menu_Diversos_Especiais_Exclusivo_SenhaLiberacao_Click(sender As Object, e As EventArgs) Handles Menu_Diversos_Especiais_Exclusivo_SenhaLiberacao.Click
        Call EvitaDUP_Menu_Diversos_Especiais_Exclusivo_SenhaLiberacao()
    End Sub

    ''' <summary>
    ''' 9-9-1: the release password the client received is typed in FrmTexto; the decoder refuses
    ''' every key in this build, so the licence stays as it is.
    ''' </summary>
    Private Sub Menu_Diversos_Liberacoes_Click(sender As Object, e As EventArgs) Handles Menu_Diversos_Liberacoes.Click
        If Not Menus_Liberado("SENHA_LIBERACAO=SENHA_CLIENTE", "9-9-1", "Liberando o Lannelor") Then Exit Sub
        mParaForm(1) = "*"
        ' Slot 2 is the number 300 here where the other FrmTexto entries use "*"; slot 103 allows
        ' 16 characters.
        mParaForm(2) = 300
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(103) = 16
        mParaForm(11) = "Senha de Liberação do Lannelor"
        mParaForm(101) = mParaForm(11)
        mParaForm(20) = "CAMPO1"
        Call Configura_FrmTexto(0)
    End Sub

    Private Sub Menu_Diversos_CamposNulos_Click(sender As Object, e As EventArgs) Handles Menu_Diversos_CamposNulos.Click
        If Not Menus_Liberado("VERIFICA_CAMPOS_NULOS", "9-9-2", "Verificação de Campos Nulos") Then Exit Sub
        ' Same routine as 8-9 under its own option.
        Call Verifica_Campos_Nulos()
    End Sub

    Private Sub Menu_Diversos_Especiais_Nome_Cliente_Lannelor_Click(sender As Object, e As EventArgs) Handles Menu_Diversos_Especiais_Nome_Cliente_Lannelor.Click
        If Not Menus_Liberado("NOME_CLIENTE_LANNELOR", "9-9-3", "Nome do Cliente Lannelor") Then Exit Sub
        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        ' Up to 60 characters for the name, as a "CAMPO1" text field.
        mParaForm(103) = 60
        mParaForm(11) = "Nome do Cliente no Lannelor"
        mParaForm(101) = mParaForm(11)
        mParaForm(20) = "CAMPO1"
        Call Configura_FrmTexto(0)
    End Sub

    ''' <summary>
    ''' 9-9-4: the definitive client code changes the client of the licence; it is given only by
    ''' the support, so this build refuses it here.
    ''' </summary>
    Private Sub Menu_Diversos_Especiais_Importar_CodigoDefinitivo_Click(sender As Object, e As EventArgs) Handles Menu_Diversos_Especiais_Importar_CodigoDefinitivo.Click
        If Not Menus_Liberado("SENHA999999", "9-9-4", "Código Definitivo do Cliente") Then Exit Sub
        ' Only the group check and this message; nothing is read or written.
        MsgBox("O Código Definitivo do Cliente é registrado apenas pelo nosso Suporte" & vbLf & vbLf & "Entre em contato com o Suporte do Lannelor", MsgBoxStyle.Information, "Mensagem 10359:  CÓDIGO DEFINITIVO")
    End Sub

    Private Sub Menu_Diversos_Especiais_Regravar_Tomador_Click(sender As Object, e As EventArgs) Handles Menu_Diversos_Especiais_Regravar_Tomador.Click
        ' 9-9-5: the service takers of the register are written again (TABCAD), as the SEFIP does
        ' before its file.
        If Not Menus_Liberado("REGRAVAR_TOMADOR", "9-9-5", "Regravando os Tomadores") Then Exit Sub
        ' Ordem_Servico runs before the rewrite, so the rewritten takers share one service order.
        Call Ordem_Servico()
        ' The routine reads tabcad again with the caller's SQLTEXTO, as the SEFIP leaves it.
        SQLTEXTO = "SELECT * FROM tabcad"
        Call EvitaDUP_Grava_Tomadores_TABCAD()
        ' The log and the message come after the routine, with the path set by the check (9-9-5).
        Call Gravacao_LOG(wwTimer3x, 0, "Regravando os Tomadores")
        Call MSGBOX_ROTINA("0090", "Tomadores Regravados")
    End Sub

    Private Sub Menu_Diversos__Especiais_Suporte_Lacrar_Click(sender As Object, e As EventArgs) Handles Menu_Diversos__Especiais_Suporte_Lacrar.Click
        ' 9-9-S-1: sealing a payroll that was not calculated needs the support's code (FrmTexto,
        ' SENHA_LACRAR_EXTRA).
        If Not Menus_Liberado("SENHA_LACRAR_EXTRA", "9-9-S-1", "Lacrar Folha Aberta") Then Exit Sub
        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        ' Four characters for the support code, in a "CAMPO1" field.
        mParaForm(103) = 4
        mParaForm(11) = "Código do Suporte para Lacrar esta Folha"
        mParaForm(101) = mParaForm(11)
        mParaForm(20) = "CAMPO1"
        Call Configura_FrmTexto(0)
    End Sub

    Private Sub Menu_Diversos_Especial_Click(sender As Object, e As EventArgs) Handles Menu_Diversos_Especial.Click
        ' 9-E: the client routines run only with the support (the two support machines).
        If Computador_Gartenor = 0 And Computador_Calnedex = 0 Then
            ' When both machine flags are 0 the item is refused before the group check.
            MsgBox("DESCULPE:  LOCAL RESTRITO", MsgBoxStyle.Critical, "DESCULPE:  LOCAL RESTRITO")
            Exit Sub
        End If
        If Not Menus_Liberado("SUPORTE", "9-E", "Especial Cliente") Then Exit Sub
        ' Frm400 is prepared for the SUPORTE option set by the check, then shown after the menu is
        ' unloaded.
        Call Preenche_Frm400()
        Call Unload_Menu_Principal()
        Frm400x.Show()
        Frm400x.Focus()
    End Sub

    Private Sub Menu_eSocial_Testes_Anteriores_Teste_Gera_S1200_Click(sender As Object, e As EventArgs) Handles Menu_eSocial_Testes_Anteriores_Teste_Gera_S1200.Click
        Call SR_EvitaDUP.EvitaDUP_Menu_eSocial_Remessas_PERIODICOS_s1200()
    End Sub

    Private Sub Menu_eSocial_Testes_Anteriores_Teste_Gera_S1200_CI_Click(sender As Object, e As EventArgs) Handles Menu_eSocial_Testes_Anteriores_Teste_Gera_S1200_CI.Click
        Call SR_EvitaDUP.EvitaDUP_Menu_eSocial_Remessas_PERIODICOS_s1200_CI()
    End Sub

    Private Sub MenuItem2_Click(sender As Object, e As EventArgs) Handles MenuItem2.Click
        ' "Gerar S1010 exceto Recibo OK": the S-1010 of the verbas without receipt to the waiting
        ' list, then the S-1010 batch of Frm300's remessa, through Frm400.
        If Not Menus_Liberado("EVENTOS_ESOCIAL_NAO_PERIODICOS", "E-X-V", "eSocial: S1010") Then Exit Sub
        ' The waiting list is built before eSocial_Layout1 becomes 1010 and Frm400 opens.
        ' Menus_Frm400 runs the same group check a second time.
        Call EvitaDUP_eSocial_Gera_Remessas_1010_Sem_Recibo()
        eSocial_Layout1 = 1010
        Call Menus_Frm400("EVENTOS_ESOCIAL_NAO_PERIODICOS", "E-X-V", "eSocial: S1010")
    End Sub

    Private Sub Menu_eSocial_Testes_Anteriores_Teste_Correcoes_Enderecos_Click(sender As Object, e As EventArgs) Handles Menu_eSocial_Testes_Anteriores_Teste_Correcoes_Enderecos.Click
        If Not Menus_Liberado("ESOCIAL_TESTE", "E-X-C-E", "eSocial: Correção de Endereços") Then Exit Sub
        ' Start, test, end: the start resets the listing and ERRO, the test writes its lines in
        ' "I" mode, and the end shows them.
        Call Menus_eSocial_Teste_Inicio("Endereços dos Funcionários")
        Call eSocial_Teste_Inicial_014_Endereço_Funcionário()
        Call Menus_eSocial_Teste_Fim()
    End Sub

    Private Sub Menu_eSocial_Testes_Anteriores_Teste_Correcoes_Verbas_Click(sender As Object, e As EventArgs) Handles Menu_eSocial_Testes_Anteriores_Teste_Correcoes_Verbas.Click
        If Not Menus_Liberado("ESOCIAL_TESTE", "E-X-C-V", "eSocial: Verbas com Código menor que 1000") Then Exit Sub
        Call Menus_eSocial_Teste_Inicio("Verbas - Código eSocial")
        Call eSocial_Teste_Inicial_015_Verbas()
        Call Menus_eSocial_Teste_Fim()
    End Sub

    Private Sub Menu_eSocial_Testes_Anteriores_Teste_Correcoes_CPF_Dependentes_Click(sender As Object, e As EventArgs) Handles Menu_eSocial_Testes_Anteriores_Teste_Correcoes_CPF_Dependentes.Click
        If Not Menus_Liberado("ESOCIAL_TESTE", "E-X-C-D", "eSocial: CPF dos Dependentes") Then Exit Sub
        Call Menus_eSocial_Teste_Inicio("CPF dos Dependentes")
        ' Same test as E-X-A-2, under another title.
        Call eSocial_Teste_Inicial_080_Dependentes("I")
        Call Menus_eSocial_Teste_Fim()
    End Sub

    Private Sub Menu_eSocial_Testes_Anteriores_Teste_Ajustes_Dependentes_CPF_Click(sender As Object, e As EventArgs) Handles Menu_eSocial_Testes_Anteriores_Teste_Ajustes_Dependentes_CPF.Click
        If Not Menus_Liberado("ESOCIAL_TESTE", "E-X-A-2", "eSocial: Dependentes sem CPF") Then Exit Sub
        Call Menus_eSocial_Teste_Inicio("Dependentes sem CPF")
        ' Same test as E-X-C-D; only the heading differs.
        Call eSocial_Teste_Inicial_080_Dependentes("I")
        Call Menus_eSocial_Teste_Fim()
    End Sub

    Private Sub Menu_eSocial_Testes_Anteriores_Teste_Ajustes_Datas1_Click(sender As Object, e As EventArgs) Handles Menu_eSocial_Testes_Anteriores_Teste_Ajustes_Datas1.Click
        If Not Menus_Liberado("ESOCIAL_TESTE", "E-X-A-1", "eSocial: Datas do RG e CTPS") Then Exit Sub
        Call Menus_eSocial_Teste_Inicio("Datas do RG e da CTPS")
        ' A single test between start and end, so the print screen shows only its findings.
        Call eSocial_Teste_Inicial_101_Cadastro_Funcionario_DataRG("I")
        Call Menus_eSocial_Teste_Fim()
    End Sub

    Private Sub Menu_eSocial_Testes_Anteriores_Teste_Correcoes_HorarioDIA_Click(sender As Object, e As EventArgs) Handles Menu_eSocial_Testes_Anteriores_Teste_Correcoes_HorarioDIA.Click
        If Not Menus_Liberado("ESOCIAL_TESTE", "E-X-C-H", "eSocial: Novo Horário") Then Exit Sub
        ' Nothing is listed here; the horizon routine does its own work.
        Call EvitaDUP_eSocial_Gera_Horario_DIA()
    End Sub

    Private Sub Menu_eSocial_Testes_Anteriores_Gera1050_TabeSocial_Click(sender As Object, e As EventArgs) Handles Menu_eSocial_Testes_Anteriores_Gera1050_TabeSocial.Click
        ' E-X-C-5: the waiting list of the S1050 (working hours).
        If Not Menus_Liberado("ESOCIAL_TESTE", "E-X-C-5", "") Then Exit Sub
        Call EvitaDUP_eSocial_Gera_Remessas_1050()
    End Sub

    Private Sub Menu_eSocial_Testes_Anteriores_Limpar_no_eSocial_Click(sender As Object, e As EventArgs) Handles Menu_eSocial_Testes_Anteriores_Limpar_no_eSocial.Click
        ' E-X-L: the employer's remittances deleted in the eSocial's test environment.
        If Not Menus_Liberado("ESOCIAL_TESTE", "E-X-L", "") Then Exit Sub
        ' Runs as soon as the group check allows; there is no question in this handler.
        Call eSocial_Limpeza_Producao_Restrita()
    End Sub

    Private Sub Menu_eSocial_Testes_Anteriores_Qualificacao_Click(sender As Object, e As EventArgs) Handles Menu_eSocial_Testes_Anteriores_Qualificacao.Click
        ' E-X-Q: the cadastral qualification checks of the employees (address, neighbourhood, city
        ' of birth, trainees) in one list.
        If Not Menus_Liberado("ESOCIAL_TESTE", "E-X-Q", "eSocial: Qualificação Cadastral") Then Exit Sub
        Call Menus_eSocial_Teste_Inicio("Qualificação Cadastral dos Funcionários")
        Call eSocial_Teste_Inicial_030_Funcionario("I")
        Call eSocial_Teste_Inicial_102_Cadastro_Funcionario_Bairro("I")
        Call eSocial_Teste_Inicial_103_CidadeNascimento_comCorrecao("I")
        Call eSocial_Teste_Inicial_104_Estagiarios("I")
        Call Menus_eSocial_Teste_Fim()
    End Sub

    Private Sub Menu_eSocial_Testes_Anteriores_Recomecar_Base_Lannelor_Click(sender As Object, e As EventArgs) Handles Menu_eSocial_Testes_Anteriores_Recomecar_Base_Lannelor.Click
        ' E-X-R: the remittances with a receipt of the test environment go back to pending.
        If Not Menus_Liberado("ESOCIAL_TESTE", "E-X-R", "") Then Exit Sub
        ' The answer lands in Resposta; anything but Yes leaves the base untouched.
        Call MSGBOX_ROTINA("2102", "Recomeçar os Testes: as Remessas com Recibo de TESTE voltam a Pendentes")
        If Resposta <> vbYes Then Exit Sub
        Call eSocial_Base_Lannelor_Zerada()
        ' The log is written only after the reset routine returns.
        Call Gravacao_LOG(wwTimer3x, 0, "eSocial: Base do Lannelor na Posição Inicial dos Testes")
        Call MSGBOX_ROTINA("0090", "Remessas com Recibo de TESTE voltaram a Pendentes")
    End Sub

    Private Sub Menu_eSocial_Testes_Anteriores_Teste_Caixa_Click(sender As Object, e As EventArgs) Handles Menu_eSocial_Testes_Anteriores_Teste_Caixa.Click
        ' E-X-T: the data of the NIS file for the Caixa (menu 7-N) are checked by the same screen.
        Call Menus_Frm400("NIS_CAIXA", "E-X-T", "NIS - Teste dos Dados para Caixa")
    End Sub

    ''' <summary>
    ''' The eSocial tests of the E-X menu write their findings in mLinhas ("I" mode); these two open
    ''' and close that listing on the print screen.
    ''' </summary>
    Private Sub Menus_eSocial_Teste_Inicio(ByVal wTitulo As String)
        ' Same listing reset as the other listings here; Cabec2 "*" because the tests bring their
        ' own lines.
        Cabec0 = 0
        Cabec1 = "eSocial - Testes: " & wTitulo & " - " & RTrim(LBLEmpresa.Text)
        Cabec2 = "*"
        Cabec3 = "*"
        ELmLinhas = 0
        Linha_Atual_Pagina = 999
        Pagina = 0
        ' ERRO is cleared so an earlier error does not stop the tests.
        ERRO = ""
    End Sub

    Private Sub Menus_eSocial_Teste_Fim()
        ' ERRO is cleared again so findings the tests report through it do not keep the print
        ' screen from opening.
        ERRO = ""
        Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
        ' The title reuses Cabec1, which already carries the test's name and the company.
        FrmPRINTx.Text = "Lannelor - " & Cabec1
    End Sub

    ''' <summary>
    ''' The important notices in the help list of the menu screen: the state of the payroll, the
    ''' experience contracts that end, the eSocial pending and the licence limit.
    ''' </summary>
    Private Sub Menus_Avisos_Importantes()
        ' The notices are computed now (the load computes them only with eSocial remittances).
        Call Leitura_TabREG_Contratos_Hoje()
        ' The contracts and licence labels are refreshed before their texts are copied, so the
        ' list shows current values.
        Call EvitaDUP_lblLimite_Preenche()
        ' The help list is emptied and reused for the notices; it is made visible and repainted at
        ' the end.
        ListINFO.Items.Clear()
        ListINFO.Items.Add("AVISOS IMPORTANTES - " & RTrim(LBLFolhaAtual.Text))
        ListINFO.Items.Add("")
        ListINFO.Items.Add(RTrim(LBLFolhaAtual_Situacao.Text))
        ListINFO.Items.Add(RTrim(lblContratosHoje.Text))
        ListINFO.Items.Add(RTrim(lbleSocial_Pendencias.Text))
        ListINFO.Items.Add(RTrim(lblLimite.Text))
        ' The tunnel line appears only while the tunnel label is visible; 2-T-1 hides it.
        If lblTunelTempo1.Visible Then ListINFO.Items.Add("Túnel do Tempo LIGADO: " & RTrim(lblTunelTempo2.Text))
        ListINFO.Visible = True
        ListINFO.Refresh()
    End Sub

#End Region

#Region "Botões e rótulos da tela principal"

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' "Pesquisa em XML": the XML of the eSocial remittances are searched by the Frm400 of
        ' Localiza XML.
        Call Menus_Frm400("ESOCIAL_LOCALIZAR_XML", "E-G-9-L", "Localiza XML")
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        ' "email de Erro": the routines now open (the LocalPro trace) go to the support by e-mail.
        EL = 0
        ' EL restarts at 0 and mWW(1..EL) is the body: three header lines, a blank line, then each
        ' trace entry numbered from 1 to ELLocal.
        EL += 1 : mWW(EL) = "Cliente Lannelor: " & F10Cliente & "   Empresa: " & RTrim(LBLEmpresa.Text)
        EL += 1 : mWW(EL) = "Folha: " & RTrim(LBLFolhaAtual.Text) & "   Versão: " & Versao_Prog
        EL += 1 : mWW(EL) = "Menu: " & RTrim(wwTimer3x) & "   Opcao: " & Opcao
        EL += 1 : mWW(EL) = ""
        For z = 1 To ELLocal
            EL += 1 : mWW(EL) = Str(z) & " - " & LocalPro(z)
        Next
        Call eMail_Envio("Lannelor - Erro no Cliente " & F10Cliente, "suporte@atualizacao-sistema.example")
        ' The confirmation appears only when ERRO is not "E" after the send.
        If ERRO <> "E" Then Call MSGBOX_ROTINA("0090", "e-mail de Erro enviado para o Suporte")
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        ' "XML-Format": an XML file is written again indented, beside the original (_formatado).
        Dim wDialogo As New OpenFileDialog
        ' The dialog opens in the eSocial folder and shows only .xml files; cancelling ends the
        ' handler with nothing written.
        wDialogo.Filter = "Arquivos XML (*.xml)|*.xml"
        wDialogo.InitialDirectory = eSocial_Path
        If wDialogo.ShowDialog() <> DialogResult.OK Then Exit Sub
        Try
            ' XDocument.Load parses the whole file. Any parse or file error goes to the Catch,
            ' which shows its message.
            Dim wXML As System.Xml.Linq.XDocument = System.Xml.Linq.XDocument.Load(wDialogo.FileName)
            ' The new file sits in the same folder, named after the original plus _formatado.xml:
            ' s1000.xml gives s1000_formatado.xml.
            w1s = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(wDialogo.FileName), System.IO.Path.GetFileNameWithoutExtension(wDialogo.FileName) & "_formatado.xml")
            ' SaveOptions.None writes indented output. A file with that name already in place is
            ' overwritten.
            wXML.Save(w1s, System.Xml.Linq.SaveOptions.None)
            Call MSGBOX_ROTINA("0091", w1s)
        Catch ex As Exception
            MsgBox("XML com Erro:" & vbLf & vbLf & ex.Message, MsgBoxStyle.Critical, "Lannelor:  XML-Format")
        End Try
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        ' "XML-Arquivos": the XML files of the eSocial folder of the open payroll and company (the
        ' remittances' folder as Evita_DUP_eSocial_Nome_XML names it, under eSocial_Path or its
        ' default), found as the eSocial routines find them, newest first, on the print screen.
        Dim wArquivos As New List(Of System.IO.FileInfo)
        ' Called with empty arguments, this sets the shared Arquivo; the folder is everything up
        ' to its last backslash.
        Call Evita_DUP_eSocial_Nome_XML("", 0, "", 0, "")
        ' C:\a\b\f.xml gives C:\a\b\; with no backslash InStrRev returns 0 and the folder comes
        ' out empty.
        Dim wPasta As String = Mid(Arquivo, 1, InStrRev(Arquivo, "\"))
        Dim wNomes() As String = Funcao_XML_Arquivos(wPasta, "*.xml")
        ' No files ends with message 0032, which receives the folder through wwsNew(1).
        If wNomes.Length = 0 Then
            wwsNew(1) = wPasta
            Call MSGBOX_ROTINA("0032", "Pasta dos XML do eSocial")
            Exit Sub
        End If
        For Each wNome As String In wNomes
            wArquivos.Add(New System.IO.FileInfo(wNome))
        Next
        ' Sorted with b before a, so the newest write time comes first.
        wArquivos.Sort(Function(a, b) b.LastWriteTime.CompareTo(a.LastWriteTime))
        Cabec0 = 0
        Cabec1 = "Arquivos XML do eSocial em " & wPasta
        Cabec2 = "DATA       HORA      TAMANHO  ARQUIVO"
        Cabec3 = "*"
        ELmLinhas = 0
        Linha_Atual_Pagina = 999
        Pagina = 0
        For Each wArq As System.IO.FileInfo In wArquivos
            Call Nova_Linha()
            ' The size is right-aligned in 10 columns: a 1234-byte file gets 6 spaces.
            mLinhas(ELmLinhas) = Format(wArq.LastWriteTime, "dd/MM/yyyy HH:mm") & Space(10 - Len(CStr(wArq.Length))) & CStr(wArq.Length) & "  " & System.IO.Path.GetFileName(Replace(wArq.Name, "\", "/"))
        Next
        Call Nova_Linha()
        ' The total line follows the files and counts them all.
        mLinhas(ELmLinhas) = Space(10) & ">>  Total de Arquivos: " & Str(wArquivos.Count)
        Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
        FrmPRINTx.Text = "Lannelor - Arquivos XML do eSocial"
    End Sub

    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        ' "Teste Gravar Excel": the active employees (registration, name, admission, salary) in a
        ' spreadsheet saved in C:\Lannelor\ARQUIVOS.
        Dim XL As Object = CreateObject("Excel.Application")
        ' Excel is driven late-bound through CreateObject, so Excel must be installed on the
        ' machine; the first sheet gets the data.
        Dim WBK As Object = XL.Workbooks.Add()
        Dim WSH As Object = WBK.Worksheets(1)
        Dim wLinha As Integer = 1
        WSH.Cells(1, 1).Value = "REGISTRO"
        WSH.Cells(1, 2).Value = "NOME"
        WSH.Cells(1, 3).Value = "ADMISSAO"
        WSH.Cells(1, 4).Value = "SALARIO"
        ' Every employee whose situacao is not 'D', by registration; row 1 holds the headings, so
        ' the data starts at row 2.
        SQLTEXTO = "SELECT * FROM tabcad WHERE situacao <> 'D' ORDER BY registro"
        Call Leitura_TABCAD()
        For z1 = 0 To xTabCAD.Rows.Count - 1
            wLinha += 1
            WSH.Cells(wLinha, 1).Value = xTabCAD.Rows(z1)("registro")
            WSH.Cells(wLinha, 2).Value = RTrim(xTabCAD.Rows(z1)("nome"))
            Call BarraData(xTabCAD.Rows(z1)("dataadmissao"), "I")
            WSH.Cells(wLinha, 3).Value = wd
            ' The salary is written divided by 100: 150000 becomes 1500.
            WSH.Cells(wLinha, 4).Value = xTabCAD.Rows(z1)("salario") / 100
        Next
        ' The file name carries today's yyyyMMdd, so a second run on the same day targets the same
        ' name.
        w1s = "C:\Lannelor\ARQUIVOS\Teste_Excel_" & HojeInvertido & ".xls"
        WBK.SaveAs(w1s)
        WBK.Close()
        ' The workbook is closed and Excel quit after saving, before the message names the file.
        XL.Quit()
        Call MSGBOX_ROTINA("0091", w1s)
    End Sub

    Private Sub chkMenuCovid_CheckedChanged(sender As Object, e As EventArgs) Handles chkMenuCovid.CheckedChanged
        ' The Covid 19 options (BEM: suspensions and reductions of 2020/2021) show while checked.
        gb_Covid.Visible = chkMenuCovid.Checked
        ' Both Covid boxes follow the same check box.
        gb_Covid2.Visible = chkMenuCovid.Checked
    End Sub

    Private Sub chkSuporte_CheckedChanged(sender As Object, e As EventArgs) Handles chkSuporte.CheckedChanged
        gb_Suporte.Visible = chkSuporte.Checked
        ' Focus moves to the support button only when the box is turned on.
        If chkSuporte.Checked Then cmd_Suporte.Focus()
    End Sub

    Private Sub cmd_Suporte_Click(sender As Object, e As EventArgs) Handles cmd_Suporte.Click
        ' "Preciso de SUPORTE": the problem is written in Frm400 (line of the text) and sent to the
        ' support when Iniciar runs.
        Call Menus_Frm400("SUPORTE", "S-1", "Preciso de SUPORTE")
    End Sub

    Private Sub cmdVoltar_Click(sender As Object, e As EventArgs) Handles cmdVoltar.Click
        ' "9-Voltar" of the support box.
        chkSuporte.Checked = False
        ' Unchecking fires chkSuporte_CheckedChanged, which already hides the box; the explicit
        ' hide keeps this handler independent of that event.
        gb_Suporte.Visible = False
    End Sub

    Private Sub cmdAjudaPorTexto_Click(sender As Object, e As EventArgs) Handles cmdAjudaPorTexto.Click
        ' "Dúvidas? Leia Texto": the help texts of the program's folder; the one chosen opens.
        Dim wLinhas As New List(Of String)
        ' Only the files directly in this folder are listed, not those in subfolders.
        Dim wPasta As String = "C:\Lannelor\Magic Briefcase\Lannelor\Textos"
        ' Opcao is set directly; no group check applies to the help texts.
        Opcao = "AJUDA_TEXTO"
        ' A missing folder gives an empty list, which Menus_FrmList_Linhas reports with message
        ' 0500.
        If System.IO.Directory.Exists(wPasta) Then
            For Each wArquivo As String In System.IO.Directory.GetFiles(wPasta)
                ' The file name is the line's text; every line gets the same key, so the chosen
                ' file is known by its text.
                wLinhas.Add(Menus_Linha(System.IO.Path.GetFileName(wArquivo), 0))
            Next
        End If
        Call Menus_FrmList_Linhas(wLinhas, "Textos de Ajuda", "Escolha o Texto para Ler", True)
    End Sub

    Private Sub cmdAvisosI_Click(sender As Object, e As EventArgs) Handles cmdAvisosI.Click
        ' Same as menu 8-4, group check included.
        Call Menu_Verificacoes_AvisosImportantes_Click(sender, e)
    End Sub

    Private Sub cmdAmazon_Click(sender As Object, e As EventArgs) Handles cmdAmazon.Click
        ' "Amazon S3": the security copy, which goes to the client's bucket by the aws program.
        Timer3x = 1
        ' Same copy as menu 9-3, with the path set but without the group check that 9-3 runs.
        wwTimer3x = "9-3"
        Call Rotina_Menu_Menu_Diversos_Copia()
    End Sub

    Private Sub cmdBEM_Click(sender As Object, e As EventArgs) Handles cmdBEM.Click
        ' "NOVA Suspensão ou Redução" (BEM, Covid 19).
        Call Ordem_Servico()
        ' Ordem_Servico and ELselREG = 0 before Frm400, as in the two BEM buttons that follow.
        ELselREG = 0
        Call Menus_Frm400("GRAVA_BEM", "C-1", "BEM: Nova Suspensão ou Redução")
    End Sub

    Private Sub cmdBEM1_Click(sender As Object, e As EventArgs) Handles cmdBEM1.Click
        ' "REDUÇÃO Salário/Carga Horária": Frm400 of the BEM with the reduction type chosen.
        Call Ordem_Servico()
        ' Frm400's controls are set only after Menus_Frm400 returns, and are skipped when ERRO is
        ' "E".
        ELselREG = 0
        Call Menus_Frm400("GRAVA_BEM", "C-2", "BEM: Redução de Salário/Carga Horária")
        If ERRO = "E" Then Exit Sub
        Frm400x.chk405.Checked = False
        Frm400x.lbl405b.Text = "1 = Redução da Carga Horária"
    End Sub

    Private Sub cmdBEM2_Click(sender As Object, e As EventArgs) Handles cmdBEM2.Click
        ' "SUSPENSÃO Contrato": Frm400 of the BEM with the suspension type chosen.
        Call Ordem_Servico()
        ' Suspension: chk405 checked, its label set, and chk407 cleared, after the same check as
        ' the reduction.
        ELselREG = 0
        Call Menus_Frm400("GRAVA_BEM", "C-3", "BEM: Suspensão do Contrato")
        If ERRO = "E" Then Exit Sub
        Frm400x.chk405.Checked = True
        Frm400x.lbl405b.Text = "0 = Suspensão do Contrato"
        Frm400x.chk407.Checked = False
    End Sub

    Private Sub cmdBEM_Cancela_Click(sender As Object, e As EventArgs) Handles cmdBEM_Cancela.Click
        ' "CANCELAR (Apagar)": the reductions (TABREG 19) and suspensions (6, campotxt16 X) of
        ' this payroll are listed; the marked ones are deleted when FrmList returns.
        Call Ordem_Servico()
        ' Ordem_Servico ran before the check, so the deletions share one service order.
        If Not Menus_Liberado("BEM_CANCELAR", "C-4", "BEM: Cancelar") Then Exit Sub
        ' FolhaUSU fills folha = ?, so only this payroll's rows are listed: every op1 19 row, and
        ' op1 6 rows only with campotxt16 'X'.
        Call Menus_FrmList_TabREG("SELECT * FROM tabreg WHERE (op1 = 19 OR (op1 = 6 AND campotxt16 = 'X')) AND folha = ? ORDER BY registro, data1i", "Escolher Suspensão(ões)/Redução(ões) para CANCELAR", "SUSPENSÕES E REDUÇÕES DESTA FOLHA", False, FolhaUSU)
    End Sub

    Private Sub cmdBEM_Interromper_Click(sender As Object, e As EventArgs) Handles cmdBEM_Interromper.Click
        ' "INTERROMPER": the date of the interruption in FrmTexto (GRAVA_BEM4), which then lists the
        ' suspensions and reductions read here; the marked ones end on that date.
        Call Ordem_Servico()
        If Not Menus_Liberado("GRAVA_BEM4", "C-5", "BEM: Interromper") Then Exit Sub
        nTabREG = 0
        ' Rows with data1f '0' or not before the payroll's first day. With none, the flow ends
        ' here; otherwise xTabREG still holds them when FrmTexto asks for the date.
        Call ACCESS_DATASET("SELECT * FROM tabreg WHERE (op1 = 19 OR (op1 = 6 AND campotxt16 = 'X')) AND (data1f = '0' OR data1f >= ?) ORDER BY registro, data1i", "tabreg", "FOLHAnnn", FolhaUSU_DataI)
        If xTabREG.Rows.Count = 0 Then
            Call MSGBOX_ROTINA("0500", "SUSPENSÕES/REDUÇÕES EM ANDAMENTO")
            Exit Sub
        End If
        ' The same FrmTexto set-up as the other dates: position kept, 8 characters, "DATA1".
        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(11) = "Data da Interrupção (DDMMAAAA)"
        mParaForm(101) = mParaForm(11)
        mParaForm(103) = 8
        mParaForm(20) = "DATA1"
        Call Configura_FrmTexto(0)
    End Sub

    Private Sub cmdBEM_Ferias_Click(sender As Object, e As EventArgs) Handles cmdBEM_Ferias.Click
        ' "Verifica 1/3 Férias para 12/2020": the list of the 1/3 of vacations of the suspensions.
        Call Menus_Frm400("BEM_LISTAGEM", "C-6", "BEM: Verifica 1/3 Férias")
    End Sub

    Private Sub cmdBEM_Ferias2012_F13_Click(sender As Object, e As EventArgs) Handles cmdBEM_Ferias2012_F13.Click
        ' "TRANSFERE 1/3 Férias para Folha 13": the transfer of movement between payrolls (3-3).
        Call Menu_Mov_Transferencia_Click(sender, e)
    End Sub

    Private Sub cmdBEM_Ferias_Perda_Click(sender As Object, e As EventArgs) Handles cmdBEM_Ferias_Perda.Click
        Call Ordem_Servico()
        ' Ordem_Servico ran first, since the job writes the loss of vacation days.
        Call Menus_Frm400("COVID_PERDA_FERIAS", "C-8", "Perda de Férias por Suspensão Covid")
    End Sub

    Private Sub cmdBEM_ListaFerias202012_Click(sender As Object, e As EventArgs) Handles cmdBEM_ListaFerias202012.Click
        ' A plain Frm400 entry; no selection reset or service order.
        Call Menus_Frm400("BEM_LISTAGEM_FERIAS_202012", "C-9", "BEM: Listagem 1/3 Férias 12/2020")
    End Sub

    Private Sub cmdBEM_Listagem_Click(sender As Object, e As EventArgs) Handles cmdBEM_Listagem.Click
        Call Menus_Frm400("BEM_LISTAGEM", "C-L", "BEM: Listagem Redução/Suspensão")
    End Sub

    Private Sub cmdCEP_Click(sender As Object, e As EventArgs) Handles cmdCEP.Click
        ' "CEP": the address screen, which looks the CEP up.
        FrmEnderecox.Show()
        ' The address screen opens directly, with focus on the CEP box.
        FrmEnderecox.txtCEP.Focus()
    End Sub

    Private Sub cmdCopia10_Click(sender As Object, e As EventArgs) Handles cmdCopia10.Click
        ' "Copia10": the bases of this client compressed in the frozen copies folder.
        Timer3x = 1
        ' The copy is made under path 9-3. The message names it only when ERRO is not "E", using
        ' the name left in wwsNew(202).
        wwTimer3x = "9-3"
        Call Gravacao_COPIA_SEGURANCA()
        If ERRO <> "E" Then Call MSGBOX_ROTINA("0091", "C:\Lannelor\ARQUIVOS\COPIA\CONGELADA\" & F10Cliente & "\" & wwsNew(202))
    End Sub

    Private Sub cmdCopia10Teste_Click(sender As Object, e As EventArgs) Handles cmdCopia10Teste.Click
        ' "Copia10 = TESTE": the compressor run on the copy folder (copia1).
        Call Zipar()
    End Sub

    ''' <summary>
    ''' The security copies of this client, newest first, found as Gravacao_COPIA_SEGURANCA writes
    ''' them: the folder's name and the copy's name make one path (a file in that folder on
    ''' Windows, a file of that whole name where \ is no separator).
    ''' </summary>
    Private Function Menus_Copias(ByVal wPasta As String) As List(Of System.IO.FileInfo)
        ' The folder plus a dummy "X.zip" is normalised by GetFullPath. The part of its file name
        ' before "X.zip" is the prefix a copy must start with; a folder written without a final
        ' separator, C:\a\b, makes the prefix "b" and searches C:\a.
        Dim wModelo As String = System.IO.Path.GetFullPath(wPasta & "X.zip")
        Dim wPrefixo As String = Mid(System.IO.Path.GetFileName(wModelo), 1, Len(System.IO.Path.GetFileName(wModelo)) - Len("X.zip"))
        Dim wArquivos As New List(Of System.IO.FileInfo)
        For Each wNome As String In System.IO.Directory.GetFiles(System.IO.Path.GetDirectoryName(wModelo))
            ' The extension test is case-insensitive (UCase of the last 4 characters); both the
            ' prefix and .zip must match.
            If System.IO.Path.GetFileName(wNome).StartsWith(wPrefixo) And UCase(Microsoft.VisualBasic.Right(wNome, 4)) = ".ZIP" Then wArquivos.Add(New System.IO.FileInfo(wNome))
        Next
        ' Newest first, so index 0 is the latest copy; cmdLimpaCopias relies on this order.
        wArquivos.Sort(Function(a, b) b.LastWriteTime.CompareTo(a.LastWriteTime))
        Return wArquivos
    End Function

    Private Sub cmdCopia10_Verifica_Click(sender As Object, e As EventArgs) Handles cmdCopia10_Verifica.Click
        ' "Copia10 - Verifica": the copies kept for this client, newest first.
        Dim wPasta As String = "C:\Lannelor\ARQUIVOS\COPIA\CONGELADA\" & F10Cliente & "\"
        ' The list comes from Menus_Copias already sorted newest first; none found gives message
        ' 0032 with the folder.
        Dim wArquivos As List(Of System.IO.FileInfo) = Menus_Copias(wPasta)
        If wArquivos.Count = 0 Then
            wwsNew(1) = wPasta
            Call MSGBOX_ROTINA("0032", "Cópias de Segurança")
            Exit Sub
        End If
        Cabec0 = 0
        Cabec1 = "Cópias de Segurança em " & wPasta
        Cabec2 = "DATA       HORA        TAMANHO  ARQUIVO"
        Cabec3 = "*"
        ELmLinhas = 0
        Linha_Atual_Pagina = 999
        Pagina = 0
        For Each wArq As System.IO.FileInfo In wArquivos
            Call Nova_Linha()
            ' The size is right-aligned in 12 columns: 1234 bytes get 8 spaces.
            mLinhas(ELmLinhas) = Format(wArq.LastWriteTime, "dd/MM/yyyy HH:mm") & Space(12 - Len(CStr(wArq.Length))) & CStr(wArq.Length) & "  " & Mid(wArq.Name, InStrRev(wArq.Name, "\") + 1)
        Next
        Call Nova_Linha()
        mLinhas(ELmLinhas) = Space(10) & ">>  Total de Cópias: " & Str(wArquivos.Count)
        Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
        FrmPRINTx.Text = "Lannelor - Cópias de Segurança"
    End Sub

    Private Sub cmdCopiaNova_Click(sender As Object, e As EventArgs) Handles cmdCopiaNova.Click
        ' "Copia10 - Nova - Controle": a new copy, and its date goes to the client's control of the
        ' last copy (shown in lblBackup2).
        Timer3x = 1
        ' Same copy as Copia10. On ERRO "E" the control date is not touched.
        wwTimer3x = "9-3"
        Call Gravacao_COPIA_SEGURANCA()
        If ERRO = "E" Then Exit Sub
        ' After a successful copy, the client's last-copy date in the clients table becomes today
        ' (yyyyMMdd), matched by F10CliN.
        SQLTEXTO = "UPDATE tabclientes SET data_ultimo_bk = ? WHERE cliente_codigo = ?"
        Call Gravacao_BANCODADOS(SQLTEXTO, "tabclientes", "lannelorx", HojeInvertido, F10CliN)
        Call BarraData(HojeInvertido, "I")
        ' The label shows the new date with slashes, taken from wd after BarraData.
        lblBackup2.Text = wd
        Call MSGBOX_ROTINA("0091", "C:\Lannelor\ARQUIVOS\COPIA\CONGELADA\" & F10Cliente & "\" & wwsNew(202))
    End Sub

    Private Sub cmdLimpaCopias_Click(sender As Object, e As EventArgs) Handles cmdLimpaCopias.Click
        ' "Limpa Cópias": only the 10 newest copies of the client are kept.
        Dim wArquivos As List(Of System.IO.FileInfo) = Menus_Copias("C:\Lannelor\ARQUIVOS\COPIA\CONGELADA\" & F10Cliente & "\")
        ' Ten copies or fewer means nothing is deleted.
        If wArquivos.Count <= 10 Then
            Call MSGBOX_ROTINA("0090", "Existem apenas " & Str(wArquivos.Count) & " Cópias - Nenhuma Apagada")
            Exit Sub
        End If
        ' With 14 copies the question names 4. Indexes 10 to 13 of the newest-first list, the four
        ' oldest, are deleted only on a Yes.
        Call MSGBOX_ROTINA("1022", Str(wArquivos.Count - 10) & " Cópias de Segurança mais Antigas")
        If Resposta <> vbYes Then Exit Sub
        For z1 = 10 To wArquivos.Count - 1
            wArquivos(z1).Delete()
        Next
        ' The log uses the literal path 9-3, whatever wwTimer3x holds.
        Call Gravacao_LOG("9-3", 0, "Cópias de Segurança apagadas: " & Str(wArquivos.Count - 10))
    End Sub

    Private Sub cmdCoral_Click(sender As Object, e As EventArgs) Handles cmdCoral.Click
        ' "Coral - Relatório Planos de Saúde": the health plan list of 1-2-4-P-9.
        Call Menus_Frm400("FUNCIONARIOS_PLANOSAUDE_LISTAGEM", "1-2-4-P-9", "Relatório Planos de Saúde")
    End Sub

    Private Sub cmdDRARITIA_Senha_Click(sender As Object, e As EventArgs) Handles cmdDRARITIA_Senha.Click
        ' "SENHA": the release password screen of 9-9-E-1; no key is made in this build.
        Call EvitaDUP_Menu_Diversos_Especiais_Exclusivo_SenhaLiberacao()
    End Sub

    Private Sub cmdemail_Click(sender As Object, e As EventArgs) Handles cmdemail.Click
        ' "Teste de email": the test message through the local relay; Page_Load2 tells whether it went.
        Call Page_Load2(sender, e)
    End Sub

    Private Sub cmdeSocial200_Click(sender As Object, e As EventArgs) Handles cmdeSocial200.Click
        ' The eSocial control panel (Frm300): remittances, lists and management.
        If Flag(2) = 0 Then
            ' Same Flag(2) guard as the other eSocial and calculation entries, before the group
            ' check.
            Call MSGBOX_ROTINA("1998", "")
            Exit Sub
        End If
        If Not Menus_Liberado("ESOCIAL_PAINEL", "E", "eSocial - Painel de Controle") Then Exit Sub
        Call Unload_Menu_Principal()
        ' The panel's buttons of the remittance of all registers, the verba packages and the
        ' layout pre-selected are shown with the others (their menu items stay as they are).
        For Each wBotao As Control In {Frm300x.cmdeSocial_NAO_Periodico_Remessa, Frm300x.Button3, Frm300x.cmdAjuste_VerbasNovoLayout202204, Frm300x.Button1, Frm300x.cmdeSocial_Gerencia_Layout_PreSelecionado, Frm300x.lblLayout_Pre_Selecionado}
            ' The Frm300 controls in the array are made visible before the panel is shown.
            wBotao.Visible = True
        Next
        Frm300x.Show()
        Frm300x.Focus()
    End Sub

    Private Sub cmdExcel_Click(sender As Object, e As EventArgs) Handles cmdExcel.Click
        ' "Teste Leitura Excel": a spreadsheet of time records read as the Palas import does.
        Dim wDialogo As New OpenFileDialog
        ' Cancelling the dialog ends the handler before Opcao or Frm400 is touched.
        wDialogo.Filter = "Planilhas (*.xls;*.xlsx)|*.xls;*.xlsx"
        If wDialogo.ShowDialog() <> DialogResult.OK Then Exit Sub
        ' Opcao, the file name in lbl405b and chk406 unchecked are set before Leitura_Excel1(1)
        ' runs.
        Opcao = "PONTO_PALAS_2021"
        Frm400x.lbl405b.Text = wDialogo.FileName
        Frm400x.chk406.Checked = False
        Call Leitura_Excel1(1)
    End Sub

    Private Sub cmdHelp_Click(sender As Object, e As EventArgs) Handles cmdHelp.Click
        ' "?": the help of the option in use.
        Call Preenche_Help_MENU()
        ' The help is filled for the option in use before the help form is shown.
        FrmHelpx.Show()
        FrmHelpx.Focus()
    End Sub

    Private Sub cmdImportacao_Click(sender As Object, e As EventArgs) Handles cmdImportacao.Click
        ' "Importar Cliente Novo": the employees of a new client's file go into the register.
        Call MSGBOX_ROTINA("1040", "Importar os Funcionários do Cliente Novo para esta Empresa")
        ' Only a Yes to message 1040 goes on; Ordem_Servico then runs before the import.
        If Resposta <> vbYes Then Exit Sub
        Call Ordem_Servico()
        Call Rotina_Importacao_TABCAD()
    End Sub

    Private Sub cmdINSS2024_Click(sender As Object, e As EventArgs) Handles cmdINSS2024.Click
        ' "INSS 2023/2024 - Incluir Verbas de Ajuste": the verbas 0560, 0561 and 0562 and their
        ' S-1010 remittances, as the employee screen includes them (Gravacao_Altera_BaseDados).
        Opcao = "INSS_2024_VERBAS"
        ' Opcao tells Gravacao_Altera_BaseDados what to do; the message appears after the routine
        ' returns.
        Call Gravacao_Altera_BaseDados()
        Call MSGBOX_ROTINA("0090", "Verbas 0560, 0561 e 0562 de Ajuste do INSS 2023/2024 incluídas")
    End Sub

    Private Sub cmdINSS_2020_Click(sender As Object, e As EventArgs) Handles cmdINSS_2020.Click
        ' "INSS 2019/2020 - Comparativo": the INSS of this payroll by bands and by the former rule.
        Call Imprimir_INSS_2020_Comparativo()
    End Sub

    Private Sub cmdInvisivel_Click(sender As Object, e As EventArgs) Handles cmdInvisivel.Click
        ' "Invisivel": hides the extra (support) buttons.
        gb_Extra.Visible = False
    End Sub

    Private Sub cmdMSG_Click(sender As Object, e As EventArgs) Handles cmdMSG.Click
        ' "Form Mensagem": the program's message window with a test message.
        Call MSGBOX_ROTINA("0090", "Teste da Tela de Mensagens")
    End Sub

    Private Sub cmdNF_Click(sender As Object, e As EventArgs) Handles cmdNF.Click
        ' "NF": the invoices of the Lannelor clients.
        Opcao = "NF"
        ' Opcao "NF" is set and the invoice form is made visible with focus on the client box.
        FrmNF1x.Visible = True
        FrmNF1x.txtCliente.Focus()
    End Sub

    Private Sub cmdTeste16_Click(sender As Object, e As EventArgs) Handles cmdTeste16.Click
        ' "Teste Rotinas": every eSocial test of the register in one list.
        Call Menus_eSocial_Teste_Inicio("Testes do Cadastro")
        ' Every test of the E-X items runs in one listing, in the same order as their menu items.
        Call eSocial_Teste_Inicial_014_Endereço_Funcionário()
        Call eSocial_Teste_Inicial_015_Verbas()
        Call eSocial_Teste_Inicial_030_Funcionario("I")
        Call eSocial_Teste_Inicial_080_Dependentes("I")
        Call eSocial_Teste_Inicial_101_Cadastro_Funcionario_DataRG("I")
        Call eSocial_Teste_Inicial_102_Cadastro_Funcionario_Bairro("I")
        Call eSocial_Teste_Inicial_103_CidadeNascimento_comCorrecao("I")
        Call eSocial_Teste_Inicial_104_Estagiarios("I")
        Call Menus_eSocial_Teste_Fim()
    End Sub

    Private Sub cmdVendas_Click(sender As Object, e As EventArgs) Handles cmdVendas.Click
        ' "Registro de VENDA".
        FrmVendasx.Show()
        ' Shown directly, with no group check or path.
        FrmVendasx.Focus()
    End Sub

    Private Sub lblContratosHoje_Click(sender As Object, e As EventArgs) Handles lblContratosHoje.Click
        ' The experience contracts that end: the report of 6-E-6.
        Call EvitaDUP_Menu_Menu_Relatorios_Eventuais_ContratoExperiencia()
    End Sub

    Private Sub lbleSocial_Pendencias_Click(sender As Object, e As EventArgs) Handles lbleSocial_Pendencias.Click
        ' The eSocial pending: the list of the position of the remittances.
        Call EvitaDUP_Menu_eSocial_Gerenciamento_Pendencias_Remessa()
    End Sub

    Private Sub Menu_eSocial_Gerenciamento_Pendencias_Remessa_Click(sender As Object, e As EventArgs) Handles Menu_eSocial_Gerenciamento_Pendencias_Remessa.Click
        ' Same routine as clicking the pending label of the main screen.
        Call EvitaDUP_Menu_eSocial_Gerenciamento_Pendencias_Remessa()
    End Sub

    Private Sub LinkFAP_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkFAP.LinkClicked
        LinkFAP.LinkVisited = True
        ' Process.Start with the label's text opens it through the shell's default handler, the
        ' browser for a web address.
        Process.Start(LinkFAP.Text)
    End Sub

    Private Sub Link_Garvelor_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles Link_Garvelor.LinkClicked
        Link_Garvelor.LinkVisited = True
        ' Same as LinkFAP: the label is marked visited and its text is opened through the shell.
        Process.Start(Link_Garvelor.Text)
    End Sub

#End Region

End Class
