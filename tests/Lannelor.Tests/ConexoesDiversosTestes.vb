''' <summary>
''' Conexões (menu 7), Diversos (menu 9) and the main menu's other buttons, each from the main menu
''' behind the start's checks, on the company of Empresa_com_Dois_Funcionarios with its payroll
''' calculated; the files are read back against the base, column by column.
''' </summary>
Public Class ConexoesDiversosTestes
    Implements IDisposable

    Private ReadOnly Menu As Frm200

    Public Sub New()
        Call Empresa_com_Dois_Funcionarios()
        Using Responder("OK", "OK", "OK")
            Call Calcular_Folha()
        End Using
        Declara.ERRO = ""
        Menu = Abrir_Menu_Principal()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Call Fechar_Telas()
    End Sub

    ''' <summary>Clicks a line of Frm400 (chk4nn).</summary>
    Private Shared Sub Linha(nLinha As Integer)
        Call Clicar(Declara.Frm400x.Controls.Find("chk" & nLinha, True)(0))
    End Sub

    ''' <summary>Types a value in FrmTexto and presses Enter.</summary>
    Private Shared Sub Digitar(wTexto As String)
        Declara.FrmTextox.txtTexto.Text = wTexto
        Call Tecla(Declara.FrmTextox, "txtTexto", ChrW(13))
        Call Esperar_Tela()
    End Sub

    Private Shared Function Campo(wLinha As String, wInicio As Integer, wFim As Integer) As String
        Return wLinha.Substring(wInicio - 1, wFim - wInicio + 1)
    End Function

    ' 7-2-1: line 13 takes the folder; the file holds the company and the two employees.
    <Fact>
    Public Sub SEFIP_pelo_menu_grava_o_arquivo_na_pasta_da_linha_13()
        Gravar("UPDATE tabcad SET pis = '1000000000' || registro", "tabcad", "FOLHAnnn")
        Menu.Menu_Conexoes_FGTSINSS_SEFIP.PerformClick()
        IO.Directory.CreateDirectory("C:\SEFIP\")
        Assert.True(Declara.Frm400x.chk413.Visible)
        Linha(413)
        Digitar("C:\SEFIP\")
        Assert.Equal("C:\SEFIP\", Declara.Frm400x.lbl413b.Text)
        Using Responder("OK", "OK", "OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Dim wLinhas() As String = IO.File.ReadAllLines("C:\SEFIP\SEFIP.RE")
        Assert.Equal("00", Campo(wLinhas(0), 1, 2))
        Assert.Equal("10111222333000181", Campo(wLinhas(1), 1, 17))
        Assert.Equal("ANA SOUZA".PadRight(70), Campo(wLinhas(2), 54, 123))
        Assert.Equal("000000000500000", Campo(wLinhas(2), 168, 182))
        Assert.Equal("BRUNO LIMA".PadRight(70), Campo(wLinhas(3), 54, 123))
        Assert.Equal("000000000213333", Campo(wLinhas(3), 168, 182))
        Assert.Equal("90", Campo(wLinhas(4), 1, 2))
    End Sub

    ' 9-2-4-F: the function changes (tabreg 1/1) of the employee chosen go; the other's stay, and
    ' so do his other records.
    <Fact>
    Public Sub Limpar_Eventos_Funcoes_apaga_os_registros_do_funcionario_escolhido()
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, ref1) VALUES (1, 202401, 1, 1, '20240101', 2)", "tabreg", "FOLHAnnn")
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, ref1) VALUES (1, 202401, 1, 11, '20240101', 3)", "tabreg", "FOLHAnnn")
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, ref1) VALUES (2, 202401, 1, 1, '20240101', 1)", "tabreg", "FOLHAnnn")
        Using Responder("OK")
            Menu.Menu_Diversos_Limpeza_Eventos_Funcoes.PerformClick()
        End Using
        Dim wLista = Declara.FrmRegSelx.ListRegs
        wLista.SetItemChecked(Enumerable.Range(0, wLista.Items.Count).First(Function(i) CStr(wLista.Items(i)).Contains("ANA SOUZA")), True)
        Using Responder("Sim", "OK", "OK")
            Declara.FrmRegSelx.cmdSelecao.PerformClick()
        End Using
        Call SR_Leitura.ACCESS_DATASET("SELECT registro, op2 FROM tabreg WHERE op1 = 1 ORDER BY registro, op2", "tabreg", "FOLHAnnn")
        Assert.Equal({"1/11", "2/1"}, Declara.xTabREG.Rows.Cast(Of DataRow).Select(Function(r) r("registro") & "/" & r("op2")).ToArray())
    End Sub

    ''' <summary>The file the job wrote under the literal name that begins with wInicio.</summary>
    Private Shared Function Arquivo_Gravado(wInicio As String) As String
        Return IO.Directory.GetFiles(".").Select(Function(f) IO.Path.GetFileName(f)).Single(Function(f) f.StartsWith(wInicio, StringComparison.OrdinalIgnoreCase))
    End Function

    ' 7-9-P: every employee (the first too) with his function and cost centre.
    <Fact>
    Public Sub PALAS_Cadastro_pelo_menu_grava_todos_os_funcionarios()
        Gravar("INSERT INTO tabcc (situacao, codigo, nome) VALUES ('A', 'ADM', 'ADMINISTRACAO')", "tabcc", "FOLHAnnn")
        Gravar("UPDATE tabcad SET centrocustow = 'ADM', pis = '1000000000' || registro, id_num = '12345', id_orgao = 'SSP'", "tabcad", "FOLHAnnn")
        Using Responder("OK")
            Menu.Menu_Conexoes_ESPECIAIS_PALAS_CAD.PerformClick()
        End Using
        Using Responder("OK", "OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Dim wLinhas() As String = IO.File.ReadAllLines(Arquivo_Gravado("c:\PALAS_LANNELOR\Q_F10_"))
        Assert.Equal({
            "ANA SOUZA".PadRight(40) & ";06/01/2020;000001;000001;" & "12345  SSP".PadRight(25) & ";" & "10000000001".PadRight(12) & ";" & "GERENTE".PadRight(40) & ";" & "ADMINISTRACAO".PadRight(40) & ";000001;;001",
            "BRUNO LIMA".PadRight(40) & ";01/08/2023;000002;000002;" & "12345  SSP".PadRight(25) & ";" & "10000000002".PadRight(12) & ";" & "PADEIRO".PadRight(40) & ";" & "ADMINISTRACAO".PadRight(40) & ";000002;;001"}, wLinhas)
    End Sub

    ' 7-9-I: an employee whose cost centre is not registered goes with the name blank.
    <Fact>
    Public Sub IndexMed_pelo_menu_grava_o_funcionario_sem_centro_de_custo()
        Gravar("UPDATE tabcad SET centrocustow = 'XYZ', sexo = 'F' WHERE registro = 1", "tabcad", "FOLHAnnn")
        Using Responder("OK")
            Menu.Menu_Conexoes_ESPECIAIS_INDEXMED.PerformClick()
        End Using
        Using Responder("OK", "OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Dim wLinhas() As String = IO.File.ReadAllLines(Arquivo_Gravado("c:\INDEXMED_LANNELOR\INDEXMED_F10_")).Where(Function(l) l <> "").ToArray()
        Assert.Equal(2, wLinhas.Length)
        Assert.Equal(Space(40) & ";142105    ;" & "GERENTE".PadRight(40) & ";10/05/1990;06/01/2020;" & Space(10) & ";F;000001;52998224725;A;", wLinhas(0))
    End Sub

    ''' <summary>Frm400's line 3: the employees ticked in FrmRegSel (by name) and its Final da Seleção.</summary>
    Private Shared Sub Escolher_Funcionarios(ParamArray wNomes() As String)
        Linha(403)
        Dim wLista = Declara.FrmRegSelx.ListRegs
        For z As Integer = 0 To wLista.Items.Count - 1
            wLista.SetItemChecked(z, wNomes.Any(Function(n) CStr(wLista.Items(z)).Contains(n)))
        Next
        Using Responder("OK")
            Declara.FrmRegSelx.cmdSelecao.PerformClick()
        End Using
    End Sub

    ' 7-9-6: ANA's last vacation (acquisition and enjoyment dates); BRUNO, who has none, is told
    ' and left out of the one file both go to.
    <Fact>
    Public Sub MEGA_Ferias_pelo_menu_exporta_as_ferias_registradas()
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, data1f, data2i, data2f, campotxt16) VALUES (1, 3, 1, '20240101', '20240130', '20220106', '20230105', '0')", "tabreg", "FOLHAnnn")
        Using Responder("OK")
            Menu.Menu_Conexoes_ESPECIAIS_MEGA_EXPORTACAO.PerformClick()
        End Using
        Escolher_Funcionarios("ANA SOUZA", "BRUNO LIMA")
        Using Responder("OK", "OK", "OK", "OK", "OK", "OK", "OK", "OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Assert.Contains(Mensagens, Function(m) m.Contains("SEM Registro de FERIAS: BRUNO LIMA"))
        Dim wLinhas() As String = IO.File.ReadAllLines(Arquivo_Gravado("\Lannelor_Mega\MELDETRA_MEGA_LANNELOR_CADASTRO_")).Where(Function(l) l.Trim() <> "").ToArray()
        Assert.Single(wLinhas)
        Assert.Equal("0000010000000100000001" & "ANA SOUZA".PadRight(40) & "10/05/1990", Campo(wLinhas(0), 1, 72))
        Assert.Equal("06/01/2020  /  /    " & "06/01/202205/01/202301/01/202430/01/2024", Campo(wLinhas(0), 300, 359))
    End Sub

    ' 7-9-8: BRUNO's last leave, its start and end.
    <Fact>
    Public Sub MEGA_Afastamentos_pelo_menu_exporta_o_ultimo_afastamento()
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, data1f) VALUES (2, 6, 1, '20240305', '20240320')", "tabreg", "FOLHAnnn")
        Using Responder("OK")
            Menu.Menu_Conexoes_ESPECIAIS_MEGA_Afastamentos.PerformClick()
        End Using
        Linha(402)
        Escolher_Funcionario(2)
        Using Responder("OK", "OK", "OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Dim wLinha As String = IO.File.ReadAllLines(Arquivo_Gravado("\Lannelor_Mega\MELDETRA_MEGA_LANNELOR_CADASTRO_"))(0)
        Assert.Equal("0000020000000200000002" & "BRUNO LIMA".PadRight(40), Campo(wLinha, 1, 62))
        Assert.Equal("01/08/2023  /  /    05/03/202420/03/2024", Campo(wLinha, 300, 339))
    End Sub

    ' 7-9-7: those dismissed in this payroll, with the dismissal date.
    <Fact>
    Public Sub MEGA_Rescisoes_pelo_menu_exporta_os_demitidos_do_mes()
        Gravar("UPDATE tabcad SET situacao = 'D', datademissao = '20240315' WHERE registro = 2", "tabcad", "FOLHAnnn")
        Using Responder("OK")
            Menu.Menu_Conexoes_ESPECIAIS_MEGA_Demissoes.PerformClick()
        End Using
        Escolher_Funcionarios("BRUNO LIMA")
        Using Responder("OK", "OK", "OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Dim wLinha As String = IO.File.ReadAllLines(Arquivo_Gravado("\Lannelor_Mega\MELDETRA_MEGA_LANNELOR_CADASTRO_"))(0)
        Assert.Equal("0000020000000200000002" & "BRUNO LIMA".PadRight(40), Campo(wLinha, 1, 62))
        Assert.Equal("01/08/202315/03/2024" & "01/08/202331/07/2024", Campo(wLinha, 300, 339))
    End Sub

    ' 7-9-B-1: the register of each employee in three details (ANA's address, BRUNO without one,
    ' blank), between the file's and the lot's headers and trailers.
    <Fact>
    Public Sub Mentore_Cadastro_pelo_menu_grava_todos_os_funcionarios()
        Gravar("INSERT INTO tabtab (acesso, tabela, situacao, codigo, nome) VALUES (901, 2, 'A', '000901', 'BOA VIAGEM')", "tabtab", "folhafix")
        Gravar("INSERT INTO tabtab (acesso, tabela, situacao, codigo, nome) VALUES (902, 1, 'A', '2611606', 'RECIFE')", "tabtab", "folhafix")
        Gravar("INSERT INTO tabreg (registro, op1, op2) VALUES (1, 1, 61)", "tabreg", "FOLHAnnn")
        Call SR_BancoDados_2022.Gravacao_BANCODADOS("UPDATE tabreg SET comentario = ? WHERE op1 = 1 AND op2 = 61", "tabreg", "FOLHAnnn",
            "RUA DO SOL".PadRight(40) & "000123" & "APTO 2".PadRight(20) & "000901" & "000902" & "51020000" & "PE" & "81" & "33334444" & Space(9) & "ana@exemplo.com.br")
        Using Responder("OK")
            Menu.Menu_Conexoes_ESPECIAIS_Mentore_Cadastro.PerformClick()
        End Using
        Using Responder("OK", "OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Dim wLinhas() As String = IO.File.ReadAllLines(Arquivo_Gravado("C:\Lannelor\ARQUIVOS\BANCOS\MENTORE_CADASTRO_0001_"))
        Assert.Equal({"11", "21", "31", "32", "33", "31", "32", "33", "29", "19"}, wLinhas.Select(Function(l) Campo(l, 1, 2)).ToArray())
        Assert.Equal("31F00052998224725000001        " & "ANA SOUZA".PadRight(50), Campo(wLinhas(2), 1, 81))
        Assert.Equal("BOA VIAGEM".PadRight(40) & "RECIFE".PadRight(40) & "PE", Campo(wLinhas(3), 1 + 2 + 1 + 14 + 14 + 2 + 8 + 50 + 5 + 30, 2 + 1 + 14 + 14 + 2 + 8 + 50 + 5 + 30 + 82))
        Assert.Equal("31F00011144477735000002        " & "BRUNO LIMA".PadRight(50), Campo(wLinhas(5), 1, 81))
        Assert.Equal(Space(82), Campo(wLinhas(6), 1 + 2 + 1 + 14 + 14 + 2 + 8 + 50 + 5 + 30, 2 + 1 + 14 + 14 + 2 + 8 + 50 + 5 + 30 + 82))
        Assert.Equal("29" & "00000" & "00001" & "J11222333000181" & "00001" & "00002" & "00002" & "00002", Campo(wLinhas(8), 1, 47))
    End Sub

    ' 7-9-Q: the kind chosen in line 5 (here the FGTS, 8% of each base, one line a cost centre)
    ' names the file and its lines.
    <Fact>
    Public Sub Quality_pelo_menu_grava_o_tipo_escolhido_na_linha_5()
        Using Responder("OK")
            Menu.Menu_Conexoes_ESPECIAIS_Quality.PerformClick()
        End Using
        Assert.True(Declara.Frm400x.chk405.Visible)
        Linha(405)
        Escolher_na_Lista("7 - ")
        Assert.Equal("7 - FGTS", Declara.Frm400x.lbl405b.Text)
        Using Responder("OK", "OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        ' (FilePut fills the rest of a short fixed field, the blank cost centre, with NULs.)
        Dim wArquivo As String = Arquivo_Gravado("c:\QUALITY_LANNELOR\Q_F10_")
        Assert.EndsWith(" - FGTS.TXT", wArquivo)
        Dim wLinhas() As String = IO.File.ReadAllLines(wArquivo).Where(Function(l) l <> "").Select(Function(l) l.Replace(vbNullChar, " ")).ToArray()
        Assert.Equal({"FGTS  1234567890920240331000000057067000000000000000000000000000000057067" & Space(9) & "001" & "FGTS".PadRight(60)}, wLinhas)
    End Sub

    ' 7-3: BRUNO admitted in the month gets his C record (after the company's A and B), and line 9
    ' asks for the listing for checking.
    <Fact>
    Public Sub CAGED_pelo_menu_grava_a_admissao_do_mes_e_a_listagem()
        Gravar("UPDATE tabcad SET dataadmissao = '20240311', pis = '10000000002' WHERE registro = 2", "tabcad", "FOLHAnnn")
        Using Responder("OK")
            Menu.Menu_Conexoes_CAGED.PerformClick()
        End Using
        IO.Directory.CreateDirectory("C:\CAGED\")
        Linha(407)
        Digitar("C:\CAGED\")
        Linha(409)
        Using Responder("OK", "OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Dim wLinhas() As String = IO.File.ReadAllLines("C:\CAGED\CAGED_202403.TXT")
        Assert.Equal({"A", "B", "C"}, wLinhas.Select(Function(l) Campo(l, 1, 1)).ToArray())
        Assert.Equal("A" & "L2009" & "  " & "2" & "032024" & "1" & "00001" & "1" & "11222333000181", Campo(wLinhas(0), 1, 36))
        Assert.Equal("00001" & "00001", Campo(wLinhas(0), 139, 148))
        Assert.Equal("B" & "1" & "11222333000181" & "00002", Campo(wLinhas(1), 1, 21))
        Assert.Equal("00001", Campo(wLinhas(1), 139, 143))
        Assert.Equal("C" & "1" & "11222333000181" & "00003" & "10000000002" & "1" & "20021995", Campo(wLinhas(2), 1, 41))
        Assert.Equal("11032024" & "20" & "  " & "BRUNO LIMA".PadRight(40), Campo(wLinhas(2), 58, 109))
        Assert.Equal("848305", Campo(wLinhas(2), 131, 136))
        Assert.Equal("11144477735", Campo(wLinhas(2), 141, 151))
        Assert.Contains("BRUNO LIMA", String.Join(vbLf, Declara.mLinhas.Take(Declara.ELmLinhas + 1)))
    End Sub

    ' 7-M: the year's file with the payroll masters (K250) of March: ANA with her function, BRUNO
    ' with none registered.
    <Fact>
    Public Sub MANAD_pelo_menu_grava_o_mestre_da_folha_de_cada_funcionario()
        Gravar("UPDATE tabcad SET funcaow = 0 WHERE registro = 2", "tabcad", "FOLHAnnn")
        Using Responder("OK")
            Menu.Menu_Conexoes_MANAD.PerformClick()
        End Using
        Using Responder("OK", "OK", "OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Dim wK250() As String = IO.File.ReadAllLines("C:\MANAD\Manad_CNPJ_11222333000181_Ano_2024.TXT").Where(Function(l) l.StartsWith("K250|")).ToArray()
        Assert.Equal(2, wK250.Length)
        Assert.Equal("K250|11222333000181|1|0001-|0001-000001|032024|31032024|142105|0|GERENTE|0|0|00005000,00|00005000,00", wK250(0))
        Assert.Equal("K250|11222333000181|1|0001-|0001-000002|032024|31032024||0||0|0|00002133,33|00002133,33", wK250(1))
    End Sub

    ' 7-I (parameter 7 names the accounting system): a debit and a credit of each verba's total,
    ' with the accounts of its plan, in the file of line 5's folder.
    <Fact>
    Public Sub Integracao_Contabil_pelo_menu_grava_os_lancamentos_das_verbas()
        Gravar("INSERT INTO tabparat (codigo, descricao, empresa, nivel, resposta, tamanhomaxresposta) VALUES (7, 'Sistema Contabil', 1, 1, 'G', 1)", "tabparat", "folhafix")
        Call SR_Leitura.Leitura_TabParaT(0)
        For Each wConta In {"0001C|2101", "0001D|3101", "0002C|2101", "0002D|3101", "0032C|2101", "0032D|3102", "0101C|2102", "0101D|2101", "0120C|2103", "0120D|2101"}
            Call SR_BancoDados_2022.Gravacao_BANCODADOS("INSERT INTO tabtab (tabela, situacao, codigo, nome) VALUES (300, 'A', ?, ?)", "tabtab", "folhafix", Split(wConta, "|")(0), Split(wConta, "|")(1))
        Next
        ' The company's FGTS and INSS accounts (tabreg 104: 21/22 FGTS debit/credit, 11/12 INSS).
        For Each wConta In {"21|3201", "22|2201", "11|3202", "12|2202"}
            Call SR_BancoDados_2022.Gravacao_BANCODADOS("INSERT INTO tabreg (registro, op1, op2, campotxt24, campotxt16) VALUES (0, 104, ?, ?, '')", "tabreg", "FOLHAnnn", Split(wConta, "|")(0), Split(wConta, "|")(1))
        Next
        Using Responder("OK")
            Menu.Menu_Conexoes_Contabil.PerformClick()
        End Using
        Assert.True(Declara.Frm400x.chk405.Visible)
        Linha(405)
        Digitar("C:\CONTABIL\")
        Using Responder("OK", "OK", "OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Dim wLinhas() As String = IO.File.ReadAllLines(Arquivo_Gravado("C:\CONTABIL\INFORM Empresa ")).Where(Function(l) l <> "").ToArray()
        ' Date, document, company, branch (10), credit, debit (20 each), value (cents) at 129, history.
        Dim wLancamentos = wLinhas.Select(Function(l) Trim(Campo(l, 49, 68)) & "/" & Trim(Campo(l, 69, 88)) & "/" & Campo(l, 129, 143)).ToArray()
        Assert.Equal({"2101//000000000500000", "/3101/000000000500000", "2101//000000000193333", "/3101/000000000193333",
                      "2101//000000000020000", "/3102/000000000020000", "2102//000000000068962", "/2101/000000000068962",
                      "2103//000000000033515", "/2101/000000000033515", "/3201/000000000057066", "2201//000000000057066",
                      "2202//000000000000000", "/3202/000000000000000"}, wLancamentos)
        Assert.Equal("31032024" & "202403N".PadRight(20) & "0001".PadRight(10), Campo(wLinhas(0), 1, 38))
        Assert.StartsWith("0001 SALARIO MES 03/2024", Campo(wLinhas(0), 144, 393))
    End Sub
End Class
