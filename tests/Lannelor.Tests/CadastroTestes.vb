''' <summary>
''' Menu 1 (Cadastro) from the main menu behind the start's checks: verbas, auxiliary tables,
''' companies and users, each job through its screens to the record read back or the listing printed.
''' </summary>
Public Class CadastroTestes
    Implements IDisposable

    Public Sub New()
        ' The company parameters (tabparat) another test of the class may have left set.
        Array.Clear(Declara.mPara1, 0, Declara.mPara1.Length)
        Call Empresa_com_Dois_Funcionarios()
        Call Abrir_Menu_Principal()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each wForm As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form).ToArray()
            wForm.Close()
        Next
    End Sub

    ' A key on a field: the form's own KeyPress handler.
    Private Shared Sub Tecla(wForm As System.Windows.Forms.Form, wHandler As String, wCampo As Object, Optional wTecla As Char = ChrW(13))
        wForm.GetType().GetMethod(wHandler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
            .Invoke(wForm, {wCampo, New System.Windows.Forms.KeyPressEventArgs(wTecla)})
    End Sub

    ' FrmList: ticks the lines that start with each text, OK, and waits for its timer to hand the
    ' choice back.
    Private Shared Sub Escolher(ParamArray wInicios() As String)
        Dim wLista = Declara.FrmListx
        Assert.True(wLista.Visible, "FrmList not shown " & String.Join(" | ", Mensagens))
        For Each wInicio In wInicios
            Dim i = wLista.ListSele.Items.Cast(Of Object).ToList().FindIndex(Function(x) x.ToString().StartsWith(wInicio))
            Assert.True(i >= 0, wInicio & " not in " & String.Join(" | ", wLista.ListSele.Items.Cast(Of Object)))
            wLista.ListSele.SetItemChecked(i, True)
        Next
        wLista.cmdFinal.PerformClick()
        Esperar(10501)
    End Sub

    ' The timer of FrmList (10501) or FrmTexto (10301) hands the value on.
    Private Shared Sub Esperar(wResposta As Integer)
        Dim wFim = Now.AddSeconds(5)
        Do While Declara.Resposta = wResposta And Now < wFim
            System.Windows.Forms.Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    ' The rows of a SELECT on a base, read through the program's own connection to it.
    Private Shared Function Ler(wSQL As String, wBase As String, ParamArray wValores() As Object) As DataRow()
        Dim wConexao = GetType(SR_BancoDados_2022).GetMethod("BANCODADOS_Conexao", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).Invoke(Nothing, {wBase})
        Dim wDados As New DataTable
        Using wComando As New Mono.Data.Sqlite.SqliteCommand(wSQL, wConexao)
            For Each wValor In wValores
                wComando.Parameters.Add(New Mono.Data.Sqlite.SqliteParameter With {.Value = wValor})
            Next
            Using wLeitor = wComando.ExecuteReader()
                wDados.Load(wLeitor)
            End Using
        End Using
        Return wDados.Rows.Cast(Of DataRow).ToArray()
    End Function

    Private Shared Function Linha(wSQL As String, wBase As String, ParamArray wValores() As Object) As DataRow
        Dim wLinhas = Ler(wSQL, wBase, wValores)
        Assert.Single(wLinhas)
        Return wLinhas(0)
    End Function

    ' A check box or label of a form clicked as the user does (a check box changes its mark).
    Private Shared Sub Clicar(wControle As System.Windows.Forms.Control)
        GetType(System.Windows.Forms.Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(wControle, {EventArgs.Empty})
    End Sub

    ' A value typed in FrmTexto and Enter.
    Private Shared Sub Digitar(wTexto As String)
        Dim wTela = Declara.FrmTextox
        Assert.True(wTela.Visible, "FrmTexto not shown " & String.Join(" | ", Mensagens))
        wTela.txtTexto.Text = wTexto
        Tecla(wTela, "txtTexto_KeyPress", wTela.txtTexto)
        Esperar(10301)
    End Sub

    Private Shared Sub Escolher_Verba(wCodigo As String)
        Dim wEscolha = Declara.FrmVerba0x
        wEscolha.TxtVerba.Text = wCodigo
        Tecla(wEscolha, "TxtVerba_KeyPress", wEscolha.TxtVerba)
    End Sub

    ' 1-6-1: a new verba 1050 (percentual left empty, verba 0030 in its base, eSocial nature 1000
    ' from the yellow button's list) is written; opened again it comes filled from its row, and a
    ' change is written over it. A verba below 1000 (the program's own) opens filled and locked.
    <Fact>
    Public Sub Verba_cadastrada_e_alterada_pelo_menu_1_6_1()
        Gravar("INSERT INTO tabtabx (situacao, tabela, codigo, nome) VALUES ('A', 603, '1000', 'Salário, vencimento, soldo')", "tabtabx", "lannelorx")
        Declara.ELeSocial(3) = 0
        Declara.Frm200x.Menu_Cadastro_Verbas_Cadastramento.PerformClick()
        Escolher_Verba("1050")
        Dim wTela = Declara.FrmVerbax
        Assert.True(wTela.Visible)
        Assert.True(wTela.cmdGravar.Visible)
        wTela.txtVerba_NomeC.Text = "PREMIO ASSIDUIDADE"
        wTela.txtVerba_NomeR.Text = "PREMIO ASSID"
        wTela.chkSinal_Provento.Checked = True
        wTela.chkUnidade_Valor.Checked = True
        wTela.chkIncFerias_12u.Checked = True
        wTela.chkIncRescisao_NAO.Checked = True
        wTela.chkInc13_12u.Checked = True
        wTela.chkInc13a_NAO.Checked = True
        wTela.chkOutras05.Checked = False
        wTela.ListVerbasBase.Items.Add("0030 - ADICIONAL DE INSALUBRIDADE")
        wTela.cmdEsocial.PerformClick()
        Escolher("1000")
        Assert.Equal("1000 - Salário, vencimento, soldo", wTela.lblEsocial.Text)
        Using Responder("OK", "OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Assert.Empty(Mensagens)
        Assert.False(wTela.Visible)
        Dim wVerba = Linha("SELECT * FROM tabverba WHERE codigo = ?", "folhafix", 1050)
        Assert.Equal("PREMIO ASSIDUIDADE|PREMIO ASSID|+|V|12U|NAO|12U|NAO|0030|1000|A|0",
                     String.Join("|", {"nomec", "nomer", "sinal", "unidade", "ferias", "rescisao", "13sal", "13sala", "verbasbase", "esocial_tab03", "situacao", "percentual"}.Select(Function(c) CStr(wVerba(c)))))
        Assert.Equal("PREMIO ASSIDUIDADE", RTrim(Mid(Declara.mVerbas(1050), 5, 40)))

        Escolher_Verba("1050")
        Assert.Equal("PREMIO ASSIDUIDADE", wTela.txtVerba_NomeC.Text)
        Assert.True(wTela.chkSinal_Provento.Checked And wTela.chkUnidade_Valor.Checked And wTela.chkIncFerias_12u.Checked And wTela.chkInc13a_NAO.Checked)
        Assert.Equal({"0030 - ADICIONAL DE INSALUBRIDADE"}, wTela.ListVerbasBase.Items.Cast(Of String).ToArray())
        wTela.chkIncRescisao_NAO.Checked = False
        wTela.chkIncRescisao_CALCULO_NORMAL.Checked = True
        wTela.txtVerba_NomeR.Text = "PREMIO"
        Using Responder("OK", "OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Assert.Empty(Mensagens)
        wVerba = Linha("SELECT * FROM tabverba WHERE codigo = ?", "folhafix", 1050)
        Assert.Equal("PREMIO|CAL|1000", wVerba("nomer") & "|" & wVerba("rescisao") & "|" & wVerba("esocial_tab03"))

        Escolher_Verba("0001")
        Assert.Equal("SALARIO MES", wTela.txtVerba_NomeC.Text)
        Assert.True(wTela.chkSinal_Provento.Checked And wTela.chkIncRescisao_CALCULO_NORMAL.Checked And wTela.chkIncFerias_NAO.Checked)
        Assert.False(wTela.cmdGravar.Visible)
    End Sub

    ' 1-6-6: an informative verba is one above 9900 (a lower code is refused); its screen is the
    ' verba's, the accounts check left out; a save whose checks fail (no sign) writes nothing.
    <Fact>
    Public Sub Verba_informativa_pelo_menu_1_6_6()
        Declara.mPara1(7) = "GESTOR"
        Declara.Frm200x.Menu_Cadastro_Verbas_INFO.PerformClick()
        Using Responder("OK")
            Escolher_Verba("1050")
        End Using
        Assert.Contains("9901 a 9999", Mensagens.Single())
        Assert.False(Declara.FrmVerbax.Visible)
        Escolher_Verba("9950")
        Dim wTela = Declara.FrmVerbax
        Assert.True(wTela.Visible)
        wTela.txtVerba_NomeC.Text = "BASE FGTS INFORMATIVA"
        wTela.txtVerba_NomeR.Text = "BASE FGTS"
        wTela.chkUnidade_Valor.Checked = True
        For Each wMarca In {wTela.chkIncFerias_NAO, wTela.chkIncRescisao_NAO, wTela.chkInc13_NAO, wTela.chkInc13a_NAO}
            wMarca.Checked = True
        Next
        wTela.lblEsocial.Text = "9901 - Base de cálculo"
        Mensagens.Clear()
        Using Responder("OK", "OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Assert.Contains(Mensagens, Function(m) m.Contains("SINAL DA VERBA"))
        Assert.Empty(Ler("SELECT * FROM tabverba WHERE codigo = 9950", "folhafix"))
        wTela.chkSinal_Provento.Checked = True
        Mensagens.Clear()
        Using Responder("OK", "OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Assert.Empty(Mensagens)
        Assert.Equal("BASE FGTS INFORMATIVA", Linha("SELECT * FROM tabverba WHERE codigo = 9950", "folhafix")("nomec"))
        Assert.StartsWith("9950INFO=BASE FGTS INFORMATIVA", Declara.mVerbas(9950))
    End Sub
    ' 1-6-4: the verbas listed in the print window and printed; a deactivated one only when line 5
    ' asks for them.
    <Fact>
    Public Sub Listagem_das_verbas_pelo_menu_1_6_4()
        Gravar("UPDATE tabverba SET situacao = 'D' WHERE codigo = 3", "tabverba", "folhafix")
        Declara.Frm200x.Menu_Cadastro_Verbas_Listagem.PerformClick()
        Assert.Equal("NÃO", Declara.Frm400x.lbl405b.Text)
        Declara.Frm400x.cmdIniciar.PerformClick()
        Assert.True(Declara.FrmPRINTx.Visible)
        Dim wLinhas = Declara.FrmPRINTx.ListPrint.Items.Cast(Of String).ToList()
        Assert.Contains(wLinhas, Function(l) l.StartsWith("0001   SALARIO MES"))
        Assert.DoesNotContain(wLinhas, Function(l) l.StartsWith("0003"))
        Dim wPDF = Imprimir_em_PDF()
        Assert.Contains("LISTAGEM DAS VERBAS", wPDF)
        Assert.Contains("0120   IRRF", wPDF)

        Clicar(Declara.Frm400x.chk405)
        Declara.Frm400x.cmdIniciar.PerformClick()
        Assert.Contains(Declara.FrmPRINTx.ListPrint.Items.Cast(Of String), Function(l) l.StartsWith("0003") And l.EndsWith("Desativada"))
    End Sub

    ' 1-7-9-1: a message for every payslip until 12/2024, its month, when and text given on lines
    ' 7 to 9 (cost centres and workplaces left as all), is written as tabreg op1 11; without its
    ' text the check refuses it.
    <Fact>
    Public Sub Mensagem_do_contracheque_incluida_pelo_menu_1_7_9_1()
        Declara.Frm200x.Menu_Cadastro_TabAuxiliares_Mensagens_Incluir.PerformClick()
        Dim wTela = Declara.Frm400x
        For Each wLinha In {wTela.chk405, wTela.chk406, wTela.chk407, wTela.chk408, wTela.chk409}
            Assert.True(wLinha.Visible And wLinha.Enabled)
        Next
        Clicar(wTela.chk407)
        Digitar("122024")
        Assert.Equal("12/2024", wTela.lbl407b.Text)
        Clicar(wTela.chk408)
        Escolher("1 - ")
        Assert.Equal("1 - Em todas as Folhas", wTela.lbl408b.Text)
        Using Responder("OK")
            wTela.cmdIniciar.PerformClick()
        End Using
        Assert.Contains("Texto da Mensagem", Mensagens.Single())
        Assert.Empty(Ler("SELECT * FROM tabreg WHERE op1 = 11", "FOLHAnnn"))
        Clicar(wTela.chk409)
        Digitar("FELIZ NATAL")
        Mensagens.Clear()
        Using Responder("OK", "OK")
            wTela.cmdIniciar.PerformClick()
        End Using
        Dim wMensagem = Linha("SELECT * FROM tabreg WHERE op1 = 11", "FOLHAnnn")
        Assert.Equal("0|202412|1 - Em todas as Folhas|FELIZ NATAL|0", String.Join("|", {"registro", "ref1", "campotxt24", "comentario", "ref2"}.Select(Function(c) RTrim(CStr(wMensagem(c))))))
    End Sub

    ' 1-7-9-3: the messages in force listed and printed; one ended before this payroll only with line 5.
    <Fact>
    Public Sub Listagem_das_mensagens_pelo_menu_1_7_9_3()
        Gravar("INSERT INTO tabreg (registro, op1, op2, ref1, campotxt24, comentario) VALUES (0, 11, 1, 202412, '1 - Em todas as Folhas', 'FELIZ NATAL')", "tabreg", "FOLHAnnn")
        Gravar("INSERT INTO tabreg (registro, op1, op2, ref1, campotxt24, comentario) VALUES (2, 11, 1, 202402, '2 - Apenas na Folha Atual', 'BOAS VINDAS')", "tabreg", "FOLHAnnn")
        Declara.Frm200x.Menu_Cadastro_TabAuxiliares_Mensagens_Listagem.PerformClick()
        Declara.Frm400x.cmdIniciar.PerformClick()
        Dim wPDF = Imprimir_em_PDF()
        Assert.Contains("FELIZ NATAL", wPDF)
        Assert.DoesNotContain("BOAS VINDAS", wPDF)
        Clicar(Declara.Frm400x.chk405)
        Declara.Frm400x.cmdIniciar.PerformClick()
        Assert.Contains(Declara.FrmPRINTx.ListPrint.Items.Cast(Of String), Function(l) l.StartsWith("000002 - BRUNO LIMA") And l.EndsWith("BOAS VINDAS"))
    End Sub
    ' 1-7-5: a schedule included (Monday to Friday in two shifts, Saturday morning with its
    ' afternoon left empty, Sunday off; an hour 25:30 refused first), changed on Saturday, and
    ' listed in one line per schedule.
    <Fact>
    Public Sub Horario_incluido_alterado_e_listado_pelo_menu_1_7_5()
        Declara.Frm200x.Menu_Cadastro_TabAuxiliares_Horarios.PerformClick()
        Dim wTela = Declara.FrmHorax
        wTela.Menu_FrmHora_Incluir.PerformClick()
        wTela.txtNome.Text = "COMERCIAL"
        For wDia = 1 To 5
            wTela.Hora_Campo(wDia, 1).Text = "08:00" : wTela.Hora_Campo(wDia, 2).Text = "12:00"
            wTela.Hora_Campo(wDia, 3).Text = "13:00" : wTela.Hora_Campo(wDia, 4).Text = "17:00"
        Next
        wTela.Hora_Campo(6, 1).Text = "0800" : wTela.Hora_Campo(6, 2).Text = "25:30"
        wTela.Hora_Campo(7, 1).Text = "FOLGA"
        Using Responder("OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Assert.Contains("25:30", Mensagens.Single())
        Assert.Empty(Ler("SELECT * FROM tabhorario", "folhafix"))
        wTela.Hora_Campo(6, 2).Text = "12:00"
        Mensagens.Clear()
        Using Responder("OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Assert.Empty(Mensagens)
        Dim wHorario = Linha("SELECT * FROM tabhorario", "folhafix")
        Assert.Equal("COMERCIAL|A", wHorario("nome") & "|" & wHorario("situacao"))
        Assert.Equal(String.Concat(Enumerable.Repeat("08:00 12:00 13:00 17:00 ", 5)) & "08:00 12:00 " & Space(12) & "FOLGA" & Space(19), CStr(wHorario("horario")))

        wTela.Menu_FrmHora_Alterar.PerformClick()
        Escolher(Format(CInt(wHorario("acesso")), "000000"))
        Assert.Equal("COMERCIAL", wTela.txtNome.Text)
        Assert.Equal("17:00", wTela.Hora_Campo(5, 4).Text)
        wTela.Hora_Campo(6, 1).Text = "FOLGA" : wTela.Hora_Campo(6, 2).Text = ""
        Using Responder("OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Assert.Equal("FOLGA", Mid(CStr(Linha("SELECT * FROM tabhorario", "folhafix")("horario")), 121, 5))

        wTela.Menu_FrmHora_Listagem.PerformClick()
        Declara.Frm400x.cmdIniciar.PerformClick()
        Assert.Matches("COMERCIAL +Seg a Sex 08:00-12:00 13:00-17:00 +Sab a Dom FOLGA", Imprimir_em_PDF())
    End Sub

    ' 1-7-7: a union included with its address (a wrong CNPJ refused first), changed (its list
    ' refuses an OK with nothing ticked, naming the list), and listed.
    <Fact>
    Public Sub Sindicato_incluido_alterado_e_listado_pelo_menu_1_7_7()
        Gravar("INSERT INTO tabtab (acesso, tabela, situacao, codigo, nome) VALUES (901, 1, 'A', '3550308', 'SAO PAULO')", "tabtab", "folhafix")
        Gravar("INSERT INTO tabtab (acesso, tabela, situacao, codigo, nome) VALUES (902, 2, 'A', '000901', 'CENTRO')", "tabtab", "folhafix")
        Declara.ELCidades = 0 : Declara.ELBairros = 0
        Declara.Frm200x.Menu_Cadastro_TabAuxiliares_Sindicatos.PerformClick()
        Dim wTela = Declara.FrmSindX
        wTela.Menu_FrmSind_Incluir.PerformClick()
        wTela.txtSind0.Text = "SEAAC"
        wTela.TxtSind1.Text = "SINDICATO DOS EMPREGADOS"
        wTela.txtSind2.Text = "11.222.333/0001-00"
        wTela.cmdEndereco.PerformClick()
        Dim wEndereco = Declara.FrmEnderecox
        wEndereco.txtEndereco.Text = "RUA DO CARMO"
        wEndereco.txtNumero.Text = "10"
        wEndereco.lblBairro1.Text = "000902 - CENTRO"
        wEndereco.lblCidade1.Text = "000901 - SAO PAULO"
        wEndereco.Hide()
        Using Responder("OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Assert.Single(Mensagens)
        Assert.Empty(Ler("SELECT * FROM tabsind", "folhafix"))
        wTela.txtSind2.Text = "11.222.333/0001-81"
        Mensagens.Clear()
        Using Responder("OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Assert.Empty(Mensagens)
        Dim wSind = Linha("SELECT * FROM tabsind", "folhafix")
        Assert.Equal("SEAAC|SINDICATO DOS EMPREGADOS|11222333000181|0|RUA DO CARMO|10||902|901|A",
                     String.Join("|", {"codigo", "nome", "cnpj", "empresa", "endereco", "numero", "complemento", "bairro", "cidade", "situacao"}.Select(Function(c) CStr(wSind(c)))))

        wTela.Menu_FrmSind_Alterar.PerformClick()
        ' OK with nothing ticked names the list it is on.
        Using Responder("OK")
            Declara.FrmListx.cmdFinal.PerformClick()
        End Using
        Assert.Contains("Escolha o SINDICATO para ALTERAR", Mensagens.Last())
        Escolher(Format(CInt(wSind("acesso")), "000000"))
        Assert.Equal("SEAAC", wTela.txtSind0.Text)
        Assert.Equal("000902 - CENTRO", RTrim(wEndereco.lblBairro1.Text))
        wTela.TxtSind1.Text = "SIND EMPREGADOS COMERCIO"
        wTela.ChkEmpresa.Checked = True
        Using Responder("OK")
            wTela.cmdGravar.PerformClick()
        End Using
        wSind = Linha("SELECT * FROM tabsind", "folhafix")
        Assert.Equal("SIND EMPREGADOS COMERCIO|1|RUA DO CARMO", wSind("nome") & "|" & wSind("empresa") & "|" & wSind("endereco"))

        wTela.Menu_FrmSind_Listagem.PerformClick()
        Assert.Contains("SIND EMPREGADOS COMERCIO", Imprimir_em_PDF())
    End Sub
End Class
