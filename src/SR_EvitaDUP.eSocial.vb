Partial Module SR_EvitaDUP

    ' Nome dos arquivos de uma remessa, por tipo: 1 eventos, 2 assinado, 3 resposta do envio,
    ' 4 consulta, 5 resposta da consulta.
    Private ReadOnly eSocial_Nome_Tipo() As String = {"", "Eventos", "Assinado", "Resposta1", "Consulta", "Resposta2"}

    ''' <summary>
    ''' Monta em Arquivo o nome do XML da remessa e cria a sua pasta:
    ''' pasta\aaaa\aaaa-mm\eeee\eSocial-Empresa=eeee-Lote=llllllll-Layout=S-xxxx-Etapa=nnnn-Tipo=t-....xml
    ''' (aaaa-13 na folha de 13o.). wPasta vazio ou sem "\" no fim: a pasta eSocial_Path.
    ''' </summary>
    Public Sub Evita_DUP_eSocial_Nome_XML(ByVal wPasta As String, ByVal wLote As Integer, ByVal wLayout As String, ByVal wEtapa As Integer, ByVal wTipo As String)
        ELLocal += 1 : LocalPro(ELLocal) = "SR_EvitaDUP: Evita_DUP_eSocial_Nome_XML"

        If RTrim(eSocial_Path) = "" Then eSocial_Path = Mid(Base_Local, 1, Len(RTrim(Base_Local)) - 14) + "eSocial\Arquivos\XML_Transmissao_Consulta_Respostas\"
        If Right(RTrim(wPasta), 1) <> "\" Then wPasta = eSocial_Path

        Dim wMes As String = Mid(FolhaUSU_DataI, 5, 2)
        If FolhaUSU_Tipo = "1" Then wMes = "13"
        Dim wEmpresa As String = Mid(Empresa_Atual, 1, 4)
        Dim wDiretorio As String = RTrim(wPasta) & Mid(FolhaUSU_DataI, 1, 4) & "\" & Mid(FolhaUSU_DataI, 1, 4) & "-" & wMes & "\" & wEmpresa & "\"
        System.IO.Directory.CreateDirectory(wDiretorio)

        Call ZeroAntes(wLote, 8)
        Dim wNome As String = "eSocial-Empresa=" & wEmpresa & "-Lote=" & CampoZero & "-Layout=S-" & Trim(wLayout)
        Call ZeroAntes(wEtapa, 4)
        wNome = wNome & "-Etapa=" & CampoZero & "-Tipo=" & Trim(wTipo)
        If Val(wTipo) >= 1 And Val(wTipo) <= 5 Then wNome = wNome & "-" & eSocial_Nome_Tipo(Val(wTipo))
        Arquivo = wDiretorio & wNome & ".xml"

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' ideEmpregador do evento: tpInsc e nrInsc (raiz de 8 dígitos para CNPJ, número completo
    ''' para os outros tipos).
    ''' </summary>
    Public Sub EvitaDUP_eSocial_XML_9991_IdeEmpregador(ByVal w As System.Xml.XmlWriter)
        Call eSocial_ideEmpregador(w)
    End Sub

    ''' <summary>
    ''' ideEvento dos eventos de tabela (sem retificação): tpAmb, procEmi, verProc.
    ''' </summary>
    Public Sub EvitaDUP_eSocial_XML_9992_IdeEvento(ByVal w As System.Xml.XmlWriter)
        w.WriteStartElement("ideEvento")
        w.WriteElementString("tpAmb", eSocial_Ambiente)
        w.WriteElementString("procEmi", "1")
        w.WriteElementString("verProc", Versao_Prog)
        w.WriteEndElement()
    End Sub

    ''' <summary>
    ''' w1 = folha atual quando o leiaute é mensal (periódicos 1200, 1210, 1280, 1298, 1299), e 0
    ''' para os outros (procura em todas as folhas). wwsNew(1) fica vazio para a mensagem.
    ''' </summary>
    Public Sub EvitaDUP_eSocial_Layout_MesSIM(ByVal wLayout As String)
        wwsNew(1) = ""
        Select Case Trim(wLayout)
            Case "1200", "1210", "1280", "1298", "1299"
                w1 = FolhaUSU
            Case Else
                w1 = 0
        End Select
    End Sub

    ''' <summary>
    ''' Lista da Tabela 01 do eSocial (categorias do trabalhador) para o cadastro do funcionário.
    ''' </summary>
    Public Sub EvitaDUP_FrmList_eSocial_Tabela01_Categoria()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_EvitaDUP: EvitaDUP_FrmList_eSocial_Tabela01_Categoria"

        mParaForm(20) = "ESOCIAL=01"
        mParaForm(1) = "CENTRO" : mParaForm(2) = "*" : mParaForm(3) = "120" : mParaForm(4) = "280"
        mParaForm(41) = "LISTSELE" : mParaForm(80) = "1" : mParaForm(82) = "1" : mParaForm(83) = "1"
        mParaForm(11) = "Lannelor: Cadastro de Funcionário: e-Social"
        mParaForm(12) = "Escolha a CATEGORIA do Trabalhador (Tabela 01 do eSocial)"
        ELop += 1
        Opcao1(ELop) = "FRMFUN2_CATEGORIA"
        w1s = "999999"
        Call LOAD_FrmLIST()
        FrmListx.Show()
        FrmListx.Focus()

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Campos comuns da linha da listagem de remessas da linha xRow_eSocial: wd = data e hora do
    ''' registro, w1s = folha (mm/aaaa), wwsNew(1) = código do registro (codigo2, ou codigo1).
    ''' </summary>
    Public Sub EvitaDUP_Listagem_eSocial()
        Call BarraData(xRow_eSocial("datacad"), "I")
        If Not xRow_eSocial.IsNull("horacad") AndAlso Val(xRow_eSocial("horacad")) > 0 Then
            wd = wd & " " & Mid(xRow_eSocial("horacad"), 1, 2) & ":" & Mid(xRow_eSocial("horacad"), 3, 2)
        End If
        Call ZeroAntes(xRow_eSocial("folha"), 6)
        w1s = Mid(CampoZero, 5, 2) & "/" & Mid(CampoZero, 1, 4)
        If xRow_eSocial.IsNull("codigo2") OrElse Trim(xRow_eSocial("codigo2")) = "" Or Trim(xRow_eSocial("codigo2")) = "0" Then
            Call ZeroAntes(xRow_eSocial("codigo1"), 6)
            wwsNew(1) = CampoZero
        Else
            wwsNew(1) = Trim(xRow_eSocial("codigo2"))
        End If
    End Sub

    ''' <summary>
    ''' Lista de espera: quantas remessas registradas ainda não têm recibo do ambiente atual, por
    ''' leiaute (pendentes de envio e com erro).
    ''' </summary>
    Public Sub Evita_DUP_Menu_E21_eSocial_Verifica_Lista_Espera()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_EvitaDUP: Evita_DUP_Menu_E21_eSocial_Verifica_Lista_Espera"

        Call SR_eSocial_2022.eSocial_Leitura_Tabreg_op1_101()
        nTABeSocial = 2
        SQLTEXTO = "SELECT * FROM tabesocial WHERE resultado NOT LIKE ? ORDER BY layout, codigo1"
        Call ACCESS_DATASET(SQLTEXTO, "tabesocial", "FOLHAnnn", "_." & eSocial_Ambiente & ".%")
        nTABeSocial = 0

        Dim wLinhas As String = ""
        Dim wLayout As String = ""
        Dim wPendentes As Integer = 0
        Dim wErros As Integer = 0
        For z As Integer = 0 To xTabeSocial2.Rows.Count
            If z = xTabeSocial2.Rows.Count OrElse xTabeSocial2.Rows(z)("layout") <> wLayout Then
                If wLayout <> "" Then wLinhas = wLinhas & "s" & wLayout & ":  " & wPendentes & " pendente(s)" & IIf(wErros > 0, "  " & wErros & " com ERRO", "") & vbLf
                If z = xTabeSocial2.Rows.Count Then Exit For
                wLayout = xTabeSocial2.Rows(z)("layout") : wPendentes = 0 : wErros = 0
            End If
            If Mid(xTabeSocial2.Rows(z)("resultado"), 1, 1) = "E" Then wErros += 1 Else wPendentes += 1
        Next

        If wLinhas = "" Then
            MsgBox("Lista de Espera VAZIA: todas as remessas têm recibo", vbInformation, "Mensagem 12807: eSocial - Lista de Espera")
        Else
            MsgBox(wLinhas, vbInformation, "Mensagem 12808: eSocial - Lista de Espera (sem Recibo)")
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Ordem cronológica do s2230: um novo afastamento do funcionário (xRow_CAD) não pode ser
    ''' registrado enquanto o último afastamento registrado para o eSocial não tem retorno, nem
    ''' começar antes da última remessa. Fora de ordem: ERRO = "E".
    ''' </summary>
    Public Sub EvitaDUP_eSocial_2230_Verificando_Cronologia()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_EvitaDUP: EvitaDUP_eSocial_2230_Verificando_Cronologia"

        Call Texto_NumeroTotal(FrmAfastax.txtDataAfasta.Text)
        Dim wAfasta As String = Mid(CampoNumero, 5, 4) & Mid(CampoNumero, 3, 2) & Mid(CampoNumero, 1, 2)

        nTABeSocial = 2
        Call Leitura_TabeSocial("", "2230", xRow_CAD("registro"), "", "", 0, "datacad DESC, acesso DESC")
        nTABeSocial = 0
        If xTabeSocial2.Rows.Count > 0 And Opcao <> "EVENTOS_AFASTA_RET" Then
            xRow_eSocial2 = xTabeSocial2.Rows(0)
            Call BarraData(xRow_eSocial2("datacad"), "I")
            If Trim(xRow_eSocial2("flag1")) = "1" Then
                ERRO = "E"
                MsgBox("O último Afastamento registrado para o eSocial (em " & wd & ") ainda NÃO tem RETORNO" & vbLf & vbLf & "Registre o Retorno antes de um novo Afastamento", vbInformation, "Mensagem 12809: eSocial s2230 - Cronologia")
            ElseIf Len(wAfasta) = 8 And wAfasta < Trim(xRow_eSocial2("datacad")) And Mid(xRow_eSocial2("resultado"), 2, 3) = "." & eSocial_Ambiente & "." Then
                ERRO = "E"
                MsgBox("Afastamento ANTERIOR ao último Retorno já enviado ao eSocial (em " & wd & ")", vbInformation, "Mensagem 12810: eSocial s2230 - Cronologia")
            End If
        End If

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ' Remessas periódicas: abre Frm400 para a folha (Opcao) depois da liberação do grupo.
    Private Sub EvitaDUP_Menu_eSocial_Periodicos(ByVal wOpcao As String, ByVal wLayout As Short, ByVal wMenu As String, ByVal wTitulo As String)
        Opcao = wOpcao
        eSocial_Layout1 = wLayout
        Timer2x = 1 : wwTimer2x = wTitulo
        Timer3x = 1 : wwTimer3x = wMenu
        Call GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then Exit Sub

        ELselREG = 0 : ELselCI = 0
        Call Preenche_Help_MENU()
        Call Preenche_Frm400()
        Call Unload_Menu_Principal()
        Frm400x.Show()
        Frm400x.Focus()
    End Sub

    Public Sub EvitaDUP_Menu_eSocial_Remessas_PERIODICOS_s1200()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_EvitaDUP: EvitaDUP_Menu_eSocial_Remessas_PERIODICOS_s1200"
        Call EvitaDUP_Menu_eSocial_Periodicos("EVENTOS_ESOCIAL_PERIODICOS_S1200", 1200, "E-2-1", "eSocial - Remessa Periódicos s1200")
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub EvitaDUP_Menu_eSocial_Remessas_PERIODICOS_s1200_CI()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_EvitaDUP: EvitaDUP_Menu_eSocial_Remessas_PERIODICOS_s1200_CI"
        Call EvitaDUP_Menu_eSocial_Periodicos("EVENTOS_ESOCIAL_PERIODICOS_S1200_CI", 1200, "E-2-2", "eSocial - Remessa Periódicos s1200 Contribuintes")
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    Public Sub EvitaDUP_Menu_eSocial_Remessas_PERIODICOS_s1210()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_EvitaDUP: EvitaDUP_Menu_eSocial_Remessas_PERIODICOS_s1210"
        Call EvitaDUP_Menu_eSocial_Periodicos("EVENTOS_ESOCIAL_PERIODICOS_S1210", 1210, "E-2-3", "eSocial - Remessa Periódicos s1210")
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' S-3 (Gerador de Remessa PERIÓDICOS): a lista de espera do s1200 e do s1210 da folha atual, um
    ''' registro para cada funcionário calculado nesta folha que ainda não o tem, como a remessa manual
    ''' os grava (codigo2 = aaaamm; flag1 N, R demitido nesta folha, 1 na folha de 13o.).
    ''' </summary>
    Public Sub EvitaDUP_eSocial_Gera_Remessas_Periodicos()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_EvitaDUP: EvitaDUP_eSocial_Gera_Remessas_Periodicos"

        Dim wQtd As Integer = 0
        SQLTEXTO = "SELECT * FROM tabtotal WHERE folha = ? AND folhatipo = ? ORDER BY registro"
        Call ACCESS_DATASET(SQLTEXTO, "tabtotal", "FOLHAnnn", FolhaUSU, FolhaUSU_Tipo)
        For Each wRegistro As Integer In xTabTOTAL.Rows.Cast(Of DataRow).Select(Function(r) CInt(r("registro"))).Distinct().ToList()
            Call Leitura_TABCAD_1REG(wRegistro)
            If ERRO = "E" Then Continue For
            w2s = "N"
            If xRow_CAD("situacao") = "D" And Val(Mid(xRow_CAD("datademissao"), 1, 6)) = FolhaUSU Then w2s = "R"
            If FolhaUSU_Tipo = "1" Then w2s = "1"
            For Each wLayout As String In {"1200", "1210"}
                Call Leitura_TabeSocial("0", wLayout, wRegistro, "0", "", FolhaUSU, "acesso")
                If xTabeSocial.Rows.Count = 0 Then
                    Call ZeroAntes(wRegistro, 6)
                    Call Preenche_eSocial_ID_Inicial(wLayout, CampoZero)
                    Call Gravacao_TabeSocial(wwsNew(1), "0", wLayout, wRegistro, Mid(FolhaUSU_DataI, 1, 6), "I=" & HojeInvertido, w2s)
                    wQtd += 1
                End If
            Next
        Next
        ERRO = ""
        Call MSGBOX_ROTINA("0090", "eSocial - s1200/s1210 da Folha " & Mid(FolhaUSU_DataI_Barras, 4, 7) & vbLf & vbLf & Str(wQtd) & " Remessa(s) Gravada(s) na Lista de Espera")

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' E-X-C-5: a lista de espera do s1050 (os horários de trabalho, TabTab 60), um registro para cada
    ''' horário, como a remessa manual do leiaute 1050 os grava.
    ''' </summary>
    Public Sub EvitaDUP_eSocial_Gera_Remessas_1050()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_EvitaDUP: EvitaDUP_eSocial_Gera_Remessas_1050"

        Dim wQtd As Integer = 0
        TabTab = 60 : Acesso_TABTAB = 0
        Call Leitura_TABTAB("", "acesso")
        TabTab = 0
        For Each xRow_TABTAB In xTabTab.Rows.Cast(Of DataRow).ToList()
            If xRow_TABTAB("tabela") <> 60 Then Continue For
            Call ZeroAntes(xRow_TABTAB("acesso"), 6)
            Call Preenche_eSocial_ID_Inicial("1050", CampoZero)
            Call Gravacao_TabeSocial(wwsNew(1), "0", "1050", xRow_TABTAB("acesso"), "0", "I=" & HojeInvertido, "0")
            wQtd += 1
        Next
        Call MSGBOX_ROTINA("0090", "eSocial - s1050 (Horários):" & Str(wQtd) & " Remessa(s) Gravada(s) na Lista de Espera")

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' S-2 (Gerador de Remessa NÃO PERIÓDICOS SEM RECIBO): a admissão (s2200, ou s2300 nas categorias
    ''' acima de 700) de cada funcionário ativo que ainda não tem remessa dela com recibo deste ambiente
    ''' nem pendente.
    ''' </summary>
    Public Sub EvitaDUP_eSocial_Gera_Remessas_Sem_Recibo()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_EvitaDUP: EvitaDUP_eSocial_Gera_Remessas_Sem_Recibo"

        Call SR_eSocial_2022.eSocial_Leitura_Tabreg_op1_101()
        Dim wQtd As Integer = 0
        Call ACCESS_DATASET("SELECT * FROM tabcad WHERE situacao <> 'D' ORDER BY registro", "tabcad", "FOLHAnnn")
        For Each xRow_CAD In xTabCAD.Rows.Cast(Of DataRow).ToList()
            Dim wLayout As String = IIf(Val(xRow_CAD("esocial_tab01_categoriaw") & "") > 700, "2300", "2200")
            SQLTEXTO = "SELECT * FROM tabesocial WHERE (layout = '2200' OR layout = '2300') AND codigo1 = ? AND flag1 <> ? AND (resultado LIKE ? OR lote = 0)"
            nTABeSocial = 2
            Call ACCESS_DATASET(SQLTEXTO, "tabesocial", "FOLHAnnn", xRow_CAD("registro"), "C", "_." & eSocial_Ambiente & ".%")
            nTABeSocial = 0
            If xTabeSocial2.Rows.Count > 0 Then Continue For
            Call ZeroAntes(xRow_CAD("registro"), 6)
            Call Preenche_eSocial_ID_Inicial(wLayout, CampoZero)
            Call Gravacao_TabeSocial(wwsNew(1), "0", wLayout, xRow_CAD("registro"), "0", "I=" & HojeInvertido, "0")
            wQtd += 1
        Next
        ERRO = ""
        Call MSGBOX_ROTINA("0090", "eSocial - Admissões sem Recibo:" & Str(wQtd) & " Remessa(s) Gravada(s) na Lista de Espera")

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' S-4 (Gerador de Remessa Ajuste de VERBAS 0281/0120/TOT): o s1010 das verbas 0281 e 0120 para cada
    ''' folha (-FOL, -FER, -RES, -13S) e o total (-TOT), na lista de espera.
    ''' </summary>
    Public Sub EvitaDUP_eSocial_Gera_Remessas_Verbas_Ajuste()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_EvitaDUP: EvitaDUP_eSocial_Gera_Remessas_Verbas_Ajuste"

        Dim wQtd As Integer = 0
        For Each wVerba As Integer In {281, 120}
            For Each wSufixo As String In {"-FOL", "-FER", "-RES", "-13S", "-TOT"}
                Call ZeroAntes(wVerba, 4)
                Call Preenche_eSocial_ID_Inicial("1010", CampoZero & wSufixo)
                Call Gravacao_TabeSocial(wwsNew(1), "0", "1010", wVerba, CampoZero & wSufixo, "I=" & HojeInvertido, "0")
                wQtd += 1
            Next
        Next
        Call MSGBOX_ROTINA("0090", "eSocial - s1010 Ajuste das Verbas 0281 e 0120:" & Str(wQtd) & " Remessa(s) Gravada(s) na Lista de Espera")

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' E-X-V (Gerar S1010 exceto Recibo OK): a lista de espera do s1010 de cada verba ativa em cada folha
    ''' (-FOL, -FER, -RES, -13S) que ainda não tem remessa com recibo deste ambiente nem pendente.
    ''' </summary>
    Public Sub EvitaDUP_eSocial_Gera_Remessas_1010_Sem_Recibo()
        ELLocal += 1 : LocalPro(ELLocal) = "SR_EvitaDUP: EvitaDUP_eSocial_Gera_Remessas_1010_Sem_Recibo"

        Call SR_eSocial_2022.eSocial_Leitura_Tabreg_op1_101()
        Dim wQtd As Integer = 0
        nTABeSocial = 2
        Call ACCESS_DATASET("SELECT * FROM tabesocial WHERE layout = '1010' AND (resultado LIKE ? OR lote = 0)", "tabesocial", "FOLHAnnn", "_." & eSocial_Ambiente & ".%")
        nTABeSocial = 0
        Dim wFeitas As New HashSet(Of String)(xTabeSocial2.Rows.Cast(Of DataRow).Select(Function(r) UCase(Trim(r("codigo2") & ""))))
        Call Leitura_TABVERBA_ATIVAS("codigo")
        For Each xRow_Verba In xTabVerba.Rows.Cast(Of DataRow).ToList()
            If Trim(xRow_Verba("situacao") & "") = "D" Then Continue For
            For Each wSufixo As String In {"-FOL", "-FER", "-RES", "-13S"}
                Call ZeroAntes(xRow_Verba("codigo"), 4)
                If wFeitas.Contains(CampoZero & wSufixo) Then Continue For
                Call Preenche_eSocial_ID_Inicial("1010", CampoZero & wSufixo)
                Call Gravacao_TabeSocial(wwsNew(1), "0", "1010", xRow_Verba("codigo"), CampoZero & wSufixo, "I=" & HojeInvertido, "0")
                wQtd += 1
            Next
        Next
        ERRO = ""
        Call MSGBOX_ROTINA("0090", "eSocial - s1010 das Verbas sem Recibo:" & Str(wQtd) & " Remessa(s) Gravada(s) na Lista de Espera")

        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
