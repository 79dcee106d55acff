' Writes tabreg history rows and the tabcad columns that follow from them. Callers fill the shared
' wTabReg_* fields and call Gravacao_TabREG to insert a row, or set Acesso_TabREG or campotxt16 to
' update rows in place. Undoing takes two steps: the list routine loads FrmList with the salary
' changes, and once one is picked Gravacao_TABREG_DESFAZER marks it and restores the salary. The
' bank routine builds the account fields from a fixed-column line in wwsNew(1). It either keeps
' one row per paying bank or adds a history row and copies the account into tabcad.
Partial Module SR_Gravacao
    Public Sub Gravacao_TabREG()
        '================================================================================================
        'PASSO 000 - PREPARA SQL
        ''================================================================================================
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_TABREG"

        ' horagravacao is always taken from the clock here, so any hour the caller put in
        ' wTabReg_Hora is replaced. Cutting at positions 12 and 15 assumes a dd/MM/yyyy HH:mm:ss
        ' layout.
        Dim wAgora As String = CStr(Now)
        wTabReg_Hora = RTrim(Mid(wAgora, 12, 2) + Mid(wAgora, 15, 2))

        SQLTEXTO = "INSERT INTO tabreg (datagravacao, horagravacao, usuario, registro, folha, op1, op2, data1i, data1f, data2i, data2f, ref1, ref2, ref3, campotxt16, campotxt24, motivo, os, comentario, empresa, esocial_lote, esocial_recibo) VALUES "

        ' A blank lote becomes "0". A blank recibo becomes a 0 wrapped in double-quote characters,
        ' and those are written as part of the value because the SQL literal itself is delimited
        ' by single quotes.
        If RTrim(wTabReg_esocial_lote) = "" Then
            wTabReg_esocial_lote = "0"
        End If

        If RTrim(wTabReg_esocial_recibo) = "" Then
            wTabReg_esocial_recibo = Chr(34) + "0" + Chr(34)
        End If

        ' Every value is quoted with Chr(39), and numbers pass through Str, which adds a leading
        ' space for non-negative values, so ref1 = 5 is written as " 5". Only campotxt16,
        ' campotxt24 and the comment have their quotes doubled.
        SQLTEXTO = SQLTEXTO + "(" + Chr(39) + HojeInvertido + Chr(39) + ","
        SQLTEXTO = SQLTEXTO + Chr(39) + wTabReg_Hora + Chr(39) + ","
        SQLTEXTO = SQLTEXTO + Chr(39) + Str(AcessoFixo_TabUSU) + Chr(39) + ","
        SQLTEXTO = SQLTEXTO + Chr(39) + Str(wTabReg_Registro) + Chr(39) + ","
        SQLTEXTO = SQLTEXTO + Chr(39) + Str(FolhaUSU) + Chr(39) + ","

        SQLTEXTO = SQLTEXTO + Chr(39) + Str(wTabReg_OP1) + Chr(39) + ","

        SQLTEXTO = SQLTEXTO + Chr(39) + Str(wTabReg_OP2) + Chr(39) + ","
        SQLTEXTO = SQLTEXTO + Chr(39) + wTabReg_data1i + Chr(39) + ","
        SQLTEXTO = SQLTEXTO + Chr(39) + wTabReg_data1f + Chr(39) + ","
        SQLTEXTO = SQLTEXTO + Chr(39) + wTabReg_data2i + Chr(39) + ","
        SQLTEXTO = SQLTEXTO + Chr(39) + wTabReg_data2f + Chr(39) + ","
        SQLTEXTO = SQLTEXTO + Chr(39) + Str(wTabReg_Ref1) + Chr(39) + ","
        SQLTEXTO = SQLTEXTO + Chr(39) + Str(wTabReg_Ref2) + Chr(39) + ","
        SQLTEXTO = SQLTEXTO + Chr(39) + Str(wTabReg_Ref3) + Chr(39) + ","
        SQLTEXTO = SQLTEXTO + Chr(39) + Replace(wTabReg_campotxt16, "'", "''") + Chr(39) + ","
        SQLTEXTO = SQLTEXTO + Chr(39) + Replace(wTabReg_campotxt24, "'", "''") + Chr(39) + ","
        SQLTEXTO = SQLTEXTO + Chr(39) + Str(wTabReg_Motivo) + Chr(39) + ","
        SQLTEXTO = SQLTEXTO + Chr(39) + Str(wTabReg_OS) + Chr(39) + ","
        SQLTEXTO = SQLTEXTO + Chr(39) + Replace(wTabReg_Comentario, "'", "''") + Chr(39) + ","

        SQLTEXTO = SQLTEXTO + Chr(39) + Empresa_Codigo + Chr(39) + ","
        SQLTEXTO = SQLTEXTO + Chr(39) + wTabReg_esocial_lote + Chr(39) + ","
        SQLTEXTO = SQLTEXTO + Chr(39) + wTabReg_esocial_recibo + Chr(39) + ")"

        ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")

        ' Lote and recibo are cleared after each insert, so the next caller gets the defaults
        ' above unless it sets them again. All other wTabReg_* fields keep their values between
        ' calls.
        wTabReg_esocial_lote = ""
        wTabReg_esocial_recibo = ""

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then
            ELLocal = 0
        End If
    End Sub

    ''' <summary>
    ''' Rewrites the existing tabreg row chosen by Acesso_TabREG with today's date, the caller's
    ''' wTabReg_Hora, both text fields and the comment. The row's other columns stay as they were.
    ''' </summary>
    Public Sub Gravacao_TabREG_ContaBanco()
        '================================================================================================
        'PASSO 000 - PREPARA SQL
        ''================================================================================================
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_TabREG_ContaBanco"

        SQLTEXTO = "UPDATE tabreg SET datagravacao = " + Chr(39) + HojeInvertido + Chr(39) + ", horagravacao = " + Chr(39) + wTabReg_Hora + Chr(39) + ""
        SQLTEXTO = SQLTEXTO + ", campotxt16 = " + Chr(39) + Replace(wTabReg_campotxt16, "'", "''") + Chr(39) + ""
        SQLTEXTO = SQLTEXTO + ", campotxt24 = " + Chr(39) + Replace(wTabReg_campotxt24, "'", "''") + Chr(39) + ""
        SQLTEXTO = SQLTEXTO + ", Comentario = " + Chr(39) + Replace(wTabReg_Comentario, "'", "''") + Chr(39) + ""
        SQLTEXTO = SQLTEXTO + " WHERE acesso = " + Str(Acesso_TabREG)
        ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then
            ELLocal = 0
        End If
    End Sub

    ''' <summary>
    ''' 9-4: the changes of the kind of line 5 (1 = salaries) of the employee of line 2 recorded in
    ''' this payroll, in FrmList (Opcao DESFAZER_SALARIO); the one marked is undone by
    ''' Gravacao_TABREG_DESFAZER when the list returns.
    ''' </summary>
    Public Sub Gravacao_TABREG_DESFAZER_Lista()
        If ELselREG = 0 Or Val(Mid(Frm400x.lbl405b.Text, 1, 1)) <> 1 Then
            Call MSGBOX_ROTINA("2000", "Escolha o Funcionário na Linha 2 e o que Desfazer na Linha 5")
            Exit Sub
        End If
        ' The employee key is kept in Acesso_TabCAD because Gravacao_TABREG_DESFAZER reads it
        ' after the list returns.
        Acesso_TabCAD = mselREG(1)
        Opcao = "DESFAZER_SALARIO"
        ' mParaForm configures FrmList: position, size, titles and list kind, with the option code
        ' in slot 20 matching Opcao.
        mParaForm(1) = "CENTRO"
        mParaForm(2) = "*"
        mParaForm(3) = "120"
        mParaForm(4) = "300"
        mParaForm(11) = "Lannelor - Desfazer Ações"
        mParaForm(12) = "Escolha a Alteração de Salário para DESFAZER"
        mParaForm(20) = "DESFAZER_SALARIO"
        mParaForm(41) = "LISTSELE"
        mParaForm(80) = "1"
        mParaForm(82) = "0"
        mParaForm(83) = "0"
        Call LOAD_FrmLIST()
        ' If the employee has no salary change in this payroll, Opcao goes back to the general
        ' DESFAZER mode, message 0500 is shown and the form is not opened.
        If FrmListx.ListSele.Items.Count = 0 Then
            Opcao = "DESFAZER"
            Call MSGBOX_ROTINA("0500", "Alterações de Salário deste Funcionário nesta Folha")
            Exit Sub
        End If
        FrmListx.Show()
        FrmListx.Focus()
    End Sub

    ''' <summary>
    ''' Undoes the salary change selected in FrmList. Its tabreg row gets op1 10005 and data2i set
    ''' to today, tabcad gets the salary held in wwsNew(100), and the action is logged against the
    ''' employee.
    ''' </summary>
    Public Sub Gravacao_TABREG_DESFAZER()
        '================================================================================================
        'PASSO 000 - PREPARA SQL
        ''================================================================================================
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_TABREG_DESFAZER"

        If Val(Mid(Frm400x.lbl405b.Text, 1, 1)) = 1 Then '10005 || DESFAZER || SALÁRIOS:
            ww1(99) = 10005
            wwsNew(99) = "Desfazendo este Registro de Salários"
        End If

        SQLTEXTO = "UPDATE tabreg SET op1 = " + Str(ww1(99))
        SQLTEXTO = SQLTEXTO + ", data2i = " + Chr(39) + HojeInvertido + Chr(39) + ""
        ' Each list line is fixed-width: the tabreg acesso sits in columns 201-208, and the
        ' readable description in the first 100 columns is what goes to the log.
        SQLTEXTO = SQLTEXTO + " WHERE acesso = " + Mid(FrmListx.ListSele.Text, 201, 8)
        ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")

        ' wwsNew(100) must already hold the salary to restore as numeric text, since it is written
        ' unquoted into both salario and salariow.
        SQLTEXTO = "UPDATE tabcad SET salario = " + wwsNew(100) + ", salariow = " + wwsNew(100)
        SQLTEXTO = SQLTEXTO + " WHERE registro = " + Str(Acesso_TabCAD)
        ACCESS_DATASET(SQLTEXTO, "tabcad", "FOLHAnnn")

        wwsNew(101) = wwsNew(99) + ": " + Mid(FrmListx.ListSele.Text, 1, 100)
        Call Gravacao_LOG(wwTimer3x, Acesso_TabCAD, wwsNew(101))

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then
            ELLocal = 0
        End If
    End Sub

    ''' <summary>
    ''' Updates every tabreg row whose campotxt16 equals wTabReg_campotxt16, so that text acts as
    ''' the key of the salary band. Date, the caller's hour, campotxt24 and ref1 are rewritten.
    ''' </summary>
    Public Sub Gravacao_TabREG_FaixaSal_Altera()
        '================================================================================================
        'PASSO 000 - PREPARA SQL
        ''================================================================================================
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_TabREG_FaixaSal_Altera"

        SQLTEXTO = "UPDATE tabreg SET datagravacao = " + Chr(39) + HojeInvertido + Chr(39) + ", horagravacao = " + Chr(39) + wTabReg_Hora + Chr(39) + ", campotxt24 = " + Chr(39) + Replace(wTabReg_campotxt24, "'", "''") + Chr(39) + ", Ref1 = " + Str(wTabReg_Ref1)
        SQLTEXTO = SQLTEXTO + " WHERE campotxt16 = " + Chr(39) + Replace(wTabReg_campotxt16, "'", "''") + Chr(39) + ""
        ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then
            ELLocal = 0
        End If
    End Sub

    ''' <summary>
    ''' Ends a paystub message at the month before the current payroll: the row at Acesso_TabREG
    ''' gets that yyyymm in ref1 and today's date in data1f, and a log line records it. No LocalPro
    ''' trace entry is pushed here.
    ''' </summary>
    Public Sub Gravacao_TabREG_Mensagem_Interromper()
        '================================================================================================
        'PASSO 000 - DEFINE VARIAVEIS
        ''================================================================================================
        Dim Registro_Info As String = " "

        Dim wAnoMesInt As Long

        ' Str(FolhaUSU) starts with a space for a positive value. With a 6-digit yyyymm payroll,
        ' characters 2-5 are the year and 6-7 the month.
        Mes = Val(Mid(Str(FolhaUSU), 6, 2))
        Ano = Val(Mid(Str(FolhaUSU), 2, 4))
        Mes = Mes - 1
        ' In a single-line If, every statement after Then belongs to the If, so the year drops by
        ' one only when month 1 wraps. Example: month 01 gives Mes 0, which becomes month 12 of
        ' the previous year.
        If Mes = 0 Then Mes = 12 : Ano = Ano - 1
        Call ZeroAntes(Mes, 2)
        ' Mid(Str(Ano), 2, 4) skips the leading space; joined with the two-digit month it gives
        ' the yyyymm number.
        wAnoMesInt = Val(Mid(Str(Ano), 2, 4) + CampoZero)

        Registro_Info = Str(Acesso_TabREG)

        ' data1f is concatenated without quotes, so it is written as a number.
        SQLTEXTO = "UPDATE tabreg SET ref1 = " + Str(wAnoMesInt) + ", data1f = " + HojeInvertido
        SQLTEXTO = SQLTEXTO + " WHERE acesso = " + Str(Acesso_TabREG)
        ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")

        Call Gravacao_LOG(wwTimer3x, 0, "Mensagem Contracheque:  Interrupção:  Acesso TabReg = " + Registro_Info)

    End Sub

    ''' <summary>
    ''' Sets motivo on every tabreg row with the given campotxt16: "REATIVAR" gives 0 and
    ''' "DESATIVAR" gives 1, in any letter case.
    ''' </summary>
    Public Sub Gravacao_TabREG_FaixaSal_Ativa_Desativa(Situacao As String)
        '================================================================================================
        'PASSO 000 - PREPARA SQL
        ''================================================================================================
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_TabREG_FaixaSal_Ativa_Desativa"

        Dim xStatus As String = " "

        If UCase(Situacao) = "REATIVAR" Then
            xStatus = "0"
        End If

        If UCase(Situacao) = "DESATIVAR" Then
            xStatus = "1"
        End If

        SQLTEXTO = "UPDATE tabreg SET motivo = " + xStatus
        SQLTEXTO = SQLTEXTO + " WHERE campotxt16 = " + Chr(39) + Replace(wTabReg_campotxt16, "'", "''") + Chr(39) + ""
        ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then
            ELLocal = 0
        End If
    End Sub

    ''' <summary>
    ''' Saves either the company's paying bank (Opcao BANCO_PAGADOR) or an employee's bank account
    ''' (Opcao CAD_FUN_ALT_CONTABANCO). It uses the fixed-column line in wwsNew(1) and the FrmBancox
    ''' fields, then logs the change.
    ''' </summary>
    Public Sub Gravacao_BANCO_Empresa_Funcionario()
        '================================================================================================
        'PASSO 000 - PREPARA SQL
        ''================================================================================================
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "Gravacao: Gravacao_BANCO_Empresa_Funcionario"

        Dim wxBanco As Short
        Dim Registro_Info As String = ""

        ' Ordem_Servico runs first; nOS is read after it into wTabReg_OS.
        Ordem_Servico()

        Registro_Info = Str(Acesso_TabREG)
        ' The bank number is the first three characters of lblBanco2.
        wxBanco = Val(Mid(FrmBancox.lblBanco2.Text, 1, 3))

        Dim wAgora As String = CStr(Now)
        wTabReg_Hora = RTrim(Mid(wAgora, 12, 2) + Mid(wAgora, 15, 2))

        ' The paying bank is a company-level row: registro 0, op1 25 and op2 set to the bank
        ' number. An employee account change is op1 1 and op2 123 under the employee's
        ' Acesso_TabCAD.
        If Opcao = "BANCO_PAGADOR" Then
            wTabReg_Registro = 0
            wTabReg_OP1 = 25
            wTabReg_OP2 = wxBanco
        ElseIf Opcao = "CAD_FUN_ALT_CONTABANCO" Then
            wTabReg_Registro = Acesso_TabCAD
            wTabReg_OP1 = 1
            wTabReg_OP2 = 123
        End If

        wTabReg_data1i = HojeInvertido
        wTabReg_data2i = "0"
        wTabReg_data1f = "0"
        wTabReg_data2f = "0"
        wTabReg_Ref1 = 0
        wTabReg_Ref2 = 0
        wTabReg_Ref3 = 0

        ' wwsNew(1) is read by column: bank 1-3, agency 41-45, agency check digit 47, account type
        ' 60, account 71-82, account check digit 84, second check digit 86. campotxt16 becomes
        ' bank, agency and digit separated by single spaces.
        wTabReg_campotxt16 = Mid(wwsNew(1), 1, 3)
        wTabReg_campotxt16 = wTabReg_campotxt16 + " "
        wTabReg_campotxt16 = wTabReg_campotxt16 + Mid(wwsNew(1), 41, 5)
        wTabReg_campotxt16 = wTabReg_campotxt16 + " "
        wTabReg_campotxt16 = wTabReg_campotxt16 + Mid(wwsNew(1), 47, 1)

        wTabReg_campotxt24 = Mid(wwsNew(1), 60, 1)
        ' When the entry selected in ListOutros starts with 237, the account type is replaced by
        ' 1, 2 or 3 according to the five characters at column 110. Any other value there keeps
        ' the type from column 60.
        If Mid(FrmFun2x.ListOutros.Text, 1, 3) = "237" Then

            If Mid(FrmFun2x.ListOutros.Text, 110, 5) = "07050" Then
                wTabReg_campotxt24 = "1"
            End If

            If Mid(FrmFun2x.ListOutros.Text, 110, 5) = "07038" Then
                wTabReg_campotxt24 = "2"
            End If

            If Mid(FrmFun2x.ListOutros.Text, 110, 5) = "10510" Then
                wTabReg_campotxt24 = "3"
            End If

        Else
            wTabReg_campotxt24 = Mid(wwsNew(1), 60, 1)
        End If

        ' campotxt24 ends as type, account, check digit and second check digit separated by single
        ' spaces. Its first character is reused below for banco_tipoconta.
        wTabReg_campotxt24 = wTabReg_campotxt24 + " "
        wTabReg_campotxt24 = wTabReg_campotxt24 + Mid(wwsNew(1), 71, 12)
        wTabReg_campotxt24 = wTabReg_campotxt24 + " "
        wTabReg_campotxt24 = wTabReg_campotxt24 + Mid(wwsNew(1), 84, 1)
        wTabReg_campotxt24 = wTabReg_campotxt24 + " "
        wTabReg_campotxt24 = wTabReg_campotxt24 + Mid(wwsNew(1), 86, 1)

        wTabReg_Comentario = RTrim(FrmBancox.txtConvenio.Text)
        wTabReg_Motivo = 0
        wTabReg_OS = Str(nOS)
        ' wwsNew(91) keeps a copy of the account line for the tabcad update below.
        wwsNew(91) = wwsNew(1)

        If Opcao = "BANCO_PAGADOR" Then

            ' One row is kept per paying bank: if a registro 0 / op1 25 row for this bank exists
            ' it is updated in place, otherwise a new one is inserted.
            Leitura_TabREG(0, 25, wxBanco, "", "", "", "", "", "", "", "", "", "")

            If xTabREG.Rows.Count > 0 Then
                xRow_REG = xTabREG.Rows(0)
                Acesso_TabREG = xRow_REG.Item("acesso")
                Call Gravacao_TabREG_ContaBanco()
            Else
                Call Gravacao_TabREG()
            End If

        ElseIf Opcao = "CAD_FUN_ALT_CONTABANCO" Then
            Leitura_TabREG(Acesso_TabCAD, 1, 123, "", "", "", "", "", "", "", "", "", "")
            ' An account change always adds a new tabreg row, so earlier accounts remain as
            ' history.
            Call Gravacao_TabREG()

            ' The same values go to the plain columns and to the ones ending in w. A blank second
            ' check digit is stored as "0" in both.
            SQLTEXTO = "UPDATE tabcad SET "
            SQLTEXTO = SQLTEXTO + "banco_numero = " + Chr(39) + Replace(Mid(wwsNew(91), 1, 3), "'", "''") + Chr(39) + ", "
            SQLTEXTO = SQLTEXTO + "banco_agencia = " + Chr(39) + Replace(Mid(wwsNew(91), 41, 5), "'", "''") + Chr(39) + ", "
            SQLTEXTO = SQLTEXTO + "banco_agenciadv = " + Chr(39) + Replace(Mid(wwsNew(91), 47, 1), "'", "''") + Chr(39) + ", "
            SQLTEXTO = SQLTEXTO + "banco_tipoconta = " + Chr(39) + Replace(Mid(wTabReg_campotxt24, 1, 1), "'", "''") + Chr(39) + ", "
            SQLTEXTO = SQLTEXTO + "banco_conta = " + Chr(39) + Replace(Mid(wwsNew(91), 71, 12), "'", "''") + Chr(39) + ", "
            SQLTEXTO = SQLTEXTO + "banco_contadac = " + Chr(39) + Replace(Mid(wwsNew(91), 84, 1), "'", "''") + Chr(39) + ", "
            If RTrim(Mid(wwsNew(91), 86, 1)) = "" Then
                SQLTEXTO = SQLTEXTO + "banco_contac2 = " + Chr(39) + "0" + Chr(39) + ", "
            Else
                SQLTEXTO = SQLTEXTO + "banco_contac2 = " + Chr(39) + Replace(Mid(wwsNew(91), 86, 1), "'", "''") + Chr(39) + ", "
            End If

            SQLTEXTO = SQLTEXTO + "banco_numerow = " + Chr(39) + Replace(Mid(wwsNew(91), 1, 3), "'", "''") + Chr(39) + ", "
            SQLTEXTO = SQLTEXTO + "banco_agenciaw = " + Chr(39) + Replace(Mid(wwsNew(91), 41, 5), "'", "''") + Chr(39) + ", "
            SQLTEXTO = SQLTEXTO + "banco_agenciadvw = " + Chr(39) + Replace(Mid(wwsNew(91), 47, 1), "'", "''") + Chr(39) + ", "
            SQLTEXTO = SQLTEXTO + "banco_tipocontaw = " + Chr(39) + Replace(Mid(wTabReg_campotxt24, 1, 1), "'", "''") + Chr(39) + ", "
            SQLTEXTO = SQLTEXTO + "banco_contaw = " + Chr(39) + Replace(Mid(wwsNew(91), 71, 12), "'", "''") + Chr(39) + ", "
            SQLTEXTO = SQLTEXTO + "banco_contadacw = " + Chr(39) + Replace(Mid(wwsNew(91), 84, 1), "'", "''") + Chr(39) + ", "
            If RTrim(Mid(wwsNew(91), 86, 1)) = "" Then
                SQLTEXTO = SQLTEXTO + "banco_contac2w = " + Chr(39) + "0" + Chr(39) + ""
            Else
                SQLTEXTO = SQLTEXTO + "banco_contac2w = " + Chr(39) + Replace(Mid(wwsNew(91), 86, 1), "'", "''") + Chr(39) + ""
            End If

            SQLTEXTO = SQLTEXTO + " WHERE registro =" + Str(Acesso_TabCAD)
            Call Gravacao_BANCODADOS(SQLTEXTO, "tabcad", "FOLHAnnn")

        End If

        ' The log entry is keyed to 0 for the paying bank and to the employee's Acesso_TabCAD for
        ' an account change.
        If Opcao = "BANCO_PAGADOR" Then
            Call Gravacao_LOG(wwTimer3x, 0, "Banco Pagador:" + RTrim(FrmBancox.lblBanco2.Text) + "  Agencia: " + RTrim(FrmBancox.txtAgencia.Text) + "-" + RTrim(FrmBancox.txtAgenciaDV.Text) + "   Conta: " + RTrim(FrmBancox.txtConta.Text) + "-" + RTrim(FrmBancox.txtContaDAC.Text))
        ElseIf Opcao = "CAD_FUN_ALT_CONTABANCO" Then
            Call Gravacao_LOG(wwTimer3x, Acesso_TabCAD, "Conta Banco:" + RTrim(FrmBancox.lblBanco2.Text) + "  Agencia: " + RTrim(FrmBancox.txtAgencia.Text) + "-" + RTrim(FrmBancox.txtAgenciaDV.Text) + "   Conta: " + RTrim(FrmBancox.txtConta.Text) + "-" + RTrim(FrmBancox.txtContaDAC.Text))
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then
            ELLocal = 0
        End If
    End Sub

End Module
