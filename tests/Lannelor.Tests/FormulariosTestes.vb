''' <summary>The forms and their resources; forms opened from their menus, filled from the bases and cleared.</summary>
Public Class FormulariosTestes
    Implements IDisposable

    ''' <summary>
    ''' Each test starts from a fresh environment from Novo_Ambiente. It then sets the globals that
    ''' a login would leave, because menus and forms read the user row and group row from Declara
    ''' rather than from the bases.
    ''' </summary>
    Public Sub New()
        Call Novo_Ambiente()
        ' The user and group the login leaves (the seeded administrator, every menu allowed).
        Call SR_Leitura.Leitura_TABUSU("A", "acesso")
        ' Rows(0) expects the read to return at least one row; if the seeded base has none, the
        ' constructor throws and every test in the class fails before it runs.
        Declara.xRow_USU = Declara.xTabUSU.Rows(0)
        Call SR_Leitura.Leitura_TABGRUPOUSU("", "")
        Declara.xRow_gUSU = Declara.xTabGusu.Rows(0)
        ' Frm200 is the menu window; it is not shown (its Load is the start's licence check).
        Declara.Frm200x = New Frm200
    End Sub

    ''' <summary>
    ''' Runs after every test so the next one starts with no open forms. OpenForms is copied with
    ''' ToArray first, because closing a form removes it from that collection and changing it while
    ''' it is being enumerated would throw. Frm200x is disposed on its own because it is never
    ''' shown.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each wForm As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form).ToArray()
            wForm.Close()
        Next
        Declara.Frm200x.Dispose()
    End Sub

    ''' <summary>
    ''' Supplies the theory's cases: every concrete Form type in the application's assembly, one
    ''' case per type, each carrying the type's full name. They are sorted by name so the cases come
    ''' out in a stable order. Abstract forms are left out because Activator cannot build them.
    ''' </summary>
    Public Shared Function Formularios() As IEnumerable(Of Object())
        Return GetType(Frm200).Assembly.GetTypes().Where(Function(t) GetType(System.Windows.Forms.Form).IsAssignableFrom(t) AndAlso Not t.IsAbstract) _
            .OrderBy(Function(t) t.Name).Select(Function(t) New Object() {t.FullName})
    End Function

    <Theory, MemberData(NameOf(Formularios))>
    Public Sub Cada_formulario_abre_e_fecha(wNome As String)
        ' The type is found again by its full name and built with its parameterless constructor; a
        ' form without one makes CreateInstance throw and fails its case.
        Dim wForm As System.Windows.Forms.Form = Activator.CreateInstance(GetType(Frm200).Assembly.GetType(wNome))
        Using Responder("OK", "OK", "OK")
            ' Frm200 is built but not shown, for the same reason the constructor leaves it hidden;
            ' every other form is shown so its Load code runs inside the Responder scope.
            If Not TypeOf wForm Is Frm200 Then wForm.Show()
            ' DoEvents processes the window messages queued by showing the form before the
            ' Responder scope ends.
            System.Windows.Forms.Application.DoEvents()
        End Using
        wForm.Close()
        wForm.Dispose()
        ' Any entry left in Mensagens after the form opens and closes fails the case.
        Assert.Empty(Mensagens)
    End Sub

    ''' <summary>
    ''' mPara1(2) decides whether the cost-centre menu opens FrmCC: with "S" the form shows its
    ''' list, and with "N" it stays hidden and exactly one message is recorded. One row is seeded
    ''' with situacao A and one with D.
    ''' </summary>
    <Theory>
    <InlineData("S", True)>
    <InlineData("N", False)>
    Public Sub Centros_de_custo_abrem_pelo_menu_com_os_ativos_da_base(wUsaCC As String, wAbre As Boolean)
        Call SR_BancoDados_2022.Gravacao_BANCODADOS("INSERT INTO tabcc (situacao, codigo, nome) VALUES ('A', 'ADM', 'Administração')", "tabcc", "FOLHAnnn")
        Call SR_BancoDados_2022.Gravacao_BANCODADOS("INSERT INTO tabcc (situacao, codigo, nome) VALUES ('D', 'VEN', 'Vendas')", "tabcc", "FOLHAnnn")
        Declara.mPara1(2) = wUsaCC
        Using Responder("OK")
            Declara.Frm200x.Menu_Cadastro_TabAuxiliares_CentroCusto.PerformClick()
        End Using
        Assert.Equal(wAbre, Declara.FrmCCx.Visible)
        If wAbre Then
            ' Only the situacao A row is listed; the D row is left out. The code is padded to a
            ' fixed width before " - " and the name.
            Assert.Equal({"ADM              - Administração"}, Declara.FrmCCx.ListCC.Items.Cast(Of String).ToArray())
            Assert.False(Declara.FrmCCx.gbForm.Visible)
            Assert.Equal("&Tela Principal", Declara.FrmCCx.cmdVoltar.Text)
            ' While FrmCC is open the menu window is disabled, so the form keeps the user away
            ' from the menu until it is closed.
            Assert.False(Declara.Frm200x.Enabled)
        Else
            Assert.Single(Mensagens)
        End If
    End Sub

    <Fact>
    Public Sub Imagens_de_My_Resources_existem()
        ' Every static Bitmap property of the generated resources module is read, public or not; a
        ' getter that returns Nothing names an image the module declares but cannot load.
        Dim wModulo As Type = GetType(Frm200).Assembly.GetType("Lannelor.My.Resources.Resources")
        Dim wFaltam = wModulo.GetProperties(Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public) _
            .Where(Function(p) p.PropertyType Is GetType(System.Drawing.Bitmap)) _
            .Where(Function(p) p.GetValue(Nothing) Is Nothing).Select(Function(p) p.Name)
        Assert.Empty(wFaltam)
    End Sub

    <Fact>
    Public Sub Centro_de_custo_incluido_na_tela_vai_para_a_base_e_a_tela_se_limpa()
        Call SR_BancoDados_2022.Gravacao_BANCODADOS("INSERT INTO tabcc (situacao, codigo, nome) VALUES ('A', 'ADM', 'Administração')", "tabcc", "FOLHAnnn")
        ' mPara1(2) must be "S" for the menu to open the form, as the theory above shows.
        Declara.mPara1(2) = "S" : Declara.mPara1(4) = "N"
        Declara.Frm200x.Menu_Cadastro_TabAuxiliares_CentroCusto.PerformClick()
        Dim wTela As FrmCC = Declara.FrmCCx
        wTela.Menu_CC_INC.PerformClick()
        Assert.True(wTela.gbForm.Visible)
        wTela.txtCodigo.Text = "OBRA1"
        wTela.txtNome.Text = "Obra Centro"
        ' The lotation type is set through the label text, and only its leading code is stored, as
        ' the check on esocial_tablotacao shows.
        wTela.lblEsocial_Tab10_TipoLotacao2.Text = "01 - Classificação da atividade econômica"
        Using Responder("OK", "OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Assert.Empty(Mensagens)
        Call SR_Leitura.Leitura_TabCC("", "OBRA1", "")
        Assert.Equal("Obra Centro", Declara.xTabCC.Rows(0)("nome"))
        Assert.Equal("01", Declara.xTabCC.Rows(0)("esocial_tablotacao"))
        ' Limpa_FrmCC empties the fields and the list is read again from the base.
        Assert.Equal("", wTela.txtCodigo.Text)
        Assert.Equal("", wTela.txtNome.Text)
        Assert.Equal({"ADM              - Administração", "OBRA1            - Obra Centro"}, wTela.ListCC.Items.Cast(Of String).ToArray())
    End Sub

    ' The sale's button on the main menu: with the months bought left empty no monthly value is
    ' worked out and nothing is written.
    <Fact>
    Public Sub Venda_sem_meses_comprados_nao_e_gravada()
        Dim wTela = Declara.FrmVendasx
        wTela.Show()
        wTela.txtCodCliente.Text = "12" : wTela.txtNome.Text = "CLIENTE" : wTela.txtValor.Text = "1.000,00" : wTela.txtMesAno.Text = "122024"
        wTela.txtMesesComprados.Text = ""
        Using Responder("OK", "Sim")
            wTela.cmdGravar.PerformClick()
        End Using
        ' The whole table is read back from its own base; zero rows shows that the save wrote
        ' nothing.
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM TabCLI_Vendas", "TabCLI_Vendas", "VENDAS-COPIA10")
        Assert.Equal(0, Declara.xTabCli_Vendas.Rows.Count)
    End Sub

    <Theory>
    <InlineData(1)>
    <InlineData(3)>
    Public Sub Folha_temporaria_lista_as_folhas_gravadas_no_FrmList(wFolhas As Integer)
        Dim wMeses() As String = {"202402", "202403", "202404"}
        For i As Integer = 0 To wFolhas - 1
            ' The periods are taken from wMeses in order, so the case with 1 seeds only the first
            ' period and the case with 3 seeds all of them.
            Call SR_BancoDados_2022.Gravacao_BANCODADOS("INSERT INTO tabfolhas (folha, folhatipo, folhaseq, situacao) VALUES (" & wMeses(i) & ", 'N', 1, 'A')", "tabfolhas", "FOLHAnnn")
        Next
        Using Responder("OK")
            Declara.Frm200x.Menu_Cadastro_Folha_Temporario.PerformClick()
        End Using
        If wFolhas = 1 Then
            ' Only one period: nothing to switch to, the list is not opened.
            Assert.Contains("AVISO 10087", Mensagens.Single())
            Assert.False(Declara.FrmListx.Visible)
            Exit Sub
        End If
        Assert.True(Declara.FrmListx.Visible)
        Assert.True(Declara.FrmListx.ListSele.Visible)
        Assert.Equal("Folhas Registradas", Declara.FrmListx.lblLIST.Text)
        Dim wLinhas = Declara.FrmListx.ListSele.Items.Cast(Of String).ToArray()
        ' Newest first; text in columns 1-200, the tabfolhas key (acesso) from column 201.
        Assert.Equal(3, wLinhas.Length)
        ' Mid is 1-based: columns 1 to 200 hold the padded caption and everything from 201 is the
        ' key. The third row inserted gets key 00000003 and is listed first.
        Assert.Equal("04/2024  Tipo N  Seq 1  Situação A", RTrim(Mid(wLinhas(0), 1, 200)))
        Assert.Equal("00000003", Mid(wLinhas(0), 201))
        Assert.Equal("02/2024  Tipo N  Seq 1  Situação A", RTrim(Mid(wLinhas(2), 1, 200)))
        Assert.Equal("00000001", Mid(wLinhas(2), 201))
    End Sub

    <Fact>
    Public Sub Nova_folha_pelo_menu_mostra_o_mes_seguinte_e_Limpa_FrmFolha_esvazia_a_tela()
        ' One closed normal period, one open normal period and a later type-1 period are seeded.
        ' The new payroll must follow the open normal period and ignore the type-1 one.
        Call SR_BancoDados_2022.Gravacao_BANCODADOS("INSERT INTO tabfolhas (folha, folhatipo, folhaseq, situacao) VALUES (202402, 'N', 1, 'C')", "tabfolhas", "FOLHAnnn")
        Call SR_BancoDados_2022.Gravacao_BANCODADOS("INSERT INTO tabfolhas (folha, folhatipo, folhaseq, situacao) VALUES (202403, 'N', 1, 'A')", "tabfolhas", "FOLHAnnn")
        Call SR_BancoDados_2022.Gravacao_BANCODADOS("INSERT INTO tabfolhas (folha, folhatipo, folhaseq, situacao) VALUES (202405, '1', 1, 'A')", "tabfolhas", "FOLHAnnn")
        Declara.FolhaUSU = 202403 : Declara.FolhaUSU_Tipo = "N"
        Declara.FolhaUSU_DataI = "20240301" : Declara.FolhaUSU_DataF = "20240331"
        Declara.mPara1(23) = ""
        Using Responder("OK")
            Declara.Frm200x.Menu_Cadastro_Folha_NovaFolha.PerformClick()
        End Using
        Dim wTela As FrmFolha = Declara.FrmFolhax
        Assert.True(wTela.Visible)
        Assert.True(Declara.FrmListx.Visible)
        ' The month after the last monthly payroll (the type-1 one of May does not count), with
        ' the tables of April 2024 (amounts in cents in Preenche_INSS_IRRF: the first band starts at one cent).
        Assert.Equal(" 2024 / 04 = Abril", wTela.lblFolha2.Text)
        Assert.Equal("1.412,00", wTela.lblSM2.Text)
        Assert.Equal("01/04/2024 a 30/04/2024", wTela.lblPerFaltas2.Text)
        Assert.Equal(4, wTela.ListINSS.Items.Count)
        Assert.Equal("R$      0,01 a  1.412,00 =  7,50%", wTela.ListINSS.Items(0))
        Assert.Equal("R$  4.000,04 a  7.786,02 = 14,00%", wTela.ListINSS.Items(3))
        Assert.Equal(1, wTela.ListSF.Items.Count)
        Assert.Equal(5, wTela.ListIRRF.Items.Count)
        ' The current payroll globals are left as they were.
        Assert.Equal(202403, Declara.FolhaUSU)

        ' Called directly on the open form; afterwards every label and list is empty and the
        ' type-N box is unchecked, so a later opening starts clean.
        Call SR_Diversos.Limpa_FrmFolha()
        Assert.Equal("", wTela.lblFolha2.Text)
        Assert.Equal("", wTela.lblSM2.Text)
        Assert.Equal("", wTela.lblPerFaltas2.Text)
        Assert.Empty(wTela.ListINSS.Items)
        Assert.Empty(wTela.ListSF.Items)
        Assert.Empty(wTela.ListIRRF.Items)
        Assert.False(wTela.chkTipoN.Checked)
    End Sub

    ' The date box of FrmTexto set up for config 105 (DATA1) carries the daily CAGED date's caption.
    <Fact>
    Public Sub Caixa_de_data_105_mostra_a_data_do_CAGED_diario()
        ' Indices 1 to 4 of mParaForm get "*" and index 20 gets the DATA1 key before
        ' Configura_FrmTexto(105) reads them to set the caption.
        For wParam As Integer = 1 To 4 : Declara.mParaForm(wParam) = "*" : Next
        Declara.mParaForm(20) = "DATA1"
        Call SR_ConfigForm.Configura_FrmTexto(105)
        Assert.Equal("DATA para CAGED DIÁRIO", Declara.FrmTextox.Text)
        Assert.Equal("DATA para CAGED DIÁRIO", Declara.FrmTextox.lblTexto.Text)
    End Sub
End Class
