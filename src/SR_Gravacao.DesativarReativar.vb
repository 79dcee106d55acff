' Marks rows of several register tables as deactivated ('D') or reactivated ('A') in their
' situacao column, deletes rows of tabtab, and writes matching log lines. Action routines read the
' global Opcao (or TabTab for tabtab) and a global key such as Acesso_TabFUN or wwsNew(90). From
' these they build SQLTEXTO and pass it to ACCESS_DATASET or Gravacao_BANCODADOS. Each _LOG
' companion prefixes the caller's text with an action chosen from the same Opcao or TabTab and
' hands it to Gravacao_LOG, so those globals must still hold their values when it runs. Every
' routine records its name in LocalPro on entry through ELLocal.
Partial Module SR_Gravacao

    Sub Gravacao_TabDEP_DESATIVAR_REATIVAR_LOG(wLOG As String)
        ' ELLocal is a shared depth counter: it is raised before the routine's name is stored in
        ' LocalPro at that depth and lowered at the end, so a routine called from here can store
        ' its own name one slot higher.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_TabDEP_DESATIVAR_REATIVAR_LOG"
        ' Only the two dependant codes add a prefix; any other Opcao logs wLOG unchanged. wLOG is
        ' passed ByVal, so the caller's string is not modified.
        If Opcao = "CAD_DEP_DES" Then wLOG = "Desativando DEPENDENTE(S)  " & wLOG
        If Opcao = "CAD_DEP_REA" Then wLOG = "Reativando DEPENDENTE(S)  " & wLOG
        Gravacao_LOG(wwTimer3x, 0, wLOG)
        ELLocal = ELLocal - 1
        ' Restores ELLocal to its entry value, or to 0 if it entered below zero, so the next entry
        ' stores at slot 1.
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    Sub Gravacao_TabGrupoUSU_DESATIVAR_REATIVAR_LOG(wLOG As String)
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_TabGrupoUSU_DESATIVAR_REATIVAR_LOG"
        If Opcao = "CAD_GRUPOUSU_DES" Then wLOG = "Desativando GRUPO DE USUÁRIOS(S)  " & wLOG
        If Opcao = "CAD_GRUPOUSU_REA" Then wLOG = "Reativando GRUPO DE USUÁRIO(S)  " & wLOG
        Gravacao_LOG(wwTimer3x, 0, wLOG)
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    Sub Gravacao_TabUSU_DESATIVAR_REATIVAR_LOG(wLOG As String)
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_TabUSU_DESATIVAR_REATIVAR_LOG"
        If Opcao = "CAD_USU_DES" Then wLOG = "Desativando USUÁRIOS(S)  " & wLOG
        If Opcao = "CAD_USU_REA" Then wLOG = "Reativando USUÁRIO(S)  " & wLOG
        Gravacao_LOG(wwTimer3x, 0, wLOG)
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    Sub Gravacao_TabFuncao_DESATIVAR_REATIVAR()
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_tabfuncao_DESATIVAR_REATIVAR"
        Dim txt As String = ""
        ' Opcao selects the new situacao: CAD_FUNCAO_DES writes 'D' and CAD_FUNCAO_REA writes 'A'.
        ' The WHERE clause is appended below in either case.
        If Opcao = "CAD_FUNCAO_DES" Then
            SQLTEXTO = "UPDATE tabfuncao SET situacao = 'D'"
            txt = "Desativando"
        ElseIf Opcao = "CAD_FUNCAO_REA" Then
            SQLTEXTO = "UPDATE tabfuncao SET situacao = 'A'"
            txt = "Reativando"
        End If
        txt = txt & " Função"
        ' Str$ puts a leading space before a positive number, so Acesso_TabFUN = 42 yields " WHERE
        ' acesso =  42", which SQL accepts. The key is numeric, so it is not quoted.
        SQLTEXTO = SQLTEXTO & " WHERE acesso = " & Str$(Acesso_TabFUN)
        ACCESS_DATASET(SQLTEXTO, "tabfuncao", "folhafix")
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    Sub Gravacao_TabFuncao_DESATIVAR_REATIVAR_LOG(wLOG As String)
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_tabfuncao_DESATIVAR_REATIVAR_LOG"
        If Opcao = "CAD_FUNCAO_DES" Then wLOG = "Desativando FUNCAO(OES)  " & wLOG
        If Opcao = "CAD_FUNCAO_REA" Then wLOG = "Reativando FUNCAO(OES)  " & wLOG
        Gravacao_LOG(wwTimer3x, 0, wLOG)
        ' wRS(1) is read right after EvitaDUP_CMDVOLTAR_TEXTO_MENU_PRINCIPAL(1), so that call must
        ' run first. Unlike the other _LOG routines, this one also sets the caption of
        ' FrmFuncaox's cmdVoltar button.
        EvitaDUP_CMDVOLTAR_TEXTO_MENU_PRINCIPAL(1)
        FrmFuncaox.cmdVoltar.Text = wRS(1)
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    Sub Gravacao_TabHora_DESATIVAR_REATIVAR_LOG(wLog As String)
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_TabHora_DESATIVAR_REATIVAR_LOG"
        If Opcao = "CAD_HORA_DES" Then wLog = "Desativando HORARIO(S)  " & wLog
        If Opcao = "CAD_HORA_REA" Then wLog = "Reativando HORARIOS(S)  " & wLog
        Gravacao_LOG(wwTimer3x, 0, wLog)
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    Sub Gravacao_TabCC_DESATIVAR_REATIVAR()
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_TabCC_DESATIVAR_REATIVAR"
        Dim txt As String = ""
        If Opcao = "CAD_CC_DES" Then
            SQLTEXTO = "UPDATE tabcc SET situacao = 'D'"
            txt = "Desativando"
        ElseIf Opcao = "CAD_CC_REA" Then
            SQLTEXTO = "UPDATE tabcc SET situacao = 'A'"
            txt = "Reativando"
        End If
        txt = txt & " CENTRO DE CUSTO"
        ' The cost centre is matched on its text codigo taken from wwsNew(90). Single quotes are
        ' doubled, so a code A'1 becomes 'A''1' inside the literal.
        SQLTEXTO = SQLTEXTO & " WHERE codigo = '" & Replace(wwsNew(90), "'", "''") & "'"
        ' This update passes "FOLHAnnn" as the last argument, while the numeric-key tables in this
        ' module pass "folhafix".
        ACCESS_DATASET(SQLTEXTO, "tabcc", "FOLHAnnn")
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    Sub Gravacao_TabCC_DESATIVAR_REATIVAR_LOG(wLOG As String)
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_TabCC_DESATIVAR_REATIVAR_LOG"
        If Opcao = "CAD_CC_DES" Then wLOG = "Desativando CENTRO DE CUSTO(S)  " & wLOG
        If Opcao = "CAD_CC_REA" Then wLOG = "Reativando CENTRO DE CUSTO(S)  " & wLOG
        Gravacao_LOG(wwTimer3x, 0, wLOG)
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    Sub Gravacao_TabSind_DESATIVAR_REATIVAR()
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_TabSind_DESATIVAR_REATIVAR"

        Dim txt As String = ""
        If Opcao = "CAD_SIND_DES" Then
            SQLTEXTO = "UPDATE tabsind SET situacao = 'D'"
            txt = "Desativando"
        ElseIf Opcao = "CAD_SIND_REA" Then
            SQLTEXTO = "UPDATE tabsind SET situacao = 'A'"
            txt = "Reativando"
        End If
        txt = txt & " Sindicato"

        ' Same numeric acesso match as the function table, using Acesso_TabSIND and the same
        ' leading-space Str$ form.
        SQLTEXTO = SQLTEXTO & " WHERE acesso = " & Str$(Acesso_TabSIND)
        ACCESS_DATASET(SQLTEXTO, "tabsind", "folhafix")

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    Sub Gravacao_TabSind_DESATIVAR_REATIVAR_LOG(wLOG As String)
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_TabSind_DESATIVAR_REATIVAR_LOG"

        If Opcao = "CAD_SIND_DES" Then wLOG = "Desativando SINDICATO(S)  " & wLOG
        If Opcao = "CAD_SIND_REA" Then wLOG = "Reativando SINDICATO(S)  " & wLOG
        Gravacao_LOG(wwTimer3x, 0, wLOG)
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    Sub Gravacao_TABTAB_DESATIVAR()
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_TABTAB_DESATIVAR"

        ' The situacao value is fixed to 'D'; TabTab only chooses how the row is located.
        Dim txt As String = "D"

        SQLTEXTO = "UPDATE tabtab SET situacao = '" & txt & "'"

        ' For TabTab 8 the row is found by its text codigo, compared against CampoZero as filled
        ' by ZeroAntes(Acesso_TABTAB, 6). Every other TabTab value matches the numeric acesso
        ' column directly.
        If TabTab = 8 Then
            ZeroAntes(Acesso_TABTAB, 6)
            SQLTEXTO = SQLTEXTO & " WHERE codigo = '" & CampoZero & "'"
        Else
            SQLTEXTO = SQLTEXTO & " WHERE acesso = " & Str$(Acesso_TABTAB)
        End If

        ACCESS_DATASET(SQLTEXTO, "tabtab", "folhafix")

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    Sub Gravacao_TABTAB_EXCLUSAO(wAcesso As Long, wTabela As Integer, wCodigo As String)
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_Gravacao: Gravacao_TABTAB_EXCLUSAO"

        ' A positive wAcesso deletes by acesso and ignores the other arguments. Otherwise a
        ' positive wTabela deletes either every row of that tabela (blank or all-space wCodigo) or
        ' only the row with that trimmed codigo. For example, (0, 3, "X ") gives DELETE FROM
        ' tabtab WHERE (tabela =  3 AND codigo = 'X').
        If wAcesso > 0 Then
            SQLTEXTO = "DELETE FROM tabtab WHERE acesso = " & Str$(wAcesso)
        ElseIf wTabela > 0 Then
            If RTrim(wCodigo) = "" Then
                SQLTEXTO = "DELETE FROM tabtab WHERE tabela = " & Str$(wTabela)
            Else
                SQLTEXTO = "DELETE FROM tabtab WHERE (tabela = " & Str$(wTabela) & " AND codigo = '" & Replace(RTrim(wCodigo), "'", "''") & "')"
            End If
        End If
        ' Deletions go through Gravacao_BANCODADOS, while the situacao updates in this module use
        ' ACCESS_DATASET.
        Gravacao_BANCODADOS(SQLTEXTO, "tabtab", "folhafix")
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Mirror of Gravacao_TABTAB_DESATIVAR writing 'A'. The TabTab 8 codigo rule must stay
    ''' identical in both so the same row is toggled either way.
    ''' </summary>
    Sub Gravacao_TABTAB_REATIVAR()
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_TABTAB_REATIVAR"

        Dim txt As String = "A"

        SQLTEXTO = "UPDATE tabtab SET situacao = '" & txt & "'"

        If TabTab = 8 Then
            ZeroAntes(Acesso_TABTAB, 6)
            SQLTEXTO = SQLTEXTO & " WHERE codigo = '" & CampoZero & "'"
        Else
            SQLTEXTO = SQLTEXTO & " WHERE acesso = " & Str$(Acesso_TABTAB)
        End If

        ACCESS_DATASET(SQLTEXTO, "tabtab", "folhafix")

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    Sub Gravacao_TABTAB_DESATIVAR_LOG(wLOG As String)
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_TABTAB_DESATIVAR_LOG"

        'TabTab  1-cidades 2-bairros 3-motivo aumento 6-feriados 8-compverbas 9-localtrab 10-falta
        If TabTab = 1 Then wLOG = "Desativando CIDADE(S)  " & wLOG
        ' TabTab values without a line here, such as 4, 5 and 7, get no prefix, so wLOG is logged
        ' as given.
        If TabTab = 2 Then wLOG = "Desativando BAIRRO(S)  " & wLOG
        If TabTab = 3 Then wLOG = "Desativando MOTIVO DE AUMENTO  " & wLOG

        If TabTab = 6 Then wLOG = "Desativando FERIADO(S)  " & wLOG
        If TabTab = 8 Then wLOG = "Desativando COMPLEMENTO DE VERBAS  " & wLOG
        If TabTab = 9 Then wLOG = "Desativando LOCAL DE TRABALHO  " & wLOG
        If TabTab = 10 Then wLOG = "Desativando JUSTIFICATIVA DE FALTA  " & wLOG

        Gravacao_LOG(wwTimer3x, 0, wLOG)

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    Sub Gravacao_TABTAB_REATIVAR_LOG(wLOG As String)
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_TABTAB_REATIVAR_LOG"


        'TabTab  1-cidades 2-bairros 3-motivo aumento 6-feriados 8-compverbas 9-localtrab 10-falta
        If TabTab = 1 Then wLOG = "Reativando CIDADE(S)  " & wLOG
        ' These prefixes must stay aligned with the deactivation log's list so both directions
        ' describe the same tabtab kinds.
        If TabTab = 2 Then wLOG = "Reativando BAIRRO(S)  " & wLOG
        If TabTab = 3 Then wLOG = "Reativando MOTIVO DE AUMENTO  " & wLOG

        If TabTab = 6 Then wLOG = "Reativando FERIADO(S)  " & wLOG
        If TabTab = 8 Then wLOG = "Reativando COMPLEMENTO DE VERBAS  " & wLOG
        If TabTab = 9 Then wLOG = "Reativando LOCAL DE TRABALHO  " & wLOG
        If TabTab = 10 Then wLOG = "Reativando JUSTIFICATIVA DE FALTA  " & wLOG

        Gravacao_LOG(wwTimer3x, 0, wLOG)

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub


    Sub Gravacao_TabTOMA_DESATIVAR_REATIVAR()
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_TabTOMA_DESATIVAR_REATIVAR"

        Dim txt As String = ""

        If Opcao = "CAD_TOMA_DES" Then
            SQLTEXTO = "UPDATE tabtoma SET situacao = 'D'"
            txt = "Desativando"
        ElseIf Opcao = "CAD_TOMA_REA" Then
            SQLTEXTO = "UPDATE tabtoma SET situacao = 'A'"
            txt = "Reativando"
        End If
        txt = txt & " Tomadores"

        ' The tomador is identified by the first 14 characters of the selected list line. If
        ' characters 13–14 are " -", the key is 12 characters followed by a separator. For
        ' example, "123456789012 - Name" becomes "123456789012"; otherwise all 14 characters are
        ' kept.
        Dim CNPJ As String = Mid(FrmListx.ListSele.Text, 1, 14)
        If Mid(CNPJ, 13, 2) = " -" Then CNPJ = Mid(CNPJ, 1, 12)

        ' cnpj is compared as quoted text with single quotes doubled, so the key must match the
        ' stored value exactly, including length.
        SQLTEXTO = SQLTEXTO & " where cnpj = '" & Replace(CNPJ, "'", "''") & "'"

        ACCESS_DATASET(SQLTEXTO, "tabtoma", "folhafix")

        txt = "CNPJ/CEI = " & CNPJ

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

    Sub Gravacao_TabTOMA_DESATIVAR_REATIVAR_LOG(wLOG As String)
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_TabTOMA_DESATIVAR_REATIVAR_LOG"

        ' This routine does not read ListSele; the caller supplies the identifying text in wLOG.
        If Opcao = "CAD_TOMA_DES" Then wLOG = "Desativando Tomador  " & wLOG
        If Opcao = "CAD_TOMA_REA" Then wLOG = "Reativando Tomador  " & wLOG
        Gravacao_LOG(wwTimer3x, 0, wLOG)
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
