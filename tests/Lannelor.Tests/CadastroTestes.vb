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
        Dim wFim = Now.AddSeconds(5)
        Do While Declara.Resposta = 10501 And Now < wFim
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
End Class
