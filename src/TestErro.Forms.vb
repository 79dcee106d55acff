' Pre-save checks for many data-entry screens, each split into numbered steps. Each Teste_Erro_
' routine turns TesteNumero into a step range with TestErro_Passos: 999 runs every step, and any
' other number runs only that step. It stops at the first failure, shows a message, leaves ERRO =
' "E" and usually focuses the field. Each one calls TestErro_Inicio before pushing its name onto
' LocalPro and TestErro_Fim at the end, so the ELLocal depth stays balanced and an "E" held by a
' calling Teste_Erro_ routine survives a nested check. The helpers for empty fields, DDMMAAAA
' dates, checked counts and numeric values set ERRO themselves and return True on failure, so a
' step only needs Exit For. Data moves between steps and helpers through shared state: CampoNumero
' after Texto_NumeroTotal, the AAAAMMDD date in wwsNew(199), ERRO, and record buffers such as
' xRow_CAD and Acesso_TabCAD.
Partial Module TestErro

    '----------------------------------------------------------------------------------------------
    ' Testes das telas antes de gravar.  Como os demais Teste_Erro_: TesteNumero 999 faz todos os
    ' passos e outro número só aquele passo; um erro mostra a mensagem, deixa ERRO = "E" e põe o
    ' foco no campo.  Chamado de dentro de outro Teste_Erro_ o "E" que já havia é mantido.
    '----------------------------------------------------------------------------------------------

    Private Function TestErro_Inicio() As String
        ' wAnterior carries the caller's ERRO only when the entry on top of LocalPro is itself a
        ' Teste_Erro_ routine; for any other caller it stays empty and TestErro_Fim will not force
        ' an "E" back.
        Dim wAnterior As String = ""
        ' This runs before the calling routine pushes its own name, so LocalPro(ELLocal) is still
        ' the caller's entry. UCase makes the match case-insensitive, and & "" turns a missing
        ' entry into an empty string. Example: Teste_Erro_FrmFunDadosFixos calling
        ' Teste_Erro_FrmEstagio leaves "TestErro = Teste_Erro_FrmFunDadosFixos" on top, so that
        ' routine's ERRO is saved.
        If ELLocal > 0 AndAlso InStr(UCase(LocalPro(ELLocal) & ""), "TESTE_ERRO_") > 0 Then wAnterior = ERRO
        ' ERRO is cleared for every caller, because the steps treat any "E" found right after a
        ' call as that call's failure and must start clean.
        ERRO = ""
        ' Returns either empty or "E"; the caller must hand this value back to TestErro_Fim at its
        ' end.
        Return wAnterior
    End Function

    ''' <summary>
    ''' Closes a routine opened with TestErro_Inicio and a LocalPro push: it restores an earlier "E"
    ''' and pops one level.
    ''' </summary>
    Private Sub TestErro_Fim(ByVal wAnterior As String)
        ' Only an "E" is restored. An empty wAnterior leaves the nested result in ERRO, so a
        ' failure inside a nested check reaches the caller; FrmFunDadosFixos step 8 reads the "E"
        ' set by Teste_Erro_FrmEstagio this way.
        If wAnterior = "E" Then ERRO = "E"
        ' Pops the one level that each routine pushes after TestErro_Inicio, with zero as the
        ' floor.
        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Turns TesteNumero into the loop bounds wI and wF, which are returned ByRef.
    ''' </summary>
    Private Sub TestErro_Passos(ByVal TesteNumero As Integer, ByVal wUltimo As Integer, ByRef wI As Integer, ByRef wF As Integer)
        ' 999 means every step from 1 to wUltimo. Any other value becomes both bounds, so 4 gives
        ' wI = wF = 4 and only step 4 runs. A number with no matching step runs the loop once and
        ' finds nothing to test. Some callers lower wF afterwards to skip steps.
        If TesteNumero = 999 Then
            wI = 1 : wF = wUltimo
        Else
            wI = TesteNumero : wF = TesteNumero
        End If
    End Sub

    ' Campo obrigatório vazio: mensagem 2200 e foco
    Private Function TestErro_Vazio(ByVal wCampo As System.Windows.Forms.Control, ByVal wNome As String) As Boolean
        ' RTrim removes only trailing spaces, so a field holding nothing but spaces counts as
        ' empty, while text with leading spaces passes.
        If RTrim(wCampo.Text) = "" Then
            ERRO = "E"
            MSGBOX_ROTINA("2200", wNome)
            ' Focus is tried only on a visible control, since a hidden one cannot take it. A True
            ' return means failure, which is why callers write If TestErro_Vazio(...) Then Exit
            ' For.
            If wCampo.Visible Then wCampo.Focus()
            Return True
        End If
        Return False
    End Function

    ' Data DDMMAAAA válida (vazia só quando não obrigatória); AAAAMMDD em wwsNew(199)
    Private Function TestErro_Data(ByVal wCampo As System.Windows.Forms.Control, ByVal wNome As String, ByVal wObrigatoria As Boolean) As Boolean
        ' Cleared first so that a blank optional date leaves wwsNew(199) empty; callers test
        ' wwsNew(199) <> "" before comparing with it.
        wwsNew(199) = ""
        ' The check works on the value Texto_NumeroTotal leaves in CampoNumero, not on the raw
        ' field text.
        Texto_NumeroTotal(wCampo.Text)
        ' Val of a blank or all-zero entry is 0, which is taken as no date. When wObrigatoria is
        ' False this returns False with ERRO untouched; otherwise it shows message 2200 and
        ' returns True.
        If Val(CampoNumero) = 0 Then
            If Not wObrigatoria Then Return False
            ERRO = "E"
            MSGBOX_ROTINA("2200", wNome)
            If wCampo.Visible Then wCampo.Focus()
            Return True
        End If
        ' Data_Teste reports failure only through ERRO, so the test below is sound only when ERRO
        ' is empty on entry, which holds when the caller has stopped at every earlier "E".
        Data_Teste(CampoNumero, "DDMMAAAA")
        If ERRO = "E" Then
            If wCampo.Visible Then wCampo.Focus()
            Return True
        End If
        ' Only a valid date reaches here. It is stored as AAAAMMDD so plain string comparisons
        ' follow date order; 05032024 becomes 20240305.
        wwsNew(199) = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
        Return False
    End Function

    ''' <summary>
    ''' Counts only items whose state is Checked. Indeterminate items do not count, and an empty
    ''' list gives 0.
    ''' </summary>
    Private Function TestErro_Marcados(ByVal wLista As CheckedListBox) As Integer
        Dim z As Integer, wQtd As Integer = 0
        For z = 0 To wLista.Items.Count - 1
            If wLista.GetItemCheckState(z) = CheckState.Checked Then wQtd += 1
        Next
        Return wQtd
    End Function

    ' Exatamente um item marcado (1001 nenhum, 1002 mais de um)
    Private Function TestErro_Um_Marcado(ByVal wLista As CheckedListBox, ByVal wNome As String) As Boolean
        ' Exactly one checked item passes. Zero gives message 1001, and any count above one gives
        ' 1002.
        Dim wQtd As Integer = TestErro_Marcados(wLista)
        If wQtd = 1 Then Return False
        ERRO = "E"
        MSGBOX_ROTINA(IIf(wQtd = 0, "1001", "1002"), wNome)
        If wLista.Visible Then wLista.Focus()
        Return True
    End Function

    ''' <summary>
    ''' Gives a field's numeric value through the shared CampoNumero. Val returns 0 for blank text
    ''' and stops at the first character it cannot read, so a blank field is 0 and fails the &lt;= 0
    ''' checks.
    ''' </summary>
    Private Function TestErro_Valor(ByVal wCampo As System.Windows.Forms.Control) As Double
        Texto_NumeroTotal(wCampo.Text)
        Return Val(CampoNumero)
    End Function

    '----------------------------------------------------------------------------------------------
    ' Nome para o SEFIP: só letras sem acento e espaços, sem espaços duplos, sem letra isolada
    ' repetida e com pelo menos duas palavras.  wMensagem = "S" mostra a mensagem.
    '----------------------------------------------------------------------------------------------
    Public Sub Teste_Nome_para_SEFIP(ByVal wNome As String, ByVal wMensagem As String, ByVal wCampo As String)
        ' Pushes its own name but neither clears nor saves ERRO, unlike the Teste_Erro_ routines.
        ' It can only set "E", so a caller must start with an empty ERRO and read it right after
        ' the call.
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "TestErro = Teste_Nome_para_SEFIP"

        Dim z As Integer
        Dim wMotivo As String = ""
        Dim c As String
        ' The trimmed, upper-cased name goes through Troca_Cedilha_Acento, and the result is read
        ' from wwsNew(1) on the next line. The checks run on that result, while the message shows
        ' wNome as passed.
        Troca_Cedilha_Acento(UCase(Trim(wNome)))
        Dim wSemAcento As String = wwsNew(1)

        ' Stops at the first character that is neither A to Z nor a space, and names that
        ' character in the reason. An empty name skips this loop.
        For z = 1 To Len(wSemAcento)
            c = Mid(wSemAcento, z, 1)
            If Not ((c >= "A" And c <= "Z") Or c = " ") Then wMotivo = "Caracter não permitido: " & c : Exit For
        Next
        ' Each later rule runs only while wMotivo is still empty, so only the first reason found
        ' is reported. Example: "ANA  LIMA" fails on the doubled space.
        If wMotivo = "" And InStr(wSemAcento, "  ") > 0 Then wMotivo = "Espaços em branco seguidos"
        ' A single word has no space once trimmed. "MARIA " trims to "MARIA" and fails here, and
        ' an empty name also ends here because it passed both earlier rules.
        If wMotivo = "" And InStr(wSemAcento, " ") = 0 Then wMotivo = "Informe pelo menos 2 palavras"
        If wMotivo <> "" Then
            ERRO = "E"
            ' Any wMensagem beginning with s or S shows message 2200 with the field label, the
            ' name and the reason on its own line; otherwise only ERRO tells the caller.
            If UCase(Mid(wMensagem, 1, 1)) = "S" Then MSGBOX_ROTINA("2200", wCampo & " (" & wNome & ")" & vbLf & wMotivo)
        End If

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Doença (FrmAfastaDoencax) para o eSocial
    '----------------------------------------------------------------------------------------------
    Public Sub Teste_Erro_FrmAfastaDoenca(ByVal TesteNumero As Short)
        ' TestErro_Inicio must run before the push on the next line so it inspects the caller's
        ' LocalPro entry, not this routine's.
        Dim wAnterior As String = TestErro_Inicio()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "TestErro = Teste_Erro_FrmAfastaDoenca"
        Dim I As Integer, wI As Integer, wF As Integer
        ' Seven steps; 999 runs all of them in order, each stopping the loop on failure.
        TestErro_Passos(TesteNumero, 7, wI, wF)

        For I = wI To wF
            If I = 1 Then
                ' The number of days must be above zero. Blank text gives 0 through TestErro_Valor
                ' and fails with message 1011.
                If TestErro_Valor(FrmAfastaDoencax.txtDiasAfastado) <= 0 Then
                    ERRO = "E" : MSGBOX_ROTINA("1011", "Dias de Tratamento (Atestado)") : FrmAfastaDoencax.txtDiasAfastado.Focus() : Exit For
                End If
            End If
            ' In this single-line form the If on TestErro_Vazio is the whole body, and Exit For
            ' leaves the step loop when the doctor's name is blank.
            If I = 2 Then If TestErro_Vazio(FrmAfastaDoencax.txtMedico_Nome, "Nome do Médico") Then Exit For
            If I = 3 Then If TestErro_Vazio(FrmAfastaDoencax.txtMedico_CRM_Numero, "CRM do Médico") Then Exit For
            If I = 4 Then
                ' Teste_UF reports only through ERRO, so the message naming this field is shown
                ' here.
                Teste_UF(UCase(Trim(FrmAfastaDoencax.txtMedico_CRM_UF.Text)), "")
                If ERRO = "E" Then MSGBOX_ROTINA("2200", "UF do CRM do Médico") : FrmAfastaDoencax.txtMedico_CRM_UF.Focus() : Exit For
            End If
            If I = 5 Then
                ' The trimmed CID must have 3 or 4 characters: "J11" passes, "J11.1" has 5 and
                ' fails, and a blank field has 0 and fails.
                If Len(Trim(FrmAfastaDoencax.txtCodigo_CID.Text)) < 3 Or Len(Trim(FrmAfastaDoencax.txtCodigo_CID.Text)) > 4 Then
                    ERRO = "E" : MSGBOX_ROTINA("2200", "Código CID (3 ou 4 caracteres)") : FrmAfastaDoencax.txtCodigo_CID.Focus() : Exit For
                End If
            End If
            ' Exactly one TRÂNSITO option must be checked, with 1001 for none and 1002 for
            ' several.
            If I = 6 Then If TestErro_Um_Marcado(FrmAfastaDoencax.ListTransito, "Opção TRÂNSITO") Then Exit For
            If I = 7 Then
                ' Each CNPJ is tested only when its box is checked, and the raw field text goes to
                ' Digito_CNPJ. The union's CNPJ is tested first, so when both are wrong its field
                ' gets the focus.
                If FrmAfastaDoencax.chkSindicatoOnus.Checked Then
                    Digito_CNPJ(FrmAfastaDoencax.txtSindicato_CNPJ.Text, "SIM")
                    If ERRO = "E" Then FrmAfastaDoencax.txtSindicato_CNPJ.Focus() : Exit For
                End If
                If FrmAfastaDoencax.chkTomadorOnus.Checked Then
                    Digito_CNPJ(FrmAfastaDoencax.txtTomador_CNPJ.Text, "SIM")
                    If ERRO = "E" Then FrmAfastaDoencax.txtTomador_CNPJ.Focus() : Exit For
                End If
            End If
        Next

        TestErro_Fim(wAnterior)
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Estágio (FrmEstagiox)
    '----------------------------------------------------------------------------------------------
    Public Sub Teste_Erro_FrmEstagio(ByVal TesteNumero As Integer)
        Dim wAnterior As String = TestErro_Inicio()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "TestErro = Teste_Erro_FrmEstagio"
        Dim I As Integer, wI As Integer, wF As Integer, wQtd As Integer
        TestErro_Passos(TesteNumero, 5, wI, wF)

        For I = wI To wF
            If I = 1 Then
                ' Equal states mean both or neither box is checked. Both gives 1002, as for more
                ' than one, and neither gives 1001.
                If FrmEstagiox.chkNat_Obriga.Checked = FrmEstagiox.chkNat_NAO.Checked Then
                    ERRO = "E" : MSGBOX_ROTINA(IIf(FrmEstagiox.chkNat_Obriga.Checked, "1002", "1001"), "Natureza do Estágio (Obrigatório ou NÃO)") : Exit For
                End If
            End If
            If I = 2 Then
                wQtd = 0
                ' The six level boxes go into a temporary array so one count covers them all;
                ' exactly one must be checked.
                For Each wChk As CheckBox In New CheckBox() {FrmEstagiox.chkNivel_Funda, FrmEstagiox.chkNivel_Medio, FrmEstagiox.chkNivel_Forma, FrmEstagiox.chkNivel_Superior, FrmEstagiox.chkNivel_Especial, FrmEstagiox.chkNivel_MaeSocial}
                    If wChk.Checked Then wQtd += 1
                Next
                If wQtd <> 1 Then ERRO = "E" : MSGBOX_ROTINA(IIf(wQtd = 0, "1001", "1002"), "Nível do Estágio") : Exit For
            End If
            If I = 3 Then
                ' The end date is required; on success its AAAAMMDD form is in wwsNew(199) for the
                ' comparison below.
                If TestErro_Data(FrmEstagiox.txtDataTermino, "Data Prevista para o Término do Estágio", True) Then Exit For
                ' The admission date is read from the employee data screen, not from this form.
                Texto_NumeroTotal(FrmFunDadosFixosx.txtDataAdmissao.Text)
                ' Compared only when the admission yields 8 characters, so a missing or incomplete
                ' admission date skips the test.
                If Len(CampoNumero) = 8 Then
                    ' <= means an end on the admission day also fails. Example: admission 01032020
                    ' gives 20200301, and an end date of 01/03/2020 gives the same value, so
                    ' message 0902 is shown.
                    If wwsNew(199) <= Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2) Then
                        ERRO = "E" : MSGBOX_ROTINA("0902", "Término do Estágio ANTES da Admissão") : FrmEstagiox.txtDataTermino.Focus() : Exit For
                    End If
                End If
            End If
            If I = 4 Then
                ' The institution's CNPJ is always required here. Digito_CNPJ gets the raw text
                ' and reports through ERRO.
                Digito_CNPJ(FrmEstagiox.txtEnsino_CNPJ.Text, "SIM")
                If ERRO = "E" Then FrmEstagiox.txtEnsino_CNPJ.Focus() : Exit For
            End If
            If I = 5 Then If TestErro_Vazio(FrmEstagiox.txtEnsino_RazaoSocial, "Razão Social da Instituição de Ensino") Then Exit For
        Next

        TestErro_Fim(wAnterior)
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Grupo de Usuários (FrmGrupoUSUx): nome, menus liberados e nome repetido na inclusão
    '----------------------------------------------------------------------------------------------
    Public Sub Teste_Erro_FrmGrupoUSU(ByVal TesteNumero As Integer)
        Dim wAnterior As String = TestErro_Inicio()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "TestErro = Teste_Erro_FrmGrupoUSU"
        Dim I As Integer, wI As Integer, wF As Integer
        TestErro_Passos(TesteNumero, 3, wI, wF)

        For I = wI To wF
            If I = 1 Then If TestErro_Vazio(FrmGrupoUSUx.txtNome, "Nome do Grupo de Usuários") Then Exit For
            If I = 2 Then
                ' An empty ListMenu fails, and focus goes to cmdMenu rather than to the list.
                If FrmGrupoUSUx.ListMenu.Items.Count = 0 Then ERRO = "E" : MSGBOX_ROTINA("1001", "Menu Liberado para o Grupo") : FrmGrupoUSUx.cmdMenu.Focus() : Exit For
            End If
            ' Runs only when Opcao is "CAD_GRUPOUSU_INC", so editing an existing group skips the
            ' duplicate search.
            If I = 3 And Opcao = "CAD_GRUPOUSU_INC" Then
                SQLTEXTO = "SELECT * FROM tabgrupousu WHERE nome = ?"
                ' The trimmed name fills the ? placeholder, and the matching rows are read back
                ' from xTabGusu.
                ACCESS_DATASET(SQLTEXTO, "tabgrupousu", "folhafix", Trim(FrmGrupoUSUx.txtNome.Text))
                If xTabGusu.Rows.Count > 0 Then ERRO = "E" : MSGBOX_ROTINA("2200", "Grupo de Usuários JÁ CADASTRADO: " & Trim(FrmGrupoUSUx.txtNome.Text)) : FrmGrupoUSUx.txtNome.Focus() : Exit For
            End If
        Next

        TestErro_Fim(wAnterior)
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Horário (FrmHorax): o nome e cada hora dos dias em HH:MM (a primeira do dia pode ser FOLGA
    ' ou COMPE); o horário de escala não tem horas.
    '----------------------------------------------------------------------------------------------
    Public Sub Teste_Erro_FrmHora(ByVal TesteNumero As Integer)
        Dim wAnterior As String = TestErro_Inicio()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "TestErro = Teste_Erro_FrmHora"
        Dim I As Integer, wI As Integer, wF As Integer
        TestErro_Passos(TesteNumero, 2, wI, wF)

        For I = wI To wF
            If I = 1 Then If TestErro_Vazio(FrmHorax.txtNome, "Nome do Horário") Then Exit For
            ' Hours are checked only when chkEscala is unchecked; with it checked, step 2 passes
            ' without a test.
            If I = 2 And Not FrmHorax.chkEscala.Checked Then
                ' wCampo encodes day and slot: the tens digit is the day from 1 to 7, and the
                ' units digit is the slot. Units 0 and 5 to 9 are skipped, which leaves 28 fields.
                ' Example: 23 reads Hora_Campo(2, 3).
                For wCampo As Integer = 11 To 74
                    If wCampo Mod 10 < 1 Or wCampo Mod 10 > 4 Then Continue For
                    Dim wHora As String = UCase(RTrim(FrmHorax.Hora_Campo(wCampo \ 10, wCampo Mod 10).Text))
                    ' Blank slots pass. FOLGA or COMPE is accepted only in a day's first slot,
                    ' where the units digit is 1.
                    If wHora = "" Or (wCampo Mod 10 = 1 And (wHora = "FOLGA" Or wHora = "COMPE")) Then Continue For
                    Texto_NumeroTotal(wHora)
                    ' CampoNumero must hold 4 characters, with hours up to 23 and minutes up to
                    ' 59: 0830 passes, while 2400 and 0860 fail.
                    If Len(CampoNumero) <> 4 Or Val(Mid(CampoNumero, 1, 2)) > 23 Or Val(Mid(CampoNumero, 3, 2)) > 59 Then
                        ERRO = "E"
                        ' The day's name for the message comes from the Parent text of that day's
                        ' first slot.
                        MSGBOX_ROTINA("2200", "Hora (HH:MM) do dia " & FrmHorax.Hora_Campo(wCampo \ 10, 1).Parent.Text & ": " & wHora)
                        FrmHorax.Hora_Campo(wCampo \ 10, wCampo Mod 10).Focus()
                        ' This Exit For leaves only the wCampo loop. Step 2 is the last step, so
                        ' the outer loop then ends with ERRO set.
                        Exit For
                    End If
                Next
            End If
        Next

        TestErro_Fim(wAnterior)
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Sindicato (FrmSindX): código (sem repetir na inclusão), nome e o CNPJ quando informado
    '----------------------------------------------------------------------------------------------
    Public Sub Teste_Erro_FrmSind(ByVal TesteNumero As Integer)
        Dim wAnterior As String = TestErro_Inicio()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "TestErro = Teste_Erro_FrmSind"
        Dim I As Integer, wI As Integer, wF As Integer
        TestErro_Passos(TesteNumero, 4, wI, wF)

        For I = wI To wF
            If I = 1 Then If TestErro_Vazio(FrmSindX.txtSind0, "Código do Sindicato") Then Exit For
            If I = 2 Then If TestErro_Vazio(FrmSindX.TxtSind1, "Nome do Sindicato") Then Exit For
            If I = 3 Then
                Texto_NumeroTotal(FrmSindX.txtSind2.Text)
                ' The CNPJ is optional: a blank or zero value skips Digito_CNPJ and leaves ERRO
                ' empty.
                If Val(CampoNumero) > 0 Then Digito_CNPJ(CampoNumero, "SIM")
                If ERRO = "E" Then FrmSindX.txtSind2.Focus() : Exit For
            End If
            ' The duplicate code check runs only when Opcao is "CAD_SIND_INC". The code is
            ' compared after RTrim, and the rows come back in xTabSIND.
            If I = 4 And Opcao = "CAD_SIND_INC" Then
                Call ACCESS_DATASET("SELECT * FROM tabsind WHERE codigo = ?", "tabsind", "folhafix", RTrim(FrmSindX.txtSind0.Text))
                If xTabSIND.Rows.Count > 0 Then ERRO = "E" : MSGBOX_ROTINA("2200", "Sindicato JÁ CADASTRADO: " & RTrim(FrmSindX.txtSind0.Text)) : FrmSindX.txtSind0.Focus() : Exit For
            End If
        Next

        TestErro_Fim(wAnterior)
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Conta Contábil da Integração (FrmContabilx): o código e o nome da conta
    '----------------------------------------------------------------------------------------------
    Public Sub Teste_Erro_FrmContabil(ByVal TesteNumero As Integer)
        Dim wAnterior As String = TestErro_Inicio()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "TestErro = Teste_Erro_FrmContabil"
        Dim I As Integer, wI As Integer, wF As Integer
        TestErro_Passos(TesteNumero, 2, wI, wF)

        For I = wI To wF
            If I = 1 Then If TestErro_Vazio(FrmContabilx.txtCodigoConta, "Código da Conta Contábil") Then Exit For
            If I = 2 Then If TestErro_Vazio(FrmContabilx.txtNomeConta, "Nome da Conta Contábil") Then Exit For
        Next

        TestErro_Fim(wAnterior)
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Usuário (FrmUSUx): nome, login, senha, a data limite quando informada e o grupo
    '----------------------------------------------------------------------------------------------
    Public Sub Teste_Erro_FrmUSU(ByVal TesteNumero As Integer)
        Dim wAnterior As String = TestErro_Inicio()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "TestErro = Teste_Erro_FrmUSU"
        Dim I As Integer, wI As Integer, wF As Integer
        TestErro_Passos(TesteNumero, 5, wI, wF)

        For I = wI To wF
            If I = 1 Then If TestErro_Vazio(FrmUSUx.txtNome, "Nome do Usuário") Then Exit For
            If I = 2 Then If TestErro_Vazio(FrmUSUx.txtLogin, "Login do Usuário") Then Exit For
            If I = 3 Then If TestErro_Vazio(FrmUSUx.txtSenha, "Senha do Usuário") Then Exit For
            ' The limit date is optional: blank passes, but anything typed must be a valid
            ' DDMMAAAA date.
            If I = 4 Then If TestErro_Data(FrmUSUx.txtDataLimite, "Data Limite (DDMMAAAA)", False) Then Exit For
            ' Val of the first six characters of lblGrupo2 stays 0 until a label beginning with a
            ' numeric group code is shown. A label starting with letters fails, and focus goes to
            ' cmdGrupo.
            If I = 5 And Val(Mid(FrmUSUx.lblGrupo2.Text, 1, 6)) = 0 Then ERRO = "E" : MSGBOX_ROTINA("2200", "Grupo do Usuário") : FrmUSUx.cmdGrupo.Focus() : Exit For
        Next

        TestErro_Fim(wAnterior)
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Centro de Custo (FrmCCx)
    '----------------------------------------------------------------------------------------------
    Public Sub Teste_Erro_FrmCC(ByVal TesteNumero As Integer)
        Dim wAnterior As String = TestErro_Inicio()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "TestErro = Teste_Erro_FrmCC"
        Dim I As Integer, wI As Integer, wF As Integer
        TestErro_Passos(TesteNumero, 5, wI, wF)

        For I = wI To wF
            If I = 1 Then If TestErro_Vazio(FrmCCx.txtCodigo, "Código do Centro de Custo") Then Exit For
            If I = 2 Then If TestErro_Vazio(FrmCCx.txtNome, "Nome do Centro de Custo") Then Exit For
            ' The duplicate code check runs on inclusion only. Leitura_TabCC gets the RTrim'd
            ' code, and its rows are read from xTabCC.
            If I = 3 And Opcao = "CAD_CC_INC" Then
                Leitura_TabCC("", RTrim(FrmCCx.txtCodigo.Text), "")
                If xTabCC.Rows.Count > 0 Then ERRO = "E" : MSGBOX_ROTINA("2200", "Centro de Custo JÁ CADASTRADO: " & RTrim(FrmCCx.txtCodigo.Text)) : FrmCCx.txtCodigo.Focus() : Exit For
            End If
            If I = 4 Then
                ' The first two characters of the lotação label must form a non-zero number; there
                ' is no focus change.
                If Val(Mid(FrmCCx.lblEsocial_Tab10_TipoLotacao2.Text, 1, 2)) = 0 Then ERRO = "E" : MSGBOX_ROTINA("2200", "eSocial - Tipo de Lotação (Tabela 10)") : Exit For
            End If
            If I = 5 Then
                ' Both document fields are optional and are tested the same way, one after the
                ' other.
                For Each wCampo As TextBox In New TextBox() {FrmCCx.txtCNPJ_Contratante, FrmCCx.txtCNPJ_Proprietario}
                    Texto_NumeroTotal(wCampo.Text)
                    If Val(CampoNumero) > 0 Then
                        ' Eleven characters or fewer go to the CPF check and more to the CNPJ
                        ' check: 11 digits are treated as a CPF, 14 as a CNPJ, and 12 or 13 are
                        ' sent to Digito_CNPJ.
                        If Len(CampoNumero) <= 11 Then Digito_CPF(CampoNumero, "SIM") Else Digito_CNPJ(CampoNumero, "SIM")
                        ' This Exit For leaves only the For Each, which is why ERRO is tested
                        ' again on the next line to leave the step loop.
                        If ERRO = "E" Then wCampo.Focus() : Exit For
                    End If
                Next
                If ERRO = "E" Then Exit For
            End If
        Next

        TestErro_Fim(wAnterior)
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Contribuinte Individual (FrmCIx)
    '----------------------------------------------------------------------------------------------
    Public Sub Teste_Erro_FrmCI(ByVal TesteNumero As Integer)
        Dim wAnterior As String = TestErro_Inicio()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "TestErro = Teste_Erro_FrmCI"
        Dim I As Integer, wI As Integer, wF As Integer, wQtd As Integer
        TestErro_Passos(TesteNumero, 9, wI, wF)
        ' For the options "CAD_CI_DES" and "CAD_CI_REA" wF becomes 0, so the loop runs no step and
        ' ERRO stays as TestErro_Inicio left it.
        If Opcao = "CAD_CI_DES" Or Opcao = "CAD_CI_REA" Then wF = 0

        For I = wI To wF
            If I = 1 Then
                ' The name must be filled before the SEFIP rules run. Teste_Nome_para_SEFIP only
                ' sets ERRO, so its verdict is read on the line after it.
                If TestErro_Vazio(FrmCIx.txtNome, "Nome do Contribuinte Individual") Then Exit For
                Teste_Nome_para_SEFIP(FrmCIx.txtNome.Text, "S", "Nome do Contribuinte Individual")
                If ERRO = "E" Then FrmCIx.txtNome.Focus() : Exit For
            End If
            If I = 2 Then
                Digito_CPF(FrmCIx.txtCPF.Text, "SIM")
                If ERRO = "E" Then FrmCIx.txtCPF.Focus() : Exit For
            End If
            ' The PIS is tested only when chkPIS is checked.
            If I = 3 And FrmCIx.chkPIS.Checked Then
                Digito_PIS(FrmCIx.txtPIS.Text, "SIM")
                If ERRO = "E" Then FrmCIx.txtPIS.Focus() : Exit For
            End If
            If I = 4 Then
                wQtd = 0
                ' Exactly one of the four category boxes must be checked.
                For Each wChk As CheckBox In New CheckBox() {FrmCIx.chkCat11, FrmCIx.chkCat13, FrmCIx.chkCat15, FrmCIx.chkCat741}
                    If wChk.Checked Then wQtd += 1
                Next
                If wQtd <> 1 Then ERRO = "E" : MSGBOX_ROTINA(IIf(wQtd = 0, "1001", "1002"), "Categoria do Contribuinte Individual") : Exit For
            End If
            If I = 5 Then
                Texto_NumeroTotal(FrmCIx.txtCBO.Text)
                ' The CBO needs exactly 6 characters in CampoNumero; a blank field gives length 0
                ' and fails.
                If Len(CampoNumero) <> 6 Then ERRO = "E" : MSGBOX_ROTINA("2200", "CBO (6 dígitos)") : FrmCIx.txtCBO.Focus() : Exit For
            End If
            If I = 6 Then If TestErro_Data(FrmCIx.txtDataNasc, "Data de Nascimento", False) Then Exit For
            If I = 7 Then
                ' Both sex boxes checked fails with 1002, and neither checked fails with 1001.
                If FrmCIx.chkFeminino.Checked = FrmCIx.chkMasculino.Checked Then ERRO = "E" : MSGBOX_ROTINA(IIf(FrmCIx.chkFeminino.Checked, "1002", "1001"), "Sexo") : Exit For
            End If
            If I = 8 Then
                ' A checked Centro de Custo or Filial box needs its label filled; the cost centre
                ' is tested first.
                If FrmCIx.chkCC.Checked And RTrim(FrmCIx.lblCC2.Text) = "" Then ERRO = "E" : MSGBOX_ROTINA("2200", "Centro de Custo") : Exit For
                If FrmCIx.chkFilial.Checked And RTrim(FrmCIx.lblFilial2.Text) = "" Then ERRO = "E" : MSGBOX_ROTINA("2200", "Filial") : Exit For
            End If
            ' Only on inclusion ("CAD_CI_CAD_INC"): tabci is searched for the CPF among rows whose
            ' situacao is not 'D'.
            If I = 9 And Opcao = "CAD_CI_CAD_INC" Then
                Texto_NumeroTotal(FrmCIx.txtCPF.Text)
                SQLTEXTO = "SELECT * FROM tabci WHERE cpf = ? AND situacao <> 'D'"
                ACCESS_DATASET(SQLTEXTO, "tabci", "folhafix", CampoNumero)
                ' & "" turns a DBNull name into text for the message that names the existing
                ' holder.
                If xtabci.Rows.Count > 0 Then ERRO = "E" : MSGBOX_ROTINA("2200", "CPF JÁ CADASTRADO para " & (xtabci.Rows(0)("nome") & "")) : FrmCIx.txtCPF.Focus() : Exit For
            End If
        Next

        TestErro_Fim(wAnterior)
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Contribuinte Individual: remuneração em outra empresa (FrmCiOx)
    '----------------------------------------------------------------------------------------------
    Public Sub Teste_Erro_FrmCiO(ByVal TesteNumero As Integer)
        Dim wAnterior As String = TestErro_Inicio()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "TestErro = Teste_Erro_FrmCiO"
        Dim I As Integer, wI As Integer, wF As Integer
        TestErro_Passos(TesteNumero, 4, wI, wF)

        For I = wI To wF
            If I = 1 Then
                Digito_CNPJ(FrmCiOx.txtCNPJ.Text, "SIM")
                If ERRO = "E" Then FrmCiOx.txtCNPJ.Focus() : Exit For
            End If
            If I = 2 Then
                If TestErro_Valor(FrmCiOx.txtValor) <= 0 Then ERRO = "E" : MSGBOX_ROTINA("1011", "Valor da Remuneração") : FrmCiOx.txtValor.Focus() : Exit For
            End If
            If I = 3 Then
                ' An INSS above the remuneration fails and an equal one passes: 1000 against 1000
                ' is accepted, and any larger value is not.
                If TestErro_Valor(FrmCiOx.txtINSS) > TestErro_Valor(FrmCiOx.txtValor) Then ERRO = "E" : MSGBOX_ROTINA("2200", "INSS MAIOR que a Remuneração") : FrmCiOx.txtINSS.Focus() : Exit For
            End If
            If I = 4 Then
                ' The same rule holds for IRRF against the remuneration.
                If TestErro_Valor(FrmCiOx.txtIRRF) > TestErro_Valor(FrmCiOx.txtValor) Then ERRO = "E" : MSGBOX_ROTINA("2200", "IRRF MAIOR que a Remuneração") : FrmCiOx.txtIRRF.Focus() : Exit For
            End If
        Next

        TestErro_Fim(wAnterior)
    End Sub

    '----------------------------------------------------------------------------------------------
    ' INSS da Empresa (FrmEmpINSS2x)
    '----------------------------------------------------------------------------------------------
    Public Sub Teste_Erro_FrmEmpINSS2(ByVal TesteNumero As Integer)
        Dim wAnterior As String = TestErro_Inicio()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "TestErro = Teste_Erro_FrmEmpINSS2"
        Dim I As Integer, wI As Integer, wF As Integer
        TestErro_Passos(TesteNumero, 4, wI, wF)

        For I = wI To wF
            If I = 1 Then
                Texto_NumeroTotal(FrmEmpINSS2x.txtCodigoFPAS.Text)
                ' The FPAS must give exactly 3 characters with a non-zero value: "515" passes,
                ' while "000" and "51" fail.
                If Len(CampoNumero) <> 3 Or Val(CampoNumero) = 0 Then ERRO = "E" : MSGBOX_ROTINA("2200", "Código FPAS (3 dígitos)") : FrmEmpINSS2x.txtCodigoFPAS.Focus() : Exit For
            End If
            If I = 2 Then
                ' The percentage must be above zero; blank gives 0 and fails with 1011.
                If TestErro_Valor(FrmEmpINSS2x.txtPerFPAS) <= 0 Then ERRO = "E" : MSGBOX_ROTINA("1011", "% do FPAS") : FrmEmpINSS2x.txtPerFPAS.Focus() : Exit For
            End If
            If I = 3 Then
                Texto_NumeroTotal(FrmEmpINSS2x.txtCodPag.Text)
                ' The GPS payment code must give exactly 4 characters.
                If Len(CampoNumero) <> 4 Then ERRO = "E" : MSGBOX_ROTINA("2200", "Código de Pagamento da GPS (4 dígitos)") : FrmEmpINSS2x.txtCodPag.Focus() : Exit For
            End If
            If I = 4 Then
                If TestErro_Valor(FrmEmpINSS2x.txtRisco) <= 0 Then ERRO = "E" : MSGBOX_ROTINA("1011", "% do RAT (Risco)") : FrmEmpINSS2x.txtRisco.Focus() : Exit For
            End If
        Next

        TestErro_Fim(wAnterior)
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Responsáveis da Empresa (FrmEmpRespx).  "Deixar em branco" não testa nada.
    '----------------------------------------------------------------------------------------------
    Public Sub Teste_Erro_FrmEmpResp(ByVal TesteNumero As Integer)
        Dim wAnterior As String = TestErro_Inicio()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "TestErro = Teste_Erro_FrmEmpResp"
        Dim I As Integer, wI As Integer, wF As Integer, wQtd As Integer
        TestErro_Passos(TesteNumero, 5, wI, wF)
        ' chkDeixarBranco sets wF to 0, so no step runs and ERRO stays empty unless a calling
        ' Teste_Erro_ routine already had "E".
        If FrmEmpRespx.chkDeixarBranco.Checked Then wF = 0

        For I = wI To wF
            If I = 1 Then If TestErro_Vazio(FrmEmpRespx.txtRespEmp_Nome, "Nome do Responsável pela Empresa") Then Exit For
            If I = 2 Then
                Digito_CPF(FrmEmpRespx.txtRespEmp_CPF.Text, "SIM")
                If ERRO = "E" Then FrmEmpRespx.txtRespEmp_CPF.Focus() : Exit For
            End If
            If I = 3 Then If TestErro_Data(FrmEmpRespx.txtDataInicio, "Data de Início da Responsabilidade", True) Then Exit For
            If I = 4 Then
                ' Each pair holds a name box and its CPF box, for RH, doctor, engineer and
                ' accountant. A CPF is tested only when its name is filled, so an empty name
                ' leaves its CPF untested.
                For Each wPar As TextBox() In New TextBox()() {New TextBox() {FrmEmpRespx.txtRespRH_Nome, FrmEmpRespx.txtRespRH_CPF}, New TextBox() {FrmEmpRespx.txtRespMedico_Nome, FrmEmpRespx.txtRespMedico_CPF}, New TextBox() {FrmEmpRespx.txtRespEngenheiro_Nome, FrmEmpRespx.txtRespEngenheiro_CPF}, New TextBox() {FrmEmpRespx.txtRespContador_Nome, FrmEmpRespx.txtRespContador_CPF}}
                    If RTrim(wPar(0).Text) <> "" Then
                        Digito_CPF(wPar(1).Text, "SIM")
                        ' This Exit For leaves only the For Each; the next line carries the
                        ' failure out of the step loop.
                        If ERRO = "E" Then wPar(1).Focus() : Exit For
                    End If
                Next
                If ERRO = "E" Then Exit For
                ' A named doctor, engineer or accountant also needs a CRM, CREA or CRC. RH has no
                ' such field here.
                If RTrim(FrmEmpRespx.txtRespMedico_Nome.Text) <> "" Then If TestErro_Vazio(FrmEmpRespx.txtRespMedico_CRM, "CRM do Médico") Then Exit For
                If RTrim(FrmEmpRespx.txtRespEngenheiro_Nome.Text) <> "" Then If TestErro_Vazio(FrmEmpRespx.txtRespEngenheiro_CREA, "CREA do Engenheiro") Then Exit For
                If RTrim(FrmEmpRespx.txtRespContador_Nome.Text) <> "" Then If TestErro_Vazio(FrmEmpRespx.txtRespContador_CRC, "CRC do Contador") Then Exit For
            End If
            ' The CAEPF type is needed only when a CAEPF is typed, and then exactly one of the
            ' three boxes must be checked.
            If I = 5 And RTrim(FrmEmpRespx.txtRespEmp_CAEPF.Text) <> "" Then
                wQtd = 0
                For Each wChk As CheckBox In New CheckBox() {FrmEmpRespx.chk_CaepfTipo1, FrmEmpRespx.chk_CaepfTipo2, FrmEmpRespx.chk_CaepfTipo3}
                    If wChk.Checked Then wQtd += 1
                Next
                If wQtd <> 1 Then ERRO = "E" : MSGBOX_ROTINA(IIf(wQtd = 0, "1001", "1002"), "Tipo do CAEPF") : Exit For
            End If
        Next

        TestErro_Fim(wAnterior)
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Endereço (FrmEnderecox)
    '----------------------------------------------------------------------------------------------
    Public Sub Teste_Erro_FrmEndereco(ByVal TesteNumero As Integer)
        Dim wAnterior As String = TestErro_Inicio()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "TestErro = Teste_Erro_FrmEndereco"
        Dim I As Integer, wI As Integer, wF As Integer
        TestErro_Passos(TesteNumero, 7, wI, wF)

        For I = wI To wF
            If I = 1 Then If TestErro_Vazio(FrmEnderecox.txtEndereco, "Endereço (Logradouro)") Then Exit For
            If I = 2 Then If TestErro_Vazio(FrmEnderecox.txtNumero, "Número do Endereço") Then Exit For
            If I = 3 Then
                ' Bairro and cidade are chosen through buttons. Their labels give a non-zero
                ' number in the first six characters only after a choice, and focus goes to the
                ' button.
                If Val(Mid(FrmEnderecox.lblBairro1.Text, 1, 6)) = 0 Then ERRO = "E" : MSGBOX_ROTINA("2200", "Bairro") : FrmEnderecox.cmdBairro.Focus() : Exit For
            End If
            If I = 4 Then
                If Val(Mid(FrmEnderecox.lblCidade1.Text, 1, 6)) = 0 Then ERRO = "E" : MSGBOX_ROTINA("2200", "Cidade") : FrmEnderecox.cmdCidade.Focus() : Exit For
            End If
            If I = 5 Then
                ' The UF is upper-cased and trimmed before Teste_UF, which reports through ERRO;
                ' the message is shown here.
                Teste_UF(UCase(Trim(FrmEnderecox.txtUF.Text)), "")
                If ERRO = "E" Then MSGBOX_ROTINA("2200", "UF (Estado)") : FrmEnderecox.txtUF.Focus() : Exit For
            End If
            If I = 6 Then
                Texto_NumeroTotal(FrmEnderecox.txtCEP.Text)
                ' The CEP must yield 8 characters and a non-zero value, so "00000000" fails.
                If Len(CampoNumero) <> 8 Or Val(CampoNumero) = 0 Then ERRO = "E" : MSGBOX_ROTINA("2200", "CEP (8 dígitos)") : FrmEnderecox.txtCEP.Focus() : Exit For
            End If
            ' The e-mail is optional; a blank field skips step 7 entirely.
            If I = 7 And RTrim(FrmEnderecox.txteMail.Text) <> "" Then
                If InStr(FrmEnderecox.txteMail.Text, "@") < 2 OrElse InStr(Mid(FrmEnderecox.txteMail.Text, InStr(FrmEnderecox.txteMail.Text, "@")), ".") = 0 Or InStr(Trim(FrmEnderecox.txteMail.Text), " ") > 0 Then
                    ERRO = "E" : MSGBOX_ROTINA("2200", "e-mail") : FrmEnderecox.txteMail.Focus() : Exit For
                End If
            End If
        Next

        TestErro_Fim(wAnterior)
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Dados Fixos do Funcionário (FrmFunDadosFixosx)
    '----------------------------------------------------------------------------------------------
    Public Sub Teste_Erro_FrmFunDadosFixos(ByVal TesteNumero As Integer)
        Dim wAnterior As String = TestErro_Inicio()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "TestErro = Teste_Erro_FrmFunDadosFixos"
        Dim I As Integer, wI As Integer, wF As Integer
        ' wNasc and wAdm carry AAAAMMDD dates from steps 4 and 5 to later steps. When a step runs
        ' alone they stay empty, and the tests that need them are skipped.
        Dim wNasc As String = "", wAdm As String = ""
        TestErro_Passos(TesteNumero, 8, wI, wF)

        For I = wI To wF
            If I = 1 Then
                If TestErro_Vazio(FrmFunDadosFixosx.txtNome, "Nome do Funcionário") Then Exit For
                ' The name must also pass the SEFIP rules, and ERRO is read right after the call.
                Teste_Nome_para_SEFIP(FrmFunDadosFixosx.txtNome.Text, "S", "Nome do Funcionário")
                If ERRO = "E" Then FrmFunDadosFixosx.txtNome.Focus() : Exit For
            End If
            If I = 2 Then If TestErro_Vazio(FrmFunDadosFixosx.txtNomeMae, "Nome da Mãe") Then Exit For
            If I = 3 Then
                Digito_CPF(FrmFunDadosFixosx.txtCPF.Text, "SIM")
                If ERRO = "E" Then FrmFunDadosFixosx.txtCPF.Focus() : Exit For
            End If
            If I = 4 Then
                If TestErro_Data(FrmFunDadosFixosx.txtDataNasc, "Data de Nascimento", True) Then Exit For
                wNasc = wwsNew(199)
                ' HojeInvertido is compared as a string in the same AAAAMMDD order, so a birth
                ' date after today fails with 1016.
                If wNasc > HojeInvertido Then ERRO = "E" : MSGBOX_ROTINA("1016", "Data de Nascimento") : FrmFunDadosFixosx.txtDataNasc.Focus() : Exit For
            End If
            If I = 5 Then
                If TestErro_Data(FrmFunDadosFixosx.txtDataAdmissao, "Data de Admissão", True) Then Exit For
                wAdm = wwsNew(199)
                ' Menor de 14 anos na admissão não pode ser admitido
                If wNasc <> "" Then
                    ' The AAAAMMDD difference is below 140000 while the 14th birthday is still
                    ' ahead. Example: birth 20100615 and admission 20240614 give 139999 and fail;
                    ' admission 20240615 gives 140000 and passes.
                    If Val(wAdm) - Val(wNasc) < 140000 Then ERRO = "E" : MSGBOX_ROTINA("0902", "Funcionário com MENOS de 14 anos na Admissão") : FrmFunDadosFixosx.txtDataAdmissao.Focus() : Exit For
                End If
            End If
            ' Only on inclusion and only when step 5 set wAdm, so running step 6 alone checks
            ' nothing.
            If I = 6 And Opcao = "CAD_FUNCIONARIO_INC" And wAdm <> "" Then
                If wAdm > FolhaUSU_DataF Then
                    ' vbDefaultButton2 makes No the default. Any answer but Yes sets ERRO, while
                    ' Yes keeps the later admission date.
                    Resposta = MsgBox("Data de Admissão POSTERIOR a esta Folha" & vbLf & vbLf & "Confirme com CUIDADO", vbYesNo + vbDefaultButton2 + vbQuestion, "Mensagem 19520: Data de Admissão")
                    If Resposta <> vbYes Then ERRO = "E" : FrmFunDadosFixosx.txtDataAdmissao.Focus() : Exit For
                End If
            End If
            If I = 7 Then
                ' Each of the five lists needs a selection. The message name is the control name
                ' without "List", so ListRaca gives "Raca".
                For Each wLista As ListBox In New ListBox() {FrmFunDadosFixosx.ListSexo, FrmFunDadosFixosx.ListRaca, FrmFunDadosFixosx.ListEstCivil, FrmFunDadosFixosx.ListGrauI, FrmFunDadosFixosx.ListNacionalidade}
                    If wLista.SelectedIndex < 0 Then ERRO = "E" : MSGBOX_ROTINA("1001", Replace(wLista.Name, "List", "")) : wLista.Focus() : Exit For
                Next
                ' Carries the inner Exit For out of the step loop.
                If ERRO = "E" Then Exit For
            End If
            If I = 8 And FrmFunDadosFixosx.chk_Estagiario.Checked Then
                ' A trainee also runs every internship check. Teste_Erro_FrmEstagio is nested: its
                ' TestErro_Inicio sees this routine on LocalPro, and any "E" it sets stays in ERRO
                ' for the test below.
                Teste_Erro_FrmEstagio(999)
                If ERRO = "E" Then Exit For
            End If
        Next

        TestErro_Fim(wAnterior)
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Faixa Salarial (FrmFaixaSalx)
    '----------------------------------------------------------------------------------------------
    Public Sub Teste_Erro_FrmFaixaSal(ByVal TesteNumero As Integer)
        Dim wAnterior As String = TestErro_Inicio()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "TestErro = Teste_Erro_FrmFaixaSal"
        Dim I As Integer, wI As Integer, wF As Integer
        TestErro_Passos(TesteNumero, 4, wI, wF)

        For I = wI To wF
            If I = 1 Then If TestErro_Vazio(FrmFaixaSalx.txtFaixaSal_Codigo, "Código da Faixa Salarial") Then Exit For
            If I = 2 Then If TestErro_Vazio(FrmFaixaSalx.txtFaixaSal_Nome, "Nome da Faixa Salarial") Then Exit For
            If I = 3 Then
                If TestErro_Valor(FrmFaixaSalx.txtFaixaSal_Valor) <= 0 Then ERRO = "E" : MSGBOX_ROTINA("1011", "Valor da Faixa Salarial") : FrmFaixaSalx.txtFaixaSal_Valor.Focus() : Exit For
            End If
            If I = 4 And Opcao = "FAIXASAL_CAD_INC" Then
                ' On inclusion only, tabreg is searched for rows with op1 = 4 and the same code,
                ' and the results come back in xTabREG.
                SQLTEXTO = "SELECT * FROM tabreg WHERE op1 = 4 AND campotxt16 = ?"
                ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn", Trim(FrmFaixaSalx.txtFaixaSal_Codigo.Text))
                If xTabREG.Rows.Count > 0 Then ERRO = "E" : MSGBOX_ROTINA("2200", "Faixa Salarial JÁ CADASTRADA: " & Trim(FrmFaixaSalx.txtFaixaSal_Codigo.Text)) : FrmFaixaSalx.txtFaixaSal_Codigo.Focus() : Exit For
            End If
        Next

        TestErro_Fim(wAnterior)
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Feriado (FrmFeriadox): data (DDMM repetido todo ano ou DDMMAAAA) e feriado já cadastrado
    ' na mesma data e cidade (wwsNew(2), montado por quem chama).
    '----------------------------------------------------------------------------------------------
    Public Sub Teste_Erro_FrmFeriado(ByVal TesteNumero As Integer)
        Dim wAnterior As String = TestErro_Inicio()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "TestErro = Teste_Erro_FrmFeriado"
        Dim I As Integer, wI As Integer, wF As Integer
        ' TabTab is kept here and put back after the loop, so the caller finds the same value
        ' after step 2's lookup.
        Dim wGuardaTab As Short = TabTab
        TestErro_Passos(TesteNumero, 2, wI, wF)

        For I = wI To wF
            If I = 1 Then
                Texto_NumeroTotal(FrmFeriadox.txtData.Text)
                ' chkTipoData marks a holiday that repeats every year, typed as DDMM. Exactly 4
                ' characters are required, and a wrong length just sets ERRO for the shared
                ' message below.
                If FrmFeriadox.chkTipoData.Checked Then
                    If Len(CampoNumero) <> 4 Then
                        ERRO = "E"
                    Else
                        ' A fixed year is appended so Data_Teste can validate day and month. 2000
                        ' is a leap year, so 2902 passes and 3002 fails.
                        Data_Teste(CampoNumero & "2000", "DDMMAAAA")
                    End If
                Else
                    Data_Teste(CampoNumero, "DDMMAAAA")
                End If
                ' One message covers every date failure in this step, including the wrong length.
                If ERRO = "E" Then MSGBOX_ROTINA("2200", "Data do Feriado") : FrmFeriadox.txtData.Focus() : Exit For
            End If
            If I = 2 Then
                Dim wValores As New List(Of Object)
                ' wwsNew(2) is the name the caller builds for the date and city. wValores holds
                ' the parameters in the order of the ? marks.
                SQLTEXTO = "SELECT * FROM tabtab WHERE tabela = 6 AND situacao = 'A' AND nome = ?" : wValores.Add(wwsNew(2))
                ' When altering, the record's own acesso is excluded so it does not count as its
                ' own duplicate.
                If Opcao = "CAD_FERIADO_ALT" Then SQLTEXTO = SQLTEXTO & " AND acesso <> ?" : wValores.Add(Acesso_TABTAB)
                ACCESS_DATASET(SQLTEXTO, "tabtab", "folhafix", wValores.ToArray())
                If xTabTab.Rows.Count > 0 Then ERRO = "E" : MSGBOX_ROTINA("2200", "Feriado JÁ CADASTRADO nesta Data e Cidade") : FrmFeriadox.txtData.Focus() : Exit For
            End If
        Next
        ' Restored after the loop on every path, including Exit For.
        TabTab = wGuardaTab

        TestErro_Fim(wAnterior)
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Férias (FrmFerias1x): 1 data de início do gozo, 2 dias de férias, 3 início antes da
    ' admissão, 4 férias já registradas no período, 5 afastamento no período.  Passo 11 = 1 e 2
    ' (para calcular o fim do gozo).
    '----------------------------------------------------------------------------------------------
    Public Sub Teste_Erro_FrmFerias1(ByVal TesteNumero As Integer)
        Dim wAnterior As String = TestErro_Inicio()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "TestErro = Teste_Erro_FrmFerias1"
        Dim I As Integer, wI As Integer, wF As Integer
        Dim wInicio As String = "", wFim As String
        Dim wGuardaCAD As Integer = Acesso_TabCAD
        TestErro_Passos(TesteNumero, 5, wI, wF)
        ' TesteNumero 11 narrows the run to steps 1 and 2 only.
        If TesteNumero = 11 Then wI = 1 : wF = 2

        For I = wI To wF
            If I = 1 Then
                If TestErro_Data(FrmFerias1x.txtFerias_DataI_Gozo, "Data do Início das Férias", True) Then Exit For
                wInicio = wwsNew(199)
            End If
            If I = 2 Then
                If Val(FrmFerias1x.txtQtdDias.Text) < 1 Or Val(FrmFerias1x.txtQtdDias.Text) > 30 Then ERRO = "E" : MSGBOX_ROTINA("2200", "Quantidade de Dias de Férias (1 a 30)") : FrmFerias1x.txtQtdDias.Focus() : Exit For
            End If
            ' Steps 3 to 5 need wInicio. When step 1 did not run in this call, it is rebuilt from
            ' the field text without validating the date.
            If I >= 3 And wInicio = "" Then
                Texto_NumeroTotal(FrmFerias1x.txtFerias_DataI_Gozo.Text)
                wInicio = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
            End If
            If I = 3 Then
                ' A string comparison of AAAAMMDD values, where & "" guards a DBNull admission.
                ' The admission goes through BarraData before message 2255.
                If wInicio < (xRow_CAD("dataadmissao") & "") Then BarraData(xRow_CAD("dataadmissao"), "I") : ERRO = "E" : MSGBOX_ROTINA("2255", wd) : FrmFerias1x.txtFerias_DataI_Gozo.Focus() : Exit For
            End If
            If I = 4 Or I = 5 Then
                ' The day count minus one is passed to Data_Xdias_Data, and wFim is copied from wd
                ' at once, before any later call runs.
                Data_Xdias_Data(wInicio, Val(FrmFerias1x.txtQtdDias.Text) - 1, "I") : wFim = wd
                ' Acesso_TabCAD is set to the employee's registro for the Verifica calls and
                ' restored after the loop.
                Acesso_TabCAD = xRow_CAD("registro")
                If I = 4 Then
                    ' Vacation already registered in the period makes QtdDiasFerias positive. The
                    ' first entry of mFeriasDatas holds two 8-character dates, which are shown as
                    ' a range in message 2257.
                    SR_Verifica.Verifica_FERIAS(wInicio, wFim, "II")
                    If QtdDiasFerias > 0 Then
                        ERRO = "E"
                        ' The first formatted date is copied into wwsNew(21) before the second
                        ' BarraData call replaces what the first one left.
                        BarraData(Mid(mFeriasDatas(1), 1, 8), "I") : wwsNew(21) = wd
                        BarraData(Mid(mFeriasDatas(1), 9, 8), "I")
                        MSGBOX_ROTINA("2257", wwsNew(21) & " a " & wd) : FrmFerias1x.txtFerias_DataI_Gozo.Focus() : Exit For
                    End If
                Else
                    ' Leaves are searched the same way, through QtdDiasAfastaTotal and
                    ' mAfastaDATAS.
                    SR_Verifica.Verifica_AFASTAMENTO(wInicio, wFim, "II")
                    If QtdDiasAfastaTotal > 0 Then
                        ERRO = "E"
                        BarraData(Mid(mAfastaDATAS(1), 1, 8), "I")
                        MSGBOX_ROTINA("2009", "Período das Férias") : FrmFerias1x.txtFerias_DataI_Gozo.Focus() : Exit For
                    End If
                End If
            End If
        Next
        ' Restored on every path, including an Exit For from any step.
        Acesso_TabCAD = wGuardaCAD

        TestErro_Fim(wAnterior)
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Ajuste de Férias (FrmFeriasAjuste).  Teste1: a linha digitada (gozo e aquisitivo válidos, em
    ' ordem, até 30 dias de gozo depois do aquisitivo, sem coincidir com férias registradas ou já
    ' na lista).  Teste2: há linhas para gravar.
    '----------------------------------------------------------------------------------------------
    Public Sub Teste_Erro_FrmFeriasAjuste_Teste1(ByVal TesteNumero As Integer)
        Dim wAnterior As String = TestErro_Inicio()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "TestErro = Teste_Erro_FrmFeriasAjuste_Teste1"
        Dim I As Integer, wI As Integer, wF As Integer, z As Integer
        Dim wG1 As String = "", wG2 As String = "", wA1 As String = "", wA2 As String = ""
        Dim wGuardaCAD As Integer = Acesso_TabCAD
        ' wTela is a short reference to the same form object as FrmFeriasAjustex.
        Dim wTela As FrmFeriasAjuste = FrmFeriasAjustex
        TestErro_Passos(TesteNumero, 6, wI, wF)

        For I = wI To wF
            If I = 1 Then
                ' Each date is taken from wwsNew(199) right after its own TestErro_Data call,
                ' since the next call clears and refills it.
                If TestErro_Data(wTela.txtGozo1, "Início do Gozo", True) Then Exit For
                wG1 = wwsNew(199)
                If TestErro_Data(wTela.txtGozo2, "Final do Gozo", True) Then Exit For
                wG2 = wwsNew(199)
            End If
            If I = 2 Then
                If TestErro_Data(wTela.txtPerAQ1, "Início do Período Aquisitivo", True) Then Exit For
                wA1 = wwsNew(199)
                If TestErro_Data(wTela.txtPerAQ2, "Final do Período Aquisitivo", True) Then Exit For
                wA2 = wwsNew(199)
            End If
            If I = 3 Then
                ' Either range reversed fails, while equal start and end dates pass.
                If wG2 < wG1 Or wA2 < wA1 Then ERRO = "E" : MSGBOX_ROTINA("0902", "Data Final ANTES da Data Inicial") : wTela.txtGozo1.Focus() : Exit For
            End If
            If I = 4 Then
                ' DateDiff counts the days between start and end, and 30 or more fails. Example:
                ' 20240101 to 20240130 gives 29 and passes; to 20240131 gives 30 and fails.
                If DateDiff(DateInterval.Day, DateSerial(Val(Mid(wG1, 1, 4)), Val(Mid(wG1, 5, 2)), Val(Mid(wG1, 7, 2))), DateSerial(Val(Mid(wG2, 1, 4)), Val(Mid(wG2, 5, 2)), Val(Mid(wG2, 7, 2)))) >= 30 Then
                    ERRO = "E" : MSGBOX_ROTINA("0902", "Gozo com MAIS de 30 dias") : wTela.txtGozo2.Focus() : Exit For
                End If
                ' The gozo must start strictly after the acquisition period ends; starting on its
                ' last day fails.
                If wG1 <= wA2 Then ERRO = "E" : MSGBOX_ROTINA("0902", "Gozo ANTES do final do Período Aquisitivo") : wTela.txtGozo1.Focus() : Exit For
            End If
            If I = 5 Then
                Acesso_TabCAD = xRow_CAD("registro")
                ' Checks for overlap with vacation already registered for the employee in
                ' xRow_CAD.
                SR_Verifica.Verifica_FERIAS(wG1, wG2, "II")
                If QtdDiasFerias > 0 Then
                    ERRO = "E"
                    BarraData(Mid(mFeriasDatas(1), 1, 8), "I") : wwsNew(21) = wd
                    BarraData(Mid(mFeriasDatas(1), 9, 8), "I")
                    MSGBOX_ROTINA("2257", wwsNew(21) & " a " & wd) : wTela.txtGozo1.Focus() : Exit For
                End If
            End If
            If I = 6 Then
                For z = 0 To wTela.ListFerias.Items.Count - 1
                    ' Each list line holds the gozo start as DD/MM/AAAA in characters 7 to 16, so
                    ' wG1 20240115 is compared as "15/01/2024".
                    If Mid(wTela.ListFerias.Items(z).ToString(), 7, 10) = Mid(wG1, 7, 2) & "/" & Mid(wG1, 5, 2) & "/" & Mid(wG1, 1, 4) Then
                        ERRO = "E" : MSGBOX_ROTINA("2257", "Gozo já incluído na lista") : wTela.txtGozo1.Focus() : Exit For
                    End If
                Next
                ' Carries the inner Exit For out of the step loop.
                If ERRO = "E" Then Exit For
            End If
        Next
        Acesso_TabCAD = wGuardaCAD

        TestErro_Fim(wAnterior)
    End Sub

    Public Sub Teste_Erro_FrmFeriasAjuste_Teste2(ByVal TesteNumero As Integer)
        Dim wAnterior As String = TestErro_Inicio()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "TestErro = Teste_Erro_FrmFeriasAjuste_Teste2"

        ' There is no step loop: the only check is that at least one line was added with INCLUIR.
        If FrmFeriasAjustex.ListFerias.Items.Count = 0 Then
            ERRO = "E"
            MSGBOX_ROTINA("1001", "Férias para gravar (use INCLUIR)")
            FrmFeriasAjustex.txtGozo1.Focus()
        End If

        TestErro_Fim(wAnterior)
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Filial (FrmFilialx): CNPJ válido da mesma raiz da empresa e não repetido, nome, endereço;
    ' na opção FAP, o ano e o FAP (0,5000 a 2,0000).
    '----------------------------------------------------------------------------------------------
    Public Sub Teste_Erro_FrmFilial(ByVal TesteNumero As Integer)
        Dim wAnterior As String = TestErro_Inicio()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "TestErro = Teste_Erro_FrmFilial"
        Dim I As Integer, wI As Integer, wF As Integer
        Dim wCNPJ As String
        TestErro_Passos(TesteNumero, 5, wI, wF)

        For I = wI To wF
            If I = 1 And Opcao <> "CAD_FILIAL_FAP" Then
                ' The filial's CNPJ is its termination (order and check digits, 6 digits) after
                ' the company's root.
                Texto_NumeroTotal(FrmFilialx.txtCNPJ.Text) : wCNPJ = CampoNumero
                ' The typed termination is saved in wCNPJ first, because this call refills
                ' CampoNumero with the company's CNPJ.
                Texto_NumeroTotal(xRow_EMP("cnpj") & "")
                If Len(wCNPJ) <> 6 Then ERRO = "E" : MSGBOX_ROTINA("2200", "CNPJ da Filial (Terminação: 6 dígitos)") : FrmFilialx.txtCNPJ.Focus() : Exit For
                ' The company CNPJ is left-padded to 14 characters, and its first 8 are joined to
                ' the 6 typed ones. Example: company 11222333000181 and termination 000262 give
                ' 11222333000262 for the digit check.
                Digito_CNPJ(Mid(CampoNumero.PadLeft(14, "0"c), 1, 8) & wCNPJ, "SIM")
                If ERRO = "E" Then FrmFilialx.txtCNPJ.Focus() : Exit For
            End If
            If I = 2 And Opcao = "CAD_FILIAL_INC" Then
                SQLTEXTO = "SELECT * FROM tabfilial WHERE cnpj = ?"
                ' The duplicate search on inclusion uses the trimmed field text as typed, not the
                ' digits in CampoNumero.
                ACCESS_DATASET(SQLTEXTO, "tabfilial", "FOLHAnnn", Trim(FrmFilialx.txtCNPJ.Text))
                If xTabFilial.Rows.Count > 0 Then ERRO = "E" : MSGBOX_ROTINA("2200", "Filial JÁ CADASTRADA: " & FrmFilialx.txtCNPJ.Text) : FrmFilialx.txtCNPJ.Focus() : Exit For
            End If
            If I = 3 And Opcao <> "CAD_FILIAL_FAP" Then If TestErro_Vazio(FrmFilialx.txtNome, "Nome da Filial") Then Exit For
            If I = 4 And Opcao <> "CAD_FILIAL_FAP" Then
                ' The neighbourhood and city chosen in the address screen (their labels hold "Clique
                ' AQUI ..." until then).
                If Val(Mid(FrmEnderecox.lblBairro1.Text, 1, 6)) = 0 Or Val(Mid(FrmEnderecox.lblCidade1.Text, 1, 6)) = 0 Then ERRO = "E" : MSGBOX_ROTINA("2200", "Endereço da Filial") : FrmFilialx.cmdEndereco.Focus() : Exit For
            End If
            If I = 5 And Opcao = "CAD_FILIAL_FAP" Then
                ' The FAP year must lie between 2000 and the year after the current one in
                ' HojeInvertido.
                If Val(FrmFilialx.txtFAP_Ano.Text) < 2000 Or Val(FrmFilialx.txtFAP_Ano.Text) > Val(Mid(HojeInvertido, 1, 4)) + 1 Then ERRO = "E" : MSGBOX_ROTINA("2200", "Ano do FAP") : FrmFilialx.txtFAP_Ano.Focus() : Exit For
                ' A comma decimal becomes a dot because Val reads only a dot: "1,2345" gives
                ' 1.2345 and passes, while "2,5" gives 2.5 and fails.
                Dim wFAP As Double = Val(Replace(Trim(FrmFilialx.txtFAP.Text), ",", "."))
                If wFAP < 0.5 Or wFAP > 2 Then ERRO = "E" : MSGBOX_ROTINA("2200", "FAP (de 0,5000 a 2,0000)") : FrmFilialx.txtFAP.Focus() : Exit For
            End If
        Next

        TestErro_Fim(wAnterior)
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Função (FrmFuncaox): nome, CBO com 6 dígitos e nome repetido na inclusão
    '----------------------------------------------------------------------------------------------
    Public Sub Teste_Erro_FrmFuncao(ByVal TesteNumero As Integer)
        Dim wAnterior As String = TestErro_Inicio()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "TestErro = Teste_Erro_FrmFuncao"
        Dim I As Integer, wI As Integer, wF As Integer
        TestErro_Passos(TesteNumero, 3, wI, wF)

        For I = wI To wF
            If I = 1 Then If TestErro_Vazio(FrmFuncaox.txtNome, "Nome da Função") Then Exit For
            If I = 2 Then
                Texto_NumeroTotal(FrmFuncaox.txtCBO.Text)
                ' The CBO must yield exactly 6 characters.
                If Len(CampoNumero) <> 6 Then ERRO = "E" : MSGBOX_ROTINA("2200", "CBO (6 dígitos)") : FrmFuncaox.txtCBO.Focus() : Exit For
            End If
            If I = 3 And Opcao = "CAD_FUNCAO_INC" Then
                ' On inclusion, the search covers only active functions with the same trimmed
                ' name.
                SQLTEXTO = "SELECT * FROM tabfuncao WHERE nome = ? AND situacao = 'A'"
                ACCESS_DATASET(SQLTEXTO, "tabfuncao", "folhafix", Trim(FrmFuncaox.txtNome.Text))
                If xtabFuncao.Rows.Count > 0 Then ERRO = "E" : MSGBOX_ROTINA("2200", "Função JÁ CADASTRADA: " & Trim(FrmFuncaox.txtNome.Text)) : FrmFuncaox.txtNome.Focus() : Exit For
            End If
        Next

        TestErro_Fim(wAnterior)
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Vale Transporte dos Funcionários (FrmFunVTx): funcionários escolhidos e vales com quantidade
    '----------------------------------------------------------------------------------------------
    Public Sub Teste_Erro_FrmFunVT(ByVal TesteNumero As Integer)
        Dim wAnterior As String = TestErro_Inicio()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "TestErro = Teste_Erro_FrmFunVT"
        Dim I As Integer, wI As Integer, wF As Integer, z As Integer
        TestErro_Passos(TesteNumero, 3, wI, wF)

        For I = wI To wF
            If I = 1 Then
                ' An empty ListREG fails with message 2000, with no focus change.
                If FrmFunVTx.ListREG.Items.Count = 0 Then ERRO = "E" : MSGBOX_ROTINA("2000", "Vale Transporte") : Exit For
            End If
            If I = 2 Then
                If RTrim(FrmFunVTx.lblValeT2.Text) = "" Then ERRO = "E" : MSGBOX_ROTINA("1001", "Vale Transporte (use INCLUIR)") : FrmFunVTx.cmdIncluir.Focus() : Exit For
            End If
            If I = 3 Then
                ' lblValeT2 is read as up to 7 blocks of 7 characters, with the code in the first
                ' two and the quantity at the fourth. Example: z = 3 reads the code at characters
                ' 15 and 16 and the quantity at 18.
                For z = 1 To 7
                    If RTrim(Mid(FrmFunVTx.lblValeT2.Text, (z - 1) * 7 + 1, 2)) <> "" Then
                        ' A block with a code but a quantity of 0, or a character Val cannot read,
                        ' fails with 1011.
                        If Val(Mid(FrmFunVTx.lblValeT2.Text, (z - 1) * 7 + 4, 1)) = 0 Then
                            ERRO = "E" : MSGBOX_ROTINA("1011", "Quantidade por dia do Vale " & Mid(FrmFunVTx.lblValeT2.Text, (z - 1) * 7 + 1, 2)) : Exit For
                        End If
                    End If
                Next
                ' Carries the inner Exit For out of the step loop.
                If ERRO = "E" Then Exit For
            End If
        Next

        TestErro_Fim(wAnterior)
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Movimento Individual (FrmMovIx): folha aberta, verba ativa e valor/quantidade/dias
    '----------------------------------------------------------------------------------------------
    Public Sub Teste_Erro_FrmMovI(ByVal TesteNumero As Integer)
        Dim wAnterior As String = TestErro_Inicio()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "TestErro = Teste_Erro_FrmMovI"
        Dim I As Integer, wI As Integer, wF As Integer
        ' The verba number is read once, from the first four characters of lblMov_Verba2, before
        ' the steps run.
        Dim wVerba As Integer = Val(Mid(FrmMovIx.lblMov_Verba2.Text, 1, 4))
        TestErro_Passos(TesteNumero, 3, wI, wF)

        For I = wI To wF
            If I = 1 Then
                ' The helper sets ERRO and shows the message itself, so a True return only needs
                ' Exit For.
                If FrmFolhaFechada_ou_Calculada() Then Exit For
            End If
            If I = 2 Then
                If wVerba = 0 Then ERRO = "E" : MSGBOX_ROTINA("2200", "Verba do Movimento") : Exit For
                ' mVerbas is filled on first need, when its first entry is blank.
                If RTrim(mVerbas(1)) = "" Then Preenche_Matriz_TabVERBA()
                ' Appending "*" before Mid makes an empty entry read as "*", so both an empty
                ' entry and one starting with "*" count as not registered.
                If Mid(mVerbas(wVerba) & "*", 1, 1) = "*" Or RTrim(mVerbas(wVerba) & "") = "" Then ERRO = "E" : MSGBOX_ROTINA("2200", "Verba NÃO cadastrada:" & Str(wVerba)) : Exit For
            End If
            If I = 3 Then
                ' Fails only when all three values are zero or below; any one positive value
                ' passes.
                If TestErro_Valor(FrmMovIx.txtMOV_VALOR) <= 0 And TestErro_Valor(FrmMovIx.txtMOV_QTD) <= 0 And TestErro_Valor(FrmMovIx.txtMov_Dias) <= 0 Then
                    ERRO = "E" : MSGBOX_ROTINA("1011", "Valor, Quantidade ou Dias do Movimento") : FrmMovIx.txtMOV_VALOR.Focus() : Exit For
                End If
            End If
        Next

        TestErro_Fim(wAnterior)
    End Sub

    ' Movimento só entra em folha aberta
    Private Function FrmFolhaFechada_ou_Calculada() As Boolean
        ' Situation L or C blocks the movement with message 1103. Any other value passes with ERRO
        ' untouched.
        If FolhaUSU_Situacao = "L" Then ERRO = "E" : MSGBOX_ROTINA("1103", "ESTA FOLHA ESTA FECHADA. Reabrir pelo Menu: 1-1-6") : Return True
        If FolhaUSU_Situacao = "C" Then ERRO = "E" : MSGBOX_ROTINA("1103", "ESTA FOLHA ESTA CALCULADA. Reabrir pelo Menu: 1-1-7") : Return True
        Return False
    End Function

    '----------------------------------------------------------------------------------------------
    ' Transferência de Movimento (FrmMovTx): uma opção marcada, folha aberta, a folha e a verba de
    ' origem e a verba de destino escolhidas
    '----------------------------------------------------------------------------------------------
    Public Sub Teste_Erro_FrmMovT(ByVal TesteNumero As Integer)
        Dim wAnterior As String = TestErro_Inicio()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "TestErro = Teste_Erro_FrmMovT"
        Dim I As Integer, wI As Integer, wF As Integer
        TestErro_Passos(TesteNumero, 5, wI, wF)

        For I = wI To wF
            ' Exactly one procedure must be checked in ListMovT.
            If I = 1 Then If TestErro_Um_Marcado(FrmMovTx.ListMovT, "Procedimento da Transferência de Movimento") Then Exit For
            If I = 2 Then If FrmFolhaFechada_ou_Calculada() Then Exit For
            ' TestErro_Vazio accepts any Control, so labels are tested by their Text just like
            ' text boxes.
            If I = 3 Then If TestErro_Vazio(FrmMovTx.lblFolhaOrigem, "Folha de Origem") Then Exit For
            If I = 4 Then If TestErro_Vazio(FrmMovTx.lblVerbaOrigem, "Verba de Origem") Then Exit For
            If I = 5 Then If TestErro_Vazio(FrmMovTx.lblVerbaDestino, "Verba de Destino") Then Exit For
        Next

        TestErro_Fim(wAnterior)
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Outras Fontes (FrmOutrasFontesx): CNPJ/CPF da fonte, valores e mês final (MM/AAAA, a partir
    ' da folha aberta; 99/9999 = sem final)
    '----------------------------------------------------------------------------------------------
    Public Sub Teste_Erro_FrmOutrasFontes(ByVal TesteNumero As Integer)
        Dim wAnterior As String = TestErro_Inicio()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "TestErro = Teste_Erro_FrmOutrasFontes"
        Dim I As Integer, wI As Integer, wF As Integer
        TestErro_Passos(TesteNumero, 5, wI, wF)

        For I = wI To wF
            If I = 1 Then
                ' An Acesso_TabCAD of 0 fails with 2002, and focus goes to cmdReg.
                If Acesso_TabCAD = 0 Then ERRO = "E" : MSGBOX_ROTINA("2002", "Outras Fontes") : FrmOutrasFontesx.cmdReg.Focus() : Exit For
            End If
            If I = 2 Then
                Texto_NumeroTotal(FrmOutrasFontesx.txtCNPJ.Text)
                ' Eleven characters or fewer are tested as a CPF, and more as a CNPJ.
                If Len(CampoNumero) <= 11 Then Digito_CPF(CampoNumero, "SIM") Else Digito_CNPJ(CampoNumero, "SIM")
                If ERRO = "E" Then FrmOutrasFontesx.txtCNPJ.Focus() : Exit For
            End If
            If I = 3 Then
                If TestErro_Valor(FrmOutrasFontesx.txtValorTotal) <= 0 Then ERRO = "E" : MSGBOX_ROTINA("1011", "Valor Total das Outras Fontes") : FrmOutrasFontesx.txtValorTotal.Focus() : Exit For
            End If
            If I = 4 Then
                Texto_NumeroTotal(FrmOutrasFontesx.txtValorINSS.Text)
                ' Only a blank value fails; "0" is accepted.
                If CampoNumero = "" Then ERRO = "E" : MSGBOX_ROTINA("2200", "Valor do INSS das Outras Fontes (0 quando não houver)") : FrmOutrasFontesx.txtValorINSS.Focus() : Exit For
            End If
            If I = 5 Then
                Texto_NumeroTotal(FrmOutrasFontesx.txtPrazo.Text)
                ' 99/9999 yields "999999" and means no final month, so both tests below are
                ' skipped.
                If CampoNumero <> "999999" Then
                    ' The value must be MMAAAA with a month from 1 to 12, so "132024" fails on the
                    ' month.
                    If Len(CampoNumero) <> 6 Or Val(Mid(CampoNumero, 1, 2)) < 1 Or Val(Mid(CampoNumero, 1, 2)) > 12 Then
                        ERRO = "E" : MSGBOX_ROTINA("2200", "Mês/Ano Final (MM/AAAA)") : FrmOutrasFontesx.txtPrazo.Focus() : Exit For
                    End If
                    ' The value is rearranged as AAAAMM before Val and compared with FolhaUSU:
                    ' "032025" becomes 202503.
                    If Val(Mid(CampoNumero, 3, 4) & Mid(CampoNumero, 1, 2)) < FolhaUSU Then ERRO = "E" : MSGBOX_ROTINA("2252", "") : FrmOutrasFontesx.txtPrazo.Focus() : Exit For
                End If
            End If
        Next

        TestErro_Fim(wAnterior)
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Pensionista (FrmPensaox)
    '----------------------------------------------------------------------------------------------
    Public Sub Teste_Erro_FrmPensao(ByVal TesteNumero As Integer)
        Dim wAnterior As String = TestErro_Inicio()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "TestErro = Teste_Erro_FrmPensao"
        Dim I As Integer, wI As Integer, wF As Integer
        Dim wInicio As String = ""
        TestErro_Passos(TesteNumero, 7, wI, wF)

        For I = wI To wF
            If I = 1 Then If TestErro_Vazio(FrmPensaox.txtPensao_Nome, "Nome da Pensionista") Then Exit For
            If I = 2 Then
                Digito_CPF(FrmPensaox.txtPensao_CPF.Text, "SIM")
                If ERRO = "E" Then FrmPensaox.txtPensao_CPF.Focus() : Exit For
            End If
            If I = 3 Then
                If TestErro_Data(FrmPensaox.txtPensao_DataInicio, "Data de Início da Pensão", True) Then Exit For
                ' Kept for step 4. When step 4 runs alone, wInicio is empty and the comparison
                ' with it never fails.
                wInicio = wwsNew(199)
            End If
            If I = 4 Then
                If TestErro_Data(FrmPensaox.txtPensao_DataFinal, "Data Final da Pensão", False) Then Exit For
                ' Compared only when a final date was typed, since TestErro_Data clears
                ' wwsNew(199) for a blank optional date.
                If wwsNew(199) <> "" And wwsNew(199) < wInicio Then ERRO = "E" : MSGBOX_ROTINA("0902", "Data Final ANTES do Início da Pensão") : FrmPensaox.txtPensao_DataFinal.Focus() : Exit For
            End If
            If I = 5 Then If TestErro_Data(FrmPensaox.txtPensao_DataNascimento, "Data de Nascimento da Pensionista", False) Then Exit For
            If I = 6 Then
                If FrmPensaox.ListFormula.SelectedIndex < 0 Then ERRO = "E" : MSGBOX_ROTINA("1001", "Fórmula da Pensão") : FrmPensaox.ListFormula.Focus() : Exit For
                ' At least one of fixed value, minimum-wage count or percentage must be above
                ' zero.
                If TestErro_Valor(FrmPensaox.txtPensao_ValorFixo) <= 0 And TestErro_Valor(FrmPensaox.txtPensao_Qtd_SM) <= 0 And TestErro_Valor(FrmPensaox.txtPensao_Desconto) <= 0 Then
                    ERRO = "E" : MSGBOX_ROTINA("1011", "Valor Fixo, Qtd de Salários Mínimos ou % de Desconto") : FrmPensaox.txtPensao_Desconto.Focus() : Exit For
                End If
            End If
            If I = 7 Then If TestErro_Um_Marcado(FrmPensaox.ListRelacionamento, "Relacionamento com o Funcionário") Then Exit For
        Next

        TestErro_Fim(wAnterior)
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Dependentes para a Pensionista (FrmPensaoDEPx)
    '----------------------------------------------------------------------------------------------
    Public Sub Teste_Erro_FrmPensaoDEP(ByVal TesteNumero As Integer)
        Dim wAnterior As String = TestErro_Inicio()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "TestErro = Teste_Erro_FrmPensaoDEP"
        Dim I As Integer, wI As Integer, wF As Integer
        TestErro_Passos(TesteNumero, 3, wI, wF)

        For I = wI To wF
            If I = 1 Then
                ' An Acesso_TabPensao of 0 fails with 6053, with the lblREG2 text in the message.
                If Acesso_TabPensao = 0 Then ERRO = "E" : MSGBOX_ROTINA("6053", FrmPensaoDEPx.lblREG2.Text) : Exit For
            End If
            If I = 2 Then
                If FrmPensaoDEPx.ListDEP.Items.Count = 0 Then ERRO = "E" : MSGBOX_ROTINA("1001", "Dependente para a Pensionista") : Exit For
            End If
            If I = 3 Then If TestErro_Data(FrmPensaoDEPx.txtData, "Data do Início do Salário Família para a Pensionista", True) Then Exit For
        Next

        TestErro_Fim(wAnterior)
    End Sub

    '----------------------------------------------------------------------------------------------
    ' PPP - Exposição a Fatores de Risco (FrmPPPCAD)
    '----------------------------------------------------------------------------------------------
    Public Sub Teste_Erro_FrmPPPCAD(ByVal TesteNumero As Integer)
        Dim wAnterior As String = TestErro_Inicio()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "TestErro = Teste_Erro_FrmPPPCAD"
        Dim I As Integer, wI As Integer, wF As Integer
        Dim wDataI As String = ""
        Dim wTela As FrmPPPCAD = Nothing
        ' The form is found among Application.OpenForms instead of through a stored reference.
        For Each wForm As Form In Application.OpenForms
            If TypeOf wForm Is FrmPPPCAD Then wTela = DirectCast(wForm, FrmPPPCAD) : Exit For
        Next
        TestErro_Passos(TesteNumero, 6, wI, wF)
        ' With no open FrmPPPCAD, wF becomes 0, so no step runs and wTela is never used.
        If wTela Is Nothing Then wF = 0

        For I = wI To wF
            If I = 1 Then
                If wTela.ListTipoRisco.SelectedIndex < 0 Then ERRO = "E" : MSGBOX_ROTINA("1001", "Tipo do Fator de Risco") : wTela.ListTipoRisco.Focus() : Exit For
            End If
            If I = 2 Then If TestErro_Vazio(wTela.txtFatorRisco, "Fator de Risco") Then Exit For
            If I = 3 Then
                If TestErro_Data(wTela.txtDataI, "Data Inicial da Exposição", True) Then Exit For
                wDataI = wwsNew(199)
            End If
            If I = 4 Then
                If TestErro_Data(wTela.txtDataF, "Data Final da Exposição", False) Then Exit For
                ' An end date is compared only when one was typed; one before the start fails with
                ' 0902.
                If wwsNew(199) <> "" And wwsNew(199) < wDataI Then ERRO = "E" : MSGBOX_ROTINA("0902", "Data Final ANTES da Data Inicial") : wTela.txtDataF.Focus() : Exit For
            End If
            If I = 5 Then
                ' Both or neither of the EPI boxes checked fails.
                If wTela.chkEPIsim.Checked = wTela.chkEPInao.Checked Then ERRO = "E" : MSGBOX_ROTINA(IIf(wTela.chkEPIsim.Checked, "1002", "1001"), "EPI Eficaz (SIM ou NÃO)") : Exit For
            End If
            If I = 6 Then
                If wTela.chkEPPsim.Checked = wTela.chkEPPnao.Checked Then ERRO = "E" : MSGBOX_ROTINA(IIf(wTela.chkEPPsim.Checked, "1002", "1001"), "EPC Eficaz (SIM ou NÃO)") : Exit For
            End If
        Next

        TestErro_Fim(wAnterior)
    End Sub

    '----------------------------------------------------------------------------------------------
    ' PPP - Responsável pelos Registros Ambientais / Monitoração Biológica (FrmPPPRespx)
    '----------------------------------------------------------------------------------------------
    Public Sub Teste_Erro_FrmPPPResp(ByVal TesteNumero As Integer)
        Dim wAnterior As String = TestErro_Inicio()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "TestErro = Teste_Erro_FrmPPPResp"
        Dim I As Integer, wI As Integer, wF As Integer
        TestErro_Passos(TesteNumero, 5, wI, wF)

        For I = wI To wF
            If I = 1 Then If TestErro_Vazio(FrmPPPRespx.txtNomeResponsavel, "Nome do Responsável") Then Exit For
            If I = 2 Then
                Texto_NumeroTotal(FrmPPPRespx.txtNitPIS.Text)
                ' A blank or zero NIT/PIS fails with 2200 before the digit check runs.
                If Val(CampoNumero) = 0 Then ERRO = "E" : MSGBOX_ROTINA("2200", "NIT/PIS do Responsável") : FrmPPPRespx.txtNitPIS.Focus() : Exit For
                Digito_PIS(CampoNumero, "SIM")
                If ERRO = "E" Then FrmPPPRespx.txtNitPIS.Focus() : Exit For
            End If
            If I = 3 Then If TestErro_Vazio(FrmPPPRespx.txtConselhoClasse, "Registro no Conselho de Classe") Then Exit For
            If I = 4 Then If TestErro_Data(FrmPPPRespx.txtDataI, "Data de Início da Responsabilidade", True) Then Exit For
            If I = 5 Then
                ' At least one of the two boxes must be checked, and both checked passes.
                If Not FrmPPPRespx.chkResp_Registros.Checked And Not FrmPPPRespx.chkResp_Monitoracao.Checked Then ERRO = "E" : MSGBOX_ROTINA("1001", "Registros Ambientais e/ou Monitoração Biológica") : Exit For
            End If
        Next

        TestErro_Fim(wAnterior)
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Processos Administrativos/Judiciais (FrmProcessosx)
    '----------------------------------------------------------------------------------------------
    Public Sub Teste_Erro_FrmProcessos(ByVal TesteNumero As Integer)
        Dim wAnterior As String = TestErro_Inicio()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "TestErro = Teste_Erro_FrmProcessos"
        Dim I As Integer, wI As Integer, wF As Integer
        TestErro_Passos(TesteNumero, 8, wI, wF)
        ' When characters 29 to 35 of Opcao read "EXCLUIR", only step 1 runs, so an exclusion
        ' needs only the process number.
        If Mid(Opcao, 29, 7) = "EXCLUIR" Then wF = 1

        For I = wI To wF
            If I = 1 Then If TestErro_Vazio(FrmProcessosx.txtNumProcesso, "Número do Processo") Then Exit For
            If I = 2 Then If TestErro_Um_Marcado(FrmProcessosx.ListTipo, "Tipo do Processo") Then Exit For
            If I = 3 Then If TestErro_Data(FrmProcessosx.txtData, "Data da Decisão", True) Then Exit For
            If I = 4 Then
                Teste_UF(UCase(Trim(FrmProcessosx.txtUF.Text)), "")
                If ERRO = "E" Then MSGBOX_ROTINA("2200", "UF da Vara") : FrmProcessosx.txtUF.Focus() : Exit For
            End If
            If I = 5 Then If TestErro_Vazio(FrmProcessosx.txtVara, "Identificação da Vara") Then Exit For
            If I = 6 Then If TestErro_Um_Marcado(FrmProcessosx.ListAutor, "Autoria da Ação") Then Exit For
            If I = 7 Then If TestErro_Um_Marcado(FrmProcessosx.ListDecisao, "Indicativo da Decisão") Then Exit For
            If I = 8 Then
                ' Matéria allows several items but needs at least one, and then the suspension
                ' code must be filled.
                If TestErro_Marcados(FrmProcessosx.ListMateria) = 0 Then ERRO = "E" : MSGBOX_ROTINA("1001", "Matéria do Processo") : FrmProcessosx.ListMateria.Focus() : Exit For
                If TestErro_Vazio(FrmProcessosx.txtCodIndSusp, "Código do Indicativo de Suspensão") Then Exit For
            End If
        Next

        TestErro_Fim(wAnterior)
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Responsável pelo SEFIP (FrmRespx)
    '----------------------------------------------------------------------------------------------
    Public Sub Teste_Erro_FrmResp(ByVal TesteNumero As Integer)
        Dim wAnterior As String = TestErro_Inicio()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "TestErro = Teste_Erro_FrmResp"
        Dim I As Integer, wI As Integer, wF As Integer
        TestErro_Passos(TesteNumero, 4, wI, wF)

        For I = wI To wF
            If I = 1 Then
                ' Exactly one of CNPJ or CEI must be checked.
                If FrmRespx.chkCNPJ.Checked = FrmRespx.chkCEI.Checked Then ERRO = "E" : MSGBOX_ROTINA(IIf(FrmRespx.chkCNPJ.Checked, "1002", "1001"), "Tipo de Inscrição: CNPJ ou CEI") : Exit For
            End If
            If I = 2 Then
                If FrmRespx.chkCNPJ.Checked Then
                    Digito_CNPJ(FrmRespx.txtCNPJ.Text, "SIM")
                Else
                    Texto_NumeroTotal(FrmRespx.txtCNPJ.Text)
                    ' A CEI must yield exactly 12 characters; only the length is tested.
                    If Len(CampoNumero) <> 12 Then ERRO = "E" : MSGBOX_ROTINA("3004", "CEI " & FrmRespx.txtCNPJ.Text)
                End If
                ' This exit is shared by the CNPJ and CEI branches.
                If ERRO = "E" Then FrmRespx.txtCNPJ.Focus() : Exit For
            End If
            If I = 3 Then If TestErro_Vazio(FrmRespx.txtNome, "Nome do Responsável") Then Exit For
            If I = 4 Then If TestErro_Vazio(FrmRespx.txtContato, "Nome do Contato") Then Exit For
        Next

        TestErro_Fim(wAnterior)
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Tabelas Auxiliares (FrmTABTABx, tabela TabTab): nome, código do Vale Transporte (21),
    ' plano de saúde (22), local de trabalho (9) e nome repetido na inclusão
    '----------------------------------------------------------------------------------------------
    Public Sub Teste_Erro_FrmTabTab(ByVal TesteNumero As Integer)
        Dim wAnterior As String = TestErro_Inicio()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "TestErro = Teste_Erro_FrmTabTab"
        Dim I As Integer, wI As Integer, wF As Integer
        TestErro_Passos(TesteNumero, 4, wI, wF)

        For I = wI To wF
            If I = 1 Then If TestErro_Vazio(FrmTABTABx.txtTAB2, "Nome / Descrição") Then Exit For
            If I = 2 Then
                ' TabTab picks the table being edited: 21 needs a code, and 22 needs a code and at
                ' least one plan box.
                If TabTab = 21 Then If TestErro_Vazio(FrmTABTABx.txtTAB1, "Código do Vale Transporte") Then Exit For
                If TabTab = 22 Then
                    If TestErro_Vazio(FrmTABTABx.txtTAB1, "Código do Plano de Saúde") Then Exit For
                    If Not FrmTABTABx.chkPlanoFun.Checked And Not FrmTABTABx.chkPlanoDep.Checked Then ERRO = "E" : MSGBOX_ROTINA("1001", "Plano para Funcionário e/ou Dependente") : Exit For
                End If
            End If
            ' Runs only for table 9 with chkLocal checked, choosing CPF or CNPJ by length.
            If I = 3 And TabTab = 9 And FrmTABTABx.chkLocal.Checked Then
                Texto_NumeroTotal(FrmTABTABx.txtCNPJ_CPF.Text)
                If Len(CampoNumero) <= 11 Then Digito_CPF(CampoNumero, "SIM") Else Digito_CNPJ(CampoNumero, "SIM")
                If ERRO = "E" Then FrmTABTABx.txtCNPJ_CPF.Focus() : Exit For
            End If
            If I = 4 And Opcao = "TABTAB_INC" Then
                Dim wValores As New List(Of Object)
                SQLTEXTO = "SELECT * FROM tabtab WHERE tabela = ? AND situacao = 'A' AND nome = ?" : wValores.Add(TabTab) : wValores.Add(Trim(FrmTABTABx.txtTAB2.Text))
                ' For table 2 the search is also limited to codes that start with the six-digit
                ' city: Acesso_TABTAB_Cidade 35 gives the pattern "000035%".
                If TabTab = 2 Then SQLTEXTO = SQLTEXTO & " AND codigo LIKE ?" : wValores.Add(Format(Acesso_TABTAB_Cidade, "000000") & "%")
                ACCESS_DATASET(SQLTEXTO, "tabtab", "folhafix", wValores.ToArray())
                If xTabTab.Rows.Count > 0 Then ERRO = "E" : MSGBOX_ROTINA("2200", "JÁ CADASTRADO: " & Trim(FrmTABTABx.txtTAB2.Text)) : FrmTABTABx.txtTAB2.Focus() : Exit For
            End If
        Next

        TestErro_Fim(wAnterior)
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Processo Trabalhista eSocial S-2500 (FrmES2500X)
    '----------------------------------------------------------------------------------------------
    Public Sub Teste_Erro_FrmES2500(ByVal TesteNumero As Integer)
        Dim wAnterior As String = TestErro_Inicio()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "TestErro = Teste_Erro_FrmES2500"
        Dim I As Integer, wI As Integer, wF As Integer
        Dim wTela As FrmES2500 = FrmES2500X
        TestErro_Passos(TesteNumero, 6, wI, wF)

        For I = wI To wF
            If I = 1 Then
                ' Exactly one origin must be checked.
                If wTela.chkOrigem1.Checked = wTela.chkOrigem2.Checked Then ERRO = "E" : MSGBOX_ROTINA(IIf(wTela.chkOrigem1.Checked, "1002", "1001"), "Origem do Processo (Judicial ou CCP/NINTER)") : Exit For
            End If
            If I = 2 Then If TestErro_Vazio(wTela.txtNumProcesso, "Número do Processo") Then Exit For
            ' A judicial origin (chkOrigem1) needs a sentence date, a UF, and a non-zero
            ' municipality code and vara id.
            If I = 3 And wTela.chkOrigem1.Checked Then
                If TestErro_Data(wTela.txtDtSentenca, "Data da Sentença", True) Then Exit For
                Teste_UF(UCase(Trim(wTela.txtVaraUF.Text)), "")
                If ERRO = "E" Then MSGBOX_ROTINA("2200", "UF da Vara") : wTela.txtVaraUF.Focus() : Exit For
                If Val(wTela.txtCodMunic.Text) = 0 Then ERRO = "E" : MSGBOX_ROTINA("2200", "Código do Município da Vara") : wTela.txtCodMunic.Focus() : Exit For
                If Val(wTela.txtVaraID.Text) = 0 Then ERRO = "E" : MSGBOX_ROTINA("2200", "Identificação da Vara") : wTela.txtVaraID.Focus() : Exit For
            End If
            ' A CCP/NINTER origin needs the conciliation date, and the union CNPJ only when
            ' chk2_ccpS is checked.
            If I = 4 And wTela.chkOrigem2.Checked Then
                If TestErro_Data(wTela.txtDataConciliacao, "Data da Conciliação", True) Then Exit For
                If wTela.chk2_ccpS.Checked Then
                    Digito_CNPJ(wTela.txtCNPJ_Sindicato.Text, "SIM")
                    If ERRO = "E" Then wTela.txtCNPJ_Sindicato.Focus() : Exit For
                End If
            End If
            If I = 5 Then
                ' The first character of the contract type label must be a non-zero digit.
                If Val(Mid(wTela.lblTipoContrato2.Text, 1, 1)) = 0 Then ERRO = "E" : MSGBOX_ROTINA("2200", "Tipo de Contrato") : Exit For
            End If
            If I = 6 Then
                For Each wCampo As TextBox In New TextBox() {wTela.txtMesAnoI, wTela.txtMesAnoF}
                    Texto_NumeroTotal(wCampo.Text)
                    ' Each period field must give MMAAAA with a month from 1 to 12, and the first
                    ' bad field is focused.
                    If Len(CampoNumero) <> 6 Or Val(Mid(CampoNumero, 1, 2)) < 1 Or Val(Mid(CampoNumero, 1, 2)) > 12 Then ERRO = "E" : MSGBOX_ROTINA("2200", "Período (MM/AAAA)") : wCampo.Focus() : Exit For
                Next
                If ERRO = "E" Then Exit For
            End If
        Next

        TestErro_Fim(wAnterior)
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Informação de Rescisão (FrmFun5x): para cada funcionário da lista, data de demissão (colunas
    ' 69-78) e aviso prévio (54-63) válidas, depois da admissão, na folha aberta ou depois, sem
    ' férias ou afastamento registrados depois da demissão; e o motivo (lblNova2).
    '----------------------------------------------------------------------------------------------
    Public Sub Teste_Rescisao_Informar(ByVal TesteNumero As Integer)
        Dim wAnterior As String = TestErro_Inicio()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "TestErro = Teste_Rescisao_Informar"
        Dim z As Integer
        Dim wLinha As String, wDem As String, wAviso As String
        Dim wGuardaCAD As Integer = Acesso_TabCAD

        ' TesteNumero is not used. The motive and the list are tested first, then each listed
        ' employee in turn.
        If Val(Mid(FrmFun5x.lblNova2.Text, 1, 2)) = 0 Then
            ERRO = "E" : MSGBOX_ROTINA("2200", "Motivo da Rescisão")
        ElseIf FrmFun5x.ListREG.Items.Count = 0 Then
            ERRO = "E" : MSGBOX_ROTINA("2000", "Rescisão")
        End If

        If ERRO <> "E" Then
            For z = 0 To FrmFun5x.ListREG.Items.Count - 1
                wLinha = FrmFun5x.ListREG.Items(z).ToString()
                ' The first 8 characters of a line give the registration whose record is loaded.
                Texto_NumeroTotal(Mid(wLinha, 1, 8))
                Leitura_TABCAD_1REG(Val(CampoNumero))
                If xTabCAD.Rows.Count = 0 Then ERRO = "E" : MSGBOX_ROTINA("2001", "") : Exit For
                ' xRow_CAD is replaced for each line, so after the routine it holds the last
                ' employee read.
                xRow_CAD = xTabCAD.Rows(0)
                ' w1s labels the messages with the registration padded to six digits, a dash and
                ' the name.
                ZeroAntes(xRow_CAD("registro"), 6) : w1s = CampoZero & " - " & RTrim(xRow_CAD("nome"))

                ' The demission date comes from characters 69 to 78. A failing date ends the loop
                ' with only Data_Teste's report.
                Texto_NumeroTotal(Mid(wLinha, 69, 10))
                Data_Teste(CampoNumero, "DDMMAAAA")
                If ERRO = "E" Then Exit For
                wDem = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
                Texto_NumeroTotal(Mid(wLinha, 54, 10))
                wAviso = ""
                ' The notice date is optional, but when present it must not be after the
                ' demission.
                If Val(CampoNumero) > 0 Then
                    Data_Teste(CampoNumero, "DDMMAAAA")
                    If ERRO = "E" Then Exit For
                    wAviso = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
                    If wAviso > wDem Then ERRO = "E" : MSGBOX_ROTINA("0902", "DO AVISO PRÉVIO (posterior à Demissão) - " & w1s) : Exit For
                End If
                ' An employee already marked D fails with 2020.
                If (xRow_CAD("situacao") & "") = "D" Then BarraData(xRow_CAD("datademissao"), "I") : ERRO = "E" : MSGBOX_ROTINA("2020", w1s) : Exit For
                If wDem < (xRow_CAD("dataadmissao") & "") Then BarraData(xRow_CAD("dataadmissao"), "I") : ERRO = "E" : MSGBOX_ROTINA("2255", wd & "  " & w1s) : Exit For
                ' A demission before FolhaUSU_DataI fails with 2251.
                If wDem < FolhaUSU_DataI Then ERRO = "E" : MSGBOX_ROTINA("2251", w1s) : Exit For

                Acesso_TabCAD = xRow_CAD("registro")
                ' Vacation and leave are searched from the day after the demission up to 99991231,
                ' so any later record blocks it.
                Data_Xdias_Data(wDem, 1, "I")
                SR_Verifica.Verifica_FERIAS(wd, "99991231", "II")
                If QtdDiasFerias > 0 Then
                    BarraData(Mid(mFeriasDatas(1), 1, 8), "I") : wwsNew(21) = wd
                    BarraData(Mid(mFeriasDatas(1), 9, 8), "I")
                    ERRO = "E" : MSGBOX_ROTINA("2257", wwsNew(21) & " a " & wd & "  " & w1s) : Exit For
                End If
                ' Recomputed for the leave search instead of reusing the value from before
                ' Verifica_FERIAS.
                Data_Xdias_Data(wDem, 1, "I")
                SR_Verifica.Verifica_AFASTAMENTO(wd, "99991231", "II")
                If QtdDiasAfastaTotal > 0 Then
                    BarraData(Mid(mAfastaDATAS(1), 1, 8), "I")
                    ERRO = "E" : MSGBOX_ROTINA("2009", "Após a Demissão - " & w1s) : Exit For
                End If
            Next
        End If
        ' Restored however the loop ended.
        Acesso_TabCAD = wGuardaCAD

        TestErro_Fim(wAnterior)
    End Sub

    '----------------------------------------------------------------------------------------------
    ' FrmTextox: data de pagamento da folha (na folha aberta até o fim do mês seguinte)
    '----------------------------------------------------------------------------------------------
    Public Sub Teste_Erro_Data_PG_Folha(ByVal TesteNumero As Integer)
        Dim wAnterior As String = TestErro_Inicio()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "TestErro = Teste_Erro_Data_PG_Folha"

        If Not TestErro_Data(FrmTextox.txtTexto, "Data do Pagamento da Folha", True) Then
            ' Day 0 of the month two after the folha's start gives the last day of the next month.
            ' Example: FolhaUSU_DataI 20241101 gives DateSerial(2024, 13, 0), which is 31 December
            ' 2024, and 20241201 gives 31 January 2025.
            Dim dLimite As Date = DateSerial(Val(Mid(FolhaUSU_DataI, 1, 4)), Val(Mid(FolhaUSU_DataI, 5, 2)) + 2, 0)
            ' Both bounds are inclusive and are compared as yyyyMMdd strings.
            If wwsNew(199) < FolhaUSU_DataI Or wwsNew(199) > dLimite.ToString("yyyyMMdd") Then
                ERRO = "E"
                MSGBOX_ROTINA("2251", "Pagamento entre " & Mid(FolhaUSU_DataI, 7, 2) & "/" & Mid(FolhaUSU_DataI, 5, 2) & "/" & Mid(FolhaUSU_DataI, 1, 4) & " e " & dLimite.ToString("dd/MM/yyyy"))
                FrmTextox.txtTexto.Focus()
            End If
        End If

        TestErro_Fim(wAnterior)
    End Sub

    '----------------------------------------------------------------------------------------------
    ' FrmTextox: data de admissão especial (base do tempo de serviço) do funcionário
    ' Acesso_TabCAD: válida, não depois de hoje nem da admissão.
    '----------------------------------------------------------------------------------------------
    Public Sub Teste_Erro_DataAdmissaoEspecial(ByVal TesteNumero As Integer)
        Dim wAnterior As String = TestErro_Inicio()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "TestErro = Teste_Erro_DataAdmissaoEspecial"

        If Not TestErro_Data(FrmTextox.txtTexto, "Data de Admissão Especial", True) Then
            ' An admission date after today fails with 1016.
            If wwsNew(199) > HojeInvertido Then
                ERRO = "E" : MSGBOX_ROTINA("1016", FrmTextox.txtTexto.Text) : FrmTextox.txtTexto.Focus()
            Else
                ' The employee record for Acesso_TabCAD is read into xTabCAD; xRow_CAD is not
                ' changed.
                Leitura_TABCAD_1REG(Acesso_TabCAD)
                If xTabCAD.Rows.Count = 0 Then
                    ERRO = "E" : MSGBOX_ROTINA("2001", "")
                ElseIf wwsNew(199) > (xTabCAD.Rows(0)("dataadmissao") & "") Then
                    BarraData(xTabCAD.Rows(0)("dataadmissao"), "I")
                    ERRO = "E" : MSGBOX_ROTINA("0902", "Admissão Especial POSTERIOR à Admissão (" & wd & ")") : FrmTextox.txtTexto.Focus()
                End If
            End If
        End If

        TestErro_Fim(wAnterior)
    End Sub

    ' Final da Estabilidade / Condição Diferenciada: data válida, registros marcados em
    ' FrmListx.ListSele (acesso de tabreg na coluna wColuna) e data não anterior ao início deles.
    Private Sub TestErro_Finaliza_Eventual(ByVal wColuna As Integer, ByVal wNome As String)
        Dim z As Integer
        Dim wQtd As Integer = 0
        ' A bad or blank date leaves at once, so the selection count below is not checked.
        If TestErro_Data(FrmTextox.txtTexto, "Data Final " & wNome, True) Then Exit Sub
        ' w2s holds the end date for the comparisons made in the loop.
        w2s = wwsNew(199)
        For z = 0 To FrmListx.ListSele.Items.Count - 1
            If FrmListx.ListSele.GetItemCheckState(z) = CheckState.Checked Then
                wQtd += 1
                ' Eight characters at wColuna of each checked line give the tabreg acesso.
                Dim wAcesso As Long = Val(Mid(FrmListx.ListSele.Items(z).ToString(), wColuna, 8))
                SQLTEXTO = "SELECT * FROM tabreg WHERE acesso = ?"
                Dim wGuardaTab As Short = nTabREG
                ' nTabREG is set to 9 only around the query and then restored, and the rows are
                ' read from xTabREG9.
                nTabREG = 9
                ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn", wAcesso)
                nTabREG = wGuardaTab
                If xTabREG9.Rows.Count > 0 Then
                    ' An end date before the record's data1i fails, and an equal one passes.
                    If w2s < (xTabREG9.Rows(0)("data1i") & "") Then
                        BarraData(xTabREG9.Rows(0)("data1i"), "I")
                        ERRO = "E" : MSGBOX_ROTINA("0902", "Data Final ANTES do Início " & wNome & " (" & wd & ")") : FrmTextox.txtTexto.Focus() : Exit Sub
                    End If
                End If
            End If
        Next
        ' No checked line fails with 1001.
        If wQtd = 0 Then ERRO = "E" : MSGBOX_ROTINA("1001", wNome)
    End Sub

    Public Sub Teste_Erro_Eventuais_Esocial_Estabilidade(ByVal TesteNumero As Integer)
        Dim wAnterior As String = TestErro_Inicio()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "TestErro = Teste_Erro_Eventuais_Esocial_Estabilidade"

        ' The acesso for stability records is read from column 201 of each list line.
        TestErro_Finaliza_Eventual(201, "da Estabilidade")

        TestErro_Fim(wAnterior)
    End Sub

    Public Sub Teste_Erro_Eventuais_Esocial_CondicaoDiferenciada_Finalizar(ByVal TesteNumero As Integer)
        Dim wAnterior As String = TestErro_Inicio()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "TestErro = Teste_Erro_Eventuais_Esocial_CondicaoDiferenciada_Finalizar"

        ' The acesso for condição diferenciada records is read from column 101.
        TestErro_Finaliza_Eventual(101, "da Condição Diferenciada")

        TestErro_Fim(wAnterior)
    End Sub

End Module
