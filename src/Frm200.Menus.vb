''' <summary>
''' Handlers of the main menu items (and of the menu screen's buttons) that the first commit left
''' without a Handles clause. Each one sets Opcao and the navigation code shown in lblNavega
''' (wwTimer3x, the menu path of the item), passes the group check and then opens the screen the
''' item is for: Frm400 for reports and files, FrmFun1 to pick one employee, FrmRegSel (with
''' FrmFun5) to pick several, FrmList to pick a record, or calls the routine named after the item.
''' </summary>
Partial Public Class Frm200

#Region "Rotinas comuns aos itens do menu"

    ''' <summary>
    ''' Opcao, the operation text (lblOperacao) and the menu path (lblNavega), then the group check.
    ''' False when the user's group may not open this menu; the help of the option is filled
    ''' otherwise.
    ''' </summary>
    Private Function Menus_Liberado(ByVal wOpcao As String, ByVal wNavega As String, ByVal wOperacao As String) As Boolean
        If wOpcao <> "" Then Opcao = wOpcao
        If wOperacao <> "" Then
            Timer2x = 1
            wwTimer2x = wOperacao
        End If
        Timer3x = 1
        wwTimer3x = wNavega
        Call GrupoUsuario_Menu_Liberado()
        If ERRO = "E" Then Return False
        Call Preenche_Help_MENU()
        Return True
    End Function

    ''' <summary>
    ''' Reports, files and group operations: Frm400 is prepared for Opcao and shown; its Iniciar
    ''' button runs the job.
    ''' </summary>
    Private Sub Menus_Frm400(ByVal wOpcao As String, ByVal wNavega As String, ByVal wOperacao As String)
        ELLocal += 1 : LocalPro(ELLocal) = "Frm200.Menus: " & wOpcao
        If Menus_Liberado(wOpcao, wNavega, wOperacao) Then
            Call Preenche_Frm400()
            Call Unload_Menu_Principal()
            Frm400x.Show()
            Frm400x.Focus()
        End If
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Operations on one employee: FrmFun1 asks for the employee and continues with Opcao.
    ''' </summary>
    Private Sub Menus_FrmFun1(ByVal wOpcao As String, ByVal wNavega As String, ByVal wMotivo As String)
        ELLocal += 1 : LocalPro(ELLocal) = "Frm200.Menus: " & wOpcao
        Opcao = wOpcao
        Call Ordem_Servico()
        If Menus_Liberado(wOpcao, wNavega, "") Then
            ELop = 0
            FrmFun1x.lblMotivo.Text = wMotivo
            FrmFun1x.Activate()
            FrmFun1x.Show()
            FrmFun1x.TxtRegistro.Focus()
        End If
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Employee selection for the operation in wOperacao. All the step slots are emptied, so no
    ''' filter left by another option reaches this selection.
    ''' </summary>
    Private Sub Menus_FrmRegSel(ByVal wOperacao As String)
        Call FrmRegSel_Original()
        FrmRegSelx.lblRegSel_Operacao.Text = "Seleção de Funcionários:  " & wOperacao
        FrmRegSel_Altera = 1
        mParaForm(201) = ""
        mParaForm(202) = ""
        mParaForm(203) = ""
        mParaForm(204) = ""
        mParaForm(205) = ""
        mParaForm(211) = ""
        mParaForm(212) = ""
        mParaForm(213) = ""
        mParaForm(215) = ""
        mParaForm(216) = ""
        mParaForm(217) = ""
        mParaForm(218) = ""
        mParaForm(219) = ""
        Call Preenche_FrmRegSel()
        FrmRegSelx.Show()
        FrmRegSelx.ListRegs.Focus()
        Call Configura_FrmRegSel()
    End Sub

    ''' <summary>
    ''' FrmFun5 for the group events (faltas, advertências, suspensões): the employees come from
    ''' FrmRegSel into ListREG and the dates or reasons go to ListDados.
    ''' </summary>
    Private Sub Menus_FrmFun5_Eventos(ByVal wTitulo As String, ByVal wListREG As String, ByVal wNova As String, ByVal wOutra As String)
        Call Limpa_FrmFun5()
        FrmFun5x.Text = "Lannelor:  " & wTitulo
        FrmFun5x.lblListREG.Text = wListREG
        FrmFun5x.lblData1.Visible = False
        FrmFun5x.lblData2.Visible = False
        FrmFun5x.cmdOutra_Data.Visible = False
        FrmFun5x.lblNova1.Visible = (wNova <> "")
        FrmFun5x.lblNova1.Top = 170
        FrmFun5x.lblNova1.Text = wNova
        FrmFun5x.lblNova2.Visible = (wNova <> "")
        FrmFun5x.lblListDados.Visible = True
        FrmFun5x.ListDados.Visible = True
        FrmFun5x.cmdOutra.Visible = (wOutra <> "")
        FrmFun5x.cmdOutra.Top = 183
        FrmFun5x.cmdOutra.Left = 420
        FrmFun5x.cmdOutra.Text = wOutra
        FrmFun5x.chkFun5a.Visible = False
        FrmFun5x.chkFun5b.Visible = False
        FrmFun5x.cmdGravar.Visible = False
        FrmFun5x.Show()
    End Sub

    ''' <summary>
    ''' FrmList with the lines the caller built (text up to column 200, key from column 201); the
    ''' choice comes back through FrmList.Timer1 with this Opcao.
    ''' </summary>
    Private Sub Menus_FrmList_Linhas(ByVal wLinhas As List(Of String), ByVal wTitulo As String, ByVal wLista As String, ByVal wUm As Boolean)
        If wLinhas.Count = 0 Then
            Call MSGBOX_ROTINA("0500", wLista)
            Exit Sub
        End If
        mParaForm(1) = "CENTRO"
        mParaForm(2) = "800"
        mParaForm(3) = "050"
        mParaForm(4) = "440"
        mParaForm(11) = "Lannelor - " & wTitulo
        mParaForm(12) = wLista
        mParaForm(20) = ""
        mParaForm(41) = "LISTSELE"
        If wUm Then mParaForm(80) = "1" Else mParaForm(80) = ""
        mParaForm(82) = "0"
        mParaForm(83) = "0"
        Call LOAD_FrmLIST()
        FrmListx.ListSele.BeginUpdate()
        For Each wLinha As String In wLinhas
            FrmListx.ListSele.Items.Add(wLinha)
        Next
        FrmListx.ListSele.EndUpdate()
        Call Unload_Menu_Principal()
        FrmListx.Show()
        FrmListx.Focus()
    End Sub

    ''' <summary>
    ''' A list line: the text padded to 200 columns, then the key with 8 digits.
    ''' </summary>
    Private Function Menus_Linha(ByVal wTexto As String, ByVal wChave As Long) As String
        If Len(wTexto) > 200 Then wTexto = Mid(wTexto, 1, 200)
        Call ZeroAntes(wChave, 8)
        Return wTexto & Space(200 - Len(wTexto)) & CampoZero
    End Function


    ''' <summary>
    ''' FrmList with the TABREG rows read by wSQL (registro, name, dates and comment; key from
    ''' column 201), for the Opcao already set; the choice comes back through FrmList.Timer1.
    ''' </summary>
    Private Sub Menus_FrmList_TabREG(ByVal wSQL As String, ByVal wTitulo As String, ByVal wLista As String, ByVal wUm As Boolean)
        nTabREG = 0
        Call ACCESS_DATASET(wSQL, "tabreg", "FOLHAnnn")
        If xTabREG.Rows.Count = 0 Then
            Call MSGBOX_ROTINA("0500", wLista)
            Exit Sub
        End If
        mParaForm(1) = "CENTRO"
        mParaForm(2) = "800"
        mParaForm(3) = "050"
        mParaForm(4) = "440"
        mParaForm(11) = "Lannelor - " & wTitulo
        mParaForm(12) = wLista
        mParaForm(20) = "*"
        mParaForm(41) = "LISTSELE"
        If wUm Then mParaForm(80) = "1" Else mParaForm(80) = ""
        mParaForm(82) = "2"
        mParaForm(83) = "2"
        Call LOAD_FrmLIST()
        If ERRO = "E" Then Exit Sub
        Call Unload_Menu_Principal()
        FrmListx.Show()
        FrmListx.Focus()
    End Sub

#End Region

#Region "1 - Cadastro"

    Private Sub Menu_Cadastro_CI_Movimento_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_CI_Movimento.Click
        ' 1-5-2: the individual contributors' movement screen; its own menu includes, alters,
        ' deletes and lists.
        If Not Menus_Liberado("CI_MOV", "1-5-2", "") Then Exit Sub
        Call Posicao_FrmCIm(0)
        Call Unload_Menu_Principal()
        FrmCImx.Activate()
        FrmCImx.Show()
        FrmCImx.Focus()
    End Sub

    Private Sub Menu_Cadastro_CI_OutrasFontes_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_CI_OutrasFontes.Click
        ' 1-5-3: the contributors' other sources of income.
        If Not Menus_Liberado("CI_MOV_OUTRA", "1-5-3", "") Then Exit Sub
        Call Posicao_FrmCiO(0)
        Call Unload_Menu_Principal()
        FrmCiOx.Activate()
        FrmCiOx.Show()
        FrmCiOx.Focus()
    End Sub

    ''' <summary>
    ''' 1-C: picks the digital certificate of the employer among the certificates with a private
    ''' key in the user's store. Certificado_Digital keeps the subject in 1-100 and the serial
    ''' number in 101-148, as the transmission reads it, and the choice is recorded in TABREG
    ''' 0/101/2 (comentario) of this company.
    ''' </summary>
    Private Sub Menu_Cadastro_Certificado_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Certificado.Click
        ELLocal += 1 : LocalPro(ELLocal) = "Frm200.Menus: Menu_Cadastro_Certificado"
        Dim wStore As New System.Security.Cryptography.X509Certificates.X509Store(System.Security.Cryptography.X509Certificates.StoreName.My, System.Security.Cryptography.X509Certificates.StoreLocation.CurrentUser)
        Dim wQtd As Integer = 0
        Dim wNome As String

        If Not Menus_Liberado("CAD_CERTIFICADO", "1-C", "Certificado Digital") Then GoTo SAI_Rotina

        wStore.Open(System.Security.Cryptography.X509Certificates.OpenFlags.ReadOnly)
        For Each wCert As System.Security.Cryptography.X509Certificates.X509Certificate2 In wStore.Certificates
            If wCert.HasPrivateKey And wCert.NotAfter >= Now Then
                wQtd += 1
                Call BarraData(Format(wCert.NotAfter, "yyyyMMdd"), "I")
                Resposta = MsgBox("Usar este Certificado Digital no eSocial?" & vbLf & vbLf & wCert.Subject & vbLf & vbLf & "Válido até " & wd & vbLf & "Número de Série: " & wCert.SerialNumber, vbQuestion + vbYesNo + vbDefaultButton2, "Mensagem 12811:  CERTIFICADO DIGITAL")
                If Resposta = vbYes Then
                    wNome = Mid(wCert.Subject, 1, 100)
                    Certificado_Digital = wNome & Space(100 - Len(wNome)) & Mid(wCert.SerialNumber, 1, 48)

                    SQLTEXTO = "DELETE FROM tabreg WHERE registro = 0 AND op1 = 101 AND op2 = 2"
                    Call Gravacao_BANCODADOS(SQLTEXTO, "tabreg", "FOLHAnnn")
                    Call Ordem_Servico()
                    wTabReg_Registro = 0
                    wTabReg_OP1 = 101
                    wTabReg_OP2 = 2
                    wTabReg_data1i = Format(wCert.NotBefore, "yyyyMMdd")
                    wTabReg_data1f = Format(wCert.NotAfter, "yyyyMMdd")
                    wTabReg_data2i = "0"
                    wTabReg_data2f = "0"
                    wTabReg_Ref1 = 0
                    wTabReg_Ref2 = 0
                    wTabReg_Ref3 = 0
                    wTabReg_campotxt16 = "0"
                    wTabReg_campotxt24 = "0"
                    wTabReg_Motivo = 0
                    wTabReg_OS = nOS
                    wTabReg_Comentario = Certificado_Digital
                    Call Gravacao_TabREG()
                    Call Gravacao_LOG(wwTimer3x, 0, "Certificado Digital: " & RTrim(wNome))
                    Call MSGBOX_ROTINA("0090", "Certificado Digital Registrado: " & RTrim(wNome))
                    Exit For
                End If
            End If
        Next
        wStore.Close()
        If wQtd = 0 Then Call MSGBOX_ROTINA("0500", "CERTIFICADO DIGITAL VÁLIDO neste Computador")

SAI_Rotina:
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    Private Sub Menu_Cadastro_Dependente_Pensionista_Registrar_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Dependente_Pensionista_Registrar.Click
        Call Menus_FrmFun1("CAD_DEP_PENSAO_REGISTRAR", "1-3-2-1", "Escolher FUNCIONÁRIO para VINCULAR um DEPENDENTE a uma PENSIONISTA")
    End Sub

    Private Sub Menu_Cadastro_Pensao_Dependente_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Pensao_Dependente.Click
        ' 1-4-5 is the same link seen from the alimony menu.
        Call Menus_FrmFun1("CAD_DEP_PENSAO_REGISTRAR", "1-4-5", "Escolher FUNCIONÁRIO para VINCULAR um DEPENDENTE a uma PENSIONISTA")
    End Sub

    ''' <summary>
    ''' 1-3-2-2: lists the dependents linked to a pensioner (tabdep.pensionista); the marked ones
    ''' lose the link when FrmList returns.
    ''' </summary>
    Private Sub Menu_Cadastro_Dependente_Pensionista_Cancelar_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Dependente_Pensionista_Cancelar.Click
        Dim wLinhas As New List(Of String)
        If Not Menus_Liberado("CAD_DEP_PENSAO_CANCELAR", "1-3-2-2", "Cancelar Vínculo Dependente x Pensionista") Then Exit Sub
        Call Ordem_Servico()
        SQLTEXTO = "SELECT * FROM tabdep WHERE pensionista > 0 ORDER BY registro, nome"
        Call ACCESS_DATASET(SQLTEXTO, "tabdep", "FOLHAnnn")
        For z1 = 0 To xTabDEP.Rows.Count - 1
            xRow_DEP = xTabDEP.Rows(z1)
            Call ZeroAntes(xRow_DEP("registro"), 8)
            w1s = CampoZero & " - " & RTrim(xRow_DEP("nome"))
            Call ZeroAntes(xRow_DEP("pensionista"), 8)
            wLinhas.Add(Menus_Linha(w1s & Space(60 - Len(Mid(w1s, 1, 60))) & "Pensionista: " & CampoZero, xRow_DEP("acesso")))
        Next
        Call Menus_FrmList_Linhas(wLinhas, "Escolher Dependente(s) para CANCELAR o Vínculo com a Pensionista", "DEPENDENTES VINCULADOS A PENSIONISTAS", False)
    End Sub

    Private Sub Menu_Cadastro_Dependentes_PlanoSaude_Registrar_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Dependentes_PlanoSaude_Registrar.Click
        ELselREG = 0
        Call Menus_Frm400("CAD_DEP_PLANOSAUDE_REGISTRO", "1-3-5-1", "Plano de Saúde: Vincular Dependentes")
    End Sub

    ''' <summary>
    ''' 1-3-5-2: the active dependent plans (TABREG op1 33, ref1 = dependent) are listed; the
    ''' marked ones are closed today when FrmList returns.
    ''' </summary>
    Private Sub Menu_Cadastro_Dependentes_PlanoSaude_Cancelar_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Dependentes_PlanoSaude_Cancelar.Click
        Dim wLinhas As New List(Of String)
        If Not Menus_Liberado("CAD_DEP_PLANOSAUDE_CANCELAR", "1-3-5-2", "Plano de Saúde: Cancelar Vínculo de Dependentes") Then Exit Sub
        Call Ordem_Servico()
        SQLTEXTO = "SELECT * FROM tabreg WHERE op1 = 33 AND (data1f = '0' OR data1f = '' OR data1f >= '" & HojeInvertido & "') ORDER BY registro, data1i"
        Call ACCESS_DATASET(SQLTEXTO, "tabreg", "FOLHAnnn")
        For z1 = 0 To xTabREG.Rows.Count - 1
            xRow_REG = xTabREG.Rows(z1)
            Call ZeroAntes(xRow_REG("registro"), 8)
            w1s = CampoZero
            Call Leitura_TabDEP(xRow_REG("ref1"), 0, "")
            If xTabDEP.Rows.Count > 0 Then w1s = w1s & " - Dependente: " & RTrim(xTabDEP.Rows(0)("nome"))
            Call BarraData(xRow_REG("data1i"), "I")
            Call ZeroAntes(xRow_REG("op2"), 6)
            wLinhas.Add(Menus_Linha(w1s & Space(70 - Len(Mid(w1s, 1, 70))) & "Plano: " & CampoZero & "  desde " & wd, xRow_REG("acesso")))
        Next
        Call Menus_FrmList_Linhas(wLinhas, "Escolher Vínculo(s) de Dependente com Plano de Saúde para CANCELAR", "DEPENDENTES COM PLANO DE SAÚDE", False)
    End Sub

    Private Sub Menu_Cadastro_Dependentes_PlanoSaude_Listagem_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Dependentes_PlanoSaude_Listagem.Click
        Call Menus_Frm400("PLANOSAUDE_LISTA_DESCONTOS", "1-3-5-5", "Plano Saude - Lista Descontos")
    End Sub

    ''' <summary>
    ''' 1-E-1: the company screens are filled with this company's data and FrmEmp opens in
    ''' alteration; Gravar compares each field with the stored one.
    ''' </summary>
    Private Sub Menu_Cadastro_Empresas_Alterar_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Empresas_Alterar.Click
        ELLocal += 1 : LocalPro(ELLocal) = "Frm200.Menus: Menu_Cadastro_Empresas_Alterar"
        If Not Menus_Liberado("CAD_EMPRESA_ALTERAR", "1-E-1", "ALTERANDO") Then GoTo SAI_Rotina

        Call Leitura_TabEmpresas(Val(Empresa_Codigo), "codigo")
        If xTabEmpresas.Rows.Count = 0 Then
            Call MSGBOX_ROTINA("0500", "Empresa " & Empresa_Codigo)
            GoTo SAI_Rotina
        End If
        xRow_EMP = xTabEmpresas.Rows(0)
        Call Menus_Empresa_Preenche()

        FrmEmpx.Text = "Lannelor:  ALTERAÇÃO DA EMPRESA"
        Call ZeroAntes(xRow_EMP("codigo"), 4)
        FrmEmpx.lblNumeroEmp.Text = CampoZero & " - " & RTrim(xRow_EMP("nomefantasia"))
        FrmEmpx.gbInclusao.Text = "Esta Empresa:"
        FrmEmpx.cmdSaida.Visible = False
        FrmEmpx.cmdGravar.Visible = True
        FrmEmpDadosIniciaisx.txtInscricao.Enabled = False
        Call Unload_Menu_Principal()
        FrmEmpx.Show()
        FrmEmpx.Focus()

SAI_Rotina:
        ELLocal -= 1 : If ELLocal < 0 Then ELLocal = 0
    End Sub

    ''' <summary>
    ''' Fills the company screens from xRow_EMP (and the responsible people from TABREG 0/24/1),
    ''' so that only what the user changes differs from the stored row.
    ''' </summary>
    Private Sub Menus_Empresa_Preenche()
        With FrmEmpDadosIniciaisx
            .txtNome.Text = RTrim(xRow_EMP("razaosocial"))
            .txtNomeFantasia.Text = RTrim(xRow_EMP("nomefantasia"))
            .txtInscricao.Text = RTrim(xRow_EMP("cnpj"))
            .txtCNAE.Text = RTrim(xRow_EMP("cnae"))
            .chkTipoCNPJ.Checked = (RTrim(xRow_EMP("cnpj_tipo")) = "1" Or RTrim(xRow_EMP("cnpj_tipo")) = "")
            .chkTipoCEI.Checked = (RTrim(xRow_EMP("cnpj_tipo")) = "2")
            .chkTipoCPF.Checked = (RTrim(xRow_EMP("cnpj_tipo")) = "3")
            .chkSimples.Checked = (RTrim(xRow_EMP("simples")) = "S")
            .chkPAT.Checked = (RTrim(xRow_EMP("pat")) = "S")
            If .ListMes.Items.Count = 0 Then
                For z = 1 To 12
                    Call ZeroAntes(z, 2)
                    .ListMes.Items.Add(CampoZero & " - " & MesesNomes(z))
                Next
            End If
            If Val(xRow_EMP("dissidio_mes")) >= 1 And Val(xRow_EMP("dissidio_mes")) <= 12 Then .ListMes.SelectedIndex = Val(xRow_EMP("dissidio_mes")) - 1
        End With

        With FrmEnderecox
            .txtEndereco.Text = RTrim(xRow_EMP("endereco"))
            .txtNumero.Text = RTrim(xRow_EMP("numero"))
            .txtComplemento.Text = RTrim(xRow_EMP("complemento"))
            .txtCEP.Text = RTrim(xRow_EMP("cep"))
            .txtUF.Text = RTrim(xRow_EMP("estado"))
            .txtDDD.Text = RTrim(xRow_EMP("ddd"))
            .txtFoneFixo.Text = RTrim(xRow_EMP("telefone"))
            Call ZeroAntes(xRow_EMP("cidade"), 6)
            .lblCidade1.Text = CampoZero
            Call ZeroAntes(xRow_EMP("bairro"), 6)
            .lblBairro1.Text = CampoZero
        End With

        With FrmEmpINFOx
            .txtPerAdianta.Text = RTrim(xRow_EMP("peradianta"))
            .txtPer13a.Text = RTrim(xRow_EMP("per13a"))
            Call PONTUA(xRow_EMP("pervalet"), 2)
            .txtPerVT.Text = wwsNew(1)
            Call PONTUA(xRow_EMP("iss"), 2)
            .txtPerISS.Text = wwsNew(1)
            Call PONTUA(xRow_EMP("pis"), 2)
            .txtPerPIS.Text = wwsNew(1)
            Call PONTUA(xRow_EMP("valor_arredondar_fol"), 2)
            .txtArredFolha.Text = wwsNew(1)
            Call PONTUA(xRow_EMP("valor_arredondar_fer"), 2)
            .txtArredFerias.Text = wwsNew(1)
            Call PONTUA(xRow_EMP("valor_arredondar_adq"), 2)
            .txtArredAdianta.Text = wwsNew(1)
        End With

        Call Preenche_FrmEmp_INSS2()
        Call Preenche_FrmEmpEsocial()

        Call Leitura_TabREG(0, "24", "1", "", "", "", "", "", "", "", "", "0", "data1i DESC")
        If xTabREG.Rows.Count > 0 Then
            xRow_REG = xTabREG.Rows(0)
            FrmEmpRespx.txtRespEmp_Nome.Text = RTrim(Mid(xRow_REG("comentario"), 1, 30))
            FrmEmpRespx.txtRespEmp_CPF.Text = RTrim(Mid(xRow_REG("comentario"), 31, 11))
            FrmEmpRespx.txtRespEmp_CAEPF.Text = RTrim(Mid(xRow_REG("comentario"), 101, 14))
            Call BarraData(xRow_REG("data1i"), "I")
            FrmEmpRespx.txtDataInicio.Text = wd
        End If

        Call Preenche_FrmEmp_ListDadosI()
        Call Preenche_FrmEmp_ListESocial()
        Call Preenche_FrmEmp_ListINSS()
        Call Preenche_FrmEmp_ListResp()
    End Sub

    ''' <summary>
    ''' 1-E-E: a company can be deleted only while it has no employee; after two confirmations the
    ''' company row goes and the program closes, since this was the open company.
    ''' </summary>
    Private Sub Menu_Cadastro_Empresas_Excluir_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Empresas_Excluir.Click
        If Not Menus_Liberado("EMPRESA_EXCLUIR", "1-E-E", "EXCLUIR EMPRESA") Then Exit Sub

        SQLTEXTO = "SELECT * FROM tabcad"
        Call Leitura_TABCAD()
        If xTabCAD.Rows.Count > 0 Then
            MsgBox("Esta Empresa tem " & Str(xTabCAD.Rows.Count) & " Funcionário(s) Cadastrado(s)" & vbLf & vbLf & "Uma Empresa com Funcionários NÃO pode ser Excluída.  Use o Menu 1-E-3 para Desativar", MsgBoxStyle.Information, "Mensagem 10301:  EXCLUIR ESTA EMPRESA")
            Exit Sub
        End If

        Call MSGBOX_ROTINA("1022", "EMPRESA: " & RTrim(LBLEmpresa.Text))
        If Resposta <> vbYes Then Exit Sub
        Resposta = MsgBox("EXCLUIR DEFINITIVAMENTE a Empresa " & RTrim(LBLEmpresa.Text) & "?", vbYesNo + vbCritical + vbDefaultButton2, "Mensagem 10301 - CONFIRME NOVAMENTE COM CUIDADO")
        If Resposta <> vbYes Then Exit Sub

        SQLTEXTO = "DELETE FROM tabempresas WHERE codigo = " & Str(Val(Empresa_Codigo))
        Call Gravacao_BANCODADOS(SQLTEXTO, "tabempresas", "folhafix")
        Call Gravacao_LOG(wwTimer3x, 0, "Empresa Excluída: " & Empresa_Codigo & " - " & RTrim(LBLEmpresa.Text))
        Call MSGBOX_ROTINA("9990", "")
        Call BANCODADOS_FECHAR_2022("S", "S", "S")
        End
    End Sub

    Private Sub Menu_Cadastro_Empresas_Incluir_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Empresas_Incluir.Click
        If Not Menus_Liberado("CAD_EMPRESA_INCLUIR", "1-E-2", "INCLUINDO") Then Exit Sub
        Call EvitaDUP_Menu_Cadastro_Empresas_Incluir()
    End Sub

    ''' <summary>
    ''' 1-E-4: every company of this client, with its registration number, situation and current
    ''' payroll, on the print screen.
    ''' </summary>
    Private Sub Menu_Cadastro_Empresas_Listagem_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Empresas_Listagem.Click
        If Not Menus_Liberado("EMPRESA_LISTAGEM", "1-E-4", "Listagem das Empresas") Then Exit Sub

        Cabec0 = 0
        Cabec1 = "Listagem das Empresas - Cliente Lannelor " & F10Cliente
        Cabec2 = "CODIGO  RAZÃO SOCIAL                              NOME FANTASIA             INSCRIÇÃO           FOLHA    SITUAÇÃO"
        Cabec3 = "*"
        ELmLinhas = 0
        Linha_Atual_Pagina = 999
        Pagina = 0

        Call Leitura_TabEmpresas(0, "codigo")
        For z1 = 0 To xTabEmpresas.Rows.Count - 1
            xRow = xTabEmpresas.Rows(z1)
            Call ZeroAntes(xRow("codigo"), 4)
            w1s = CampoZero & "    " & Mid(RTrim(xRow("razaosocial")) & Space(40), 1, 40) & "  " & Mid(RTrim(xRow("nomefantasia")) & Space(24), 1, 24)
            w1s = w1s & "  " & Mid(RTrim(xRow("cnpj")) & Space(18), 1, 18) & "  " & Mid(Str(xRow("folhaatual")), 2, 4) & "/" & Mid(Str(xRow("folhaatual")), 6, 2) & "  "
            If RTrim(xRow("fax")) = "550000000000" Then w1s = w1s & "DESATIVADA" Else w1s = w1s & "ATIVA"
            Call Nova_Linha()
            mLinhas(ELmLinhas) = w1s
        Next
        Call Nova_Linha()
        mLinhas(ELmLinhas) = Linha_Tracos
        Call Nova_Linha()
        mLinhas(ELmLinhas) = Space(10) & ">>  Total de Empresas: " & Str(xTabEmpresas.Rows.Count)

        ' The read above leaves the last company in xRow_EMP's table; the open one is read back.
        Call Leitura_TabEmpresas(Val(Empresa_Codigo), "codigo")
        If xTabEmpresas.Rows.Count > 0 Then xRow_EMP = xTabEmpresas.Rows(0)

        Call Preenche_FrmPrint(0, 0, "", "", "", "", "")
        FrmPRINTx.Text = "Lannelor - Listagem das Empresas"
    End Sub

    Private Sub Menu_Cadastro_Folha_Autenticacao_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Folha_Autenticacao.Click
        Opcao = "FOLHA_AUTENTICAR"
        Call Rotina_Menu_Frm200_Cadastro_Folha_Autenticar()
    End Sub

    ''' <summary>
    ''' 1-1-5: closes this company's payroll through the all-companies routine with only the open
    ''' company listed (payment date, seal, and the main menu reloaded).
    ''' </summary>
    Private Sub Menu_Cadastro_Folha_Lacrar_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Folha_Lacrar.Click
        If Not Menus_Liberado("FOLHA_LACRAR", "1-1-5", "Fechar esta Folha") Then Exit Sub
        Call MSGBOX_ROTINA("1103", "FECHAR (LACRAR) a Folha: " & RTrim(LBLFolhaAtual.Text))
        Resposta = MsgBox("Confirma o FECHAMENTO desta Folha?" & vbLf & vbLf & RTrim(LBLFolhaAtual.Text), vbQuestion + vbYesNo + vbDefaultButton2, "Mensagem 10120:  FECHAR ESTA FOLHA")
        If Resposta <> vbYes Then Exit Sub
        ELEmpresas = 0
        Call EvitaDUP_Todas_Empresas()
    End Sub

    Private Sub Menu_Cadastro_Folha_Reabrir_Calculada_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Folha_Reabrir_Calculada.Click
        Call Rotina_Menu_Frm200_Cadastro_FolhaCalculada_Reabrir()
    End Sub

    Private Sub Menu_Cadastro_Folha_Reabrir_Lacrada_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Folha_Reabrir_Lacrada.Click
        Call Rotina_Menu_Frm200_Cadastro_FolhaLacrada_Reabrir()
    End Sub

    Private Sub Menu_Cadastro_Funcionarios_Alteracao_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Funcionarios_Alteracao.Click
        Call Rotina_MENU_Frm200_Cadastro_Funcionarios_Alteracao_122_Click()
    End Sub

    ''' <summary>
    ''' 1-2-5: the employee screens in consultation; FrmFun1 keeps the record from being altered
    ''' when Opcao is CAD_FUNCIONARIO_CON.
    ''' </summary>
    Private Sub Menu_Cadastro_Funcionarios_Consulta_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Funcionarios_Consulta.Click
        If Not Menus_Liberado("CAD_FUNCIONARIO_CON", "1-2-5", "CONSULTANDO") Then Exit Sub
        Me.Text = "Lannelor - Cadastros - Funcionários - Consulta"
        ELop = 0
        If ELBanco = 0 Then Call Preenche_Matriz_Bancos()
        Call Limpa_FrmFun2()
        Call Verifica_Qtd_Filial_CC_LT_Sindicato_Horario()
        FrmFun2x.ListVariavel1.Items.Clear()
        FrmFun2x.ListVariavel2.Items.Clear()
        FrmFun2x.ListVariavel3.Items.Clear()
        FrmFun2x.cmdOutraMat.Visible = True
        FrmFun2x.GB_DadosIniciais.Visible = False
        FrmFun2x.GB_Documentos.Visible = False
        FrmFun2x.GB_Endereco.Visible = False
        FrmFun2x.GB_Variavel1.Visible = False
        FrmFun2x.GB_Variavel2.Visible = False
        FrmFun2x.GB_Variavel3.Visible = False
        FrmFun2x.GB_MOVFIXO.Visible = False
        FrmFun2x.GB_Outros.Visible = False
        FrmFun2x.GB_Esocial.Visible = False
        FrmFun2x.cmdGravar.Visible = False
        FrmFun2x.cmdProxima.Visible = False
        FrmFun1x.lblMotivo.Text = "Escolher FUNCIONÁRIO para CONSULTA"
        FrmFun1x.Activate()
        FrmFun1x.Show()
        FrmFun1x.TxtRegistro.Focus()
    End Sub

    Private Sub Menu_Cadastro_Funcionarios_Mudancas_Aposentadoria_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Funcionarios_Mudancas_Aposentadoria.Click
        Call Ordem_Servico()
        ELselREG = 0
        Call Menus_Frm400("CAD_FUN_ALT_APOSENTADORIA", "1-2-4-A", "Registro de Aposentadoria")
    End Sub

    Private Sub Menu_Cadastro_Funcionarios_Mudancas_ContratoExperiencia_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Funcionarios_Mudancas_ContratoExperiencia.Click
        Call Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_ContratoExperiencia_124C()
    End Sub

    Private Sub Menu_Cadastro_Funcionarios_Mudancas_DataAdmissaoEspecial_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Funcionarios_Mudancas_DataAdmissaoEspecial.Click
        Call Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_DataAdmissaoEspecial()
    End Sub

    Private Sub Menu_Cadastro_Funcionarios_Mudancas_Endereco_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Funcionarios_Mudancas_Endereco.Click
        Call Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_Endereco_124E()
    End Sub

    Private Sub Menu_Cadastro_Funcionarios_Mudancas_Filial_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Funcionarios_Mudancas_Filial.Click
        Call Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_Filial_124F_Click()
    End Sub

    Private Sub Menu_Cadastro_Funcionarios_Mudancas_Horario_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Funcionarios_Mudancas_Horario.Click
        Call Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_Horario_124H_Click()
    End Sub

    Private Sub Menu_Cadastro_Funcionarios_Mudancas_HorasTrabMes_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Funcionarios_Mudancas_HorasTrabMes.Click
        Call Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_HorasTrabMes_124M_Click()
    End Sub

    Private Sub Menu_Cadastro_Funcionarios_Mudancas_HorasTrabSemana_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Funcionarios_Mudancas_HorasTrabSemana.Click
        Call Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_HorasTrabSemana_124R_Click()
    End Sub

    Private Sub Menu_Cadastro_Funcionarios_Mudancas_PlanoSaude_Listagem_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Funcionarios_Mudancas_PlanoSaude_Listagem.Click
        Call Menus_Frm400("FUNCIONARIOS_PLANOSAUDE_LISTAGEM", "1-2-4-P-9", "Listagem dos Planos de Saúde")
    End Sub

    Private Sub Menu_Cadastro_Funcionarios_Mudancas_PlanoSaude_Novos_Mantendo_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Funcionarios_Mudancas_PlanoSaude_Novos_Mantendo.Click
        wwsNew(1) = "NOVOS-MANTENDO"
        Call Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_PlanoSaude_124P()
    End Sub

    Private Sub Menu_Cadastro_Funcionarios_Mudancas_PlanoSaude_Novos_Parando_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Funcionarios_Mudancas_PlanoSaude_Novos_Parando.Click
        wwsNew(1) = "NOVOS-PARANDO"
        Call Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_PlanoSaude_124P()
    End Sub

    Private Sub Menu_Cadastro_Funcionarios_Mudancas_PlanoSaude_Parar_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Funcionarios_Mudancas_PlanoSaude_Parar.Click
        wwsNew(1) = "PARAR"
        Call Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_PlanoSaude_124P()
    End Sub

    Private Sub Menu_Cadastro_Funcionarios_Mudancas_Sindicato_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Funcionarios_Mudancas_Sindicato.Click
        Call Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_Sindicato_124S()
    End Sub

    Private Sub Menu_Cadastro_Funcionarios_Mudancas_TipoSalario_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Funcionarios_Mudancas_TipoSalario.Click
        Call Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_TipoSalario()
    End Sub

    Private Sub Menu_Cadastro_Funcionarios_Mudancas_ValeTransporte_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Funcionarios_Mudancas_ValeTransporte.Click
        Call Rotina_Menu_Frm200_Cadastro_Funcionarios_Mudancas_ValeTrasporte_124V()
    End Sub

    Private Sub Menu_Cadastro_Funcionarios_Sagres_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Funcionarios_Sagres.Click
        Call Rotina_MENU_Frm200_Cadastro_Funcionarios_Sagres()
    End Sub

    Private Sub Menu_Cadastro_Pensao_Listagem_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Pensao_Listagem.Click
        Call Menus_Frm400("LISTAGEM_PENSIONISTAS", "1-4-7", "Listagem das Pensionistas")
    End Sub

    Private Sub Menu_Cadastro_TabAuxiliares_Bairros_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_TabAuxiliares_Bairros.Click
        Call EvitaDUP_Menu_Cad_Bairro()
    End Sub

    Private Sub Menu_Cadastro_TabAuxiliares_BancoPagador_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_TabAuxiliares_BancoPagador.Click
        Call Rotina_Menu_Frm200_Cadastro_TabAuxiliares_Banco_Pagador_17P()
    End Sub

    ''' <summary>
    ''' 1-7-3: the cost centre screen; its own menu includes, alters, deactivates and lists.
    ''' </summary>
    Private Sub Menu_Cadastro_TabAuxiliares_CentroCusto_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_TabAuxiliares_CentroCusto.Click
        Timer1x = 0
        Timer2x = 0
        If mPara1(2) <> "S" Then
            Call MSGBOX_ROTINA("1211", "")
            Exit Sub
        End If
        If Not Menus_Liberado("CAD_CC", "1-7-3", "") Then Exit Sub
        FrmCCx.Text = "Lannelor: CADASTRAMENTO DE CENTROS DE CUSTO - " & RTrim(LBLEmpresa.Text)
        FrmCCx.ListCC.Items.Clear()
        Call Preenche_Matriz_CC("ATIVOS", "codigo")
        For z = 1 To ELcc
            FrmCCx.ListCC.Items.Add(mCC(z))
        Next z
        FrmCCx.gbForm.Visible = False
        FrmCCx.cmdGravar.Visible = False
        FrmCCx.cmdVoltar.Visible = True
        FrmCCx.cmdVoltar.Text = "&Tela Principal"
        Call Unload_Menu_Principal()
        FrmCCx.Activate()
        FrmCCx.Show()
        FrmCCx.Focus()
    End Sub

    Private Sub Menu_Cadastro_TabAuxiliares_Cidades_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_TabAuxiliares_Cidades.Click
        Call EvitaDUP_Menu_Cad_Cidade()
    End Sub

    ''' <summary>
    ''' 1-7-F: the salary bands screen; its own menu includes, alters, deactivates and lists.
    ''' </summary>
    Private Sub Menu_Cadastro_TabAuxiliares_FaixasSalariais_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_TabAuxiliares_FaixasSalariais.Click
        If Not Menus_Liberado("FAIXASAL", "1-7-F", "") Then Exit Sub
        FrmFaixaSalx.Text = "Lannelor: FAIXAS SALARIAIS - " & RTrim(LBLEmpresa.Text)
        Call Unload_Menu_Principal()
        FrmFaixaSalx.Activate()
        FrmFaixaSalx.Show()
        FrmFaixaSalx.Focus()
    End Sub

    Private Sub Menu_Cadastro_TabAuxiliares_Mensagens_Incluir_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_TabAuxiliares_Mensagens_Incluir.Click
        ELselREG = 0
        ELselCC = 0
        ELselLT = 0
        Call Menus_Frm400("CAD_MENSAGENS_INCLUIR", "1-7-9-1", "Mensagens no Contracheque: Inclusão")
    End Sub

    ''' <summary>
    ''' 1-7-9-2: the payslip messages still in force (TABREG op1 11) are listed; the one chosen is
    ''' interrupted by Gravacao_TabREG_Mensagem_Interromper when FrmList returns.
    ''' </summary>
    Private Sub Menu_Cadastro_TabAuxiliares_Mensagens_Interromper_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_TabAuxiliares_Mensagens_Interromper.Click
        Dim wLinhas As New List(Of String)
        If Not Menus_Liberado("CAD_MENSAGENS_INTERROMPER", "1-7-9-2", "Mensagens no Contracheque: Interromper") Then Exit Sub
        Call Leitura_TabREG("", "11", "", "", "", "", "", "", "", "", "", "", "ref1 DESC, acesso")
        For z1 = 0 To xTabREG.Rows.Count - 1
            xRow_REG = xTabREG.Rows(z1)
            If Val(xRow_REG("ref1")) >= FolhaUSU Then
                w1s = Mid(Str(xRow_REG("ref1")), 6, 2) & "/" & Mid(Str(xRow_REG("ref1")), 2, 4) & "  " & Mid(RTrim(xRow_REG("campotxt24")) & Space(24), 1, 24) & "  " & RTrim(xRow_REG("comentario"))
                If Val(xRow_REG("registro")) > 0 Then
                    Call ZeroAntes(xRow_REG("registro"), 8)
                    w1s = w1s & "  (Reg " & CampoZero & ")"
                End If
                wLinhas.Add(Menus_Linha(w1s, xRow_REG("acesso")))
            End If
        Next
        Call Menus_FrmList_Linhas(wLinhas, "Escolher a MENSAGEM do Contracheque para INTERROMPER", "MENSAGENS ATIVAS (até Mês/Ano)", True)
    End Sub

    Private Sub Menu_Cadastro_TabAuxiliares_Mensagens_Listagem_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_TabAuxiliares_Mensagens_Listagem.Click
        Call Menus_Frm400("CAD_MENSAGENS_LISTAGEM", "1-7-9-3", "Mensagens no Contracheque: Listagem")
    End Sub

    ''' <summary>
    ''' 1-7-M: table 3 (reasons for salary increases) in the table screen, as the other tables.
    ''' </summary>
    Private Sub Menu_Cadastro_TabAuxiliares_MotivoSalarios_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_TabAuxiliares_MotivoSalarios.Click
        If Not Menus_Liberado("CAD_MOTIVO_SALARIO", "1-7-M", "") Then Exit Sub
        Call Limpa_FrmTABTAB()
        mParaTAB(1) = 0
        TabTab = 3
        FrmTABTABx.lblExtra.Visible = False
        FrmTABTABx.cmdExtra.Visible = False
        FrmTABTABx.Text = "Lannelor:  Motivos de Aumento de Salário"
        FrmTABTABx.cmdMostrar.Text = "&Mostrar os  MOTIVOS  já cadastrados"
        FrmTABTABx.cmdMostrar.Visible = True
        FrmTABTABx.LBLTabela.Text = "MOTIVOS já Cadastrados"
        FrmTABTABx.LBLTAB1.Text = ""
        FrmTABTABx.LBLTAB2.Text = "Descrição do Motivo"
        FrmTABTABx.Activate()
        FrmTABTABx.Show()
        FrmTABTABx.Focus()
    End Sub

    Private Sub Menu_Cadastro_TabAuxiliares_Responsavel_Sefip_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_TabAuxiliares_Responsavel_Sefip.Click
        Call Rotina_Menu_Frm200_Cadastro_TabAuxiliares_Responsavel_Sefip_17R()
    End Sub

    ''' <summary>
    ''' 1-9-2: the user group screen, with its groups listed; its own menu includes, alters,
    ''' deactivates and lists.
    ''' </summary>
    Private Sub Menu_Cadastro_Usuarios_GrupoUsu_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Usuarios_GrupoUsu.Click
        If Not Menus_Liberado("CAD_GRUPOUSU", "1-9-2", "") Then Exit Sub
        Call Posicao_FrmGrupoUSU(0)
        Call Unload_Menu_Principal()
        FrmGrupoUSUx.Activate()
        FrmGrupoUSUx.Show()
        FrmGrupoUSUx.Focus()
    End Sub

    ''' <summary>
    ''' 1-9-1: a new user of the program (name, login, password, limit and group).
    ''' </summary>
    Private Sub Menu_Cadastro_Usuarios_Usuarios_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Usuarios_Usuarios.Click
        If Not Menus_Liberado("CAD_USU_INC", "1-9-1", "INCLUINDO") Then Exit Sub
        Call Posicao_FrmUSU(1)
        FrmUSUx.txtNome.Text = ""
        FrmUSUx.txtLogin.Text = ""
        FrmUSUx.txtSenha.Text = ""
        FrmUSUx.txtDataLimite.Text = ""
        FrmUSUx.lblGrupo2.Text = ""
        Call Unload_Menu_Principal()
        FrmUSUx.Activate()
        FrmUSUx.Show()
        FrmUSUx.txtNome.Focus()
    End Sub

    ''' <summary>
    ''' 1-6-6: the verba screen as in 1-6-1, for an informative verba (one that informs and does not
    ''' enter the payment); the checks of FrmVerba skip the payment rules for CAD_VERBA_INFO.
    ''' </summary>
    Private Sub Menu_Cadastro_Verbas_INFO_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Verbas_INFO.Click
        ELop = 0
        If Not Menus_Liberado("CAD_VERBA_INFO", "1-6-6", "VERBA INFORMATIVA") Then Exit Sub
        If RTrim(mVerbas(1)) = "" Then Call Preenche_Matriz_TabVERBA()
        Call Unload_Menu_Principal()
        If RTrim(mPara1(7)) = "*" Or RTrim(mPara1(7)) = "N" Or RTrim(mPara1(7)) = "" Then
            FrmVerbax.gbContas.Visible = False
        Else
            FrmVerbax.gbContas.Visible = True
        End If
        FrmVerbax.lblPercentual.Text = "Percentual"
        FrmVerbax.Text = "Lannelor:  Cadastro de Verbas - VERBA INFORMATIVA"
        FrmVerbax.cmdGravar.Visible = True
        FrmVerbax.cmdDesativa.Visible = False
        FrmVerba0x.Show()
        FrmVerba0x.TxtVerba.Focus()
    End Sub

    Private Sub Menu_Cadastro_Verbas_Listagem_Click(sender As Object, e As EventArgs) Handles Menu_Cadastro_Verbas_Listagem.Click
        Call Menus_Frm400("CAD_VERBA_LISTA", "1-6-4", "Listagem das Verbas")
    End Sub

#End Region

#Region "2 - Eventuais"

    Private Sub Menu_Eventuais_AG_Nocivo_Incluir_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_AG_Nocivo_Incluir.Click
        ' 2-L-1: the environmental conditions (s2240) of a workplace: exposure date, place,
        ' harmful agents (table 24) and the responsible professional.
        Call Ordem_Servico()
        If Not Menus_Liberado("EVENTUAIS_LT_AG_NOC_INCLUIR", "2-L-1", "Agentes Nocivos - Local de Trabalho") Then Exit Sub
        FrmES2240x.txtDataI.Text = ""
        FrmES2240x.txt_DescLocal.Text = ""
        FrmES2240x.txtAgNoc.Text = ""
        FrmES2240x.ListAgNoc.Items.Clear()
        FrmES2240x.Show()
        FrmES2240x.txtDataI.Focus()
    End Sub

    Private Sub Menu_Eventuais_AG_Nocivo_Fechar_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_AG_Nocivo_Fechar.Click
        Call Ordem_Servico()
        Call Menus_Frm400("EVENTUAIS_LT_AG_NOC_FECHAR", "2-L-2", "Agentes Nocivos - Fechar")
    End Sub

    Private Sub Menu_Eventuais_AG_Nocivo_Excluir_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_AG_Nocivo_Excluir.Click
        ' 2-L-3: no exclusion of the workplace agents exists in this version; the program's notice
        ' for options not available is shown.
        If Not Menus_Liberado("EVENTUAIS_LT_AG_NOC_EXCLUIR", "2-L-3", "") Then Exit Sub
        Call MSGBOX_ROTINA("0999", "")
    End Sub

    Private Sub Menu_Eventuais_AG_Nocivo_Listagem_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_AG_Nocivo_Listagem.Click
        Call Menus_Frm400("EVENTUAIS_LT_AG_NOC_LISTAGEM", "2-L-5", "Agentes Nocivos - Listagem")
    End Sub

    Private Sub Menu_Eventuais_ASO_Incluir_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_ASO_Incluir.Click
        ' 2-A-1: there is no ASO entry screen in this version; the program's notice for options not
        ' available is shown.
        If Not Menus_Liberado("EVENTUAIS_ESOCIAL_ASO_INCLUIR", "2-A-1", "") Then Exit Sub
        Call MSGBOX_ROTINA("0999", "")
    End Sub

    Private Sub Menu_Eventuais_ASO_Excluir_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_ASO_Excluir.Click
        ' 2-A-3: the ASO records (TABREG 106) are listed; the marked ones are deleted when FrmList
        ' returns.
        Call Ordem_Servico()
        If Not Menus_Liberado("EVENTUAIS_ESOCIAL_ASO_EXCLUIR", "2-A-3", "ASO - Excluir") Then Exit Sub
        Call Menus_FrmList_TabREG("SELECT * FROM tabreg WHERE op1 = 106 ORDER BY registro, data1i", "Escolher ASO(s) para EXCLUIR", "ASO REGISTRADOS", False)
    End Sub

    Private Sub Menu_Eventuais_ASO_Lista_Exames_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_ASO_Lista_Exames.Click
        Call Menus_Frm400("EVENTOS_ESOCIAL_ASO_LISTAGEM", "2-A-4", "ASO - Listagem dos Exames")
    End Sub

    Private Sub Menu_Eventuais_ASO_Lista_Vencimentos_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_ASO_Lista_Vencimentos.Click
        Call Menus_Frm400("EVENTOS_ESOCIAL_ASO_LISTAGEM_VENCIMENTO", "2-A-5", "ASO - Listagem dos Vencimentos")
    End Sub

    Private Sub Menu_Eventuais_AdicionalTempoServico_Registro_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_AdicionalTempoServico_Registro.Click
        Call Rotina_Menu_Frm200_Eventuais_AdicionalTempoServico_2A_Click()
    End Sub

    Private Sub Menu_Eventuais_AdicionalTempoServico_Formula_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_AdicionalTempoServico_Formula.Click
        ' The base of the time-of-service bonus is a formula of the formula screen (menu 1-F, as the
        ' message of 2-?-1 tells the user).
        Call Rotina_Menu_Frm200_Cadastro_Pensao_Formulas_146()
    End Sub

    Private Sub Menu_Eventuais_Advertencias_Informar_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Advertencias_Informar.Click
        ' 2-7-1: the date and the reason of the warning go in FrmFun5; the employees come from the
        ' selection.
        Call Ordem_Servico()
        If Not Menus_Liberado("EVENTOS_ADVERTENCIAS_INFORMAR", "2-7-1", "Advertências") Then Exit Sub
        Call Menus_FrmFun5_Eventos("Advertências", "Funcionários ADVERTIDOS", "", "")
        FrmFun5x.lblData1.Text = "Data da Advertência"
        FrmFun5x.lblData1.Visible = True
        FrmFun5x.lblData2.Visible = True
        FrmFun5x.cmdOutra_Data.Visible = True
        FrmFun5x.lblTXTNova.Text = "Motivo da Advertência"
        FrmFun5x.lblListDados.Visible = False
        FrmFun5x.ListDados.Visible = False
        FrmFun5x.cmdGravar.Visible = True
        Call Menus_FrmRegSel("para ADVERTÊNCIA")
    End Sub

    Private Sub Menu_Eventuais_Advertencias_Cancelar_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Advertencias_Cancelar.Click
        Call Ordem_Servico()
        If Not Menus_Liberado("EVENTOS_ADVERTENCIAS_CANCELAR", "2-7-2", "Advertências - Cancelar") Then Exit Sub
        Call Menus_FrmList_TabREG("SELECT * FROM tabreg WHERE op1 = 22 ORDER BY registro, data1i", "Escolher Advertência(s) para CANCELAR", "ADVERTÊNCIAS REGISTRADAS", False)
    End Sub

    Private Sub Menu_Eventuais_Advertencias_Listagem_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Advertencias_Listagem.Click
        Call Menus_Frm400("EVENTOS_ADVERTENCIAS_LISTAGEM", "2-7-3", "Advertências - Listagem")
    End Sub

    Private Sub Menu_Eventuais_Advertencias_Imprimir1_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Advertencias_Imprimir1.Click
        ' 2-7-4: one warning is chosen and its letter is printed by Imprimir_Advertencia.
        If Not Menus_Liberado("EVENTOS_ADVERTENCIAS_IMPRIMIR", "2-7-4", "Advertências - Imprimir") Then Exit Sub
        Call Menus_FrmList_TabREG("SELECT * FROM tabreg WHERE op1 = 22 ORDER BY data1i DESC, registro", "Escolher a Advertência para IMPRIMIR", "ADVERTÊNCIAS REGISTRADAS", True)
    End Sub

    Private Sub Menu_Eventuais_Afasta_AlteraData_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Afasta_AlteraData.Click
        Call Menus_FrmFun1("AFASTA_DATARETORNO", "2-2-6", "Escolher FUNCIONÁRIO para ALTERAR a DATA DE RETORNO do Afastamento")
    End Sub

    Private Sub Menu_Eventuais_Condicoes_Incluir_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Condicoes_Incluir.Click
        ' 2-9-1: the differentiated working condition (date, intensity) in FrmCondTrab.
        Call Ordem_Servico()
        If Not Menus_Liberado("EVENTUAIS_ESOCIAL_CONDICAO_DIFERENCIADA", "2-9-1", "Condições Diferenciadas de Trabalho") Then Exit Sub
        FrmCondTrabx.lblData2.Text = "Clique para Informar a Data"
        FrmCondTrabx.txtIntensidade.Text = ""
        FrmCondTrabx.Show()
        FrmCondTrabx.Focus()
    End Sub

    Private Sub Menu_Eventuais_Condicoes_Finalizar_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Condicoes_Finalizar.Click
        ' 2-9-2: the open conditions (TABREG 105) are listed with the key at column 101, as FrmTexto
        ' reads it when the final date is typed.
        Dim wLinhas As New List(Of String)
        Call Ordem_Servico()
        If Not Menus_Liberado("EVENTUAIS_ESOCIAL_CONDICAO_DIFERENCIADA_FINALIZAR", "2-9-2", "Condições Diferenciadas - Finalizar") Then Exit Sub
        nTabREG = 0
        Call ACCESS_DATASET("SELECT * FROM tabreg WHERE op1 = 105 AND (data1f = '0' OR data1f = '') ORDER BY registro, data1i", "tabreg", "FOLHAnnn")
        For z1 = 0 To xTabREG.Rows.Count - 1
            xRow_REG = xTabREG.Rows(z1)
            Call ZeroAntes(xRow_REG("registro"), 6)
            w1s = CampoZero & " - " & Mid(Menus_Nome(xRow_REG("registro")), 1, 40)
            Call BarraData(xRow_REG("data1i"), "I")
            w1s = Mid(w1s & Space(50), 1, 50) & wd & "  " & RTrim(xRow_REG("comentario") & "")
            w1s = Mid(w1s & Space(100), 1, 100)
            Call ZeroAntes(xRow_REG("acesso"), 8)
            wLinhas.Add(w1s & CampoZero)
        Next
        Call Menus_FrmList_Linhas(wLinhas, "Escolher Condição(ões) Diferenciada(s) para FINALIZAR", "CONDIÇÕES DIFERENCIADAS EM ABERTO", False)
    End Sub

    Private Sub Menu_Eventuais_Condicoes_Excluir_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Condicoes_Excluir.Click
        Call Ordem_Servico()
        If Not Menus_Liberado("EVENTUAIS_ESOCIAL_CONDICAO_DIFERENCIADA_EXCLUIR", "2-9-3", "Condições Diferenciadas - Excluir") Then Exit Sub
        Call Menus_FrmList_TabREG("SELECT * FROM tabreg WHERE op1 = 105 ORDER BY registro, data1i", "Escolher Condição(ões) Diferenciada(s) para EXCLUIR", "CONDIÇÕES DIFERENCIADAS", False)
    End Sub

    Private Sub Menu_Eventuais_Condicoes_Listagem_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Condicoes_Listagem.Click
        Call Menus_Frm400("EVENTUAIS_ESOCIAL_CONDICAO_DIFERENCIADA_LISTAGEM", "2-9-4", "Condições Diferenciadas - Listagem")
    End Sub

    Private Sub Menu_Eventuais_FERIAS_AJUSTES_FERIAS_ANTIGAS_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_FERIAS_AJUSTES_FERIAS_ANTIGAS.Click
        Call Menus_FrmFun1("AJUSTE_FERIAS_ANTIGAS", "2-1-7-1", "Escolher FUNCIONÁRIO para INCLUIR FÉRIAS ANTIGAS")
    End Sub

    Private Sub Menu_Eventuais_FERIAS_AJUSTES_FERIAS_ANTIGAS_EXCLUINDO_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_FERIAS_AJUSTES_FERIAS_ANTIGAS_EXCLUINDO.Click
        Call Menus_FrmFun1("AJUSTE_FERIAS_ANTIGAS_EXCLUINDO", "2-1-7-2", "Escolher FUNCIONÁRIO para EXCLUIR FÉRIAS ANTIGAS")
    End Sub

    Private Sub Menu_Eventuais_FERIAS_AJUSTES_PERIODO_AQUISITIVO_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_FERIAS_AJUSTES_PERIODO_AQUISITIVO.Click
        Call Menus_FrmFun1("AJUSTE_FERIAS_PAQ", "2-1-7-3", "Escolher FUNCIONÁRIO para AJUSTAR o PERÍODO AQUISITIVO")
    End Sub

    Private Sub Menu_Eventuais_FERIAS_Adiantamento_Informar_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_FERIAS_Adiantamento_Informar.Click
        Call Menus_FrmFun1("EVENTOS_FERIAS_ADIANTA_INFORMAR", "2-1-8-1", "Escolher FUNCIONÁRIO para ADIANTAMENTO por Conta das FÉRIAS")
    End Sub

    Private Sub Menu_Eventuais_FERIAS_Adiantamento_Cancelar_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_FERIAS_Adiantamento_Cancelar.Click
        ' 2-1-8-2: one line per advance (the instalment with ref1 = 0); the advance chosen goes
        ' with all its instalments (same employee and OS) when FrmList returns.
        Call Ordem_Servico()
        If Not Menus_Liberado("EVENTOS_FERIAS_ADIANTA_CANCELAR", "2-1-8-2", "Adiantamento Férias - Cancelar") Then Exit Sub
        Call Menus_FrmList_TabREG("SELECT * FROM tabreg WHERE op1 = 201 AND ref1 = 0 ORDER BY registro, datagravacao", "Escolher Adiantamento por Conta de Férias para CANCELAR", "ADIANTAMENTOS POR CONTA DE FÉRIAS", False)
    End Sub

    Private Sub Menu_Eventuais_FERIAS_Adiantamento_Listagem_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_FERIAS_Adiantamento_Listagem.Click
        Call Menus_Frm400("EVENTOS_FERIAS_ADIANTA_LISTAGEM", "2-1-8-3", "Adiantamento Férias - Listagem")
    End Sub

    Private Sub Menu_Eventuais_FERIAS_Autenticacao_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_FERIAS_Autenticacao.Click
        Opcao = "FERIAS_AUTENTICAR"
        Timer3x = 1
        wwTimer3x = "2-1-A"
        Call Rotina_Menu_Frm200_Cadastro_Folha_Autenticar()
    End Sub

    Private Sub Menu_Eventuais_FERIAS_CANCELANDO_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_FERIAS_CANCELANDO.Click
        ' 2-1-9: the vacations (TABREG 3) that end in this payroll or later are listed; the one
        ' chosen is deleted when FrmList returns.
        Call Ordem_Servico()
        If Not Menus_Liberado("FERIAS_CANCELAR", "2-1-9", "Cancelando umas Férias") Then Exit Sub
        Call Menus_FrmList_TabREG("SELECT * FROM tabreg WHERE op1 = 3 AND data1f >= '" & FolhaUSU_DataI & "' ORDER BY registro, data1i", "Escolher as FÉRIAS para CANCELAR", "FÉRIAS INFORMADAS", True)
    End Sub

    Private Sub Menu_Eventuais_FERIAS_MOV_Inclusao_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_FERIAS_MOV_Inclusao.Click
        ' 2-1-3-1: as 3-1, for the extra movement of the vacation.
        If Not Menus_Liberado("MOV_INC_FERIAS", "2-1-3-1", "INCLUINDO") Then Exit Sub
        mParaForm(151) = "S"
        FrmMovIx.Text = "Lannelor:  Inclusão de Movimento Extra de FÉRIAS"
        FrmMovIx.lblAviso.Text = ""
        FrmMovIx.lblAviso.Visible = False
        FrmMovIx.chkComplemento.Visible = True
        FrmMovIx.lblMOV_Complemento.Visible = True
        If RTrim(mVerbas(1)) = "" Then Call Preenche_Matriz_TabVERBA()
        Call LOAD_FrmFun1()
        Call Unload_Menu_Principal()
        Resposta = 10000
        BotaoVOLTAR = "FRM200"
        FrmFun1x.lblMotivo.Text = "Escolher FUNCIONÁRIO para INCLUIR MOVIMENTO EXTRA das FÉRIAS"
        FrmFun1x.Show()
        FrmFun1x.TxtRegistro.Focus()
    End Sub

    Private Sub Menu_Eventuais_FERIAS_MOV_Alteracao_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_FERIAS_MOV_Alteracao.Click
        ' 2-1-3-2: as 3-2, for the extra movement of the vacation.
        FrmMovAx.lblAviso.Text = ""
        FrmMovAx.lblAviso.Visible = False
        If Not Menus_Liberado("MOV_ALT_FERIAS", "2-1-3-2", "ALTERANDO") Then Exit Sub
        mParaForm(151) = "S"
        If RTrim(mVerbas(1)) = "" Then Call Preenche_Matriz_TabVERBA()
        FrmMovIx.lblAviso.Visible = False
        Call LOAD_FrmFun1()
        Call Unload_Menu_Principal()
        FrmMovAx.Show()
        FrmMovAx.Focus()
    End Sub

    Private Sub Menu_Eventuais_FERIAS_RECIBO_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_FERIAS_RECIBO.Click
        ELselREG = 0
        Call Menus_Frm400("RELATO_CONTRACHEQUE_FERIAS", "2-1-5", "Recibo de Férias")
    End Sub

    Private Sub Menu_Eventuais_FERIAS_RELATORIOS_ListaFerias_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_FERIAS_RELATORIOS_ListaFerias.Click
        Call Menus_Frm400("FERIAS_RELATO_LISTA", "2-1-6-1", "Relação dos Funcionários em Férias")
    End Sub

    Private Sub Menu_Eventuais_FERIAS_RELATORIOS_Vencidas_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_FERIAS_RELATORIOS_Vencidas.Click
        Call Menus_Frm400("FERIAS_RELATO_VENCIDAS", "2-1-6-2", "Férias Vencidas")
    End Sub

    Private Sub Menu_Eventuais_FERIAS_RELATORIOS_Provisao_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_FERIAS_RELATORIOS_Provisao.Click
        Call Menus_Frm400("RELATO_PROVISAO_FERIAS", "2-1-6-3", "Provisão de Férias")
    End Sub

    Private Sub Menu_Eventuais_FERIAS_RELATORIOS_Extrato_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_FERIAS_RELATORIOS_Extrato.Click
        Call Menus_Frm400("FERIAS_RELATO_EXTRATO", "2-1-6-4", "Extrato de Férias")
    End Sub

    Private Sub Menu_Eventuais_FERIAS_RELATORIOS_Escalonamento_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_FERIAS_RELATORIOS_Escalonamento.Click
        Call Menus_Frm400("FERIAS_RELATO_ESCALONAMENTO", "2-1-6-5", "Escalonamento de Férias")
    End Sub

    Private Sub Menu_Eventuais_FERIAS_RELATORIOS_TotalDias_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_FERIAS_RELATORIOS_TotalDias.Click
        Call Menus_Frm400("FERIAS_RELATO_TOTALDIAS", "2-1-6-6", "Férias: Total de Dias")
    End Sub

    Private Sub Menu_Eventuais_Faltas_Informar_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Faltas_Informar.Click
        Call Menus_FrmFun1("EVENTOS_FALTAS_INFORMAR", "2-6-1", "Escolher FUNCIONÁRIO para INFORMAR FALTAS")
    End Sub

    Private Sub Menu_Eventuais_Faltas_Cancelar_Apagar_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Faltas_Cancelar_Apagar.Click
        ' 2-6-2-1: the absences of the employees selected go to FrmFun5's ListDados, and Gravar
        ' deletes them (or, when from an earlier payroll, closes them).
        Call Ordem_Servico()
        If Not Menus_Liberado("EVENTOS_FALTAS_CANCELAR_APAGAR", "2-6-2-1", "Faltas - Apagar") Then Exit Sub
        Call Menus_FrmFun5_Eventos("Apagar FALTAS lançadas", "Funcionários", "", "")
        FrmFun5x.lblListDados.Text = "Faltas a APAGAR  (retire da lista com <DELETE>)"
        Call Menus_FrmRegSel("para APAGAR FALTAS")
    End Sub

    Private Sub Menu_Eventuais_Faltas_Cancelar_Justificar_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Faltas_Cancelar_Justificar.Click
        ' 2-6-2-2: as 2-6-2-1; the reason of the justification (table 10) goes to lblNova2.
        Call Ordem_Servico()
        If Not Menus_Liberado("EVENTOS_FALTAS_CANCELAR_JUSTIFICAR", "2-6-2-2", "Faltas - Justificar") Then Exit Sub
        Call Menus_FrmFun5_Eventos("Justificar FALTAS lançadas", "Funcionários", "Justificativa", "&Escolher a Justificativa")
        FrmFun5x.lblNova2.Text = "*** Escolha a Justificativa"
        FrmFun5x.lblListDados.Text = "Faltas a JUSTIFICAR  (retire da lista com <DELETE>)"
        Call Menus_FrmRegSel("para JUSTIFICAR FALTAS")
    End Sub

    Private Sub Menu_Eventuais_Faltas_Listagem_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Faltas_Listagem.Click
        Call Menus_Frm400("EVENTOS_FALTAS_LISTAGEM", "2-6-3", "Listagem das Faltas")
    End Sub

    Private Sub Menu_Eventuais_NF_SEFIP_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_NF_SEFIP.Click
        ' 2-N: the invoices of the service takers that go to the SEFIP are the ones of menu 3-6-1.
        Call Rotina_Menu_Frm200_NF_Tomador_Movimento()
    End Sub

    Private Sub Menu_Eventuais_PPP_LocalTrabalho_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_PPP_LocalTrabalho.Click
        ' 2-P-1: the PPP data of the workplaces; FrmPPPCAD's own menu includes them.
        If Not Menus_Liberado("PPP_LOCALTRABALHO", "2-P-1", "PPP - Local de Trabalho") Then Exit Sub
        Call Unload_Menu_Principal()
        FrmPPPCADx.Show()
        FrmPPPCADx.Focus()
    End Sub

    Private Sub Menu_Eventuais_PPP_Responsavel_Tecnico_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_PPP_Responsavel_Tecnico.Click
        If Not Menus_Liberado("PPP_RESPONSAVEL", "2-P-2", "PPP - Responsável Técnico") Then Exit Sub
        Call Unload_Menu_Principal()
        FrmPPPRespx.Show()
        FrmPPPRespx.Focus()
    End Sub

    Private Sub Menu_Eventuais_Relatorios_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Relatorios.Click
        ' 2-R-3: the training records have no report in this version; the program's notice for
        ' options not available is shown.
        If Not Menus_Liberado("TREINA_RELATORIOS", "2-R-3", "") Then Exit Sub
        Call MSGBOX_ROTINA("0999", "")
    End Sub

    Private Sub Menu_Eventuais_Treina_Treina_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Treina_Treina.Click
        ' 2-R-2: no registration of trainings per employee exists in this version.
        If Not Menus_Liberado("TREINA_TREINA", "2-R-2", "") Then Exit Sub
        Call MSGBOX_ROTINA("0999", "")
    End Sub

    Private Sub Menu_Eventuais_Rescisao_Autenticacao_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Rescisao_Autenticacao.Click
        Opcao = "RESCISAO_AUTENTICAR"
        Timer3x = 1
        wwTimer3x = "2-3-A"
        Call Rotina_Menu_Frm200_Cadastro_Folha_Autenticar()
    End Sub

    Private Sub Menu_Eventuais_Rescisao_Complementar_Apagar_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Rescisao_Complementar_Apagar.Click
        Call Menus_FrmFun1("RESCISAO_COMPLEMENTAR_APAGAR", "2-3-6-2", "Escolher FUNCIONÁRIO para APAGAR a RESCISÃO COMPLEMENTAR")
    End Sub

    Private Sub Menu_Eventuais_Rescisao_Complementar_Imprimir_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Rescisao_Complementar_Imprimir.Click
        Call Menus_FrmFun1("RESCISAO_COMPLEMENTAR_IMPRIMIR", "2-3-6-3", "Escolher FUNCIONÁRIO para IMPRIMIR a RESCISÃO COMPLEMENTAR")
    End Sub

    Private Sub Menu_Eventuais_Rescisao_Complementar_Listagem_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Rescisao_Complementar_Listagem.Click
        Call Menus_Frm400("RESCISAO_COMPLEMENTAR_LISTAGEM", "2-3-6-4", "Rescisões Complementares - Listagem")
    End Sub

    Private Sub Menu_Eventuais_Rescisao_GRRF_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Rescisao_GRRF.Click
        Call Rotina_Menu_Frm200_Eventuais_Rescisao_GRRF()
    End Sub

    Private Sub Menu_Eventuais_Rescisao_HomologNet_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Rescisao_HomologNet.Click
        Call Menus_Frm400("RESCISAO_HOMOLOGNET", "2-3-H", "HomologNet")
    End Sub

    Private Sub Menu_Eventuais_Rescisao_INFO_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Rescisao_INFO.Click
        Call Ordem_Servico()
        Call Menus_Frm400("RESCISAO_INFO", "2-3-I", "Rescisão: Informação Adicional")
    End Sub

    Private Sub Menu_Eventuais_Rescisao_TQ_TH_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Rescisao_TQ_TH.Click
        Call Menus_Frm400("RESCISAO_TQ_TH", "2-3-7", "Termo de Quitação / Homologação")
    End Sub

    Private Sub Menu_Eventuais_RotinasAnuais_DIRF_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_RotinasAnuais_DIRF.Click
        Call Menus_Frm400("ROTINA_ANUAL_DIRF", "2-Z-1", "DIRF")
    End Sub

    Private Sub Menu_Eventuais_RotinasAnuais_Ficha_IRRF_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_RotinasAnuais_Ficha_IRRF.Click
        Call Menus_Frm400("RELATO_FF_IRRF", "2-Z-3", "Ficha Anual do IRRF")
    End Sub

    Private Sub Menu_Eventuais_RotinasAnuais_RAIS_Gravacao_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_RotinasAnuais_RAIS_Gravacao.Click
        Call Menus_Frm400("ROTINA_ANUAL_RAIS", "2-Z-2-1", "RAIS - Gravação do Arquivo")
    End Sub

    Private Sub Menu_Eventuais_RotinasAnuais_RAIS_MultaRescisoria_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_RotinasAnuais_RAIS_MultaRescisoria.Click
        Call Menus_Frm400("RAIS_MULTARESCISORIA", "2-Z-2-2", "RAIS - Multa Rescisória")
    End Sub

    Private Sub Menu_Eventuais_Salarios_CBO_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Salarios_CBO.Click
        Call Ordem_Servico()
        ELselREG = 0
        Call Menus_Frm400("EVENTOS_SALARIOS_CBO", "2-4-4", "Alteração de Salários pela CBO")
    End Sub

    Private Sub Menu_Eventuais_Salarios_Guardar_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Salarios_Guardar.Click
        ' 2-4-7 (hidden): no store of the current salaries exists apart from the time tunnel's,
        ' which other options overwrite; the notice for options not available is shown.
        If Not Menus_Liberado("SALARIOS_GUARDAR", "2-4-7", "") Then Exit Sub
        Call MSGBOX_ROTINA("0999", "")
    End Sub

    Private Sub Menu_Eventuais_Salarios_Voltar_Guardados_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Salarios_Voltar_Guardados.Click
        If Not Menus_Liberado("SALARIOS_VOLTAR", "2-4-8", "") Then Exit Sub
        Call MSGBOX_ROTINA("0999", "")
    End Sub

    Private Sub Menu_Eventuais_Selecao_Limpar_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Selecao_Limpar.Click
        ' 2-S-1: every selection kept for the next operations is emptied.
        If Not Menus_Liberado("SELECAO_LIMPAR", "2-S-1", "Limpar Seleções") Then Exit Sub
        ELselREG = 0
        ELselCC = 0
        ELselLT = 0
        ELselFilial = 0
        ELselFuncao = 0
        ELselVINC = 0
        ELselVerbas = 0
        ELselCI = 0
        FrmRegSelx.ListRegs.Items.Clear()
        Call MSGBOX_ROTINA("0090", "Todas as Seleções foram LIMPAS")
    End Sub

    Private Sub Menu_Eventuais_Selecao_Selecao_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Selecao_Selecao.Click
        ' 2-S-2: the employees chosen stay in mselREG for the next reports and operations.
        If Not Menus_Liberado("SELECAO_FUNCIONARIOS", "2-S-2", "Seleção de Funcionários") Then Exit Sub
        mParaForm(333) = ""
        Call Unload_Menu_Principal()
        Call Menus_FrmRegSel("para as PRÓXIMAS OPERAÇÕES")
    End Sub

    Private Sub Menu_Eventuais_Suspensoes_Informar_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Suspensoes_Informar.Click
        ' 2-8-1: start date and days (or return date) and the reason in FrmFun5; employees from the
        ' selection.
        Call Ordem_Servico()
        If Not Menus_Liberado("EVENTOS_SUSPENSOES_INFORMAR", "2-8-1", "Suspensões") Then Exit Sub
        Call Menus_FrmFun5_Eventos("Suspensões", "Funcionários SUSPENSOS", "", "")
        FrmFun5x.lblData1.Text = "Início da Suspensão"
        FrmFun5x.lblData1.Visible = True
        FrmFun5x.lblData2.Visible = True
        FrmFun5x.cmdOutra_Data.Visible = True
        FrmFun5x.lblData12.Text = "Qtd Dias"
        FrmFun5x.lblData12.Visible = True
        FrmFun5x.lblData22.Visible = True
        FrmFun5x.cmdOutra_Data2.Visible = True
        FrmFun5x.lblTXTNova.Text = "Motivo da Suspensão"
        FrmFun5x.lblListDados.Visible = False
        FrmFun5x.ListDados.Visible = False
        FrmFun5x.cmdGravar.Visible = True
        Call Menus_FrmRegSel("para SUSPENSÃO")
    End Sub

    Private Sub Menu_Eventuais_Suspensoes_Cancelar_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Suspensoes_Cancelar.Click
        Call Ordem_Servico()
        If Not Menus_Liberado("EVENTOS_SUSPENSOES_CANCELAR", "2-8-2", "Suspensões - Cancelar") Then Exit Sub
        Call Menus_FrmList_TabREG("SELECT * FROM tabreg WHERE op1 = 23 ORDER BY registro, data1i", "Escolher Suspensão(ões) para CANCELAR", "SUSPENSÕES REGISTRADAS", False)
    End Sub

    Private Sub Menu_Eventuais_Suspensoes_Listagem_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Suspensoes_Listagem.Click
        Call Menus_Frm400("EVENTOS_SUSPENSOES_LISTAGEM", "2-8-3", "Listagem das Suspensões")
    End Sub

    Private Sub Menu_Eventuais_Suspensao_Imprimir1_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Suspensao_Imprimir1.Click
        ' 2-8-4: there is no suspension letter in this version; the notice for options not
        ' available is shown.
        If Not Menus_Liberado("EVENTOS_SUSPENSOES_IMPRIMIR", "2-8-4", "") Then Exit Sub
        Call MSGBOX_ROTINA("0999", "")
    End Sub

    Private Sub Menu_Eventuais_Texto_Inclusao_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Texto_Inclusao.Click
        ' 2-C-1: a new text (table 200 of folhafix: the title row has nome 000000, each line has
        ' its number) gets the next code and opens in FrmTexto1 to receive its lines.
        Dim wCodigo As Integer = 0
        Call Ordem_Servico()
        If Not Menus_Liberado("CAD_TEXTOS_INC", "2-C-1", "Novo Contrato/Texto") Then Exit Sub
        nTABTAB = 0
        Call ACCESS_DATASET("SELECT * FROM tabtab WHERE tabela = '200' ORDER BY codigo DESC", "tabtab", "folhafix")
        If xTabTab.Rows.Count > 0 Then wCodigo = Val(xTabTab.Rows(0)("codigo"))
        Call ZeroAntes(wCodigo + 1, 6)
        w1s = CampoZero
        SQLTEXTO = "INSERT INTO tabtab (situacao, tabela, codigo, nome, textomemo) VALUES ('A','200','" & w1s & "','000000','Texto/Contrato " & w1s & "')"
        Call Gravacao_BANCODADOS(SQLTEXTO, "tabtab", "folhafix")
        Call Gravacao_LOG(wwTimer3x, 0, "Novo Texto/Contrato: " & w1s)
        FrmTexto1x.Text = "Lannelor:  NOVO TEXTO ou CONTRATO"
        FrmTexto1x.ListTexto.Items.Clear()
        FrmTexto1x.lblLinha2.Text = w1s & " - Texto/Contrato " & w1s
        Call Unload_Menu_Principal()
        Call EvitaDUP_FrmTexto1_Entrada()
        FrmTexto1x.txtLinha.Focus()
    End Sub

    Private Sub Menu_Eventuais_Texto_Alteracao_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Texto_Alteracao.Click
        Call Ordem_Servico()
        If Not Menus_Liberado("CAD_TEXTOS_ALT", "2-C-2", "Alterar Contrato/Texto") Then Exit Sub
        Call Menus_FrmList_Textos("Escolher o TEXTO/CONTRATO para ALTERAR")
    End Sub

    Private Sub Menu_Eventuais_Texto_Exclusao_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Texto_Exclusao.Click
        Call Ordem_Servico()
        If Not Menus_Liberado("CAD_TEXTOS_EXC", "2-C-3", "Excluir Contrato/Texto") Then Exit Sub
        Call Menus_FrmList_Textos("Escolher o TEXTO/CONTRATO para EXCLUIR")
    End Sub

    Private Sub Menu_Eventuais_Texto_Copiar_para_Novo_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Texto_Copiar_para_Novo.Click
        Call Ordem_Servico()
        If Not Menus_Liberado("CAD_TEXTOS_COPIAR", "2-C-7", "Copiar Contrato/Texto") Then Exit Sub
        Call Menus_FrmList_Textos("Escolher o TEXTO/CONTRATO que será COPIADO para um NOVO")
    End Sub

    Private Sub Menu_Eventuais_Texto_Imprimir_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Texto_Imprimir.Click
        ELselREG = 0
        Call Menus_Frm400("CAD_TEXTOS_IMP", "2-C-9", "Imprimir Contrato/Texto")
    End Sub

    ''' <summary>
    ''' The texts of table 200 (one line per title row, "code - title"), for the Opcao set.
    ''' </summary>
    Private Sub Menus_FrmList_Textos(ByVal wTitulo As String)
        Dim wLinhas As New List(Of String)
        nTABTAB = 0
        Call ACCESS_DATASET("SELECT * FROM tabtab WHERE tabela = '200' AND nome = '000000' AND situacao = 'A' ORDER BY codigo", "tabtab", "folhafix")
        For z1 = 0 To xTabTab.Rows.Count - 1
            wLinhas.Add(Menus_Linha(RTrim(xTabTab.Rows(z1)("codigo")) & " - " & RTrim(xTabTab.Rows(z1)("textomemo") & ""), Val(xTabTab.Rows(z1)("codigo"))))
        Next
        Call Menus_FrmList_Linhas(wLinhas, wTitulo, "TEXTOS E CONTRATOS", True)
    End Sub

    Private Sub Menu_Eventuais_Trab_Intermitente_Registro_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Trab_Intermitente_Registro.Click
        ' 2-I-1: the intermittent work calls have no record in this version; the notice for
        ' options not available is shown.
        If Not Menus_Liberado("INTERMITENTE_REGISTRO", "2-I-1", "") Then Exit Sub
        Call MSGBOX_ROTINA("0999", "")
    End Sub

    Private Sub Menu_Eventuais_Trab_Intermitente_Listagem_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_Trab_Intermitente_Listagem.Click
        If Not Menus_Liberado("INTERMITENTE_LISTAGEM", "2-I-5", "") Then Exit Sub
        Call MSGBOX_ROTINA("0999", "")
    End Sub

    Private Sub Menu_Eventuais_TunelTempo_HOJE_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_TunelTempo_HOJE.Click
        ' 2-T-1: back from the time tunnel: today is today again and the register keeps its
        ' present values.
        If Not Menus_Liberado("TUNEL_HOJE", "2-T-1", "Túnel do Tempo: HOJE") Then Exit Sub
        lblTunelTempo1.Visible = False
        lblTunelTempo2.Visible = False
        HojeBaseI = HojeInvertido
        HojeBase_com_Barras = Hoje_com_Barras
        HojeBase = Mid(HojeInvertido, 7, 2) & Mid(HojeInvertido, 5, 2) & Mid(HojeInvertido, 1, 4)
        Call Gravacao_TuneldoTempo_HOJE("")
        Call Gravacao_LOG(wwTimer3x, 0, "Túnel do Tempo: volta para HOJE " & Hoje_com_Barras)
        Call MSGBOX_ROTINA("0090", "Túnel do Tempo: de volta para HOJE " & Hoje_com_Barras)
    End Sub

    Private Sub Menu_Eventuais_TunelTempo_Ir_para_Data_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_TunelTempo_Ir_para_Data.Click
        ' 2-T-2: the date of the tunnel is asked in FrmTexto (TUNEL_DATA), with the last day of this
        ' payroll offered.
        If Not Menus_Liberado("TUNEL_DATA", "2-T-2", "Túnel do Tempo") Then Exit Sub
        mParaForm(1) = "*"
        mParaForm(2) = "*"
        mParaForm(3) = "*"
        mParaForm(4) = "*"
        mParaForm(11) = "Túnel do Tempo: Data (DDMMAAAA)"
        mParaForm(101) = "Data Final desta Folha"
        mParaForm(103) = 8
        mParaForm(20) = "DATA1"
        Call Configura_FrmTexto(0)
        FrmTextox.txtTexto.Text = Mid(FolhaUSU_DataF, 7, 2) & Mid(FolhaUSU_DataF, 5, 2) & Mid(FolhaUSU_DataF, 1, 4)
    End Sub

    Private Sub Menu_Eventuais_VT_Valores_Click(sender As Object, e As EventArgs) Handles Menu_Eventuais_VT_Valores.Click
        Call Rotina_Menu_Frm200_Eventuais_ValeT_Valor_2V()
    End Sub

    ''' <summary>
    ''' Name of an employee (read into xTabCAD2, so xRow_CAD is kept).
    ''' </summary>
    Private Function Menus_Nome(ByVal wRegistro As Long) As String
        Dim wn As Short = nTabCAD
        nTabCAD = 2
        Call ACCESS_DATASET("SELECT * FROM tabcad WHERE registro = " & Str(wRegistro), "tabcad", "FOLHAnnn")
        nTabCAD = wn
        If xTabCAD2.Rows.Count = 0 Then Return ""
        Return RTrim(xTabCAD2.Rows(0)("nome") & "")
    End Function

#End Region

End Class
