''' <summary>
''' The choices of employees, the single-choice lists (ListList) and the way back to the main menu,
''' from the main menu on the company of Empresa_com_Dois_Funcionarios (ANA 1, BRUNO 2; March 2024
''' open).
''' </summary>
Public Class EscolhasMenuTestes

    Public Sub New()
        Call Empresa_com_Dois_Funcionarios()
        ' What Frm200's Timer3 sets once the company has employees (the menus 6-2-1 ... check it).
        Declara.Flag(2) = 1
    End Sub

    Private Function Linhas(wSQL As String, Optional wBase As String = "FOLHAnnn") As DataRow()
        Call SR_Leitura.ACCESS_DATASET(wSQL, "tabreg", wBase)
        Return Declara.xTabREG.Rows.Cast(Of DataRow).ToArray()
    End Function

    ' An ASO of 04/03/2024 (TABREG 106 as 2-A-1 writes it).
    Private Sub ASO_de(wRegistro As Integer)
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, campotxt24, campotxt16, comentario) VALUES (" & wRegistro & ", 202403, 106, 1, '20240304', '1', '0295   1', 'MARIA MEDICA')", "tabreg", "FOLHAnnn")
    End Sub

    ''' <summary>Iniciar of Frm400, the print window's PDF, then its Sair.</summary>
    Private Function Listagem() As String
        Using Responder("OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Dim wTexto As String = Imprimir_em_PDF()
        Call Clicar(Declara.FrmPRINTx.cmdSair)
        Return wTexto
    End Function

    ''' <summary>FrmRegSel: the employees whose line has wNome ticked, then Final da Seleção.</summary>
    Private Sub Selecionar_na_FrmRegSel(wNome As String)
        Dim wSel = Declara.FrmRegSelx
        Assert.True(wSel.Visible, "FrmRegSel not shown " & String.Join(" | ", Mensagens))
        For i = 0 To wSel.ListRegs.Items.Count - 1
            wSel.ListRegs.SetItemChecked(i, wSel.ListRegs.Items(i).ToString().Contains(wNome))
        Next
        wSel.cmdSelecao.PerformClick()
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>The simple list (ListList): the line starting with wInicio chosen, then OK.</summary>
    Private Sub Escolher_e_OK(wInicio As String)
        Dim wLista = Declara.FrmListx.ListList
        Assert.True(wLista.Visible, "simple list not shown " & String.Join(" | ", Mensagens))
        wLista.SelectedIndex = wLista.Items.Cast(Of Object).ToList().FindIndex(Function(x) x.ToString().Contains(wInicio))
        Declara.FrmListx.cmdFinal.PerformClick()
        Call Esperar_Tela()
    End Sub

    ' 2-A-1 and 2-A-4: BRUNO's examination typed after ANA's; the listing lists both (the
    ' employee chosen in FrmFun1 for 2-A-1 ends with it).
    <Fact>
    Public Sub ASO_listados_todos_depois_de_um_incluido()
        ASO_de(1)
        Dim wMenu = Abrir_Menu_Principal()
        wMenu.Menu_Eventuais_ASO_Incluir.PerformClick()
        Call Escolher_Funcionario(2)
        Dim wTela = Declara.FrmASOx
        wTela.txtData.Text = "05032024" : wTela.txtTipo.Text = "1" : wTela.txtProcedimento.Text = "295" : wTela.txtResultado.Text = "1"
        wTela.txtMedico.Text = "MARIA MEDICA" : wTela.txtCRM.Text = "12345" : wTela.txtUF.Text = "PE"
        Using Responder("OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Assert.Equal(2, Linhas("SELECT * FROM tabreg WHERE op1 = 106").Length)

        wMenu.Menu_Eventuais_ASO_Lista_Exames.PerformClick()
        Assert.Equal("", Declara.Frm400x.lbl403b.Text)
        Dim wTexto As String = Listagem()
        Assert.Contains("ANA SOUZA", wTexto)
        Assert.Contains("BRUNO LIMA", wTexto)
        Fechar_Telas()
    End Sub

    ' 2-I-1 for BRUNO alone, ANA's call already there: 2-I-5 lists both.
    <Fact>
    Public Sub Convocacoes_listadas_todas_depois_de_uma_registrada()
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, data1f) VALUES (1, 202403, 2260, 1, '20240311', '20240315')", "tabreg", "FOLHAnnn")
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "OK")
            wMenu.Menu_Eventuais_Trab_Intermitente_Registro.PerformClick()
            Call Selecionar_na_FrmRegSel("BRUNO")
            Call Digitar_FrmTexto("04032024")
            Call Digitar_FrmTexto("08032024")
        End Using
        Assert.Equal(2, Linhas("SELECT * FROM tabreg WHERE op1 = 2260").Length)
        wMenu.Menu_Eventuais_Trab_Intermitente_Listagem.PerformClick()
        Dim wTexto As String = Listagem()
        Assert.Matches("ANA SOUZA +11/03/2024 +15/03/2024", wTexto)
        Assert.Matches("BRUNO LIMA +04/03/2024 +08/03/2024", wTexto)
        Fechar_Telas()
    End Sub

    ' 4-1 for ANA (verba 30), BRUNO's verba 32 already there: 4-5 lists both.
    <Fact>
    Public Sub Movimentos_fixos_listados_todos_depois_de_uma_inclusao()
        Dim wMenu = Abrir_Menu_Principal()
        wMenu.Menu_MovFixo_Inclusao.PerformClick()
        Dim wTela = Declara.FrmMFixox
        Call Clicar(wTela.lblVerba)
        Call Teclar(Declara.FrmVerba0x, "TxtVerba", "30")
        Call Clicar(wTela.ListREG)
        Call Escolher_Funcionario(1)
        wTela.txtValor.Text = "15000"
        wTela.ListMovFixo_FERIAS.SetItemChecked(1, True)
        wTela.ListMovFixo_AFASTA.SetItemChecked(0, True)
        wTela.cmdIncluir.PerformClick()
        Using Responder("OK")
            wTela.cmdGravar.PerformClick()
        End Using
        wMenu.Menu_MovFixo_Listagem.PerformClick()
        Dim wTexto As String = Listagem()
        Assert.Matches("00000001 +ANA SOUZA +0030 - INSALUBRIDADE +150,00", wTexto)
        Assert.Matches("00000002 +BRUNO LIMA +0032 - RISCO DE VIDA +200,00", wTexto)
        Fechar_Telas()
    End Sub

    ' The Memória de Cálculo of BRUNO (line 2), then 1-4-7: ANA's pensioner is listed.
    <Fact>
    Public Sub Pensionistas_listadas_depois_da_memoria_de_um()
        Gravar("INSERT INTO tabpensao (registro, nome, cpf, datainicial, datafinal, formula, valorfixo, relacionamento) VALUES (1, 'ROSA SOUZA', '11144477735', '20240301', '0', '000000', 30000, '03')", "tabpensao", "FOLHAnnn")
        Using Responder("OK", "OK", "OK")
            Call Calcular_Folha()
        End Using
        Dim wMenu = Abrir_Menu_Principal()
        Dim wTexto = Relatorio(wMenu.Menu_Relatorios_MEMORIA, Sub() Um_Funcionario(2))
        Assert.Contains("BRUNO LIMA", wTexto)
        Call Clicar(Declara.FrmPRINTx.cmdSair)
        wMenu.Menu_Cadastro_Pensao_Listagem.PerformClick()
        wTexto = Listagem()
        Assert.Matches("ROSA SOUZA +11144477735 +01/03/2024 +R\$ 300,00", wTexto)
        Fechar_Telas()
    End Sub

    ' BEM: BRUNO's suspension from 01/03/2024 for 20 days (line 3), ANA's of 45 days in 2021
    ' already there: the Perda de Férias weighs both.
    <Fact>
    Public Sub BEM_perda_de_ferias_de_todos_depois_de_uma_suspensao()
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, data1f, campotxt16, motivo) VALUES (1, 202106, 6, 1, '20210601', '20210716', 'X', 1)", "tabreg", "FOLHAnnn")
        Dim wMenu = Abrir_Menu_Principal()
        Call Clicar(wMenu.cmdBEM2)
        Dim wTela = Declara.Frm400x
        Call Clicar(wTela.chk403)
        Call Selecionar_na_FrmRegSel("BRUNO")
        Call Clicar(wTela.chk406)
        Call Digitar_FrmTexto("01032024")
        Call Clicar(wTela.chk408)
        Call Digitar_FrmTexto("20")
        Using Responder("OK", "OK")
            wTela.cmdIniciar.PerformClick()
        End Using
        Assert.Equal(2, Linhas("SELECT * FROM tabreg WHERE op1 = 6").Length)
        Call Clicar(wMenu.cmdBEM_Ferias_Perda)
        Dim wTexto As String = Listagem()
        Assert.Matches("ANA SOUZA +06/01/2021 a 05/01/2022 +45 +PERDE", wTexto)
        Assert.Contains("BRUNO LIMA", wTexto)
        Fechar_Telas()
    End Sub

    ' 2-S-2 chooses ANA: a listing for BRUNO alone (line 2) doesn't change it, the next listing
    ' takes ANA again; after 2-S-1 the listing lists both.
    <Fact>
    Public Sub Selecao_2S2_vale_ate_2S1()
        ASO_de(1) : ASO_de(2)
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK")
            wMenu.Menu_Eventuais_Selecao_Selecao.PerformClick()
            Call Selecionar_na_FrmRegSel("ANA")
        End Using

        wMenu.Menu_Eventuais_ASO_Lista_Exames.PerformClick()
        Call Clicar(Declara.Frm400x.chk402)
        Call Escolher_Funcionario(2)
        Dim wTexto As String = Listagem()
        Assert.Contains("BRUNO LIMA", wTexto) : Assert.DoesNotContain("ANA SOUZA", wTexto)

        wMenu.Menu_Eventuais_ASO_Lista_Exames.PerformClick()
        Assert.Equal("1 Funcionário(s) Selecionado(s)", Declara.Frm400x.lbl403b.Text)
        wTexto = Listagem()
        Assert.Contains("ANA SOUZA", wTexto) : Assert.DoesNotContain("BRUNO LIMA", wTexto)

        Using Responder("OK")
            wMenu.Menu_Eventuais_Selecao_Limpar.PerformClick()
        End Using
        wMenu.Menu_Eventuais_ASO_Lista_Exames.PerformClick()
        wTexto = Listagem()
        Assert.Contains("ANA SOUZA", wTexto) : Assert.Contains("BRUNO LIMA", wTexto)
        Fechar_Telas()
    End Sub

    ' 2-R-2: the course chosen with OK, BRUNO's training on 14/03/2024 recorded (TABREG 450).
    <Fact>
    Public Sub Treinamento_com_o_curso_confirmado_no_OK()
        Gravar("INSERT INTO tabtab (situacao, tabela, codigo, nome, textomemo) VALUES ('A', 450, '8', 'NR-35 TRABALHO EM ALTURA', 'RECICLAGEM')", "tabtab", "folhafix")
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK")
            wMenu.Menu_Eventuais_Treina_Treina.PerformClick()
            Call Selecionar_na_FrmRegSel("BRUNO")
        End Using
        Using Responder("OK")
            Call Escolher_e_OK("NR-35")
            Call Digitar_FrmTexto("14032024")
        End Using
        Dim wTreino = Linhas("SELECT * FROM tabreg WHERE op1 = 450").Single()
        Assert.Equal({"2", "20240314", "NR-35 TRABALHO EM ALTURA"}, {"registro", "data1i", "comentario"}.Select(Function(c) RTrim(CStr(wTreino(c)))))
        Fechar_Telas()
    End Sub

    ' 6-2-1: Cancelar on the list of the generators goes back to the main menu.
    <Fact>
    Public Sub Gerador_de_Relatorio_cancelado_volta_ao_menu()
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "OK")
            wMenu.Menu_Relatorios_GeraR_Relatorio.PerformClick()
        End Using
        Assert.True(Declara.FrmListx.Visible, String.Join(" | ", Mensagens))
        Assert.False(wMenu.Enabled)
        Declara.FrmListx.cmdCancelar.PerformClick()
        Assert.True(wMenu.Enabled)
        Assert.True(wMenu.Menu_Relatorios.Visible)
        Fechar_Telas()
    End Sub

    ' "Dúvidas? Leia Texto": the text chosen (not found where it is looked for: message 0033), then
    ' back to the main menu.
    <Fact>
    Public Sub Ajuda_por_texto_volta_ao_menu()
        Dim wPasta = IO.Directory.CreateDirectory("C:\Lannelor\Magic Briefcase\Lannelor\Textos")
        IO.File.WriteAllText(IO.Path.Combine(wPasta.FullName, "FERIAS.TXT"), "Férias")
        Dim wMenu = Abrir_Menu_Principal()
        Call Clicar(wMenu.cmdAjudaPorTexto)
        Assert.False(wMenu.Enabled)
        Using Responder("OK")
            Call Marcar_e_Confirmar("FERIAS.TXT")
        End Using
        Assert.Contains(Mensagens, Function(m) m.Contains("FERIAS.TXT"))
        Assert.True(wMenu.Enabled)
        Assert.True(wMenu.Menu_Cadastro.Visible)
        Fechar_Telas()
    End Sub

    ' The January button of 2024, a month with no payroll: the last payroll registered (April
    ' 2024, message 10088) becomes the current one with its period, 01/04/2024 to 30/04/2024.
    <Fact>
    Public Sub Mes_sem_folha_fica_a_ultima_com_o_seu_periodo()
        Gravar("INSERT INTO tabfolhas (folha, folhatipo, folhaseq, situacao) VALUES (202404, 'N', 1, 'X')", "tabfolhas", "FOLHAnnn")
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK")
            wMenu.cmdJANEIRO.PerformClick()
        End Using
        Assert.Contains(Mensagens, Function(m) m.Contains("10088"))
        Assert.Equal(202404, CInt(Declara.FolhaUSU))
        Assert.Equal({"20240401", "20240430", "01/04/2024", "30/04/2024"}, {Declara.FolhaUSU_DataI, Declara.FolhaUSU_DataF, Declara.FolhaUSU_DataI_Barras, Declara.FolhaUSU_DataF_Barras})
        Fechar_Telas()
    End Sub

    ' 3-6-2: Enter on the empty value records 0 as the value to compensate (TABREG 164).
    <Fact>
    Public Sub Valor_a_compensar_vazio_grava_zero()
        Dim wMenu = Abrir_Menu_Principal()
        wMenu.Menu_Mov_NF_Tomador_ValorCompensar.PerformClick()
        Using Responder("OK", "OK")
            Call Digitar("")
        End Using
        Dim wValor = Linhas("SELECT * FROM tabreg WHERE op1 = 164").Single()
        Assert.Equal({"0", "202403"}, {CStr(wValor("ref1")), CStr(wValor("folha"))})
        Fechar_Telas()
    End Sub
End Class
