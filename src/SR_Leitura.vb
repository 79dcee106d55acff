''' <summary>
''' Reads the payroll tables by building SELECT text in Declara.SQLTEXTO and passing it to
''' ACCESS_DATASET, which forwards the query, a table name and a database name to
''' SR_BancoDados_2022. Callers then read the rows from the matching table object in Declara, such
''' as xTabCAD or xTabREG. Most readers push their name onto Declara.LocalPro at depth
''' Declara.ELLocal on entry and pop it on exit. Filters share a flag (p1, work1 or similar) that
''' decides whether the next clause opens with WHERE or AND. Two import routines check a text file
''' or a spreadsheet, list the results, and on confirmation insert rows into tabmov.
''' </summary>
Module SR_Leitura
    Public Sub ACCESS_DATABASE_ABRIR_FECHAR(wAbrir_Fechar As String)

    End Sub


    ''' <summary>
    ''' Runs a query that has no bound values. It passes the SQL text, the name of the table to fill
    ''' and the database name unchanged to SR_BancoDados_2022.Leitura_BANCODADOS_2022.
    ''' </summary>
    Public Sub ACCESS_DATASET_LEITURA(SQLTEXTO As String, wTABELA As String, wBASE As String)
        SR_BancoDados_2022.Leitura_BANCODADOS_2022(SQLTEXTO, wTABELA, wBASE)
    End Sub

    ''' <summary>
    ''' Forwards the same three arguments as ACCESS_DATASET_LEITURA, plus any extra values as the
    ''' wValores array. Every reader in this module reaches the database through here. The base
    ''' argument ("FOLHAnnn", "folhafix" and the others used below) picks the database, and the
    ''' table argument names which rows the caller then reads.
    ''' </summary>
    Public Sub ACCESS_DATASET(SQLTEXTO As String, wTABELA As String, wBASE As String, ParamArray wValores() As Object)
        SR_BancoDados_2022.Leitura_BANCODADOS_2022(SQLTEXTO, wTABELA, wBASE, wValores)
    End Sub

    ''' <summary>
    ''' Reads tabcc rows. A situacao filter, a codigo filter and an ORDER BY are each optional, and
    ''' a blank or "0" argument leaves its clause out.
    ''' </summary>
    Public Sub Leitura_TabCC(wSituacao As String, wCC As String, wClassifica As String)
        ' Pushes this method's name onto the call trail: ELLocal is the depth and LocalPro holds
        ' the name at that depth. The decrement before leaving restores the caller's depth, so
        ' every exit path must reach it.
        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "LEITURA = Leitura_TabCC"

        Dim wCodIni As String = ""

        ' p1 records whether a WHERE has been written, so the codigo clause knows to open with
        ' WHERE or AND. It is a shared Declara field, so it has to be set here, before the clauses
        ' that read it.
        Declara.p1 = 0
        Declara.SQLTEXTO = "SELECT * FROM tabcc"
        If RTrim(wSituacao) <> "" Then
            Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE situacao = '" & wSituacao & "'"
            Declara.p1 = 1
        End If
        wCodIni = "0"
        ' Both a blank code and "0" mean "no code filter". Any other value is compared as text.
        If RTrim(wCC) <> "" And RTrim(wCC) <> "0" Then
            ' codigo is compared as a 16-character value padded with spaces. For example, "A1"
            ' becomes "A1" plus 14 spaces. A code that is already 16 characters or longer is sent
            ' as it is.
            If Len(wCC) < 16 Then
                wCC = RTrim(wCC) & Space(16 - Len(RTrim(wCC)))
            End If
            If Declara.p1 = 0 Then Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE codigo = '" & wCC & "'"
            If Declara.p1 = 1 Then Declara.SQLTEXTO = Declara.SQLTEXTO & " AND codigo = '" & wCC & "'"
        End If
        ' wClassifica is appended as raw ORDER BY text, so it must be a valid column list such as
        ' "codigo". A blank value leaves the order to the database.
        If RTrim(wClassifica) <> "" Then Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY " & wClassifica

        ACCESS_DATASET(Declara.SQLTEXTO, "tabcc", "FOLHAnnn")

        ' Pops the call trail. The clamp keeps the depth at zero or above if a push and its pop
        ' ever get out of step, for example when an early Exit Sub skips a decrement.
        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
    End Sub

    ''' <summary>
    ''' Finds the position of Declara.Acesso_Bairro1 in the mBairros array and leaves it in
    ''' ELselBairro. The result is 0 when the code is not there.
    ''' </summary>
    Public Sub Leitura_Unica_Encontra_BAIRRO()
        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "LEITURA = Leitura_Unica_Encontra_BAIRRO"

        Declara.ELselBairro = 0

        ' The array is filled on first use: ELBairros = 0 means it has not been loaded, so the
        ' first lookup calls Preenche_Matriz_Bairros and later lookups reuse the array. If the
        ' fill produces no entries, each call tries again.
        If Declara.ELBairros = 0 Then Preenche_Matriz_Bairros()

        Dim x As Int16
        ' Linear search from index 1 to ELBairros; the first match wins, so a duplicate code
        ' resolves to the lowest index. Each entry's first six characters go through Val, so an
        ' entry starting "000042" matches the code 42.
        For x = 1 To Declara.ELBairros
            If Declara.Acesso_Bairro1 = Val(Mid(Declara.mBairros(x), 1, 6)) Then
                Declara.ELselBairro = x
                Exit For
            End If
        Next

        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
    End Sub



    ''' <summary>
    ''' Same search as the neighbourhood lookup, but over mCidades and ELCidades, matching
    ''' Declara.Acesso_Cidade1. The index goes to ELselCidade, or 0 when the code is absent.
    ''' </summary>
    Public Sub Leitura_Unica_Encontra_CIDADE()
        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "LEITURA = Leitura_Unica_Encontra_CIDADE"

        Declara.ELselCidade = 0

        ' Loads the city array on first use, when ELCidades is still 0.
        If Declara.ELCidades = 0 Then Preenche_Matriz_Cidades()

        Dim x As Int16
        For x = 1 To Declara.ELCidades
            ' Val of the first six characters turns a stored "000315..." into 315 before comparing
            ' it with the numeric code.
            If Declara.Acesso_Cidade1 = Val(Mid(Declara.mCidades(x), 1, 6)) Then
                Declara.ELselCidade = x
                Exit For
            End If
        Next

        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
    End Sub


    ''' <summary>
    ''' Reads tabci from the "folhafix" database, always ordered by nome. A positive access code
    ''' narrows the read to that row and makes it the current xRow_CI. A code of 0 or below reads
    ''' the whole table.
    ''' </summary>
    Public Sub Leitura_tabci(Acesso_tabci As Long)
        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "LEITURA = Leitura_tabci"

        Declara.SQLTEXTO = "SELECT * FROM tabci"
        If Acesso_tabci > 0 Then
            ' Str puts a leading space before a positive number (Str(25) is " 25"). The space is
            ' harmless in the SQL "acesso =  25".
            Dim wws As String = Str(Acesso_tabci)
            Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE acesso = " & wws
        End If
        Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY nome"

        ACCESS_DATASET(Declara.SQLTEXTO, "tabci", "folhafix")

        ' xRow_CI is replaced only when a specific row was asked for and found. A full-table read,
        ' or a miss, leaves the row an earlier call set.
        If Declara.xtabci.Rows.Count > 0 And Acesso_tabci > 0 Then
            Declara.xRow_CI = Declara.xtabci.Rows(0)
        End If

        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
    End Sub

    ''' <summary>
    ''' Reads tabcim with up to three numeric filters: acesso, registro and folha. A zero or
    ''' negative argument skips its filter. work1 turns to 1 after the first clause, so later
    ''' clauses use AND.
    ''' </summary>
    Public Sub Leitura_tabcim(Acesso_tabcim As Long, Acesso_tabci As Long, wFolha As Long, wClassifica As String)
        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "LEITURA = Leitura_tabcim"

        Declara.SQLTEXTO = "SELECT * FROM tabcim"
        Dim wws As String
        Dim work1 As Int32 = 0
        If Acesso_tabcim > 0 Then
            wws = Str(Acesso_tabcim)
            Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE acesso = " & wws
            work1 = 1
        End If
        If Acesso_tabci > 0 Then
            wws = Str(Acesso_tabci)
            ' For example, Acesso_tabcim 0, Acesso_tabci 15 and wFolha 7 give "SELECT * FROM
            ' tabcim WHERE registro =  15 AND folha =  7".
            If work1 = 0 Then Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE registro = " & wws Else Declara.SQLTEXTO = Declara.SQLTEXTO & " AND registro = " & wws

            work1 = 1
        End If
        If wFolha > 0 Then
            wws = Str(wFolha)
            If work1 = 0 Then Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE folha = " & wws Else Declara.SQLTEXTO = Declara.SQLTEXTO & " AND folha = " & wws
        End If

        ' A blank wClassifica adds no ORDER BY, so the rows come back in the database's own order.
        If Trim(wClassifica) <> "" Then Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY " & wClassifica

        ACCESS_DATASET(Declara.SQLTEXTO, "tabcim", "FOLHAnnn")

        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
    End Sub

    ''' <summary>
    ''' Reads tabdep by acesso and/or registro. Each value is first passed through SubRot.ZeroAntes,
    ''' and the SQL uses the text that call leaves in Declara.CampoZero. Because CampoZero is
    ''' shared, each value is appended before the next ZeroAntes call.
    ''' </summary>
    Public Sub Leitura_TabDEP(wAcesso As Long, wRegistro As Long, wClassifica As String)
        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "LEITURA = Leitura_TabDEP"

        Declara.SQLTEXTO = "SELECT * FROM tabdep"

        Declara.p1 = 0
        If wAcesso > 0 Then
            SubRot.ZeroAntes(wAcesso, 6)
            Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE acesso = " & Declara.CampoZero
            Declara.p1 = 1
        End If
        If wRegistro > 0 Then
            SubRot.ZeroAntes(wRegistro, 8)
            If Declara.p1 = 0 Then Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE registro = " & Declara.CampoZero
            If Declara.p1 = 1 Then Declara.SQLTEXTO = Declara.SQLTEXTO & " AND registro = " & Declara.CampoZero
        End If
        If RTrim(wClassifica) <> "" Then Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY " & wClassifica

        ACCESS_DATASET(Declara.SQLTEXTO, "tabdep", "FOLHAnnn")
        ' Only a lookup by acesso sets xRow_DEP and Acesso_TabDEP, taking them from the first row.
        ' A lookup by registro alone, or one that finds nothing, leaves both as they were.
        If wAcesso > 0 Then
            If Declara.xTabDEP.Rows.Count > 0 Then
                Declara.xRow_DEP = Declara.xTabDEP.Rows(0)
                Declara.Acesso_TabDEP = Declara.xRow_DEP("acesso")
            End If
        End If

        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
    End Sub

    ''' <summary>
    ''' Counts today's tabesocial rows (datacad equals Declara.HojeInvertido) that are not of layout
    ''' 1200, 1210 or 3000 and whose resultado does not begin "1.1.". The count is shown on
    ''' Frm200x's lbleSocial_Pendencias label.
    ''' </summary>
    Public Sub Leitura_TabeSocial_Remessa_Hoje()
        Declara.ELLocal = Declara.ELLocal + 1
        ' The trail entry here is the code "1509_002" rather than the method name, so a trace
        ' shows that code.
        Declara.LocalPro(Declara.ELLocal) = "1509_002"

        Declara.SQLTEXTO = "SELECT * FROM tabesocial"
        Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE datacad = '" & Declara.HojeInvertido & "'"
        ' The parentheses group the three layout tests and the resultado test, so every one of
        ' them is ANDed with the date test.
        Declara.SQLTEXTO = Declara.SQLTEXTO & " AND (layout <> '1200' AND layout <> '1210' AND layout <> '3000'"
        Declara.SQLTEXTO = Declara.SQLTEXTO & " AND resultado NOT LIKE '1.1.%')"
        ACCESS_DATASET(Declara.SQLTEXTO, "tabesocial", "FOLHAnnn")
        ' Any row turns the label red with white text and shows the count. No rows gives a grey
        ' label with black text.
        If Declara.xTabeSocial.Rows.Count > 0 Then
            Declara.Frm200x.lbleSocial_Pendencias.BackColor = Color.Red
            Declara.Frm200x.lbleSocial_Pendencias.ForeColor = Color.White
            Declara.Frm200x.lbleSocial_Pendencias.Text = "Remessas Hoje:" & Str(Declara.xTabeSocial.Rows.Count)
        Else
            Declara.Frm200x.lbleSocial_Pendencias.BackColor = Color.Gainsboro
            Declara.Frm200x.lbleSocial_Pendencias.ForeColor = Color.Black
            Declara.Frm200x.lbleSocial_Pendencias.Text = "Remessas Hoje:  NÃO"
        End If

        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
    End Sub


    ''' <summary>
    ''' Counts tabreg entries with op1 1 and op2 167 whose data1f or data2f equals
    ''' Declara.HojeInvertido, skipping employees whose tabcad situacao is "D". The count is shown
    ''' on Frm200x's lblContratosHoje label.
    ''' </summary>
    Public Sub Leitura_TabREG_Contratos_Hoje()
        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "1509_001"


        ' The processing notice opened here is closed by the call with 0 after both queries, and
        ' db_Flag goes back to 0 at the same point. An early exit added between them must undo
        ' both.
        Declara.db_Flag = 1         '1 = NAO zera a int n_Operadora
        EvitaDUP_Aviso_em_Processamento("1", "Verificando Contratos")

        Declara.SQLTEXTO = "SELECT * FROM tabreg WHERE op1 = 1 AND op2 = 167 AND data1f = '" & Declara.HojeInvertido & "' ORDER BY registro"
        ACCESS_DATASET(Declara.SQLTEXTO, "tabreg", "FOLHAnnn")
        ' p1 accumulates the count across both queries. Leitura_TABCAD_1REG's own code does not
        ' set p1, so the running total survives the lookups inside the loops.
        Declara.p1 = 0
        If Declara.xTabREG.Rows.Count > 0 Then
            ' The loop counter is the shared Declara.z1. Each row's registro is read with
            ' Leitura_TABCAD_1REG. Its situacao test uses xRow_CAD, which that method refreshes
            ' when nTabCAD is 0 and the registro exists.
            For Declara.z1 = 0 To Declara.xTabREG.Rows.Count - 1
                Declara.xRow_REG = Declara.xTabREG.Rows(Declara.z1)
                Leitura_TABCAD_1REG(Declara.xRow_REG("registro"))
                If Declara.xRow_CAD("situacao") <> "D" Then Declara.p1 = Declara.p1 + 1
            Next
        End If

        ' The second query replaces xTabREG with the data2f matches. A registro that has matching
        ' rows in both queries is counted once for each row.
        Declara.SQLTEXTO = "SELECT * FROM tabreg WHERE op1 = 1 AND op2 = 167 AND data2f = '" & Declara.HojeInvertido & "' ORDER BY registro"
        ACCESS_DATASET(Declara.SQLTEXTO, "tabreg", "FOLHAnnn")
        If Declara.xTabREG.Rows.Count > 0 Then
            For Declara.z1 = 0 To Declara.xTabREG.Rows.Count - 1
                Declara.xRow_REG = Declara.xTabREG.Rows(Declara.z1)
                Leitura_TABCAD_1REG(Declara.xRow_REG("registro"))
                If Declara.xRow_CAD("situacao") <> "D" Then Declara.p1 = Declara.p1 + 1
            Next
        End If

        Declara.db_Flag = 0         '0 = ZERA a int n_Operadora

        EvitaDUP_Aviso_em_Processamento(0, "")
        If Declara.p1 > 0 Then
            Declara.Frm200x.lblContratosHoje.BackColor = Color.Red
            Declara.Frm200x.lblContratosHoje.ForeColor = Color.White
            Declara.Frm200x.lblContratosHoje.Text = "Contratos Amanhã:" & Str(Declara.p1)
        Else
            Declara.Frm200x.lblContratosHoje.BackColor = Color.Gainsboro
            Declara.Frm200x.lblContratosHoje.ForeColor = Color.Black
            Declara.Frm200x.lblContratosHoje.Text = "Contratos AMANHÃ = NÃO"
        End If

        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
    End Sub


    ''' <summary>
    ''' Reads tabesocial with six optional filters (id, layout, codigo1, codigo2, folha, flag1) and
    ''' an optional order. Blank, "0" or zero arguments are skipped, and work1 records whether a
    ''' WHERE has been written.
    ''' </summary>
    Public Sub Leitura_TabeSocial(wID As String, wLayout As String, wCodigo1 As Int32, wCodigo2 As String, wFlag1 As String, wFolha As Int32, wCla As String)
        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "LEITURA = Leitura_TabeSocial"

        Dim work1 As Int16 = 0
        Declara.SQLTEXTO = "SELECT * FROM tabesocial"
        If RTrim(wID) <> "" And wID <> "0" Then
            work1 = 1
            ' wID may carry its own operator. If it begins with "LIKE" or "NOT LIKE" in any case,
            ' it is appended verbatim after "id ", so "LIKE '12%'" gives "WHERE id LIKE '12%'".
            ' Any other value is compared with "=" and is not quoted.
            If UCase(Mid(wID, 1, 4)) = "LIKE" Or UCase(Mid(wID, 1, 8)) = "NOT LIKE" Then
                Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE id " & wID
            Else
                Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE id = " & wID
            End If

        End If
        ' A layout of "0" or "0000" counts as no filter, the same as a blank.
        If wLayout <> "" And wLayout <> "0" And wLayout <> "0000" Then
            ' In a single-line If, everything after Else belongs to the Else branch. So ": work1 =
            ' 1" runs only when WHERE is written, and an AND leaves work1 at 1.
            If work1 = 1 Then Declara.SQLTEXTO = Declara.SQLTEXTO & " AND " Else Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE " : work1 = 1
            Declara.SQLTEXTO = Declara.SQLTEXTO & " layout = '" & wLayout & "'"
        End If


        If wCodigo1 <> 0 Then
            If work1 = 1 Then Declara.SQLTEXTO = Declara.SQLTEXTO & " AND " Else Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE " : work1 = 1
            Declara.SQLTEXTO = Declara.SQLTEXTO & " codigo1 = " & Str(wCodigo1)
        End If

        If RTrim(wCodigo2) <> "" And wCodigo2 <> "0" Then
            If work1 = 1 Then Declara.SQLTEXTO = Declara.SQLTEXTO & " AND " Else Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE " : work1 = 1
            Declara.SQLTEXTO = Declara.SQLTEXTO & " codigo2 = '" & wCodigo2 & "'"
        End If

        ' A folha of 0 skips the filter. RTrim turns the number into text first, and VB compares
        ' the result numerically with 0.
        If RTrim(wFolha) <> 0 Then
            If work1 = 1 Then Declara.SQLTEXTO = Declara.SQLTEXTO & " AND " Else Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE " : work1 = 1
            Declara.SQLTEXTO = Declara.SQLTEXTO & " folha = " & Str(wFolha)
        End If

        If RTrim(wFlag1) <> "" Then
            If work1 = 1 Then Declara.SQLTEXTO = Declara.SQLTEXTO & " AND " Else Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE " : work1 = 1
            Declara.SQLTEXTO = Declara.SQLTEXTO & " flag1 = '" & wFlag1 & "'"
        End If

        ' Layouts 1005 and 1020 always sort by codigo2 and then acesso, replacing whatever wCla
        ' the caller passed.
        If wLayout = "1005" Or wLayout = "1020" Then wCla = "codigo2, acesso"

        If Trim(wCla) <> "" Then Declara.SQLTEXTO = Declara.SQLTEXTO & " order by " & wCla

        ACCESS_DATASET(Declara.SQLTEXTO, "tabesocial", "FOLHAnnn")

        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
    End Sub


    ''' <summary>
    ''' Reads tabempresas from "folhafix". A wCodigo of 0 reads every row, and a blank wCla leaves
    ''' the order to the database.
    ''' </summary>
    Public Sub Leitura_TabEmpresas(wCodigo As Int16, wCla As String)
        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "LEITURA = Leitura_TabEmpresa"

        Declara.SQLTEXTO = "SELECT * FROM tabempresas"
        If wCodigo <> 0 Then Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE codigo = " & Str(wCodigo)
        If wCla <> "" Then Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY " & wCla

        ACCESS_DATASET(Declara.SQLTEXTO, "tabempresas", "folhafix")

        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
    End Sub

    ''' <summary>
    ''' Reads tabfilial and always filters on situacao. The value is "A", or "D" when Declara.Opcao
    ''' is "CAD_FILIAL_REA".
    ''' </summary>
    Public Sub Leitura_TabFilial(wCNPJ As String)
        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "LEITURA = Leitura_TabFilial"

        Dim Situacao As String = "A"
        If Declara.Opcao = "CAD_FILIAL_REA" Then Situacao = "D"

        Declara.SQLTEXTO = "SELECT * FROM tabfilial"
        Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE situacao = '" & Situacao & "'"
        ' The shared Declara.Acesso_TabFilial takes precedence over wCNPJ. The CNPJ is used only
        ' when that field is 0 or below and the argument is not blank.
        If Declara.Acesso_TabFilial > 0 Then
            ' Situacao is reused to hold the acesso text because the situation clause has already
            ' been written.
            Situacao = Str(Declara.Acesso_TabFilial)
            Declara.SQLTEXTO = Declara.SQLTEXTO & " AND acesso = " & Situacao
        ElseIf RTrim(wCNPJ) <> "" Then
            Declara.SQLTEXTO = Declara.SQLTEXTO & " AND cnpj = '" & wCNPJ & "'"
        End If
        Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY acesso"

        ACCESS_DATASET(Declara.SQLTEXTO, "tabfilial", "FOLHAnnn")

        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
    End Sub

    ''' <summary>
    ''' Reads tabfix. A positive Acesso_TabFixo selects that one row and ignores every other filter.
    ''' Otherwise each positive or non-blank argument adds a clause, with p1 choosing WHERE or AND.
    ''' Each clause ends with a space because the next clause and the final ORDER BY are appended
    ''' without one.
    ''' </summary>
    Public Sub Leitura_TabFIX(Acesso_TabFixo As Long, wSituacao As String, wReg As Long, wCC As String, wLT As Long, wFuncao As Long, wSindicato As Long, wVerba As Int32, wFolhaI As Long, wFolhaF As Long, wFolhaP As Long, wClassifica As String)
        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "LEITURA = Leitura_TabFIX"

        Dim wWS As String
        Declara.p1 = 0

        Declara.SQLTEXTO = "SELECT * FROM tabfix "
        If Acesso_TabFixo > 0 Then
            wWS = Str(Acesso_TabFixo)
            Declara.SQLTEXTO = Declara.SQLTEXTO & "WHERE acesso = " & wWS

        Else

            If wReg > 0 Then
                Declara.SQLTEXTO = Declara.SQLTEXTO & "WHERE registro = " & Str(wReg) & " "
                Declara.p1 = 1
            End If

            ' Only "A" and "D" filter on situacao. Any other value, blank included, reads both.
            If wSituacao = "A" Then
                If Declara.p1 = 0 Then Declara.SQLTEXTO = Declara.SQLTEXTO & "WHERE situacao = 'A' " Else Declara.SQLTEXTO = Declara.SQLTEXTO & "AND situacao = 'A' "
                Declara.p1 = 1
            ElseIf wSituacao = "D" Then
                If Declara.p1 = 0 Then Declara.SQLTEXTO = Declara.SQLTEXTO & "WHERE situacao = 'D' " Else Declara.SQLTEXTO = Declara.SQLTEXTO & "AND situacao = 'D' "
                Declara.p1 = 1
            End If
            If RTrim(wCC) <> "" Then
                If Declara.p1 = 0 Then Declara.SQLTEXTO = Declara.SQLTEXTO & "WHERE centrocusto = '" & RTrim(wCC) & "' " Else Declara.SQLTEXTO = Declara.SQLTEXTO & "AND centrocusto = '" & RTrim(wCC) & "' "
                Declara.p1 = 1
            End If
            If wLT > 0 Then
                If Declara.p1 = 0 Then Declara.SQLTEXTO = Declara.SQLTEXTO & "WHERE localtrabalho = " & Str(wLT) & " " Else Declara.SQLTEXTO = Declara.SQLTEXTO & "AND localtrabalho = " & Str(wLT) & " "
                Declara.p1 = 1
            End If
            If wFuncao > 0 Then
                If Declara.p1 = 0 Then Declara.SQLTEXTO = Declara.SQLTEXTO & "WHERE funcao = " & Str(wFuncao) & " " Else Declara.SQLTEXTO = Declara.SQLTEXTO & "AND funcao = " & Str(wFuncao) & " "
                Declara.p1 = 1
            End If
            If wSindicato > 0 Then
                If Declara.p1 = 0 Then Declara.SQLTEXTO = Declara.SQLTEXTO & "WHERE sindicato = " & Str(wSindicato) & " " Else Declara.SQLTEXTO = Declara.SQLTEXTO & "AND sindicato = " & Str(wSindicato) & " "
                Declara.p1 = 1
            End If
            If wVerba > 0 Then
                If Declara.p1 = 0 Then Declara.SQLTEXTO = Declara.SQLTEXTO & "WHERE verba = " & Str(wVerba) & " " Else Declara.SQLTEXTO = Declara.SQLTEXTO & "AND verba = " & Str(wVerba) & " "
                Declara.p1 = 1
            End If
            ' wFolhaI keeps rows whose folhai is at or before it. wFolhaF keeps rows whose folhaf
            ' is at or after it or equals 999999. Passing the same folha to both finds rows whose
            ' range covers it: folhai 5 with folhaf 999999 matches a folha of 8.
            If wFolhaI > 0 Then
                If Declara.p1 = 0 Then Declara.SQLTEXTO = Declara.SQLTEXTO & "WHERE folhai <= " & Str(wFolhaI) & " " Else Declara.SQLTEXTO = Declara.SQLTEXTO & "AND folhai <= " & Str(wFolhaI) & " "
                Declara.p1 = 1
            End If
            If wFolhaF > 0 Then
                If Declara.p1 = 0 Then Declara.SQLTEXTO = Declara.SQLTEXTO & "WHERE (folhaf >= " & Str(wFolhaF) & " OR folhaf = 999999)  " Else Declara.SQLTEXTO = Declara.SQLTEXTO & "AND (folhaf >= " & Str(wFolhaF) & " OR folhaf = 999999)  "
                Declara.p1 = 1
            End If
            ' Rows pass when folhaparada is at or before wFolhaP, or when it is zero or negative.
            If wFolhaP > 0 Then
                If Declara.p1 = 0 Then Declara.SQLTEXTO = Declara.SQLTEXTO & "WHERE (folhaparada <= " & Str(wFolhaP) & " OR folhaparada <= 0) " Else Declara.SQLTEXTO = Declara.SQLTEXTO & "AND (folhaparada <= " & Str(wFolhaP) & " OR folhaparada <= 0) "
                Declara.p1 = 1
            End If
        End If
        ' ORDER BY is always appended, so wClassifica must hold a valid column list. A blank value
        ' would leave the statement ending in "ORDER BY ".
        Declara.SQLTEXTO = Declara.SQLTEXTO & "ORDER BY " & wClassifica
        ACCESS_DATASET(Declara.SQLTEXTO, "tabfix", "FOLHAnnn")

        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
    End Sub

    ''' <summary>
    ''' Reads tabfuncao from "folhafix". A positive wFuncao reads one function, and 0 reads all of
    ''' them. The result is left in xRow_Funcao and Acesso_TabFUN.
    ''' </summary>
    Public Sub Leitura_TabFuncao(wFuncao As Int32)
        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "LEITURA = Leitura_tabfuncao"

        Dim wACESSO As String = ""

        ' Acesso_TabFUN is reset first, so it stays 0 unless a row is found below.
        Declara.Acesso_TabFUN = 0
        wACESSO = Str(wFuncao)
        If wFuncao = 0 Then wACESSO = ""

        Declara.SQLTEXTO = "SELECT * FROM tabfuncao"
        If RTrim(wACESSO) <> "" Then Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE acesso = " & wACESSO

        ' A caller-set p1 of 7775 reverses the order to descending acesso. This method does not
        ' reset p1, so a leftover 7775 affects later reads here and in Leitura_TabHora.
        If Declara.p1 = 7775 Then
            Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY acesso DESC"
        Else
            Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY acesso"
        End If
        ACCESS_DATASET(Declara.SQLTEXTO, "tabfuncao", "folhafix")
        ' The first row becomes the current function only for a specific, found code. In every
        ' other case the Else branch replaces xRow_Funcao.
        If Declara.xtabFuncao.Rows.Count > 0 And wFuncao > 0 Then
            Declara.xRow_Funcao = Declara.xtabFuncao.Rows(0)
            Declara.Acesso_TabFUN = Declara.xRow_Funcao("acesso")
        Else
            ' Função 0 (none) or not registered: empty texts and zeros, so the employee's função
            ' prints blank instead of the last one read.
            Declara.xRow_Funcao = Declara.xtabFuncao.NewRow()
            For Each wColuna As DataColumn In Declara.xtabFuncao.Columns
                If wColuna.DataType Is GetType(String) Then Declara.xRow_Funcao(wColuna) = "" Else Declara.xRow_Funcao(wColuna) = 0
            Next
        End If

        ' When Declara.F10CliN is 690 and the function found is 165, Funcao50(165) is given fixed
        ' text, replacing what it held.
        If Declara.F10CliN = 690 And Declara.Acesso_TabFUN = 165 Then
            Declara.Funcao50(Declara.Acesso_TabFUN) = "ELETRICISTA DE MANUTENCAO ELETROELETRONICA"
        End If

        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
    End Sub

    ''' <summary>
    ''' Reads tabhorario from "folhafix", narrowed by Declara.Acesso_TabHORA when it is positive.
    ''' The order is descending acesso when p1 is 7775 and by nome otherwise.
    ''' </summary>
    Public Sub Leitura_TabHora()
        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "LEITURA = Leitura_TabHora"

        Declara.SQLTEXTO = "SELECT * FROM tabhorario"
        If Declara.Acesso_TabHORA > 0 Then
            Dim wACESSO As String = Str(Declara.Acesso_TabHORA)
            Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE acesso = " & wACESSO
        End If
        If Declara.p1 = 7775 Then
            Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY acesso DESC"
        Else
            Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY nome"
        End If
        ACCESS_DATASET(Declara.SQLTEXTO, "tabhorario", "folhafix")
        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
    End Sub

    ''' <summary>
    ''' Reads tablt and always filters on codigo. A blank wLT therefore searches for codigo = ''
    ''' rather than reading the whole table.
    ''' </summary>
    Public Sub Leitura_TabLT(wLT As String)
        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "LEITURA = Leitura_TabLT"

        Dim wCod As String = wLT

        Declara.SQLTEXTO = "SELECT * FROM tablt"
        Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE codigo = '" & wCod & "'"
        Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY codigo"

        ACCESS_DATASET(Declara.SQLTEXTO, "tablt", "FOLHAnnn")

        ' xRow_LT changes only when a row is found. On a miss it keeps the previous one.
        If Declara.xTabLT.Rows.Count > 0 Then Declara.xRow_LT = Declara.xTabLT.Rows(0)

        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
    End Sub

    ''' <summary>
    ''' Reads tablog with optional filters on registro, a datausu range, folha and menu, ordered by
    ''' date, time and acesso. A blank or "0" date or menu skips its clause.
    ''' </summary>
    Public Sub Leitura_TabLOG(wREG As Long, wDataI As String, wDataF As String, wFolha As Int32, wMenu As String)
        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "LEITURA = Leitura_TabLOG"

        Declara.p1 = 0

        Declara.SQLTEXTO = "SELECT * FROM tablog "
        If wREG > 0 Then
            Declara.SQLTEXTO = Declara.SQLTEXTO & "WHERE registro = " & Str(wREG) & " "
            Declara.p1 = 1
        End If


        If wDataI <> "" And wDataI <> "0" Then
            ' The dates are compared as quoted text, so wDataI and wDataF must share datausu's
            ' format for text order to follow date order.
            If Declara.p1 = 0 Then Declara.SQLTEXTO = Declara.SQLTEXTO & "WHERE datausu >= '" & wDataI & "' " Else Declara.SQLTEXTO = Declara.SQLTEXTO & "AND datausu >= '" & wDataI & "' "
            Declara.p1 = 1
        End If
        If wDataF <> "" And wDataF <> "0" Then
            If Declara.p1 = 0 Then Declara.SQLTEXTO = Declara.SQLTEXTO & "WHERE datausu <= '" & wDataF & "' " Else Declara.SQLTEXTO = Declara.SQLTEXTO & "AND datausu <= '" & wDataF & "' "
            Declara.p1 = 1
        End If
        If wFolha <> 0 Then
            If Declara.p1 = 0 Then Declara.SQLTEXTO = Declara.SQLTEXTO & "WHERE folha = " & Str(wFolha) & " " Else Declara.SQLTEXTO = Declara.SQLTEXTO & "AND folha = " & Str(wFolha) & " "
            Declara.p1 = 1
        End If
        ' menu uses <=, so it keeps every menu text that sorts at or before wMenu, not just an
        ' exact match.
        If wMenu <> "" And wMenu <> "0" Then
            If Declara.p1 = 0 Then Declara.SQLTEXTO = Declara.SQLTEXTO & "WHERE menu <= '" & wMenu & "' " Else Declara.SQLTEXTO = Declara.SQLTEXTO & "AND menu <= '" & wMenu & "' "
            Declara.p1 = 1
        End If


        Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY datausu, horausu, acesso"


        ACCESS_DATASET(Declara.SQLTEXTO, "tablog", "FOLHAnnn")

        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
    End Sub

    ''' <summary>
    ''' Loads parameter answers from tabparat into Declara.mPara1, indexed by codigo. A row with
    ''' empresa 0 is generic, and a row whose empresa equals Val(Declara.Empresa_Codigo) is specific
    ''' to the current company. Rows of other companies are ignored.
    ''' </summary>
    Public Sub Leitura_TabParaT(wCodigo As Int32)
        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "LEITURA = Leitura_TabParaT"

        Declara.SQLTEXTO = "SELECT * FROM tabparat "

        Declara.p1 = 0

        If wCodigo > 0 Then
            If Declara.p1 = 0 Then Declara.SQLTEXTO = Declara.SQLTEXTO & "WHERE codigo = " & Str(wCodigo) & " " Else Declara.SQLTEXTO = Declara.SQLTEXTO & "AND codigo <= " & Str(wCodigo) & "' "
        End If


        Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY codigo, empresa"

        ' ERRO is cleared so that only an "E" reported by this read triggers message "0008". The
        ' End statement then stops the whole program.
        Declara.ERRO = ""


        ACCESS_DATASET(Declara.SQLTEXTO, "tabparat", "folhafix")
        If Declara.ERRO = "E" Then
            MSGBOX_ROTINA("0008", "")
            End
        End If

        ' Rows arrive ordered by codigo and then empresa, so a codigo's generic row is written
        ' first and the company row then overwrites it. work1 = 1234567 means a company row has
        ' set this codigo, so later rows for it are skipped. wwCod holds that codigo, and work1
        ' returns to 0 when the codigo changes.
        Dim work1 As Int32 = 0
        Dim wwCod As Int32
        For Declara.z = 0 To Declara.xTabParaT.Rows.Count - 1

            Declara.xRow_PARA = Declara.xTabParaT.Rows(Declara.z)

            ' For example, codigo 6 has rows (empresa 0, "X") and (empresa 3, "Y"), and the
            ' company code is 3. The first row writes "X". The second writes "Y" and sets work1,
            ' so mPara1(6) ends as "Y".
            If wwCod <> Declara.xRow_PARA("codigo") Then
                work1 = 0
            End If
            If Declara.xRow_PARA("empresa") = 0 Or Declara.xRow_PARA("empresa") = Val(Declara.Empresa_Codigo) Then
                If work1 = 0 Then
                    ' SetValue takes the value first and the index second. A codigo outside
                    ' mPara1's bounds makes it throw.
                    Declara.mPara1.SetValue(Declara.xRow_PARA("resposta"), Declara.xRow_PARA("codigo"))
                End If
                If Declara.xRow_PARA("empresa") > 0 Then
                    work1 = 1234567
                    wwCod = Declara.xRow_PARA("codigo")
                End If
            End If

        Next

        ' After the load, a blank entry 6 becomes "0", an entry 20 of "1" becomes "0", and a blank
        ' entry 301 becomes "M".
        If Declara.mPara1(6) = "" Then Declara.mPara1(6) = "0"
        If Declara.mPara1(20) = "1" Then Declara.mPara1(20) = "0"
        If Declara.mPara1(301) = "" Then Declara.mPara1(301) = "M"


        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
    End Sub

    ''' <summary>
    ''' Reads tabresp from "folhafix" and keeps its first row in xRow_RESP. QtdReg1_RESP is set to 1
    ''' when a row exists and 0 otherwise.
    ''' </summary>
    Public Sub Leitura_TabRESP()
        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "LEITURA = Leitura_TabRESP"

        Declara.QtdReg1_Horario = 0
        Declara.SQLTEXTO = "SELECT * FROM tabresp"
        ACCESS_DATASET(Declara.SQLTEXTO, "tabresp", "folhafix")
        If Declara.xTabRESP.Rows.Count > 0 Then
            Declara.xRow_RESP = Declara.xTabRESP.Rows(0)
            Declara.QtdReg1_RESP = 1
        Else
            Declara.QtdReg1_RESP = 0
        End If

        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
    End Sub

    ''' <summary>
    ''' Reads the latest tabreg entry with op1 24 and op2 1, taking acesso in descending order, and
    ''' puts its ref1 into wwsNew(1) through ZeroAntes. Declara.nTabREG is switched to 5 for the
    ''' read, and the rows are taken from xTabREG5.
    ''' </summary>
    Public Sub Leitura_Tabreg5_TipoCaepf()
        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "SRLE_0001"

        ' Declara.k keeps the caller's nTabREG and puts it back at the end. Code run between the
        ' two must not change k; Leitura_TABTOMA, for one, reads k.
        Declara.k = Declara.nTabREG       '       salva ultimo TABREG (para tabreg do CPF)

        Declara.nTabREG = 5
        ' Val("24,") is 24 because Val stops at the comma, so the op1 filter is 24.
        Leitura_TabREG("0", "24,", "1", "", "", "", "", "", "", "", "", "", "acesso desc")
        ' w1 stays 0 when no row is found, so wwsNew(1) gets ZeroAntes's text for 0.
        Declara.w1 = 0
        If Declara.xTabREG5.Rows.Count > 0 Then
            Declara.xRow_REG5 = Declara.xTabREG5.Rows(0)
            Declara.w1 = Declara.xRow_REG5("ref1")
        End If
        SubRot.ZeroAntes(Declara.w1, 1)
        Declara.wwsNew(1) = Declara.CampoZero
        Declara.nTabREG = Declara.k


        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
    End Sub

    ''' <summary>
    ''' Reads tabsind from "folhafix" and always restricts it to situacao 'A'. A positive wAcesso
    ''' narrows the read to one row, and the ORDER BY is optional.
    ''' </summary>
    Public Sub Leitura_TABSIND(wAcesso As Int32, Optional wClassifica As String = "")
        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "LEITURA = Leitura_TABSIND"

        Dim wACESSO1 As String = ""
        Dim wACESSO_Situacao As String = ""

        wACESSO1 = "0"
        wACESSO_Situacao = "A"

        Declara.SQLTEXTO = "SELECT * FROM tabsind"
        Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE situacao = '" & wACESSO_Situacao & "'"
        If wAcesso > 0 Then
            ' The situation variable is reused for the acesso text after its clause has been
            ' written.
            wACESSO_Situacao = Str(wAcesso)
            Declara.SQLTEXTO = Declara.SQLTEXTO & " AND acesso = " & wACESSO_Situacao
        End If
        If RTrim(wClassifica) <> "" Then Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY " & wClassifica

        ACCESS_DATASET(Declara.SQLTEXTO, "tabsind", "folhafix")

        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
    End Sub

    ''' <summary>
    ''' Reads tabtab from "folhafix". A positive Declara.Acesso_TABTAB selects one row. Otherwise a
    ''' positive Declara.TabTab restricts the read to that tabela. wSituacao and the ORDER BY are
    ''' optional.
    ''' </summary>
    Public Sub Leitura_TABTAB(wSituacao As String, wClassifica As String)
        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "LEITURA = Leitura_TABTAB"

        Dim wACESSO As String = ""
        Dim wACESSO1 As String = ""
        wACESSO = Str(Declara.TabTab)

        Declara.SQLTEXTO = "SELECT * FROM tabtab"
        If Declara.Acesso_TABTAB > 0 Then
            wACESSO1 = Str(Declara.Acesso_TABTAB)
            Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE acesso = " & wACESSO1
        Else
            If Declara.TabTab > 0 Then Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE tabela = " & wACESSO
        End If
        ' Only a non-empty wSituacao adds a clause. It uses AND when either the acesso or the
        ' tabela test has already opened the WHERE.
        If RTrim(wSituacao <> "") Then
            wACESSO = RTrim(wSituacao)
            If Declara.Acesso_TABTAB > 0 Or Declara.TabTab > 0 Then Declara.SQLTEXTO = Declara.SQLTEXTO & " AND situacao = '" & wACESSO & "'" Else Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE situacao = '" & wACESSO & "'"
        End If

        ' The neighbourhoods of the city chosen, when the table is listed (a row read by its acesso is
        ' that row, whatever TabTab and city the address screen left).
        If Declara.TabTab = 2 And Declara.Acesso_TABTAB_Cidade > 0 And Declara.Acesso_TABTAB = 0 Then
            ' This AND is safe because TabTab 2 with Acesso_TABTAB 0 has already written "WHERE
            ' tabela = 2". The city code is passed through ZeroAntes and followed by six spaces
            ' before it is compared with codigo.
            SubRot.ZeroAntes(Declara.Acesso_TABTAB_Cidade, 6)
            Declara.SQLTEXTO = Declara.SQLTEXTO & " AND codigo = '" & Declara.CampoZero & Space(6) & "'"
        End If
        If RTrim(wClassifica) <> "" Then Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY " & wClassifica

        ACCESS_DATASET(Declara.SQLTEXTO, "tabtab", "folhafix")

        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
    End Sub

    ''' <summary>
    ''' Reads tabtabx from a separate database. Declara.Acesso_TABTAB selects one row; otherwise
    ''' Declara.TabTab restricts the tabela, with optional nome and codigo tests. TabTab 603 also
    ''' drops rows with situacao 'D'.
    ''' </summary>
    Public Sub Leitura_TabTABx(wNome As String, wCodigo As String, wClassifica As String)
        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "LEITURA = Leitura_TABTABx"

        Dim wACESSO As String = ""
        Dim wACESSO1 As String = ""
        wACESSO = Str(Declara.TabTab)

        Declara.SQLTEXTO = "SELECT * FROM tabtabx"
        If Declara.Acesso_TABTAB > 0 Then
            wACESSO1 = Str(Declara.Acesso_TABTAB)
            Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE acesso = " & wACESSO1
        Else
            ' TabTab is a number used as a condition, so any nonzero value, even a negative one,
            ' counts as true.
            If Declara.TabTab Then
                Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE tabela = " & wACESSO
                If RTrim(wNome) <> "" Then Declara.SQLTEXTO = Declara.SQLTEXTO & " AND nome = '" & wNome & "'"
                If RTrim(wCodigo) <> "" Then Declara.SQLTEXTO = Declara.SQLTEXTO & " AND codigo = '" & wCodigo & "'"
            Else
                If RTrim(wNome) <> "" Then Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE nome = '" & wNome & "'"
                If RTrim(wCodigo) <> "" Then Declara.SQLTEXTO = Declara.SQLTEXTO & " AND codigo = '" & wCodigo & "'"
            End If
        End If

        ' An AND is valid here because TabTab 603 is nonzero, so either "WHERE acesso" or "WHERE
        ' tabela" has already been written.
        If Declara.TabTab = 603 Then Declara.SQLTEXTO = Declara.SQLTEXTO & " AND situacao <> 'D'"

        If RTrim(wClassifica) <> "" Then Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY " & wClassifica

        ' If the read throws, ERRO becomes "E" and the exception text is shown with the SQL as the
        ' box title. The method then carries on, so callers should check ERRO.
        Try
            ACCESS_DATASET(Declara.SQLTEXTO, "tabtabx", "Lannelorx")
        Catch ex As Exception
            Declara.ERRO = "E"
            MsgBox(ex.Message, vbCritical, Declara.SQLTEXTO)

        Finally

        End Try

        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
    End Sub

    ''' <summary>
    ''' Reads tabgrupousu from "folhafix". Declara.Acesso_TabGrupoUSU, when positive, selects one
    ''' row and the situation filter is skipped. The order is optional.
    ''' </summary>
    Public Sub Leitura_TABGRUPOUSU(wSituacao As String, wCLA As String)
        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "LEITURA = Leitura_TABGrupoUSU"

        Declara.SQLTEXTO = "SELECT * FROM tabgrupousu"
        If Declara.Acesso_TabGrupoUSU > 0 Then
            Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE acesso = " & Str(Declara.Acesso_TabGrupoUSU)
        Else
            If wSituacao <> "" Then Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE situacao = '" & wSituacao & "'"
        End If
        If wCLA <> "" Then Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY " & wCLA


        ACCESS_DATASET(Declara.SQLTEXTO, "tabgrupousu", "folhafix")


        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
    End Sub

    ''' <summary>
    ''' Reads tabtoma ordered by nome, optionally by CNPJ. A positive wEmpresa adds rows of company
    ''' 0 or of Declara.Empresa_Codigo. Only the sign of wEmpresa is tested; the value written into
    ''' the SQL is Empresa_Codigo.
    ''' </summary>
    Public Sub Leitura_TABTOMA(wEmpresa As Int64, wCNPJ As String)
        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "LEITURA = Leitura_TABTOMA"

        Declara.ERRO = ""
        Declara.SQLTEXTO = "SELECT * FROM tabtoma"
        If RTrim(wCNPJ) <> "" And RTrim(wCNPJ) <> "0" Then
            Declara.SQLTEXTO = Declara.SQLTEXTO & " where cnpj = '" & wCNPJ & "'"
            If wEmpresa > 0 Then Declara.SQLTEXTO = Declara.SQLTEXTO & " AND (empresa = 0 OR EMPRESA = " & Declara.Empresa_Codigo & ")"
        Else
            If wEmpresa > 0 Then Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE (empresa = 0 OR EMPRESA = " & Declara.Empresa_Codigo & ")"
        End If
        Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY nome"

        ACCESS_DATASET(Declara.SQLTEXTO, "tabtoma", "folhafix")

        ' ELToma restarts at 0. The mTOMA list of "cnpj - nome" entries is built only when the
        ' read raised no error, Val(wCNPJ) is 0 and Declara.k is not 1000. A blank CNPJ gives a
        ' Val of 0, so a full read fills the list.
        Declara.ELToma = 0
        If Declara.ERRO <> "E" And Val(wCNPJ) = 0 And Declara.k <> 1000 Then
            ' Uses the shared loop counter Declara.z1, which any caller looping on z1 must not be
            ' relying on across this call.
            For Declara.z1 = 0 To Declara.xTabTOMA.Rows.Count - 1
                Declara.xRow_TOMA = Declara.xTabTOMA.Rows(Declara.z1)
                Declara.ELToma = Declara.ELToma + 1
                Declara.mTOMA(Declara.ELToma) = Declara.xRow_TOMA("cnpj") + " - " + Declara.xRow_TOMA("nome")
            Next
        End If

        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
    End Sub

    ''' <summary>
    ''' Reads tabusuario from "folhafix" by an optional acesso and order. ELusu is set to the row
    ''' count minus one, the last row index: 3 rows give 2, and no rows give -1.
    ''' </summary>
    Public Sub Leitura_TABUSUARIO(wUSU As Long, wCLA As String)
        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "LEITURA = Leitura_TABUSUARIO"

        Declara.SQLTEXTO = "SELECT * FROM tabusuario"
        If wUSU > 0 Then Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE acesso = " & Str(wUSU)
        If wCLA <> "" Then Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY " & wCLA

        ACCESS_DATASET(Declara.SQLTEXTO, "tabusuario", "folhafix")

        Declara.ELusu = Declara.xTabUSU.Rows.Count - 1

        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
    End Sub

    ''' <summary>
    ''' Reads tabbanco ordered by banco_nome. An nBanco of 0 lists every bank, and any other value
    ''' selects that banco_numero.
    ''' </summary>
    Public Sub Leitura_TABBANCO(nBanco As Int16)
        '       LEITURA DA TABELA DE Bancos

        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "LEITURA = Leitura_TABBANCO"

        Declara.SQLTEXTO = "SELECT * FROM tabbanco"
        If nBanco <> 0 Then Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE banco_numero = " & Str(nBanco)

        Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY banco_nome"

        ACCESS_DATASET(Declara.SQLTEXTO, "tabbanco", "Lannelorx")

        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
    End Sub

    Public Sub Leitura_PontoMais_Antigo_NAO_USADO(wLayout As Int16)


    End Sub

    ''' <summary>
    ''' Imports a fixed-width text file named in Frm400x.lbl405b in two passes. The first checks
    ''' each line against the company CNPJ, tabcad and the tabmov rows already in this folha, then
    ''' lists it with warnings and errors. After confirmation, the second pass reopens the file and
    ''' inserts one tabmov row per matching line. Columns 1-14 hold the CNPJ, 15-20 the registro,
    ''' 21-24 the verba and 25-34 the value.
    ''' </summary>
    Public Sub Leitura_PontoMais()
        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "Gravacao: Leitura_PontoMais"

        Dim FileInfo1 As System.IO.FileInfo
        Dim wArq As String = ""
        Dim wAv As Int16 = 0
        Dim wEr As Int16 = 0
        Dim wLinhas As Int16
        Dim wMat2 As String = ""
        Dim wMat1 As String = ""
        Dim x1 As String = ""
        Dim wverba1 As String = ""
        Dim wIDENTIFICA As Int32 = 0
        Dim wZero1 As Int16 = 0
        Dim wREGISTRO As Int16 = 0
        Dim wAval As Int16 = 0
        Dim wEr1 As Int16 = 0
        Dim wAvals(9) As String
        Dim wErros(9) As String
        Dim i As Int32 = 0
        Dim wValor1r As String
        Dim wCPF As String
        Dim Work1 As Int32 = 0
        Dim StreamReaderx As System.IO.StreamReader
        Dim wTotal As Int16


        '       ABRE O ARQUIVO "ponto" e lê os dados

        wArq = Declara.Frm400x.lbl405b.Text
        If System.IO.File.Exists(wArq) Then
            FileClose(38)
            FileInfo1 = My.Computer.FileSystem.GetFileInfo(wArq)
        Else
            ' A missing file shows message "0033" with its path. Exit Sub skips the normal pop at
            ' the end, so the trail is popped here by hand.
            MSGBOX_ROTINA("0033", wArq)
            Declara.ELLocal = Declara.ELLocal - 1                           '  CONTADOR do CALL STACK
            If Declara.ELLocal < 0 Then Declara.ELLocal = 0
            Exit Sub
        End If

        StreamReaderx = My.Computer.FileSystem.OpenTextFileReader(wArq)

        ' wLinhas takes Len(Declara.PontoMais), and wTotal divides the file length by it and
        ' subtracts one to size the progress bar. A 4000-byte file with wLinhas 100 gives 39.
        wLinhas = Len(Declara.PontoMais)
        x1 = (FileLen(wArq)) / wLinhas - 1
        wTotal = (FileLen(wArq)) / wLinhas - 1

        Declara.Cabec0 = 0
        Declara.Cabec1 = "Listagem da IMPORTAÇÃO do PONTO MAIS"
        Declara.Cabec2 = "Empresa   Mes/Ano   REGISTRO  NOME-----------------------------               VERBA     QUANTIDADE"
        Declara.Cabec3 = "*"

        '---------------------------------------------------------------------------------------------------------------------------------------------------
        '---------------------------------------------------------------------------------------------------------------------------------------------------
        If RTrim(Declara.mVerbas(1)) = "" Then Preenche_Matriz_TabVERBA()

        '---------------------------------------------------------------------------------------------------------------------------------------------------
        '---------------------------------------------------------------------------------------------------------------------------------------------------
        'LEITURA DA TABMOV
        Leitura_TABMOV(0, 0, 0, Declara.FolhaUSU, Declara.FolhaUSU, 0, Declara.FolhaUSU_Tipo, 0, "", -1, "acesso")


        Declara.ELCAD = 0
        ' ELCAD is reset before the employee selection array is refilled with the "501" choice.
        SR_Preenche.Preenche_Matriz_TABCAD_Selecionando("501")

        '---------------------------------------------------------------------------------------------------------------------------------------------------
        '---------------------------------------------------------------------------------------------------------------------------------------------------
        SubRot.Pbar1_Prepara(wTotal)
        While Not StreamReaderx.EndOfStream
            SubRot.Pbar1_Rotina()

            '---------------------------------------------------------------------------------------------------------------------------------------------------
            '---------------------------------------------------------------------------------------------------------------------------------------------------
            '       LÊ 1 Linha do arquivo
            Declara.PontoMais.RegImporta = StreamReaderx.ReadLine()
            ' wREGISTRO counts the lines read, and its ZeroAntes text in wwsNew(12) labels every
            ' warning and error. It is Int16, so a file over 32767 lines overflows it.
            wREGISTRO = wREGISTRO + 1
            SubRot.ZeroAntes(wREGISTRO, 4)
            Declara.wwsNew(12) = Declara.CampoZero

            '---------------------------------------------------------------------------------------------------------------------------------------------------
            '---------------------------------------------------------------------------------------------------------------------------------------------------
            '       Obtém e carrega - 1 registro - da tabela TABCAD

            '       TESTA o CNPJ 
            wCPF = Mid(Declara.PontoMais.RegImporta, 1, 14)
            ' A line whose first 14 characters differ from the company's cnpj in xRow_EMP is
            ' skipped without a listing line or an error.
            wZero1 = 1
            If wCPF <> Declara.xRow_EMP("cnpj") Then
                wZero1 = 0
            End If

            If wZero1 = 1 Then

                '       OBTÉM A MATRÍCULA DO FUNCIONÁRIO
                Declara.Acesso_TabCAD = Val(Mid(Declara.PontoMais.RegImporta, 15, 6))   '    REGISTRO DO FUNCIONÁRIO
                ' Val of the six registro characters turns "000123" into 123, the registro looked
                ' up in tabcad.
                Leitura_TABCAD_1REG(Declara.Acesso_TabCAD)

                ' An unknown registro is recorded as an error only while Declara.OK is 0. OK is
                ' set later in this method, so here it holds whatever an earlier step left.
                If Declara.xTabCAD.Rows.Count = 0 Then
                    SubRot.ZeroAntes(wREGISTRO, 4)
                    Declara.wwsNew(12) = Declara.CampoZero
                    If Declara.OK = 0 Then
                        wEr1 = wEr1 + 1
                        ' wErros starts with slots 0 to 9 and grows one slot at a time. Counting
                        ' starts at 1, so slot 0 is never filled.
                        If wEr1 > UBound(wErros) Then ReDim Preserve wErros(wEr1)
                        wErros(wEr1) = "Linha = " & Declara.wwsNew(12) & ": MATRICULA DO FUNCIONÁRIO NÃO EXISTE"
                    End If
                Else
                    Declara.xRow_CAD = Declara.xTabCAD.Rows(0)
                    wverba1 = Mid(Declara.PontoMais.RegImporta, 21, 4)
                    wIDENTIFICA = "0"

                    ' The ten value characters go through Texto_NumeroTotal, and its result is
                    ' taken from Declara.CampoNumero.
                    wValor1r = Mid(Declara.PontoMais.RegImporta, 25, 10)
                    SubRot.Texto_NumeroTotal(wValor1r)
                    wValor1r = Declara.CampoNumero

                    ' A dismissed employee whose datademissao is at or before the folha's end date
                    ' only gives a warning. The line is still listed and, in the second pass,
                    ' inserted.
                    If Declara.xRow_CAD("situacao") = "D" Then
                        If Declara.xRow_CAD("datademissao") <= Declara.FolhaUSU_DataF Then
                            wAval = wAval + 1
                            If wAval > UBound(wAvals) Then ReDim Preserve wAvals(wAval)
                            SubRot.BarraData(Declara.xRow_CAD("datademissao"), "I")
                            wAvals(wAval) = "Linha = " & Declara.wwsNew(12) & ": FUNCIONÁRIO DEMITIDO EM " & Declara.wd
                        End If
                    End If
                    ' An admission on or after the folha's end date is an error. The date shown
                    ' comes from SubRot.BarraData through Declara.wd.
                    If Declara.xRow_CAD("dataadmissao") >= Declara.FolhaUSU_DataF Then
                        wEr1 = wEr1 + 1
                        If wEr1 > UBound(wErros) Then ReDim Preserve wErros(wEr1)
                        SubRot.BarraData(Declara.xRow_CAD("dataadmissao"), "I")
                        wErros(wEr1) = "Linha = " & Declara.wwsNew(12) & ": FUNCIONÁRIO ADMITIDO EM " & Declara.wd & " - Após esta Folha"
                    End If

                    ' Scans the tabmov rows loaded above for the same registro, verba and
                    ' folhaseq. The first match records one error for this line and stops the
                    ' scan.
                    For Work1 = 0 To Declara.xTabMOV.Rows.Count - 1
                        Declara.xRow_MOV = Declara.xTabMOV.Rows(Work1)

                        If Declara.xRow_MOV("registro") = Declara.xRow_CAD("registro") And Declara.xRow_MOV("verba") = Val(wverba1) And Declara.xRow_MOV("folhaseq") = Declara.FolhaUSU_SEQ Then
                            wEr1 = wEr1 + 1
                            If wEr1 > UBound(wErros) Then ReDim Preserve wErros(wEr1)
                            SubRot.ZeroAntes(Declara.xRow_MOV("registro"), 6)
                            wErros(wEr1) = "Linha = " & Declara.wwsNew(12) & ": VERBA JÁ DIGITADA VIA MOVIMENTO - Funcionário: " & Declara.CampoZero & " - Verba: " & Str(Declara.xRow_MOV("verba"))
                            Exit For
                        End If
                    Next


                    SubRot.ZeroAntes(Declara.xRow_CAD("registro"), 6)
                    SubRot.PONTUA(Val(wValor1r), 2)

                    ' The period shows characters 5-6 of FolhaUSU_DataF, a slash, and characters
                    ' 1-4.
                    wMat2 = Mid(Declara.FolhaUSU_DataF, 5, 2)
                    wMat1 = Mid(Declara.FolhaUSU_DataF, 1, 4)
                    ' wwsNew(1) is copied to wwsNew(10) before
                    ' EvitaDUP_Linha_Matricula_Situacao_Nome runs. The listing then uses
                    ' wwsNew(10) as the quantity column and wwsNew(1) as the employee column, so
                    ' the two steps must stay in this order.
                    Declara.wwsNew(10) = Declara.wwsNew(1)
                    SR_EvitaDUP.EvitaDUP_Linha_Matricula_Situacao_Nome("S", "N")
                    Declara.wwsNew(11) = ""
                    If Declara.xRow_CAD("situacao") = "D" Then Declara.wwsNew(11) = "  <<-- DEMITIDO"

                    '       GERA LINHA DE DETALHE PARA LISTAGEM
                    SR_Print.Nova_Linha()
                    ' The detail line is 10 spaces, the period, the employee text padded to 60,
                    ' the verba, the quantity right-aligned in 10 and the dismissal flag. Space
                    ' throws on a negative count, so employee text over 60 characters or a
                    ' quantity over 10 stops the import.
                    Declara.mLinhas(Declara.ELmLinhas) = Space(10) & wMat2 & "/" & wMat1 & "  " & Trim(Declara.wwsNew(1)) & Space(60 - Len(Trim(Declara.wwsNew(1)))) & wverba1 & "   " & Space(10 - Len(Declara.wwsNew(10))) & Declara.wwsNew(10) & "  " & Declara.wwsNew(11)

                End If

            End If

        End While
        StreamReaderx.Close()
        '---------------------------------------------------------------------------------------------------------------------------------------------------
        '---------------------------------------------------------------------------------------------------------------------------------------------------
        '       AVISOS e ERROS --- DEPOIS DO processamento do arquivo
        '---------------------------------------------------------------------------------------------------------------------------------------------------
        '---------------------------------------------------------------------------------------------------------------------------------------------------

        If wAval > 0 Then
            wAv = wAv + 1
            For i = 1 To wAval
                SR_Print.Nova_Linha()
                Declara.mLinhas(Declara.ELmLinhas) = Space(10) & "AVISOS: " & wAvals(i)

            Next i
        End If

        If wEr1 > 0 Then
            wEr = wEr + 1
            For i = 1 To wEr1
                SR_Print.Nova_Linha()
                Declara.mLinhas(Declara.ELmLinhas) = Space(10) & "ERRO: " & wErros(i)
            Next i
        End If
        '---------------------------------------------------------------------------------------------------------------------------------------------------
        '---------------------------------------------------------------------------------------------------------------------------------------------------
        '       AVISA INCONSISTÊNCIAS
        '---------------------------------------------------------------------------------------------------------------------------------------------------
        '---------------------------------------------------------------------------------------------------------------------------------------------------
        If wAv > 0 Then
            MsgBox("Localizamos " & Str(wAv) & " AVISO(S) neste Arquivo.  Verifique a Listagem", vbInformation, "Mensagem 10334:  IMPORTANDO COMISSÃO PELO CPF")
        End If

        ' OK decides whether the insert pass may run. After errors, Yes keeps it at 1. No leaves
        ' it at 0 and only the listing is shown.
        Declara.OK = 1
        If wEr > 0 Then
            Declara.OK = 0
            Declara.Resposta = MsgBox("Localizamos " & Str(wEr) & " ERRO(S) neste Arquivo.  Verifique a Listagem", vbInformation + vbYesNo, "Mensagem 10334:  IMPORTAR ASSIM MESMO?")
            If Declara.Resposta <> vbYes Then
                SR_Preenche.Preenche_FrmPrint(0, 0, "", "", "", "", "")
                Declara.FrmPRINTx.Text = "Lannelor - Importação do Movimento"
            Else
                ' Continua com o pROCESSAMENTO
                Declara.OK = 1
            End If

        End If

        If Declara.OK = 1 Then

            '---------------------------------------------------------------------------------------------------------------------------------------------------
            '---------------------------------------------------------------------------------------------------------------------------------------------------
            '---------------------------------------------------------------------------------------------------------------------------------------------------
            '       SEM ERROS as INFORMAÇÕES SÃO GRAVADAS
            '       LÊ ESTE ARQUIVO, gravando os dados no MOVIMENTO
            '---------------------------------------------------------------------------------------------------------------------------------------------------
            '---------------------------------------------------------------------------------------------------------------------------------------------------
            If Declara.Frm400x.chk406.Checked = True Then
                Declara.Resposta = MsgBox("Arquivo de Importação PONTOMAIS SEM ERROS" + vbLf + vbLf + "Recomendamos CONFERIR a LISTAGEM antes.  VOCÊ JÁ CONFERIU?", vbQuestion + vbYesNo + vbDefaultButton2, "Mensagem 10332: ARQUIVO DE IMPORTAÇÃO SEM ERROS")
                If Declara.Resposta <> vbYes Then
                    SR_Preenche.Preenche_FrmPrint(0, 0, "", "", "", "", "")
                    Declara.FrmPRINTx.Text = "Lannelor - Importação do Movimento"
                Else

                    SubRot.Pbar1_Prepara(wTotal)
                    wIDENTIFICA = 0
                    ' The second pass reopens the file from the start and inserts every line with
                    ' the matching CNPJ. It does not repeat the first pass's checks, so lines
                    ' listed with errors are inserted too when the user chose to go on.
                    StreamReaderx = My.Computer.FileSystem.OpenTextFileReader(wArq)
                    While Not StreamReaderx.EndOfStream
                        SubRot.Pbar1_Rotina()
                        wAval = 0
                        wEr1 = 0

                        '       LÊ 1 Linha do arquivo
                        Declara.PontoMais.RegImporta = StreamReaderx.ReadLine()

                        '       Obtém e carrega - 1 registro - da tabela TABCAD
                        wCPF = Mid(Declara.PontoMais.RegImporta, 1, 14)
                        wZero1 = 1
                        ' As in the check above, a line of another CNPJ (or a blank one) is not imported.
                        If wCPF <> Declara.xRow_EMP("cnpj") Then Continue While

                        '       OBTÉM A MATRÍCULA DO FUNCIONÁRIO
                        Declara.Acesso_TabCAD = Val(Mid(Declara.PontoMais.RegImporta, 15, 6))   '    REGISTRO DO FUNCIONÁRIO
                        wverba1 = Mid(Declara.PontoMais.RegImporta, 21, 4)          '    VERBA VINDA DO PONTO
                        wIDENTIFICA = "0"

                        wValor1r = Mid(Declara.PontoMais.RegImporta, 25, 10)
                        SubRot.Texto_NumeroTotal(wValor1r)
                        wValor1r = Declara.CampoNumero

                        '       GRAVA LINHA
                        Declara.wws(1) = Str(Declara.Empresa_Codigo)
                        Declara.wws(2) = Str(Declara.Acesso_TabCAD)
                        Declara.wws(3) = Str(Declara.FolhaUSU)
                        Declara.wws(4) = Str(wverba1)
                        Declara.wws(5) = Declara.FolhaUSU_Tipo
                        SubRot.ZeroAntes(Declara.FolhaUSU_SEQ, 2)
                        Declara.wws(55) = Declara.CampoZero
                        Declara.wws(6) = "0"        ' Complemento
                        Declara.wws(7) = wValor1r
                        Declara.wws(8) = "0"
                        Declara.wws(9) = "33015"
                        Declara.wws(10) = "M"
                        Declara.wws(11) = Str(Declara.AcessoFixo_TabUSU)
                        Declara.SQLTEXTO = "INSERT INTO tabmov (empresa, situacao, registro, folha, verba, folhatipo, folhaseq, complemento, qtd, valor, lote, origem, usuario, os) " &
                        "VALUES ('" & Declara.wws(1) & "','A','" & Declara.wws(2) & "','" & Declara.wws(3) & "','" & Declara.wws(4) & "','" & Declara.wws(5) & "','" & Declara.wws(55) & "','" & Declara.wws(6) & "','" & Declara.wws(7) & "','" & Declara.wws(8) & "','" & Declara.wws(9) & "','" & Declara.wws(10) & "','" & Declara.wws(11) & "','" & Str(Declara.nOS) & "')"
                        Gravacao_BANCODADOS(Declara.SQLTEXTO, "tabmov", "FOLHAnnn")
                        wIDENTIFICA = 0
                    End While
                    StreamReaderx.Close()

                    Declara.ww1s = "Importação de PONTOMAIS:  Registros Incluidos: " & Str(wTotal)
                    ' Logs the import through SR_Gravacao.Gravacao_LOG, keyed by
                    ' Declara.wwTimer3x, with the message built just above.
                    SR_Gravacao.Gravacao_LOG(Declara.wwTimer3x, 0, Declara.ww1s)

                    '---------------------------------------------------------------------------------------------------------------------------------------------------
                    '---------------------------------------------------------------------------------------------------------------------------------------------------
                    '       CONFIRMAÇÃO
                    '---------------------------------------------------------------------------------------------------------------------------------------------------
                    '---------------------------------------------------------------------------------------------------------------------------------------------------
                    SubRot.MSGBOX_ROTINA("0090", "Importação do PONTOMAIS")
                    ' After message "0090", Frm200 is reloaded.
                    SR_LOAD.Load_Frm200()
                End If
            Else

                '---------------------------------------------------------------------------------------------------------------------------------------------------
                '---------------------------------------------------------------------------------------------------------------------------------------------------
                '       LISTAGEM NOS ERROS
                '---------------------------------------------------------------------------------------------------------------------------------------------------
                '---------------------------------------------------------------------------------------------------------------------------------------------------
                SR_Preenche.Preenche_FrmPrint(0, 0, "", "", "", "", "")
                Declara.FrmPRINTx.Text = "Lannelor - Importação PontoMais"

            End If
        End If
        ' FrmFilex is hidden on every path that reaches the end. The missing-file exit returns
        ' before this.
        Declara.FrmFilex.Hide()

        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
    End Sub

    ''' <summary>
    ''' Imports a spreadsheet named in Frm400x.lbl405b through COM automation. Layout 1 reads
    ''' columns A to F and layout 2 reads A to L, from row 2 until the registro column is empty or
    ''' zero. Each row with values is listed. With chk406 ticked it is also packed into Declara.mWW,
    ''' which a second loop turns into tabmov inserts.
    ''' </summary>
    Public Sub Leitura_Excel1(wLayout As Int16)
        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "LEITURA = Leitura_Excel1"

        Dim XL As Object
        Dim wLA As Int16 = 1
        ' Position n of this string is the column letter for column n. Only the first 12 positions
        ' are used.
        Dim wALFA As String = "ABCDEFGHIJKLMNOPQRSTUVYXWZ"
        Dim ELLI As Int32 = 0
        Dim ELCOL As Int32 = 0
        Dim wSemCad As Boolean = False

        Declara.Cabec0 = 0
        Declara.Cabec1 = "Importando Movimento do Ponto PALAS - "
        If Declara.Frm400x.chk406.Checked = False Then
            Declara.Cabec1 = Declara.Cabec1 & "APENAS PARA CONFERENCIA"
        Else
            Declara.Cabec1 = Declara.Cabec1 & "COM GRAVAÇÃO NA FOLHA"
        End If
        Declara.Cabec3 = "*"

        If wLayout = 1 Then
            Declara.Cabec2 = "Registro  NOME" & Space(42) & "FALTAS      HOR.NOTURNO    H.E.FERIADO      SALDO"
        ElseIf wLayout = 2 Then
            Declara.Cabec2 = "Registro  NOME" & Space(28) & "  0132        1001        0074        0202        0039        1067         VT       1500"
        End If

        Declara.ELmLinhas = 0

        ' wLA is the number of columns read per row: 6 for layout 1 and 12 for layout 2.
        If wLayout = 1 Then wLA = 6
        If wLayout = 2 Then wLA = 12

        ' GetObject attaches to a running instance. If none is running it throws, and CreateObject
        ' starts one. The Quit at the end closes the instance either way.
        Try
            XL = GetObject(, "Excel.Application")
        Catch ex As Exception
            XL = CreateObject("Excel.Application")
        End Try

        Dim WBKS As Object = XL.Workbooks
        Dim WBK1 As Object = WBKS.Open(Declara.Frm400x.lbl405b.Text)
        Dim WKS1 As Object
        ' The sheet must be named "WorkSheet" or fall back to the second name tried. Otherwise the
        ' workbook is closed, the application quits and the trail is popped by hand before Exit
        ' Sub.
        Try
            WKS1 = WBK1.Worksheets("WorkSheet")
        Catch ex As Exception
            Try
                WKS1 = WBK1.Worksheets("Lannelor")
            Catch ex1 As Exception
                MsgBox("A aba da Planilha deve ser WorkSheet ou Lannelor", vbInformation, "Mensagem 15722: ERRO - Importação Cancelada")
                WBK1.Close()
                XL.Quit()
                XL = Nothing
                Declara.ELLocal = Declara.ELLocal - 1
                Exit Sub
            End Try
        End Try


        Declara.ERRO = ""
        Declara.db_Flag = 1         '1 = NAO zera a int n_Operadora
        SR_EvitaDUP.EvitaDUP_Aviso_em_Processamento(1, "Lendo Arquivo do Ponto Palas")
        SubRot.Pbar1_Prepara(10000)

        Declara.EL = 0
        ' Rows 2 to 10000 are read, and the progress bar is sized for 10000 steps even when the
        ' data stops earlier.
        For ELLI = 2 To 10000
            SubRot.Pbar1_Rotina()
            ' Strips Str's leading space from the row number: Str(25) is " 25", and Mid from
            ' position 2 gives "25".
            Declara.CampoZero = Mid(Str(ELLI), 2, Len(Str(ELLI)) - 1)

            For ELCOL = 1 To wLA
                Declara.wwsNew(ELCOL) = ""
                Declara.w1s = Mid(wALFA, ELCOL, 1)
                ' Builds a one-cell range address: column 3 of row 25 gives "C25:C25".
                Declara.w2s = Declara.w1s & Declara.CampoZero & ":" & Declara.w1s & Declara.CampoZero

                ' The cell's displayed text is read, so its formatting is part of the value.
                Declara.wwsNew(ELCOL) = WKS1.range(Declara.w2s).text

                'AJUSTE do R$ - erro do PALAS
                If Mid(Declara.wwsNew(ELCOL), 1, 2) = "R$" Then
                    Declara.wwsNew(ELCOL) = Mid(Declara.wwsNew(ELCOL), 3, 10)
                End If
                ' k is the registro column, A for layout 1 and B for layout 2. The first row whose
                ' registro has a Val of 0 ends the whole read.
                If wLayout = 1 Then Declara.k = 1
                If wLayout = 2 Then Declara.k = 2
                If ELCOL = Declara.k Then

                    If Val(Declara.wwsNew(ELCOL)) = 0 Then
                        Declara.ERRO = "FIM"
                        Exit For                         'SAIDA no FIM do ARQUIVO
                    End If
                    ' The registro is looked up as soon as its column is read. wSemCad remembers a
                    ' miss, so the row is reported once and skipped after the column loop.
                    Leitura_TABCAD_1REG(Val(Declara.wwsNew(ELCOL)))
                    wSemCad = (Declara.xTabCAD.Rows.Count = 0)
                    If Declara.xTabCAD.Rows.Count = 0 Then
                        MsgBox("Matricula " & Declara.wwsNew(ELCOL) & " PLANILHA NÃO SERÁ GRAVADA", vbInformation, "Mensagem 15666: ERRO na Linha " & Str(ELLI))
                    End If
                End If

            Next
            If Declara.ERRO = "FIM" Then
                Exit For
            End If
            ' Skips rows whose registro is not in tabcad. They are neither listed nor written.
            If wSemCad Then Continue For

            If wLayout = 1 Then
                ' Layout 1 lists a row only when at least one of columns C to F has text.
                If Declara.wwsNew(3) <> "" Or Declara.wwsNew(4) <> "" Or Declara.wwsNew(5) <> "" Or Declara.wwsNew(6) <> "" Then
                    SR_EvitaDUP.EvitaDUP_Linha_Matricula_Situacao_Nome("S", "N")
                    SR_Print.Nova_Linha()
                    Declara.mLinhas(Declara.ELmLinhas) = (Declara.wwsNew(1))
                    ' Each value is right-aligned in 14 characters. Space throws on a negative
                    ' count, so a value longer than 14 stops the import.
                    Declara.mLinhas(Declara.ELmLinhas) = Declara.mLinhas(Declara.ELmLinhas) & Space(14 - Len(Declara.wwsNew(3))) & Declara.wwsNew(3) & Space(14 - Len(Declara.wwsNew(4))) & Declara.wwsNew(4) & Space(14 - Len(Declara.wwsNew(5))) & Declara.wwsNew(5) & Space(14 - Len(Declara.wwsNew(6))) & Declara.wwsNew(6)

                    '       GRAVA LINHA de INFORMAÇÃO
                    If Declara.Frm400x.chk406.Checked = True Then
                        Declara.EL = Declara.EL + 1
                        SubRot.ZeroAntes(Declara.xRow_CAD("registro"), 6)
                        ' The packed layout 1 record is the registro text, four spaces and four
                        ' fields each right-aligned in 10 characters. The write loop cuts it at
                        ' positions 11, 21, 31 and 41, so both places must change together.
                        Declara.mWW(Declara.EL) = Declara.CampoZero & Space(4) & Space(10 - Len(Trim(Declara.wwsNew(3)))) & Trim(Declara.wwsNew(3)) & Space(10 - Len(Trim(Declara.wwsNew(4)))) & Trim(Declara.wwsNew(4)) & Space(10 - Len(Trim(Declara.wwsNew(5)))) & Trim(Declara.wwsNew(5)) & Space(10 - Len(Trim(Declara.wwsNew(6)))) & Trim(Declara.wwsNew(6))
                    End If
                End If
            End If


            If wLayout = 2 Then
                If Declara.wwsNew(5) <> "" Or Declara.wwsNew(6) <> "" Or Declara.wwsNew(7) <> "" Or Declara.wwsNew(8) <> "" Or Declara.wwsNew(9) <> "" Or Declara.wwsNew(10) <> "" Or Declara.wwsNew(11) <> "" Or Declara.wwsNew(12) <> "" Then
                    SR_EvitaDUP.EvitaDUP_Linha_Matricula_Situacao_Nome("S", "N")
                    SR_Print.Nova_Linha()
                    ' Layout 2 lists the first 34 characters of the employee text, padded to 36.
                    Declara.mLinhas(Declara.ELmLinhas) = Trim(Mid(Declara.wwsNew(1), 1, 34)) & Space(36 - Len(Trim(Mid(Declara.wwsNew(1), 1, 34))))

                    ' Columns 5 to 12, except 11, go through Texto_NumeroTotal. A result longer
                    ' than 12 characters shows a message and End stops the program. A blank or
                    ' "000" becomes "". Column 11 is kept as its cell text.
                    For Declara.z3 = 5 To 12

                        If Declara.z3 <> 11 Then
                            SubRot.Texto_NumeroTotal(Declara.wwsNew(Declara.z3))
                            Declara.wwsNew(Declara.z3) = Declara.CampoNumero
                            '       TESTE de TAMANHO
                            If Len(Trim(Declara.wwsNew(Declara.z3))) > 12 Then
                                MsgBox("Tamanho do Campo > 12 - Avise ao suporte" & vbCrLf & Declara.wwsNew(Declara.z3) & "   Tamanho =" & Str(Len(Trim(Declara.wwsNew(Declara.z3)))) & vbCrLf & "Coluna =" & Str(Declara.z3), vbCritical, "Mensagem 15244:  Avise ao Suporte")
                                End
                            End If

                            If Trim(Declara.wwsNew(Declara.z3)) = "" Or Trim(Declara.wwsNew(Declara.z3)) = "000" Then
                                Declara.wwsNew(Declara.z3) = ""
                            End If
                        End If
                    Next
                    Declara.mLinhas(Declara.ELmLinhas) = Declara.mLinhas(Declara.ELmLinhas) & Space(12 - Len(Trim(Declara.wwsNew(5)))) & Declara.wwsNew(5) & Space(12 - Len(Trim(Declara.wwsNew(6)))) & Declara.wwsNew(6) & Space(12 - Len(Trim(Declara.wwsNew(7)))) & Declara.wwsNew(7) _
                    & Space(12 - Len(Trim(Declara.wwsNew(8)))) & Declara.wwsNew(8) & Space(12 - Len(Trim(Declara.wwsNew(9)))) & Declara.wwsNew(9) & Space(12 - Len(Trim(Declara.wwsNew(10)))) & Declara.wwsNew(10) _
                    & Space(12 - Len(Trim(Declara.wwsNew(11)))) & Declara.wwsNew(11) & Space(12 - Len(Trim(Declara.wwsNew(12)))) & Declara.wwsNew(12)

                    '       GRAVA LINHA de INFORMAÇÃO
                    If Declara.Frm400x.chk406.Checked = True Then
                        Declara.EL = Declara.EL + 1
                        SubRot.ZeroAntes(Declara.xRow_CAD("registro"), 6)
                        ' The packed layout 2 record is the registro text, four spaces and eight
                        ' fields right-aligned in 12 characters. The write loop cuts it at 12 *
                        ' column + 1, so widths and offsets must be changed together.
                        Declara.mWW(Declara.EL) = Declara.CampoZero & Space(4) & Space(12 - Len(Trim(Declara.wwsNew(5)))) & Trim(Declara.wwsNew(5)) & Space(12 - Len(Trim(Declara.wwsNew(6)))) & Trim(Declara.wwsNew(6)) & Space(12 - Len(Trim(Declara.wwsNew(7)))) & Trim(Declara.wwsNew(7)) & Space(12 - Len(Trim(Declara.wwsNew(8)))) & Trim(Declara.wwsNew(8)) & Space(12 - Len(Trim(Declara.wwsNew(9)))) & Trim(Declara.wwsNew(9)) _
                        & Space(12 - Len(Trim(Declara.wwsNew(10)))) & Trim(Declara.wwsNew(10)) & Space(12 - Len(Trim(Declara.wwsNew(11)))) & Trim(Declara.wwsNew(11)) & Space(11 - Len(Trim(Declara.wwsNew(12)))) & Trim(Declara.wwsNew(12))

                    End If
                End If
            End If

        Next

        '------------------------------------------------------------------------------
        If Declara.Frm400x.chk406.Checked = True Then

            SR_EvitaDUP.EvitaDUP_Aviso_em_Processamento(1, "Gravando Informações no Movimento da Folha")
            SubRot.Pbar1_Prepara(Declara.EL)
            ' lote is 30000 plus Val of characters 3-6 of FolhaUSU_DataF. If those characters are
            ' "2401", the lote is 32401.
            Dim wIm As Int32 = 30000 + Val(Mid(Declara.FolhaUSU_DataF, 3, 4))
            For ELLI = 1 To Declara.EL
                SubRot.Pbar1_Rotina()

                '----------------------------------------------------------------------------------------------------------------
                '----------------------------------------------------------------------------------------------------------------
                '       ROTINA PARA GRAVAÇÃO
                '----------------------------------------------------------------------------------------------------------------
                '----------------------------------------------------------------------------------------------------------------
                Dim WCOL As Int16 = 0
                ' WCOL is the number of packed fields per record: 4 for layout 1 and 8 for layout
                ' 2.
                If wLayout = 1 Then WCOL = 4
                If wLayout = 2 Then WCOL = 8
                For ELCOL = 1 To WCOL
                    Declara.w1s = ""
                    If wLayout = 1 Then
                        If ELCOL = 1 Then Declara.w1s = Mid(Declara.mWW(ELLI), 11, 10)
                        If ELCOL = 2 Then Declara.w1s = Mid(Declara.mWW(ELLI), 21, 10)
                        If ELCOL = 3 Then Declara.w1s = Mid(Declara.mWW(ELLI), 31, 10)
                        If ELCOL = 4 Then Declara.w1s = Mid(Declara.mWW(ELLI), 41, 10)
                    End If
                    If wLayout = 2 Then
                        Declara.w1s = Mid(Declara.mWW(ELLI), 12 * ELCOL + 1, 12)
                    End If

                    '       ZERO ou em Branco na Coluna com "NAO" ou "NÃO"
                    If Trim(UCase(Declara.w1s)) = "NAO" Or Trim(UCase(Declara.w1s)) = "NÃO" Then
                        Declara.w1s = "999999"
                    Else
                        SubRot.Texto_NumeroTotal(Declara.w1s)
                        Declara.w1s = Declara.CampoNumero
                    End If


                    If Trim(Declara.w1s) <> "" Then
                        Declara.wws(1) = Str(Declara.Empresa_Codigo)
                        Declara.wws(2) = Mid(Declara.mWW(ELLI), 1, 6)
                        Declara.wws(3) = Str(Declara.FolhaUSU)

                        ' Layout 1 maps its four fields to verbas "0132", "0021", "0080" and
                        ' "0073". The raw field text is then re-read from mWW, replacing the
                        ' converted one.
                        If wLayout = 1 Then
                            If ELCOL = 1 Then Declara.wws(4) = "0132"
                            If ELCOL = 2 Then Declara.wws(4) = "0021"
                            If ELCOL = 3 Then Declara.wws(4) = "0080"
                            If ELCOL = 4 Then Declara.wws(4) = "0073"

                            Declara.wws(5) = Declara.FolhaUSU_Tipo
                            SubRot.ZeroAntes(Declara.FolhaUSU_SEQ, 2)
                            Declara.wws(55) = Declara.CampoZero
                            If ELCOL = 1 Then Declara.w1s = Mid(Declara.mWW(ELLI), 11, 10)
                            If ELCOL = 2 Then Declara.w1s = Mid(Declara.mWW(ELLI), 21, 10)
                            If ELCOL = 3 Then Declara.w1s = Mid(Declara.mWW(ELLI), 31, 10)
                            If ELCOL = 4 Then Declara.w1s = Mid(Declara.mWW(ELLI), 41, 10)

                        End If

                        ' Layout 2 maps its eight fields to the verbas listed. Unless the field is
                        ' the marker, the raw 12 characters are re-read from mWW.
                        If wLayout = 2 Then
                            If ELCOL = 1 Then Declara.wws(4) = "0132"
                            If ELCOL = 2 Then Declara.wws(4) = "1001"
                            If ELCOL = 3 Then Declara.wws(4) = "0074"
                            If ELCOL = 4 Then Declara.wws(4) = "0202"
                            If ELCOL = 5 Then Declara.wws(4) = "0039"
                            If ELCOL = 6 Then Declara.wws(4) = "1067"
                            If ELCOL = 7 Then Declara.wws(4) = "0111"
                            If ELCOL = 8 Then Declara.wws(4) = "1500"
                            If Declara.w1s <> "999999" Then
                                '        CREDITO
                                Declara.w1s = Mid(Declara.mWW(ELLI), 12 * ELCOL + 1, 12)
                            End If
                        End If
                        Declara.wws(5) = Declara.FolhaUSU_Tipo
                        SubRot.ZeroAntes(Declara.FolhaUSU_SEQ, 2)
                        Declara.wws(55) = Declara.CampoZero
                        Declara.wws(6) = "0"
                        SubRot.Texto_Numero(Declara.w1s)
                        ' For both layouts the first three fields are written as qtd and the rest
                        ' as valor.
                        If ELCOL <= 3 Then
                            Declara.wws(7) = Declara.CampoNumero
                            Declara.wws(8) = "0"
                        Else
                            Declara.wws(7) = "0"
                            Declara.wws(8) = Declara.CampoNumero
                        End If
                        Declara.wws(9) = Str(wIm)
                        Declara.wws(10) = "M"
                        Declara.wws(11) = Str(Declara.AcessoFixo_TabUSU)
                        Declara.OK = 0
                        ' A row is inserted only when the verba is positive and either qtd or
                        ' valor is positive. Zero, negative or blank values write nothing.
                        If Val(Declara.wws(4)) > 0 And (Val(Declara.wws(7)) > 0 Or Val(Declara.wws(8)) > 0) Then
                            If Declara.wws(8) = "999999" Then Declara.wws(8) = "0"

                            Declara.SQLTEXTO = "INSERT INTO tabmov (empresa, situacao, registro, folha, verba, folhatipo, folhaseq, complemento, qtd, valor, lote, origem, usuario, os) " &
                            "VALUES ('" & Declara.wws(1) & "','A','" & Declara.wws(2) & "','" & Declara.wws(3) & "','" & Declara.wws(4) & "','" & Declara.wws(5) & "','" & Declara.wws(55) & "','" & Declara.wws(6) & "','" & Declara.wws(7) & "','" & Declara.wws(8) & "','" & Declara.wws(9) & "','" & Declara.wws(10) & "','" & Declara.wws(11) & "','" & Str(Declara.nOS) & "')"
                            Gravacao_BANCODADOS(Declara.SQLTEXTO, "tabmov", "FOLHAnnn")
                        End If
                    End If
                Next

            Next
        End If

        ' Closes the workbook and quits the application before the listing is shown.
        WBK1.Close()
        XL.Quit()
        XL = Nothing
        ACCESS_DATABASE_ABRIR_FECHAR("FECHAR")

        ' Adds a blank line and a closing label after the detail lines, then shows the listing and
        ' closes the processing notice.
        Nova_Linha()
        Declara.mLinhas(Declara.ELmLinhas) = ""
        Nova_Linha()                                'IMPRIME DEPOIS DA LISTAGEM o TOTAL DE ERROS
        Declara.mLinhas(Declara.ELmLinhas) = "Quantidade de Registros Listados: "

        SR_Preenche.Preenche_FrmPrint(0, 0, "", "", "", "", "")
        Declara.FrmPRINTx.Text = "Lannelor - Movimento Importado do Ponto PALSA"
        SR_EvitaDUP.EvitaDUP_Aviso_em_Processamento(0, "")
        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
    End Sub

    ''' <summary>
    ''' Runs whatever query is already in Declara.SQLTEXTO against tabcad, so the caller must build
    ''' it first, as SQLTexto_Frm400_TabCAD does. Base_FolhaNNN2 picks "FOLHAnnn" when 0 and
    ''' "FOLHAnnn2" otherwise.
    ''' </summary>
    Public Sub Leitura_TABCAD()
        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "LEITURA = Leitura_TABCAD"


        If Declara.Base_FolhaNNN2 = 0 Then
            ACCESS_DATASET(Declara.SQLTEXTO, "tabcad", "FOLHAnnn")
        Else
            ACCESS_DATASET(Declara.SQLTEXTO, "tabcad", "FOLHAnnn2")
        End If

        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
    End Sub

    ''' <summary>
    ''' Reads one employee by registro. ERRO is cleared first and set to "E" when no row comes back.
    ''' nTabCAD 0 fills xRow_CAD from xTabCAD, and nTabCAD 2 fills xRow_CAD2 from xTabCAD2. Any
    ''' other value sets neither row nor ERRO.
    ''' </summary>
    Public Sub Leitura_TABCAD_1REG(wREG As Long)

        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "LEITURA = Leitura_TABCAD_1REG"

        Declara.ERRO = ""

        Declara.SQLTEXTO = "SELECT * FROM tabcad WHERE registro = " & Str(wREG)
        Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY registro ASC"

        ACCESS_DATASET(Declara.SQLTEXTO, "tabcad", "FOLHAnnn")

        If Declara.nTabCAD = 0 Then
            If Declara.xTabCAD.Rows.Count > 0 Then
                Declara.xRow_CAD = Declara.xTabCAD.Rows(0)
            Else
                Declara.ERRO = "E"
            End If
        ElseIf Declara.nTabCAD = 2 Then
            If Declara.xTabCAD2.Rows.Count > 0 Then
                Declara.xRow_CAD2 = Declara.xTabCAD2.Rows(0)
            Else
                Declara.ERRO = "E"
            End If
        End If

        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
    End Sub

    ''' <summary>
    ''' Reads tabfolhas. A positive Declara.Acesso_TabFolha selects one row and ignores every
    ''' argument, wOrdem included. Otherwise the folha, situation and order filters apply.
    ''' </summary>
    Public Sub Leitura_TabFolhas(wFolha As Long, wFolhaTipo As String, wFolhaSeq As Int32, wOrdem As String, wSituacao As String)
        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "LEITURA = Leitura_TabFolhas"

        Dim wnFolha1 As String = ""

        wnFolha1 = Str(wFolha)

        ' A situation other than blank, A, X, C or L shows an internal error message, but the read
        ' still runs.
        If RTrim(wSituacao) <> "" And RTrim(wSituacao) <> "A" And RTrim(wSituacao) <> "X" And RTrim(wSituacao) <> "C" And RTrim(wSituacao) <> "L" Then
            MsgBox("ERRO INTERNO 1954-04", vbCritical, "Rensator Lannelor")
        End If

        Declara.SQLTEXTO = "SELECT * FROM tabfolhas"

        Declara.p1 = 0          ' BOOLEANAS
        If Declara.Acesso_TabFolha > 0 Then
            SubRot.ZeroAntes(Declara.Acesso_TabFolha, 8)
            Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE acesso = " & Declara.CampoZero
        Else
            If wFolha <> 0 Then
                Declara.p1 = 1
                ' folha and folhatipo are always tested together. folhaseq is added only when it
                ' is nonzero.
                Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE folha = " & wnFolha1 & " AND folhatipo = '" & wFolhaTipo & "'"
                If wFolhaSeq <> 0 Then
                    Declara.SQLTEXTO = Declara.SQLTEXTO & " AND folhaseq = " & Str(wFolhaSeq)
                End If
            End If
            If RTrim(wSituacao) <> "" Then
                If Declara.p1 = 0 Then Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE " Else Declara.SQLTEXTO = Declara.SQLTEXTO & " AND "
                Declara.p1 = 1
                ' A one-letter wSituacao such as "A" becomes "(situacao = 'A')".
                For i = 1 To Len(wSituacao)
                    If i = 1 Then Declara.SQLTEXTO = Declara.SQLTEXTO & "("
                    Declara.SQLTEXTO = Declara.SQLTEXTO & "situacao = '" & Mid(wSituacao, i, 1) & "'"
                Next
                Declara.SQLTEXTO = Declara.SQLTEXTO & ")"
            End If
            If RTrim(wOrdem) <> "" Then
                Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY " & wOrdem
            End If
        End If


        ACCESS_DATASET(Declara.SQLTEXTO, "tabfolhas", "FOLHAnnn")

        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
    End Sub

    ''' <summary>
    ''' Reads active tabmov rows (situacao 'A'). A nonzero wAcesso selects one row. Otherwise
    ''' empresa, registro, folha range, verba, folhatipo, complemento, lote and valor each narrow
    ''' the read when set.
    ''' </summary>
    Public Sub Leitura_TABMOV(wAcesso As Int64, wEmpresa As Int32, wReg As Long, wFolhaI As Long, wFolhaF As Long, wVerba As Integer, wFolhaTipo As String, wLote As Int32, wComplemento As String, wValor As Long, wClassifica As String)

        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "LEITURA = Leitura_TABMOV"

        Declara.SQLTEXTO = "SELECT * FROM tabmov WHERE situacao = 'A' "
        If Val(RTrim(wAcesso)) <> "0" Then
            Declara.SQLTEXTO = Declara.SQLTEXTO & " AND acesso = " & Str(wAcesso)
        Else
            If wEmpresa <> 0 Then Declara.SQLTEXTO = Declara.SQLTEXTO & " AND empresa = " & Str(wEmpresa)
            If Val(wReg) > 0 Then
                Declara.SQLTEXTO = Declara.SQLTEXTO & " AND registro = " & Str(wReg)
            End If

            ' Equal start and end give "folha = n". Different ones give a range: 5 and 8 give
            ' "folha >= 5 AND folha <= 8". Only a start gives ">=", and only an end gives "<=".
            If wFolhaI > 0 And wFolhaF > 0 And wFolhaI = wFolhaF Then Declara.SQLTEXTO = Declara.SQLTEXTO & " AND folha = " & Str(wFolhaI) Else If wFolhaI > 0 And wFolhaF > 0 And wFolhaI <> wFolhaF Then Declara.SQLTEXTO = Declara.SQLTEXTO & " AND folha >= " & Str(wFolhaI) & " AND folha <= " & Str(wFolhaF) Else If wFolhaI > 0 Then Declara.SQLTEXTO = Declara.SQLTEXTO & " AND folha >= " & Str(wFolhaI) Else If wFolhaF > 0 Then Declara.SQLTEXTO = Declara.SQLTEXTO & " AND folha <= " & Str(wFolhaF)

            ' A caller-set p1 of 9900 keeps verbas below 9900 and overrides wVerba.
            If Declara.p1 = 9900 Then Declara.SQLTEXTO = Declara.SQLTEXTO & " AND verba < " & Str(9900) Else If Val(wVerba) > 0 Then Declara.SQLTEXTO = Declara.SQLTEXTO & " AND verba = " & Str(wVerba)
            If RTrim(wFolhaTipo) <> "" Then
                Declara.SQLTEXTO = Declara.SQLTEXTO & " AND folhatipo = '" & wFolhaTipo & "'"
            End If
            If RTrim(wComplemento) <> "" Then
                If RTrim(wComplemento) <> "" Then Declara.SQLTEXTO = Declara.SQLTEXTO & " AND complemento = " & wComplemento
            End If
            If wLote > 0 Then Declara.SQLTEXTO = Declara.SQLTEXTO & " AND lote = " & Str(wLote)
            ' Any wValor of 0 or more filters on that exact valor. Callers pass -1 to leave value
            ' out, and a 0 keeps only rows with valor 0.
            If wValor >= 0 Then Declara.SQLTEXTO = Declara.SQLTEXTO & " AND valor = " & Str(wValor)

        End If

        If RTrim(wClassifica) <> "" Then Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY " & wClassifica

        If Declara.nTabMOV = 0 Then ACCESS_DATASET(Declara.SQLTEXTO, "tabmov", "FOLHAnnn") Else ACCESS_DATASET(Declara.SQLTEXTO, "tabmov", "FOLHAnnn")

        ' A p1 of 9999 is cleared after the read. Other signal values, 9900 included, remain for
        ' the caller to reset.
        If Declara.p1 = 9999 Then Declara.p1 = 0

        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
    End Sub

    ''' <summary>
    ''' Lists the memo texts of one registro, folha and menu. Each tabmemo row adds 30 listing
    ''' lines, texto01 to texto30, so two rows add 60 lines, blank ones included.
    ''' </summary>
    Public Sub Leitura_TabMemo(wReg As Long, wFolha As Long, wMenu As String)
        Dim imemo As Int32
        Dim z4 As Int16
        Dim wSEQ As Int16

        ' folhaseq comes from the folha type: "1" uses 1313, "A" uses 1311, and any other type
        ' uses Declara.FolhaUSU_SEQ.
        wSEQ = Declara.FolhaUSU_SEQ
        If Declara.FolhaUSU_Tipo = "1" Then wSEQ = 1313
        If Declara.FolhaUSU_Tipo = "A" Then wSEQ = 1311
        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "LEITURA = Leitura_TabMemo"

        Declara.SQLTEXTO = "SELECT * FROM tabmemo"
        Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE registro = " & Str(wReg)
        Declara.SQLTEXTO = Declara.SQLTEXTO & " AND folha = " & Str(wFolha)
        Declara.SQLTEXTO = Declara.SQLTEXTO & " AND folhaseq = " & Str(wSEQ)
        Declara.SQLTEXTO = Declara.SQLTEXTO & " AND menu = '" & wMenu & "'"
        Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY Linha"

        ACCESS_DATASET(Declara.SQLTEXTO, "tabmemo", "FOLHAnnn")

        If Declara.xTabMemo.Rows.Count > 0 Then

            ' Cabec0 is set to 999 before the lines are added. Other listings in this module set
            ' it to 0.
            Declara.Cabec0 = 999
            SubRot.Pbar2_Prepara(Declara.xTabMemo.Rows.Count)
            For imemo = 0 To Declara.xTabMemo.Rows.Count - 1
                SubRot.Pbar2_Rotina()
                Declara.xRow_Memo = Declara.xTabMemo.Rows(imemo)

                For z4 = 1 To 30
                    SR_Print.Nova_Linha()
                    If z4 = 1 Then Declara.mLinhas(Declara.ELmLinhas) = Declara.xRow_Memo("texto01")
                    If z4 = 2 Then Declara.mLinhas(Declara.ELmLinhas) = Declara.xRow_Memo("texto02")
                    If z4 = 3 Then Declara.mLinhas(Declara.ELmLinhas) = Declara.xRow_Memo("texto03")
                    If z4 = 4 Then Declara.mLinhas(Declara.ELmLinhas) = Declara.xRow_Memo("texto04")
                    If z4 = 5 Then Declara.mLinhas(Declara.ELmLinhas) = Declara.xRow_Memo("texto05")
                    If z4 = 6 Then Declara.mLinhas(Declara.ELmLinhas) = Declara.xRow_Memo("texto06")
                    If z4 = 7 Then Declara.mLinhas(Declara.ELmLinhas) = Declara.xRow_Memo("texto07")
                    If z4 = 8 Then Declara.mLinhas(Declara.ELmLinhas) = Declara.xRow_Memo("texto08")
                    If z4 = 9 Then Declara.mLinhas(Declara.ELmLinhas) = Declara.xRow_Memo("texto09")
                    If z4 = 10 Then Declara.mLinhas(Declara.ELmLinhas) = Declara.xRow_Memo("texto10")
                    If z4 = 11 Then Declara.mLinhas(Declara.ELmLinhas) = Declara.xRow_Memo("texto11")
                    If z4 = 12 Then Declara.mLinhas(Declara.ELmLinhas) = Declara.xRow_Memo("texto12")
                    If z4 = 13 Then Declara.mLinhas(Declara.ELmLinhas) = Declara.xRow_Memo("texto13")
                    If z4 = 14 Then Declara.mLinhas(Declara.ELmLinhas) = Declara.xRow_Memo("texto14")
                    If z4 = 15 Then Declara.mLinhas(Declara.ELmLinhas) = Declara.xRow_Memo("texto15")
                    If z4 = 16 Then Declara.mLinhas(Declara.ELmLinhas) = Declara.xRow_Memo("texto16")
                    If z4 = 17 Then Declara.mLinhas(Declara.ELmLinhas) = Declara.xRow_Memo("texto17")
                    If z4 = 18 Then Declara.mLinhas(Declara.ELmLinhas) = Declara.xRow_Memo("texto18")
                    If z4 = 19 Then Declara.mLinhas(Declara.ELmLinhas) = Declara.xRow_Memo("texto19")
                    If z4 = 20 Then Declara.mLinhas(Declara.ELmLinhas) = Declara.xRow_Memo("texto20")
                    If z4 = 21 Then Declara.mLinhas(Declara.ELmLinhas) = Declara.xRow_Memo("texto21")
                    If z4 = 22 Then Declara.mLinhas(Declara.ELmLinhas) = Declara.xRow_Memo("texto22")
                    If z4 = 23 Then Declara.mLinhas(Declara.ELmLinhas) = Declara.xRow_Memo("texto23")
                    If z4 = 24 Then Declara.mLinhas(Declara.ELmLinhas) = Declara.xRow_Memo("texto24")
                    If z4 = 25 Then Declara.mLinhas(Declara.ELmLinhas) = Declara.xRow_Memo("texto25")
                    If z4 = 26 Then Declara.mLinhas(Declara.ELmLinhas) = Declara.xRow_Memo("texto26")
                    If z4 = 27 Then Declara.mLinhas(Declara.ELmLinhas) = Declara.xRow_Memo("texto27")
                    If z4 = 28 Then Declara.mLinhas(Declara.ELmLinhas) = Declara.xRow_Memo("texto28")
                    If z4 = 29 Then Declara.mLinhas(Declara.ELmLinhas) = Declara.xRow_Memo("texto29")
                    If z4 = 30 Then Declara.mLinhas(Declara.ELmLinhas) = Declara.xRow_Memo("texto30")
                Next

            Next imemo
        End If


        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
    End Sub

    ''' <summary>
    ''' Reads tabpensao ordered by pensionista_codigo, restricted to the registro in the shared
    ''' Declara.Acesso_TabCAD when it is positive.
    ''' </summary>
    Public Sub Leitura_TabPensao(wAtiva As String)

        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "LEITURA = Leitura_TABPENSAO"
        Dim wRegistro As String
        Dim work1 As Int32

        Declara.SQLTEXTO = "SELECT * FROM tabpensao"
        If Declara.Acesso_TabCAD > 0 Then
            wRegistro = Str(Declara.Acesso_TabCAD)
            Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE registro = " & wRegistro
            work1 = 1
        End If

        ' A wAtiva starting with "A" in either case keeps only rows whose datafinal sorts at or
        ' before '0' as text.
        If UCase(Mid(wAtiva, 1, 1)) = "A" Then
            If work1 = 0 Then Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE datafinal <= '0'" Else If work1 = 1 Then Declara.SQLTEXTO = Declara.SQLTEXTO & " AND datafinal <= '0'"

        End If
        Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY pensionista_codigo"

        ACCESS_DATASET(Declara.SQLTEXTO, "tabpensao", "FOLHAnnn")

        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
    End Sub

    ''' <summary>
    ''' Finds the responsible party in force at wDataBase. It scans tabreg rows with op1 24 and op2
    ''' wTipoResp in data1i order and leaves the last usable comentario in wwsNew(1). The result
    ''' stays "???" when none qualifies.
    ''' </summary>
    Public Sub Leitura_TabREG_Responsavel(wTipoResp As String, wDataBase As String)
        ' USADO EM Tela 200   BASE 6

        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "LEITURA = Leitura_TabREG"

        Dim z As Int16 = 0

        Declara.ERRO = ""
        Declara.wwsNew(1) = "???"

        Leitura_TabREG(0, "24", wTipoResp, "", "", "", "", "", "", "", "", "", "data1i")
        If Declara.xTabREG.Rows.Count > 0 Then
            For z = 0 To Declara.xTabREG.Rows.Count - 1
                Declara.xRow_REG = Declara.xTabREG.Rows(z)
                '      nao PODE GRAVAR COM DATA FUTURA
                If Declara.xRow_REG("data1i") > wDataBase Then
                    Exit For
                End If
                '      Se existir responsável sem data ou 0 E com menor cadastro ==> Atualiza !!!
                '      se a comissão for de 0,00% ==> ESTÁ ERRADO - 
                If (RTrim(Declara.xRow_REG("comentario")) = "" Or RTrim(Declara.xRow_REG("comentario")) = "0") And RTrim(Declara.wwsNew(1)) <> "" And RTrim(Declara.wwsNew(1)) <> "0" Then
                    Continue For        ' Continue passará para o Próximo Registro, não precisando avaliar os IFs
                End If

                Declara.wwsNew(1) = Declara.xRow_REG("comentario")
            Next
        End If

        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
    End Sub

    ''' <summary>
    ''' Reads tabreg with optional filters on op1, op2, six date bounds, registro and campotxt16. A
    ''' filter applies only when Val of its text is positive, so a date must start with digits to
    ''' count.
    ''' </summary>
    Public Sub Leitura_TabREG(wReg As String, wOp1 As String, Optional wOp2 As String = "", Optional wdata1i1 As String = "", Optional wdata1i2 As String = "", Optional wdata1f1 As String = "", Optional wdata1f2 As String = "", Optional wdata2i1 As String = "", Optional wdata2i2 As String = "", Optional wdata2f1 As String = "", Optional wdata2f2 As String = "", Optional wTXT16 As String = "", Optional wClassifica As String = "")
        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "LEITURA = Leitura_TabREG"

        Dim wCodigo1 As Int32 = 0
        Dim wCodigo2 As Int32
        Dim wTpReg As Int32 = Val(wOp1)

        ' A blank wOp2 becomes 0, which adds no op2 clause.
        If RTrim(wOp2) = "" Then wCodigo2 = "0" Else wCodigo2 = Val(wOp2)

        Declara.SQLTEXTO = "SELECT * FROM tabreg"
        If Val(wOp1) > 0 Then
            Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE op1 =" & Str(wTpReg)
            wCodigo1 = 1
        End If
        If Val(wOp2) > 0 Then
            If wCodigo1 = 0 Then Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE op2 =" & Str(wCodigo2) Else Declara.SQLTEXTO = Declara.SQLTEXTO & " AND op2 =" & Str(wCodigo2)

            wCodigo1 = 1
        End If
        If Val(wdata1i1) > 0 Then
            If wCodigo1 = 0 Then Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE data1i >= " & "'" & wdata1i1 & "'" Else Declara.SQLTEXTO = Declara.SQLTEXTO & " AND data1i >= " & "'" & wdata1i1 & "'"
            wCodigo1 = 1
        End If
        If Val(wdata1i2) > 0 Then
            If wCodigo1 = 0 Then Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE data1i <= " & "'" & wdata1i2 & "'" Else Declara.SQLTEXTO = Declara.SQLTEXTO & " AND data1i <= " & "'" & wdata1i2 & "'"
            wCodigo1 = 1
        End If
        If Val(wdata1f1) > 0 Then
            If wCodigo1 = 0 Then Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE data1f >= " & "'" & wdata1f1 & "'" Else Declara.SQLTEXTO = Declara.SQLTEXTO & " AND data1f >= " & "'" & wdata1f1 & "'"
            wCodigo1 = 1
        End If
        If Val(wdata1f2) > 0 Then
            If wCodigo1 = 0 Then Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE data1f <= " & "'" & wdata1f2 & "'" Else Declara.SQLTEXTO = Declara.SQLTEXTO & " AND data1f <= " & "'" & wdata1f2 & "'"
            wCodigo1 = 1
        End If
        ' For data2i and data2f the first argument is an upper bound and the second a lower bound.
        ' That is the reverse of the data1i and data1f pairs above.
        If Val(wdata2i1) > 0 Then
            If wCodigo1 = 0 Then Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE data2i <= " & "'" & wdata2i1 & "'" Else Declara.SQLTEXTO = Declara.SQLTEXTO & " AND data2i <= " & "'" & wdata2i1 & "'"
            wCodigo1 = 1
        End If
        If Val(wdata2i2) > 0 Then
            If wCodigo1 = 0 Then Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE data2i >= " & "'" & wdata2i2 & "'" Else Declara.SQLTEXTO = Declara.SQLTEXTO & " AND data2i >= " & "'" & wdata2i2 & "'"
            wCodigo1 = 1
        End If
        If Val(wdata2f1) > 0 Then
            If wCodigo1 = 0 Then Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE data2f <= " & "'" & wdata2f1 & "'" Else Declara.SQLTEXTO = Declara.SQLTEXTO & " AND data2f <= " & "'" & wdata2f1 & "'"
            wCodigo1 = 1
        End If
        If Val(wdata2f2) > 0 Then
            If wCodigo1 = 0 Then Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE data2f >= " & "'" & wdata2f2 & "'" Else Declara.SQLTEXTO = Declara.SQLTEXTO & " AND data2f >= " & "'" & wdata2f2 & "'"
            wCodigo1 = 1
        End If
        If Val(wReg) > 0 Then
            If wCodigo1 = 0 Then Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE registro = " & Str(wReg) Else Declara.SQLTEXTO = Declara.SQLTEXTO & " AND registro = " & Str(wReg)
            wCodigo1 = 1
        End If
        If RTrim(wTXT16) <> "" And RTrim(wTXT16) <> "0" Then
            If wCodigo1 = 0 Then Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE campotxt16 = '" & wTXT16 & "'" Else Declara.SQLTEXTO = Declara.SQLTEXTO & " AND campotxt16 = '" & wTXT16 & "'"
            wCodigo1 = 1
        End If

        If RTrim(wClassifica) <> "" Then Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY " & wClassifica

        ACCESS_DATASET(Declara.SQLTEXTO, "tabreg", "FOLHAnnn")

        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
    End Sub

    ''' <summary>
    ''' Reads tabtotal by optional registro, folha, folhatipo and folhaseq, with an optional order.
    ''' </summary>
    Public Sub Leitura_TabTotal(wReg As Long, wFolhaUSU As Int32, wFolhaSEQ As Int32, wFolhaTipo As String, wCla As String)
        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "LEITURA = Leitura__TabTotal"

        Dim Work1 As Int32

        Declara.SQLTEXTO = "SELECT * FROM tabtotal "
        If wReg > 0 Then
            Work1 = 1
            Declara.SQLTEXTO = Declara.SQLTEXTO & "WHERE registro = " & Str(wReg)
        End If

        If wFolhaUSU > 0 Then
            ' Here the Else part holds both "Work1 = 1" and the WHERE clause, because a
            ' single-line If's Else takes every statement after it.
            If Work1 = 1 Then Declara.SQLTEXTO = Declara.SQLTEXTO & " AND folha = " & Str(wFolhaUSU) Else Work1 = 1 : Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE folha = " & Str(wFolhaUSU)

        End If
        If wFolhaTipo <> "" Then
            If Work1 = 1 Then Declara.SQLTEXTO = Declara.SQLTEXTO & " AND folhatipo = '" & wFolhaTipo & "'" Else Work1 = 1 : Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE folhatipo = '" & wFolhaTipo & "'"
        End If

        If wFolhaSEQ > 0 Then
            If Work1 = 1 Then Declara.SQLTEXTO = Declara.SQLTEXTO & " AND folhaseq = " & Str(wFolhaSEQ) Else Work1 = 1 : Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE folhaSeq = " & Str(wFolhaSEQ)
        End If

        If wCla <> "" Then Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY " & wCla


        ACCESS_DATASET(Declara.SQLTEXTO, "tabtotal", "FOLHAnnn")

        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
    End Sub

    ''' <summary>
    ''' Reads one verba from "folhafix" by codigo, compared with the text ZeroAntes leaves for a
    ''' width of 4. The row goes to xRow_Verba, and ERRO is "E" when the verba is missing.
    ''' </summary>
    Public Sub Leitura_TABVERBA_1VERBA(wVerba As Int32)

        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "LEITURA = Leitura_TABVERBA_1VERBA"

        Declara.ERRO = ""
        SubRot.ZeroAntes(wVerba, 4)
        Declara.SQLTEXTO = "SELECT * FROM tabverba WHERE codigo = " & Declara.CampoZero


        Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY codigo ASC"

        ACCESS_DATASET(Declara.SQLTEXTO, "tabverba", "folhafix")

        If Declara.xTabVerba.Rows.Count > 0 Then
            Declara.xRow_Verba = Declara.xTabVerba.Rows(0)
        Else
            Declara.ERRO = "E"
        End If
        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
    End Sub

    ''' <summary>
    ''' Reads every verba whose nomec does not start with "LIVRE". ORDER BY is always appended, so
    ''' wClassifica must not be blank.
    ''' </summary>
    Public Sub Leitura_TABVERBA_ATIVAS(wClassifica As String)
        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "LEITURA = Leitura_TABVERBA_ATIVAS"

        Dim wNome As String = "LIVRE%"

        Declara.SQLTEXTO = "SELECT * FROM tabverba WHERE nomec NOT LIKE '" & wNome & "'"
        Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY " & wClassifica

        ACCESS_DATASET(Declara.SQLTEXTO, "tabverba", "folhafix")



        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
        Return
    End Sub

    ''' <summary>
    ''' Finds verbas whose indicadort has wPesquisa starting at position wPosicao, and lists their
    ''' codes in mselVERBA 1 to ELselVerbas.
    ''' </summary>
    Public Sub Leitura_TabVerba_IndicadorT(wPosicao As String, wTamanho As String, wPesquisa As String, wClassifica As String)
        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "SR_Leitura = Leitura_TabVerba_IndicadorT"

        Dim wPesquisa1 As String = wPesquisa

        ' A position of 0 or a non-numeric one keeps the 20-underscore pattern, which matches any
        ' indicadort of at least 20 characters. Positions past 21 cannot use more than 20
        ' underscores.
        wPesquisa1 = "____________________"
        If Val(wPosicao) = 1 Then
            wPesquisa1 = RTrim(wPesquisa) & "%"
        ElseIf Val(wPosicao) > 1 Then
            ' Each underscore matches exactly one character, so wPosicao 4 with "AB" gives the
            ' pattern "___AB%". wPosicao 1 gives "AB%".
            wPesquisa1 = Mid(wPesquisa1, 1, Val(wPosicao) - 1) & RTrim(wPesquisa) & "%"
        End If

        Declara.SQLTEXTO = "SELECT * FROM tabverba WHERE indicadort LIKE '" & wPesquisa1 & "'"

        If RTrim(wClassifica) <> "" Then Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY " & wClassifica

        ACCESS_DATASET(Declara.SQLTEXTO, "tabverba", "folhafix")

        Declara.ELselVerbas = 0
        If Declara.xTabVerba.Rows.Count > 0 Then
            For i = 0 To Declara.xTabVerba.Rows.Count - 1
                Declara.xRow_Verba = Declara.xTabVerba.Rows(i)
                Declara.ELselVerbas = Declara.ELselVerbas + 1
                Declara.mselVERBA(Declara.ELselVerbas) = Declara.xRow_Verba("codigo")
            Next
        End If

        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
        Return
    End Sub

    ''' <summary>
    ''' wPesquisa is used as the LIKE pattern as given, so the caller supplies any "%" or "_". The
    ''' matching codes fill mselVERBA 1 to ELselVerbas.
    ''' </summary>
    Public Sub Leitura_TabVerba_Receita(wPesquisa As String, wClassifica As String)
        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "SR_Leitura = Leitura_TabVerba_Receita"

        Dim wPesquisa1 As String = wPesquisa

        Declara.SQLTEXTO = "SELECT * FROM tabverba WHERE receita LIKE '" & wPesquisa1 & "'"
        If RTrim(wClassifica) <> "" Then Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY " & wClassifica


        ACCESS_DATASET(Declara.SQLTEXTO, "tabverba", "folhafix")

        Declara.ELselVerbas = 0
        If Declara.xTabVerba.Rows.Count > 0 Then
            For i = 0 To Declara.xTabVerba.Rows.Count - 1
                Declara.xRow_Verba = Declara.xTabVerba.Rows(i)
                Declara.ELselVerbas = Declara.ELselVerbas + 1
                Declara.mselVERBA(Declara.ELselVerbas) = Declara.xRow_Verba("codigo")
            Next
        End If


        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
        Return
    End Sub

    ''' <summary>
    ''' Like Leitura_TABUSUARIO, but filtered by Declara.Acesso_TabUSU or situacao. ELusu is set to
    ''' the row count itself, not count minus one.
    ''' </summary>
    Public Sub Leitura_TABUSU(wSituacao As String, wCla As String)
        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "LEITURA = Leitura_TABUSU"

        Declara.SQLTEXTO = "SELECT * FROM tabusuario"
        If Declara.Acesso_TabUSU > 0 Then
            Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE acesso = " & Str(Declara.Acesso_TabUSU)
        Else
            If wSituacao <> "" Then Declara.SQLTEXTO = Declara.SQLTEXTO & " WHERE situacao = '" & wSituacao & "'"
        End If
        If wCla <> "" Then Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY " & wCla


        ACCESS_DATASET(Declara.SQLTEXTO, "tabusuario", "folhafix")

        Declara.ELusu = Declara.xTabUSU.Rows.Count

        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
    End Sub

    ''' <summary>
    ''' Builds the full tabcad listing query for Frm400 and runs it. The order comes from the first
    ''' two characters of Frm400x.lbl401b, and a code not listed adds no ORDER BY.
    ''' </summary>
    Public Sub SQLTexto_Frm400_TabCAD()
        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "LEITURA = SQLTexto_Frm400_TabCAD"

        Declara.SQLTEXTO = "SELECT * FROM tabcad "

        ' Only a Flag_SQL of 111 adds a filter, and the value compared with the category column is
        ' 111 itself.
        If Declara.Flag_SQL = 111 Then
            Declara.SQLTEXTO = Declara.SQLTEXTO & " where esocial_tab01_categoriaw = " & Str(Declara.Flag_SQL)
        End If

        If Mid(Declara.Frm400x.lbl401b.Text, 1, 2) = "01" Then
            Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY nome, registro"

        ElseIf Mid(Declara.Frm400x.lbl401b.Text, 1, 2) = "02" Then
            Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY registro ASC"

        ElseIf Mid(Declara.Frm400x.lbl401b.Text, 1, 2) = "03" Then
            Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY centrocustow, registro"

        ElseIf Mid(Declara.Frm400x.lbl401b.Text, 1, 2) = "04" Then
            Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY centrocustow, nome"

        ElseIf Mid(Declara.Frm400x.lbl401b.Text, 1, 2) = "05" Then
            Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY localtrabalhow, registro"

        ElseIf Mid(Declara.Frm400x.lbl401b.Text, 1, 2) = "06" Then
            Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY localtrabalhow, nome"

        ElseIf Mid(Declara.Frm400x.lbl401b.Text, 1, 2) = "07" Then
            Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY filialw, registro"

        ElseIf Mid(Declara.Frm400x.lbl401b.Text, 1, 2) = "08" Then
            Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY filialw, nome"

        ElseIf Mid(Declara.Frm400x.lbl401b.Text, 1, 2) = "11" Then
            Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY dataadmissao, nome"

        ElseIf Mid(Declara.Frm400x.lbl401b.Text, 1, 2) = "12" Then
            Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY dataadmissao, registro"

        ElseIf Mid(Declara.Frm400x.lbl401b.Text, 1, 2) = "16" Then
            Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY datademissao, nome"

        ElseIf Mid(Declara.Frm400x.lbl401b.Text, 1, 2) = "17" Then
            Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY datademissao, registro"

        ElseIf Mid(Declara.Frm400x.lbl401b.Text, 1, 2) = "20" Then
            Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY cpf, registro"

        ElseIf Mid(Declara.Frm400x.lbl401b.Text, 1, 2) = "21" Then
            Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY funcaow, nome"

        ElseIf Mid(Declara.Frm400x.lbl401b.Text, 1, 2) = "22" Then
            Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY funcaow, registro"

        ElseIf Mid(Declara.Frm400x.lbl401b.Text, 1, 2) = "23" Then
            Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY funcaow, centrocustow, nome"

        ElseIf Mid(Declara.Frm400x.lbl401b.Text, 1, 2) = "31" Then
            Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY salariow ASC, registro"

        ElseIf Mid(Declara.Frm400x.lbl401b.Text, 1, 2) = "32" Then
            Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY salariow ASC, nome"

        ElseIf Mid(Declara.Frm400x.lbl401b.Text, 1, 2) = "33" Then
            Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY salariow DESC, registro"

        ElseIf Mid(Declara.Frm400x.lbl401b.Text, 1, 2) = "34" Then
            Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY salariow DESC, nome"

        ElseIf Mid(Declara.Frm400x.lbl401b.Text, 1, 2) = "36" Then
            Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY banco_numerow, nome"

        ElseIf Mid(Declara.Frm400x.lbl401b.Text, 1, 2) = "37" Then
            Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY banco_numerow, registro"

        ElseIf Mid(Declara.Frm400x.lbl401b.Text, 1, 2) = "38" Then
            Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY centrocustow, banco_numerow, nome"

        ElseIf Mid(Declara.Frm400x.lbl401b.Text, 1, 2) = "39" Then
            Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY centrocustow, banco_numerow, registro"

        ElseIf Mid(Declara.Frm400x.lbl401b.Text, 1, 2) = "61" Then
            Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY work1s, registro"

        ElseIf Mid(Declara.Frm400x.lbl401b.Text, 1, 2) = "62" Then
            Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY work1s, nome"

        ElseIf Mid(Declara.Frm400x.lbl401b.Text, 1, 2) = "63" Then
            Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY work1s, centrocustow, registro"

        ElseIf Mid(Declara.Frm400x.lbl401b.Text, 1, 2) = "64" Then
            Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY work1s, centrocustow, nome"

        ElseIf Mid(Declara.Frm400x.lbl401b.Text, 1, 2) = "65" Then
            Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY centrocustow, work1s, registro"

        ElseIf Mid(Declara.Frm400x.lbl401b.Text, 1, 2) = "66" Then
            Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY centrocustow, work1s, nome"

        ElseIf Mid(Declara.Frm400x.lbl401b.Text, 1, 2) = "81" Then
            Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY tomadorw_cnpj, nome"

        ElseIf Mid(Declara.Frm400x.lbl401b.Text, 1, 2) = "82" Then
            Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY tomadorw_cnpj, registro"

        End If

        ' Descriptions 61 to 66 of mCLA are rewritten on every call, whichever order was chosen.
        Declara.mCLA(61) = "61 - Ferias Vencidas Crescente/Registro do Funcionario"
        Declara.mCLA(62) = "62 - Ferias Vencidas Crescente/Nome Funcionario"
        Declara.mCLA(63) = "63 - Ferias Vencidas Crescente/Centro de Custo/Registro do Funcionario"
        Declara.mCLA(64) = "64 - Ferias Vencidas Crescente/Centro de Custo/Nome do Funcionario"
        Declara.mCLA(65) = "65 - Centro de Custo/Ferias Vencidas Crescente/Registro do Funcionario"
        Declara.mCLA(66) = "66 - Centro de Custo/Ferias Vencidas Crescente/Nome do Funcionario"

        ' Runs the text just built, so this must stay the last step after SQLTEXTO is complete.
        Leitura_TABCAD()
        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
    End Sub

    ''' <summary>
    ''' Searches the already loaded xtabFuncao for the acesso in xRow_CAD("funcaow"). On a match
    ''' xRow_Funcao is that row. With no match it is the last row, and with an empty table it is
    ''' unchanged.
    ''' </summary>
    Public Sub Leitura_Unica_Encontra_FUNCAO()
        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "LEITURA = Leitura_Unica_Encontra_FUNCAO"

        Dim ze As Int16

        For ze = 0 To Declara.xtabFuncao.Rows.Count - 1
            Declara.xRow_Funcao = Declara.xtabFuncao.Rows(ze)
            If Declara.xRow_Funcao("acesso") = Declara.xRow_CAD("funcaow") Then
                Exit For
            End If

        Next
        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
    End Sub

    ''' <summary>
    ''' Same scan over xTabCC for xRow_CAD("centrocustow"). Both codes are right-trimmed, so a
    ''' padded "A1" matches "A1". A miss leaves xRow_CC on the last row.
    ''' </summary>
    Public Sub Leitura_Unica_Encontra_CENTROCUSTO()
        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "LEITURA = Leitura_Unica_Encontra_CENTROCUSTO"

        Dim ze As Int16

        For ze = 0 To Declara.xTabCC.Rows.Count - 1
            Declara.xRow_CC = Declara.xTabCC.Rows(ze)
            If RTrim(Declara.xRow_CC("codigo")) = RTrim(Declara.xRow_CAD("centrocustow")) Then
                Exit For
            End If

        Next
        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
    End Sub

    ''' <summary>
    ''' Same scan over xTabTab for xRow_CAD("localtrabalhow"), comparing acesso. A miss leaves
    ''' xRow_TABTAB on the last row.
    ''' </summary>
    Public Sub Leitura_Unica_Encontra_LOCALTRABALHO()
        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "LEITURA = Leitura_Unica_Encontra_LOCALTRABALHO"

        Dim ze As Int16

        For ze = 0 To Declara.xTabTab.Rows.Count - 1
            Declara.xRow_TABTAB = Declara.xTabTab.Rows(ze)
            If Declara.xRow_TABTAB("acesso") = Declara.xRow_CAD("localtrabalhow") Then
                Exit For
            End If

        Next
        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
    End Sub

    ''' <summary>
    ''' Looks up a union in the loaded xTabSIND, filling it first through
    ''' Preenche_Matriz_TabSind("ATIVOS") when ELSind is 0. ELselSIND receives the matching acesso
    ''' itself, not a row index, or 0 when absent.
    ''' </summary>
    Public Sub Leitura_Unica_Encontra_SINDICATO(wSindicato As Int32)
        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "LEITURA = Leitura_Unica_Encontra_SINDICATO"
        Declara.Acesso_TabSIND = 0

        If Declara.ELSind = 0 Then Preenche_Matriz_TabSind("ATIVOS")

        Dim ze As Int16
        Declara.ELselSIND = 0
        For ze = 0 To Declara.xTabSIND.Rows.Count - 1
            Declara.xRow_SIND = Declara.xTabSIND.Rows(ze)
            If Declara.xRow_SIND("acesso") = wSindicato Then
                Declara.ELselSIND = Declara.xRow_SIND("acesso")
                Exit For
            End If

        Next

        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
    End Sub

    ''' <summary>
    ''' Finds wMenu in the 514 menu array, filling it on first use. Characters 13-42 of each entry
    ''' are right-trimmed and compared with the right-trimmed wMenu. ELselTABTABx_514_Menu gets the
    ''' first matching index, or 0.
    ''' </summary>
    Public Sub Leitura_Unica_Encontra_TABTABx_514_Matriz_Menu(wMenu As String)
        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "LEITURA = Leitura_Unica_Encontra_TABTABx_514_Matriz_Menu()"


        If Declara.ELtabtabx_514_Menu = 0 Then Preenche_Matriz_TabTabX(514)
        Declara.ELselTABTABx_514_Menu = 0

        Dim x As Int16
        For x = 1 To Declara.ELtabtabx_514_Menu
            If RTrim(wMenu) = RTrim(Mid(Declara.mTABTABx_514_Menu(x), 13, 30)) Then
                Declara.ELselTABTABx_514_Menu = x
                Exit For
            End If
        Next

        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
    End Sub

    ''' <summary>
    ''' Reads tabCLI_NF from the "NF10" database, narrowed to the client code text from ZeroAntes
    ''' when wCLI is positive. This reader does not touch the call trail.
    ''' </summary>
    Public Sub Leitura_TABCLI_NF10(wCLI As Int32)
        SubRot.ZeroAntes(wCLI, 6)
        If wCLI > 0 Then
            Declara.SQLTEXTO = "SELECT * FROM tabCLI_NF WHERE CodCLI = " & Declara.CampoZero
        Else
            Declara.SQLTEXTO = "SELECT * FROM tabCLI_NF"
        End If
        Declara.SQLTEXTO = Declara.SQLTEXTO & " ORDER BY CodCLI"
        ACCESS_DATASET(Declara.SQLTEXTO, "TabCLI_NF", "NF10")
    End Sub
End Module
