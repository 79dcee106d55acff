Partial Module SR_Preenche

    ' Seqüência dos IDs de evento do eSocial gerados no mesmo segundo.
    Private mID_Segundo As String = ""
    Private mID_Sequencia As Integer = 0

    ''' <summary>
    ''' Monta em wwsNew(1) o ID do evento do eSocial que a remessa vai gravar: "ID", tipo de
    ''' inscrição do empregador (1 CNPJ, 2 CPF), a inscrição com 14 posições (raiz do CNPJ com
    ''' zeros à direita, ou o CPF), a data e hora AAAAMMDDHHMMSS e uma seqüência de 5 dígitos, que
    ''' distingue os eventos (wLayout, wCodigo) gerados no mesmo segundo.
    ''' </summary>
    Public Sub Preenche_eSocial_ID_Inicial(ByVal wLayout As String, ByVal wCodigo As String)
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_eSocial_ID_Inicial"

        Dim wTipo As String = Preenche_Campo(xRow_EMP, "cnpj_tipo")
        If wTipo <> "2" Then wTipo = "1"
        Call Texto_NumeroTotal(Preenche_Campo(xRow_EMP, "cnpj"))
        Dim wInscricao As String = CampoNumero
        If wTipo = "1" Then
            wInscricao = Mid(wInscricao & "00000000", 1, 8) & "000000"
        Else
            wInscricao = Mid(wInscricao & "00000000000", 1, 11) & "000"
        End If

        Dim wAgora As String = Format(Now, "yyyyMMddHHmmss")
        If wAgora <> mID_Segundo Then
            mID_Segundo = wAgora
            mID_Sequencia = 0
        End If
        mID_Sequencia = mID_Sequencia + 1

        ' CampoZero is left as the caller had it (the 04/2022 verbas build their code on it).
        wwsNew(1) = "ID" & wTipo & wInscricao & wAgora & Format(mID_Sequencia, "00000")

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Prepara a ajuda do menu escolhido (wwTimer3x): o texto gravado para esse menu (tabhelpmenu
    ''' da base lannelorx) vai para a lista da tela de ajuda, que o F1 (SR_HELP) mostra.
    ''' </summary>
    Public Sub Preenche_Help_MENU()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_Help_MENU"

        LocalHelp = wwTimer3x
        HelpFlag = 0
        FrmHelpx.ListHelp.Items.Clear()
        FrmHelpx.Text = "Lannelor - Ajuda do Menu " & wwTimer3x

        ' A ajuda não muda o ERRO nem o SQLTEXTO que o chamador ainda vai testar ou usar.
        Dim wSQL As String = SQLTEXTO
        Dim wErro As String = ERRO
        ERRO = ""
        SQLTEXTO = "SELECT * FROM tabhelpmenu WHERE menu = ? ORDER BY linha"
        Call ACCESS_DATASET(SQLTEXTO, "tabhelpmenu", "Lannelorx", wwTimer3x)
        SQLTEXTO = wSQL
        If ERRO <> "E" And xTabHelpMenu IsNot Nothing Then
            For z9 As Integer = 0 To xTabHelpMenu.Rows.Count - 1
                xRow_HelpMenu = xTabHelpMenu.Rows(z9)
                FrmHelpx.ListHelp.Items.Add(RTrim(Preenche_Campo(xRow_HelpMenu, "texto")))
            Next
        End If
        If FrmHelpx.ListHelp.Items.Count = 0 Then
            FrmHelpx.ListHelp.Items.Add("Menu " & wwTimer3x & " - " & wwTimer2x)
        End If
        ERRO = wErro

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Mostra na tela de ajuda as linhas wwsNew(1) até wwsNew(EL), no máximo wMaximo linhas.
    ''' </summary>
    Public Sub Preenche_ListHelp(ByVal wMaximo As Integer)
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_ListHelp"

        FrmHelpx.ListHelp.Items.Clear()
        For z9 As Integer = 1 To EL
            If z9 > wMaximo Then Exit For
            FrmHelpx.ListHelp.Items.Add(wwsNew(z9))
        Next
        HelpFlag = 1
        FrmHelpx.Show()
        FrmHelpx.Visible = True
        FrmHelpx.Focus()

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Prepara a tela de impressão com as linhas do relatório (mLinhas de 1 até ELmLinhas, texto
    ''' nas colunas 1 a 200). wFormulario 1 é formulário (recibos): as linhas saem como estão, sem
    ''' mudar a orientação; nas listagens a orientação passa a paisagem quando alguma linha passa de
    ''' 132 colunas. wPaginaInicial maior que zero continua a numeração de páginas. wTitulo, quando
    ''' informado, é o título da janela e do documento; wCabecEmpresa/wCabecData/wCabecPagina e
    ''' wColunas ("S"/"N") ficam na tela para a impressão, em mParaForm(401) a (404). A tela guarda as
    ''' linhas que imprime e fica à vista.
    ''' </summary>
    Public Sub Preenche_FrmPrint(ByVal wFormulario As Integer, ByVal wPaginaInicial As Integer, ByVal wCabecEmpresa As String, ByVal wCabecData As String, ByVal wCabecPagina As String, ByVal wTitulo As String, ByVal wColunas As String)
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_FrmPrint"

        Dim wLargura As Integer = 0
        FrmPRINTx.ListPrint.BeginUpdate()
        FrmPRINTx.ListPrint.Items.Clear()
        FrmPRINTx.Linhas_Impressao.Clear()
        For z9 As Integer = 1 To ELmLinhas
            Dim wLinha As String = RTrim(Mid(mLinhas(z9) & "", 1, 200))
            If Len(wLinha) > wLargura Then wLargura = Len(wLinha)
            FrmPRINTx.ListPrint.Items.Add(wLinha)
            FrmPRINTx.Linhas_Impressao.Add(mLinhas(z9) & "")
        Next
        FrmPRINTx.ListPrint.EndUpdate()

        If wFormulario = 0 Then FrmPRINTx.chkPaisagem.Checked = (wLargura > 132)

        If RTrim(wTitulo) <> "" Then
            FrmPRINTx.Text = "Lannelor - " & RTrim(wTitulo)
        ElseIf RTrim(Cabec1) <> "" Then
            FrmPRINTx.Text = "Lannelor - " & RTrim(Cabec1)
        End If
        FrmPRINTx.PrintDoc1.DocumentName = FrmPRINTx.Text

        If wPaginaInicial > 0 Then Pagina = wPaginaInicial
        mParaForm(401) = wCabecEmpresa
        mParaForm(402) = wCabecData
        mParaForm(403) = wCabecPagina
        mParaForm(404) = wColunas
        ' Shown, as the program's own forms (FrmCC, FrmFuncao ...) show it after filling it.
        FrmPRINTx.Show()

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Monta a lista de funcionários da tela de seleção (FrmRegSelx.ListRegs) com os filtros
    ''' marcados: situação (ativos, demitidos, aviso prévio, afastados), períodos de férias,
    ''' admissão e demissão, centros de custo, locais de trabalho, funções, filiais, vínculos e
    ''' pensão, na classificação marcada em ListCla. Cada linha tem o registro com 8 dígitos, o nome,
    ''' o centro de custo e a situação.
    ''' </summary>
    Public Sub Preenche_FrmRegSel()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_FrmRegSel"

        FrmRegSel_Altera = 0

        ' Classificação marcada (padrão: numérica).
        Dim wOrdem As String = "registro"
        For z9 As Integer = 0 To FrmRegSelx.ListCla.Items.Count - 1
            If FrmRegSelx.ListCla.GetItemChecked(z9) Then
                Select Case z9
                    Case 0 : wOrdem = "nome"
                    Case 1 : wOrdem = "registro"
                    Case 2 : wOrdem = "centrocustow, nome"
                    Case 3 : wOrdem = "centrocustow, registro"
                    Case 4 : wOrdem = "localtrabalhow, nome"
                    Case 5 : wOrdem = "localtrabalhow, registro"
                    Case 6 : wOrdem = "cpf"
                End Select
                Exit For
            End If
        Next

        ' Funcionários afastados agora (tabreg op1 6 sem data de retorno).
        Dim wAfastados As New List(Of Long)
        If FrmRegSelx.chkSit_ApenasAfasta.Checked Then
            Call ACCESS_DATASET("SELECT * FROM tabreg WHERE op1 = 6 AND op2 < 100 AND data1f = '0' ORDER BY registro", "tabreg", "FOLHAnnn")
            For z9 As Integer = 0 To xTabREG.Rows.Count - 1
                wAfastados.Add(Val(Preenche_Campo(xTabREG.Rows(z9), "registro")))
            Next
        End If

        ' Períodos (DD/MM/AAAA nas etiquetas) em AAAAMMDD.
        Dim wFerias1 As String = Preenche_Data_Invertida(FrmRegSelx.lblSele_Ferias1.Text)
        Dim wFerias2 As String = Preenche_Data_Invertida(FrmRegSelx.lblSele_Ferias2.Text)
        Dim wAdm1 As String = Preenche_Data_Invertida(FrmRegSelx.lblSele_Admissao1.Text)
        Dim wAdm2 As String = Preenche_Data_Invertida(FrmRegSelx.lblSele_Admissao2.Text)
        Dim wDem1 As String = Preenche_Data_Invertida(FrmRegSelx.lblSele_Demissao1.Text)
        Dim wDem2 As String = Preenche_Data_Invertida(FrmRegSelx.lblSele_Demissao2.Text)

        ' Férias que começam no período escolhido (tabreg op1 3).
        Dim wFerias As New List(Of Long)
        If FrmRegSelx.chkSele_Ferias.Checked And wFerias1 <> "" Then
            Call ACCESS_DATASET("SELECT * FROM tabreg WHERE op1 = 3 AND data1i >= ? AND data1i <= ? ORDER BY registro", "tabreg", "FOLHAnnn", wFerias1, wFerias2)
            For z9 As Integer = 0 To xTabREG.Rows.Count - 1
                wFerias.Add(Val(Preenche_Campo(xTabREG.Rows(z9), "registro")))
            Next
        End If

        ' Pensões ativas.
        Dim wPensao As New List(Of Long)
        If FrmRegSelx.chkSele_Pensao.Checked Then
            Call Leitura_TabPensao("ATIVA")
            For z9 As Integer = 0 To xTabPensao.Rows.Count - 1
                wPensao.Add(Val(Preenche_Campo(xTabPensao.Rows(z9), "registro")))
            Next
        End If

        SQLTEXTO = "SELECT * FROM tabcad ORDER BY " & wOrdem
        Call Leitura_TABCAD()

        FrmRegSelx.ListRegs.BeginUpdate()
        FrmRegSelx.ListRegs.Items.Clear()
        For z9 As Integer = 0 To xTabCAD.Rows.Count - 1
            Dim wRow As System.Data.DataRow = xTabCAD.Rows(z9)
            Dim wReg As Long = Val(Preenche_Campo(wRow, "registro"))
            Dim wSit As String = Preenche_Campo(wRow, "situacao")
            Dim wDemissao As String = Preenche_Campo(wRow, "datademissao")
            Dim wDemitido As Boolean = (wSit = "D" And Val(wDemissao) > 0 And wDemissao < FolhaUSU_DataI)

            ' Situação.
            Dim wEntra As Boolean = False
            If FrmRegSelx.chkSit_Ativo.Checked And Not wDemitido Then wEntra = True
            If FrmRegSelx.chkSit_Demitidos.Checked And wSit = "D" Then wEntra = True
            ' Em aviso prévio: data do aviso gravada e ainda não demitido.
            If FrmRegSelx.chkSit_AvisoP.Checked And Val(Preenche_Campo(wRow, "dataavisoprevio")) > 0 And Not wDemitido Then wEntra = True
            If Not FrmRegSelx.chkSit_Ativo.Checked And Not FrmRegSelx.chkSit_Demitidos.Checked And Not FrmRegSelx.chkSit_AvisoP.Checked Then wEntra = True
            If FrmRegSelx.chkSit_ApenasAfasta.Checked And Not wAfastados.Contains(wReg) Then wEntra = False

            ' Quem está afastado ou começa férias no mês fica de fora quando pedido (mWW 1..ELww e
            ' 3001..3000+ELww2, montados pela tela).
            If wEntra And FrmRegSelx.chkSit_AfastaNAO.Checked Then
                Call ZeroAntes(wReg, 6)
                For z8 As Integer = 1 To ELww
                    If z8 > 3000 Then Exit For
                    If mWW(z8) = CampoZero Then wEntra = False : Exit For
                Next
            End If
            If wEntra And FrmRegSelx.chkSit_FeriasIniNAO.Checked Then
                Call ZeroAntes(wReg, 6)
                For z8 As Integer = 3001 To 3000 + ELww2
                    If mWW(z8) = CampoZero Then wEntra = False : Exit For
                Next
            End If

            ' Períodos.
            If wEntra And FrmRegSelx.chkSele_Admitidos.Checked And wAdm1 <> "" Then
                Dim wAdm As String = Preenche_Campo(wRow, "dataadmissao")
                If wAdm < wAdm1 Or wAdm > wAdm2 Then wEntra = False
            End If
            If wEntra And (FrmRegSelx.chkSele_Demitidos.Checked Or RTrim(FrmRegSelx.lblSele_Demissao1.Text) <> "") And wDem1 <> "" Then
                If Val(wDemissao) = 0 Or wDemissao < wDem1 Or wDemissao > wDem2 Then wEntra = False
            End If
            If wEntra And FrmRegSelx.chkSele_Ferias.Checked And wFerias1 <> "" And Not wFerias.Contains(wReg) Then wEntra = False
            If wEntra And FrmRegSelx.chkSele_Pensao.Checked And Not wPensao.Contains(wReg) Then wEntra = False

            ' Escolhas feitas nas listas de centros de custo, locais, funções, filiais e vínculos.
            If wEntra And FrmRegSelx.chkSele_CC.Checked And ELselCC > 0 Then
                wEntra = False
                For z8 As Integer = 1 To ELselCC
                    If RTrim(Mid(mselCC(z8), 1, 16)) = RTrim(Preenche_Campo(wRow, "centrocustow")) Then wEntra = True : Exit For
                Next
            End If
            If wEntra And FrmRegSelx.chkSele_LT.Checked And ELselLT > 0 Then
                wEntra = False
                For z8 As Integer = 1 To ELselLT
                    If Val(Mid(mselLT(z8), 1, 6)) = Val(Preenche_Campo(wRow, "localtrabalhow")) Then wEntra = True : Exit For
                Next
            End If
            If wEntra And FrmRegSelx.chkSele_Funcoes.Checked And ELselFuncao > 0 Then
                wEntra = False
                For z8 As Integer = 1 To ELselFuncao
                    If Val(Mid(mselFuncao(z8), 1, 6)) = Val(Preenche_Campo(wRow, "funcaow")) Then wEntra = True : Exit For
                Next
            End If
            If wEntra And FrmRegSelx.chkSele_Filiais.Checked And ELselFilial > 0 Then
                wEntra = False
                For z8 As Integer = 1 To ELselFilial
                    If RTrim(Mid(mselFILIAL(z8), 1, 6)) = RTrim(Preenche_Campo(wRow, "filialw")) Then wEntra = True : Exit For
                Next
            End If
            If wEntra And FrmRegSelx.chkSele_Vinculos.Checked And ELselVINC > 0 Then
                wEntra = False
                For z8 As Integer = 1 To ELselVINC
                    If Val(mselVINC(z8)) = Val(Preenche_Campo(wRow, "vinculo")) Then wEntra = True : Exit For
                Next
            End If

            If wEntra Then
                Call ZeroAntes(wReg, 8)
                Dim wLinha As String = CampoZero & " - " & Preenche_Ajusta(Preenche_Campo(wRow, "nome"), 40) & " " & Preenche_Ajusta(Preenche_Campo(wRow, "centrocustow"), 16)
                If wSit = "D" And Val(wDemissao) > 0 Then wLinha = wLinha & " Demitido " & Mid(wDemissao, 7, 2) & "/" & Mid(wDemissao, 5, 2) & "/" & Mid(wDemissao, 1, 4)
                FrmRegSelx.ListRegs.Items.Add(wLinha)
            End If
        Next
        FrmRegSelx.ListRegs.EndUpdate()

        FrmRegSelx.lblRegSel_Selecionados.Text = "Funcionários na Lista: " & CStr(FrmRegSelx.ListRegs.Items.Count)

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' DD/MM/AAAA (ou DDMMAAAA) em AAAAMMDD; vazio quando não há data.
    ''' </summary>
    Private Function Preenche_Data_Invertida(ByVal wData As String) As String
        Call Texto_NumeroTotal(wData)
        If Len(RTrim(CampoNumero)) <> 8 Then Return ""
        Return Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)
    End Function

    ''' <summary>
    ''' Linha da conta bancária do funcionário (tabreg op1 1, op2 123 em xRow_REG) em wwsNew(1), no
    ''' mesmo formato da linha que a tela do banco monta: banco e nome (1-30), agência (42-45),
    ''' dígito (47), tipo de conta (60), conta alinhada à direita (71-82), dígito (84), segundo
    ''' dígito (86) e o convênio.
    ''' </summary>
    Public Sub Preenche_Linha_Banco_Funcionario()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_Linha_Banco_Funcionario"

        Dim w16 As String = Preenche_Campo(xRow_REG, "campotxt16")
        Dim w24 As String = Preenche_Campo(xRow_REG, "campotxt24")
        Dim wBanco As Integer = Val(Mid(w16, 1, 3))

        If ELBanco = 0 Then Preenche_Matriz_Bancos()
        Dim wNome As String = ""
        If wBanco > 0 And wBanco <= UBound(mBancos) Then wNome = RTrim(Mid(mBancos(wBanco), 4))
        Call ZeroAntes(wBanco, 3)
        wwsNew(1) = Preenche_Ajusta(CampoZero & " - " & wNome, 30) & "  Agencia:"
        Call ZeroAntes(Val(Mid(w16, 5, 5)), 4)
        wwsNew(1) = wwsNew(1) & " " & CampoZero & "-" & Preenche_Ajusta(Mid(w16, 11, 1), 1)
        wwsNew(1) = wwsNew(1) & "  TipoConta:" & Preenche_Ajusta(Mid(w24, 1, 1), 1)
        Dim wConta As String = RTrim(LTrim(Mid(w24, 3, 12)))
        If Len(wConta) < 12 Then wConta = Space(12 - Len(wConta)) & wConta
        wwsNew(1) = wwsNew(1) & "    Conta:" & wConta & "-" & Preenche_Ajusta(Mid(w24, 16, 1), 1) & "-" & Preenche_Ajusta(Mid(w24, 18, 1), 1)
        If RTrim(Preenche_Campo(xRow_REG, "comentario")) <> "" Then wwsNew(1) = wwsNew(1) & "   Convenio: " & RTrim(Preenche_Campo(xRow_REG, "comentario"))

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Mostra na tela do banco a conta gravada do funcionário (xRow_REG, tabreg op1 1, op2 123):
    ''' banco, agência e dígito, tipo de conta, conta e dígitos e o convênio.
    ''' </summary>
    Public Sub Preenche_FrmBanco_Funcionario_Conta()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_FrmBanco_Funcionario_Conta"

        Dim w16 As String = Preenche_Campo(xRow_REG, "campotxt16")
        Dim w24 As String = Preenche_Campo(xRow_REG, "campotxt24")
        Dim wBanco As Integer = Val(Mid(w16, 1, 3))

        If ELBanco = 0 Then Preenche_Matriz_Bancos()
        Call ZeroAntes(wBanco, 3)
        FrmBancox.lblBanco2.Text = CampoZero
        If wBanco > 0 And wBanco <= UBound(mBancos) Then FrmBancox.lblBanco2.Text = CampoZero & " - " & RTrim(Mid(mBancos(wBanco), 4))

        FrmBancox.txtAgencia.Text = RTrim(LTrim(Mid(w16, 5, 5)))
        FrmBancox.txtAgenciaDV.Text = RTrim(Mid(w16, 11, 1))
        FrmBancox.txtConta.Text = RTrim(LTrim(Mid(w24, 3, 12)))
        FrmBancox.txtContaDAC.Text = RTrim(Mid(w24, 16, 1))
        FrmBancox.txtContaC2.Text = RTrim(Mid(w24, 18, 1))
        FrmBancox.txtConvenio.Text = RTrim(Preenche_Campo(xRow_REG, "comentario"))

        FrmBancox.ListTipoConta.Items.Clear()
        FrmBancox.ListTipoConta.Items.Add("1 - Corrente")
        FrmBancox.ListTipoConta.Items.Add("2 - Salário")
        FrmBancox.ListTipoConta.Items.Add("3 - Poupança")
        If wBanco = 104 Then FrmBancox.ListTipoConta.Items.Add("4 - Conta Caixa Fácil")
        Dim wTipo As Integer = Val(Mid(w24, 1, 1))
        If wTipo > 0 And wTipo <= FrmBancox.ListTipoConta.Items.Count Then FrmBancox.ListTipoConta.SetItemChecked(wTipo - 1, True)

        FrmBancox.lblTipoConta.Visible = True
        FrmBancox.ListTipoConta.Visible = True
        FrmBancox.gb_Agencia.Visible = True
        FrmBancox.gb_Conta.Visible = True
        FrmBancox.gb_Convenio.Visible = (wBanco <> 104)
        FrmBancox.gb_Caixa.Visible = False
        FrmBancox.cmdPgCaixa.Visible = True
        FrmBancox.cmdVoltarConta.Visible = False

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Tipos de conta do banco escolhido (w1s, os dígitos dos tipos que o banco aceita, de
    ''' mBancoTipoConta) na lista da pensão.
    ''' </summary>
    Public Sub Preenche_ListTiposConta()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_ListTiposConta"

        FrmPensaox.ListTiposConta.Items.Clear()
        For z9 As Integer = 1 To Len(RTrim(w1s & ""))
            Select Case Mid(w1s, z9, 1)
                Case "1" : FrmPensaox.ListTiposConta.Items.Add("1 - Corrente")
                Case "2" : FrmPensaox.ListTiposConta.Items.Add("2 - Salário")
                Case "3" : FrmPensaox.ListTiposConta.Items.Add("3 - Poupança")
                Case "4" : FrmPensaox.ListTiposConta.Items.Add("4 - Conta Caixa Fácil")
            End Select
        Next

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Contas contábeis para a integração (tabreg op1 104) na lista da tela: código (26), nome
    ''' (42), histórico padrão e o acesso do registro a partir da coluna 201.
    ''' </summary>
    Public Sub Preenche_FrmContabil_ListContas()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_FrmContabil_ListContas"

        Call Leitura_TabREG("0", "104", "", "", "", "", "", "", "", "", "", "", "campotxt24")
        FrmContabilx.ListContas.Items.Clear()
        For z9 As Integer = 0 To xTabREG.Rows.Count - 1
            xRow_REG = xTabREG.Rows(z9)
            Dim wLinha As String = Preenche_Ajusta(Preenche_Campo(xRow_REG, "campotxt24"), 26) & Preenche_Ajusta(Mid(Preenche_Campo(xRow_REG, "comentario"), 1, 40), 42) & RTrim(Mid(Preenche_Campo(xRow_REG, "campotxt16"), 1, 10))
            Call ZeroAntes(xRow_REG("acesso"), 8)
            FrmContabilx.ListContas.Items.Add(Preenche_Ajusta(wLinha, 200) & CampoZero)
        Next
        FrmContabilx.lblListaContas.Visible = True
        FrmContabilx.ListContas.Visible = True

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Dependentes do funcionário (Acesso_TabCAD) na lista da tela de dependentes: acesso, nome,
    ''' nascimento e CPF. wSituacao "ATIVOS" só os ativos.
    ''' </summary>
    Public Sub Preenche_FrmDEP_ListDEP(ByVal wSituacao As String)
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_FrmDEP_ListDEP"

        Call Leitura_TabDEP(0, Acesso_TabCAD, "nome")
        FrmDEPx.ListDep.Items.Clear()
        For z9 As Integer = 0 To xTabDEP.Rows.Count - 1
            xRow_DEP = xTabDEP.Rows(z9)
            If Preenche_Situacao(wSituacao) <> "" And Preenche_Campo(xRow_DEP, "situacao") <> Preenche_Situacao(wSituacao) Then Continue For
            Call ZeroAntes(xRow_DEP("acesso"), 6)
            w1s = Preenche_Campo(xRow_DEP, "datanasc")
            If Val(w1s) > 0 Then w1s = Mid(w1s, 7, 2) & "/" & Mid(w1s, 5, 2) & "/" & Mid(w1s, 1, 4) Else w1s = Space(10)
            FrmDEPx.ListDep.Items.Add(CampoZero & " - " & Preenche_Ajusta(Preenche_Campo(xRow_DEP, "nome"), 40) & " " & w1s & "  CPF " & RTrim(Preenche_Campo(xRow_DEP, "cpf")))
        Next
        ' lblREG keeps the employee as FrmFun1 wrote it, registration in columns 1-8 (Gravacao_TabDEP).

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Resumo dos dados iniciais digitados (FrmEmpDadosIniciaisx) na lista da tela da empresa.
    ''' </summary>
    Public Sub Preenche_FrmEmp_ListDadosI()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_FrmEmp_ListDadosI"

        With FrmEmpDadosIniciaisx
            w1s = "CNPJ"
            If .chkTipoCEI.Checked Then w1s = "CEI"
            If .chkTipoCPF.Checked Then w1s = "CPF"
            FrmEmpx.ListDadosI.Items.Clear()
            FrmEmpx.ListDadosI.Items.Add(w1s & ": " & RTrim(.txtInscricao.Text))
            FrmEmpx.ListDadosI.Items.Add("Razão Social: " & RTrim(.txtNome.Text))
            FrmEmpx.ListDadosI.Items.Add("Nome Fantasia: " & RTrim(.txtNomeFantasia.Text))
            FrmEmpx.ListDadosI.Items.Add("CNAE: " & RTrim(.txtCNAE.Text) & "    Data de Abertura: " & RTrim(.txtDataAbertura.Text))
            ' The month chosen (selected), as Teste_Erro_FrmEmpDadosIniciais and Gravacao_TabEMPRESAS read it.
            FrmEmpx.ListDadosI.Items.Add("Mês do Dissídio: " & RTrim(.ListMes.Text))
            w1s = ""
            If .chkSimples.Checked Then w1s = w1s & "SIMPLES  "
            If .chkMEI.Checked Then w1s = w1s & "MEI  "
            If .chkPAT.Checked Then w1s = w1s & "PAT  "
            If .chkDomestico.Checked Then w1s = w1s & "DOMÉSTICO  "
            FrmEmpx.ListDadosI.Items.Add("Opções: " & RTrim(w1s))
        End With

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Resumo das informações do eSocial da empresa (FrmEmpESocialx) na lista da tela da empresa.
    ''' </summary>
    Public Sub Preenche_FrmEmp_ListESocial()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_FrmEmp_ListESocial"

        With FrmEmpESocialx
            FrmEmpx.ListESocial.Items.Clear()
            FrmEmpx.ListESocial.Items.Add("Classificação Tributária: " & RTrim(.lblEsocial_Tab08_ClassTrib2.Text))
            FrmEmpx.ListESocial.Items.Add("Natureza Jurídica: " & RTrim(.lblEsocial_Tabela_Natureza_Juridica2.Text))
            FrmEmpx.ListESocial.Items.Add("Cooperativa: " & RTrim(.lblIndCooperativa.Text) & "    Construtora: " & Preenche_SimNao(.chkIndConstrutora.Checked))
            FrmEmpx.ListESocial.Items.Add("Desoneração da Folha: " & RTrim(.lblIndDesoneracao2.Text) & "    Registro Eletrônico: " & Preenche_SimNao(.chkIndRegEletronico.Checked))
            FrmEmpx.ListESocial.Items.Add("Entidade Educativa: " & Preenche_SimNao(.chkIndEntidadeEducativa.Checked) & "    Trabalho Temporário: " & Preenche_SimNao(.chkIndTrabTemporario.Checked))
            FrmEmpx.ListESocial.Items.Add("Aprendiz: " & RTrim(.lblIndAprendiz.Text) & " " & RTrim(.txtCNPJaprendiz.Text) & "    Isenta: " & Preenche_SimNao(.chkEmpresaIsenta.Checked))
            FrmEmpx.ListESocial.Items.Add("Início das Informações: " & RTrim(.txtDataInfo.Text))
        End With

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    Private Function Preenche_SimNao(ByVal wMarcado As Boolean) As String
        If wMarcado Then Return "SIM"
        Return "NÃO"
    End Function

    ''' <summary>
    ''' Resumo dos percentuais do INSS (FrmEmpINSS2x) na lista da tela da empresa.
    ''' </summary>
    Public Sub Preenche_FrmEmp_ListINSS()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_FrmEmp_ListINSS"

        With FrmEmpINSS2x
            FrmEmpx.ListINSS.Items.Clear()
            FrmEmpx.ListINSS.Items.Add("FPAS: " & RTrim(.txtCodigoFPAS.Text) & "    % FPAS: " & RTrim(.txtPerFPAS.Text) & "    Código Pagamento GPS: " & RTrim(.txtCodPag.Text))
            FrmEmpx.ListINSS.Items.Add("RAT: " & RTrim(.txtRisco.Text) & "    FAP: " & RTrim(.txtFAP.Text))
            FrmEmpx.ListINSS.Items.Add("Sal.Educação: " & RTrim(.txtPerSALEDU.Text) & "  INCRA: " & RTrim(.txtPerINCRA.Text) & "  SENAI: " & RTrim(.txtPerSENAI.Text) & "  SESI: " & RTrim(.txtPerSESI.Text))
            FrmEmpx.ListINSS.Items.Add("SENAC: " & RTrim(.txtPerSENAC.Text) & "  SESC: " & RTrim(.txtPerSESC.Text) & "  SEBRAE: " & RTrim(.txtPerSEBRAE.Text) & "  DPC: " & RTrim(.txtPerDPC.Text))
            FrmEmpx.ListINSS.Items.Add("FAER: " & RTrim(.txtPerFAER.Text) & "  SENAR: " & RTrim(.txtPerSENAR.Text) & "  SEST: " & RTrim(.txtPerSEST.Text) & "  SENAT: " & RTrim(.txtPerSENAT.Text) & "  SESCOOP: " & RTrim(.txtPerSESCO.Text))
            FrmEmpx.ListINSS.Items.Add("Filantropia: " & RTrim(.txtPerFilantropia.Text) & "    " & RTrim(.lblTotalTerc1.Text))
        End With

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Resumo dos responsáveis (FrmEmpRespx) na lista da tela da empresa.
    ''' </summary>
    Public Sub Preenche_FrmEmp_ListResp()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_FrmEmp_ListResp"

        With FrmEmpRespx
            FrmEmpx.ListResp.Items.Clear()
            FrmEmpx.ListResp.Items.Add("Empresa: " & RTrim(.txtRespEmp_Nome.Text) & "  CPF " & RTrim(.txtRespEmp_CPF.Text) & "  CAEPF " & RTrim(.txtRespEmp_CAEPF.Text))
            FrmEmpx.ListResp.Items.Add("RH: " & RTrim(.txtRespRH_Nome.Text) & "  CPF " & RTrim(.txtRespRH_CPF.Text))
            FrmEmpx.ListResp.Items.Add("Médico: " & RTrim(.txtRespMedico_Nome.Text) & "  CPF " & RTrim(.txtRespMedico_CPF.Text) & "  CRM " & RTrim(.txtRespMedico_CRM.Text))
            FrmEmpx.ListResp.Items.Add("Engenheiro: " & RTrim(.txtRespEngenheiro_Nome.Text) & "  CPF " & RTrim(.txtRespEngenheiro_CPF.Text) & "  CREA " & RTrim(.txtRespEngenheiro_CREA.Text))
            FrmEmpx.ListResp.Items.Add("Contador: " & RTrim(.txtRespContador_Nome.Text) & "  CPF " & RTrim(.txtRespContador_CPF.Text) & "  CRC " & RTrim(.txtRespContador_CRC.Text))
            FrmEmpx.ListResp.Items.Add("Início: " & RTrim(.txtDataInicio.Text))
        End With

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Endereço gravado do funcionário (tabreg op1 1, op2 61, o mais recente) na tela de endereço
    ''' e nas três linhas de endereço da tela do funcionário. wOrigem "TABCAD": do funcionário de
    ''' xRow_CAD.
    ''' </summary>
    Public Sub Preenche_FrmEndereco_Funcionario(ByVal wOrigem As String)
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_FrmEndereco_Funcionario"

        Dim wComentario As String = ""
        If UCase(wOrigem) = "TABCAD" Then
            Call Leitura_TabREG(xRow_CAD("registro"), "1", "61", "", "", "", "", "", "", "", "", "", "data1i DESC, acesso DESC")
            If xTabREG.Rows.Count > 0 Then wComentario = Preenche_Campo(xTabREG.Rows(0), "comentario")
        End If

        Call Limpa_FrmEndereco()
        FrmEnderecox.txtEndereco.Text = RTrim(Mid(wComentario, 1, 40))
        FrmEnderecox.txtNumero.Text = RTrim(Mid(wComentario, 41, 6))
        FrmEnderecox.txtComplemento.Text = RTrim(Mid(wComentario, 47, 20))
        FrmEnderecox.txtCEP.Text = RTrim(Mid(wComentario, 79, 8))
        FrmEnderecox.txtUF.Text = RTrim(Mid(wComentario, 87, 2))
        FrmEnderecox.txtDDD.Text = RTrim(Mid(wComentario, 89, 2))
        FrmEnderecox.txtFoneFixo.Text = RTrim(Mid(wComentario, 91, 8))
        FrmEnderecox.txtFoneCEL.Text = RTrim(Mid(wComentario, 99, 9))
        FrmEnderecox.txteMail.Text = RTrim(Mid(wComentario, 108))

        Acesso_Bairro1 = Val(Mid(wComentario, 67, 6))
        Call Leitura_Unica_Encontra_BAIRRO()
        If ELselBairro > 0 Then FrmEnderecox.lblBairro1.Text = RTrim(Mid(mBairros(ELselBairro), 1, 39))
        Acesso_Cidade1 = Val(Mid(wComentario, 73, 6))
        Call Leitura_Unica_Encontra_CIDADE()
        If ELselCidade > 0 Then FrmEnderecox.lblCidade1.Text = RTrim(Mid(mCidades(ELselCidade), 1, 39))

        FrmEnderecox.lblNome1.Text = RTrim(Preenche_Campo(xRow_CAD, "nome"))

        With FrmEnderecox
            FrmFun2x.ListEndereco.Items.Clear()
            FrmFun2x.ListEndereco.Items.Add(RTrim(.txtEndereco.Text) & "  " & RTrim(.txtNumero.Text) & "  " & RTrim(.txtComplemento.Text) & "  " & RTrim(Mid(.lblBairro1.Text, 9, 30)))
            FrmFun2x.ListEndereco.Items.Add("CEP:" & RTrim(.txtCEP.Text) & "  " & RTrim(Mid(.lblCidade1.Text, 9, 30)) & "  " & RTrim(.txtUF.Text) & "     Telefone Fixo: " & RTrim(.txtFoneFixo.Text) & "    Telefone Celular: " & RTrim(.txtFoneCEL.Text))
            FrmFun2x.ListEndereco.Items.Add("email:" & RTrim(.txteMail.Text))
        End With

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Feriados ativos (tabtab, tabela 6) na lista da tela de feriados; ELtabtab fica com a
    ''' quantidade.
    ''' </summary>
    Public Sub Preenche_FrmFeriado_ListFeriados()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_FrmFeriado_ListFeriados"

        Dim wTab As Short = TabTab
        TabTab = 6
        Call Preenche_Matriz_TABTAB("ATIVOS", "S", "N", "nome", "nome")
        TabTab = wTab
        FrmFeriadox.ListFeriados.Items.Clear()
        For z9 As Integer = 1 To ELtabtab
            FrmFeriadox.ListFeriados.Items.Add(mselTABTAB(z9))
        Next

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Dados iniciais gravados do funcionário de xRow_CAD na lista da tela do funcionário.
    ''' </summary>
    Public Sub Preenche_FrmFun2_ListDadosI_Gravado()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_FrmFun2_ListDadosI_Gravado"

        Call Leitura_TABCAD_1REG(Acesso_TabCAD)
        Preenche_ListDadosI(RTrim(Preenche_Campo(xRow_CAD, "nome")), RTrim(Preenche_Campo(xRow_CAD, "nomeresumido")), Preenche_Data_Barras(Preenche_Campo(xRow_CAD, "datanascimento")), Preenche_Data_Barras(Preenche_Campo(xRow_CAD, "dataadmissao")),
                            RTrim(Preenche_Campo(xRow_CAD, "cpf")), Preenche_Campo(xRow_CAD, "sexo"), Preenche_Campo(xRow_CAD, "estadocivil"), Preenche_Campo(xRow_CAD, "raca"), RTrim(Preenche_Campo(xRow_CAD, "nomemae")), RTrim(Preenche_Campo(xRow_CAD, "nomepai")),
                            Preenche_Campo(xRow_CAD, "grauinstrucao"), Preenche_Campo(xRow_CAD, "nacionalidade"), Preenche_Campo(xRow_CAD, "deficiente"))
        If Preenche_Campo(xRow_CAD, "situacao") = "D" Then FrmFun2x.ListDadosI.Items.Add("Demitido em " & Preenche_Data_Barras(Preenche_Campo(xRow_CAD, "datademissao")) & "    Motivo: " & Preenche_Campo(xRow_CAD, "motivodemissao"))

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Dados iniciais digitados na tela de dados fixos (FrmFunDadosFixosx) na lista da tela do
    ''' funcionário (os códigos das listas escolhidas).
    ''' </summary>
    Public Sub Preenche_FrmFun2_ListDadosI_Digitado()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_FrmFun2_ListDadosI_Digitado"

        With FrmFunDadosFixosx
            Preenche_ListDadosI(RTrim(.txtNome.Text), RTrim(.txtNomePeq.Text), .txtDataNasc.Text, .txtDataAdmissao.Text, RTrim(.txtCPF.Text), Mid(.ListSexo.Text, 1, 1), Mid(.ListEstCivil.Text, 1, 1),
                                Mid(.ListRaca.Text, 1, 1), RTrim(.txtNomeMae.Text), RTrim(.txtNomePai.Text), Mid(.ListGrauI.Text, 1, 2), Mid(.ListNacionalidade.Text, 1, 2), Mid(.ListDeficiente.Text, 1, 1))
        End With

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    Private Sub Preenche_ListDadosI(ByVal wNome As String, ByVal wNomeResumido As String, ByVal wNasc As String, ByVal wAdm As String, ByVal wCPF As String, ByVal wSexo As String, ByVal wCivil As String,
                                    ByVal wRaca As String, ByVal wMae As String, ByVal wPai As String, ByVal wGrau As String, ByVal wNacionalidade As String, ByVal wDeficiente As String)
        FrmFun2x.ListDadosI.Items.Clear()
        FrmFun2x.ListDadosI.Items.Add("Nome: " & wNome & "   (" & wNomeResumido & ")")
        FrmFun2x.ListDadosI.Items.Add("Nascimento: " & wNasc & "    Admissão: " & wAdm)
        FrmFun2x.ListDadosI.Items.Add("CPF: " & wCPF & "    Sexo: " & wSexo & "    Estado Civil: " & wCivil & "    Raça: " & wRaca)
        FrmFun2x.ListDadosI.Items.Add("Mãe: " & wMae & "    Pai: " & wPai)
        FrmFun2x.ListDadosI.Items.Add("Grau Instrução: " & wGrau & "    Nacionalidade: " & wNacionalidade & "    Deficiente: " & wDeficiente)
    End Sub

    ''' <summary>
    ''' AAAAMMDD como DD/MM/AAAA (brancos para data zerada).
    ''' </summary>
    Private Function Preenche_Data_Barras(ByVal wData As String) As String
        If Val(wData) = 0 Or Len(RTrim(wData)) < 8 Then Return Space(10)
        Return Mid(wData, 7, 2) & "/" & Mid(wData, 5, 2) & "/" & Mid(wData, 1, 4)
    End Function

    ''' <summary>
    ''' Documentos gravados do funcionário de xRow_CAD na lista de documentos.
    ''' </summary>
    Public Sub Preenche_FrmFun2_ListDoc_Gravado()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_FrmFun2_ListDoc_Gravado"

        Preenche_ListDoc(Preenche_Campo(xRow_CAD, "pis"), Preenche_Data_Barras(Preenche_Campo(xRow_CAD, "pis_data")),
                         Preenche_Campo(xRow_CAD, "ctps_numero"), Preenche_Campo(xRow_CAD, "ctps_serie"), Preenche_Campo(xRow_CAD, "ctps_uf"), Preenche_Data_Barras(Preenche_Campo(xRow_CAD, "ctps_data")),
                         Preenche_Campo(xRow_CAD, "id_num"), Preenche_Campo(xRow_CAD, "id_orgao"), Preenche_Data_Barras(Preenche_Campo(xRow_CAD, "id_data")),
                         Preenche_Campo(xRow_CAD, "tituloeleitor"), Preenche_Campo(xRow_CAD, "reservista_numero"),
                         Preenche_Campo(xRow_CAD, "habmotor_numero"), Preenche_Campo(xRow_CAD, "habmotor_data"), Preenche_Campo(xRow_CAD, "habprofissional"))

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Documentos digitados na tela de documentos (FrmFunDOCx) na lista de documentos.
    ''' </summary>
    Public Sub Preenche_FrmFun2_ListDoc_Digitado()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_FrmFun2_ListDoc_Digitado"

        With FrmFunDOCx
            Preenche_ListDoc(.txtdoc_PIS.Text, .txtdoc_PISdata.Text, .txtdoc_CTPSNum.Text, .txtdoc_CTPSSerie.Text, .txtdoc_CTPSEstado.Text, .txtdoc_CTPSData.Text,
                             .txtdoc_IDNum.Text, .txtdoc_IDOrgao.Text, .txtdoc_IDData.Text, .txtdoc_Eleitor.Text, .txtdoc_Reservista.Text,
                             .txtdoc_CNH.Text, .txtdoc_CNHdata.Text, .txtdoc_HabProf.Text)
        End With

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    Private Sub Preenche_ListDoc(ByVal wPIS As String, ByVal wPISData As String, ByVal wCTPS As String, ByVal wSerie As String, ByVal wCTPSUF As String, ByVal wCTPSData As String,
                                 ByVal wRG As String, ByVal wOrgao As String, ByVal wRGData As String, ByVal wEleitor As String, ByVal wReservista As String,
                                 ByVal wCNH As String, ByVal wCNHData As String, ByVal wHabProf As String)
        FrmFun2x.ListDoc.Items.Clear()
        FrmFun2x.ListDoc.Items.Add("PIS: " & RTrim(wPIS) & "   de " & RTrim(wPISData))
        FrmFun2x.ListDoc.Items.Add("CTPS: " & RTrim(wCTPS) & "  Série: " & RTrim(wSerie) & "  UF: " & RTrim(wCTPSUF) & "  de " & RTrim(wCTPSData))
        FrmFun2x.ListDoc.Items.Add("Identidade: " & RTrim(wRG) & "  " & RTrim(wOrgao) & "  de " & RTrim(wRGData))
        FrmFun2x.ListDoc.Items.Add("Título de Eleitor: " & RTrim(wEleitor) & "    Reservista: " & RTrim(wReservista))
        FrmFun2x.ListDoc.Items.Add("CNH: " & RTrim(wCNH) & "  " & RTrim(wCNHData) & "    Hab. Profissional: " & RTrim(wHabProf))
    End Sub

    ''' <summary>
    ''' Dados variáveis atuais do funcionário de xRow_CAD nas listas da tela do funcionário, nas
    ''' posições que a gravação lê: filial, centro de custo, local de trabalho e horário
    ''' (ListVariavel1, código nas colunas 1-6 ou 1-16); sindicato, função, salário (13-27), horas
    ''' mês/semana (24-26 e 28-29) e tipo de salário (18) (ListVariavel2); periculosidade,
    ''' insalubridade e risco de vida (17-21) (ListVariavel3); vínculo, conta bancária e categoria
    ''' do eSocial (ListOutros e ListEsocial); e os movimentos fixos ativos (ListMovFixo).
    ''' </summary>
    Public Sub Preenche_FrmFun2_ListVariaveis_Gravado()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_FrmFun2_ListVariaveis_Gravado"

        Dim wRow As System.Data.DataRow = xRow_CAD

        '----- ListVariavel1
        FrmFun2x.ListVariavel1.Items.Clear()
        FrmFun2x.ListVariavel1.Items.Add(Preenche_Ajusta(Preenche_Campo(wRow, "filialw"), 6) & " - Filial")
        w1s = Preenche_Campo(wRow, "centrocustow")
        Call Localiza_CC(w1s)
        If ELselCC > 0 Then
            FrmFun2x.ListVariavel1.Items.Add(mCC(ELselCC))
        Else
            FrmFun2x.ListVariavel1.Items.Add(Preenche_Ajusta(w1s, 16) & " - Centro Custo")
        End If
        Dim wLT As Integer = Val(Preenche_Campo(wRow, "localtrabalhow"))
        If ELLT = 0 Then Preenche_Matriz_LT()
        Call ZeroAntes(wLT, 6)
        w1s = CampoZero & " - Local de Trabalho"
        For z9 As Integer = 1 To ELLT
            If Val(Mid(mLT(z9), 1, 6)) = wLT Then w1s = CampoZero & " - " & Mid(mLT(z9), 14) : Exit For
        Next
        FrmFun2x.ListVariavel1.Items.Add(w1s)
        Dim wHora As Integer = Val(Preenche_Campo(wRow, "horariow"))
        If ELHora = 0 Then Preenche_Matriz_Hora("")
        Call ZeroAntes(wHora, 6)
        w1s = CampoZero & " - Horário"
        If wHora > 0 And wHora <= UBound(mHora) Then
            If RTrim(mHora(wHora)) <> "" Then w1s = RTrim(Mid(mHora(wHora), 1, 49))
        End If
        FrmFun2x.ListVariavel1.Items.Add(w1s)

        '----- ListVariavel2
        FrmFun2x.ListVariavel2.Items.Clear()
        Dim wSind As Integer = Val(Preenche_Campo(wRow, "sindicatow"))
        Call Localiza_Sindicato(wSind)
        Call ZeroAntes(wSind, 6)
        If ELselSIND > 0 Then FrmFun2x.ListVariavel2.Items.Add(mSindicatos(ELselSIND)) Else FrmFun2x.ListVariavel2.Items.Add(CampoZero & " - Sindicato")
        Dim wFuncao As Integer = Val(Preenche_Campo(wRow, "funcaow"))
        If ELFuncao = 0 Then Preenche_Matriz_Funcoes("")
        Call Localiza_Funcao(wFuncao)
        Call ZeroAntes(wFuncao, 6)
        If ELselFuncao > 0 Then FrmFun2x.ListVariavel2.Items.Add(CampoZero & " - " & RTrim(Mid(mFUNCAO(ELselFuncao), 10, 25))) Else FrmFun2x.ListVariavel2.Items.Add(CampoZero & " - Função")
        Call PONTUA(Val(Preenche_Campo(wRow, "salariow")), 2)
        FrmFun2x.ListVariavel2.Items.Add("Salário....:" & Space(15 - Len(Mid(wwsNew(1), 1, 15))) & Mid(wwsNew(1), 1, 15))
        Call ZeroAntes(Val(Preenche_Campo(wRow, "horastrabw")), 3)
        w1s = CampoZero
        Call ZeroAntes(Val(Preenche_Campo(wRow, "horastrabsemanaw")), 2)
        FrmFun2x.ListVariavel2.Items.Add("Horas Trab Mes/Semana: " & w1s & "/" & CampoZero)
        FrmFun2x.ListVariavel2.Items.Add("Tipo de Salário: " & Preenche_Ajusta(Preenche_Campo(wRow, "tiposalw"), 1))

        '----- ListVariavel3
        FrmFun2x.ListVariavel3.Items.Clear()
        Call ZeroAntes(Val(Preenche_Campo(wRow, "periculosidadew")), 5)
        FrmFun2x.ListVariavel3.Items.Add("Periculosidade: " & CampoZero)
        Call ZeroAntes(Val(Preenche_Campo(wRow, "insalubridadew")), 5)
        FrmFun2x.ListVariavel3.Items.Add("Insalubridade.: " & CampoZero)
        Call ZeroAntes(Val(Preenche_Campo(wRow, "riscovidaw")), 5)
        FrmFun2x.ListVariavel3.Items.Add("Risco de Vida.: " & CampoZero)

        '----- ListOutros e ListEsocial
        FrmFun2x.ListOutros.Items.Clear()
        Call ZeroAntes(Val(Preenche_Campo(wRow, "vinculo")), 3)
        FrmFun2x.ListOutros.Items.Add(CampoZero & " - Vínculo")
        FrmFun2x.ListOutros.Items.Add(Preenche_Ajusta(Preenche_Campo(wRow, "tomadorw_cnpj_tipo"), 1) & " - Tomador: " & RTrim(Preenche_Campo(wRow, "tomadorw_cnpj")))
        Dim wReg As System.Data.DataRow = xRow_REG
        Call Leitura_TabREG(wRow("registro"), 1, 123, "", "", "", "", "", "", "", "", "", "datagravacao DESC")
        If xTabREG.Rows.Count > 0 Then
            xRow_REG = xTabREG.Rows(0)
            Call Preenche_Linha_Banco_Funcionario()
            FrmFun2x.ListOutros.Items.Add(wwsNew(1))
        Else
            FrmFun2x.ListOutros.Items.Add("000 = PAGAMENTO NO CAIXA DA EMPRESA")
        End If
        xRow_REG = wReg
        FrmFun2x.ListOutros.Items.Add("Vale Transporte: ")
        Call ZeroAntes(Val(Preenche_Campo(wRow, "agentenocivow")), 4)
        FrmFun2x.ListOutros.Items.Add(CampoZero & " - Agente Nocivo")

        FrmFun2x.ListEsocial.Items.Clear()
        Call ZeroAntes(Val(Preenche_Campo(wRow, "esocial_tab01_categoriaw")), 3)
        FrmFun2x.ListEsocial.Items.Add(CampoZero & " - Categoria eSocial")

        '----- Movimentos fixos ativos
        FrmFun2x.ListMovFixo.Items.Clear()
        Call Leitura_TabFIX(0, "", Val(Preenche_Campo(wRow, "registro")), "", 0, 0, 0, 0, 0, 0, 0, "verba, acesso")
        For z9 As Integer = 0 To xTabFIX.Rows.Count - 1
            xRow_FIX = xTabFIX.Rows(z9)
            If Val(Preenche_Campo(xRow_FIX, "folhaparada")) > 0 Then Continue For
            FrmFun2x.ListMovFixo.Items.Add(Preenche_Linha_MovFixo())
        Next

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Linha de um movimento fixo (xRow_FIX): verba com 4 dígitos e nome, valor ou quantidade,
    ''' período e as opções de férias e afastamento, como a tela de movimento fixo monta.
    ''' </summary>
    Private Function Preenche_Linha_MovFixo() As String
        Call ZeroAntes(xRow_FIX("verba"), 4)
        Dim wVerba As Integer = Val(Preenche_Campo(xRow_FIX, "verba"))
        Dim wLinha As String = CampoZero & " "
        If wVerba > 0 And wVerba <= UBound(mVerbas) Then wLinha = wLinha & Preenche_Ajusta(Mid(mVerbas(wVerba), 5, 40), 20)
        Call PONTUA(Val(Preenche_Campo(xRow_FIX, "valor")), 2)
        wLinha = wLinha & " R$ " & Space(10 - Len(Mid(wwsNew(1), 1, 10))) & Mid(wwsNew(1), 1, 10)
        wLinha = wLinha & "  Qtd " & Preenche_Campo(xRow_FIX, "qtd")
        w1s = Preenche_Campo(xRow_FIX, "folhaf")
        If Val(w1s) = 0 Or w1s = "999999" Then
            wLinha = wLinha & "  Tempo Indeterminado"
        Else
            wLinha = wLinha & "  até " & Mid(w1s, 5, 2) & "/" & Mid(w1s, 1, 4)
        End If
        wLinha = wLinha & "  Nas Ferias:" & Preenche_Campo(xRow_FIX, "nas_ferias") & "  Se Afastado:" & Preenche_Campo(xRow_FIX, "se_afastado")
        Call ZeroAntes(xRow_FIX("acesso"), 8)
        Return Preenche_Ajusta(wLinha, 200) & CampoZero
    End Function

    ''' <summary>
    ''' Dados fixos gravados do funcionário de xRow_CAD na tela de dados fixos; as listas ficam no
    ''' item cujo código é o gravado.
    ''' </summary>
    Public Sub Preenche_FrmFunDadosFixos_Gravado()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_FrmFunDadosFixos_Gravado"

        Call Preenche_FrmFunDadosFixos_Listas()
        With FrmFunDadosFixosx
            .lblNome1.Text = "Registro: " & Preenche_Campo(xRow_CAD, "registro")
            .txtNome.Text = RTrim(Preenche_Campo(xRow_CAD, "nome"))
            .txtNomePeq.Text = RTrim(Preenche_Campo(xRow_CAD, "nomeresumido"))
            .txtNomeMae.Text = RTrim(Preenche_Campo(xRow_CAD, "nomemae"))
            .txtNomePai.Text = RTrim(Preenche_Campo(xRow_CAD, "nomepai"))
            .txtCPF.Text = RTrim(Preenche_Campo(xRow_CAD, "cpf"))
            .txtDataNasc.Text = Preenche_Data_Barras(Preenche_Campo(xRow_CAD, "datanascimento"))
            .txtDataAdmissao.Text = Preenche_Data_Barras(Preenche_Campo(xRow_CAD, "dataadmissao"))
            .chk_Estagiario.Checked = (Val(Preenche_Campo(xRow_CAD, "esocial_tab01_categoria")) = 901)
            Call Preenche_FrmEstagio_Gravado()
            Preenche_Lista_Codigo(.ListSexo, Preenche_Campo(xRow_CAD, "sexo"), 1, 1)
            Preenche_Lista_Codigo(.ListRaca, Preenche_Campo(xRow_CAD, "raca"), 1, 1)
            Preenche_Lista_Codigo(.ListEstCivil, Preenche_Campo(xRow_CAD, "estadocivil"), 1, 1)
            Preenche_Lista_Codigo(.ListSangue, Preenche_Campo(xRow_CAD, "sangue"), 5, 3)
            Preenche_Lista_Codigo(.ListGrauI, Preenche_Campo(xRow_CAD, "grauinstrucao"), 1, 2)
            Preenche_Lista_Codigo(.ListNacionalidade, Preenche_Campo(xRow_CAD, "nacionalidade"), 1, 2)
            Preenche_Lista_Codigo(.ListDeficiente, Preenche_Campo(xRow_CAD, "deficiente"), 1, 1)
            Preenche_Lista_Codigo(.ListEmprego, Preenche_Campo(xRow_CAD, "emprego1"), 1, 1)
        End With
        ' A foreigner's own tabreg 1/223 on FrmEstrang: country (eSocial table 126) and condition of
        ' entry (127) by their codes, arrival date, children and married flags (positions 22-23);
        ' without it, the screen made anew.
        FrmEstrangx.Close()
        Call Leitura_TabREG(xRow_CAD("registro"), "1", "223", "", "", "", "", "", "", "", "", "", "acesso DESC")
        If xTabREG.Rows.Count > 0 Then
            xRow_REG = xTabREG.Rows(0)
            If ELeSocial(126) = 0 Then Call Preenche_Matriz_eSocial(126)
            For z9 As Integer = 1 To ELeSocial(126)
                If Val(Mid(mEsocial(126, z9), 1, 3)) = Val(xRow_REG("ref1")) Then
                    FrmEstrangx.lblNacion2.Text = mEsocial(126, z9)
                    Exit For
                End If
            Next
            If ELeSocial(127) = 0 Then Call Preenche_Matriz_eSocial(127)
            For z9 As Integer = 1 To ELeSocial(127)
                If Val(Mid(mEsocial(127, z9), 1, 2)) = Val(xRow_REG("ref2")) Then
                    FrmEstrangx.lblCondEntrada2.Text = mEsocial(127, z9)
                    Exit For
                End If
            Next
            FrmEstrangx.txtDataChegada.Text = Preenche_Data_Barras(Preenche_Campo(xRow_REG, "data1f"))
            FrmEstrangx.chkFilhos.Checked = (Mid(Preenche_Campo(xRow_REG, "campotxt24"), 22, 1) = "S")
            FrmEstrangx.chkCasado.Checked = (Mid(Preenche_Campo(xRow_REG, "campotxt24"), 23, 1) = "S")
        End If

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Estágio gravado do funcionário de xRow_CAD (tabreg 1/212, o mais recente) na tela do estágio:
    ''' término, as marcas S/N de natureza e nível na ordem do gravador, CNPJ e razão social da
    ''' instituição de ensino; sem o registro, a tela fica vazia.
    ''' </summary>
    Private Sub Preenche_FrmEstagio_Gravado()
        Dim wReg As DataRow = Nothing
        Call Leitura_TabREG(xRow_CAD("registro"), "1", "212", "", "", "", "", "", "", "", "", "", "acesso DESC")
        If xTabREG.Rows.Count > 0 Then wReg = xTabREG.Rows(0)
        With FrmEstagiox
            .txtDataTermino.Text = RTrim(Preenche_Data_Barras(Preenche_Campo(wReg, "data1f")))
            .txtEnsino_CNPJ.Text = RTrim(Preenche_Campo(wReg, "campotxt16"))
            .txtEnsino_RazaoSocial.Text = RTrim(Preenche_Campo(wReg, "comentario"))
            Dim wMarcas As CheckBox() = {.chkNat_Obriga, .chkNat_NAO, .chkNivel_Funda, .chkNivel_Medio, .chkNivel_Forma, .chkNivel_Superior, .chkNivel_Especial, .chkNivel_MaeSocial}
            For z9 As Integer = 0 To 7
                wMarcas(z9).Checked = (Mid(Preenche_Campo(wReg, "campotxt24"), z9 + 1, 1) = "S")
            Next
        End With
    End Sub

    ''' <summary>
    ''' As listas da tela de dados fixos, uma vez: os códigos que a inclusão grava (sexo, raça e
    ''' estado civil como o eSocial os converte, sangue nas colunas 5-7, primeiro emprego) e as
    ''' tabelas de grau de instrução, nacionalidade e deficiência.
    ''' </summary>
    Public Sub Preenche_FrmFunDadosFixos_Listas()
        With FrmFunDadosFixosx
            If .ListSexo.Items.Count > 0 Then Exit Sub
            .ListSexo.Items.AddRange({"M - Masculino", "F - Feminino"})
            .ListRaca.Items.AddRange({"2 - Branca", "4 - Preta", "8 - Parda", "6 - Amarela", "1 - Indígena", "9 - Não Informada"})
            .ListEstCivil.Items.AddRange({"1 - Solteiro", "2 - Casado", "3 - Divorciado", "4 - Separado", "5 - Viúvo"})
            .ListSangue.Items.AddRange({"1 - A+", "2 - A-", "3 - B+", "4 - B-", "5 - AB+", "6 - AB-", "7 - O+", "8 - O-"})
            .ListEmprego.Items.AddRange({"N - Não é o Primeiro Emprego", "S - Primeiro Emprego"})
            Call Preenche_Matriz_GrauInstrucao()
            For z9 As Integer = 1 To ELww
                .ListGrauI.Items.Add(mWW(z9))
            Next
            Call Preenche_Matriz_Nacionalidade()
            For z9 As Integer = 1 To ELww
                .ListNacionalidade.Items.Add(mWW(z9))
            Next
            Call Preenche_Matriz_Deficiencia()
            For z9 As Integer = 0 To ElDeficiencia - 1
                .ListDeficiente.Items.Add(mDeficiencia(z9))
            Next
        End With
    End Sub

    ''' <summary>
    ''' Seleciona na lista o item cujo texto, nas colunas wInicio a wInicio + wTamanho - 1, é o código.
    ''' </summary>
    Private Sub Preenche_Lista_Codigo(ByVal wLista As ListBox, ByVal wCodigo As String, ByVal wInicio As Integer, ByVal wTamanho As Integer)
        wLista.SelectedIndex = -1
        If RTrim(wCodigo) = "" Then Exit Sub
        For z9 As Integer = 0 To wLista.Items.Count - 1
            Dim wItem As String = CStr(wLista.Items(z9))
            If RTrim(Mid(wItem, wInicio, wTamanho)) = RTrim(wCodigo) Or (Val(wCodigo) > 0 And Val(Mid(wItem, wInicio, wTamanho)) = Val(wCodigo)) Then
                wLista.SelectedIndex = z9
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Documentos gravados do funcionário de xRow_CAD na tela de documentos.
    ''' </summary>
    Public Sub Preenche_FrmFunDOC_Gravado()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_FrmFunDOC_Gravado"

        With FrmFunDOCx
            .lblNome1.Text = "Registro: " & Preenche_Campo(xRow_CAD, "registro") & " - " & RTrim(Preenche_Campo(xRow_CAD, "nome"))
            .txtdoc_PIS.Text = RTrim(Preenche_Campo(xRow_CAD, "pis"))
            .txtdoc_PISdata.Text = Preenche_Data_Barras(Preenche_Campo(xRow_CAD, "pis_data"))
            .txtdoc_CTPSNum.Text = RTrim(Preenche_Campo(xRow_CAD, "ctps_numero"))
            .txtdoc_CTPSSerie.Text = RTrim(Preenche_Campo(xRow_CAD, "ctps_serie"))
            .txtdoc_CTPSEstado.Text = RTrim(Preenche_Campo(xRow_CAD, "ctps_uf"))
            .txtdoc_CTPSData.Text = Preenche_Data_Barras(Preenche_Campo(xRow_CAD, "ctps_data"))
            .txtdoc_IDNum.Text = RTrim(Preenche_Campo(xRow_CAD, "id_num"))
            .txtdoc_IDOrgao.Text = RTrim(Preenche_Campo(xRow_CAD, "id_orgao"))
            .txtdoc_IDData.Text = Preenche_Data_Barras(Preenche_Campo(xRow_CAD, "id_data"))
            .txtdoc_Eleitor.Text = RTrim(Preenche_Campo(xRow_CAD, "tituloeleitor"))
            .txtdoc_Reservista.Text = RTrim(Preenche_Campo(xRow_CAD, "reservista_numero"))
            .txtdoc_CNH.Text = RTrim(Preenche_Campo(xRow_CAD, "habmotor_numero"))
            .txtdoc_CNHdata.Text = RTrim(Preenche_Campo(xRow_CAD, "habmotor_data"))
            .txtdoc_HabProf.Text = RTrim(Preenche_Campo(xRow_CAD, "habprofissional"))
        End With

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Primeira tela do movimento fixo: opções de férias e de afastamento, as listas de centros de
    ''' custo, funções, locais de trabalho, sindicatos e vínculos para o filtro, e, na exclusão, os
    ''' movimentos fixos ativos da verba escolhida do funcionário.
    ''' </summary>
    Public Sub Preenche_FrmMFIXO_Inicial()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_FrmMFIXO_Inicial"

        With FrmMFixox
            .ListMovFixo_FERIAS.Items.Clear()
            .ListMovFixo_FERIAS.Items.Add("0 - NÃO calcular quando em Férias")
            .ListMovFixo_FERIAS.Items.Add("1 - Calcular Integral mesmo em Férias")
            .ListMovFixo_FERIAS.Items.Add("2 - Zerar se as Férias começam neste Mês")
            .ListMovFixo_FERIAS.Items.Add("3 - Proporcional aos Dias fora das Férias")
            .ListMovFixo_FERIAS.Items.Add("4 - Proporcional aos Dias de Férias")
            .ListMovFixo_AFASTA.Items.Clear()
            .ListMovFixo_AFASTA.Items.Add("5 - Manter o Valor")
            .ListMovFixo_AFASTA.Items.Add("6 - Zerar o Valor")
            .ListMovFixo_AFASTA.Items.Add("7 - Proporcional aos Dias Trabalhados")

            ' The filter lists hold the codes chosen for the movement, first "000000 - TODOS" (no
            ' filter): Preenche_ListMovFixo_daTela makes one line for each code of each list.
            .ListCC.Items.Clear() : .ListCC.Items.Add("000000 - TODOS")
            .ListFuncao.Items.Clear() : .ListFuncao.Items.Add("000000 - TODOS")
            .ListLT.Items.Clear() : .ListLT.Items.Add("000000 - TODOS")
            .ListSindicato.Items.Clear() : .ListSindicato.Items.Add("000000 - TODOS")
            .ListVinculos.Items.Clear() : .ListVinculos.Items.Add("00 - TODOS")

            ' In the exclusion, once the verba is chosen: the employee's fixed movements of it.
            If Opcao = "MOV_FIXO_EXCLUSAO" Then
                .ListMovFixo.Items.Clear()
                Dim wReg As Long = 0
                If .ListREG.Items.Count > 0 Then wReg = Val(Mid(.ListREG.Items(0).ToString(), 1, 8))
                If wReg > 0 And Val(Mid(.lblVerba.Text, 1, 4)) > 0 Then
                    Call Leitura_TabFIX(0, "", wReg, "", 0, 0, 0, Val(Mid(.lblVerba.Text, 1, 4)), 0, 0, 0, "verba, acesso")
                    For z9 As Integer = 0 To xTabFIX.Rows.Count - 1
                        xRow_FIX = xTabFIX.Rows(z9)
                        If Val(Preenche_Campo(xRow_FIX, "folhaparada")) > 0 Then Continue For
                        .ListMovFixo.Items.Add(Preenche_Linha_MovFixo())
                    Next
                End If
            End If
        End With

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Movimentos já lançados nesta folha para o funcionário na lista da tela de inclusão de
    ''' movimento: verba, nome, quantidade, valor e lote.
    ''' </summary>
    Public Sub Preenche_FrmMovI_ListMov(ByVal wRegistro As Long)
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_FrmMovI_ListMov"

        If RTrim(mVerbas(1)) = "" Then Preenche_Matriz_TabVERBA()
        Call Leitura_TABMOV(0, 0, wRegistro, FolhaUSU, FolhaUSU, 0, FolhaUSU_Tipo, 0, "", -1, "verba, acesso")
        FrmMovIx.ListMov.Items.Clear()
        For z9 As Integer = 0 To xTabMOV.Rows.Count - 1
            xRow_MOV = xTabMOV.Rows(z9)
            Dim wVerba As Integer = Val(Preenche_Campo(xRow_MOV, "verba"))
            Call ZeroAntes(wVerba, 4)
            Dim wLinha As String = CampoZero & " "
            If wVerba > 0 And wVerba <= UBound(mVerbas) Then wLinha = wLinha & Preenche_Ajusta(Mid(mVerbas(wVerba), 5, 40), 25)
            Call PONTUA(Val(Preenche_Campo(xRow_MOV, "qtd")), 2)
            wLinha = wLinha & " Qtd " & Space(8 - Len(Mid(wwsNew(1), 1, 8))) & Mid(wwsNew(1), 1, 8)
            Call PONTUA(Val(Preenche_Campo(xRow_MOV, "valor")), 2)
            wLinha = wLinha & "  R$ " & Space(12 - Len(Mid(wwsNew(1), 1, 12))) & Mid(wwsNew(1), 1, 12)
            wLinha = wLinha & "  Lote " & Preenche_Campo(xRow_MOV, "lote")
            Call ZeroAntes(xRow_MOV("acesso"), 8)
            FrmMovIx.ListMov.Items.Add(Preenche_Ajusta(wLinha, 200) & CampoZero)
        Next
        FrmMovIx.lblOutrosMov.Visible = (FrmMovIx.ListMov.Items.Count > 0)

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Outras fontes de renda do funcionário (tabreg op1 26) em mselOutrasFontes e na lista da
    ''' tela; wSituacao "A" só as que ainda valem nesta folha.
    ''' </summary>
    Public Sub Preenche_FrmOutrasFontas_ListOutrasFontes(ByVal wRegistro As Long, ByVal wSituacao As String)
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_FrmOutrasFontas_ListOutrasFontes"

        Call Leitura_TabREG(wRegistro, "26", "", "", "", "", "", "", "", "", "", "", "data1i")
        ElselOutrasFontes = 0
        FrmOutrasFontesx.ListJaExiste.Items.Clear()
        For z9 As Integer = 0 To xTabREG.Rows.Count - 1
            xRow_REG = xTabREG.Rows(z9)
            If UCase(wSituacao) = "A" And Val(Preenche_Campo(xRow_REG, "data1f")) < FolhaUSU Then Continue For
            Call EvitaDUP_Preenche_Linha_OutrasFontes()
            FrmOutrasFontesx.ListJaExiste.Items.Add(mselOutrasFontes(ElselOutrasFontes))
        Next

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Fórmulas de pensão na lista da tela: valor fixo (0), salários mínimos (1) e as fórmulas
    ''' variáveis cadastradas (tabtab 99). wFormula maior ou igual a zero deixa essa selecionada.
    ''' </summary>
    Public Sub Preenche_FrmPensao_ListFormula(ByVal wTipo As Integer, ByVal wFormula As Integer)
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_FrmPensao_ListFormula"

        FrmPensaox.ListFormula.Items.Clear()
        FrmPensaox.ListFormula.Items.Add("000000 - PENSÃO com VALOR FIXO")
        FrmPensaox.ListFormula.Items.Add("000001 - PENSÃO em Quantidade de Salários Mínimos")
        Dim wTab As Short = TabTab
        Dim wAcesso As Integer = Acesso_TABTAB
        TabTab = 99 : Acesso_TABTAB = 0
        Call Leitura_TABTAB("A", "acesso")
        For z9 As Integer = 0 To xTabTab.Rows.Count - 1
            xRow_TABTAB = xTabTab.Rows(z9)
            Call ZeroAntes(xRow_TABTAB("acesso"), 6)
            w1s = RTrim(Preenche_Campo(xRow_TABTAB, "textomemo"))
            If Mid(w1s, 1, 6) = CampoZero Then
                FrmPensaox.ListFormula.Items.Add(w1s)
            Else
                FrmPensaox.ListFormula.Items.Add(CampoZero & " - " & RTrim(Preenche_Campo(xRow_TABTAB, "nome")))
            End If
        Next
        TabTab = wTab : Acesso_TABTAB = wAcesso

        FrmPensaox.ListFormula.SelectedIndex = -1
        If wFormula >= 0 Then
            For z9 As Integer = 0 To FrmPensaox.ListFormula.Items.Count - 1
                If Val(Mid(CStr(FrmPensaox.ListFormula.Items(z9)), 1, 6)) = wFormula Then FrmPensaox.ListFormula.SelectedIndex = z9 : Exit For
            Next
        End If

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Dados gravados da pensionista Acesso_TabPensao (em xTabPensao) na tela da pensão.
    ''' </summary>
    Public Sub Preenche_FrmPensao_Pensionista()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_FrmPensao_Pensionista"

        Call Limpa_Campos_FrmPensao()
        For z9 As Integer = 0 To xTabPensao.Rows.Count - 1
            If Val(Preenche_Campo(xTabPensao.Rows(z9), "pensionista_codigo")) = Acesso_TabPensao Then
                xRow_Pensao = xTabPensao.Rows(z9)
                Exit For
            End If
        Next
        With FrmPensaox
            Call ZeroAntes(Val(Preenche_Campo(xRow_Pensao, "registro")), 8)
            .lblREG2.Text = CampoZero & " - " & RTrim(Preenche_Campo(xRow_CAD, "nome"))
            .txtPensao_Nome.Text = RTrim(Preenche_Campo(xRow_Pensao, "nome"))
            .txtPensao_CPF.Text = RTrim(Preenche_Campo(xRow_Pensao, "cpf"))
            .txtPensao_DataInicio.Text = Preenche_Data_Barras(Preenche_Campo(xRow_Pensao, "datainicial"))
            .txtPensao_DataFinal.Text = Preenche_Data_Barras(Preenche_Campo(xRow_Pensao, "datafinal"))
            .txtPensao_DataNascimento.Text = Preenche_Data_Barras(Preenche_Campo(xRow_Pensao, "datanascimento"))
            Call PONTUA(Val(Preenche_Campo(xRow_Pensao, "perdesconto")), 2) : .txtPensao_Desconto.Text = wwsNew(1)
            Call PONTUA(Val(Preenche_Campo(xRow_Pensao, "valorfixo")), 2) : .txtPensao_ValorFixo.Text = wwsNew(1)
            Call PONTUA(Val(Preenche_Campo(xRow_Pensao, "qtdsm")), 2) : .txtPensao_Qtd_SM.Text = wwsNew(1)
            .txtPensao_Agencia.Text = RTrim(Preenche_Campo(xRow_Pensao, "agencia"))
            .txtPensao_Conta.Text = RTrim(Preenche_Campo(xRow_Pensao, "conta"))
            .chkPensao_Ferias.Checked = (UCase(Preenche_Campo(xRow_Pensao, "ferias")) = "S")
            .chkPensao_13Sal.Checked = (UCase(Preenche_Campo(xRow_Pensao, "13sal")) = "S")
            ' The relationship recorded, ticked in the list the inclusion and alteration menus fill
            ' (the formula and closing menus leave it as it was).
            If .ListRelacionamento.Items.Count = 0 Then .ListRelacionamento.Items.AddRange({"03 - Conjugue", "04 - Filho(a)", "06 - Enteado(a)", "08 - Pai/Mãe", "10 - Agregado"})
            For z9 As Integer = 0 To .ListRelacionamento.Items.Count - 1
                .ListRelacionamento.SetItemChecked(z9, Mid(CStr(.ListRelacionamento.Items(z9)), 1, 2) = Mid(Preenche_Campo(xRow_Pensao, "relacionamento") & "  ", 1, 2))
            Next
            Call Preenche_ListBancos_Pensao()
            Dim wBanco As Integer = Val(Preenche_Campo(xRow_Pensao, "banco"))
            .ListBancos.SelectedIndex = -1
            For z9 As Integer = 0 To .ListBancos.Items.Count - 1
                If Val(Mid(CStr(.ListBancos.Items(z9)), 1, 3)) = wBanco Then .ListBancos.SelectedIndex = z9 : Exit For
            Next
        End With

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Prepara a tela de processos do eSocial (S-1070): campos vazios e as listas de autoria, tipo
    ''' do processo, indicativo de suspensão e matéria.
    ''' </summary>
    Public Sub Preenche_FrmProcessos()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_FrmProcessos"

        With FrmProcessosx
            .ListAutor.Items.Clear()
            .ListAutor.Items.Add("1 - Próprio Contribuinte")
            .ListAutor.Items.Add("2 - Outra Entidade, Empresa ou Empregado")
            .ListTipo.Items.Clear()
            .ListTipo.Items.Add("1 - Administrativo")
            .ListTipo.Items.Add("2 - Judicial")
            .ListTipo.Items.Add("3 - Número de Benefício (NB) do INSS")
            .ListDecisao.Items.Clear()
            For Each wItem As String In New String() {
                "01 - Liminar em Mandado de Segurança",
                "02 - Depósito Judicial do Montante Integral",
                "03 - Depósito Administrativo do Montante Integral",
                "04 - Antecipação de Tutela",
                "05 - Liminar em Medida Cautelar",
                "08 - Sentença em Mandado de Segurança Favorável ao Contribuinte",
                "09 - Sentença em Ação Ordinária Favorável ao Contribuinte e Confirmada pelo TRF",
                "10 - Acórdão do TRF Favorável ao Contribuinte",
                "11 - Acórdão do STJ em Recurso Especial Favorável ao Contribuinte",
                "12 - Acórdão do STF em Recurso Extraordinário Favorável ao Contribuinte",
                "14 - Contestação Administrativa FAP",
                "90 - Decisão Definitiva a Favor do Contribuinte",
                "92 - Sem Suspensão da Exigibilidade"}
                .ListDecisao.Items.Add(wItem)
            Next
            .ListMateria.Items.Clear()
            For Each wItem As String In New String() {
                "1 - Exclusivamente Tributária ou Tributária e FGTS",
                "2 - Autorização de Trabalho de Menor",
                "3 - Dispensa de Contratação de Pessoa com Deficiência",
                "4 - Dispensa de Contratação de Aprendiz",
                "5 - Segurança e Saúde no Trabalho",
                "6 - Conversão de Licença Saúde em Acidente de Trabalho",
                "7 - Exclusivamente FGTS e/ou Contribuição Social Rescisória",
                "8 - Contribuição Sindical",
                "9 - Outros Assuntos"}
                .ListMateria.Items.Add(wItem)
            Next
            .txtNumProcesso.Text = ""
            .txtData.Text = ""
            .txtUF.Text = ""
            .txtVara.Text = ""
            .txtCodIndSusp.Text = ""
            .chkDeposito.Checked = False
            .lblCidade.Text = ""
        End With

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Processo gravado (xRow_REG, tabreg op1 102) na tela: número, data, UF e vara (campotxt16
    ''' 1-2 e 3-6), autoria, tipo, indicativo de suspensão, depósito e matéria (a partir da coluna 7)
    ''' e a cidade da seção judiciária.
    ''' </summary>
    Public Sub Preenche_FrmProcessos_com_Dados()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_FrmProcessos_com_Dados"

        If FrmProcessosx.ListDecisao.Items.Count = 0 Then Preenche_FrmProcessos()
        Dim w16 As String = Preenche_Campo(xRow_REG, "campotxt16")
        With FrmProcessosx
            .txtNumProcesso.Text = RTrim(Preenche_Campo(xRow_REG, "campotxt24"))
            w1s = Preenche_Campo(xRow_REG, "data1i")
            If Val(w1s) > 0 Then .txtData.Text = Mid(w1s, 7, 2) & Mid(w1s, 5, 2) & Mid(w1s, 1, 4)
            .txtUF.Text = RTrim(Mid(w16, 1, 2))
            .txtVara.Text = RTrim(Mid(w16, 3, 4))
            .lblCidade.Text = RTrim(Preenche_Campo(xRow_REG, "comentario"))
            Limpa_Marcas(.ListAutor)
            Limpa_Marcas(.ListTipo)
            Limpa_Marcas(.ListDecisao)
            Limpa_Marcas(.ListMateria)
            ' Autoria (1 caractere), tipo (1), suspensão (2), depósito (S/N) e as matérias.
            Preenche_Marca(.ListAutor, Mid(w16, 7, 1), 1)
            Preenche_Marca(.ListTipo, Mid(w16, 8, 1), 1)
            Preenche_Marca(.ListDecisao, Mid(w16, 9, 2), 2)
            .chkDeposito.Checked = (Mid(w16, 11, 1) = "S")
            For z9 As Integer = 12 To Len(RTrim(w16))
                Preenche_Marca(.ListMateria, Mid(w16, z9, 1), 1)
            Next
        End With

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Marca o item da lista que começa pelo código wCodigo (wTamanho caracteres).
    ''' </summary>
    Private Sub Preenche_Marca(ByVal wLista As CheckedListBox, ByVal wCodigo As String, ByVal wTamanho As Integer)
        If RTrim(wCodigo) = "" Then Exit Sub
        For z9 As Integer = 0 To wLista.Items.Count - 1
            If Mid(CStr(wLista.Items(z9)), 1, wTamanho) = wCodigo Then wLista.SetItemChecked(z9, True) : Exit For
        Next
    End Sub

    ''' <summary>
    ''' Responsável pelo SEFIP gravado (xRow_RESP) na tela do responsável.
    ''' </summary>
    Public Sub Preenche_FrmRESP()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_FrmRESP"

        With FrmRespx
            .txtCNPJ.Text = RTrim(Preenche_Campo(xRow_RESP, "cnpj"))
            .txtNome.Text = RTrim(Preenche_Campo(xRow_RESP, "nome"))
            .txtContato.Text = RTrim(Preenche_Campo(xRow_RESP, "contato"))
            w1s = Preenche_Campo(xRow_RESP, "cnpj_tipo")
            .chkCEI.Checked = (w1s = "2")
            .chkCNPJ.Checked = (w1s <> "2")
            .lblEndereco1.Text = RTrim(Preenche_Campo(xRow_RESP, "endereco")) & "  " & RTrim(Preenche_Campo(xRow_RESP, "numero")) & "  " & RTrim(Preenche_Campo(xRow_RESP, "complemento"))
            Acesso_Bairro1 = Val(Preenche_Campo(xRow_RESP, "bairro"))
            Call Leitura_Unica_Encontra_BAIRRO()
            w1s = ""
            If ELselBairro > 0 Then w1s = RTrim(Mid(mBairros(ELselBairro), 10, 30)) & "  "
            Acesso_Cidade1 = Val(Preenche_Campo(xRow_RESP, "cidade"))
            Call Leitura_Unica_Encontra_CIDADE()
            If ELselCidade > 0 Then w1s = w1s & RTrim(Mid(mCidades(ELselCidade), 10, 30)) & "  "
            .lblEndereco2.Text = w1s & RTrim(Preenche_Campo(xRow_RESP, "estado")) & "  CEP " & RTrim(Preenche_Campo(xRow_RESP, "cep"))
        End With

        ' A tela de endereço, que Gravacao_TabRESP regrava, com o endereço do próprio responsável
        ' (tabresp guarda o bairro e a cidade pelo nome).
        With FrmEnderecox
            .txtEndereco.Text = RTrim(Preenche_Campo(xRow_RESP, "endereco"))
            .txtNumero.Text = RTrim(Preenche_Campo(xRow_RESP, "numero"))
            .txtComplemento.Text = RTrim(Preenche_Campo(xRow_RESP, "complemento"))
            .txtCEP.Text = RTrim(Preenche_Campo(xRow_RESP, "cep"))
            .txtUF.Text = RTrim(Preenche_Campo(xRow_RESP, "estado"))
            .txtDDD.Text = RTrim(Preenche_Campo(xRow_RESP, "ddd"))
            .txtFoneFixo.Text = RTrim(Preenche_Campo(xRow_RESP, "fone"))
            .txteMail.Text = RTrim(Preenche_Campo(xRow_RESP, "email"))
            ACCESS_DATASET("SELECT * FROM tabtab WHERE tabela = 2 AND nome = ?", "tabtab", "folhafix", RTrim(Preenche_Campo(xRow_RESP, "bairro")))
            If xTabTab.Rows.Count > 0 Then Call ZeroAntes(xTabTab.Rows(0)("acesso"), 6) : .lblBairro1.Text = CampoZero & " - " & RTrim(xTabTab.Rows(0)("nome"))
            ACCESS_DATASET("SELECT * FROM tabtab WHERE tabela = 1 AND nome = ?", "tabtab", "folhafix", RTrim(Preenche_Campo(xRow_RESP, "cidade")))
            If xTabTab.Rows.Count > 0 Then Call ZeroAntes(xTabTab.Rows(0)("acesso"), 6) : .lblCidade1.Text = CampoZero & " - " & RTrim(xTabTab.Rows(0)("nome"))
        End With

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Linhas da tabela TabTab na lista da tela de tabelas (acesso com 6 dígitos, código e nome);
    ''' ELtabtab fica com a quantidade.
    ''' </summary>
    Public Sub Preenche_FrmTabTab_ListTAB()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_FrmTabTab_ListTAB"

        Acesso_TABTAB = 0
        Call Leitura_TABTAB("", "nome")
        FrmTABTABx.ListTAB.Items.Clear()
        ELtabtab = 0
        For z9 As Integer = 0 To xTabTab.Rows.Count - 1
            xRow_TABTAB = xTabTab.Rows(z9)
            If Preenche_Campo(xRow_TABTAB, "situacao") = "D" Then Continue For
            Call ZeroAntes(xRow_TABTAB("acesso"), 6)
            Dim wLinha As String = CampoZero & "   "
            If TabTab = 1 Or TabTab = 21 Or TabTab = 22 Then wLinha = wLinha & Preenche_Ajusta(Preenche_Campo(xRow_TABTAB, "codigo"), 12) & "  "
            wLinha = wLinha & RTrim(Preenche_Campo(xRow_TABTAB, "nome"))
            ELtabtab = ELtabtab + 1
            FrmTABTABx.ListTAB.Items.Add(wLinha)
        Next

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Tipos de vale transporte ativos (tabtab 21) com o valor atual na lista da tela do vale.
    ''' </summary>
    Public Sub Preenche_FrmValeT_ListValeT()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_FrmValeT_ListValeT"

        Dim wTab As Short = TabTab
        Dim wAcesso As Integer = Acesso_TABTAB
        TabTab = 21 : Acesso_TABTAB = 0
        Call Leitura_TABTAB("A", "codigo")
        FrmVTx.ListValeT.Items.Clear()
        For z9 As Integer = 0 To xTabTab.Rows.Count - 1
            xRow_TABTAB = xTabTab.Rows(z9)
            Call PONTUA(Val(Preenche_Campo(xRow_TABTAB, "textomemo")), 2)
            FrmVTx.ListValeT.Items.Add(Preenche_Ajusta(Preenche_Campo(xRow_TABTAB, "codigo"), 4) & " - " & Preenche_Ajusta(Preenche_Campo(xRow_TABTAB, "nome"), 40) & " R$ " & Space(10 - Len(Mid(wwsNew(1), 1, 10))) & Mid(wwsNew(1), 1, 10))
        Next
        TabTab = wTab : Acesso_TABTAB = wAcesso
        FrmVTx.lblValeT.Text = "Vales Transporte Ativos: " & CStr(FrmVTx.ListValeT.Items.Count)

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Verbas ativas em mWW (ELww): código com 4 dígitos, nome completo e sinal. wFiltro "+" ou "-"
    ''' limita ao sinal; a ordem é alfabética quando marcada na tela de escolha.
    ''' </summary>
    Public Sub Preenche_ListVERBAS(ByVal wFiltro As String)
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_ListVERBAS"

        If FrmListx.chkCLA.Checked Then
            Call Leitura_TABVERBA_ATIVAS("nomec")
        Else
            Call Leitura_TABVERBA_ATIVAS("codigo")
        End If
        ELww = 0
        For z9 As Integer = 0 To xTabVerba.Rows.Count - 1
            xRow_Verba = xTabVerba.Rows(z9)
            If (wFiltro = "+" Or wFiltro = "-") And Preenche_Campo(xRow_Verba, "sinal") <> wFiltro Then Continue For
            Call ZeroAntes(xRow_Verba("codigo"), 4)
            ELww = ELww + 1
            mWW(ELww) = CampoZero & " - " & Preenche_Ajusta(Preenche_Campo(xRow_Verba, "nomec"), 40) & " " & Preenche_Campo(xRow_Verba, "sinal") & Preenche_Campo(xRow_Verba, "unidade")
        Next

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Bancos na lista da tela da pensão: o primeiro item é o pagamento no caixa da empresa (000),
    ''' depois os bancos da tabela, "número - nome". A lista só é montada quando está vazia.
    ''' </summary>
    Public Sub Preenche_ListBancos_Pensao()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_ListBancos_Pensao"

        If FrmPensaox.ListBancos.Items.Count = 0 Then
            If ELBanco = 0 Then Preenche_Matriz_Bancos()
            FrmPensaox.ListBancos.Items.Add("000 - PAGAMENTO NO CAIXA DA EMPRESA")
            For z9 As Integer = 1 To UBound(mBancos)
                If RTrim(mBancos(z9)) <> "" Then FrmPensaox.ListBancos.Items.Add(Mid(mBancos(z9), 1, 3) & " - " & RTrim(Mid(mBancos(z9), 4)))
            Next
        End If

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Tela da verba (FrmVerbax) com a verba lida em xRow_Verba: nomes, sinal, unidade, percentual,
    ''' incidência no INSS, IRRF, FGTS e PIS (posições 1, 2, 3 e 5), incidências (NAO, 12U, PAQ, ULT ou cálculo normal), receita (posições 1, 7 e 8), outras
    ''' informações (indicadort, posições 2 a 18), as verbas da base (códigos de 4 dígitos) e o
    ''' código eSocial.
    ''' </summary>
    Public Sub Preenche_FrmVerba()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_FrmVerba"

        Dim wMarca As String
        With FrmVerbax
            .txtVerba_NomeC.Text = RTrim(Preenche_Campo(xRow_Verba, "nomec"))
            .txtVerba_NomeR.Text = RTrim(Preenche_Campo(xRow_Verba, "nomer"))
            .chkSinal_Provento.Checked = (Preenche_Campo(xRow_Verba, "sinal") = "+")
            .chkSinal_Desconto.Checked = (Preenche_Campo(xRow_Verba, "sinal") = "-")
            .chkUnidade_Valor.Checked = (Preenche_Campo(xRow_Verba, "unidade") = "V")
            .chkUnidade_Hora.Checked = (Preenche_Campo(xRow_Verba, "unidade") = "H")
            .chkUnidade_Diaria.Checked = (Preenche_Campo(xRow_Verba, "unidade") = "D")
            .txtPercentual.Text = IIf(Val(Preenche_Campo(xRow_Verba, "percentual")) = 0, "", Preenche_Campo(xRow_Verba, "percentual"))
            wMarca = Preenche_Campo(xRow_Verba, "receita")
            .chkReceita01.Checked = (Mid(wMarca, 1, 1) = "S")
            .chkReceita07.Checked = (Mid(wMarca, 7, 1) = "S")
            .chkReceita08.Checked = (Mid(wMarca, 8, 1) = "S")
            wMarca = Preenche_Campo(xRow_Verba, "incidencia")
            For Each z9 As Integer In {1, 2, 3, 5}
                CType(.gbIncidencia.Controls("chkIncidencia" & Format(z9, "00")), CheckBox).Checked = (Mid(wMarca, z9, 1) = "S")
            Next
            Preenche_FrmVerba_Incidencia(Preenche_Campo(xRow_Verba, "ferias"), .chkIncFerias_NAO, .chkIncFerias_12u, .chkIncFerias_PA, .chkIncFerias_ULTIMO, .chkIncFerias_CALCULO_NORMAL)
            Preenche_FrmVerba_Incidencia(Preenche_Campo(xRow_Verba, "rescisao"), .chkIncRescisao_NAO, .chkIncRescisao_12u, Nothing, .chkIncRescisao_ULTIMO, .chkIncRescisao_CALCULO_NORMAL)
            Preenche_FrmVerba_Incidencia(Preenche_Campo(xRow_Verba, "13sal"), .chkInc13_NAO, .chkInc13_12u, Nothing, .chkInc13_ULTIMO, .chkInc13_CALCULO_NORMAL)
            Preenche_FrmVerba_Incidencia(Preenche_Campo(xRow_Verba, "13sala"), .chkInc13a_NAO, .chkInc13a_12u, Nothing, .chkInc13a_ULTIMO, .chkInc13a_CALCULO_NORMAL)
            wMarca = Preenche_Campo(xRow_Verba, "indicadort")
            For z9 As Integer = 2 To 18
                CType(.gbOutros.Controls("chkOutras" & Format(z9, "00")), CheckBox).Checked = (Mid(wMarca, z9, 1) = "S")
            Next
            .ListVerbasBase.Items.Clear()
            wMarca = RTrim(Preenche_Campo(xRow_Verba, "verbasbase"))
            For z9 As Integer = 1 To Len(wMarca) Step 4
                If Val(Mid(wMarca, z9, 4)) > 0 Then .ListVerbasBase.Items.Add(Mid(wMarca, z9, 4) & " - " & RTrim(Mid(mVerbas(Val(Mid(wMarca, z9, 4))), 5, 40)))
            Next
            .lblEsocial.Text = RTrim(Preenche_Campo(xRow_Verba, "esocial_tab03"))
            ' Its accounts for the accounting export (tabtab 300: codigo the verba and D or C).
            .ListContas.Items.Clear()
            Call ACCESS_DATASET("SELECT * FROM tabtab WHERE tabela = 300 AND codigo LIKE ? ORDER BY codigo", "tabtab", "folhafix", Mid(.lblVerba_Numero2.Text, 1, 4) & "_")
            For Each wConta As DataRow In xTabTab.Rows
                .ListContas.Items.Add(Mid(Mid(wConta("codigo"), 5, 1) & " " & RTrim(wConta("nome")) & Space(24), 1, 24) & "100,00")
                .chkDebito.Checked = (Mid(wConta("codigo"), 5, 1) = "D")
                .chkCredito.Checked = (Mid(wConta("codigo"), 5, 1) = "C")
            Next
        End With

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    Private Sub Preenche_FrmVerba_Incidencia(ByVal wValor As String, ByVal wNAO As CheckBox, ByVal w12U As CheckBox, ByVal wPAQ As CheckBox, ByVal wULT As CheckBox, ByVal wCAL As CheckBox)
        wValor = UCase(RTrim(wValor))
        wNAO.Checked = (wValor = "NAO" Or wValor = "NÃO")
        w12U.Checked = (wValor = "12U")
        If wPAQ IsNot Nothing Then wPAQ.Checked = (wValor = "PAQ")
        wULT.Checked = (wValor = "ULT")
        ' Qualquer outro valor gravado (CAL, SIM) é a incidência pelo cálculo normal.
        wCAL.Checked = (wValor <> "" And Not wNAO.Checked And Not w12U.Checked And Not wULT.Checked And wValor <> "PAQ")
    End Sub

    ''' <summary>
    ''' Tela do horário (FrmHorax) com o horário de xRow_Hora: nome, escala, as 4 horas de cada dia
    ''' e o horário completo (Preenche_1Horario_Completo) em ListHora.
    ''' </summary>
    Public Sub Preenche_FrmHora()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_FrmHora"

        Dim wHorario As String = Preenche_Campo(xRow_Hora, "horario")
        FrmHorax.txtNome.Text = RTrim(Preenche_Campo(xRow_Hora, "nome"))
        FrmHorax.chkEscala.Checked = (UCase(Mid(FrmHorax.txtNome.Text, 1, 6)) = "ESCALA")
        For wDia As Integer = 1 To 7
            For wSlot As Integer = 1 To 4
                FrmHorax.Hora_Campo(wDia, wSlot).Text = RTrim(Mid(wHorario, ((wDia - 1) * 4 + wSlot - 1) * 6 + 1, 6))
            Next
        Next
        Call Preenche_1Horario_Completo()
        FrmHorax.ListHora.Items.Clear()
        For z9 As Integer = 1 To Math.Max(ELww, 1)
            FrmHorax.ListHora.Items.Add(mWW(z9))
        Next

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Tela do sindicato (FrmSindX) e a tela de endereço com o sindicato de Acesso_TabSIND.
    ''' </summary>
    Public Sub Preenche_FrmSind()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_FrmSind"

        Call ACCESS_DATASET("SELECT * FROM tabsind WHERE acesso = ?", "tabsind", "folhafix", Acesso_TabSIND)
        If xTabSIND.Rows.Count > 0 Then
            xRow_SIND = xTabSIND.Rows(0)
            FrmSindX.txtSind0.Text = RTrim(Preenche_Campo(xRow_SIND, "codigo"))
            FrmSindX.TxtSind1.Text = RTrim(Preenche_Campo(xRow_SIND, "nome"))
            FrmSindX.txtSind2.Text = RTrim(Preenche_Campo(xRow_SIND, "cnpj"))
            FrmSindX.txtSind3.Text = IIf(Val(Preenche_Campo(xRow_SIND, "peradianta")) = 0, "", Preenche_Campo(xRow_SIND, "peradianta"))
            FrmSindX.ChkEmpresa.Checked = (Val(Preenche_Campo(xRow_SIND, "empresa")) > 0)
            Call Preenche_FrmEndereco_Registro(xRow_SIND)
        End If

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' A tela de endereço, vazia, com o endereço de um registro (sindicato, tomador) que guarda o
    ''' bairro e a cidade pelo acesso da tabtab.
    ''' </summary>
    Public Sub Preenche_FrmEndereco_Registro(ByVal wRow As DataRow)
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_FrmEndereco_Registro"

        Call Limpa_FrmEndereco()
        FrmEnderecox.txtEndereco.Text = RTrim(Preenche_Campo(wRow, "endereco"))
        FrmEnderecox.txtNumero.Text = RTrim(Preenche_Campo(wRow, "numero"))
        FrmEnderecox.txtComplemento.Text = RTrim(Preenche_Campo(wRow, "complemento"))
        Acesso_Bairro1 = Val(Preenche_Campo(wRow, "bairro"))
        Call Leitura_Unica_Encontra_BAIRRO()
        If ELselBairro > 0 Then FrmEnderecox.lblBairro1.Text = RTrim(Mid(mBairros(ELselBairro), 1, 39))
        Acesso_Cidade1 = Val(Preenche_Campo(wRow, "cidade"))
        Call Leitura_Unica_Encontra_CIDADE()
        If ELselCidade > 0 Then FrmEnderecox.lblCidade1.Text = RTrim(Mid(mCidades(ELselCidade), 1, 39))

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Tela de tabelas (FrmTABTABx) com a linha de xRow_TABTAB para ser alterada: código e nome, o
    ''' CNPJ do plano de saúde (22), a cidade do local de trabalho (9, código = cidade) ou do vale
    ''' transporte (21, código "XX-cidade") e os dados do local (textomemo: CNPJ/CPF 1-20, descrição
    ''' 21-220, fator de risco a partir de 221).
    ''' </summary>
    Public Sub Preenche_FrmTabTab()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_Preenche = Preenche_FrmTabTab"

        Dim wCodigo As String = RTrim(Preenche_Campo(xRow_TABTAB, "codigo"))
        Dim wMemo As String = Preenche_Campo(xRow_TABTAB, "textomemo")
        ' O código do plano de saúde (22) termina na letra das caixas (A funcionário, D dependente):
        ' a letra marca a caixa e o código vai sem ela.
        Dim wLetra As String = IIf(TabTab = 22, Right(wCodigo, 1), "")
        If wLetra = "A" Or wLetra = "D" Then wCodigo = Mid(wCodigo, 1, Len(wCodigo) - 1)
        With FrmTABTABx
            .txtTAB1.Text = IIf(TabTab = 21, RTrim(Mid(wCodigo, 1, 2)), wCodigo)
            .txtTAB2.Text = RTrim(Preenche_Campo(xRow_TABTAB, "nome"))
            .txtTAB3.Text = IIf(TabTab = 22, RTrim(Mid(wMemo, 1, 20)), "")
            If TabTab = 22 Then .chkPlanoFun.Checked = (wLetra = "A") : .chkPlanoDep.Checked = (wLetra = "D")
            If TabTab = 9 Or TabTab = 21 Then
                Acesso_Cidade1 = Val(IIf(TabTab = 9, wCodigo, Mid(wCodigo, 4, 6)))
                Call Leitura_Unica_Encontra_CIDADE()
                If Acesso_Cidade1 > 0 And ELselCidade > 0 Then .lblExtra.Text = RTrim(Mid(mCidades(ELselCidade), 1, 39))
            End If
            If TabTab = 9 Then
                .txtCNPJ_CPF.Text = RTrim(Mid(wMemo, 1, 20))
                .chkLocal.Checked = (.txtCNPJ_CPF.Text <> "")
                .txtDescLocal.Text = RTrim(Mid(wMemo, 21, 200))
                If RTrim(Mid(wMemo, 221)) <> "" Then .lblFatorRisco.Text = RTrim(Mid(wMemo, 221))
            End If
        End With

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
