''' <summary>
''' The data layer: every read and write of the program goes through here. The Access files of the
''' program are SQLite files (Mono.Data.Sqlite), one per base, at the names the code builds:
''' "FOLHAnnn" is Base_Local\NomeBaseFOLHA.ACCDB (F&lt;client&gt;_&lt;company&gt;), "FOLHAnnn2" is
''' Base_Local\NomeBaseFOLHA2.ACCDB, "folhafix" is Base_Local\NomeBaseFIX.ACCDB (FOLHAFIX_&lt;client&gt;),
''' and "lannelorx" and the other bases (VENDAS-COPIA10, NF10) are Base_Local\&lt;NAME&gt;.ACCDB.
''' A base is opened when it is first used and gets the tables of Schema.sql (read from the
''' program's folder); a new file also gets the seed rows of its kind of base.
''' </summary>
Partial Module SR_BancoDados_2022

    ' Open connections, one per base file (by file name), and the kind of base of each file
    ' ("FOLHANNN", "FOLHAFIX", "LANNELORX" or the name of another base), which FECHAR closes by.
    Private BD_Conexoes As New Dictionary(Of String, Mono.Data.Sqlite.SqliteConnection)
    Private BD_Tipos As New Dictionary(Of String, String)
    Private BD_Comparacao_Registrada As Boolean = False

    ''' <summary>
    ''' Text comparison as Access made it, for the NOCASE columns of the schema: without regard to
    ''' case (accented letters included) and without regard to trailing spaces, so that
    ''' codigo = 'ABC' + Space(13) finds 'ABC' (Leitura_TabCC and Leitura_TABTAB pad their codes).
    ''' </summary>
    <Mono.Data.Sqlite.SqliteFunction(Name:="NOCASE", FuncType:=Mono.Data.Sqlite.FunctionType.Collation)>
    Public Class BANCODADOS_Texto_Access
        Inherits Mono.Data.Sqlite.SqliteFunction
        Public Overrides Function Compare(param1 As String, param2 As String) As Integer
            Return String.Compare(RTrim(param1), RTrim(param2), System.Globalization.CultureInfo.InvariantCulture, System.Globalization.CompareOptions.IgnoreCase)
        End Function
    End Class

    ''' <summary>
    ''' Reads SQLTEXTO into the global DataTable that Declara keeps for wTABELA (xTabREG for tabreg ...).
    ''' A numbered base ("FOLHAnnn2") fills the numbered table (xTabCAD2); otherwise the table's nTab
    ''' global (nTabREG = 6 fills xTabREG6). UPDATE, INSERT and DELETE sent this way are executed and
    ''' leave the tables already read as they were. wValores are the values of the "?" of SQLTEXTO, in order.
    ''' </summary>
    Public Sub Leitura_BANCODADOS_2022(SQLTEXTO As String, wTABELA As String, wBASE As String, ParamArray wValores() As Object)
        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "BANCODADOS = Leitura_BANCODADOS_2022"

        If UCase(Mid(LTrim(SQLTEXTO), 1, 6)) <> "SELECT" Then
            Call Gravacao_BANCODADOS(SQLTEXTO, wTABELA, wBASE, wValores)
        Else
            ' The rows go to the DataTable of the table the SELECT reads (FrmVendas reads
            ' tabclientes under the name TabCLI_Vendas and then uses xTabCLI).
            Dim wLida As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(SQLTEXTO, "\bFROM\s+\[?(\w+)", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            If wLida.Success Then wTABELA = wLida.Groups(1).Value
            Dim wDados As New DataTable(LCase(wTABELA))
            Try
                Using wAdaptador As New Mono.Data.Sqlite.SqliteDataAdapter(BANCODADOS_SQL_SQLite(SQLTEXTO), BANCODADOS_Conexao(wBASE))
                    Call BANCODADOS_Valores(wAdaptador.SelectCommand, wValores)
                    wAdaptador.Fill(wDados)
                End Using
            Catch ex As Exception
                Call BANCODADOS_Erro(ex, SQLTEXTO)
            End Try
            Call BANCODADOS_Guarda_Tabela(wTABELA, wBASE, wDados)
        End If

        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
    End Sub

    ''' <summary>
    ''' Executes the INSERT, UPDATE or DELETE the caller built, with wValores for its "?" in order.
    ''' A failure leaves ERRO = "E".
    ''' </summary>
    Public Sub Gravacao_BANCODADOS(SQLTEXTO As String, wTABELA As String, wBASE As String, ParamArray wValores() As Object)
        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "BANCODADOS = Gravacao_BANCODADOS"

        Try
            Using wComando As New Mono.Data.Sqlite.SqliteCommand(BANCODADOS_SQL_SQLite(SQLTEXTO), BANCODADOS_Conexao(wBASE))
                Call BANCODADOS_Valores(wComando, wValores)
                wComando.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Call BANCODADOS_Erro(ex, SQLTEXTO)
        End Try

        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
    End Sub

    ''' <summary>
    ''' Connects the company base that NomeBaseFOLHA now names (creating it from the schema when it
    ''' is new, as for a company being created) and closes any other company base left open.
    ''' </summary>
    Public Sub BANCODADOS_CONEXAO_NNN_2022()
        Declara.ELLocal = Declara.ELLocal + 1
        Declara.LocalPro(Declara.ELLocal) = "BANCODADOS = BANCODADOS_CONEXAO_NNN_2022"

        Dim wArquivo As String = BANCODADOS_Arquivo("FOLHAnnn")
        For Each wAberto As String In BD_Conexoes.Keys.ToList()
            If BD_Tipos(wAberto) = "FOLHANNN" And wAberto <> wArquivo Then Call BANCODADOS_Fecha(wAberto)
        Next
        Try
            Call BANCODADOS_Conexao("FOLHAnnn")
        Catch ex As Exception
            Call BANCODADOS_Erro(ex, wArquivo)
        End Try

        Declara.ELLocal = Declara.ELLocal - 1
        If Declara.ELLocal < 0 Then Declara.ELLocal = 0
    End Sub

    ''' <summary>
    ''' Closes the open bases: wFOLHAnnn = "S" the company bases, wFOLHAFIX = "S" folhafix,
    ''' wLANNELORX = "S" lannelorx and the other bases. A base closed here opens again on its next use.
    ''' </summary>
    Public Sub BANCODADOS_FECHAR_2022(wFOLHAnnn As String, wFOLHAFIX As String, wLANNELORX As String)
        For Each wAberto As String In BD_Conexoes.Keys.ToList()
            Select Case BD_Tipos(wAberto)
                Case "FOLHANNN"
                    If wFOLHAnnn = "S" Then Call BANCODADOS_Fecha(wAberto)
                Case "FOLHAFIX"
                    If wFOLHAFIX = "S" Then Call BANCODADOS_Fecha(wAberto)
                Case Else
                    If wLANNELORX = "S" Then Call BANCODADOS_Fecha(wAberto)
            End Select
        Next
    End Sub

    ' "FOLHAnnn", "FOLHAnnn2" -> "FOLHANNN"; "folhafix", "FolhaFIX" -> "FOLHAFIX"; any other base by its name.
    Private Function BANCODADOS_Tipo(wBASE As String) As String
        Dim wNome As String = UCase(Trim(wBASE))
        If Mid(wNome, 1, 8) = "FOLHANNN" Then Return "FOLHANNN"
        Return wNome
    End Function

    ' The file of a base, as the code names it (on Linux a literal file name in the working folder).
    Private Function BANCODADOS_Arquivo(wBASE As String) As String
        Dim wNome As String
        Select Case BANCODADOS_Tipo(wBASE)
            Case "FOLHANNN"
                wNome = Declara.NomeBaseFOLHA
                If Mid(Trim(wBASE), 9) = "2" And RTrim(Declara.NomeBaseFOLHA2) <> "" Then wNome = Declara.NomeBaseFOLHA2
            Case "FOLHAFIX"
                wNome = Declara.NomeBaseFIX
            Case Else
                wNome = UCase(Trim(wBASE))
        End Select
        If RTrim(wNome) = "" Then wNome = UCase(Trim(wBASE))
        Return Declara.Base_Local & "\" & RTrim(wNome) & ".ACCDB"
    End Function

    ' The open connection of a base; the first use opens the file and applies the schema.
    Private Function BANCODADOS_Conexao(wBASE As String) As Mono.Data.Sqlite.SqliteConnection
        Dim wArquivo As String = BANCODADOS_Arquivo(wBASE)
        Dim wConexao As Mono.Data.Sqlite.SqliteConnection = Nothing
        If BD_Conexoes.TryGetValue(wArquivo, wConexao) Then Return wConexao

        If Not BD_Comparacao_Registrada Then
            Mono.Data.Sqlite.SqliteFunction.RegisterFunction(GetType(BANCODADOS_Texto_Access))
            BD_Comparacao_Registrada = True
        End If
        Dim wNova As Boolean = Not System.IO.File.Exists(wArquivo) OrElse New System.IO.FileInfo(wArquivo).Length = 0
        wConexao = New Mono.Data.Sqlite.SqliteConnection("Data Source=" & wArquivo & ";Version=3")
        wConexao.Open()
        Try
            Call BANCODADOS_Schema(wConexao, BANCODADOS_Tipo(wBASE), wNova)
        Catch
            wConexao.Dispose()
            Throw
        End Try
        BD_Conexoes.Add(wArquivo, wConexao)
        BD_Tipos.Add(wArquivo, BANCODADOS_Tipo(wBASE))
        Return wConexao
    End Function

    ' Runs Schema.sql on a base just opened: its CREATE TABLEs always, its seed INSERTs only on a
    ' new file and only those whose "-- BASE:" section is "*" or this kind of base.
    Private Sub BANCODADOS_Schema(wConexao As Mono.Data.Sqlite.SqliteConnection, wTipo As String, wNova As Boolean)
        Dim wTexto As String = System.IO.File.ReadAllText(System.IO.Path.Combine(System.AppDomain.CurrentDomain.BaseDirectory, "Schema.sql"))
        Dim wSecao As String = "*"
        Dim wComando As New System.Text.StringBuilder
        Dim wLista As New List(Of String)
        For Each wLinha As String In Split(Replace(wTexto, vbCr, ""), vbLf)
            If Mid(Trim(wLinha), 1, 8) = "-- BASE:" Then
                wSecao = Trim(Mid(Trim(wLinha), 9))
            ElseIf Mid(Trim(wLinha), 1, 2) <> "--" And Trim(wLinha) <> "" Then
                wComando.Append(wLinha).Append(vbLf)
                If Right(RTrim(wLinha), 1) = ";" Then
                    If UCase(Mid(LTrim(wComando.ToString), 1, 6)) = "CREATE" Then
                        wLista.Add(wComando.ToString)
                    ElseIf wNova And (wSecao = "*" Or BANCODADOS_Tipo(wSecao) = wTipo) Then
                        wLista.Add(wComando.ToString)
                    End If
                    wComando.Clear()
                End If
            End If
        Next
        Using wTransacao As Mono.Data.Sqlite.SqliteTransaction = wConexao.BeginTransaction()
            For Each wSQL As String In wLista
                Using wExecuta As New Mono.Data.Sqlite.SqliteCommand(wSQL, wConexao, wTransacao)
                    wExecuta.ExecuteNonQuery()
                End Using
            Next
            wTransacao.Commit()
        End Using
    End Sub

    Private Sub BANCODADOS_Fecha(wArquivo As String)
        BD_Conexoes(wArquivo).Close()
        BD_Conexoes(wArquivo).Dispose()
        BD_Conexoes.Remove(wArquivo)
        BD_Tipos.Remove(wArquivo)
    End Sub

    ' The Access SQL of the callers, changed only where SQLite cannot run it: a column whose name
    ' starts with a digit (tabverba's 13sal, 13sala) goes between brackets, and a number written
    ' against the next word (Str(FolhaUSU) & "AND verba ...") gets its space. Quoted text is kept.
    Private Function BANCODADOS_SQL_SQLite(SQLTEXTO As String) As String
        Return System.Text.RegularExpressions.Regex.Replace(SQLTEXTO, "('[^']*')|(""[^""]*"")|(?<![\w\[.])(\d+(?![eE]\d)[A-Za-z_]\w*)",
            Function(m As System.Text.RegularExpressions.Match)
                If Not m.Groups(3).Success Then Return m.Value
                Dim wJunto As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(m.Value, "^(\d+)(AND|OR|ORDER|WHERE|GROUP)$", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                If wJunto.Success Then Return wJunto.Groups(1).Value & " " & wJunto.Groups(2).Value
                Return "[" & m.Value & "]"
            End Function)
    End Function

    ' A value left Nothing goes as "", as it did when the callers wrote it into the SQL text.
    Private Sub BANCODADOS_Valores(wComando As Mono.Data.Sqlite.SqliteCommand, wValores() As Object)
        If wValores Is Nothing Then Exit Sub
        For Each wValor As Object In wValores
            wComando.Parameters.Add(New Mono.Data.Sqlite.SqliteParameter With {.Value = If(wValor, "")})
        Next
    End Sub

    Private Sub BANCODADOS_Erro(ex As Exception, SQLTEXTO As String)
        Declara.ERRO = "E"
        Console.Error.WriteLine("SR_BancoDados_2022: " & ex.Message & " | " & SQLTEXTO)
    End Sub

    ' Puts the rows read in the DataTable that Declara keeps for the table: the number of a numbered
    ' base ("FOLHAnnn2") or else the table's nTab global picks the numbered DataTable.
    Private Sub BANCODADOS_Guarda_Tabela(wTABELA As String, wBASE As String, wDados As DataTable)
        Dim n As Integer = 0
        If BANCODADOS_Tipo(wBASE) = "FOLHANNN" Then n = Val(Mid(Trim(wBASE), 9))

        Select Case LCase(wTABELA)
            Case "tabcad"
                If n = 0 Then n = Declara.nTabCAD
                If n = 2 Then Declara.xTabCAD2 = wDados Else Declara.xTabCAD = wDados
            Case "tabreg"
                If n = 0 Then n = Declara.nTabREG
                Select Case n
                    Case 2 : Declara.xTabREG2 = wDados
                    Case 3 : Declara.xTabREG3 = wDados
                    Case 4 : Declara.xTabREG4 = wDados
                    Case 5 : Declara.xTabREG5 = wDados
                    Case 6 : Declara.xTabREG6 = wDados
                    Case 7 : Declara.xTabREG7 = wDados
                    Case 8 : Declara.xTabREG8 = wDados
                    Case 9 : Declara.xTabREG9 = wDados
                    Case Else : Declara.xTabREG = wDados
                End Select
            Case "tabmov"
                If n = 0 Then n = Declara.nTabMOV
                Select Case n
                    Case 2 : Declara.xTabMOV2 = wDados
                    Case 12 : Declara.xTabMOV12 = wDados
                    Case 13 : Declara.xTabMOV13 = wDados
                    Case Else : Declara.xTabMOV = wDados
                End Select
            Case "tabesocial"
                If n = 0 Then n = Declara.nTABeSocial
                Select Case n
                    Case 2 : Declara.xTabeSocial2 = wDados
                    Case 6 : Declara.xTabeSocial6 = wDados
                    Case 9 : Declara.xTabeSocial9 = wDados
                    Case Else : Declara.xTabeSocial = wDados
                End Select
            Case "tabtotal"
                If n = 0 Then n = Declara.nTabTOTAL
                Select Case n
                    Case 2 : Declara.xTabTOTAL2 = wDados
                    Case 4 : Declara.xTabTOTAL4 = wDados
                    Case Else : Declara.xTabTOTAL = wDados
                End Select
            Case "tabdep"
                If n = 0 Then n = Declara.nTabDEP
                If n = 2 Then Declara.xTabDEP2 = wDados Else Declara.xTabDEP = wDados
            Case "tabempresas"
                If n = 0 Then n = Declara.nTabEMP
                If n = 2 Then Declara.xTabEmpresas2 = wDados Else Declara.xTabEmpresas = wDados
            Case "tabfix"
                If n = 0 Then n = Declara.nTabFIX
                If n = 2 Then Declara.xTabFIX2 = wDados Else Declara.xTabFIX = wDados
            Case "tabfolhas"
                If n = 0 Then n = Declara.nTabFolhas
                If n = 2 Then Declara.xTabFolhas2 = wDados Else Declara.xTabFolhas = wDados
            Case "tabpensao"
                If n = 0 Then n = Declara.nTabPensao
                If n = 2 Then Declara.xTabPensao2 = wDados Else Declara.xTabPensao = wDados
            Case "tabverba"
                If n = 0 Then n = Declara.nTABVERBA
                If n = 2 Then Declara.xTabVerba2 = wDados Else Declara.xTabVerba = wDados
            Case "tabtab"
                If n = 0 Then n = Declara.nTABTAB
                If n = 2 Then Declara.xTabTab2 = wDados Else Declara.xTabTab = wDados
            Case "tabtabx"
                If n = 0 Then n = Declara.nTABTAB
                If n = 2 Then Declara.xTabTabx2 = wDados Else Declara.xTabTabx = wDados
            Case "tabbanco" : Declara.xTabBanco = wDados
            Case "tabcc" : Declara.xTabCC = wDados
            Case "tabci" : Declara.xtabci = wDados
            Case "tabcim" : Declara.xtabcim = wDados
            Case "tabcli_nf" : Declara.xTabCli_NF = wDados
            Case "tabcli_vendas" : Declara.xTabCli_Vendas = wDados
            Case "tabclientes" : Declara.xTabCLI = wDados
            Case "tabfilial" : Declara.xTabFilial = wDados
            Case "tabfuncao" : Declara.xtabFuncao = wDados
            Case "tabgrupousu" : Declara.xTabGusu = wDados
            Case "tabhelpcampo" : Declara.xTabHelpCampo = wDados
            Case "tabhelpmenu" : Declara.xTabHelpMenu = wDados
            Case "tabhorario" : Declara.xTabHora = wDados
            Case "tablog" : Declara.xTabLOG = wDados
            Case "tablt" : Declara.xTabLT = wDados
            Case "tabmemo" : Declara.xTabMemo = wDados
            Case "tabparat" : Declara.xTabParaT = wDados
            Case "tabresp" : Declara.xTabRESP = wDados
            Case "tabsind" : Declara.xTabSIND = wDados
            Case "tabtoma" : Declara.xTabTOMA = wDados
            Case "tabusuario" : Declara.xTabUSU = wDados
            Case "tabvendas" : Declara.xTabVENDAS = wDados
        End Select
    End Sub

End Module
