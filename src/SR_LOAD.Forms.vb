Partial Module SR_LOAD

    ' Linhas montadas por LOAD_FrmLIST antes de irem para a lista da tela.
    Private mLoadLista As New List(Of String)

    ''' <summary>
    ''' Prepara a tela de escolha FrmListx a partir de mParaForm: (1) posição horizontal ("*" ou
    ''' "CENTRO" centraliza, número = Left), (2) largura, (3) topo, (4) altura ("*" mantém o tamanho
    ''' da tela), (11) título da janela, (12) título da lista, (20) o que listar, (41) "LISTSELE"
    ''' para a lista com marcação (ListSele) ou a lista simples (ListList), (80) "1" quando só um
    ''' item pode ser marcado. A lista é montada conforme mParaForm(20) com os dados das bases;
    ''' com mParaForm(20) vazio a lista fica limpa para o chamador preencher, ou recebe os registros
    ''' já lidos em xTabREG. ERRO fica "E" quando não há nada para escolher.
    ''' </summary>
    Public Sub LOAD_FrmLIST()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_LOAD = LOAD_FrmLIST"

        ERRO = ""
        Dim wTipo As String = RTrim(mParaForm(20))
        Dim wSele As Boolean = (mParaForm(41) = "LISTSELE")

        '----- Aparência da tela
        If RTrim(mParaForm(11)) <> "" Then FrmListx.Text = mParaForm(11) Else FrmListx.Text = "Lannelor"
        FrmListx.lblLIST.Text = mParaForm(12)
        FrmListx.ListSele.Visible = wSele
        FrmListx.ListList.Visible = Not wSele
        If Not wSele Then
            FrmListx.ListList.Location = FrmListx.ListSele.Location
            FrmListx.ListList.Size = FrmListx.ListSele.Size
        End If
        ' Só um item: os botões de marcar todos e desmarcar não se aplicam.
        FrmListx.cmdTodos.Visible = (wSele And mParaForm(80) <> "1")
        FrmListx.cmdDesmarcar.Visible = (wSele And mParaForm(80) <> "1")
        FrmListx.chkCLA.Visible = (Mid(wTipo, 1, 6) = "VERBAS" Or wTipo = "ESOCIAL=03" Or wTipo = "ESOCIAL=3")
        FrmListx.chkCascata.Visible = (wTipo = "CC" And InStr(mPara1(12), ".") > 0 And mParaForm(80) <> "1")

        ' A largura pedida cabe a barra de botões inteira, com a margem da lista dos dois lados: os
        ' botões ficam na tela e as linhas têm onde ser lidas (a lista com "*" mantém essa largura).
        If Val(mParaForm(2)) > 0 Then FrmListx.Width = Math.Max(Val(mParaForm(2)), FrmListx.gbBarra.Right + FrmListx.gbBarra.Left + FrmListx.Width - FrmListx.ClientSize.Width)
        ' A altura pedida deixa espaço para algumas linhas entre o título e a barra de botões.
        If Val(mParaForm(4)) > 0 Then FrmListx.Height = Math.Max(Val(mParaForm(4)), 300)
        If Val(mParaForm(1)) > 0 Then
            FrmListx.Left = Val(mParaForm(1))
        Else
            FrmListx.Left = (Screen.PrimaryScreen.WorkingArea.Width - FrmListx.Width) / 2
            If FrmListx.Left < 0 Then FrmListx.Left = 0
        End If
        If RTrim(mParaForm(3)) <> "*" And RTrim(mParaForm(3)) <> "" And Mid(mParaForm(3), 1, 1) <> "*" Then FrmListx.Top = Val(mParaForm(3))
        ' A lista e a barra de botões acompanham o tamanho escolhido.
        FrmListx.gbBarra.Top = FrmListx.ClientSize.Height - FrmListx.gbBarra.Height - 4
        FrmListx.ListSele.Height = FrmListx.gbBarra.Top - FrmListx.ListSele.Top - 4
        FrmListx.ListList.Height = FrmListx.ListSele.Height
        FrmListx.ListSele.Width = FrmListx.ClientSize.Width - (FrmListx.ListSele.Left * 2)
        FrmListx.ListList.Width = FrmListx.ListSele.Width

        '----- Conteúdo
        mLoadLista.Clear()
        If wTipo = "*" Or (wTipo = "" And (Opcao = "EVENTUAIS_ESTABILIDADE_FINALIZAR" Or Opcao = "EVENTUAIS_ESTABILIDADE_EXCLUIR")) Then
            ' Os registros que o chamador acabou de ler em xTabREG.
            LFL_Registros_TabREG()
        ElseIf wTipo = "" Then
            ' O chamador monta a lista: a lista com marcação começa vazia (ele acrescenta depois);
            ' a lista simples já vem preenchida por ele.
            If wSele Then FrmListx.ListSele.Items.Clear()
            ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
            Exit Sub
        ElseIf wTipo = "CLASSIFICACAO" Then
            ' Preenche_Frm400_ListCLA monta as classificações logo depois.
        Else
            LFL_Monta(wTipo)
        End If

        Dim wLista As ListBox = FrmListx.ListList
        If wSele Then wLista = FrmListx.ListSele
        wLista.BeginUpdate()
        wLista.Items.Clear()
        For Each wLinha As String In mLoadLista
            wLista.Items.Add(wLinha)
        Next
        wLista.EndUpdate()
        wLista.SelectedIndex = -1

        If mLoadLista.Count = 0 And wTipo <> "CLASSIFICACAO" Then
            ERRO = "E"
            MSGBOX_ROTINA("0500", RTrim(mParaForm(12)))
        End If

        Timer1x = 0
        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Acrescenta as linhas de uma matriz já carregada (índices 1 até wQtd) à lista.
    ''' </summary>
    Private Sub LFL_Matriz(ByVal wMatriz() As String, ByVal wQtd As Integer)
        For z9 As Integer = 1 To wQtd
            If RTrim(wMatriz(z9)) <> "" Then mLoadLista.Add(wMatriz(z9))
        Next
    End Sub

    ''' <summary>
    ''' Acrescenta os itens fixos "código - descrição" à lista.
    ''' </summary>
    Private Sub LFL_Itens(ByVal ParamArray wItens() As String)
        For Each wItem As String In wItens
            mLoadLista.Add(wItem)
        Next
    End Sub

    ''' <summary>
    ''' Linha com o texto até a coluna 200 e a chave (acesso com 8 dígitos) a partir da 201, como
    ''' nas listas que a tela de escolha devolve pelo acesso.
    ''' </summary>
    Private Function LFL_ComChave(ByVal wTexto As String, ByVal wChave As Object) As String
        wTexto = RTrim(wTexto)
        If Len(wTexto) > 200 Then wTexto = Mid(wTexto, 1, 200)
        Call ZeroAntes(wChave, 8)
        Return wTexto & Space(200 - Len(wTexto)) & CampoZero
    End Function

    ''' <summary>
    ''' Data AAAAMMDD como DD/MM/AAAA (vazio para data zerada).
    ''' </summary>
    Private Function LFL_Data(ByVal wData As String) As String
        If Val(wData) = 0 Then Return Space(10)
        Call BarraData(Mid(wData, 1, 8), "I")
        Return wd
    End Function

    ''' <summary>
    ''' Nome do funcionário pelo registro, lido na segunda tabela do cadastro para não mexer no
    ''' xTabCAD do chamador.
    ''' </summary>
    Private Function LFL_NomeFuncionario(ByVal wRegistro As Long) As String
        Dim wn As Short = nTabCAD
        Dim wSQL As String = SQLTEXTO
        nTabCAD = 2
        Call ACCESS_DATASET("SELECT * FROM tabcad WHERE registro = ?", "tabcad", "FOLHAnnn", wRegistro)
        nTabCAD = wn
        SQLTEXTO = wSQL
        If xTabCAD2.Rows.Count = 0 Then Return ""
        Return RTrim(Preenche_Campo(xTabCAD2.Rows(0), "nome"))
    End Function

    ''' <summary>
    ''' Os registros de xTabREG (lidos pelo chamador): registro, nome, datas e a chave do registro.
    ''' </summary>
    Private Sub LFL_Registros_TabREG()
        For z9 As Integer = 0 To xTabREG.Rows.Count - 1
            Dim wRow As System.Data.DataRow = xTabREG.Rows(z9)
            Dim wReg As Long = Val(Preenche_Campo(wRow, "registro"))
            Call ZeroAntes(wReg, 6)
            Dim wLinha As String = CampoZero & " - " & Mid(LFL_NomeFuncionario(wReg), 1, 35)
            wLinha = wLinha & Space(45 - Len(wLinha)) & LFL_Data(Preenche_Campo(wRow, "data1i"))
            If Val(Preenche_Campo(wRow, "data1f")) > 0 Then wLinha = wLinha & " a " & LFL_Data(Preenche_Campo(wRow, "data1f"))
            wLinha = wLinha & "  " & RTrim(Preenche_Campo(wRow, "comentario"))
            mLoadLista.Add(LFL_ComChave(wLinha, Preenche_Campo(wRow, "acesso")))
        Next
    End Sub

    ''' <summary>
    ''' Linhas de uma tabela da tabtab (tabela TabTab): acesso, " - " e nome.
    ''' </summary>
    Private Sub LFL_TabTab(ByVal wTabela As Short, ByVal wSituacao As String)
        Dim wTab As Short = TabTab
        TabTab = wTabela : Acesso_TABTAB = 0
        Call Leitura_TABTAB(wSituacao, "nome")
        For z9 As Integer = 0 To xTabTab.Rows.Count - 1
            xRow_TABTAB = xTabTab.Rows(z9)
            Call ZeroAntes(xRow_TABTAB("acesso"), 6)
            mLoadLista.Add(CampoZero & " - " & RTrim(Preenche_Campo(xRow_TABTAB, "nome")))
        Next
        TabTab = wTab
    End Sub

    ''' <summary>
    ''' Linhas de uma tabela própria da lannelorx (tabtabx): código, " - " e nome.
    ''' </summary>
    Private Sub LFL_TabTabX(ByVal wTabela As Short)
        Dim wTab As Short = TabTab
        TabTab = wTabela : Acesso_TABTAB = 0
        Call Leitura_TabTABx("", "", "codigo")
        For z9 As Integer = 0 To xTabTabx.Rows.Count - 1
            xRow_TABTABx = xTabTabx.Rows(z9)
            If Preenche_Campo(xRow_TABTABx, "situacao") = "D" Then Continue For
            mLoadLista.Add(RTrim(Preenche_Campo(xRow_TABTABx, "codigo")) & " - " & RTrim(Preenche_Campo(xRow_TABTABx, "nome")))
        Next
        TabTab = wTab
    End Sub

    ''' <summary>
    ''' Monta as linhas da lista para cada tipo de mParaForm(20).
    ''' </summary>
    Private Sub LFL_Monta(ByVal wTipo As String)

        ' Tabelas do eSocial: "ESOCIAL=nn".
        If Mid(wTipo, 1, 8) = "ESOCIAL=" Then
            TabEsocial = Val(Mid(wTipo, 9))
            If ELeSocial(TabEsocial) = 0 Then Preenche_Matriz_eSocial(TabEsocial)
            For z9 As Integer = 1 To ELeSocial(TabEsocial)
                mLoadLista.Add(mEsocial(TabEsocial, z9))
            Next
            Exit Sub
        End If

        ' "ANOS=9999-aaaa": do ano atual até o ano aaaa.
        If Mid(wTipo, 1, 5) = "ANOS=" Then
            Dim wAnoF As Integer = Val(Mid(HojeInvertido, 1, 4))
            If Val(Mid(wTipo, 6, 4)) <> 9999 Then wAnoF = Val(Mid(wTipo, 6, 4))
            For wAno As Integer = wAnoF To Val(Mid(wTipo, 11, 4)) Step -1
                mLoadLista.Add(CStr(wAno))
            Next
            Exit Sub
        End If

        Select Case wTipo

            Case "CC"
                If Opcao = "CAD_CC_REA" Then Preenche_Matriz_CC("DESATIVADOS", "codigo") Else Preenche_Matriz_CC("ATIVOS", "codigo")
                LFL_Matriz(mCC, ELcc)

            Case "LT"
                Preenche_Matriz_LT()
                LFL_Matriz(mLT, ELLT)

            Case "FILIAL", "FILIAIS"
                Preenche_Matriz_Filial(IIf(Opcao = "CAD_FILIAL_REA", "DESATIVADOS", ""))
                LFL_Matriz(mFilial, ELFilial)

            Case "CI"
                If Opcao = "CAD_CI_REA" Then Preenche_Matriz_CI("DESATIVADO") Else If ELCI = 0 Then Preenche_Matriz_CI("ATIVO")
                LFL_Matriz(mCI, ELCI)

            Case "CIM"
                If ELCI = 0 Then Preenche_Matriz_CI("ATIVO")
                If Opcao = "CI_MOV_OUTRA_EXC" Then
                    Preenche_Matriz_CIM("ATIVO", "OUTRAS", 0, "registro, datamov", "N")
                ElseIf Opcao = "CI_MOV_EXC" Then
                    Preenche_Matriz_CIM("ATIVO", "NORMAL", 0, "registro, datamov", "N")
                Else
                    Preenche_Matriz_CIM("ATIVO", "", 0, "registro, datamov", "N")
                End If
                LFL_Matriz(mselCIm, ELselCIM)

            Case "TOMADOR"
                Preenche_Matriz_Tomador("ATIVOS")
                LFL_Matriz(mTOMA, ELToma)

            Case "SINDICATOS"
                Acesso_TabSIND = 0
                Preenche_Matriz_TabSind(IIf(Opcao = "CAD_SIND_REA", "DESATIVADOS", "ATIVOS"))
                LFL_Matriz(mSindicatos, ElSind)

            Case "FUNCOES", "LINHA=37"
                Preenche_Matriz_Funcoes(IIf(Opcao = "CAD_FUNCAO_REA", "DESATIVADOS", "ATIVOS"))
                LFL_Matriz(mFUNCAO, ELFuncao)

            Case "HORARIO"
                Preenche_Matriz_Hora(IIf(Opcao = "CAD_HORA_REA", "DESATIVADOS", "ATIVOS"))
                LFL_Matriz(mHora, ELHora)

            Case "TABTAB", "tabtab"
                If Opcao = "TABTAB_REA" Then
                    Preenche_Matriz_TABTAB("DESATIVADOS", "S", "N", "nome", "nome")
                Else
                    Preenche_Matriz_TABTAB("ATIVOS", "S", "N", "nome", "nome")
                End If
                LFL_Matriz(mselTABTAB, ELtabtab)

            Case "CIDADES"
                Preenche_Matriz_Cidades()
                LFL_Matriz(mCidades, ELCidades)

            Case "PLANO_SAUDE"
                LFL_TabTab(22, "A")

            Case "TEXTOS_CONTRATOS"
                ' One line a text: its code and title (the title row, nome 000000, of table 200).
                nTABTAB = 0
                Call ACCESS_DATASET("SELECT * FROM tabtab WHERE tabela = '200' AND nome = '000000' AND situacao = 'A' ORDER BY codigo", "tabtab", "folhafix")
                For z9 As Integer = 0 To xTabTab.Rows.Count - 1
                    mLoadLista.Add(RTrim(Preenche_Campo(xTabTab.Rows(z9), "codigo")) & " - " & RTrim(Preenche_Campo(xTabTab.Rows(z9), "textomemo")))
                Next

            Case "GERADOR_RELATORIOS"
                ' A new generator, then one line per generator saved: its code and title (row 01
                ' of tabtab 110, or 111 for the file generators).
                mLoadLista.Add("000000 - NOVO GERADOR")
                Call ACCESS_DATASET("SELECT * FROM tabtab WHERE tabela = ? AND nome = '01' ORDER BY codigo", "tabtab", "folhafix", IIf(Opcao = "GERADOR_ARQUIVOS", 111, 110))
                For z9 As Integer = 0 To xTabTab.Rows.Count - 1
                    mLoadLista.Add(RTrim(Preenche_Campo(xTabTab.Rows(z9), "codigo")) & " - " & RTrim(Preenche_Campo(xTabTab.Rows(z9), "textomemo")))
                Next

            Case "MOTIVO_AUMENTO"
                LFL_TabTab(3, "A")

            Case "MOV_COMPLEMENTO"
                Dim wTab As Short = TabTab
                TabTab = 8
                Preenche_Matriz_TABTAB("A", "N", "", "nome", "codigo")
                TabTab = wTab
                LFL_Matriz(mselTABTAB, ELtabtab)

            Case "MOTIVO_DEMISSAO"
                LFL_TabTabX(508)

            Case "VINCULOS"
                LFL_TabTabX(509)

            Case "MENU"
                If ELtabtabx_514_Menu = 0 Then Preenche_Matriz_TabTabX(514)
                For z9 As Integer = 1 To ELtabtabx_514_Menu
                    mLoadLista.Add(Mid(mTABTABx_514_Menu(z9), 13))
                Next

            Case "ESOCIAL_100_LAYOUT"
                TabEsocial = 100
                If ELeSocial(100) = 0 Then Preenche_Matriz_eSocial(100)
                For z9 As Integer = 1 To ELeSocial(100)
                    mLoadLista.Add(mEsocial(100, z9))
                Next

            Case "ESOCIAL_121_LAYOUT"
                TabEsocial = 121
                If ELeSocial(121) = 0 Then Preenche_Matriz_eSocial(121)
                For z9 As Integer = 1 To ELeSocial(121)
                    mLoadLista.Add(mEsocial(121, z9))
                Next

            Case "AGENTENOCIVO"
                TabEsocial = 7
                If ELeSocial(7) = 0 Then Preenche_Matriz_eSocial(7)
                For z9 As Integer = 1 To ELeSocial(7)
                    mLoadLista.Add(mEsocial(7, z9))
                Next

            Case "AFASTA_MOTIVOS"
                Preenche_Matriz_Afasta_Motivos()
                LFL_Matriz(mWW, ELww)

            Case "VERBAS"
                Call Preenche_ListVERBAS(ww1s)
                LFL_Matriz(mWW, ELww)

            Case "BANCO_PAGADOR"
                If ELBanco = 0 Then Preenche_Matriz_Bancos()
                For z9 As Integer = 1 To UBound(mBancos)
                    If RTrim(mBancos(z9)) <> "" Then mLoadLista.Add(Mid(mBancos(z9), 1, 3) & " - " & RTrim(Mid(mBancos(z9), 4)))
                Next

            Case "DEPENDENTES"
                Call Leitura_TabDEP(0, Acesso_TabCAD, "nome")
                For z9 As Integer = 0 To xTabDEP.Rows.Count - 1
                    xRow_DEP = xTabDEP.Rows(z9)
                    If Preenche_Campo(xRow_DEP, "situacao") = "D" Then Continue For
                    Call ZeroAntes(xRow_DEP("acesso"), 6)
                    mLoadLista.Add(CampoZero & " - " & RTrim(Preenche_Campo(xRow_DEP, "nome")) & "  " & LFL_Data(Preenche_Campo(xRow_DEP, "datanasc")))
                Next

            Case "PENSIONISTA"
                Preenche_Matriz_TabPensao(0)
                LFL_Matriz(mselPENSAO, ElselPENSAO)

            Case "EMPRESAS"
                Call Leitura_TabEmpresas(0, "codigo")
                For z9 As Integer = 0 To xTabEmpresas.Rows.Count - 1
                    Dim wRow As System.Data.DataRow = xTabEmpresas.Rows(z9)
                    If Preenche_Campo(wRow, "situacao") = "D" Then Continue For
                    ' The company's code in 4 digits, as Empresa_Codigo and its readers (1 to 4) take it.
                    Call ZeroAntes(Val(Preenche_Campo(wRow, "codigo")), 4)
                    mLoadLista.Add(CampoZero & " - " & RTrim(Preenche_Campo(wRow, "razaosocial")) & "  CNPJ " & RTrim(Preenche_Campo(wRow, "cnpj")))
                Next

            Case "FOLHAS", "MESES", "ADIANTA"
                If wTipo = "MESES" And Opcao = "CAD_FOLHA_NOVOMES" Then
                    ' A new payroll (the first one of a new company too): the month after the
                    ' current one and the 24 before it, newest first, as MM/AAAA.
                    Dim wMes As Date = DateSerial(Val(Mid(HojeInvertido, 1, 4)), Val(Mid(HojeInvertido, 5, 2)) + 1, 1)
                    For z9 As Integer = 0 To 24
                        mLoadLista.Add(wMes.AddMonths(-z9).ToString("MM") & "/" & wMes.AddMonths(-z9).ToString("yyyy"))
                    Next
                    Exit Select
                End If
                Call Leitura_TabFolhas(0, "", 0, "folha DESC, folhatipo, folhaseq", "")
                Dim wUltima As String = ""
                For z9 As Integer = 0 To xTabFolhas.Rows.Count - 1
                    xRow_Folha = xTabFolhas.Rows(z9)
                    Dim wFolha As Long = Val(Preenche_Campo(xRow_Folha, "folha"))
                    Dim wFTipo As String = Preenche_Campo(xRow_Folha, "folhatipo")
                    If wTipo = "ADIANTA" And (wFolha <> FolhaUSU Or wFTipo <> "A") Then Continue For
                    If wTipo = "MESES" Then
                        If CStr(wFolha) = wUltima Then Continue For
                        wUltima = CStr(wFolha)
                        Call ZeroAntes(wFolha, 6)
                        mLoadLista.Add(Mid(CampoZero, 5, 2) & "/" & Mid(CampoZero, 1, 4))
                        Continue For
                    End If
                    Call ZeroAntes(wFolha, 6)
                    Dim wLinha As String = Mid(CampoZero, 5, 2) & "/" & Mid(CampoZero, 1, 4) & "  Tipo " & wFTipo
                    wLinha = wLinha & "  Seq " & Preenche_Campo(xRow_Folha, "folhaseq") & "  Situação " & Preenche_Campo(xRow_Folha, "situacao")
                    mLoadLista.Add(LFL_ComChave(wLinha, Preenche_Campo(xRow_Folha, "acesso")))
                Next

            Case "USUARIOS"
                ' The rows are read into a local: xRow_USU is the user logged in.
                Call Leitura_TABUSU("", "nome")
                For Each wUsuario As System.Data.DataRow In xTabUSU.Rows
                    Call ZeroAntes(Val(Preenche_Campo(wUsuario, "acesso")), 6)
                    mLoadLista.Add(CampoZero & " - " & RTrim(Preenche_Campo(wUsuario, "nome")))
                Next

            Case "GRUPO_USUARIOS"
                ' The rows are read into a local: xRow_gUSU is the group of the user logged in, whose
                ' menus GrupoUsuario_Menu_Liberado checks.
                Call Leitura_TABGRUPOUSU(IIf(Opcao = "CAD_GRUPOUSU_REA", "D", "A"), "nome")
                For Each wGrupo As System.Data.DataRow In xTabGusu.Rows
                    Call ZeroAntes(Val(Preenche_Campo(wGrupo, "acesso")), 6)
                    mLoadLista.Add(CampoZero & " - " & RTrim(Preenche_Campo(wGrupo, "nome")))
                Next

            Case "CONTACONTABIL"
                Call Leitura_TabREG("0", "104", "", "", "", "", "", "", "", "", "", "", "campotxt24")
                For z9 As Integer = 0 To xTabREG.Rows.Count - 1
                    xRow_REG = xTabREG.Rows(z9)
                    Dim wLinha As String = RTrim(Preenche_Campo(xRow_REG, "campotxt24")) & "  " & RTrim(Mid(Preenche_Campo(xRow_REG, "comentario"), 1, 40))
                    mLoadLista.Add(LFL_ComChave(wLinha, Preenche_Campo(xRow_REG, "acesso")))
                Next

            Case "OUTRAS_FONTES"
                Call Preenche_FrmOutrasFontas_ListOutrasFontes(Acesso_TabCAD, "A")
                LFL_Matriz(mselOutrasFontes, ELselOutrasFontes)

            Case "DESFAZER_SALARIO"
                ' 9-4: the salary changes (tabreg 5) of Acesso_TabCAD in this payroll, the previous
                ' and the new salary.
                Call ACCESS_DATASET("SELECT * FROM tabreg WHERE registro = ? AND op1 = 5 AND folha = ? ORDER BY acesso DESC", "tabreg", "FOLHAnnn", Acesso_TabCAD, FolhaUSU)
                For z9 As Integer = 0 To xTabREG.Rows.Count - 1
                    Dim wRow As System.Data.DataRow = xTabREG.Rows(z9)
                    Call PONTUA(Val(Preenche_Campo(wRow, "ref1")), 2) : w1s = wwsNew(1)
                    Call PONTUA(Val(Preenche_Campo(wRow, "ref2")), 2)
                    mLoadLista.Add(LFL_ComChave(LFL_Data(Preenche_Campo(wRow, "data1i")) & "  Salário de " & w1s & " para " & wwsNew(1), Preenche_Campo(wRow, "acesso")))
                Next

            Case "AFASTAMENTOS_1REG"
                Call Leitura_TabREG(Acesso_TabCAD, 6, 0, "", "", "", "", "", "", "", "", "", "data1i DESC")
                LFL_Registros_TabREG()

            Case "FERIAS_AJUSTE"
                Call Leitura_TabREG(Acesso_TabCAD, 3, 0, "", "", "", "", "", "", "", "", "", "data1i DESC")
                LFL_Registros_TabREG()

            Case "CURSOS"
                ' 2-R-2: the courses of 2-R-1 (TABTAB 450).
                LFL_TabTab(450, "A")

            Case "CIPA"
                ' 2-5-2: the CIPA mandates not cancelled (TABREG 8/1, data2f 0).
                nTabREG = 0
                Call ACCESS_DATASET("SELECT * FROM tabreg WHERE op1 = 8 AND op2 = 1 AND (data2f = '0' OR data2f = '') ORDER BY registro, data1i", "tabreg", "FOLHAnnn")
                LFL_Registros_TabREG()

            Case "eSocial_Processos"
                Call Leitura_TabREG("0", "102", "", "", "", "", "", "", "", "", "", "", "data1i")
                For z9 As Integer = 0 To xTabREG.Rows.Count - 1
                    xRow_REG = xTabREG.Rows(z9)
                    If Val(Preenche_Campo(xRow_REG, "data1f")) > 0 Then Continue For
                    Dim wLinha As String = RTrim(Preenche_Campo(xRow_REG, "campotxt24")) & "  " & LFL_Data(Preenche_Campo(xRow_REG, "data1i")) & "  " & RTrim(Preenche_Campo(xRow_REG, "comentario"))
                    mLoadLista.Add(LFL_ComChave(wLinha, Preenche_Campo(xRow_REG, "acesso")))
                Next

            Case "FAIXASAL"
                ' Faixas salariais: tabreg op1 4, código em campotxt16 (até 6 colunas, que a mudança
                ' 1-2-4-7 grava), nome em campotxt24 e o valor em ref1; motivo 1 a desativada
                ' (Gravacao_TabREG_FaixaSal_Ativa_Desativa), listada só para a reativar.
                Call Leitura_TabREG("0", "4", "1", "", "", "", "", "", "", "", "", "", "campotxt16")
                For z9 As Integer = 0 To xTabREG.Rows.Count - 1
                    xRow_REG = xTabREG.Rows(z9)
                    If (Opcao = "FAIXASAL_CAD_REATIVA") <> (Val(Preenche_Campo(xRow_REG, "motivo")) = 1) Then Continue For
                    Call PONTUA(Val(Preenche_Campo(xRow_REG, "ref1")), 2)
                    Dim wLinha As String = Microsoft.VisualBasic.Left(RTrim(Preenche_Campo(xRow_REG, "campotxt16")) & Space(6), 6) & " - " & RTrim(Preenche_Campo(xRow_REG, "campotxt24")) & "  R$ " & wwsNew(1)
                    mLoadLista.Add(LFL_ComChave(wLinha, Preenche_Campo(xRow_REG, "acesso")))
                Next

            Case "VIDEOS"
                Dim wPasta As String = "C:\Lannelor\Magic Briefcase\Lannelor\Videos"
                If System.IO.Directory.Exists(wPasta) Then
                    For Each wArquivo As String In System.IO.Directory.GetFiles(wPasta, "*.mp4")
                        mLoadLista.Add(System.IO.Path.GetFileNameWithoutExtension(wArquivo))
                    Next
                End If

            Case "GERAR_CAMPOS", "FILTRO"
                ' As colunas do cadastro de funcionários que o gerador de relatórios pode usar.
                Dim wn As Short = nTabCAD
                Dim wSQL As String = SQLTEXTO
                nTabCAD = 2
                Call ACCESS_DATASET("SELECT * FROM tabcad WHERE registro = 0", "tabcad", "FOLHAnnn")
                nTabCAD = wn
                SQLTEXTO = wSQL
                For Each wColuna As System.Data.DataColumn In xTabCAD2.Columns
                    mLoadLista.Add(UCase(wColuna.ColumnName))
                Next

            Case "FrmES2500_AGENTE_NOCIVO_MES"
                For Each wItem As Object In FrmES2500X.ListMesaMes.Items
                    mLoadLista.Add(CStr(wItem))
                Next

            Case "DESFAZER"
                LFL_Itens("1 - SALÁRIOS: desfazer aumentos de salário gravados nesta folha")

            Case "QUALITY-TIPO"
                LFL_Itens("N - FOLHA", "A - ADIANTAMENTO", "F - FÉRIAS", "R - RESCISÃO", "1 - 13o SALÁRIO", "7 - FGTS", "I - INSS", "S - 152 SINDICATO", "P - PENSÃO")

            Case "ESPACO_ENTRE_LINHAS"
                LFL_Itens("0 - SEM ESPAÇO entre as Linhas", "1 - UMA linha em branco entre os Registros", "2 - DUAS linhas em branco entre os Registros", "3 - Linha TRACEJADA entre os Registros")

            Case "MEMORIA"
                ' As Frm400_Memoria and FrmFun1 read the first digit: the menu whose memory is printed.
                LFL_Itens("1 - Memória de Cálculo da Folha (5-2)", "2 - Memória de Cálculo das Férias (2-1-4)", "3 - Memória de Cálculo da Rescisão (2-3-3)")

            Case "FGTS_MODALIDADE"
                LFL_Itens("  - Recolhimento ao FGTS e Declaração à Previdência", "1 - Declaração ao FGTS e à Previdência", "9 - Confirmação de Informações anteriores - Recolhimento/Declaração ao FGTS e Declaração à Previdência")

            Case "FGTS_INDICADOR_RECOLHIMENTO_FGTS"
                LFL_Itens("1 - GRF no prazo", "2 - GRF em atraso", "3 - GRF em atraso - Ação Fiscal", "5 - Individualização", "6 - Individualização - Ação Fiscal", "  - Não recolhe FGTS")

            Case "FGTS_INDICADOR_RECOLHIMENTO_INSS"
                LFL_Itens("1 - GPS no prazo", "2 - GPS em atraso", "3 - Não gera GPS")

            Case "SITUACAO"
                LFL_Itens("A - Apenas os Ativos + Afastados", "D - Apenas os Demitidos", "T - Todos")

            Case "TIPO_FOLHA", "LINHA=442"
                LFL_Itens("N - Folha Normal", "F - Férias", "R - Rescisão", "1 - Rescisão do Mês", "2 - Rescisão Complementar")

            Case "PORTE EMPRESA"
                LFL_Itens("1 - Microempresa", "2 - Empresa de Pequeno Porte", "3 - Empresa de Porte Normal")

            Case "MENSAGENS_QUANDO"
                LFL_Itens("1 - Em todas as Folhas", "2 - Apenas na Folha Atual", "3 - Apenas nas Férias", "4 - Apenas no 13º Salário")

            Case "LIQUIDO"
                LFL_Itens("1 - Líquido da Folha", "2 - Líquido das Férias", "4 - Adiantamento Salarial (Verba 161)", "5 - Adiantamento Salarial 2 (Verba 162)", "6 - Líquido da Rescisão")

            Case "TOTAIS"
                LFL_Itens("01 - Total de Proventos", "02 - Total de Descontos", "03 - Líquido", "04 - Base do INSS", "05 - Base do FGTS", "06 - Valor do FGTS", "07 - Base do IRRF")

            Case "SODEXO-TIPO-PEDIDO"
                LFL_Itens("1 - Pedido Normal", "2 - Pedido Complementar")

            Case "SALARIOS_GRUPO_ADMISSAO_ANO"
                LFL_Itens("1 - Aumento Integral", "2 - Aumento Proporcional aos Meses Trabalhados", "3 - Sem Aumento")

            Case "AVISO_PREVIO=QUEM"
                LFL_Itens("E - Empresa", "F - Funcionário", "A - Acordo entre as Partes (art. 484-A da CLT)")

            Case "TIPOSALARIO"
                LFL_Itens("M - Mensalista", "H - Horista", "D - Diarista", "S - Semanalista", "Q - Quinzenalista", "T - Tarefeiro", "C - Comissionista")

            Case "HORASTRAB"
                For wHoras As Integer = 220 To 1 Step -1
                    mLoadLista.Add(CStr(wHoras))
                Next

            Case "HORASTRAB_SEMANAL"
                For wHoras As Integer = 44 To 1 Step -1
                    mLoadLista.Add(CStr(wHoras))
                Next

            Case "ESTABILIDADE"
                LFL_Itens("1 - Acidente de Trabalho", "2 - Mandato Sindical", "3 - Mandato Cooperativa", "4 - Mandato CIPA", "5 - Gestante", "6 - Serviço Militar", "7 - Convenção Coletiva", "8 - Candidato a CIPA", "9 - Candidato Sindical", "10 - Outros")

            Case "COOPERATIVA"
                LFL_Itens("0 - Não é Cooperativa", "1 - Cooperativa de Trabalho", "2 - Cooperativa de Produção", "3 - Outras Cooperativas")

            Case "TABELA29_INSS", "TABELA29_IRRF"
                ' The contributions' receita codes in table 29, the income tax's in table 30.
                TabEsocial = IIf(wTipo = "TABELA29_IRRF", 30, 29)
                If ELeSocial(TabEsocial) = 0 Then Preenche_Matriz_eSocial(TabEsocial)
                For z9 As Integer = 1 To ELeSocial(TabEsocial)
                    mLoadLista.Add(mEsocial(TabEsocial, z9))
                Next

            Case "ES2500_TIPOCONTRATO"
                LFL_Itens("1 - Trabalhador com vínculo formalizado, sem alteração nas datas de admissão e de desligamento",
                          "2 - Trabalhador com vínculo formalizado, com alteração na data de admissão",
                          "3 - Trabalhador com vínculo formalizado, com inclusão ou alteração de data de desligamento",
                          "4 - Trabalhador com vínculo formalizado, com alteração na data de admissão e inclusão ou alteração de data de desligamento",
                          "5 - Empregado com reconhecimento de vínculo",
                          "6 - Trabalhador sem vínculo de emprego/estatutário (TSVE), sem reconhecimento de vínculo empregatício",
                          "7 - Trabalhador com vínculo de emprego formalizado em período anterior ao eSocial",
                          "8 - Responsabilidade indireta",
                          "9 - Trabalhador cujos contratos foram unificados (unicidade contratual)")

            Case "FrmES2500_FormaPagto"
                LFL_Itens("1 - por HORA", "2 - por DIA", "3 - por SEMANA", "4 - por QUINZENA", "5 - por MÊS", "6 - por TAREFA", "7 - Não aplicável")

            Case "FrmES2500_DIRETOR_MOTIVO"
                TabEsocial = 19
                If ELeSocial(19) = 0 Then Preenche_Matriz_eSocial(19)
                For z9 As Integer = 1 To ELeSocial(19)
                    mLoadLista.Add(mEsocial(19, z9))
                Next

            Case Else
                ' Outros tipos (por exemplo o número da opção, como VERBA_9): os lançamentos do
                ' movimento desta folha da verba com o número do tipo, quando houver.
                Dim wVerba As Integer = Val(Mid(wTipo, InStr(wTipo, "_") + 1))
                If wVerba > 0 Then
                    Call Leitura_TABMOV(0, 0, 0, FolhaUSU, FolhaUSU, wVerba, FolhaUSU_Tipo, 0, "", -1, "registro")
                    For z9 As Integer = 0 To xTabMOV.Rows.Count - 1
                        xRow_MOV = xTabMOV.Rows(z9)
                        Dim wReg As Long = Val(Preenche_Campo(xRow_MOV, "registro"))
                        Call ZeroAntes(wReg, 6)
                        Dim wLinha As String = CampoZero & " - " & Mid(LFL_NomeFuncionario(wReg), 1, 35)
                        Call PONTUA(Val(Preenche_Campo(xRow_MOV, "valor")), 2)
                        wLinha = wLinha & Space(45 - Len(wLinha)) & Space(12 - Len(Mid(wwsNew(1), 1, 12))) & Mid(wwsNew(1), 1, 12)
                        mLoadLista.Add(LFL_ComChave(wLinha, Preenche_Campo(xRow_MOV, "acesso")))
                    Next
                End If

        End Select

    End Sub

    ' Evita que a troca das listas da tela de arquivos, que dispara a seleção, recarregue a tela
    ' enquanto ela está sendo montada.
    Private mLoadFile_Ativo As Boolean = False

    ''' <summary>
    ''' Prepara a tela de escolha de arquivo no caminho wCaminho: as unidades (ListDrive), as pastas
    ''' do caminho, relativas à unidade (ListDir), o título (mParaForm(11)) e o caminho em
    ''' TxtArquivo. A lista de arquivos é montada por FrmFile_Pesquisa_Arquivos.
    ''' </summary>
    Public Sub LOAD_FrmFILE(ByVal wCaminho As String)
        If mLoadFile_Ativo Then Exit Sub
        mLoadFile_Ativo = True
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_LOAD = LOAD_FrmFILE"

        If RTrim(mParaForm(11)) <> "" Then
            FrmFilex.Text = "Lannelor - " & RTrim(mParaForm(11))
            FrmFilex.lblMotivo.Text = RTrim(mParaForm(11))
        End If

        If FrmFilex.ListDrive.Items.Count = 0 Then
            For Each wUnidade As System.IO.DriveInfo In System.IO.DriveInfo.GetDrives()
                FrmFilex.ListDrive.Items.Add(wUnidade.Name)
            Next
        End If

        ' A unidade do caminho é a escolhida na lista ou, sem escolha, a raiz do caminho.
        Dim wUnidadeAtual As String = FrmFilex.ListDrive.Text
        If wUnidadeAtual = "" Or Mid(wCaminho, 1, Len(wUnidadeAtual)) <> wUnidadeAtual Then wUnidadeAtual = System.IO.Path.GetPathRoot(wCaminho)

        FrmFilex.ListDir.Items.Clear()
        FrmFilex.ListFiles.Items.Clear()
        If wCaminho <> "" AndAlso System.IO.Directory.Exists(wCaminho) Then
            Try
                For Each wPasta As String In System.IO.Directory.GetDirectories(wCaminho)
                    FrmFilex.ListDir.Items.Add(Mid(wPasta, Len(wUnidadeAtual) + 1))
                Next
            Catch ex As UnauthorizedAccessException
                FrmFilex.lblMotivo.Text = "Sem acesso à pasta " & wCaminho
            End Try
        End If

        FrmFilex.TxtArquivo.Text = wCaminho

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
        mLoadFile_Ativo = False
    End Sub

    ''' <summary>
    ''' Prepara a tela de fórmulas: no cadastro de fórmulas de pensão (menu 1-F) a lista traz as
    ''' fórmulas gravadas (tabtab 99); vindo do gerador de relatórios (GERAR_FORMULA) traz as
    ''' colunas já escolhidas para o relatório, que a fórmula pode usar.
    ''' </summary>
    Public Sub LOAD_FrmFormula1()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_LOAD = LOAD_FrmFormula1"

        FrmFormula1x.ListFormula.Items.Clear()
        If Opcao1(ELop) = "GERAR_FORMULA" Then
            FrmFormula1x.Text = "Lannelor - Gerador de Relatórios: Fórmula com as Colunas"
            For Each wItem As Object In FrmGeraRx.ListCampos.Items
                FrmFormula1x.ListFormula.Items.Add(CStr(wItem))
            Next
        Else
            FrmFormula1x.Text = "Lannelor - Cadastro de Fórmulas de Pensão"
            Dim wTab As Short = TabTab
            TabTab = 99 : Acesso_TABTAB = 0
            Call Leitura_TABTAB("", "acesso")
            For z9 As Integer = 0 To xTabTab.Rows.Count - 1
                xRow_TABTAB = xTabTab.Rows(z9)
                Call ZeroAntes(xRow_TABTAB("acesso"), 6)
                FrmFormula1x.ListFormula.Items.Add(CampoZero & " - " & RTrim(Preenche_Campo(xRow_TABTAB, "nome")) & "  " & RTrim(Preenche_Campo(xRow_TABTAB, "textomemo")))
            Next
            TabTab = wTab
        End If
        ' Pension formulas are included and altered here (FrmFormula1.cmdGravar_Click).
        For Each wCampo As Control In {FrmFormula1x.lblNome, FrmFormula1x.txtNome, FrmFormula1x.lblFormula, FrmFormula1x.txtFormula, FrmFormula1x.cmdNova}
            wCampo.Visible = (Opcao1(ELop) <> "GERAR_FORMULA")
        Next
        FrmFormula1x.cmdGravar.Visible = True
        FrmFormula1x.gbForm.Visible = True
        FrmFormula1x.Show()
        FrmFormula1x.Focus()

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Prepara a escolha do funcionário (FrmFun1x): caixa e lista de nomes vazias, nenhum
    ''' funcionário escolhido, e o botão de seleção de vários funcionários quando mParaForm(151) é
    ''' "S".
    ''' </summary>
    Public Sub LOAD_FrmFun1()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_LOAD = LOAD_FrmFun1"

        Acesso_TabCAD = 0
        ELselREG = 0
        FrmFun1x.TxtRegistro.Text = ""
        FrmFun1x.ListRegistro.Items.Clear()
        FrmFun1x.ListRegistro.Visible = False
        FrmFun1x.cmdSele.Visible = (mParaForm(151) = "S")
        FrmFun1x.cmdVoltar.Visible = True
        FrmFun1x.Left = (Screen.PrimaryScreen.WorkingArea.Width - FrmFun1x.Width) / 2
        If FrmFun1x.Left < 0 Then FrmFun1x.Left = 0

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Prepara a tela de mudanças do funcionário (FrmFun5x) para a operação em Opcao: centralizada,
    ''' com a área de dados e o botão de gravar à vista e o aviso escondido. Nas faltas a lista de
    ''' dados recebe as datas informadas (quem abre as faltas a esvazia: esta rotina roda também no
    ''' Load da tela, depois da primeira data).
    ''' </summary>
    Public Sub LOAD_FrmFun5()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_LOAD = LOAD_FrmFun5"

        FrmFun5x.Left = (Screen.PrimaryScreen.WorkingArea.Width - FrmFun5x.Width) / 2
        If FrmFun5x.Left < 0 Then FrmFun5x.Left = 0
        FrmFun5x.gbForm.Visible = True
        FrmFun5x.cmdGravar.Visible = True
        FrmFun5x.cmdVoltar.Visible = True
        FrmFun5x.lblAviso.Visible = False
        FrmFun5x.ListREG.Visible = True
        FrmFun5x.lblListREG.Visible = True
        If Opcao = "EVENTOS_FALTAS_INFORMAR" Then
            FrmFun5x.Text = "Lannelor - Lançamento de FALTAS"
            FrmFun5x.lblListREG.Text = "Funcionário para Lançamento de FALTAS"
            FrmFun5x.lblListDados.Text = "Datas das Faltas"
            FrmFun5x.lblListDados.Visible = True
            FrmFun5x.ListDados.Visible = True
        End If

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Abre a tela da pensão para a operação em Opcao (inclusão, alteração, alteração da fórmula
    ''' ou cancelamento): título, campos liberados conforme a operação e a lista de bancos.
    ''' </summary>
    Public Sub LOAD_FrmPensao()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_LOAD = LOAD_FrmPensao"

        Call Preenche_ListBancos_Pensao()
        Select Case Opcao
            Case "CAD_PEN_INC" : FrmPensaox.Text = "Lannelor - Pensão: INCLUSÃO de Pensionista"
            Case "CAD_PEN_ALT" : FrmPensaox.Text = "Lannelor - Pensão: ALTERAÇÃO da Pensionista"
            Case "CAD_PEN_ALT_FORMULA" : FrmPensaox.Text = "Lannelor - Pensão: ALTERAÇÃO da Fórmula"
            Case "CAD_PEN_CANCELA" : FrmPensaox.Text = "Lannelor - Pensão: CANCELAMENTO"
        End Select
        ' No cancelamento só a data final é informada.
        Dim wEdita As Boolean = (Opcao <> "CAD_PEN_CANCELA")
        FrmPensaox.txtPensao_Nome.Enabled = wEdita
        FrmPensaox.txtPensao_CPF.Enabled = wEdita
        FrmPensaox.txtPensao_DataInicio.Enabled = wEdita
        FrmPensaox.txtPensao_DataNascimento.Enabled = wEdita
        FrmPensaox.txtPensao_Desconto.Enabled = wEdita
        FrmPensaox.txtPensao_ValorFixo.Enabled = wEdita
        FrmPensaox.txtPensao_Qtd_SM.Enabled = wEdita
        FrmPensaox.ListFormula.Enabled = wEdita
        FrmPensaox.gbBanco.Enabled = wEdita
        FrmPensaox.txtPensao_DataFinal.Enabled = True
        FrmPensaox.gbForm.Visible = True
        FrmPensaox.cmdGravar.Visible = True
        FrmPensaox.Show()
        FrmPensaox.Visible = True
        FrmPensaox.Focus()

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Prepara a tela de texto (FrmTextox) com mParaForm: (1) posição horizontal, (2) largura,
    ''' (3) topo, (11) título da janela e (12) o texto acima da caixa; a caixa fica vazia.
    ''' </summary>
    Public Sub LOAD_FrmTEXTO()
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_LOAD = LOAD_FrmTEXTO"

        FrmTextox.Text = mParaForm(11)
        FrmTextox.lblTexto.Text = mParaForm(12)
        FrmTextox.lblTexto.Visible = True
        FrmTextox.txtTexto.Text = ""
        FrmTextox.Calendar1.Visible = False
        If Val(mParaForm(2)) > 0 Then FrmTextox.Width = Val(mParaForm(2))
        If Val(mParaForm(1)) > 0 Then
            FrmTextox.Left = Val(mParaForm(1))
        Else
            FrmTextox.Left = (Screen.PrimaryScreen.WorkingArea.Width - FrmTextox.Width) / 2
        End If
        If Val(mParaForm(3)) > 0 Then FrmTextox.Top = Val(mParaForm(3))
        FrmTextox.lblTexto.Left = 50
        FrmTextox.txtTexto.Left = 50
        FrmTextox.cmdVoltar.Left = 50
        If FrmTextox.Width > 100 Then
            FrmTextox.lblTexto.Width = FrmTextox.Width - 100
            FrmTextox.txtTexto.Width = FrmTextox.Width - 100
            FrmTextox.cmdVoltar.Width = FrmTextox.Width - 100
        End If
        FrmTextox.Show()
        FrmTextox.txtTexto.Focus()

        ELLocal = ELLocal - 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
