' Writes movement rows for the tabcim table from the FrmCImx and FrmCiOx forms, and switches the
' situacao flag of tabdep and tabgrupousu rows. Each routine puts its name into LocalPro at
' ELLocal on entry and steps ELLocal back on exit. Each routine builds its SQL in SQLTEXTO and
' runs it through ACCESS_DATASET with a table and a database name. Form text goes through
' Texto_Numero, read back from CampoNumero, or ZeroAntes, read back from CampoZero. Those shared
' fields are overwritten by every call, so each result is copied out before the next call.
Option Strict Off
Option Explicit On
Partial Module SR_Gravacao
    ''' <summary>
    ''' Updates the tabcim row whose acesso is shown in FrmCImx.lblAcesso from the form's fields,
    ''' then writes a log entry.
    ''' </summary>
    Public Sub Gravacao_tabcim_ALTERACAO()
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_tabcim_ALTERACAO"
        Dim wData As String = ""
        Dim wValor As String = ""
        Dim wHistorico As String = ""
        Dim wPensao As String = ""
        Dim wValorINSS As String = ""
        Dim wValorIRRF As String = ""
        Dim wCCusto As String = ""

        ZeroAntes(Val(FrmCImx.txtData.Text), 2)
        ' The date is the first four characters of FolhaUSU_DataI, then its fifth and sixth, then
        ' the day from ZeroAntes. For example, a FolhaUSU_DataI of "20240301" gives the prefix
        ' "202403".
        wData = Mid(FolhaUSU_DataI, 1, 4) & Mid(FolhaUSU_DataI, 5, 2) & CampoZero

        Texto_Numero(FrmCImx.txtValor.Text)
        wValor = CampoNumero
        Texto_Numero(FrmCImx.txtISS.Text)
        ' wHistorico holds the ISS amount from txtISS and is written to valoriss, not to
        ' historico.
        wHistorico = CampoNumero
        Texto_Numero(FrmCImx.txtPensao.Text)
        wPensao = CampoNumero
        Texto_Numero(FrmCImx.txtINSS.Text)
        wValorINSS = CampoNumero
        Texto_Numero(FrmCImx.txtIRRF.Text)
        wValorIRRF = CampoNumero

        ' Anything Val reads as zero, blanks included, becomes "0", so the unquoted numeric
        ' assignments below always have a token.
        If Val(wData) = 0 Then wData = "0"
        If Val(wValor) = 0 Then wValor = "0"
        If Val(wHistorico) = 0 Then wHistorico = "0"
        If Val(wPensao) = 0 Then wPensao = "0"
        If Val(wValorINSS) = 0 Then wValorINSS = "0"
        If Val(wValorIRRF) = 0 Then wValorIRRF = "0"

        SQLTEXTO = "UPDATE tabcim SET datamov = '" & wData & "', "
        SQLTEXTO = SQLTEXTO & "valor = " & wValor & ", "
        SQLTEXTO = SQLTEXTO & "valoriss = " & wHistorico & ", "
        SQLTEXTO = SQLTEXTO & "valorpensao = " & wPensao & ", "
        SQLTEXTO = SQLTEXTO & "valorinss = " & wValorINSS & ", "
        SQLTEXTO = SQLTEXTO & "valorir = " & wValorIRRF & ", "
        ' Doubling single quotes keeps the typed history inside its SQL string literal.
        SQLTEXTO = SQLTEXTO & "historico = '" & Replace(RTrim(FrmCImx.txtHistorico.Text), "'", "''") & "', "
        ' The cost centre comes from the current xRow_CI record, not from the form; a null one is
        ' stored as '0'.
        If xRow_CI.IsNull("centrocusto") Then
            wCCusto = "0"
        Else
            wCCusto = RTrim(xRow_CI("centrocusto"))
        End If
        SQLTEXTO = SQLTEXTO & "centrocusto = '" & Replace(wCCusto, "'", "''") & "', "
        ' A blank branch field is stored as '0'.
        If RTrim(FrmCImx.txtFilial2.Text) = "" Then
            SQLTEXTO = SQLTEXTO & "filial = '0'"
        Else
            SQLTEXTO = SQLTEXTO & "filial = '" & Replace(RTrim(FrmCImx.txtFilial2.Text), "'", "''") & "'"
        End If

        ' Val turns non-numeric label text into 0. Str puts a leading space before non-negative
        ' numbers, which SQL ignores here.
        SQLTEXTO = SQLTEXTO & " WHERE acesso = " & Str(Val(FrmCImx.lblAcesso.Text))
        ACCESS_DATASET(SQLTEXTO, "tabcim", "FOLHAnnn")
        ' The log names the row by Acesso_tabCIM, through ZeroAntes with width 8, not by the
        ' lblAcesso value used in the WHERE clause.
        ZeroAntes(Acesso_tabCIM, 8)
        wData = "Alteração Mov de CI: Acesso = " & CampoZero
        w1 = 0
        Gravacao_LOG(wwTimer3x, w1, wData)
        ELLocal = ELLocal - 1
        ' Clamping keeps ELLocal from going negative if entries and exits ever fall out of step.
        If ELLocal < 0 Then
            ELLocal = 0
        End If
    End Sub
    ''' <summary>
    ''' Updates only CNPJ, VALOR, VALORINSS and VALORIR on the tabcim row at Acesso_tabCIM, using
    ''' FrmCiOx, then logs the change.
    ''' </summary>
    Public Sub Gravacao_tabciO_Alteracao()
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_tabciO_ALTERACAO"
        Dim wData As String = ""
        Dim wValorINSS As String = ""
        Dim wValorIRRF As String = ""
        Dim wCCusto As String = ""
        ' Blank fields are defaulted to "0" below, so the unquoted SQL never gets an empty
        ' token.
        Texto_Numero(FrmCiOx.txtCNPJ.Text)
        wCCusto = CampoNumero
        Texto_Numero(FrmCiOx.txtValor.Text)
        ' wData holds the amount here, not a date; it fills VALOR.
        wData = CampoNumero
        Texto_Numero(FrmCiOx.txtINSS.Text)
        wValorINSS = CampoNumero
        Texto_Numero(FrmCiOx.txtIRRF.Text)
        wValorIRRF = CampoNumero
        ' Only empty results are replaced, unlike the Val test in the FrmCImx alteration, so a
        ' non-empty zero stays as it is.
        If RTrim(wCCusto) = "" Then wCCusto = "0"
        If RTrim(wData) = "" Then wData = "0"
        If RTrim(wValorINSS) = "" Then wValorINSS = "0"
        If RTrim(wValorIRRF) = "" Then wValorIRRF = "0"
        SQLTEXTO = "UPDATE tabcim SET CNPJ = " & wCCusto & ", "
        SQLTEXTO = SQLTEXTO & "VALOR = " & wData & ", "
        SQLTEXTO = SQLTEXTO & "VALORINSS = " & wValorINSS & ", "
        SQLTEXTO = SQLTEXTO & "VALORIR = " & wValorIRRF
        SQLTEXTO = SQLTEXTO & " WHERE acesso = " & Str(Acesso_tabCIM)
        ACCESS_DATASET(SQLTEXTO, "tabcim", "FOLHAnnn")
        ZeroAntes(Acesso_tabCIM, 8)
        wData = "Alteração Mov de CI Outras Fontes: Acesso = " & CampoZero
        w1 = 0
        Gravacao_LOG(wwTimer3x, w1, wData)
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then
            ELLocal = 0
        End If
    End Sub
    ''' <summary>
    ''' Inserts a new active ('A') tabcim row from FrmCImx and the current xRow_CI record; no log
    ''' entry is written here.
    ''' </summary>
    Public Sub Gravacao_tabcim_INCLUSAO()
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_tabcim_INCLUSAO"
        Dim wData As String = ""
        Dim wValor As String = ""
        Dim wValor2 As String = ""
        Dim wValor3_Pensao As String = ""
        Dim wValor4_INSS As String = ""
        Dim wValor5_IRRF As String = ""
        Dim wCCusto As String = ""
        Dim wFilial As String = ""
        Dim wCPF As String = ""
        ZeroAntes(Val(FrmCImx.txtData.Text), 2)
        ' The date is built the same way as in the alteration: the six-character period prefix
        ' plus the day from txtData.
        wData = Mid(FolhaUSU_DataI, 1, 4) & Mid(FolhaUSU_DataI, 5, 2) & CampoZero
        Texto_Numero(FrmCImx.txtValor.Text)
        wValor = CampoNumero
        If RTrim(wValor) = "" Then
            wValor = "0"
        End If
        Texto_Numero(FrmCImx.txtISS.Text)
        wValor2 = CampoNumero
        If RTrim(wValor2) = "" Then
            wValor2 = "0"
        End If
        Texto_Numero(FrmCImx.txtPensao.Text)
        wValor3_Pensao = CampoNumero
        If RTrim(wValor3_Pensao) = "" Then
            wValor3_Pensao = "0"
        End If
        Texto_Numero(FrmCImx.txtINSS.Text)
        wValor4_INSS = CampoNumero
        If RTrim(wValor4_INSS) = "" Then
            wValor4_INSS = "0"
        End If
        Texto_Numero(FrmCImx.txtIRRF.Text)
        wValor5_IRRF = CampoNumero
        If RTrim(wValor5_IRRF) = "" Then
            wValor5_IRRF = "0"
        End If
        If xRow_CI.IsNull("centrocusto") Then
            wCCusto = "0"
        Else
            wCCusto = RTrim(xRow_CI("centrocusto"))
        End If
        ' The branch depends on the mPara1(1) setting rather than on whether the field is blank:
        ' "N" forces '0'.
        If mPara1(1) = "N" Then
            wFilial = "0"
        Else
            wFilial = Replace(RTrim(FrmCImx.txtFilial2.Text), "'", "''")
        End If
        ' A positive ww1(29) overrides the typed pension with its ZeroAntes form at width 10.
        If ww1(29) > 0 Then
            ZeroAntes(ww1(29), 10)
            wValor3_Pensao = CampoZero
        End If
        wCPF = xRow_CI("cpf")
        SQLTEXTO = "INSERT INTO tabcim (situacao, registro, folha, datamov, valor, valoriss, valorpensao, valorinss, valorir, historico, usuario, cnpj, centrocusto, filial, cpf) VALUES "
        ' Every value, numeric ones too, is quoted. registro is the first six characters of lblCI,
        ' cnpj is fixed at '0', and usuario is AcessoFixo_TabUSU.
        SQLTEXTO = SQLTEXTO & "('A','" & Replace(Mid(FrmCImx.lblCI.Text, 1, 6), "'", "''") & "','" & Str(FolhaUSU) & "','" & wData & "','" & wValor & "','" & wValor2 & "','" & wValor3_Pensao & "','" & wValor4_INSS & "','" & wValor5_IRRF & "','" & Replace(RTrim(FrmCImx.txtHistorico.Text), "'", "''") & "','" & Str(AcessoFixo_TabUSU) & "','0','" & Replace(wCCusto, "'", "''") & "','" & wFilial & "','" & Replace(wCPF, "'", "''") & "')"
        ACCESS_DATASET(SQLTEXTO, "tabcim", "FOLHAnnn")
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then
            ELLocal = 0
        End If
    End Sub
    ''' <summary>
    ''' Inserts an "other sources" row. The day is fixed at "01", ISS and pension are fixed at "0",
    ''' and the history is the literal 'OUTRAS FONTES'.
    ''' </summary>
    Public Sub Gravacao_tabciO_Inclusao()
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_tabciO_INCLUSAO"
        Dim wData As String = ""
        Dim wValor As String = ""
        Dim wValor2 As String = ""
        Dim wValor3_Pensao As String = ""
        Dim wValor4_INSS As String = ""
        Dim wValor5_IRRF As String = ""
        Dim wCCusto As String = ""
        wData = Mid(FolhaUSU_DataI, 1, 4) & Mid(FolhaUSU_DataI, 5, 2) & "01"
        Texto_Numero(FrmCiOx.txtValor.Text)
        wValor = CampoNumero
        wValor2 = "0"
        wValor3_Pensao = "0"
        Texto_Numero(FrmCiOx.txtINSS.Text)
        wValor4_INSS = CampoNumero
        Texto_Numero(FrmCiOx.txtIRRF.Text)
        wValor5_IRRF = CampoNumero
        ' The form CNPJ ends up in the cnpj column, while centrocusto gets a piece of the company
        ' CNPJ below.
        Texto_Numero(FrmCiOx.txtCNPJ.Text)
        wCCusto = CampoNumero
        w1s = RTrim(xRow_EMP("cnpj"))
        ' Takes the last six characters of the company CNPJ. For "12345678000190" (14 characters)
        ' Mid starts at 9 and gives "000190", whose Val of 190 keeps it.
        w1s = Mid(w1s, Len(w1s) - 5, 6)
        If Val(w1s) <= 0 Then
            w1s = "0"
        End If
        SQLTEXTO = "INSERT INTO tabcim (situacao, registro, folha, datamov, valor, valoriss, valorpensao, valorinss, valorir, historico, usuario, cnpj, centrocusto) VALUES "
        SQLTEXTO = SQLTEXTO & "('A','" & Replace(Mid(FrmCiOx.lblCI.Text, 1, 6), "'", "''") & "','" & Str(FolhaUSU) & "','" & wData & "','" & wValor & "','" & wValor2 & "','" & wValor3_Pensao & "','" & wValor4_INSS & "','" & wValor5_IRRF & "','OUTRAS FONTES','" & Str(AcessoFixo_TabUSU) & "','" & Replace(wCCusto, "'", "''") & "','" & Replace(w1s, "'", "''") & "')"
        ACCESS_DATASET(SQLTEXTO, "tabcim", "FOLHAnnn")
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then
            ELLocal = 0
        End If
    End Sub
    Public Sub Gravacao_tabcim_EXCLUSAO()

        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_tabcim_EXCLUSAO"
        ' The movement on FrmCIm (its acesso in lblAcesso, as the alteration identifies it).
        SQLTEXTO = "DELETE FROM tabcim WHERE acesso = ?"
        ' The acesso is passed as a parameter for the ? placeholder instead of being concatenated
        ' into the SQL text. The routine writes no log itself.
        ACCESS_DATASET(SQLTEXTO, "tabcim", "FOLHAnnn", Val(FrmCImx.lblAcesso.Text))
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then
            ELLocal = 0
        End If
        Exit Sub
    End Sub
    ''' <summary>
    ''' Prefixes the log text according to Opcao before handing it to Gravacao_LOG. For any other
    ''' Opcao the text is logged unchanged.
    ''' </summary>
    Public Sub Gravacao_tabcim_Exclusao_LOG(wLOG As String)
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_tabcim_EXCLUSAO_LOG"
        If Opcao = "CI_MOV_EXC" Then
            wLOG = "Exclusao de Movimento de CI = " & wLOG
        End If
        If Opcao = "CI_MOV_OUTRA_EXC" Then
            wLOG = "Exclusao de Movimento de CI outras fontes = " & wLOG
        End If
        Gravacao_LOG(wwTimer3x, 0, wLOG)
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then
            ELLocal = 0
        End If
        Exit Sub
    End Sub
    ''' <summary>
    ''' Sets situacao on the tabdep row at Acesso_TabDEP: 'D' for CAD_DEP_DES and 'A' for
    ''' CAD_DEP_REA.
    ''' </summary>
    Public Sub Gravacao_TabDEP_DESATIVAR_REATIVAR()
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_TabDEP_DESATIVAR_REATIVAR"
        Dim tDesativando As String = ""
        If Opcao = "CAD_DEP_DES" Then
            SQLTEXTO = "UPDATE tabdep SET situacao = 'D'"
            tDesativando = "Desativando"
        ElseIf Opcao = "CAD_DEP_REA" Then
            SQLTEXTO = "UPDATE tabdep SET situacao = 'A'"
            tDesativando = "Reativando"
        End If
        tDesativando = tDesativando & " Dependentes"
        SQLTEXTO = SQLTEXTO & " WHERE acesso = " & Str(Acesso_TabDEP)
        ACCESS_DATASET(SQLTEXTO, "tabdep", "FOLHAnnn")
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then
            ELLocal = 0
        End If
    End Sub
    ''' <summary>
    ''' Does the same as the dependant toggle for the tabgrupousu row at Acesso_TabGrupoUSU.
    ''' </summary>
    Public Sub Gravacao_TabGrupoUSU_DESATIVAR_REATIVAR()
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_TabGrupoUSU_DESATIVAR_REATIVAR"
        Dim tDesativando As String = ""
        If Opcao = "CAD_GRUPOUSU_DES" Then
            SQLTEXTO = "UPDATE tabgrupousu SET situacao = 'D'"
            tDesativando = "Desativando"
        ElseIf Opcao = "CAD_GRUPOUSU_REA" Then
            SQLTEXTO = "UPDATE tabgrupousu SET situacao = 'A'"
            tDesativando = "Reativando"
        End If
        tDesativando = tDesativando & " Grupo de Usuários"
        SQLTEXTO = SQLTEXTO & " WHERE acesso = " & Str(Acesso_TabGrupoUSU)
        ' This table is reached through "folhafix", whereas the other statements in this module
        ' use "FOLHAnnn".
        ACCESS_DATASET(SQLTEXTO, "tabgrupousu", "folhafix")
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then
            ELLocal = 0
        End If
    End Sub
End Module
