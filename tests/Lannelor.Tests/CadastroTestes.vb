''' <summary>
''' Menu 1 (Cadastro) from the main menu behind the start's checks: verbas, auxiliary tables,
''' companies and users, each job through its screens to the record read back or the listing printed.
''' </summary>
Partial Public Class CadastroTestes
    Implements IDisposable

    Public Sub New()
        ' The company parameters (tabparat) and the setup step other tests may have left set.
        Array.Clear(Declara.mPara1, 0, Declara.mPara1.Length)
        Declara.Implantando = 0
        Declara.TabTabG = 0
        Declara.ELop = 0
        Call Empresa_com_Dois_Funcionarios()
        Call Abrir_Menu_Principal()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each wForm As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form).ToArray()
            wForm.Close()
        Next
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

    Friend Shared Function Linha(wSQL As String, wBase As String, ParamArray wValores() As Object) As DataRow
        Dim wLinhas = Ler(wSQL, wBase, wValores)
        Assert.Single(wLinhas)
        Return wLinhas(0)
    End Function

    ' FrmList: each line that starts with one of wInicios clicked as the mouse does (selected and
    ' ticked), then OK.
    Private Shared Sub Clicar_na_Lista(ParamArray wInicios() As String)
        Dim wLista = Declara.FrmListx.ListSele
        Assert.True(Declara.FrmListx.Visible, "FrmList not shown " & String.Join(" | ", Mensagens))
        For Each wInicio In wInicios
            Dim i = wLista.Items.Cast(Of Object).ToList().FindIndex(Function(x) x.ToString().StartsWith(wInicio))
            Assert.True(i >= 0, wInicio & " not in " & String.Join(" | ", wLista.Items.Cast(Of Object)))
            wLista.SelectedIndex = i
            wLista.SetItemChecked(i, True)
        Next
        Declara.FrmListx.cmdFinal.PerformClick()
        Esperar_Tela()
    End Sub

    ' The open company's own answer for the company parameter wCodigo, read as the login reads them.
    Private Shared Sub Parametros(wCodigo As Integer, wResposta As String)
        If wCodigo > 0 Then Gravar("INSERT INTO tabparat (codigo, descricao, empresa, nivel, resposta, tamanhomaxresposta) VALUES (" & wCodigo & ", '', 1, 99, '" & wResposta & "', 1)", "tabparat", "folhafix")
        Call SR_Leitura.Leitura_TabParaT(0)
    End Sub

    ' A menu item clicked; a message it raises (a parameter or licence refusal) is answered, so the
    ' test fails on it instead of waiting.
    Private Shared Sub Abrir_Menu(wItem As System.Windows.Forms.MenuItem)
        Dim wAntes = Mensagens.Count
        Using Responder("OK", "OK")
            wItem.PerformClick()
        End Using
        Assert.True(Mensagens.Count = wAntes, String.Join(" | ", Mensagens.Skip(wAntes)))
    End Sub

    Private Shared Sub Escolher_Verba(wCodigo As String)
        Dim wEscolha = Declara.FrmVerba0x
        wEscolha.TxtVerba.Text = wCodigo
        Tecla(wEscolha, "TxtVerba", ChrW(13))
    End Sub

    ' 1-6-1: a new verba 1050 (percentual left empty, verba 0030 in its base, eSocial nature 1000
    ' from the yellow button's list) is written; opened again it comes filled from its row, and a
    ' change is written over it. A verba below 1000 (the program's own) opens filled and locked.
    <Fact>
    Public Sub Verba_cadastrada_e_alterada_pelo_menu_1_6_1()
        Declara.ELeSocial(3) = 0
        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_Verbas_Cadastramento)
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
        Marcar_e_Confirmar("1000 - ")
        Assert.Equal("1000 - SALARIO, VENCIMENTO, SOLDO", wTela.lblEsocial.Text)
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
        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_Verbas_INFO)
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
        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_Verbas_Listagem)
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
        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_TabAuxiliares_Mensagens_Incluir)
        Dim wTela = Declara.Frm400x
        For Each wLinha In {wTela.chk405, wTela.chk406, wTela.chk407, wTela.chk408, wTela.chk409}
            Assert.True(wLinha.Visible And wLinha.Enabled)
        Next
        Clicar(wTela.chk407)
        Digitar_FrmTexto("122024")
        Assert.Equal("12/2024", wTela.lbl407b.Text)
        Clicar(wTela.chk408)
        Marcar_e_Confirmar("1 - ")
        Assert.Equal("1 - Em todas as Folhas", wTela.lbl408b.Text)
        Using Responder("OK")
            wTela.cmdIniciar.PerformClick()
        End Using
        Assert.Contains("Texto da Mensagem", Mensagens.Single())
        Assert.Empty(Ler("SELECT * FROM tabreg WHERE op1 = 11", "FOLHAnnn"))
        Clicar(wTela.chk409)
        Digitar_FrmTexto("FELIZ NATAL")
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
        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_TabAuxiliares_Mensagens_Listagem)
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
        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_TabAuxiliares_Horarios)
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
        Marcar_e_Confirmar(Format(CInt(wHorario("acesso")), "000000"))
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
        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_TabAuxiliares_Sindicatos)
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
        Marcar_e_Confirmar(Format(CInt(wSind("acesso")), "000000"))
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
    ' 1-7-C Cidades (as the other tables of FrmTabTab): one chosen in the list comes to the screen
    ' and its change is written; two ticked are deactivated, and one of them reactivated.
    <Fact>
    Public Sub Cidades_alteradas_desativadas_e_reativadas_pelo_menu_1_7_C()
        Gravar("INSERT INTO tabtab (acesso, tabela, situacao, codigo, nome) VALUES (901, 1, 'A', '3550308', 'SAO PAULO')", "tabtab", "folhafix")
        Gravar("INSERT INTO tabtab (acesso, tabela, situacao, codigo, nome) VALUES (902, 1, 'A', '3304557', 'RIO DE JANEIRO')", "tabtab", "folhafix")
        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_TabAuxiliares_Cidades)
        Dim wTela = Declara.FrmTABTABx
        wTela.Menu_FrmTab_Alterar.PerformClick()
        Clicar_na_Lista("000902")
        Assert.Equal("3304557|RIO DE JANEIRO", wTela.txtTAB1.Text & "|" & wTela.txtTAB2.Text)
        Assert.True(wTela.cmdGravar.Visible)
        wTela.txtTAB2.Text = "RIO DE JANEIRO (CAPITAL)"
        Using Responder("OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Assert.Equal("RIO DE JANEIRO (CAPITAL)", Linha("SELECT * FROM tabtab WHERE acesso = 902", "folhafix")("nome"))

        wTela.Menu_FrmTab_Desativar.PerformClick()
        Using Responder("OK")
            Clicar_na_Lista("000901", "000902")
        End Using
        Assert.Equal(2, Ler("SELECT * FROM tabtab WHERE tabela = 1 AND situacao = 'D'", "folhafix").Length)
        wTela.Menu_FrmTab_Reativar.PerformClick()
        Assert.Equal(2, Declara.FrmListx.ListSele.Items.Count)
        Using Responder("OK")
            Clicar_na_Lista("000901")
        End Using
        Assert.Equal("A", Linha("SELECT * FROM tabtab WHERE acesso = 901", "folhafix")("situacao"))
        Assert.Equal("D", Linha("SELECT * FROM tabtab WHERE acesso = 902", "folhafix")("situacao"))
    End Sub

    ' 1-7-6 and 1-7-V: "Vincular a uma Cidade" gives a new workplace and a new transit voucher
    ' their city (the workplace's code is the city; the voucher's "code-city"); the workplace
    ' changed later shows it.
    <Fact>
    Public Sub Local_de_trabalho_e_vale_transporte_vinculados_a_uma_cidade_1_7_6_e_1_7_V()
        Gravar("INSERT INTO tabtab (acesso, tabela, situacao, codigo, nome) VALUES (901, 1, 'A', '3550308', 'SAO PAULO')", "tabtab", "folhafix")
        Declara.ELCidades = 0
        Call Parametros(3, "S")
        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_TabAuxiliares_LocalTrab)
        Dim wTela = Declara.FrmTABTABx
        wTela.Menu_FrmTab_Inclusao.PerformClick()
        wTela.txtTAB2.Text = "LOJA CENTRO"
        wTela.cmdExtra.PerformClick()
        Clicar_na_Lista("000901")
        Assert.StartsWith("000901 - SAO PAULO", wTela.lblExtra.Text)
        Using Responder("OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Dim wLocal = Linha("SELECT * FROM tabtab WHERE tabela = 9", "folhafix")
        Assert.Equal("000901|LOJA CENTRO", wLocal("codigo") & "|" & wLocal("nome"))
        wTela.Menu_FrmTab_Alterar.PerformClick()
        Clicar_na_Lista(Format(CInt(wLocal("acesso")), "000000"))
        Assert.StartsWith("000901 - SAO PAULO", wTela.lblExtra.Text)
        Assert.Equal("LOJA CENTRO", wTela.txtTAB2.Text)
        wTela.Hide()

        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_TabAuxiliares_ValeT)
        wTela.Menu_FrmTab_Inclusao.PerformClick()
        wTela.txtTAB1.Text = "B1"
        wTela.txtTAB2.Text = "ONIBUS MUNICIPAL"
        wTela.cmdExtra.PerformClick()
        Clicar_na_Lista("000901")
        Using Responder("OK", "OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Assert.Equal("B1-000901", Linha("SELECT * FROM tabtab WHERE tabela = 21", "folhafix")("codigo"))
        ' Back on the main menu, the workplaces' list of 1-7-6 is theirs again, not the vouchers'.
        wTela.cmdVoltar.PerformClick()
        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_TabAuxiliares_LocalTrab)
        wTela.Menu_FrmTab_Desativar.PerformClick()
        Assert.Equal({Format(CInt(wLocal("acesso")), "000000")}, Declara.FrmListx.ListSele.Items.Cast(Of Object).Select(Function(x) Left(x.ToString(), 6)).ToArray())
    End Sub
    ' 1-7-2: a branch included with its address (the Endereço button opens the address screen, its
    ' Voltar brings it back); the CNPJ is the termination after the company's root, a wrong check
    ' digit refused; its FAP record (tabreg 34) and the eSocial S-1005 are recorded. It is done
    ' on a second opening of 1-7-2, after its "Voltar para Menu Principal".
    <Fact>
    Public Sub Filial_incluida_com_endereco_pelo_menu_1_7_2()
        Gravar("INSERT INTO tabtab (acesso, tabela, situacao, codigo, nome) VALUES (901, 1, 'A', '3550308', 'SAO PAULO')", "tabtab", "folhafix")
        Gravar("INSERT INTO tabtab (acesso, tabela, situacao, codigo, nome) VALUES (902, 2, 'A', '000901', 'CENTRO')", "tabtab", "folhafix")
        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_TabAuxiliares_Filial)
        Dim wTela = Declara.FrmFilialx
        wTela.cmdVoltar.PerformClick()
        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_TabAuxiliares_Filial)
        Assert.True(wTela.gbForm.Visible)
        wTela.Menu_FILIAL_INC.PerformClick()
        wTela.txtCNPJ.Text = "000263"
        wTela.txtNome.Text = "PADARIA FILIAL CENTRO"
        wTela.cmdEndereco.PerformClick()
        Dim wEndereco = Declara.FrmEnderecox
        Assert.True(wEndereco.Visible)
        wEndereco.txtEndereco.Text = "RUA DIREITA"
        wEndereco.txtNumero.Text = "200"
        wEndereco.lblBairro1.Text = "000902 - CENTRO"
        wEndereco.lblCidade1.Text = "000901 - SAO PAULO"
        wEndereco.txtUF.Text = "SP"
        wEndereco.txtCEP.Text = "01002000"
        wEndereco.cmdVoltar.PerformClick()
        Assert.True(wTela.Visible)
        Assert.Contains("RUA DIREITA", wTela.lblEndereco1.Text)
        Using Responder("OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Assert.Single(Mensagens)
        Assert.Empty(Ler("SELECT * FROM tabfilial", "FOLHAnnn"))
        wTela.txtCNPJ.Text = "000262"
        Mensagens.Clear()
        Using Responder("OK", "OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Dim wFilial = Linha("SELECT * FROM tabfilial", "FOLHAnnn")
        Assert.Equal("000262|PADARIA FILIAL CENTRO|RUA DIREITA|200|902|901|SP|A", String.Join("|", {"cnpj", "nome", "endereco", "numero", "bairro", "cidade", "estado", "situacao"}.Select(Function(c) CStr(wFilial(c)))))
        Assert.Single(Ler("SELECT * FROM tabreg WHERE op1 = 34 AND op2 = 262", "FOLHAnnn"))
        Assert.Single(Ler("SELECT * FROM tabesocial WHERE layout = '1005'", "FOLHAnnn"))
    End Sub
    ' 1-7-I: an account of the accounting integration with its code and name is written (tabreg
    ' 104) and listed; an empty Gravar is refused and writes nothing.
    <Fact>
    Public Sub Conta_contabil_incluida_pelo_menu_1_7_I()
        Call Parametros(7, "GESTOR")
        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_TabAuxiliares_IntegracaoContabil)
        Dim wTela = Declara.FrmContabilx
        Assert.True(wTela.Visible)
        wTela.Menu_ContaContabil_INC.PerformClick()
        Using Responder("OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Assert.Contains("Código da Conta Contábil", Mensagens.Single())
        Assert.Empty(Ler("SELECT * FROM tabreg WHERE op1 = 104", "FOLHAnnn"))
        wTela.txtCodigoConta.Text = "3.1.01"
        wTela.txtNomeConta.Text = "SALARIOS"
        Mensagens.Clear()
        Using Responder("OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Assert.Empty(Mensagens)
        Dim wConta = Linha("SELECT * FROM tabreg WHERE op1 = 104", "FOLHAnnn")
        Assert.Equal("3.1.01|SALARIOS", wConta("campotxt24") & "|" & RTrim(wConta("comentario")))
        Assert.StartsWith("3.1.01", wTela.ListContas.Items(0).ToString())
    End Sub
    ' 1-9-1: a user with name, login, password and group (the date limit left empty; without a
    ' password the check refuses it) is written, and the login window lets the new user in.
    <Fact>
    Public Sub Usuario_incluido_pelo_menu_1_9_1_entra_no_programa()
        Gravar("INSERT INTO tabgrupousu (acesso, situacao, nome, menu_codigo) VALUES (2, 'A', 'CONSULTA', '6-1-1       ')", "tabgrupousu", "folhafix")
        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_Usuarios_Usuarios)
        Dim wTela = Declara.FrmUSUx
        Assert.True(wTela.Visible)
        wTela.txtNome.Text = "MARIA DO RH"
        wTela.txtLogin.Text = "MARIA"
        wTela.cmdGrupo.PerformClick()
        Marcar_e_Confirmar("000001")
        Assert.Equal("000001 - ADMINISTRADORES", wTela.lblGrupo2.Text)
        ' The list of groups leaves the group of the user logged in as it was.
        Assert.Equal("9999", Declara.xRow_gUSU("menu_codigo"))
        Using Responder("OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Assert.Contains("Senha do Usuário", Mensagens.Single())
        wTela.txtSenha.Text = "1234"
        Mensagens.Clear()
        Using Responder("OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Assert.Empty(Mensagens)
        Dim wUsuario = Linha("SELECT * FROM tabusuario WHERE login = 'MARIA'", "folhafix")
        Assert.Equal("MARIA DO RH|1234|1|0|A", String.Join("|", {"nome", "senha", "grupo", "datalimite", "situacao"}.Select(Function(c) CStr(wUsuario(c)))))

        ' The login window (a base without company, so it stops at the first-company setup
        ' instead of the main menu's expiry check).
        Gravar("DELETE FROM tabempresas", "tabempresas", "folhafix")
        Dim wLogin As New Frm000u
        wLogin.Show()
        wLogin.txtUsuario.Text = "maria"
        wLogin.txtSenha.Text = "1234"
        Using Responder("Sim", "OK")
            wLogin.cmdOK.PerformClick()
        End Using
        Declara.Implantando = 0
        Assert.Equal("MARIA DO RH", Declara.xRow_USU("nome"))
        Assert.Equal("ADMINISTRADORES", Declara.xRow_gUSU("nome"))
    End Sub
    ' 1-E-2: a new company whose address gets a new city and neighbourhood from the address screen
    ' (Nova Cidade / Novo Bairro include them in the tables and bring them back); Gravar is refused
    ' while its e-Social screen is not opened (10274, as after a login, not the 1-E-1's screen taken)
    ' and while the neighbourhood is not chosen; the company is written as 0002, its matriz in its own
    ' base, and the company open in the menu stays 0001 (1-E-1 then alters that one). Its Dados
    ' Iniciais not yet opened, Gravar asks for them (2200), not taking 0001's that 1-E-1 filled; a
    ' 1-E-2 cancelled leaves the session on 0001.
    <Fact>
    Public Sub Empresa_nova_com_cidade_e_bairro_novos_pelo_menu_1_E_2()
        Call Parametros(0, "")
        ' A 1-E-1 with its e-Social screen opened before, in the same session, filled from the company's row.
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, campotxt16, campotxt24, comentario) VALUES (0, 101, 1, '20200101', '99-206-2-0-00001', 'NÃO', 'NÃO')", "tabreg", "FOLHAnnn")
        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_Empresas_Alterar)
        Using Responder("OK", "OK")
            Declara.FrmEmpx.Menu_Empresas_ESocial.PerformClick()
            Declara.FrmEmpESocialx.cmdVoltarcomTeste.PerformClick()
        End Using
        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_Empresas_Incluir)
        Dim wEmp = Declara.FrmEmpx
        Assert.True(wEmp.Visible)
        Using Responder("OK")
            wEmp.cmdGravar.PerformClick()
        End Using
        Assert.Contains("Razão Social", Mensagens.Last())
        Assert.Empty(Ler("SELECT * FROM tabempresas WHERE codigo = 2", "folhafix"))
        Assert.Empty(wEmp.ListDadosI.Items)
        wEmp.chkFiliais.Checked = True
        wEmp.chkCC.Checked = True
        wEmp.chkTomador.Checked = True
        Using Responder("OK", "OK", "OK")
            wEmp.Menu_Empresas_DadosIniciais.PerformClick()
            With Declara.FrmEmpDadosIniciaisx
                .txtNome.Text = "CONFEITARIA NOVA LTDA"
                .txtInscricao.Text = "11444777000161"
                .txtNomeFantasia.Text = "CONFEITARIA"
                .txtCNAE.Text = "1091102"
                .ListMes.SelectedIndex = 4
                .txtDataAbertura.Text = "01012020"
                .cmdVoltarcomTeste.PerformClick()
            End With
        End Using
        Declara.FrmEmpRespx.txtRespEmp_Nome.Text = "JOSE DA SILVA"
        Declara.FrmEmpRespx.txtRespEmp_CPF.Text = "52998224725"
        Declara.FrmEmpINSS2x.txtCodigoFPAS.Text = "515"
        Declara.FrmEmpINSS2x.txtCodPag.Text = "2100"

        wEmp.Menu_Empresas_Endereco.PerformClick()
        Dim wEndereco = Declara.FrmEnderecox
        wEndereco.txtEndereco.Text = "RUA NOVA"
        wEndereco.txtNumero.Text = "5"
        wEndereco.txtUF.Text = "SP"
        wEndereco.txtCEP.Text = "01001000"
        wEndereco.cmdCidade.PerformClick()
        Dim wTabela = Declara.FrmTABTABx
        Assert.True(wTabela.Visible And wTabela.cmdGravar.Visible)
        wTabela.txtTAB1.Text = "3509502"
        wTabela.txtTAB2.Text = "CAMPINAS"
        Using Responder("OK")
            wTabela.cmdGravar.PerformClick()
        End Using
        Assert.True(wEndereco.Visible)
        Assert.Matches("^\d{6} - CAMPINAS", wEndereco.lblCidade1.Text)
        Using Responder("OK")
            wEmp.cmdGravar.PerformClick()
        End Using
        Assert.Contains("10274", Mensagens.Last())
        Using Responder("OK", "OK")
            wEmp.Menu_Empresas_ESocial.PerformClick()
            With Declara.FrmEmpESocialx
                .txtDataInfo.Text = "01012020"
                .lblEsocial_Tab08_ClassTrib2.Text = "99 - PESSOAS JURIDICAS EM GERAL"
                .lblEsocial_Tabela_Natureza_Juridica2.Text = "206-2 - SOCIEDADE EMPRESARIA LIMITADA"
                .cmdVoltarcomTeste.PerformClick()
            End With
            wEmp.cmdGravar.PerformClick()
        End Using
        Assert.Contains("Bairro", Mensagens.Last())
        wEndereco.cmdBairro.PerformClick()
        wTabela.txtTAB2.Text = "CAMBUI"
        Using Responder("OK")
            wTabela.cmdGravar.PerformClick()
        End Using
        Assert.Matches("^\d{6} - CAMBUI", wEndereco.lblBairro1.Text)
        Dim wBairro = Linha("SELECT * FROM tabtab WHERE tabela = 2", "folhafix")
        Assert.Equal(Mid(wEndereco.lblCidade1.Text, 1, 6), CStr(wBairro("codigo")))

        Using Responder("OK", "OK", "OK")
            wEmp.cmdGravar.PerformClick()
        End Using
        Dim wNova = Linha("SELECT * FROM tabempresas WHERE codigo = 2", "folhafix")
        Assert.Equal("CONFEITARIA NOVA LTDA|RUA NOVA", wNova("razaosocial") & "|" & wNova("endereco"))
        Assert.Equal(CInt(wBairro("acesso")), CInt(wNova("bairro")))
        Assert.Equal("0001", Declara.Empresa_Codigo)
        Assert.Equal("F999999_0001", Declara.NomeBaseFOLHA)
        Assert.Empty(Ler("SELECT * FROM tabfilial", "FOLHAnnn"))
        Declara.NomeBaseFOLHA = "F999999_0002"
        Assert.Equal("MATRIZ", Linha("SELECT * FROM tabfilial", "FOLHAnnn")("nome"))
        ' Its eSocial row (tabreg 101/1) with the environment the screen showed, 1 (production).
        Assert.Equal("99-206-2-0-00001", Linha("SELECT * FROM tabreg WHERE op1 = 101 AND op2 = 1", "FOLHAnnn")("campotxt16"))
        Declara.NomeBaseFOLHA = "F999999_0001"

        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_Empresas_Alterar)
        Assert.StartsWith("0001 - PADARIA EXEMPLO", wEmp.lblNumeroEmp.Text)

        ' Its "Tem Filiais / Centros de Custo / Tomadores" are its parameters 1, 2 and 4 when it is
        ' opened (the open company's stay "N").
        Assert.Equal("NNNN", String.Concat(Enumerable.Range(1, 4).Select(Function(c) Declara.mPara1(c))))
        Declara.Empresa_Codigo = "0002"
        Call SR_Leitura.Leitura_TabParaT(0)
        Assert.Equal("SSNS", String.Concat(Enumerable.Range(1, 4).Select(Function(c) Declara.mPara1(c))))
        Declara.Empresa_Codigo = "0001"

        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_Empresas_Incluir)
        Assert.Equal("000003", Declara.Empresa_Codigo)
        Declara.FrmEmpx.cmdVoltar.PerformClick()
        Assert.Equal("0001", Declara.Empresa_Codigo)
    End Sub
    ' 1-7-3: with the company's parameter 2 "S" the cost centres open; the lotação type is chosen in
    ' the list of eSocial table 10 and comes back to FrmCC, whose Gravar writes it.
    <Fact>
    Public Sub Centro_de_custo_com_tipo_de_lotacao_da_lista_pelo_menu_1_7_3()
        Declara.ELeSocial(10) = 0
        Call Parametros(2, "S")
        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_TabAuxiliares_CentroCusto)
        Dim wTela = Declara.FrmCCx
        Assert.True(wTela.Visible)
        wTela.Menu_CC_INC.PerformClick()
        wTela.txtCodigo.Text = "OBRA1"
        wTela.txtNome.Text = "OBRA DO CENTRO"
        Clicar(wTela.lblEsocial_Tab10_TipoLotacao2)
        Marcar_e_Confirmar("04 - ")
        Assert.True(wTela.Visible)
        Assert.StartsWith("04 - PESSOA JURIDICA", wTela.lblEsocial_Tab10_TipoLotacao2.Text)
        Using Responder("OK", "OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Dim wCC = Linha("SELECT * FROM tabcc WHERE codigo = 'OBRA1'", "FOLHAnnn")
        Assert.Equal("OBRA DO CENTRO|04", wCC("nome") & "|" & wCC("esocial_tablotacao"))
    End Sub

    ' 1-7-T: with the company's parameter 4 "S" the service takers open; one included with its
    ' address keeps the neighbourhood chosen, and a new session's 1-7-T lists it.
    <Fact>
    Public Sub Tomador_incluido_com_bairro_pelo_menu_1_7_T()
        Gravar("INSERT INTO tabtab (acesso, tabela, situacao, codigo, nome) VALUES (901, 1, 'A', '3550308', 'SAO PAULO')", "tabtab", "folhafix")
        Gravar("INSERT INTO tabtab (acesso, tabela, situacao, codigo, nome) VALUES (902, 2, 'A', '000901', 'CENTRO')", "tabtab", "folhafix")
        Call Parametros(4, "S")
        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_TabAuxiliares_Tomador)
        Dim wTela = Declara.FrmTomax
        Assert.True(wTela.Visible)
        wTela.cmdIncluir.PerformClick()
        wTela.txtCNPJ.Text = "11.444.777/0001-61"
        wTela.txtNome.Text = "CONSTRUTORA ALFA"
        wTela.cmdEndereco.PerformClick()
        Dim wEndereco = Declara.FrmEnderecox
        wEndereco.txtEndereco.Text = "AV BRASIL"
        wEndereco.txtNumero.Text = "900"
        wEndereco.lblBairro1.Text = "000902 - CENTRO"
        wEndereco.lblCidade1.Text = "000901 - SAO PAULO"
        wEndereco.txtUF.Text = "SP"
        wEndereco.txtCEP.Text = "01002000"
        wEndereco.cmdVoltar.PerformClick()
        Using Responder("OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Dim wToma = Linha("SELECT * FROM tabtoma", "folhafix")
        Assert.Equal("11444777000161|CONSTRUTORA ALFA|AV BRASIL|902|901", String.Join("|", {"cnpj", "nome", "endereco", "bairro", "cidade"}.Select(Function(c) CStr(wToma(c)))))
        ' A new session: no tomadores read yet, as the program starts.
        Declara.ELToma = 0
        Call Abrir_Menu_Principal()
        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_TabAuxiliares_Tomador)
        Assert.StartsWith("11444777000161 - CONSTRUTORA ALFA", String.Join("|", wTela.ListToma.Items.Cast(Of Object)))
    End Sub
    ' 1-7-P: the company's paying bank chosen among the banks, its agency and account typed (the
    ' convênio left empty), written as tabreg 25 of that bank.
    <Fact>
    Public Sub Banco_pagador_gravado_pelo_menu_1_7_P()
        Declara.ELBanco = 0
        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_TabAuxiliares_BancoPagador)
        Clicar_na_Lista("341")
        Dim wTela = Declara.FrmBancox
        Assert.True(wTela.Visible)
        Assert.StartsWith("341 - ITAU", wTela.lblBanco2.Text)
        Assert.True(wTela.cmdGravar.Visible)
        wTela.txtAgencia.Text = "1234"
        wTela.txtAgenciaDV.Text = "5"
        wTela.txtConta.Text = "56789"
        wTela.txtContaDAC.Text = "0"
        wTela.ListTipoConta.SetItemChecked(0, True)
        Using Responder("OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Dim wConta = Linha("SELECT * FROM tabreg WHERE op1 = 25", "FOLHAnnn")
        Assert.Equal(341, CInt(wConta("op2")))
        ' Bank, agency and its digit; account type, account and its digit (the fixed columns of the line).
        Assert.Equal("341  1234 5|1        56789 0", CStr(wConta("campotxt16")) & "|" & RTrim(CStr(wConta("campotxt24"))))
        Assert.False(wTela.Visible)
    End Sub
    ' 1-6-5: the ten complements are pre-recorded as RESERVADO, so a new one is refused; Alterar
    ' names one of them.
    <Fact>
    Public Sub Complemento_de_verba_alterado_pelo_menu_1_6_5()
        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_Verbas_Complemento)
        Dim wTela = Declara.FrmTABTABx
        Using Responder("OK")
            wTela.Menu_FrmTab_Inclusao.PerformClick()
        End Using
        Assert.Contains("RESERVADO", Mensagens.Single())
        Dim wComplemento = Linha("SELECT * FROM tabtab WHERE tabela = 8 AND codigo = '000002'", "folhafix")
        wTela.Menu_FrmTab_Alterar.PerformClick()
        Clicar_na_Lista(Format(CInt(wComplemento("acesso")), "000000"))
        Assert.Equal("RESERVADO", wTela.txtTAB2.Text)
        wTela.txtTAB2.Text = "NOTURNO"
        Using Responder("OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Assert.Equal("NOTURNO", Linha("SELECT * FROM tabtab WHERE tabela = 8 AND codigo = '000002'", "folhafix")("nome"))
        Assert.Equal("RESERVADO", Linha("SELECT * FROM tabtab WHERE tabela = 8 AND codigo = '000001'", "folhafix")("nome"))
    End Sub
    ' A complement included past the ten pre-recorded (the screen as Incluir leaves it for the
    ' other tables) takes the code after the highest, one each.
    <Fact>
    Public Sub Complementos_de_verba_incluidos_tomam_codigos_seguidos()
        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_Verbas_Complemento)
        Dim wTela = Declara.FrmTABTABx
        wTela.cmdGravar.Visible = True
        For Each wNome In {"NOTURNO", "EXTRA"}
            Declara.Opcao = "TABTAB_INC" : Declara.Acesso_TABTAB = 0
            wTela.txtTAB2.Text = wNome
            Using Responder("OK")
                wTela.cmdGravar.PerformClick()
            End Using
        Next
        Assert.Equal({"000011", "000012"}, Ler("SELECT * FROM tabtab WHERE tabela = 8 AND codigo > '000010' ORDER BY acesso", "folhafix").Select(Function(r) RTrim(CStr(r("codigo")))).ToArray())
    End Sub
    ' 1-9-2: a group with the menus chosen in the list of menus (tabtabx 514) is written; a user of
    ' that group opens those menus and is refused the others (GrupoUsuario_Menu_Liberado). The
    ' group is then deactivated.
    <Fact>
    Public Sub Grupo_de_usuarios_com_seus_menus_pelo_menu_1_9_2()
        Declara.ELtabtabx_514_Menu = 0
        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_Usuarios_GrupoUsu)
        Dim wTela = Declara.FrmGrupoUSUx
        wTela.Menu_GrupoUSU_INC.PerformClick()
        wTela.txtNome.Text = "RECURSOS HUMANOS"
        Using Responder("OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Assert.Contains("Menu Liberado", Mensagens.Single())
        wTela.cmdMenu.PerformClick()
        Clicar_na_Lista("1-9-1", "1-6-4")
        Assert.Equal({"1-6-4", "1-9-1"}, wTela.ListMenu.Items.Cast(Of String).ToArray())
        Using Responder("OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Dim wGrupo = Linha("SELECT * FROM tabgrupousu WHERE nome = 'RECURSOS HUMANOS'", "folhafix")
        Assert.Equal("1-6-4       1-9-1", RTrim(wGrupo("menu_codigo")))

        Dim wAdministradores = Declara.xRow_gUSU
        Declara.xRow_gUSU = wGrupo
        Mensagens.Clear()
        Using Responder("OK")
            Declara.Frm200x.Menu_Cadastro_Verbas_Cadastramento.PerformClick()
        End Using
        Assert.Contains("NÃO LIBERADA", Mensagens.Single())
        Assert.False(Declara.FrmVerba0x.Visible)
        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_Usuarios_Usuarios)
        Assert.True(Declara.FrmUSUx.Visible)
        Declara.FrmUSUx.Hide()
        Declara.xRow_gUSU = wAdministradores

        wTela.Menu_GrupoUSU_DES.PerformClick()
        Using Responder("OK")
            Marcar_e_Confirmar(Format(CInt(wGrupo("acesso")), "000000"))
        End Using
        Assert.Equal("D", Linha("SELECT * FROM tabgrupousu WHERE nome = 'RECURSOS HUMANOS'", "folhafix")("situacao"))
    End Sub
    ' 1-E-4: the companies of the client listed in the print window and printed.
    <Fact>
    Public Sub Listagem_das_empresas_pelo_menu_1_E_4()
        Gravar("INSERT INTO tabempresas (codigo, razaosocial, nomefantasia, cnpj_tipo, cnpj, folhaatual, folhatipo, folhaseq) VALUES (2, 'CONFEITARIA DOIS LTDA', 'CONFEITARIA', '1', '11444777000161', 202403, 'N', 1)", "tabempresas", "folhafix")
        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_Empresas_Listagem)
        Assert.True(Declara.FrmPRINTx.Visible)
        Dim wPDF = Imprimir_em_PDF()
        Assert.Matches("0001 +PADARIA EXEMPLO LTDA +PADARIA EXEMPLO +11222333000181", wPDF)
        Assert.Matches("0002 +CONFEITARIA DOIS LTDA", wPDF)
        Assert.Equal("0001", Declara.Empresa_Codigo)
    End Sub
    ' 1-7-4: the função chosen in Alterar's list comes to the screen and its change is written;
    ' one ticked is deactivated, and Reativar's list (the deactivated ones) reactivates it. One
    ' included keeps the salary typed.
    <Fact>
    Public Sub Funcao_alterada_desativada_e_reativada_pelo_menu_1_7_4()
        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_TabAuxiliares_Funcao)
        Dim wTela = Declara.FrmFuncaox
        wTela.Menu_Funcao_ALT.PerformClick()
        Clicar_na_Lista("000002")
        Assert.Equal("PADEIRO|848305", wTela.txtNome.Text & "|" & wTela.txtCBO.Text)
        wTela.txtNome.Text = "PADEIRO CONFEITEIRO"
        Using Responder("OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Assert.Equal("PADEIRO CONFEITEIRO", Linha("SELECT * FROM tabfuncao WHERE acesso = 2", "folhafix")("nome"))

        wTela.Menu_Funcao_DES.PerformClick()
        Using Responder("OK")
            Clicar_na_Lista("000001")
        End Using
        Assert.Equal("D|A", String.Join("|", Ler("SELECT * FROM tabfuncao ORDER BY acesso", "folhafix").Select(Function(r) CStr(r("situacao")))))
        wTela.Menu_Funcao_REA.PerformClick()
        Assert.Equal(1, Declara.FrmListx.ListSele.Items.Count)
        Using Responder("OK")
            Clicar_na_Lista("000001")
        End Using
        Assert.Equal("A", Linha("SELECT * FROM tabfuncao WHERE acesso = 1", "folhafix")("situacao"))

        wTela.Menu_Funcao_INC.PerformClick()
        wTela.txtNome.Text = "CONFEITEIRO"
        wTela.txtCBO.Text = "848310"
        wTela.txtSalario.Text = "2.500,00"
        Using Responder("OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Assert.Equal(250000.0, CDbl(Linha("SELECT * FROM tabfuncao WHERE nome = 'CONFEITEIRO'", "folhafix")("salario")))
    End Sub

    ' 1-7-3: likewise for the cost centres, by their code.
    <Fact>
    Public Sub Centro_de_custo_alterado_desativado_e_reativado_pelo_menu_1_7_3()
        Gravar("INSERT INTO tabcc (situacao, codigo, nome, esocial_tablotacao) VALUES ('A', 'ADM', 'ADMINISTRACAO', '01')", "tabcc", "FOLHAnnn")
        Gravar("INSERT INTO tabcc (situacao, codigo, nome, esocial_tablotacao) VALUES ('A', 'PROD', 'PRODUCAO', '01')", "tabcc", "FOLHAnnn")
        Call Parametros(2, "S")
        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_TabAuxiliares_CentroCusto)
        Dim wTela = Declara.FrmCCx
        wTela.Menu_CC_ALT.PerformClick()
        Clicar_na_Lista("PROD")
        Assert.Equal("PROD|PRODUCAO", wTela.txtCodigo.Text & "|" & wTela.txtNome.Text)
        wTela.txtNome.Text = "PRODUCAO FABRIL"
        Using Responder("OK", "OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Assert.Equal("PRODUCAO FABRIL|01", String.Join("|", Linha("SELECT * FROM tabcc WHERE codigo = 'PROD'", "FOLHAnnn").ItemArray.Where(Function(c) {"PRODUCAO FABRIL", "01"}.Contains(CStr(c)))))

        wTela.Menu_CC_DES.PerformClick()
        Using Responder("OK")
            Clicar_na_Lista("ADM")
        End Using
        Assert.Equal("D", Linha("SELECT * FROM tabcc WHERE codigo = 'ADM'", "FOLHAnnn")("situacao"))
        wTela.Menu_CC_REA.PerformClick()
        Assert.Equal(1, Declara.FrmListx.ListSele.Items.Count)
        Using Responder("OK")
            Clicar_na_Lista("ADM")
        End Using
        Assert.Equal("A", Linha("SELECT * FROM tabcc WHERE codigo = 'ADM'", "FOLHAnnn")("situacao"))
    End Sub

    ' 1-7-2 from the start (no list left chosen): the branch chosen comes to the screen with its
    ' address, its change is written; Desativar and Reativar show the branch chosen for Gravar.
    <Fact>
    Public Sub Filial_alterada_desativada_e_reativada_pelo_menu_1_7_2()
        Gravar("INSERT INTO tabtab (acesso, tabela, situacao, codigo, nome) VALUES (901, 1, 'A', '3550308', 'SAO PAULO')", "tabtab", "folhafix")
        Gravar("INSERT INTO tabtab (acesso, tabela, situacao, codigo, nome) VALUES (902, 2, 'A', '000901', 'CENTRO')", "tabtab", "folhafix")
        Gravar("INSERT INTO tabfilial (situacao, empresa, cnpj, nome, endereco, numero, complemento, bairro, cidade, estado, cep) VALUES ('A', 0, '000262', 'FILIAL CENTRO', 'RUA DIREITA', '200', ' ', '902', '901', 'SP', '01002000')", "tabfilial", "FOLHAnnn")
        Declara.mParaForm(41) = ""
        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_TabAuxiliares_Filial)
        Dim wTela = Declara.FrmFilialx
        wTela.Menu_FILIAL_ALT.PerformClick()
        Clicar_na_Lista("000262")
        Assert.Equal("FILIAL CENTRO", wTela.txtNome.Text)
        Assert.StartsWith("000902 - CENTRO", Declara.FrmEnderecox.lblBairro1.Text)
        wTela.txtNome.Text = "FILIAL DO CENTRO"
        Using Responder("OK", "OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Dim wFilial = Linha("SELECT * FROM tabfilial", "FOLHAnnn")
        Assert.Equal("FILIAL DO CENTRO|902|901", wFilial("nome") & "|" & wFilial("bairro") & "|" & wFilial("cidade"))
        Assert.StartsWith("A=", CStr(Linha("SELECT * FROM tabesocial WHERE layout = '1005'", "FOLHAnnn")("resultado")))

        wTela.Menu_FILIAL_DES.PerformClick()
        Clicar_na_Lista("000262")
        Using Responder("OK", "OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Assert.Equal("D", Linha("SELECT * FROM tabfilial", "FOLHAnnn")("situacao"))
        wTela.Menu_FILIAL_REA.PerformClick()
        Clicar_na_Lista("000262")
        Using Responder("OK", "OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Assert.Equal("A", Linha("SELECT * FROM tabfilial", "FOLHAnnn")("situacao"))
    End Sub

    ' 1-7-2 (two cities, none chosen for it): a branch without its address is refused (the
    ' neighbourhood and city still to be chosen); its CNPJ ending typed with punctuation is written as its 6 digits, FAP record too.
    <Fact>
    Public Sub Filial_com_cnpj_pontuado_e_sem_endereco_pelo_menu_1_7_2()
        Gravar("INSERT INTO tabtab (acesso, tabela, situacao, codigo, nome) VALUES (901, 1, 'A', '3550308', 'SAO PAULO')", "tabtab", "folhafix")
        Gravar("INSERT INTO tabtab (acesso, tabela, situacao, codigo, nome) VALUES (902, 2, 'A', '000901', 'CENTRO')", "tabtab", "folhafix")
        Gravar("INSERT INTO tabtab (acesso, tabela, situacao, codigo, nome) VALUES (903, 1, 'A', '3509502', 'CAMPINAS')", "tabtab", "folhafix")
        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_TabAuxiliares_Filial)
        Dim wTela = Declara.FrmFilialx
        wTela.Menu_FILIAL_INC.PerformClick()
        wTela.txtCNPJ.Text = "0002-62"
        wTela.txtNome.Text = "PADARIA FILIAL CENTRO"
        Using Responder("OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Assert.Contains("Endereço da Filial", Mensagens.Single())
        Assert.Empty(Ler("SELECT * FROM tabfilial", "FOLHAnnn"))
        wTela.cmdEndereco.PerformClick()
        Dim wEndereco = Declara.FrmEnderecox
        wEndereco.txtEndereco.Text = "RUA DIREITA"
        wEndereco.txtNumero.Text = "200"
        wEndereco.lblBairro1.Text = "000902 - CENTRO"
        wEndereco.lblCidade1.Text = "000901 - SAO PAULO"
        wEndereco.txtUF.Text = "SP"
        wEndereco.txtCEP.Text = "01002000"
        wEndereco.cmdVoltar.PerformClick()
        Mensagens.Clear()
        Using Responder("OK", "OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Dim wFilial = Linha("SELECT * FROM tabfilial", "FOLHAnnn")
        Assert.Equal("000262|902|901", wFilial("cnpj") & "|" & wFilial("bairro") & "|" & wFilial("cidade"))
        Assert.Single(Ler("SELECT * FROM tabreg WHERE op1 = 34 AND op2 = 262", "FOLHAnnn"))
    End Sub

    ' 1-7-2-5: each branch's listing line names its own city and neighbourhood, after the address
    ' screen's list of neighbourhoods (TabTab 2 and its city) was used.
    <Fact>
    Public Sub Listagem_das_filiais_com_suas_cidades_pelo_menu_1_7_2()
        Gravar("INSERT INTO tabtab (acesso, tabela, situacao, codigo, nome) VALUES (901, 1, 'A', '3550308', 'SAO PAULO')", "tabtab", "folhafix")
        Gravar("INSERT INTO tabtab (acesso, tabela, situacao, codigo, nome) VALUES (902, 2, 'A', '000901', 'CENTRO')", "tabtab", "folhafix")
        Gravar("INSERT INTO tabtab (acesso, tabela, situacao, codigo, nome) VALUES (903, 1, 'A', '3509502', 'CAMPINAS')", "tabtab", "folhafix")
        Gravar("INSERT INTO tabtab (acesso, tabela, situacao, codigo, nome) VALUES (904, 2, 'A', '000903', 'CAMBUI')", "tabtab", "folhafix")
        Gravar("INSERT INTO tabfilial (situacao, empresa, cnpj, nome, endereco, numero, complemento, bairro, cidade, estado, cep) VALUES ('A', 0, '000262', 'FILIAL CENTRO', 'RUA DIREITA', '200', ' ', '902', '901', 'SP', '01002000')", "tabfilial", "FOLHAnnn")
        Gravar("INSERT INTO tabfilial (situacao, empresa, cnpj, nome, endereco, numero, complemento, bairro, cidade, estado, cep) VALUES ('A', 0, '000343', 'FILIAL CAMPINAS', 'AV NORTE SUL', '50', ' ', '904', '903', 'SP', '13025000')", "tabfilial", "FOLHAnnn")
        Declara.TabTab = 2 : Declara.Acesso_TABTAB_Cidade = 901
        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_TabAuxiliares_Filial)
        Declara.FrmFilialx.Menu_FILIAL_Lista.PerformClick()
        Dim wLinhas = Declara.FrmPRINTx.ListPrint.Items.Cast(Of String).ToList()
        Assert.Contains(wLinhas, Function(l) l.Contains("RUA DIREITA") And l.Contains("CENTRO") And l.Contains("SAO PAULO"))
        Assert.Contains(wLinhas, Function(l) l.Contains("AV NORTE SUL") And l.Contains("CAMBUI") And l.Contains("CAMPINAS"))
    End Sub

    ' 1-7-8: the holiday chosen comes to the screen (date and the rest of its row) and its new
    ' date is written; one ticked is deactivated and reactivated from the feriados' lists.
    <Fact>
    Public Sub Feriado_alterado_desativado_e_reativado_pelo_menu_1_7_8()
        Gravar("INSERT INTO tabtab (acesso, tabela, situacao, codigo, nome) VALUES (911, 6, 'A', '0', '99991225-000000')", "tabtab", "folhafix")
        Gravar("INSERT INTO tabtab (acesso, tabela, situacao, codigo, nome) VALUES (912, 6, 'A', '0', '20240329-000000')", "tabtab", "folhafix")
        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_TabAuxiliares_Feriados)
        Dim wTela = Declara.FrmFeriadox
        wTela.Menu_FrmFeriado_Alterar.PerformClick()
        Clicar_na_Lista("000912")
        Assert.Equal("29032024", wTela.txtData.Text)
        Assert.False(wTela.chkTipoData.Checked)
        wTela.txtData.Text = "28032024"
        Using Responder("OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Assert.Equal("20240328-000000", Linha("SELECT * FROM tabtab WHERE acesso = 912", "folhafix")("nome"))
        Declara.FrmListx.Hide()

        wTela.Menu_FrmFeriado_Desativar.PerformClick()
        Using Responder("OK")
            Clicar_na_Lista("000911")
        End Using
        Assert.Equal("D", Linha("SELECT * FROM tabtab WHERE acesso = 911", "folhafix")("situacao"))
        Assert.True(wTela.Visible)
        wTela.Menu_FrmFeriado_Reativar.PerformClick()
        Assert.Equal(1, Declara.FrmListx.ListSele.Items.Count)
        Using Responder("OK")
            Clicar_na_Lista("000911")
        End Using
        Assert.Equal("A", Linha("SELECT * FROM tabtab WHERE acesso = 911", "folhafix")("situacao"))
    End Sub

    ' 1-7-F: the band chosen in Alterar 1 a 1 comes to the screen and its new value is written;
    ' the bands ticked are deactivated (tabreg motivo 1) and leave the list of the active ones;
    ' Reativar lists only them and reactivates the one ticked; the listing names the deactivated.
    <Fact>
    Public Sub Faixas_salariais_alteradas_desativadas_e_reativadas_pelo_menu_1_7_F()
        Gravar("INSERT INTO tabreg (registro, op1, op2, campotxt16, campotxt24, ref1, motivo) VALUES (0, 4, 1, 'F01', 'FAIXA UM', 250000, 0)", "tabreg", "FOLHAnnn")
        Gravar("INSERT INTO tabreg (registro, op1, op2, campotxt16, campotxt24, ref1, motivo) VALUES (0, 4, 1, 'F02', 'FAIXA DOIS', 300000, 0)", "tabreg", "FOLHAnnn")
        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_TabAuxiliares_FaixasSalariais)
        Dim wTela = Declara.FrmFaixaSalx
        wTela.Menu_FrmFaixaSal_Alterar_1a1.PerformClick()
        Clicar_na_Lista("F02")
        Assert.Equal("F02|FAIXA DOIS|3.000,00", wTela.txtFaixaSal_Codigo.Text & "|" & wTela.txtFaixaSal_Nome.Text & "|" & wTela.txtFaixaSal_Valor.Text)
        wTela.txtFaixaSal_Valor.Text = "3.200,00"
        Using Responder("OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Assert.Equal(320000, CInt(Linha("SELECT * FROM tabreg WHERE op1 = 4 AND campotxt16 = 'F02'", "FOLHAnnn")("ref1")))
        wTela.Menu_FrmFaixaSal_Desativar.PerformClick()
        Using Responder("OK")
            Clicar_na_Lista("F01", "F02")
        End Using
        Assert.Equal("1|1", String.Join("|", Ler("SELECT * FROM tabreg WHERE op1 = 4 ORDER BY campotxt16", "FOLHAnnn").Select(Function(r) CStr(r("motivo")))))
        wTela.Menu_FrmFaixaSal_Reativar.PerformClick()
        Assert.Equal(2, Declara.FrmListx.ListSele.Items.Count)
        Using Responder("OK")
            Clicar_na_Lista("F02")
        End Using
        Assert.Equal("1|0", String.Join("|", Ler("SELECT * FROM tabreg WHERE op1 = 4 ORDER BY campotxt16", "FOLHAnnn").Select(Function(r) CStr(r("motivo")))))
        wTela.Menu_FrmFaixaSal_Desativar.PerformClick()
        Assert.Equal({"F02"}, Declara.FrmListx.ListSele.Items.Cast(Of Object).Select(Function(x) RTrim(Left(x.ToString(), 6))).ToArray())
        Declara.FrmListx.Hide()
        wTela.Menu_FrmFaixaSal_Listagem.PerformClick()
        Assert.Contains(Declara.FrmPRINTx.ListPrint.Items.Cast(Of String), Function(l) l.StartsWith("F01") And l.EndsWith("Desativada"))
    End Sub
    ' 1-7-F Incluir: the value box left blank shows no amount of the band written before.
    <Fact>
    Public Sub Faixa_salarial_com_valor_em_branco_nao_toma_o_valor_anterior()
        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_TabAuxiliares_FaixasSalariais)
        Dim wTela = Declara.FrmFaixaSalx
        wTela.Menu_FrmFaixaSal_Incluir.PerformClick()
        wTela.txtFaixaSal_Codigo.Text = "F03" : wTela.txtFaixaSal_Nome.Text = "FAIXA TRES" : wTela.txtFaixaSal_Valor.Text = "1.500,00"
        wTela.cmdGravar.PerformClick()
        wTela.txtFaixaSal_Codigo.Text = "F04" : wTela.txtFaixaSal_Nome.Text = "FAIXA QUATRO"
        GetType(System.Windows.Forms.Control).GetMethod("OnLostFocus", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(wTela.txtFaixaSal_Valor, {EventArgs.Empty})
        Assert.Equal("0,00", wTela.txtFaixaSal_Valor.Text)
    End Sub

    ' 1-7-I from the start (no list left chosen): the account chosen in Alterar's list comes to the
    ' screen (its specific kind ticked) and is written back changed, still the net pay's account.
    <Fact>
    Public Sub Conta_contabil_alterada_pelo_menu_1_7_I()
        Call Parametros(7, "GESTOR")
        Gravar("INSERT INTO tabreg (registro, op1, op2, campotxt16, campotxt24, comentario, data1i, data2i, data2f) VALUES (0, 104, 10, 'HP1', '3.1.01', 'SALARIOS" & Space(32) & "FOLHA DO MES', '20240301', '0', '0')", "tabreg", "FOLHAnnn")
        Declara.mParaForm(41) = ""
        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_TabAuxiliares_IntegracaoContabil)
        Dim wTela = Declara.FrmContabilx
        wTela.Menu_ContaContabil_ALT.PerformClick()
        Clicar_na_Lista("3.1.01")
        Assert.Empty(Mensagens)
        Assert.Equal("SALARIOS|FOLHA DO MES|HP1", wTela.txtNomeConta.Text & "|" & wTela.txtHistorico.Text & "|" & wTela.txtHistPadrao.Text)
        Assert.True(wTela.chkLiquido.Checked)
        wTela.txtNomeConta.Text = "SALARIOS E ORDENADOS"
        Using Responder("OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Dim wConta = Linha("SELECT * FROM tabreg WHERE op1 = 104", "FOLHAnnn")
        Assert.Equal("3.1.01|10|SALARIOS E ORDENADOS", wConta("campotxt24") & "|" & wConta("op2") & "|" & RTrim(Mid(CStr(wConta("comentario")), 1, 40)))
    End Sub

    ' 1-7-6-5: each workplace's description printed under its own line.
    <Fact>
    Public Sub Listagem_dos_locais_de_trabalho_com_suas_descricoes_pelo_menu_1_7_6()
        Gravar("INSERT INTO tabtab (acesso, tabela, situacao, codigo, nome, textomemo) VALUES (921, 9, 'A', '0', 'LOJA CENTRO', '" & Space(20) & "ATENDIMENTO AO PUBLICO')", "tabtab", "folhafix")
        Gravar("INSERT INTO tabtab (acesso, tabela, situacao, codigo, nome, textomemo) VALUES (922, 9, 'A', '0', 'FABRICA', '" & Space(20) & "PRODUCAO DE PAES')", "tabtab", "folhafix")
        Call Parametros(3, "S")
        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_TabAuxiliares_LocalTrab)
        Declara.FrmTABTABx.Menu_FrmTab_Listagem.PerformClick()
        Dim wLinhas = Declara.FrmPRINTx.ListPrint.Items.Cast(Of String).ToList()
        For Each wLocal In {"000921|ATENDIMENTO AO PUBLICO", "000922|PRODUCAO DE PAES"}
            Dim i = wLinhas.FindIndex(Function(l) l.StartsWith(wLocal.Split("|"c)(0)))
            Assert.Contains("Descrição: " & wLocal.Split("|"c)(1), wLinhas(i + 1))
        Next
    End Sub
End Class
