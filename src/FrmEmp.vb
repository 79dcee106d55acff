''' <summary>
''' Company registration hub. Each menu item opens the screen of one part of the company data;
''' those screens disable this form while open and fill its lists when they come back. Gravar
''' checks the parts and writes the company.
''' </summary>
Public Class FrmEmp

    Private Sub Menu_Empresas_DadosIniciais_Click(sender As Object, e As EventArgs) Handles Menu_Empresas_DadosIniciais.Click
        ' The months of the dissídio, as the change of a company fills them (Gravacao reads the
        ' first two characters of the one chosen).
        If FrmEmpDadosIniciaisx.ListMes.Items.Count = 0 Then
            For z = 1 To 12
                Call ZeroAntes(z, 2)
                FrmEmpDadosIniciaisx.ListMes.Items.Add(CampoZero & " - " & MesesNomes(z))
            Next
        End If
        FrmEmpx.Enabled = False
        FrmEmpDadosIniciaisx.Show()
        FrmEmpDadosIniciaisx.Focus()
    End Sub

    Private Sub Menu_Empresas_Endereco_Click(sender As Object, e As EventArgs) Handles Menu_Empresas_Endereco.Click
        ' The address screen sends the address back here while Opcao starts with "CAD_EMPRESA".
        Posicao_FrmEndereco(1)
        FrmEnderecox.Show()
        FrmEnderecox.txtCEP.Focus()
    End Sub

    Private Sub Menu_Empresas_ESocial_Click(sender As Object, e As EventArgs) Handles Menu_Empresas_ESocial.Click
        FrmEmpx.Enabled = False
        ww0(54) = 54   ' the e-Social screen opened: Gravar writes its row (tabreg 101/1)
        FrmEmpESocialx.Show()
        FrmEmpESocialx.Focus()
    End Sub

    Private Sub Menu_Empresas_Responsavel_Click(sender As Object, e As EventArgs) Handles Menu_Empresas_Responsavel.Click
        FrmEmpx.Enabled = False
        FrmEmpRespx.Show()
        FrmEmpRespx.Focus()
    End Sub

    Private Sub Menu_Empresas_INSS_Click(sender As Object, e As EventArgs) Handles Menu_Empresas_INSS.Click
        FrmEmpx.Enabled = False
        FrmEmpINSS2x.Show()
        FrmEmpINSS2x.Focus()
    End Sub

    Private Sub Menu_Empresas_INFO_Click(sender As Object, e As EventArgs) Handles Menu_Empresas_INFO.Click
        FrmEmpx.Enabled = False
        FrmEmpINFOx.Show()
        FrmEmpINFOx.Focus()
    End Sub

    Private Sub cmdGravar_Click(sender As Object, e As EventArgs) Handles cmdGravar.Click
        ' Both part checks must pass before the company is written.
        Teste_Erro_FrmEmpDadosIniciais(999)
        If ERRO = "E" Then Exit Sub
        Teste_Erro_FrmEmpESocial(999)
        If ERRO = "E" Then Exit Sub
        Teste_Erro_FrmEndereco(999)
        If ERRO = "E" Then Exit Sub

        ' A new company from the menu writes the rows of its own base (matriz, e-mail, eSocial) in
        ' it; the company open in the menu stays open.
        Dim wAberta As String = NomeBaseFOLHA
        If Opcao = "CAD_EMPRESA_INCLUIR" And Implantando = 0 Then
            ZeroAntes(Val(Empresa_Codigo), 4)
            NomeBaseFOLHA = "F" & F10Cliente & "_" & CampoZero
            BANCODADOS_CONEXAO_NNN_2022()
        End If
        Gravacao_TabEMPRESAS()
        If Opcao = "CAD_EMPRESA_INCLUIR" And ERRO <> "E" Then Gravacao_TabParaT_Empresa()
        If Opcao = "CAD_EMPRESA_INCLUIR" And Implantando = 0 Then
            Empresa_Codigo = Mid(Empresa_Atual, 1, 4)
            NomeBaseFOLHA = wAberta
            BANCODADOS_CONEXAO_NNN_2022()
        End If
        If ERRO = "E" Then Exit Sub

        cmdGravar.Visible = False
        FrmEmpx.Hide()
        If Implantando > 0 Then
            ' The first company becomes the open one, as the login opens it (Frm000u), and its
            ' first payroll month is chosen (Preenche_LBLFOLHA) before the main menu comes up.
            Call Leitura_TabEmpresas(Val(Empresa_Codigo), "codigo")
            xRow_EMP = xTabEmpresas.Rows(0)
            Empresa_Atual = Empresa_Codigo & " - " & RTrim(xRow_EMP("nomefantasia"))
            FolhaUSU = Val(xRow_EMP("folhaatual"))
            FolhaUSU_Tipo = xRow_EMP("folhatipo")
            FolhaUSU_SEQ = xRow_EMP("folhaseq")
            Call Preenche_LBLFOLHA()
            Exit Sub
        End If
        Frm200x.Enabled = True
        Load_Frm200()
        Frm200x.Show()
        Frm200x.Focus()
    End Sub

    Private Sub cmdVoltar_Click(sender As Object, e As EventArgs) Handles cmdVoltar.Click
        ' The session stays on the open company (1-E-2 set Empresa_Codigo to the new one), as Gravar leaves it.
        If Implantando = 0 Then Empresa_Codigo = Mid(Empresa_Atual, 1, 4)
        cmdGravar.Visible = False
        FrmEmpx.Hide()
        Frm200x.Enabled = True
        Load_Frm200()
        Frm200x.Show()
        Frm200x.Focus()
        wwTimer1x = ""
        Timer1x = 0
    End Sub

    Private Sub cmdSaida_Click(sender As Object, e As EventArgs) Handles cmdSaida.Click
        ' Shown only while the first company is being registered: leaving ends the program.
        End
    End Sub

End Class
