' Writes the payroll's accounting-integration entries, one per call, into a file the caller has
' already opened, in the layout of the accounting system named by wEmpresa.
' Gravacao_Integracao_Contabil_Prepara_Gravacao resolves account and debit/credit from mWW(y) and
' mVerbas and builds the history. It adds ww1(101) to TotalDEB or TotalCRE, counts the entry in
' ww1(99) and hands off to one layout writer. Each writer first calls Contab_Dados, which changes
' the shared wContab_* fields only for 9999/8888, reading the registered account from xRow_REG, so
' for ordinary verbas the values Prepara set are the ones written. Gravacao_Integracao_Contabil_CI
' reuses the same fields and channel 30 for its own pair of lines.
Partial Module SR_Gravacao

    '----------------------------------------------------------------------------------------------
    ' Integração Contábil: um lançamento por chamada, no arquivo que Gravacao_Integracao_Contabil
    ' abriu (INFORM: Random ContabilGestor no canal 30; MEGA, ALTERDATA, OG1, DOMINIO e CI:
    ' Random MemoTXTx no canal 30; VR e SIENGE: fileTXT, planilha com colunas separadas por TAB).
    ' wVerba = verba do lançamento (preparado por Gravacao_Integracao_Contabil_Prepara_Gravacao) ou
    ' 9999/8888 = conta cadastrada (tabreg op1 104) lida em xRow_REG por quem chama (líquido 10,
    ' 70 e 80 a crédito, já somado em TotalCRE; INSS e FGTS 11/21 a débito e 12/22 a crédito).
    ' O valor é ww1(101) (centavos).
    '----------------------------------------------------------------------------------------------
    Private wContab_Conta As String = ""
    ''' <summary>
    ''' "D" puts the account in the debit column of every layout; any other value puts it in credit.
    ''' </summary>
    Private wContab_DC As String = ""
    Private wContab_Historico As String = ""
    ''' <summary>
    ''' Filled only from a registered account (campotxt16); Prepara clears it, so ordinary verbas go
    ''' with an empty standard history.
    ''' </summary>
    Private wContab_HistPadrao As String = ""
    Private wContab_CC As String = ""
    ''' <summary>
    ''' Holds the verba, or for 9999/8888 the resolved code.
    ''' </summary>
    Private wContab_Verba As Integer

    Private Function Contab_Valor(ByVal wValor As Object, ByVal wTamanho As Integer) As String
        ' Val then CLng gives a whole number of centavos with no decimal mark, so "12345" stays
        ' "12345".
        Dim wT As String = CStr(CLng(Val(wValor & "")))
        If wTamanho = 0 Then Return wT
        ' With width 15, 12345 becomes "000000000012345"; width 0 returns it unpadded.
        Return wT.PadLeft(wTamanho, "0"c)
    End Function

    Private Function Contab_Valor_Virgula(ByVal wValor As Object) As String
        ' Centavos to reais with a comma: 12345 gives "123.45" or "123,45" depending on culture,
        ' and the Replace makes it "123,45" either way.
        Return Format(Val(wValor & "") / 100, "0.00").Replace(".", ",")
    End Function

    Private Function Contab_Texto(ByVal wTexto As Object, ByVal wTamanho As Integer) As String
        Dim wT As String = ""
        ' Nothing and DBNull both become an empty text.
        If Not (wTexto Is Nothing OrElse IsDBNull(wTexto)) Then wT = CStr(wTexto)
        Troca_Cedilha_Acento(Trim(wT))
        ' The result is read from wwsNew(1), where Troca_Cedilha_Acento is relied on to leave the
        ' converted text; width 0 returns it whole, otherwise it is space-padded or cut to the
        ' width.
        If wTamanho = 0 Then Return wwsNew(1)
        Return Left(wwsNew(1) & Space(wTamanho), wTamanho)
    End Function

    Private Function Contab_Data() As String
        ' FolhaUSU_DataF is read as year in 1-4, month in 5-6 and day in 7-8, and comes out day,
        ' month, year with no separators.
        Return Mid(FolhaUSU_DataF, 7, 2) & Mid(FolhaUSU_DataF, 5, 2) & Mid(FolhaUSU_DataF, 1, 4)
    End Function

    ' Conta, D/C e histórico do lançamento.  Para 9999/8888 vêm da conta cadastrada em xRow_REG.
    Private Sub Contab_Dados(ByVal wVerba As Integer)
        ' Only the registered-account codes change state; for any other verba the fields set by
        ' the caller are left as they are.
        If wVerba = 9999 Or wVerba = 8888 Then
            Dim wCodigo As Integer = Val(xRow_REG("op2") & "")
            ' An op2 of 9999 means the real code is kept in ref1.
            If wCodigo = 9999 Then wCodigo = Val(xRow_REG("ref1") & "")
            wContab_Conta = Trim(xRow_REG("campotxt24") & "")
            wContab_HistPadrao = Trim(xRow_REG("campotxt16") & "")
            wContab_CC = ""
            wContab_Verba = wCodigo
            Select Case wCodigo
                Case 10, 70, 80
                    wContab_DC = "C"
                    ' Liquid codes credit the account, and the history joins wwsNew(22) with
                    ' month/year.
                    wContab_Historico = "LIQUIDO " & wwsNew(22) & " " & Mid(FolhaUSU_DataF, 5, 2) & "/" & Mid(FolhaUSU_DataF, 1, 4)
                Case 11, 12
                    wContab_DC = IIf(wCodigo = 11, "D", "C")
                    wContab_Historico = "INSS " & Mid(FolhaUSU_DataF, 5, 2) & "/" & Mid(FolhaUSU_DataF, 1, 4)
                Case 21, 22
                    wContab_DC = IIf(wCodigo = 21, "D", "C")
                    wContab_Historico = "FGTS " & Mid(FolhaUSU_DataF, 5, 2) & "/" & Mid(FolhaUSU_DataF, 1, 4)
                Case Else
                    ' Codes without their own case are debits only when wwsNew(155) is "D".
                    wContab_DC = IIf(wwsNew(155) = "D", "D", "C")
                    wContab_Historico = "FOLHA " & Mid(FolhaUSU_DataF, 5, 2) & "/" & Mid(FolhaUSU_DataF, 1, 4)
            End Select
            ' Liquid codes 10, 70 and 80 are kept out of the totals here; every other code adds
            ' ww1(101) to the side just chosen.
            If wCodigo <> 10 And wCodigo <> 70 And wCodigo <> 80 Then
                If wContab_DC = "D" Then TotalDEB = TotalDEB + ww1(101) Else TotalCRE = TotalCRE + ww1(101)
            End If
        End If
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Prepara o lançamento da verba wVerba (total em ww1(101)) com a conta de mWW(y) (conta + D/C
    ' da planilha 300; para o cliente 690 a conta de tabreg 112, D/C pelo sinal da verba) e o
    ' centro de custo wCC, soma no total de débito ou crédito e grava no formato da empresa.
    '----------------------------------------------------------------------------------------------
    Public Sub Gravacao_Integracao_Contabil_Prepara_Gravacao(ByVal wEmpresa As String, ByVal wVerba As Integer, ByVal wCC As String)
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_Integracao_Contabil_Prepara_Gravacao"

        Dim wIndice As Integer = CInt(y)
        ' y is clamped so 0 or a negative index reads mWW(1).
        If wIndice < 1 Then wIndice = 1
        Dim wLinha As String = RTrim(mWW(wIndice) & "")

        ' A trailing D or C on the sheet line gives the side: "3101D" becomes account "3101",
        ' debit.
        If Right(wLinha, 1) = "D" Or Right(wLinha, 1) = "C" Then
            wContab_DC = Right(wLinha, 1)
            wContab_Conta = Trim(Mid(wLinha, 1, Len(wLinha) - 1))
        Else
            wContab_Conta = Trim(wLinha)
            ' Without that letter the side comes from column 66 of the verba line, "-" meaning
            ' credit and anything else debit; padding to 66 keeps a short line from ending before
            ' that column.
            wContab_DC = IIf(Mid(mVerbas(wVerba) & Space(66), 66, 1) = "-", "C", "D")
        End If
        wContab_Verba = wVerba
        wContab_HistPadrao = ""
        wContab_CC = Trim(wCC & "")
        ZeroAntes(wVerba, 4)
        ' History is the four-digit code from ZeroAntes, the description in characters 5 to 44 of
        ' mVerbas, then month/year.
        wContab_Historico = CampoZero & " " & RTrim(Mid(mVerbas(wVerba) & Space(44), 5, 40)) & " " & Mid(FolhaUSU_DataF, 5, 2) & "/" & Mid(FolhaUSU_DataF, 1, 4)

        ' Totals and the entry count ww1(99) are updated before the dispatch, so an unlisted
        ' wEmpresa writes nothing but is still counted.
        If wContab_DC = "D" Then TotalDEB = TotalDEB + ww1(101) Else TotalCRE = TotalCRE + ww1(101)
        ww1(99) = ww1(99) + 1

        Select Case wEmpresa
            Case "INFORM" : Gravacao_Integracao_Contabil_INFORM_GESTOR(wVerba)
            Case "MEGA" : Gravacao_Integracao_Contabil_MEGA(wVerba)
            Case "VR" : Gravacao_Integracao_Contabil_VR_Excel(wVerba)
            Case "SIENGE" : Gravacao_Integracao_Contabil_SIENGE(wVerba)
            Case "OG1" : Gravacao_Integracao_Contabil_OG1(wVerba)
            Case "DOMINIO" : Gravacao_Integracao_Contabil_Dominio(wVerba)
            Case "ALTERDATA"
                ' Client 690 uses Modelo1 with an empty complement.
                If F10CliN = 690 Then Gravacao_Integracao_Contabil_ALTERDATA_Modelo1(wVerba, "") Else Gravacao_Integracao_Contabil_ALTERDATA(wVerba)
        End Select

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ' Linha de texto no arquivo Random do canal 30 (MemoTXTx)
    Private Sub Contab_Grava_Linha(ByVal wLinha As String)
        ' Each record is exactly 512 characters plus CR/LF, so channel 30 must be opened Random
        ' with a matching record length; FilePut with no record number writes at the next
        ' position.
        MemoTXTx.LinhaMemoX = Left(wLinha & Space(512), 512)
        MemoTXTx.Final = vbCrLf
        FilePut(30, MemoTXTx)
    End Sub

    '----------------------------------------------------------------------------------------------
    ' INFORM / GESTOR (TypeContabilGestor)
    '----------------------------------------------------------------------------------------------
    Public Sub Gravacao_Integracao_Contabil_INFORM_GESTOR(ByVal wVerba As Integer)
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_Integracao_Contabil_INFORM_GESTOR"

        ' Runs first so 9999/8888 entries take their registered account before the fields below
        ' are filled.
        Contab_Dados(wVerba)
        ContabilGestor.DataMov = Contab_Data()
        ContabilGestor.Doc = Left(CStr(FolhaUSU) & FolhaUSU_Tipo & Space(20), 20)
        ContabilGestor.Codigo_Empresa = Left(Empresa_Codigo & Space(10), 10)
        ContabilGestor.Codigo_Filial = Left(Trim(Mid(Frm400x.lbl432b.Text, 1, 6)) & Space(10), 10)
        ' Both account columns start blank, and only the chosen side is filled with the account.
        ContabilGestor.Conta_Credito = Space(20)
        ContabilGestor.Conta_Debito = Space(20)
        If wContab_DC = "D" Then
            ContabilGestor.Conta_Debito = Left(wContab_Conta & Space(20), 20)
        Else
            ContabilGestor.Conta_Credito = Left(wContab_Conta & Space(20), 20)
        End If
        ContabilGestor.ContraPartida = Space(20)
        ContabilGestor.HistoricoPadrao = Left(wContab_HistPadrao & Space(10), 10)
        ContabilGestor.CentroCusto = Left(wContab_CC & Space(10), 10)
        ' Value in whole centavos, zero-padded to 15.
        ContabilGestor.Valor = Contab_Valor(ww1(101), 15)
        ContabilGestor.Historico = Contab_Texto(wContab_Historico, 250)
        ContabilGestor.Final = vbCrLf
        ' The whole structure goes as one record on channel 30.
        FilePut(30, ContabilGestor)

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' MEGA (TypeContabilMEGA numa linha de MemoTXTx)
    '----------------------------------------------------------------------------------------------
    Public Sub Gravacao_Integracao_Contabil_MEGA(ByVal wVerba As Integer)
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_Integracao_Contabil_MEGA"

        Contab_Dados(wVerba)
        ' Only one of the two columns holds the account; the other is 12 blanks.
        ContabilMEGA.Conta_Debito = Left(IIf(wContab_DC = "D", wContab_Conta, "") & Space(12), 12)
        ContabilMEGA.Conta_Credito = Left(IIf(wContab_DC = "C", wContab_Conta, "") & Space(12), 12)
        ' Comma value zero-padded: 12345 becomes "000000000123,45".
        ContabilMEGA.Valor = Contab_Valor_Virgula(ww1(101)).PadLeft(15, "0"c)
        ContabilMEGA.Doc = Left(CStr(FolhaUSU) & FolhaUSU_Tipo & Space(20), 20)
        ContabilMEGA.Conciliacao = Space(20)
        ContabilMEGA.Complemento = Contab_Texto(wContab_Historico, 100)
        ContabilMEGA.Filial = Left(Trim(Mid(Frm400x.lbl432b.Text, 1, 6)) & Space(6), 6)
        ContabilMEGA.Agente = Left(wContab_CC & Space(6), 6)
        ' The fields are joined in this order, so this expression, not the structure's field
        ' order, defines the line.
        Contab_Grava_Linha(ContabilMEGA.Conta_Debito & ContabilMEGA.Conta_Credito & ContabilMEGA.Valor & ContabilMEGA.Doc & ContabilMEGA.Conciliacao & ContabilMEGA.Complemento & ContabilMEGA.Filial & ContabilMEGA.Agente)

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' SIENGE (campos de TypeContabilSIENGE, planilha separada por TAB em fileTXT)
    '----------------------------------------------------------------------------------------------
    Public Sub Gravacao_Integracao_Contabil_SIENGE(ByVal wVerba As Integer)
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_Integracao_Contabil_SIENGE"

        Contab_Dados(wVerba)
        ContabilSIENGE.Conta_Debito = IIf(wContab_DC = "D", wContab_Conta, "")
        ContabilSIENGE.Conta_Credito = IIf(wContab_DC = "C", wContab_Conta, "")
        ContabilSIENGE.Valor = Contab_Valor_Virgula(ww1(101))
        ContabilSIENGE.Doc = CStr(FolhaUSU) & FolhaUSU_Tipo
        ContabilSIENGE.Complemento = Contab_Texto(wContab_Historico, 0)
        ContabilSIENGE.Filial = Trim(Mid(Frm400x.lbl432b.Text, 1, 6))
        ContabilSIENGE.Agente = wContab_CC
        ' Tab-separated with no padding; the date column sits between Doc and Complemento.
        fileTXT.WriteLine(ContabilSIENGE.Conta_Debito & vbTab & ContabilSIENGE.Conta_Credito & vbTab & ContabilSIENGE.Valor & vbTab & ContabilSIENGE.Doc & vbTab &
                          Contab_Data() & vbTab & ContabilSIENGE.Complemento & vbTab & ContabilSIENGE.Filial & vbTab & ContabilSIENGE.Agente)

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' VR (planilha separada por TAB em fileTXT: data, conta, D/C, valor, histórico, centro custo)
    '----------------------------------------------------------------------------------------------
    Public Sub Gravacao_Integracao_Contabil_VR_Excel(ByVal wVerba As Integer)
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_Integracao_Contabil_VR_Excel"

        Contab_Dados(wVerba)
        ' Contab_Data's day, month and year are split back into DD/MM/AAAA.
        fileTXT.WriteLine(Mid(Contab_Data(), 1, 2) & "/" & Mid(Contab_Data(), 3, 2) & "/" & Mid(Contab_Data(), 5, 4) & vbTab & wContab_Conta & vbTab & wContab_DC & vbTab &
                          Contab_Valor_Virgula(ww1(101)) & vbTab & Contab_Texto(wContab_Historico, 0) & vbTab & wContab_CC)

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' ALTERDATA: data;conta débito;conta crédito;valor;histórico padrão;complemento;centro custo
    '----------------------------------------------------------------------------------------------
    Public Sub Gravacao_Integracao_Contabil_ALTERDATA(ByVal wVerba As Integer)
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_Integracao_Contabil_ALTERDATA"

        Contab_Dados(wVerba)
        ' The side not used is an empty column between semicolons.
        Contab_Grava_Linha(Contab_Data() & ";" & IIf(wContab_DC = "D", wContab_Conta, "") & ";" & IIf(wContab_DC = "C", wContab_Conta, "") & ";" &
                           Contab_Valor_Virgula(ww1(101)) & ";" & wContab_HistPadrao & ";" & Contab_Texto(wContab_Historico, 0) & ";" & wContab_CC)

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' ALTERDATA Modelo 1 (cliente 690): o mesmo lançamento com a filial e o lote (folha); 8888 é o
    ' líquido de rescisão complementar, que vai com o complemento "RESCISAO COMPLEMENTAR".
    '----------------------------------------------------------------------------------------------
    Public Sub Gravacao_Integracao_Contabil_ALTERDATA_Modelo1(ByVal wVerba As Integer, ByVal wComplemento As String)
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_Integracao_Contabil_ALTERDATA_Modelo1"

        Contab_Dados(wVerba)
        ' Prepara passes an empty complement, so only 8888 gets text appended when called from
        ' there.
        If wVerba = 8888 And RTrim(wComplemento) = "" Then wComplemento = "RESCISAO COMPLEMENTAR"
        ' The appended text stays in wContab_Historico after this call.
        If RTrim(wComplemento) <> "" Then wContab_Historico = wContab_Historico & " " & wComplemento
        Contab_Grava_Linha(CStr(FolhaUSU) & ";" & Trim(Mid(Frm400x.lbl432b.Text, 1, 6)) & ";" & Contab_Data() & ";" & IIf(wContab_DC = "D", wContab_Conta, "") & ";" &
                           IIf(wContab_DC = "C", wContab_Conta, "") & ";" & Contab_Valor_Virgula(ww1(101)) & ";" & wContab_HistPadrao & ";" & Contab_Texto(wContab_Historico, 0) & ";" & wContab_CC)

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' OG1: conta débito e crédito em wwsNew(154)/wwsNew(144) quando quem chama as deixou
    '----------------------------------------------------------------------------------------------
    Public Sub Gravacao_Integracao_Contabil_OG1(ByVal wVerba As Integer)
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_Integracao_Contabil_OG1"

        Dim wDeb As String, wCre As String
        Contab_Dados(wVerba)
        wDeb = IIf(wContab_DC = "D", wContab_Conta, "") : wCre = IIf(wContab_DC = "C", wContab_Conta, "")
        ' For 9999/8888 either caller slot being filled replaces both columns, so a blank
        ' wwsNew(144) leaves the credit column empty even when the account was a credit.
        If (wVerba = 9999 Or wVerba = 8888) And (RTrim(wwsNew(154) & "") <> "" Or RTrim(wwsNew(144) & "") <> "") Then
            wDeb = RTrim(wwsNew(154) & "") : wCre = RTrim(wwsNew(144) & "")
        End If
        ' The value goes through Format without the comma replacement, so its decimal mark is
        ' whatever Format gives for the current culture.
        Contab_Grava_Linha(Contab_Data() & "," & wDeb & "," & wCre & "," & Format(Val(ww1(101)) / 100, "0.00") & "," & wContab_HistPadrao & "," & Contab_Texto(wContab_Historico, 0) & "," & wContab_CC)

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' DOMÍNIO: lançamento em colunas fixas (data 10, débito 7, crédito 7, valor 15 com vírgula,
    ' histórico padrão 5, complemento 200)
    '----------------------------------------------------------------------------------------------
    Public Sub Gravacao_Integracao_Contabil_Dominio(ByVal wVerba As Integer)
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_Integracao_Contabil_Dominio"

        Dim wDeb As String, wCre As String
        Contab_Dados(wVerba)
        wDeb = IIf(wContab_DC = "D", wContab_Conta, "") : wCre = IIf(wContab_DC = "C", wContab_Conta, "")
        If (wVerba = 9999 Or wVerba = 8888) And (RTrim(wwsNew(154) & "") <> "" Or RTrim(wwsNew(144) & "") <> "") Then
            wDeb = RTrim(wwsNew(154) & "") : wCre = RTrim(wwsNew(144) & "")
        End If
        ' Fixed columns: accounts are cut or padded to 7, the value is right-aligned in 15 spaces,
        ' the standard history gets 5 and the complement 200.
        Contab_Grava_Linha(Mid(Contab_Data(), 1, 2) & "/" & Mid(Contab_Data(), 3, 2) & "/" & Mid(Contab_Data(), 5, 4) &
                           Left(wDeb & Space(7), 7) & Left(wCre & Space(7), 7) & Contab_Valor_Virgula(ww1(101)).PadLeft(15) &
                           Left(wContab_HistPadrao & Space(5), 5) & Contab_Texto(wContab_Historico, 200))

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    '----------------------------------------------------------------------------------------------
    ' Contribuintes Individuais da folha (tabcim): despesa a débito e valor a pagar a crédito, nas
    ' contas cadastradas em tabreg op1 104 com código 30 (despesa) e 31 (a pagar).
    '----------------------------------------------------------------------------------------------
    Public Sub Gravacao_Integracao_Contabil_CI()
        ELLocal += 1 : LocalPro(ELLocal) = "Gravacao: Gravacao_Integracao_Contabil_CI"

        Dim z As Integer
        Dim wTotal As Long = 0
        ' ww1(101) is overwritten for each line below and restored at the end, so the caller's
        ' value survives.
        Dim wGuardaValor As Long = ww1(101)
        Dim wCodigo As Integer

        Leitura_tabcim(0, 0, FolhaUSU, "registro")
        For z = 0 To xtabcim.Rows.Count - 1
            xRow_CIm = xtabcim.Rows(z)
            ' A blank filial label totals every row; otherwise only rows whose filial equals the
            ' numeric value of its first six characters.
            If Trim(Frm400x.lbl432b.Text) = "" Or Val(xRow_CIm("filial") & "") = Val(Mid(Frm400x.lbl432b.Text, 1, 6)) Then
                wTotal = wTotal + Val(xRow_CIm("valor") & "")
            End If
        Next

        ' A zero or negative total writes nothing.
        If wTotal > 0 Then
            ' Two passes: code 30 as debit (expense), then 31 as credit (to pay), both for the
            ' same total.
            For Each wCodigo In New Integer() {30, 31}
                ' Read in descending acesso, and the first match wins, so the highest acesso with
                ' that code is used.
                Leitura_TabREG(0, "104", "", "", "", "", "", "", "", "", "", "", "acesso DESC")
                wContab_Conta = ""
                For z = 0 To xTabREG.Rows.Count - 1
                    If Val(xTabREG.Rows(z)("op2") & "") = wCodigo Or (Val(xTabREG.Rows(z)("op2") & "") = 9999 And Val(xTabREG.Rows(z)("ref1") & "") = wCodigo) Then
                        wContab_Conta = Trim(xTabREG.Rows(z)("campotxt24") & "")
                        wContab_HistPadrao = Trim(xTabREG.Rows(z)("campotxt16") & "")
                        Exit For
                    End If
                Next
                If wContab_Conta = "" Then
                    MsgBox("Planilha Contábil - CONTRIBUINTE INDIVIDUAL (código" & Str(wCodigo) & ") NÃO ENCONTRADO", MsgBoxStyle.Information, "Mensagem 19512:  Integração Contábil")
                    ' Leaves both passes; when code 31 is missing the debit line for 30 has
                    ' already been written and counted.
                    Exit For
                End If
                wContab_DC = IIf(wCodigo = 30, "D", "C")
                wContab_CC = ""
                wContab_Historico = "CONTRIBUINTES INDIVIDUAIS " & Mid(FolhaUSU_DataF, 5, 2) & "/" & Mid(FolhaUSU_DataF, 1, 4)
                ww1(101) = wTotal
                If wContab_DC = "D" Then TotalDEB = TotalDEB + wTotal Else TotalCRE = TotalCRE + wTotal
                ww1(99) = ww1(99) + 1
                ' Same layout as ALTERDATA Modelo1 with an empty cost centre, written to channel
                ' 30 whatever the integration's layout.
                Contab_Grava_Linha(CStr(FolhaUSU) & ";" & Trim(Mid(Frm400x.lbl432b.Text, 1, 6)) & ";" & Contab_Data() & ";" & IIf(wContab_DC = "D", wContab_Conta, "") & ";" &
                                   IIf(wContab_DC = "C", wContab_Conta, "") & ";" & Contab_Valor_Virgula(wTotal) & ";" & wContab_HistPadrao & ";" & Contab_Texto(wContab_Historico, 0) & ";")
            Next
        End If
        ww1(101) = wGuardaValor

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
