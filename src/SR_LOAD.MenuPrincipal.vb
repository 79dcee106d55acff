Partial Module SR_LOAD

    Sub Unload_Menu_Principal()

        ' Pushes this routine's name onto LocalPro; it must be popped before the routine ends.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_LOAD = Unload_Menu_Principal"

        Frm200x.Enabled = False

        Frm200x.Text = "Lannelor"

        'menus
        Frm200x.Menu_Cadastro.Visible = False
        Frm200x.Menu_Eventuais.Visible = False
        Frm200x.Menu_Movimento.Visible = False
        Frm200x.Menu_MovFixo.Visible = False
        Frm200x.Menu_Calculo.Visible = False
        Frm200x.Menu_Relatorios.Visible = False
        Frm200x.Menu_Conexoes.Visible = False
        Frm200x.Menu_Verificacoes.Visible = False
        Frm200x.Menu_Diversos.Visible = False

        Frm200x.cmdEmpresas.Visible = False

        Frm200x.cmdSaida.Visible = False

        'groupbox com os botoes
        Frm200x.gbMenu_Cad_Folha.Visible = False
        Frm200x.gbMenu_Cad_Funcionario.Visible = False
        Frm200x.gbMenu.Visible = False

        'gb com extra
        Frm200x.gb_Extra.Visible = False

        Frm200x.chkMenuBotoes.Visible = False

        ' Pops the entry pushed at the start; the clamp keeps ELLocal from dropping below zero, so
        ' the next push never indexes a negative slot.
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

    ''' <summary>
    ''' Outra Empresa: the company wCodigo of the client opens as the login opens the first one (its
    ''' base and its open payroll), and the main menu comes back with it.
    ''' </summary>
    Public Sub Load_Outra_Empresa(ByVal wCodigo As Integer)
        ELLocal = ELLocal + 1 : LocalPro(ELLocal) = "SR_LOAD = Load_Outra_Empresa"

        Call Leitura_TabEmpresas(wCodigo, "codigo")
        If xTabEmpresas.Rows.Count > 0 Then
            xRow_EMP = xTabEmpresas.Rows(0)
            Call ZeroAntes(xRow_EMP("codigo"), 4)
            Empresa_Codigo = CampoZero
            Empresa_Atual = Empresa_Codigo & " - " & RTrim(xRow_EMP("nomefantasia"))
            NomeBaseFOLHA = "F" & F10Cliente & "_" & Empresa_Codigo
            Call BANCODADOS_CONEXAO_NNN_2022()
            FolhaUSU = Val(xRow_EMP("folhaatual"))
            FolhaUSU_Tipo = xRow_EMP("folhatipo")
            FolhaUSU_SEQ = xRow_EMP("folhaseq")
            Frm200x.LBLEmpresa.Text = Empresa_Atual
            Call Preenche_LBLFOLHA()
            Call Gravacao_LOG("Outra Empresa", 0, "Empresa aberta: " & Empresa_Atual)
        End If
        ' A empresa ainda sem folha (Aviso 10086) fica na lista do Mes/Ano da 1a. Folha, como na
        ' implantação: a escolha cria a folha e volta ao menu principal.
        If Opcao <> "CAD_FOLHA_NOVOMES" Then
            Call Load_Frm200()
            Frm200x.Show()
            Frm200x.Focus()
        End If

        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0
    End Sub

End Module
