''' <summary>
''' Handlers of the eSocial panel (Frm300) items that the first commit left without a Handles
''' clause: the remittances (non periodic and periodic), the waiting list and the management
''' menu. Most open Frm400 for the Opcao of the item or call the routine named after it.
''' </summary>
Partial Public Class Frm300

    ''' <summary>
    ''' Opcao and the navigation codes, the group check, then Frm400 prepared for the item.
    ''' </summary>
    Private Sub Menus300_Frm400(ByVal wOpcao As String, ByVal wNavega As String, ByVal wOperacao As String)
        Opcao = wOpcao
        Timer2x = 1
        wwTimer2x = wOperacao
        Timer3x = 1
        wwTimer3x = wNavega
        Call SR_Folha.GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then Exit Sub
        Call SR_Preenche.Preenche_Help_MENU()
        Call SR_Preenche.Preenche_Frm400()
        Call SR_LOAD.Unload_Menu_Principal()
        Frm400x.Show()
        Frm400x.Focus()
    End Sub

    ''' <summary>
    ''' A non periodic layout (s2xxx) sent from Frm400, as the 2299 entry does.
    ''' </summary>
    Private Sub Menus300_NaoPeriodico(ByVal wLayout As Integer, ByVal wNavega As String)
        Frm300x.Visible = False
        eSocial_Layout1 = wLayout
        Call Menus300_Frm400("EVENTOS_ESOCIAL_NAO_PERIODICOS", wNavega, "eSocial - Remessa NÃO Periodícos")
        eSocial_Layout1 = wLayout
    End Sub

    Private Sub Menu_F300_Remessa_s2210_Click(sender As Object, e As EventArgs) Handles Menu_F300_Remessa_s2210.Click
        Call Menus300_NaoPeriodico(2210, "E-1-D")
    End Sub

    Private Sub Menu_F300_Remessa_s2220_Click(sender As Object, e As EventArgs) Handles Menu_F300_Remessa_s2220.Click
        Call Menus300_NaoPeriodico(2220, "E-1-E")
    End Sub

    Private Sub Menu_F300_Remessa_s2240_Click(sender As Object, e As EventArgs) Handles Menu_F300_Remessa_s2240.Click
        Call Menus300_NaoPeriodico(2240, "E-1-G")
    End Sub

    Private Sub Menu_F300_Remessa_s2298_Click(sender As Object, e As EventArgs) Handles Menu_F300_Remessa_s2298.Click
        Call Menus300_NaoPeriodico(2298, "E-1-K")
    End Sub

    Private Sub Menu_F300_Remessa_s2306_Click(sender As Object, e As EventArgs) Handles Menu_F300_Remessa_s2306.Click
        Call Menus300_NaoPeriodico(2306, "E-1-N")
    End Sub

    Private Sub Menu_F300_Remessa_s2500_Click_Menu(sender As Object, e As EventArgs) Handles Menu_F300_Remessa_s2500.Click
        Call Menu_F300_Remessa_s2500_Click(sender, e)
    End Sub

    Private Sub Menu_F300_Remessa_s2510_Click_Menu(sender As Object, e As EventArgs) Handles Menu_F300_Remessa_s2510.Click
        Call Menu_F300_Remessa_s2510_Click(sender, e)
    End Sub

    Private Sub Menu_F300_Remessa_s1200_Funcionario_Click(sender As Object, e As EventArgs) Handles Menu_F300_Remessa_s1200_Funcionario.Click
        Call SR_EvitaDUP.EvitaDUP_Menu_eSocial_Remessas_PERIODICOS_s1200()
    End Sub

    Private Sub Menu_F300_Remessa_s1200_CI_Click(sender As Object, e As EventArgs) Handles Menu_F300_Remessa_s1200_CI.Click
        Call SR_EvitaDUP.EvitaDUP_Menu_eSocial_Remessas_PERIODICOS_s1200_CI()
    End Sub

    Private Sub Menu_F300_Remessa_s1210_Click(sender As Object, e As EventArgs) Handles Menu_F300_Remessa_s1210.Click
        Call SR_EvitaDUP.EvitaDUP_Menu_eSocial_Remessas_PERIODICOS_s1210()
    End Sub

    Private Sub Menu_F300_Remessa_s1280_Click(sender As Object, e As EventArgs) Handles Menu_F300_Remessa_s1280.Click
        ' 2-4: the payroll relief (s1280), a periodic event of this payroll.
        Call Menus300_Frm400("EVENTOS_ESOCIAL_S1280", "E-2-4", "eSocial - s1280 Desoneração")
    End Sub

    Private Sub Menu_F300_Remessa_s1295_Click(sender As Object, e As EventArgs) Handles Menu_F300_Remessa_s1295.Click
        ' 2-C: the contingency closing (s1295) is no longer accepted by the eSocial (S-1.1).
        MsgBox("Este Layout (s1295) - Contingência" & vbCrLf & vbCrLf & "NÃO É MAIS ACEITO PELO eSocial", vbInformation, "Mensagem 13202: ROTINA DESATIVADA")
    End Sub

    Private Sub F300_Remessa_s1298_Click(sender As Object, e As EventArgs) Handles F300_Remessa_s1298.Click
        ' R: the reopening (s1298) of the periodic events of this payroll.
        Call Menus300_Frm400("EVENTOS_ESOCIAL_S1298", "E-2-R", "eSocial - s1298 Reabertura")
    End Sub

    Private Sub F300_Remessa_s1299_Click(sender As Object, e As EventArgs) Handles F300_Remessa_s1299.Click
        ' F: the closing (s1299) of the periodic events of this payroll.
        Call Menus300_Frm400("EVENTOS_ESOCIAL_S1299", "E-2-F", "eSocial - s1299 Fechamento")
    End Sub

    Private Sub Menu_F300_s3000_Exclusao_Click(sender As Object, e As EventArgs) Handles Menu_F300_s3000_Exclusao.Click
        Call Ordem_Servico()
        Call Menus300_Frm400("ESOCIAL_REMESSA_S3000_EXCLUSAO", "E-X", "eSocial - Exclusão de Eventos (S-3000)")
    End Sub

    Private Sub Menu_F300_Lista_de_Espera_Verifica_Click(sender As Object, e As EventArgs) Handles Menu_F300_Lista_de_Espera_Verifica.Click
        Call SR_EvitaDUP.Evita_DUP_Menu_E21_eSocial_Verifica_Lista_Espera()
    End Sub

    ''' <summary>
    ''' 3-4: the waiting list entries of this company that never went in a remittance (no lot and
    ''' no receipt in this environment) are listed; the marked ones are deleted when FrmList returns.
    ''' </summary>
    Private Sub Menu_F300_Lista_de_Espera_Exclusao_Click(sender As Object, e As EventArgs) Handles Menu_F300_Lista_de_Espera_Exclusao.Click
        Opcao = "ESOCIAL_LISTA_ESPERA_EXCLUSAO"
        Timer3x = 1
        wwTimer3x = "E-3-4"
        Call SR_Folha.GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then Exit Sub
        Call Ordem_Servico()
        Call SR_eSocial_2022.eSocial_Leitura_Tabreg_op1_101()
        nTABeSocial = 0
        SQLTEXTO = "SELECT * FROM tabesocial WHERE lote = 0 AND resultado NOT LIKE ? ORDER BY layout, acesso"
        Call ACCESS_DATASET(SQLTEXTO, "tabesocial", "FOLHAnnn", "_." & eSocial_Ambiente & ".%")
        FrmListx.ListSele.Items.Clear()
        mParaForm(1) = "CENTRO"
        mParaForm(2) = "800"
        mParaForm(3) = "050"
        mParaForm(4) = "440"
        mParaForm(11) = "Lannelor - Escolher os Registros da Lista de Espera para EXCLUIR"
        mParaForm(12) = "LISTA DE ESPERA SEM REMESSA"
        mParaForm(20) = ""
        mParaForm(41) = "LISTSELE"
        mParaForm(80) = ""
        Call SR_LOAD.LOAD_FrmLIST()
        For z1 = 0 To xTabeSocial.Rows.Count - 1
            xRow_eSocial = xTabeSocial.Rows(z1)
            w1s = "s" & RTrim(xRow_eSocial("layout") & "") & "  " & Mid(RTrim(xRow_eSocial("codigo2") & "") & Space(20), 1, 20) & "  " & Mid(Str(xRow_eSocial("folha")), 6, 2) & "/" & Mid(Str(xRow_eSocial("folha")), 2, 4) & "  " & RTrim(xRow_eSocial("resultado") & "")
            If Len(w1s) > 200 Then w1s = Mid(w1s, 1, 200)
            Call ZeroAntes(xRow_eSocial("acesso"), 8)
            FrmListx.ListSele.Items.Add(w1s & Space(200 - Len(w1s)) & CampoZero)
        Next
        If FrmListx.ListSele.Items.Count = 0 Then
            Call MSGBOX_ROTINA("0500", "LISTA DE ESPERA SEM REMESSA")
            Exit Sub
        End If
        FrmListx.Show()
        FrmListx.Focus()
    End Sub

    Private Sub Menu_F300_Gerenciamento_Listagem_Click(sender As Object, e As EventArgs) Handles Menu_F300_Gerenciamento_Listagem.Click
        Call SR_EvitaDUP.EvitaDUP_Menu_eSocial_Gerenciamento_Pendencias_Remessa()
    End Sub

    Private Sub Menu_F300_Gerenciamento_Conferencia_Click(sender As Object, e As EventArgs) Handles Menu_F300_Gerenciamento_Conferencia.Click
        Call SR_EvitaDUP.EvitaDUP_Menu_eSocial_Gerenciamento_Conferencia()
    End Sub

    Private Sub cmdeSocial_Gerencia_Conferencia_Click(sender As Object, e As EventArgs) Handles cmdeSocial_Gerencia_Conferencia.Click
        Call SR_EvitaDUP.EvitaDUP_Menu_eSocial_Gerenciamento_Conferencia()
    End Sub

    Private Sub Menu_F300_Gerenciamento_Resumo_Click(sender As Object, e As EventArgs) Handles Menu_F300_Gerenciamento_Resumo.Click
        Call Menus300_Resuminho()
    End Sub

    Private Sub cmdResuminho_Click(sender As Object, e As EventArgs) Handles cmdResuminho.Click
        Call Menus300_Resuminho()
    End Sub

    ''' <summary>
    ''' The summary of this payroll with the values the eSocial receives (bases and
    ''' contributions), on the print screen.
    ''' </summary>
    Private Sub Menus300_Resuminho()
        Opcao = "RELATO_RESUMO"
        Timer3x = 1
        wwTimer3x = "E-G-R"
        Call SR_Folha.GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then Exit Sub
        Cabec0 = 0
        ELmLinhas = 0
        Linha_Atual_Pagina = 999
        Pagina = 0
        Flag_Resuminho_Imprimir = 0
        Call Imprimir_Resuminho_eSocial("TODOS", "TODOS", 0, "TODOS")
        Call SR_Preenche.Preenche_FrmPrint(0, 0, "", "", "", "", "")
        FrmPRINTx.Text = "Lannelor - Resuminho F10 para Conferir o eSocial"
    End Sub

    Private Sub cmdVerificaFechamento_Click(sender As Object, e As EventArgs) Handles cmdVerificaFechamento.Click
        ' The totals of the s1299 answer compared with the payroll's.
        Timer3x = 1
        wwTimer3x = "E-G-9"
        Call SR_Folha.GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then Exit Sub
        Call EvitaDUP_eSocial_Verifica_Botao_Laranja()
    End Sub

    Private Sub cmdeSocial_Gerencia_VerificaRemessasFolha_Click(sender As Object, e As EventArgs) Handles cmdeSocial_Gerencia_VerificaRemessasFolha.Click
        ' The pending of the payroll remittances: the records without receipt.
        Call Menus300_Frm400("ESOCIAL_REGISTROS_SEM_RECIBOS", "E-G-V", "eSocial - Verificar Pendências da Folha")
    End Sub

    Private Sub Menu_F300_Gerenciamento_Verificacoes_1_SemRecibo_Click(sender As Object, e As EventArgs) Handles Menu_F300_Gerenciamento_Verificacoes_1_SemRecibo.Click
        Call Menus300_Frm400("ESOCIAL_REGISTROS_SEM_RECIBOS", "E-G-3-1", "eSocial - Registros sem Recibo")
    End Sub

    Private Sub Menu_F300_Gerenciamento_Verificacoes_2_Remessas1Layout_Click_Menu(sender As Object, e As EventArgs) Handles Menu_F300_Gerenciamento_Verificacoes_2_Remessas1Layout.Click
        Call Menu_F300_Gerenciamento_Verificacoes_2_Remessas1Layout_Click(sender, e)
    End Sub

    Private Sub cmdeSocial_Gerencia_Posicao_Remessas_2220_2240_Click_Botao(sender As Object, e As EventArgs) Handles cmdeSocial_Gerencia_Posicao_Remessas_2220_2240.Click
        Call cmdeSocial_Gerencia_Posicao_Remessas_2220_2240_Click(sender, e)
    End Sub

    Private Sub Menu_F300_Gerenciamento_Diversos_ReativarBotao_Click(sender As Object, e As EventArgs) Handles Menu_F300_Gerenciamento_Diversos_ReativarBotao.Click
        Call cmdeSocial_Gerencia_Ativar_Reativar_Click(sender, e)
    End Sub

    Private Sub Menu_F300_Gerenciamento_Diversos_Recibo_Manual_Click(sender As Object, e As EventArgs) Handles Menu_F300_Gerenciamento_Diversos_Recibo_Manual.Click
        Call Ordem_Servico()
        ' The environment the receipt typed is checked against (FrmTexto).
        Call SR_eSocial_2022.eSocial_Leitura_Tabreg_op1_101()
        ELselREG = 0
        Call Menus300_Frm400("ESOCIAL_RECIBO_MANUAL", "E-G-9-R", "eSocial - Informar Recibo Manualmente")
    End Sub

    Private Sub Menu_F300_Gerenciamento_Diversos_RecuperarRecibos_Click(sender As Object, e As EventArgs) Handles Menu_F300_Gerenciamento_Diversos_RecuperarRecibos.Click
        Call Menus300_Frm400("ESOCIAL_RECUPERAR_RECIBO", "E-G-9-P", "eSocial - Recuperar Recibos")
    End Sub

    Private Sub Menu_F300_Gerenciamento_Diversos_Localiza_XML_Click(sender As Object, e As EventArgs) Handles Menu_F300_Gerenciamento_Diversos_Localiza_XML.Click
        Call Menus300_Frm400("ESOCIAL_LOCALIZAR_XML", "E-G-9-L", "eSocial - Localiza XML")
    End Sub

    Private Sub Menu_F300_Gerenciamento_Diversos_PacoteVerbas1010_Click(sender As Object, e As EventArgs) Handles Menu_F300_Gerenciamento_Diversos_PacoteVerbas1010.Click
        Call Button3_Click(sender, e)
    End Sub

    Private Sub Button3_Click_Botao(sender As Object, e As EventArgs) Handles Button3.Click
        Call Button3_Click(sender, e)
    End Sub

    Private Sub cmdAjuste_VerbasNovoLayout202204_Click_Botao(sender As Object, e As EventArgs) Handles cmdAjuste_VerbasNovoLayout202204.Click
        Call cmdAjuste_VerbasNovoLayout202204_Click(sender, e)
    End Sub

    ''' <summary>
    ''' D: the date on which the collective agreement (dissídio) takes effect, kept in TABREG 35 of
    ''' the year; FrmTexto (DATA_CONVENCAO) records it.
    ''' </summary>
    Private Sub Menu_F300_Gerenciamento_Diversos_DataDissidio_Click(sender As Object, e As EventArgs) Handles Menu_F300_Gerenciamento_Diversos_DataDissidio.Click
        Opcao = "DATA_CONVENCAO"
        Timer3x = 1
        wwTimer3x = "E-G-9-D"
        Call SR_Folha.GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then Exit Sub
        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(103) = 8
        mParaForm(11) = "Data Efetiva do Dissídio (DDMMAAAA)"
        mParaForm(101) = mParaForm(11)
        mParaForm(20) = "DATA1"
        Call SR_ConfigForm.Configura_FrmTexto(0)
    End Sub

    ''' <summary>
    ''' C: every certificate of this computer's user store (subject, issuer, validity, serial and
    ''' whether it has the private key) on the print screen.
    ''' </summary>
    Private Sub Menu_F300_Gerenciamento_Diversos_Mostrar_Certificados_Click(sender As Object, e As EventArgs) Handles Menu_F300_Gerenciamento_Diversos_Mostrar_Certificados.Click
        Dim wStore As New System.Security.Cryptography.X509Certificates.X509Store(System.Security.Cryptography.X509Certificates.StoreName.My, System.Security.Cryptography.X509Certificates.StoreLocation.CurrentUser)
        Dim wQtd As Integer = 0
        Cabec0 = 0
        Cabec1 = "Certificados Digitais deste Computador"
        Cabec2 = "*"
        Cabec3 = "*"
        ELmLinhas = 0
        Linha_Atual_Pagina = 999
        Pagina = 0
        ' The certificate registered for the eSocial (1-C, TABREG 0/101/2) is marked in the list.
        nTabREG = 6
        Call Leitura_TabREG("0", "101", "2", "", "", "", "", "", "", "", "", "", "acesso DESC")
        nTabREG = 0
        If xTabREG6.Rows.Count > 0 Then Certificado_Digital = xTabREG6.Rows(0)("comentario") & ""
        wStore.Open(System.Security.Cryptography.X509Certificates.OpenFlags.ReadOnly)
        For Each wCert As System.Security.Cryptography.X509Certificates.X509Certificate2 In wStore.Certificates
            wQtd += 1
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Str(wQtd) & " - " & wCert.Subject
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Space(6) & "Emitido por: " & wCert.Issuer
            Call Nova_Linha()
            mLinhas(ELmLinhas) = Space(6) & "Validade: " & Format(wCert.NotBefore, "dd/MM/yyyy") & " a " & Format(wCert.NotAfter, "dd/MM/yyyy") & "   Série: " & wCert.SerialNumber & "   Chave Privada: " & IIf(wCert.HasPrivateKey, "SIM", "NÃO")
            If Mid(Certificado_Digital, 101, 48) <> "" And RTrim(Mid(Certificado_Digital, 101, 48)) = wCert.SerialNumber Then
                Call Nova_Linha()
                mLinhas(ELmLinhas) = Space(6) & ">>> Certificado REGISTRADO no Lannelor para o eSocial"
            End If
            Call Nova_Linha()
            mLinhas(ELmLinhas) = ""
        Next
        wStore.Close()
        Call Nova_Linha()
        mLinhas(ELmLinhas) = Space(10) & ">>  Total de Certificados: " & Str(wQtd)
        Call SR_Preenche.Preenche_FrmPrint(0, 0, "", "", "", "", "")
        FrmPRINTx.Text = "Lannelor - Certificados Digitais"
    End Sub

    Private Sub Menu_F300_Gerenciamento_Suporte_LimparBase_Click(sender As Object, e As EventArgs) Handles Menu_F300_Gerenciamento_Suporte_LimparBase.Click
        ' S-1: the employer's remittances deleted in the test environment of the eSocial and the
        ' receipts of the tests back to pending in the base.
        If Not Menus300_Liberado("E-G-S-1") Then Exit Sub
        Call eSocial_Limpeza_Producao_Restrita()
        If ERRO = "E" Then Exit Sub
        Call eSocial_Base_Lannelor_Zerada()
        Call MSGBOX_ROTINA("0090", "Ambiente de TESTE limpo: Remessas voltaram a Pendentes")
    End Sub

    Private Sub Menu_F300_Gerenciamento_Suporte_NAO_PERIODICOS_SEM_RECIBO_Click(sender As Object, e As EventArgs) Handles Menu_F300_Gerenciamento_Suporte_NAO_PERIODICOS_SEM_RECIBO.Click
        ' S-2: the admissions without receipt to the waiting list.
        If Not Menus300_Liberado("E-G-S-2") Then Exit Sub
        Call EvitaDUP_eSocial_Gera_Remessas_Sem_Recibo()
    End Sub

    Private Sub Menu_F300_Gerenciamento_Suporte_PERIODICOS_FOLHA_Click(sender As Object, e As EventArgs) Handles Menu_F300_Gerenciamento_Suporte_PERIODICOS_FOLHA.Click
        ' S-3: the waiting list of the s1200 and s1210 of this payroll.
        If Not Menus300_Liberado("E-G-S-3") Then Exit Sub
        Call EvitaDUP_eSocial_Gera_Remessas_Periodicos()
    End Sub

    Private Sub Menu_F300_Gerenciamento_Suporte_VERBAS_0281_0120_TOT_Click(sender As Object, e As EventArgs) Handles Menu_F300_Gerenciamento_Suporte_VERBAS_0281_0120_TOT.Click
        ' S-4: the s1010 of the verbas 0281 and 0120 to the waiting list.
        If Not Menus300_Liberado("E-G-S-4") Then Exit Sub
        Call EvitaDUP_eSocial_Gera_Remessas_Verbas_Ajuste()
    End Sub

    ' The group check of a support item (Timer3x / wwTimer3x as the menu's code).
    Private Function Menus300_Liberado(ByVal wNavega As String) As Boolean
        Timer3x = 1
        wwTimer3x = wNavega
        Call SR_Folha.GrupoUsuario_Menu_Liberado()
        Return ERRO <> "E"
    End Function

    Private Sub cmdTeste_s2200_Click(sender As Object, e As EventArgs) Handles cmdTeste_s2200.Click
        ' "eSocial - FUNCIONÁRIOS - Teste Aqui": the register checks the s2200 needs, listed.
        Cabec0 = 0
        Cabec1 = "eSocial - Testes dos Funcionários"
        Cabec2 = "*"
        Cabec3 = "*"
        ELmLinhas = 0
        Linha_Atual_Pagina = 999
        Pagina = 0
        Call eSocial_Teste_Inicial_014_Endereço_Funcionário()
        Call eSocial_Teste_Inicial_030_Funcionario("I")
        Call eSocial_Teste_Inicial_080_Dependentes("I")
        Call eSocial_Teste_Inicial_101_Cadastro_Funcionario_DataRG("I")
        Call eSocial_Teste_Inicial_102_Cadastro_Funcionario_Bairro("I")
        Call eSocial_Teste_Inicial_103_CidadeNascimento_comCorrecao("I")
        Call eSocial_Teste_Inicial_104_Estagiarios("I")
        ERRO = ""
        Call SR_Preenche.Preenche_FrmPrint(0, 0, "", "", "", "", "")
        FrmPRINTx.Text = "Lannelor - eSocial - Testes dos Funcionários"
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' "Ajuste de Verbas para Folha 13 Final": the s1010 of the verbas, as the other verba
        ' packages, sent from Frm400.
        eSocial_Layout1 = 1010
        Call Menus300_Frm400("EVENTOS_ESOCIAL_NAO_PERIODICOS", "E-1-2", "eSocial - s1010 Verbas Folha 13")
        eSocial_Layout1 = 1010
    End Sub

End Class
