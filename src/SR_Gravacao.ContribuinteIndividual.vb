' Saves individual contributor records in tabci and their side records in tabreg. Values come from
' the FrmCIx and FrmEnderecox form controls and from shared module variables, not from parameters.
' Inclusion and alteration put the same field set into an INSERT or an UPDATE, then write the full
' name to tabreg when it exceeds 40 characters and always write a fixed-width address record;
' alteration first deletes the existing name and address records. Deactivation and reactivation
' set situacao on tabci or tabhorario according to Opcao. Each routine pushes its label onto
' LocalPro at ELLocal on entry, pops it on exit, and writes a log only when ERRO is not "E"
' afterwards.
Partial Module SR_Gravacao

    ''' <summary>
    ''' Updates the tabci row whose acesso is Acesso_tabCI and rewrites its tabreg name and address
    ''' records; xRow_CI must already hold that contributor's row, since its acesso drives the
    ''' tabreg lookups.
    ''' </summary>
    Public Sub Gravacao_tabci_ALTERACAO()

        ' Pushes a label onto the LocalPro trace stack; the decrement at the end pops it and is
        ' clamped at zero.
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_tabci_INCLUSAO"

        Dim wEMP As String = ""
        Dim wPIS As String = ""
        Dim wCat As String = ""
        Dim wSex As String = ""

        ACCESS_DATABASE_ABRIR_FECHAR("FECHAR")

        ' empresa is 0 unless the contributor is tied to the current company.
        If FrmCIx.ChkEmpresa.Checked = True Then
            wEMP = Empresa_Codigo
        Else
            wEMP = "0"
        End If

        '---Tipo de Inscricao do PIS----
        If FrmCIx.chkPIS.Checked = True Then wPIS = "P" Else wPIS = "N"

        '-------------Categoria---------------
        If FrmCIx.chkCat11.Checked = True Then w3 = 11
        ' The last checked category box wins; with none checked, w3 keeps whatever value it
        ' already held.
        If FrmCIx.chkCat13.Checked = True Then w3 = 13
        If FrmCIx.chkCat15.Checked = True Then w3 = 15
        If FrmCIx.chkCat741.Checked = True Then w3 = 741
        ' Str gives non-negative numbers a leading space, so 741 becomes " 741"; in this UPDATE it
        ' sits unquoted, as a number.
        wCat = Str(w3)

        ' Blank identifiers become "0" in the form controls themselves, so the boxes show 0 after
        ' saving and Val in the SQL never receives an empty string.
        If RTrim(FrmCIx.txtCPF.Text) = "" Then FrmCIx.txtCPF.Text = "0"
        If RTrim(FrmCIx.txtPIS.Text) = "" Then FrmCIx.txtPIS.Text = "0"
        If RTrim(FrmCIx.txtCIM.Text) = "" Then FrmCIx.txtCIM.Text = "0"
        If RTrim(FrmCIx.txtCBO.Text) = "" Then FrmCIx.txtCBO.Text = "0"
        If RTrim(FrmCIx.txtDepIR.Text) = "" Then FrmCIx.txtDepIR.Text = "0"

        ' With mPara1(2) = "S" the cost centre is the first 16 characters of lblCC2; otherwise
        ' every contributor gets "001".
        If mPara1(2) = "S" Then wwsNew(11) = Mid(FrmCIx.lblCC2.Text, 1, 16) Else wwsNew(11) = "001" '---CENTRO DE CUSTO---------

        ' With mPara1(1) = "S" the branch comes from the first 7 characters of lblFilial2;
        ' otherwise it is characters 9 to 14 of the company CNPJ as left in CampoNumero, which for
        ' a 14-digit value are its last six.
        If mPara1(1) = "S" Then
            '-------FILIAL------------------
            Call Texto_NumeroTotal(Mid(FrmCIx.lblFilial2.Text, 1, 7))
            wwsNew(12) = CampoNumero
        Else
            '--------------------------CNPJ---------
            Call Texto_NumeroTotal(xRow_EMP("cnpj"))
            wwsNew(12) = Mid(CampoNumero, 9, 6)
        End If

        '-----DATA DE CADASTRO------
        Call Texto_NumeroTotal(FrmCIx.txtDataCad.Text)
        ' Reorders CampoNumero from day-month-year order to year-month-day, so ddmmyyyy becomes
        ' yyyymmdd and the stored text sorts chronologically.
        wwsNew(21) = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
        '-----DATA DE NASCIMENTO----
        Call Texto_NumeroTotal(FrmCIx.txtDataNasc.Text)
        wwsNew(22) = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)

        ' If neither sex box is checked, wwsNew(23) keeps its previous value.
        If FrmCIx.chkMasculino.Checked = True Then wwsNew(23) = "M"
        If FrmCIx.chkFeminino.Checked = True Then wwsNew(23) = "F"

        ' The education code is the first two characters of the list text and is sent as a number
        ' through Val.
        wwsNew(24) = Mid(FrmCIx.ListGrauI.Text, 1, 2)

        ' Single quotes in text fields are doubled so that a quote inside a name stays within its
        ' SQL literal. nome is cut to 40 characters, with the full text kept in tabreg below, and
        ' flag is reset to '0' on every alteration.
        SQLTEXTO = "UPDATE tabci SET empresa = " & wEMP & ", "
        SQLTEXTO = SQLTEXTO & "nome = '" & Replace(RTrim(Mid(FrmCIx.txtNome.Text, 1, 40)), "'", "''") & "', "
        SQLTEXTO = SQLTEXTO & "cpf = '" & Replace(RTrim(FrmCIx.txtCPF.Text), "'", "''") & "', "
        SQLTEXTO = SQLTEXTO & "nit_pis = '" & Replace(RTrim(FrmCIx.txtPIS.Text), "'", "''") & "', "
        SQLTEXTO = SQLTEXTO & "tipoinscpis_nit = '" & wPIS & "', "
        SQLTEXTO = SQLTEXTO & "cim = '" & Replace(RTrim(FrmCIx.txtCIM.Text), "'", "''") & "', "
        SQLTEXTO = SQLTEXTO & "categoria = " & wCat & ", "
        SQLTEXTO = SQLTEXTO & "depir = " & Val(FrmCIx.txtDepIR.Text) & ", "
        SQLTEXTO = SQLTEXTO & "cbo = " & Val(FrmCIx.txtCBO.Text) & ", "
        SQLTEXTO = SQLTEXTO & "centrocusto = '" & Replace(wwsNew(11), "'", "''") & "', "
        SQLTEXTO = SQLTEXTO & "filial = '" & wwsNew(12) & "', "
        SQLTEXTO = SQLTEXTO & "filialw = '" & wwsNew(12) & "', "
        SQLTEXTO = SQLTEXTO & "datacadastro = '" & wwsNew(21) & "', "
        SQLTEXTO = SQLTEXTO & "datanascimento = '" & wwsNew(22) & "', "
        SQLTEXTO = SQLTEXTO & "sexo = '" & wwsNew(23) & "', "
        SQLTEXTO = SQLTEXTO & "grauinstrucao = " & Val(wwsNew(24)) & ", "
        SQLTEXTO = SQLTEXTO & "flag = '0'"
        SQLTEXTO = SQLTEXTO & " WHERE acesso = " & Str(Acesso_tabCI)
        Call ACCESS_DATASET(SQLTEXTO, "tabci", "folhafix")

        '======================TABREG==============================
        '--------------------NOME--------------------
        '               1  - 4
        '---------------------------------------------
        '--------------Forcar Delete-------------
        Call Leitura_TabREG(xRow_CI("acesso"), "1", "4", "", "", "", "", "", "", "", "", "", "")
        ' Leitura_TabREG has filled xTabREG with this contributor's name record (1/4). Only its
        ' first row is deleted, so a name shortened to 40 characters or fewer leaves no stale
        ' full-name record.
        If xTabREG.Rows.Count > 0 Then
            xRow_REG = xTabREG.Rows(0)
            Acesso_TabREG = xRow_REG("acesso")
            SQLTEXTO = "DELETE FROM tabreg WHERE acesso =" & Str(Acesso_TabREG)
            Call Gravacao_BANCODADOS(SQLTEXTO, "tabreg", "FOLHAnnn")
        End If
        '-----------------------------

        If Len(FrmCIx.txtNome.Text) > 40 Then
            wTabReg_Registro = Acesso_tabCI
            ' Takes characters 12-13 and 15-16 of the current date-time text. Under a dd/MM/yyyy
            ' HH:mm:ss format these are hour and minute, so 14:05 gives "1405".
            wTabReg_Hora = RTrim(Mid(CStr(DateTime.Now), 12, 2) & Mid(CStr(DateTime.Now), 15, 2))
            wTabReg_data1i = FolhaUSU_DataI
            wTabReg_data1f = "0"
            wTabReg_data2i = "0"
            wTabReg_data2f = "0"
            wTabReg_Motivo = 0
            wTabReg_Ref1 = 0
            wTabReg_campotxt16 = "0"
            wTabReg_campotxt24 = "0"
            wTabReg_OP1 = 1
            wTabReg_OP2 = 4
            wTabReg_Comentario = FrmCIx.txtNome.Text
            Call Gravacao_TabREG()
        End If

        '=================FILIAL - ENDERECO ========================
        '--------ENDERECO---------------------------
        '                     62 -156
        '===========================================
        '--------------Forcar Remocao-------------
        Call Leitura_TabREG(xRow_CI("acesso"), "1", "62", "", "", "", "", "", "", "", "", "", "")
        ' Repeats the delete-first step for the address record (1/62), so the address written
        ' below replaces the old one instead of adding a second.
        If xTabREG.Rows.Count > 0 Then
            xRow_REG = xTabREG.Rows(0)
            Acesso_TabREG = xRow_REG("acesso")
            SQLTEXTO = "DELETE FROM tabreg WHERE acesso =" & Str(Acesso_TabREG)
            Call Gravacao_BANCODADOS(SQLTEXTO, "tabreg", "FOLHAnnn")
        End If
        '-----------------------------------------------
        wTabReg_Registro = xRow_CI("acesso")
        wTabReg_Hora = RTrim(Mid(CStr(DateTime.Now), 12, 2) & Mid(CStr(DateTime.Now), 15, 2))
        wTabReg_OP1 = 1
        wTabReg_OP2 = 62
        wTabReg_Ref1 = 0
        wTabReg_Ref2 = 0
        wTabReg_Ref3 = 0
        wTabReg_campotxt16 = "0"
        wTabReg_campotxt24 = "0"
        ' Builds an 88-character fixed-width record: street 40, number 6, complement 20, bairro 6,
        ' cidade 6, CEP 8 and UF 2, each padded on the right with spaces. Street, number,
        ' complement, CEP and UF must fit their widths, because Space raises an error on a
        ' negative count; bairro and cidade are cut to 6 first.
        w1s = RTrim(FrmEnderecox.txtEndereco.Text) & Space(40 - Len(RTrim(FrmEnderecox.txtEndereco.Text)))
        w1s = w1s & RTrim(FrmEnderecox.txtNumero.Text) & Space(6 - Len(RTrim(FrmEnderecox.txtNumero.Text)))
        w1s = w1s & RTrim(FrmEnderecox.txtComplemento.Text) & Space(20 - Len(RTrim(FrmEnderecox.txtComplemento.Text)))
        w1s = w1s & RTrim(Mid(FrmEnderecox.lblBairro1.Text, 1, 6)) & Space(6 - Len(RTrim(Mid(FrmEnderecox.lblBairro1.Text, 1, 6))))
        w1s = w1s & RTrim(Mid(FrmEnderecox.lblCidade1.Text, 1, 6)) & Space(6 - Len(RTrim(Mid(FrmEnderecox.lblCidade1.Text, 1, 6))))
        ' Texto_Numero leaves the CEP in CampoNumero, which is then padded to 8.
        Call Texto_Numero(FrmEnderecox.txtCEP.Text)
        w1s = w1s & RTrim(CampoNumero) & Space(8 - Len(RTrim(CampoNumero)))
        w1s = w1s & RTrim(FrmEnderecox.txtUF.Text) & Space(2 - Len(RTrim(FrmEnderecox.txtUF.Text)))
        wTabReg_Comentario = w1s
        Call Gravacao_TabREG()

        ' ERRO is "E" when an earlier write failed, and in that case no log entry is written.
        If ERRO <> "E" Then
            ' ZeroAntes with width 6 fills CampoZero, which then goes into the log text.
            Call ZeroAntes(Acesso_tabCI, 6)
            If FrmCIx.ChkEmpresa.Checked = True Then
                wEMP = "Apenas para Empresa: " & Empresa_Codigo
            Else
                wEMP = ""
            End If
            Call Gravacao_LOG(wwTimer3x, 0, "Alteracao de Contribuinte Indivudual: " & CampoZero & " - " & FrmCIx.txtNome.Text & "  CPF: " & FrmCIx.txtCPF.Text & "  " & wEMP)
        End If


        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Sets tabci.situacao to 'D' for Opcao CAD_CI_DES or 'A' for CAD_CI_REA on row Acesso_tabCI;
    ''' Opcao must be one of these, since no other branch sets SQLTEXTO.
    ''' </summary>
    Public Sub Gravacao_tabci_DESATIVAR_REATIVAR()

        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_TABCI_DESATIVA_REATIVA"

        Dim wEMP As String = ""

        If Opcao = "CAD_CI_DES" Then
            SQLTEXTO = "UPDATE tabci SET situacao = 'D'"
            wEMP = "Desativando"
        ElseIf Opcao = "CAD_CI_REA" Then
            SQLTEXTO = "UPDATE tabci SET situacao = 'A'"
            wEMP = "Reativando"
        End If
        wEMP = wEMP & " Contibuinte Individual"

        SQLTEXTO = SQLTEXTO & " WHERE acesso = " & Str(Acesso_tabCI)
        Call ACCESS_DATASET(SQLTEXTO, "tabci", "folhafix")
        ' The helper below adds the action prefix itself, working it out from Opcao.
        If ERRO <> "E" Then Call ZeroAntes(Acesso_tabCI, 6) : Call Gravacao_TabCI_DESATIVAR_REATIVAR_LOG(CampoZero & " - " & FrmCIx.txtNome.Text)

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Prefixes wLOG with the action that matches Opcao; any other Opcao logs the text unchanged.
    ''' </summary>
    Public Sub Gravacao_TabCI_DESATIVAR_REATIVAR_LOG(ByVal wLOG As String)

        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_TabCI_DESATIVAR_REATIVAR_LOG"

        If Opcao = "CAD_CI_DES" Then
            wLOG = "Desativando Contribuinte Individual  " & wLOG
        End If
        If Opcao = "CAD_CI_REA" Then
            wLOG = "Reativando Contribuinte Individual  " & wLOG
        End If
        Call Gravacao_LOG(wwTimer3x, 0, wLOG)

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Does the same status switch for tabhorario, keyed by Acesso_TabHORA and Opcao CAD_HORA_DES
    ''' or CAD_HORA_REA, and logs the action with the width-6 number.
    ''' </summary>
    Public Sub Gravacao_TabHora_DESATIVAR_REATIVAR()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_TabHORA_DESATIVA_REATIVA"

        Dim wEMP As String = ""

        If Opcao = "CAD_HORA_DES" Then
            SQLTEXTO = "update tabhorario SET situacao = 'D'"
            wEMP = "Desativando"
        ElseIf Opcao = "CAD_HORA_REA" Then
            SQLTEXTO = "update tabhorario SET situacao = 'A'"
            wEMP = "Reativando"
        End If
        wEMP = wEMP & " HORARIO"

        SQLTEXTO = SQLTEXTO & " WHERE acesso = " & Str(Acesso_TabHORA)
        Call ACCESS_DATASET(SQLTEXTO, "tabhorario", "folhafix")
        If ERRO <> "E" Then
            Call ZeroAntes(Acesso_TabHORA, 6)
            Call Gravacao_LOG(wwTimer3x, 0, wEMP & " Numero: " & CampoZero)
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Inserts a new active tabci row from the form, then writes the same name and address tabreg
    ''' records as alteration and, when no 2300 submission exists yet, an initial eSocial entry.
    ''' </summary>
    Public Sub Gravacao_tabci_INCLUSAO()

        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_tabci_INCLUSAO"

        Dim wEMP As String = ""
        Dim wPIS As String = ""
        Dim wCat As String = ""
        Dim wSex As String = ""

        ACCESS_DATABASE_ABRIR_FECHAR("FECHAR")

        If FrmCIx.ChkEmpresa.Checked = True Then
            wEMP = Empresa_Codigo
        Else
            wEMP = "0"
        End If

        '---Tipo de Inscricao do PIS----
        If FrmCIx.chkPIS.Checked = True Then wPIS = "P" Else wPIS = "N"

        '-------------Categoria---------------
        If FrmCIx.chkCat11.Checked = True Then w3 = 11
        If FrmCIx.chkCat13.Checked = True Then w3 = 13
        If FrmCIx.chkCat15.Checked = True Then w3 = 15
        If FrmCIx.chkCat741.Checked = True Then w3 = 741
        wCat = Str(w3)

        If RTrim(FrmCIx.txtCPF.Text) = "" Then FrmCIx.txtCPF.Text = "0"
        If RTrim(FrmCIx.txtPIS.Text) = "" Then FrmCIx.txtPIS.Text = "0"
        If RTrim(FrmCIx.txtCIM.Text) = "" Then FrmCIx.txtCIM.Text = "0"
        If RTrim(FrmCIx.txtCBO.Text) = "" Then FrmCIx.txtCBO.Text = "0"
        If RTrim(FrmCIx.txtDepIR.Text) = "" Then FrmCIx.txtDepIR.Text = "0"

        If mPara1(2) = "S" Then wwsNew(11) = Mid(FrmCIx.lblCC2.Text, 1, 16) Else wwsNew(11) = "001" '---CENTRO DE CUSTO---------

        If mPara1(1) = "S" Then
            '-------FILIAL------------------
            Call Texto_NumeroTotal(Mid(FrmCIx.lblFilial2.Text, 1, 7))
            wwsNew(12) = CampoNumero
        Else
            '--------------------------CNPJ---------
            Call Texto_NumeroTotal(xRow_EMP("cnpj"))
            wwsNew(12) = Mid(CampoNumero, 9, 6)
        End If

        '-----DATA DE CADASTRO------
        Call Texto_NumeroTotal(FrmCIx.txtDataCad.Text)
        wwsNew(21) = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
        '-----DATA DE NASCIMENTO----
        Call Texto_NumeroTotal(FrmCIx.txtDataNasc.Text)
        wwsNew(22) = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)

        If FrmCIx.chkMasculino.Checked = True Then wwsNew(23) = "M"
        If FrmCIx.chkFeminino.Checked = True Then wwsNew(23) = "F"

        wwsNew(24) = Mid(FrmCIx.ListGrauI.Text, 1, 2)

        ' Every value goes in as a quoted string, including categoria, depir, cbo and
        ' grauinstrucao, and situacao starts as 'A'. Unlike alteration, nome is trimmed on both
        ' sides here and CPF, PIS and CIM are not right-trimmed.
        SQLTEXTO = "INSERT INTO tabci (empresa, situacao, nome, cpf, nit_pis, tipoinscpis_nit, cim, categoria, depir, cbo, centrocusto, filial, filialw, datacadastro, datanascimento, sexo, grauinstrucao) VALUES "
        SQLTEXTO = SQLTEXTO & "('" & wEMP & "',"
        SQLTEXTO = SQLTEXTO & "'" & "A" & "',"
        SQLTEXTO = SQLTEXTO & "'" & Replace(Trim(Mid(FrmCIx.txtNome.Text, 1, 40)), "'", "''") & "',"
        SQLTEXTO = SQLTEXTO & "'" & Replace(FrmCIx.txtCPF.Text, "'", "''") & "',"
        SQLTEXTO = SQLTEXTO & "'" & Replace(FrmCIx.txtPIS.Text, "'", "''") & "',"
        SQLTEXTO = SQLTEXTO & "'" & wPIS & "',"
        SQLTEXTO = SQLTEXTO & "'" & Replace(FrmCIx.txtCIM.Text, "'", "''") & "',"
        SQLTEXTO = SQLTEXTO & "'" & wCat & "',"
        SQLTEXTO = SQLTEXTO & "'" & Replace(FrmCIx.txtDepIR.Text, "'", "''") & "',"
        SQLTEXTO = SQLTEXTO & "'" & Replace(FrmCIx.txtCBO.Text, "'", "''") & "',"
        SQLTEXTO = SQLTEXTO & "'" & Replace(wwsNew(11), "'", "''") & "',"
        SQLTEXTO = SQLTEXTO & "'" & wwsNew(12) & "',"
        SQLTEXTO = SQLTEXTO & "'" & wwsNew(12) & "',"
        SQLTEXTO = SQLTEXTO & "'" & wwsNew(21) & "',"
        SQLTEXTO = SQLTEXTO & "'" & wwsNew(22) & "',"
        SQLTEXTO = SQLTEXTO & "'" & wwsNew(23) & "',"
        SQLTEXTO = SQLTEXTO & "'" & Replace(wwsNew(24), "'", "''") & "')"

        Call ACCESS_DATASET(SQLTEXTO, "tabci", "folhafix")
        ' The new row's acesso is found by reading tabci back newest first and taking the top row.
        ' This needs acesso to grow with each insert and no other insert to land between these two
        ' statements.
        SQLTEXTO = "SELECT * FROM tabci ORDER BY acesso DESC"
        Call ACCESS_DATASET(SQLTEXTO, "tabci", "folhafix")
        If xtabci.Rows.Count > 0 Then
            xRow_CI = xtabci.Rows(0)
            Acesso_tabCI = xRow_CI("acesso")
        End If

        If Len(FrmCIx.txtNome.Text) > 40 Then
            wTabReg_Registro = Acesso_tabCI
            wTabReg_Hora = RTrim(Mid(CStr(DateTime.Now), 12, 2) & Mid(CStr(DateTime.Now), 15, 2))
            wTabReg_data1i = FolhaUSU_DataI
            wTabReg_data1f = "0"
            wTabReg_data2i = "0"
            wTabReg_data2f = "0"
            wTabReg_Motivo = 0
            wTabReg_Ref1 = 0
            wTabReg_campotxt16 = "0"
            wTabReg_campotxt24 = "0"
            wTabReg_OP1 = 1
            wTabReg_OP2 = 4
            wTabReg_Comentario = FrmCIx.txtNome.Text
            Call Gravacao_TabREG()
        End If

        '=================FILIAL - ENDERECO ========================
        '--------ENDERECO---------------------------
        '                     62 -156
        '===========================================
        wTabReg_OP1 = 1
        ' No delete is needed before this address record because the contributor is new;
        ' wTabReg_Registro is the acesso just read back.
        wTabReg_OP2 = 62
        wTabReg_Ref1 = 0
        wTabReg_Ref2 = 0
        wTabReg_Ref3 = 0
        wTabReg_campotxt16 = "0"
        wTabReg_campotxt24 = "0"
        wTabReg_Hora = RTrim(Mid(CStr(DateTime.Now), 12, 2) & Mid(CStr(DateTime.Now), 15, 2))
        wTabReg_Registro = Acesso_tabCI
        w1s = RTrim(FrmEnderecox.txtEndereco.Text) & Space(40 - Len(RTrim(FrmEnderecox.txtEndereco.Text)))
        w1s = w1s & RTrim(FrmEnderecox.txtNumero.Text) & Space(6 - Len(RTrim(FrmEnderecox.txtNumero.Text)))
        w1s = w1s & RTrim(FrmEnderecox.txtComplemento.Text) & Space(20 - Len(RTrim(FrmEnderecox.txtComplemento.Text)))
        w1s = w1s & RTrim(Mid(FrmEnderecox.lblBairro1.Text, 1, 6)) & Space(6 - Len(RTrim(Mid(FrmEnderecox.lblBairro1.Text, 1, 6))))
        w1s = w1s & RTrim(Mid(FrmEnderecox.lblCidade1.Text, 1, 6)) & Space(6 - Len(RTrim(Mid(FrmEnderecox.lblCidade1.Text, 1, 6))))
        Call Texto_Numero(FrmEnderecox.txtCEP.Text)
        w1s = w1s & RTrim(CampoNumero) & Space(8 - Len(RTrim(CampoNumero)))
        w1s = w1s & RTrim(FrmEnderecox.txtUF.Text) & Space(2 - Len(RTrim(FrmEnderecox.txtUF.Text)))
        wTabReg_Comentario = w1s
        Call Gravacao_TabREG()

        If ERRO <> "E" Then
            ' wwsNew(1) takes the width-6 form of Acesso_TabDEP and becomes the first argument to
            ' Gravacao_TabeSocial below.
            Call ZeroAntes(Acesso_TabDEP, 6)
            wwsNew(1) = CampoZero
            Call ZeroAntes(Acesso_TabPensao, 8)
            wwsNew(2) = CampoZero
            If FrmCIx.ChkEmpresa.Checked = True Then
                wEMP = "Apenas para Empresa: " & Empresa_Codigo
            Else
                wEMP = ""
            End If
            Call Gravacao_LOG(wwTimer3x, 0, "Inclusao de Contribuinte Indivudual: " & FrmCIx.txtNome.Text & "  CPF: " & FrmCIx.txtCPF.Text & "  " & wEMP)
            ' ww1(2) = 0 after this check means no 2300 record exists for the contributor. Only
            ' then is the initial eSocial ID prepared from the width-6 acesso and the entry
            ' written with "C".
            Call Verifica_eSocial_Remessa_Existe("2300", Acesso_tabCI, "", "", 0, 1)
            If ww1(2) = 0 Then
                Call ZeroAntes(Acesso_tabCI, 6)
                Call Preenche_eSocial_ID_Inicial("2300", CampoZero)
                Call Gravacao_TabeSocial(wwsNew(1), "0", "2300", Acesso_tabCI, "", "I=" & HojeInvertido, "C")
            End If
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

End Module
