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
        ' The day of the start (ddmmaaaa), which the files' names and dates take.
        Declara.HOJE = Format(Now, "ddMMyyyy")
        Menu = Abrir_Menu_Principal()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Call Fechar_Telas()
    End Sub

    ''' <summary>Clicks a line of Frm400 (chk4nn).</summary>
    Private Shared Sub Linha(nLinha As Integer)
        Call Clicar(Declara.Frm400x.Controls.Find("chk" & nLinha, True)(0))
    End Sub

    ''' <summary>FrmList of one choice: the line that starts with wInicio, confirmed (Enter).</summary>
    Friend Shared Sub Escolher_na_Lista_Simples(wInicio As String)
        ' (Which of FrmList's lists the screen fills follows the last list shown, mParaForm(41).)
        If Declara.FrmListx.ListSele.Visible Then Escolher_na_Lista(wInicio) : Exit Sub
        Dim wLista = Declara.FrmListx.ListList
        wLista.SelectedIndex = wLista.Items.Cast(Of Object).ToList().FindIndex(Function(x) x.ToString().StartsWith(wInicio))
        Call Tecla(Declara.FrmListx, "ListList", ChrW(13))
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

    ' ANA's address row as the address screen writes it (number, complement, ..., mobile, e-mail).
    Private Shared ReadOnly Endereco_ANA As String = "RUA DO SOL".PadRight(40) & "101".PadRight(6) & "APTO 2".PadRight(20) & "000901" & "000902" & "51020000" & "PE" & "81" & "33334444" & "987654321" & "ana@exemplo.com.br"

    ' 7-9-I: an employee whose cost centre is not registered goes with the name blank; the line
    ' ends with the e-mail as typed; the semicolon text is named .csv.
    <Fact>
    Public Sub IndexMed_pelo_menu_grava_o_funcionario_sem_centro_de_custo()
        Gravar("UPDATE tabcad SET centrocustow = 'XYZ', sexo = 'F' WHERE registro = 1", "tabcad", "FOLHAnnn")
        Gravar("INSERT INTO tabreg (registro, op1, op2) VALUES (1, 1, 61)", "tabreg", "FOLHAnnn")
        Call SR_BancoDados_2022.Gravacao_BANCODADOS("UPDATE tabreg SET comentario = ? WHERE op1 = 1 AND op2 = 61", "tabreg", "FOLHAnnn", Endereco_ANA)
        Using Responder("OK")
            Menu.Menu_Conexoes_ESPECIAIS_INDEXMED.PerformClick()
        End Using
        Using Responder("OK", "OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Assert.EndsWith(".csv", Arquivo_Gravado("c:\INDEXMED_LANNELOR\INDEXMED_F10_"))
        Dim wLinhas() As String = IO.File.ReadAllLines(Arquivo_Gravado("c:\INDEXMED_LANNELOR\INDEXMED_F10_")).Where(Function(l) l <> "").ToArray()
        Assert.Equal(2, wLinhas.Length)
        Assert.Equal(Space(40) & ";142105    ;" & "GERENTE".PadRight(40) & ";10/05/1990;06/01/2020;" & Space(10) & ";F;000001;52998224725;A;ana@exemplo.com.br", wLinhas(0))
    End Sub

    ''' <summary>Frm400's line 3: the employees ticked in FrmRegSel (by name) and its Final da Seleção.</summary>
    Private Shared Sub Escolher_Funcionarios(ParamArray wNomes() As String)
        Linha(403)
        Dim wLista = Declara.FrmRegSelx.ListRegs
        For z As Integer = 0 To wLista.Items.Count - 1
            Dim wItem As String = CStr(wLista.Items(z))
            wLista.SetItemChecked(z, wNomes.Any(Function(n) wItem.Contains(n)))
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

    ' 7-9-8: BRUNO's last leave, its start and end; the accident row (6/102) recorded after it is
    ' not a leave.
    <Theory>
    <InlineData(0)>
    <InlineData(102)>
    Public Sub MEGA_Afastamentos_pelo_menu_exporta_o_ultimo_afastamento(wOp2Depois As Integer)
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, data1f) VALUES (2, 6, 1, '20240305', '20240320')", "tabreg", "FOLHAnnn")
        If wOp2Depois > 0 Then Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, data1f) VALUES (2, 6, " & wOp2Depois & ", '20240305', '0')", "tabreg", "FOLHAnnn")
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

    ' The salary kind (no menu sends it) and the leave just recorded (FrmAfasta sends it for this
    ' client): ANA's newest salary change (type 5) or leave (type 6), not the row read before nor
    ' the illness row (6/203) recorded with the leave before its return.
    <Theory>
    <InlineData("SALARIO", 5, 380, "M01/02/2024")>
    <InlineData("AFASTA", 6, 360, "01/02/202410/02/2024")>
    <InlineData("AFASTA", 6, 360, "01/02/202410/02/2024", 203)>
    Public Sub MEGA_exporta_o_registro_mais_novo_do_tipo(wTipo As String, wOp1 As Integer, wInicio As Integer, wEsperado As String, Optional wOp2Depois As Integer = 0)
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, data1f) VALUES (1, 6, 1, '20231002', '20231005')", "tabreg", "FOLHAnnn")
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, data1f) VALUES (1, " & wOp1 & ", 1, '20240201', '20240210')", "tabreg", "FOLHAnnn")
        If wOp2Depois > 0 Then Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, data1f) VALUES (1, 6, " & wOp2Depois & ", '20240201', '0')", "tabreg", "FOLHAnnn")
        Call SR_Leitura.Leitura_TabREG(1, "6", "", "", "", "", "", "", "", "", "", "", "acesso")
        Declara.xRow_REG = Declara.xTabREG.Rows(0)
        Call SR_Leitura.Leitura_TABCAD_1REG(1)
        Declara.k = 0
        Using Responder("OK", "OK")
            Call SR_Gravacao.Gravacao_MELDETRA_MEGA_2018(wTipo)
        End Using
        Dim wLinha As String = IO.File.ReadAllLines(Arquivo_Gravado("\Lannelor_Mega\MELDETRA_MEGA_LANNELOR_CADASTRO_"))(0)
        Assert.Equal(wEsperado, Campo(wLinha, wInicio, wInicio + Len(wEsperado) - 1))
    End Sub

    ' 7-9-7: those dismissed in this payroll, with the dismissal date; the mother's name (kept
    ' whole by the register screen) in its 40 characters.
    <Fact>
    Public Sub MEGA_Rescisoes_pelo_menu_exporta_os_demitidos_do_mes()
        Gravar("UPDATE tabcad SET situacao = 'D', datademissao = '20240315', nomemae = 'MARIA APARECIDA DOS SANTOS FERREIRA DA SILVA' WHERE registro = 2", "tabcad", "FOLHAnnn")
        Using Responder("OK")
            Menu.Menu_Conexoes_ESPECIAIS_MEGA_Demissoes.PerformClick()
        End Using
        Escolher_Funcionarios("BRUNO LIMA")
        Using Responder("OK", "OK", "OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Dim wLinha As String = IO.File.ReadAllLines(Arquivo_Gravado("\Lannelor_Mega\MELDETRA_MEGA_LANNELOR_CADASTRO_"))(0)
        Assert.Equal("0000020000000200000002" & "BRUNO LIMA".PadRight(40), Campo(wLinha, 1, 62))
        Assert.Equal("MARIA APARECIDA DOS SANTOS FERREIRA DA S0", Campo(wLinha, 175, 215))
        Assert.Equal("01/08/202315/03/2024" & "01/08/202331/07/2024", Campo(wLinha, 300, 339))
    End Sub

    ' 7-9-B-1: the register of each employee in three details (ANA's address, BRUNO without one,
    ' blank), between the file's and the lot's headers and trailers; ANA's e-mail and house number
    ' as typed.
    <Fact>
    Public Sub Mentore_Cadastro_pelo_menu_grava_todos_os_funcionarios()
        Gravar("INSERT INTO tabtab (acesso, tabela, situacao, codigo, nome) VALUES (901, 2, 'A', '000901', 'BOA VIAGEM')", "tabtab", "folhafix")
        Gravar("INSERT INTO tabtab (acesso, tabela, situacao, codigo, nome) VALUES (902, 1, 'A', '2611606', 'RECIFE')", "tabtab", "folhafix")
        Gravar("UPDATE tabcad SET sexo = 'F' WHERE registro = 1", "tabcad", "FOLHAnnn")
        Gravar("INSERT INTO tabreg (registro, op1, op2) VALUES (1, 1, 61)", "tabreg", "FOLHAnnn")
        Call SR_BancoDados_2022.Gravacao_BANCODADOS("UPDATE tabreg SET comentario = ? WHERE op1 = 1 AND op2 = 61", "tabreg", "FOLHAnnn", Endereco_ANA)
        Using Responder("OK")
            Menu.Menu_Conexoes_ESPECIAIS_Mentore_Cadastro.PerformClick()
        End Using
        Using Responder("OK", "OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Dim wLinhas() As String = IO.File.ReadAllLines(Arquivo_Gravado("C:\Lannelor\ARQUIVOS\BANCOS\MENTORE_CADASTRO_0001_"))
        Assert.Equal({"11", "21", "31", "32", "33", "31", "32", "33", "29", "19"}, wLinhas.Select(Function(l) Campo(l, 1, 2)).ToArray())
        Assert.Equal("31F00052998224725000001        " & "ANA SOUZA".PadRight(50), Campo(wLinhas(2), 1, 81))
        ' Record 31's e-mail (columns 156-205) as typed; record 32's number (92-96) and complement.
        Assert.Equal("ana@exemplo.com.br".PadRight(50), Campo(wLinhas(2), 156, 205))
        Assert.Equal("101".PadRight(5) & "APTO 2".PadRight(30), Campo(wLinhas(3), 92, 126))
        Assert.Equal("BOA VIAGEM".PadRight(40) & "RECIFE".PadRight(40) & "PE", Campo(wLinhas(3), 1 + 2 + 1 + 14 + 14 + 2 + 8 + 50 + 5 + 30, 2 + 1 + 14 + 14 + 2 + 8 + 50 + 5 + 30 + 82))
        Assert.Equal("31F00011144477735000002        " & "BRUNO LIMA".PadRight(50), Campo(wLinhas(5), 1, 81))
        Assert.Equal(Space(82), Campo(wLinhas(6), 1 + 2 + 1 + 14 + 14 + 2 + 8 + 50 + 5 + 30, 2 + 1 + 14 + 14 + 2 + 8 + 50 + 5 + 30 + 82))
        Assert.Equal("29" & "00000" & "00001" & "J11222333000181" & "00001" & "00002" & "00002" & "00002", Campo(wLinhas(8), 1, 47))
    End Sub

    ' The Mentore credit file's header for an advance (payroll type A): its payroll code takes its
    ' two columns, so the date starts at column 22.
    <Fact>
    Public Sub Mentore_Credito_cabecalho_do_adiantamento()
        Using Responder("OK")
            Menu.Menu_Conexoes_ESPECIAIS_Mentore_Cadastro.PerformClick()
        End Using
        Declara.Frm400x.lbl407b.Text = "C:\MENTORE\"
        Declara.FolhaUSU_Tipo = "A"
        Call SR_BancoMentore.Gravacao_BancoMentore_Credito_Header()
        Declara.file.Close()
        Dim wLinha As String = IO.File.ReadAllLines(Arquivo_Gravado("C:\MENTORE\BancoMentore_CREDITO_"))(0)
        Assert.Equal("11" & "002" & "11222333000181" & "02" & Declara.HOJE, Campo(wLinha, 1, 29))
    End Sub

    ' 7-9-Q: the kind chosen in line 5 (here the FGTS, 8% of each base, one line a cost centre)
    ' names the file and its lines; with BRUNO in cost centre 1 and ANA in 2, a line each.
    <Theory>
    <InlineData("", "", "000000057067|")>
    <InlineData("2", "1", "000000017067|1", "000000040000|2")>
    Public Sub Quality_pelo_menu_grava_o_tipo_escolhido_na_linha_5(wCC_ANA As String, wCC_BRUNO As String, ParamArray wEsperadas() As String)
        Call SR_BancoDados_2022.Gravacao_BANCODADOS("UPDATE tabtotal SET centrocusto = CASE registro WHEN 1 THEN ? ELSE ? END", "tabtotal", "FOLHAnnn", wCC_ANA, wCC_BRUNO)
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
        Assert.Equal(wEsperadas.Select(Function(e) "FGTS  1234567890920240331" & Split(e, "|")(0) & StrDup(24, "0") & Split(e, "|")(0) & Split(e, "|")(1).PadRight(9) & "001" & "FGTS".PadRight(60)), wLinhas)
    End Sub

    ' 7-9-Q, kind I: one line with the employer's 20% of each base (ANA 100000, BRUNO 42667) plus
    ' the employees' INSS (verba 101), less the advances (verba 4) and saldo (91) they have none of;
    ' BRUNO's second INSS row (verba 103) adds its value, not his 20% once more.
    <Theory>
    <InlineData(0, "000000211629")>
    <InlineData(1000, "000000212629")>
    Public Sub Quality_INSS_soma_a_parte_da_empresa_e_o_INSS_dos_funcionarios(wVerba103 As Integer, wEsperado As String)
        If wVerba103 > 0 Then Gravar("INSERT INTO tabmov (situacao, registro, folha, verba, folhatipo, folhaseq, valor) VALUES ('A', 2, 202403, 103, 'N', 1, " & wVerba103 & ")", "tabmov", "FOLHAnnn")
        Using Responder("OK")
            Menu.Menu_Conexoes_ESPECIAIS_Quality.PerformClick()
        End Using
        Linha(405)
        Escolher_na_Lista("I - ")
        Using Responder("OK", "OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Dim wLinhas() As String = IO.File.ReadAllLines(Arquivo_Gravado("c:\QUALITY_LANNELOR\Q_F10_")).Where(Function(l) l <> "").ToArray()
        Assert.Equal({"INSS  1234567890920240331" & wEsperado & StrDup(24, "0") & wEsperado}, wLinhas.Select(Function(l) Campo(l, 1, 73)))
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

    ' 7-M of 2024, a leap year: ANA's February master (a total of 202402) ends on the 29th.
    <Fact>
    Public Sub MANAD_pelo_menu_fecha_fevereiro_no_dia_29_do_ano_bissexto()
        Gravar("INSERT INTO tabtotal (empresa, registro, folha, folhatipo, folhaseq, valor_proventos, valor_base_inss2, valor_base_irrf) VALUES (1, 1, 202402, 'N', 1, 500000, 500000, 500000)", "tabtotal", "FOLHAnnn")
        Using Responder("OK")
            Menu.Menu_Conexoes_MANAD.PerformClick()
        End Using
        Using Responder("OK", "OK", "OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Dim wK250() As String = IO.File.ReadAllLines("C:\MANAD\Manad_CNPJ_11222333000181_Ano_2024.TXT").Where(Function(l) l.StartsWith("K250|11222333000181|1|0001-|0001-000001|022024|")).ToArray()
        Assert.Equal("29022024", Split(Assert.Single(wK250), "|")(6))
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

    ' 7-1-1: the CNAB 240 file of the paying bank chosen in line 5, a credit (segment A) and the
    ' address (B, ANA's street and house number) of each employee with his account there, of the
    ' payroll's net pay.
    <Fact>
    Public Sub Credito_na_Conta_pelo_menu_grava_o_arquivo_CNAB240_do_banco()
        Gravar("INSERT INTO tabbanco (banco_nome, banco_numero) VALUES ('BANCO DO BRASIL', 1)", "tabbanco", "lannelorx")
        Gravar("INSERT INTO tabreg (registro, op1, op2, comentario) VALUES (1, 1, 61, 'RUA DAS FLORES                          123')", "tabreg", "FOLHAnnn")
        Gravar("INSERT INTO tabreg (registro, op1, op2, campotxt16, campotxt24, comentario) VALUES (0, 25, 1, '001 01234 5', '1 000000123456 7', '000123456')", "tabreg", "FOLHAnnn")
        Gravar("UPDATE tabcad SET banco_numerow = 1, banco_agenciaw = '4321', banco_agenciadvw = '0', banco_contaw = '98765', banco_contadacw = '1' WHERE registro = 1", "tabcad", "FOLHAnnn")
        Gravar("UPDATE tabcad SET banco_numerow = 1, banco_agenciaw = '4321', banco_agenciadvw = '0', banco_contaw = '55555', banco_contadacw = '2' WHERE registro = 2", "tabcad", "FOLHAnnn")
        Using Responder("OK")
            Menu.Menu_Conexoes_BANCOS_Credito.PerformClick()
        End Using
        Linha(405)
        Escolher_na_Lista("001 - ")
        Linha(406)
        Digitar("05042024")
        IO.Directory.CreateDirectory("C:\BANCO\")
        Linha(407)
        Digitar("C:\BANCO\")
        Linha(408)
        Digitar("17")
        Using Responder("OK", "OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Dim wLinhas() As String = IO.File.ReadAllLines("C:\BANCO\CREDITO_202403.REM")
        Assert.Equal({"0", "1", "3A", "3B", "3A", "3B", "5", "9"}, wLinhas.Select(Function(l) Campo(l, 8, 8) & If(Campo(l, 8, 8) = "3", Campo(l, 14, 14), "")).ToArray())
        Assert.Equal("00100000         2" & "11222333000181" & "000123456".PadRight(20) & "01234" & "5" & "000000123456" & "7", Campo(wLinhas(0), 1, 71))
        Assert.Equal("000017", Campo(wLinhas(0), 158, 163))
        ' ANA: bank, agency and account, name, her registration, date and value of the net pay.
        Assert.Equal("0010001300001A000000001" & "043210" & "000000098765" & "1 " & "ANA SOUZA".PadRight(30) & "000001".PadRight(20) & "05042024" & "BRL" & New String("0"c, 15) & "000000000414604", Campo(wLinhas(2), 1, 134))
        Assert.Equal("000000000196252", Campo(wLinhas(4), 120, 134))
        Assert.Equal("52998224725", Campo(wLinhas(3), 22, 32))
        Assert.Equal("RUA DAS FLORES".PadRight(30) & "123", RTrim(Campo(wLinhas(3), 33, 67)))
        ' Lot trailer: 6 records (its header, 4 segments and itself) and the sum; file trailer: 8.
        Assert.Equal("00100015         000006" & "000000000000610856", Campo(wLinhas(6), 1, 41))
        Assert.Equal("00199999         000001000008", Campo(wLinhas(7), 1, 29))
    End Sub

    ' An employee of the paying bank with net pay but no account number: told, and no file left.
    <Fact>
    Public Sub Credito_na_Conta_sem_numero_da_conta_cancela_o_arquivo()
        Gravar("INSERT INTO tabreg (registro, op1, op2, campotxt16, campotxt24, comentario) VALUES (0, 25, 1, '001 01234 5', '1 000000123456 7', '000123456')", "tabreg", "FOLHAnnn")
        Gravar("UPDATE tabcad SET banco_numerow = 1, banco_agenciaw = '4321', banco_contaw = '98765' WHERE registro = 1", "tabcad", "FOLHAnnn")
        Gravar("UPDATE tabcad SET banco_numerow = 1, banco_agenciaw = '4321', banco_contaw = '' WHERE registro = 2", "tabcad", "FOLHAnnn")
        Using Responder("OK")
            Menu.Menu_Conexoes_BANCOS_Credito.PerformClick()
        End Using
        Declara.Frm400x.lbl405b.Text = "001 - BANCO DO BRASIL"
        Declara.Frm400x.lbl407b.Text = "C:\BANCO\"
        IO.Directory.CreateDirectory("C:\BANCO\")
        Using Responder("OK", "OK", "OK")
            Call SR_Gravacao.Gravacao_BANCO_Credito()
        End Using
        Assert.Contains(Mensagens, Function(m) m.Contains("BRUNO LIMA SEM Número da Conta"))
        Assert.False(IO.File.Exists("C:\BANCO\CREDITO_202403.REM"))
    End Sub

    ' cmdCopiaNova then cmdCopia10_Verifica: the copy just made is listed (found where it is
    ' written) and printed.
    <Fact>
    Public Sub Copia10_Verifica_lista_a_copia_feita()
        Using Responder("OK", "OK")
            Menu.cmdCopiaNova.PerformClick()
        End Using
        Dim wCopia As String = Declara.wwsNew(202)
        Using Responder("OK")
            Menu.cmdCopia10_Verifica.PerformClick()
        End Using
        Dim wTexto As String = Imprimir_em_PDF()
        Assert.Contains(wCopia, wTexto)
        Assert.Contains("Total de Cópias: 1", wTexto)
    End Sub

    ' cmdLimpaCopias: of 12 copies the 10 newest stay.
    <Fact>
    Public Sub Limpa_Copias_deixa_as_10_mais_novas()
        For wDia As Integer = 1 To 12
            Dim wCopia As String = "C:\Lannelor\ARQUIVOS\COPIA\CONGELADA\999999\Lannelor_999999_202401" & Format(wDia, "00") & "_120000.zip"
            IO.File.WriteAllText(wCopia, "copia")
            IO.File.SetLastWriteTime(wCopia, New Date(2024, 1, wDia, 12, 0, 0))
        Next
        Using Responder("Sim", "OK")
            Menu.cmdLimpaCopias.PerformClick()
        End Using
        Dim wFicam = IO.Directory.GetFiles(".", "*.zip").Select(Function(f) Right(f, 19)).OrderBy(Function(f) f).ToArray()
        Assert.Equal(Enumerable.Range(3, 10).Select(Function(d) "202401" & Format(d, "00") & "_120000.zip").ToArray(), wFicam)
    End Sub

    ' "Outra Empresa" (shown when the client has more than one company): the company chosen opens
    ' with its own base and payroll.
    <Fact>
    Public Sub Outra_Empresa_abre_a_empresa_escolhida()
        Gravar("INSERT INTO tabempresas (codigo, razaosocial, nomefantasia, cnpj_tipo, cnpj, folhaatual, folhatipo, folhaseq) VALUES (2, 'CONFEITARIA DOIS LTDA', 'CONFEITARIA', '1', '11222333000262', 202402, 'N', 1)", "tabempresas", "folhafix")
        Declara.NomeBaseFOLHA = "F999999_0002"
        Gravar("INSERT INTO tabfolhas (folha, folhatipo, folhaseq, situacao) VALUES (202402, 'N', 1, 'X')", "tabfolhas", "FOLHAnnn")
        Declara.NomeBaseFOLHA = "F999999_0001"
        Call Fechar_Telas()
        Dim wMenu As Frm200 = Abrir_Menu_Principal()
        Assert.True(wMenu.cmdEmpresas.Visible)
        wMenu.cmdEmpresas.PerformClick()
        Using Responder("OK", "OK")
            Escolher_na_Lista("0002 - ")
        End Using
        Assert.Equal("0002 - CONFEITARIA", wMenu.LBLEmpresa.Text)
        Assert.Equal("F999999_0002", Declara.NomeBaseFOLHA)
        Assert.Equal(202402, Declara.FolhaUSU)
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabcad", "tabcad", "FOLHAnnn")
        Assert.Equal(0, Declara.xTabCAD.Rows.Count)
    End Sub

    ' "Preciso de SUPORTE": the problem typed in line 7 goes by e-mail to the support, with the
    ' client and the company.
    <Fact>
    Public Sub Preciso_de_Suporte_manda_o_texto_ao_suporte_por_email()
        Dim wPasta As String = IO.Path.Combine(Environment.CurrentDirectory, "eMail_Recebidos")
        Dim wServidor As Process = ProgramasExternosTestes.Servidor_SMTP(wPasta)
        Try
            Menu.chkSuporte.Checked = True
            Menu.cmd_Suporte.PerformClick()
            Linha(407)
            Declara.FrmTextoGx.TxtTexto1.Text = "O contracheque da ANA não imprime"
            Declara.FrmTextoGx.cmdVoltar.PerformClick()
            Using Responder("OK")
                Declara.Frm400x.cmdIniciar.PerformClick()
            End Using
        Finally
            ProgramasExternosTestes.Servidor_SMTP_Fim(wServidor)
        End Try
        Dim wTexto As String = Net.WebUtility.HtmlDecode(ProgramasExternosTestes.Mensagem_Texto(IO.Directory.GetFiles(wPasta, "*.eml").Single()))
        Assert.Contains("To: suporte@atualizacao-sistema.example", wTexto)
        Assert.Contains("Cliente Lannelor: 999999   Empresa: 0001 - PADARIA EXEMPLO", wTexto)
        Assert.Contains("O contracheque da ANA não imprime", wTexto)
    End Sub

    ' "Suporte: Enviar Mensagem" opens the same screen, line 7 for the text.
    <Fact>
    Public Sub Suporte_Enviar_Mensagem_abre_a_tela_do_suporte()
        Menu.cmdGarvelor_HelpDesk.Visible = True
        Menu.cmdGarvelor_HelpDesk.PerformClick()
        Assert.True(Declara.Frm400x.Visible)
        Assert.Equal("SUPORTE", Declara.Opcao)
        Assert.True(Declara.Frm400x.chk407.Visible)
    End Sub

    ' cmdAvisosI (8-4): the contracts that end and the licence computed now.
    <Fact>
    Public Sub Avisos_Importantes_com_os_contratos_e_a_licenca()
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, data1f, data2f) VALUES (2, 1, 167, '20240101', '" & Declara.HojeInvertido & "', '0')", "tabreg", "FOLHAnnn")
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabclientes WHERE cliente_codigo = 999999", "tabclientes", "lannelorx")
        Declara.xRow_CLI = Declara.xTabCLI.Rows(0)
        Using Responder("OK")
            Menu.cmdAvisosI.PerformClick()
        End Using
        Dim wAvisos As String() = Menu.ListINFO.Items.Cast(Of String).ToArray()
        Assert.Contains("Contratos Amanhã: 1", wAvisos)
        Assert.Contains("Lannelor SEM Licença (NÃO Registrado)", wAvisos)
    End Sub

    ' 9-4: ANA's raise of this payroll, chosen among her changes, is undone: her previous salary
    ' comes back and the change is marked undone (op1 10005).
    <Fact>
    Public Sub Desfazer_aumento_de_salario_pelo_menu()
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, ref1, ref2) VALUES (1, 202403, 5, 1, '20240301', 450000, 500000)", "tabreg", "FOLHAnnn")
        Gravar("UPDATE tabcad SET salario = 500000 WHERE registro = 1", "tabcad", "FOLHAnnn")
        Using Responder("OK")
            Menu.Menu_Diversos_Desfazer.PerformClick()
        End Using
        Linha(402)
        Escolher_Funcionario(1)
        Linha(405)
        Escolher_na_Lista_Simples("1 - ")
        Using Responder("OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Using Responder("OK")
            Escolher_na_Lista("01/03/2024  Salário de 4.500,00 para 5.000,00")
        End Using
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabcad WHERE registro = 1", "tabcad", "FOLHAnnn")
        Assert.Equal(450000.0, CDbl(Declara.xTabCAD.Rows(0)("salario")))
        Assert.Equal(450000.0, CDbl(Declara.xTabCAD.Rows(0)("salariow")))
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabreg WHERE registro = 1 AND ref2 = 500000", "tabreg", "FOLHAnnn")
        Assert.Equal(10005, CInt(Declara.xTabREG.Rows(0)("op1")))
    End Sub

    ' 9-9-E-2: a purchase code whose two check-digit groups hold is answered valid with the buyer's
    ' CNPJ; a wrong digit is refused.
    <Fact>
    Public Sub Leitura_do_Codigo_de_Compra_responde_valido_ou_invalido()
        For Each wCodigo In {"112223330001" & "114447770001" & "81" & "61", "112223330001" & "114447770001" & "81" & "62"}
            Using Responder("OK")
                Menu.Menu_Diversos_Especiais_Exclusivo_LeituraCodigoCompra.PerformClick()
                Digitar(wCodigo)
            End Using
        Next
        Assert.Equal(2, Mensagens.Count)
        Assert.Contains("CÓDIGO DE COMPRA VÁLIDO - CNPJ 11.222.333/0001-81", Mensagens(0))
        Assert.Contains("CÓDIGO DE COMPRA INVÁLIDO", Mensagens(1))
    End Sub

    ' "INSS 2023/2024 - Incluir Verbas de Ajuste": the three verbas and their S-1010 remittances.
    <Fact>
    Public Sub INSS_2024_inclui_as_verbas_de_ajuste()
        Menu.cmdINSS2024.Visible = True
        Using Responder("OK", "OK")
            Menu.cmdINSS2024.PerformClick()
        End Using
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabverba WHERE codigo IN (560, 561, 562) ORDER BY codigo", "tabverba", "folhafix")
        Assert.Equal({"560+SNNNN", "561-NNNNN", "562-NNNNN"}, Declara.xTabVerba.Rows.Cast(Of DataRow).Select(Function(r) r("codigo") & r("sinal") & r("incidencia")).ToArray())
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabesocial WHERE layout = '1010' ORDER BY codigo1", "tabesocial", "FOLHAnnn")
        Assert.Equal({560, 561, 562}, Declara.xTabeSocial.Rows.Cast(Of DataRow).Select(Function(r) CInt(r("codigo1"))).ToArray())
    End Sub

    ' "INSS 2019/2020 - Comparativo": ANA (5.000,00) pays 518,81 by bands and 14% = 700,00 by the
    ' former rule; BRUNO (2.133,33) 170,81 and 9% = 191,99.
    <Fact>
    Public Sub INSS_2020_Comparativo_da_folha()
        Menu.cmdINSS_2020.Visible = True
        Menu.cmdINSS_2020.PerformClick()
        Dim wTexto As String = Imprimir_em_PDF()
        Assert.Matches("ANA SOUZA +5\.000,00 +518,81 +700,00 +-181,19", wTexto)
        Assert.Matches("BRUNO LIMA +2\.133,33 +170,81 +191,99 +-21,18", wTexto)
        Assert.Matches("Total de Funcionários: +2 +7\.133,33 +689,62 +891,99 +-202,37", wTexto)
    End Sub

    ''' <summary>Registros of the company base's table.</summary>
    Private Shared Function Registros(wTabela As String) As Integer()
        Call SR_Leitura.ACCESS_DATASET("SELECT registro FROM " & wTabela & " ORDER BY registro", wTabela, "FOLHAnnn")
        Dim wTab As DataTable = If(wTabela = "tabcad", Declara.xTabCAD, If(wTabela = "tabmov", Declara.xTabMOV, If(wTabela = "tabtotal", Declara.xTabTOTAL, Declara.xTabREG)))
        Return wTab.Rows.Cast(Of DataRow).Select(Function(r) CInt(r("registro"))).Distinct().ToArray()
    End Function

    ' 9-2-1: BRUNO, chosen, goes with his movement, totals and events; ANA stays.
    <Fact>
    Public Sub Limpar_Funcionario_apaga_o_funcionario_e_seus_registros()
        Using Responder("OK")
            Menu.Menu_Diversos_Limpeza_Funcionario.PerformClick()
        End Using
        Dim wLista = Declara.FrmRegSelx.ListRegs
        wLista.SetItemChecked(Enumerable.Range(0, wLista.Items.Count).First(Function(i) CStr(wLista.Items(i)).Contains("BRUNO LIMA")), True)
        Using Responder("Sim", "OK")
            Declara.FrmRegSelx.cmdSelecao.PerformClick()
        End Using
        For Each wTabela In {"tabcad", "tabmov", "tabtotal", "tabreg"}
            Assert.DoesNotContain(2, Registros(wTabela))
        Next
        Assert.Equal({1}, Registros("tabcad"))
        Assert.Equal({1}, Registros("tabtotal"))
    End Sub

    ' 9-2-2: after two confirmations the employees and their records go; the payroll stays.
    <Fact>
    Public Sub Limpar_Empresa_apaga_os_funcionarios_e_mantem_a_folha()
        Using Responder("Sim", "Sim", "OK")
            Menu.Menu_Diversos_Limpeza_Empresa.PerformClick()
        End Using
        Assert.Empty(Registros("tabcad"))
        Assert.Empty(Registros("tabmov"))
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabfolhas", "tabfolhas", "FOLHAnnn")
        Assert.Equal(1, Declara.xTabFolhas.Rows.Count)
    End Sub

    ' 9-2-3: the payroll of 02/2024 chosen goes with its movement and totals; the open one is
    ' refused.
    <Fact>
    Public Sub Limpar_Folha_apaga_a_folha_escolhida_e_recusa_a_aberta()
        Gravar("INSERT INTO tabfolhas (folha, folhatipo, folhaseq, situacao) VALUES (202402, 'N', 1, 'L')", "tabfolhas", "FOLHAnnn")
        Gravar("INSERT INTO tabmov (situacao, registro, folha, verba, folhatipo, folhaseq, valor) VALUES ('A', 1, 202402, 1, 'N', 1, 500000)", "tabmov", "FOLHAnnn")
        Gravar("INSERT INTO tabtotal (registro, folha, folhatipo, folhaseq, valor_liquido) VALUES (1, 202402, 'N', 1, 414604)", "tabtotal", "FOLHAnnn")
        For Each wMes In {"03/2024", "02/2024"}
            Menu.Menu_Diversos_Limpeza_Folha.PerformClick()
            Using Responder("Sim", "OK")
                Escolher_na_Lista(wMes)
            End Using
        Next
        Assert.Contains(Mensagens, Function(m) m.Contains("A Folha ABERTA (03/2024) NÃO pode ser Limpa"))
        Call SR_Leitura.ACCESS_DATASET("SELECT DISTINCT folha FROM tabtotal", "tabtotal", "FOLHAnnn")
        Assert.Equal({202403}, Declara.xTabTOTAL.Rows.Cast(Of DataRow).Select(Function(r) CInt(r("folha"))).ToArray())
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabfolhas", "tabfolhas", "FOLHAnnn")
        Assert.Equal(1, Declara.xTabFolhas.Rows.Count)
    End Sub

    ' 7-9-4: the SODEXO order: header (client, kind of order, dates), the company as the place of
    ' delivery, one record an active employee with the value of line 10, trailer.
    <Fact>
    Public Sub SODEXO_pelo_menu_grava_o_pedido()
        Using Responder("OK")
            Menu.Menu_Conexoes_ESPECIAIS_SODEXO.PerformClick()
        End Using
        Linha(406) : Digitar("01042024")
        Linha(407) : Digitar("05042024")
        Linha(408) : Digitar("1234567")
        Linha(409) : Escolher_na_Lista("2 - ")
        Linha(410) : Digitar("15000")
        Using Responder("OK", "OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Dim wLinhas() As String = IO.File.ReadAllLines("C:\Lannelor\ARQUIVOS\SODEXO_0001_" & Declara.HojeInvertido & ".TXT")
        Assert.Equal({"0", "3", "4", "4", "9"}, wLinhas.Select(Function(l) Campo(l, 1, 1)).ToArray())
        Assert.All(wLinhas, Sub(l) Assert.Equal(1000, l.Length))
        Assert.Equal("001234567" & "PADARIA EXEMPLO LTDA".PadRight(40), Campo(wLinhas(0), 1, 49))
        Assert.Equal("032024" & "005" & "002" & " " & Declara.HOJE & "01042024" & "05042024", Campo(wLinhas(0), 56, 92))
        Assert.Equal("0000000001" & "ANA SOUZA".PadRight(40) & " " & "10051990" & "52998224725", Campo(wLinhas(2), 38, 107))
        Assert.Equal("000000015000", Campo(wLinhas(2), 122, 133))
        Assert.Equal("0000000002" & "BRUNO LIMA".PadRight(40), Campo(wLinhas(3), 38, 87))
        Assert.Equal("GERENTE".PadRight(40), Campo(wLinhas(2), 520, 559))
    End Sub

    ' 7-9-2: each employee's net pay as a document due on the payroll's last day, its cost centre's
    ' apportionment, and the trailer with the count and the total.
    <Fact>
    Public Sub Gestor_Financeiro_pelo_menu_grava_os_liquidos()
        Gravar("UPDATE tabtotal SET centrocusto = 'ADM'", "tabtotal", "FOLHAnnn")
        Using Responder("OK")
            Menu.Menu_Conexoes_ESPECIAIS_ArgosFin.PerformClick()
        End Using
        Using Responder("OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Dim wLinhas() As String = IO.File.ReadAllLines("C:\Lannelor\ARQUIVOS\GESTORFIN_0001_202403.TXT")
        Assert.Equal({"C ", "R ", "C ", "R ", "T "}, wLinhas.Select(Function(l) Campo(l, 1, 2)).ToArray())
        Assert.Equal("FOLHA".PadRight(20) & "000001 ANA SOUZA".PadRight(20) & Format(Now, "dd/MM/yyyy") & "31/03/2024" & "4146,04".PadLeft(29) & "01", Campo(wLinhas(0), 3, 93))
        Assert.Equal("ADM".PadRight(20) & "4146,04".PadLeft(29) & "100,00".PadLeft(21), Campo(wLinhas(1), 3, 72))
        Assert.Equal("1962,52".PadLeft(29), Campo(wLinhas(2), 63, 91))
        Assert.Equal("000005" & "00000000000002" & "6108,56".PadLeft(29), Campo(wLinhas(4), 3, 51))
    End Sub

    ' 7-2-2: the GPS of 03/2024 on the base of 7.133,33: retained 689,62, company 20% 1.426,66,
    ' risk 2% (FAP 1) 142,66, third parties 5,8% 413,73.
    <Fact>
    Public Sub GPS_pelo_menu_com_o_INSS_e_as_outras_entidades()
        Gravar("UPDATE tabempresas SET gps_cod_pg = 2100, gps_fpasper = 2000, risco = 200, fap_codigo = 10000, gps_saleduc = 250, gps_incra = 20, gps_senac = 100, gps_sesc = 150, gps_sebrae = 60", "tabempresas", "folhafix")
        Call SR_Leitura.Leitura_TabEmpresas(1, "codigo")
        Declara.xRow_EMP = Declara.xTabEmpresas.Rows(0)
        Menu.Menu_Conexoes_FGTSINSS_GPS.PerformClick()
        Dim wTexto As String = Imprimir_em_PDF()
        For Each wEsperado In {"CÓDIGO DE PAGAMENTO \.+ 2100", "COMPETÊNCIA \.+ 03/2024", "IDENTIFICADOR \.+ 11\.222\.333/0001-81",
                               "VALOR DO INSS \.+ +2\.258,94", "Segurados \(Retido\) \.+ +689,62", "Empresa \(FPAS\) \.+ +1\.426,66",
                               "Empresa \(Risco\) \.+ +142,66", "OUTRAS ENTIDADES \.+ +413,73", "11- TOTAL \.+ +2\.672,67"}
            Assert.Matches(wEsperado, wTexto)
        Next
    End Sub

    ' Button2 "Pesquisa em XML": the Localiza XML screen of the eSocial (ESOCIAL_LOCALIZAR_XML,
    ' whose search of the sent events is the eSocial part's) and its listing, here of no event.
    <Fact>
    Public Sub Pesquisa_em_XML_abre_o_Localiza_XML()
        Using Responder("OK")
            Menu.Button2.PerformClick()
        End Using
        Assert.Equal("ESOCIAL_LOCALIZAR_XML", Declara.Opcao)
        Assert.Equal("1210", Declara.Frm400x.lbl405b.Text)
        Using Responder("OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Dim wTexto As String = Imprimir_em_PDF()
        Assert.Contains("eSocial - Localiza XML do Layout 1210", wTexto)
        Assert.Matches("Quantidade de Eventos Localizados: +0", wTexto)
    End Sub

    ' Button8 "XML-Arquivos" in a new session (eSocial_Path not set yet): the XML of two
    ' remittances of the open payroll, written where and as the eSocial routines write them.
    <Fact>
    Public Sub XML_Arquivos_lista_os_XML_das_remessas_da_folha()
        For Each wLayout In {"1200", "1210"}
            Call SR_EvitaDUP.Evita_DUP_eSocial_Nome_XML("", 7, wLayout, 1, "1")
            IO.File.WriteAllText(Declara.Arquivo, "<eSocial/>")
        Next
        Declara.eSocial_Path = ""
        Using Responder("OK")
            Menu.Button8.PerformClick()
        End Using
        Dim wTexto As String = Imprimir_em_PDF()
        Assert.Contains("eSocial-Empresa=0001-Lote=00000007-Layout=S-1200-Etapa=0001-Tipo=1-Eventos.xml", wTexto)
        Assert.Contains("eSocial-Empresa=0001-Lote=00000007-Layout=S-1210-Etapa=0001-Tipo=1-Eventos.xml", wTexto)
        Assert.Matches("Total de Arquivos: +2", wTexto)
    End Sub

    ' The CEP button (support's buttons) and its look-up, at the stand-in of the ViaCEP service
    ' (stubs/cep/start.sh on a free port, the setting CEP_Servidor pointed at it): 01001-000 fills
    ' street, complement, UF and the city and neighbourhood registered (code - name); 01310-100,
    ' whose neighbourhood is not registered, its name; an unknown CEP (the service's erro) empties
    ' what the one before filled.
    <Fact>
    Public Sub CEP_consultado_preenche_o_endereco()
        Gravar("INSERT INTO tabtab (acesso, tabela, situacao, codigo, nome) VALUES (901, 1, 'A', '3550308', 'SAO PAULO')", "tabtab", "folhafix")
        Gravar("INSERT INTO tabtab (acesso, tabela, situacao, codigo, nome) VALUES (902, 2, 'A', '000901', 'SE')", "tabtab", "folhafix")
        Dim wPasta As String = IO.Path.Combine(Environment.CurrentDirectory, "CEP")
        Dim wLivre As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        wLivre.Start()
        Dim wPorta As Integer = CType(wLivre.LocalEndpoint, Net.IPEndPoint).Port
        wLivre.Stop()
        Using wInicio As Process = Process.Start(New ProcessStartInfo("bash", """" & IO.Path.Combine(Raiz(), "stubs", "cep", "start.sh") & """ """ & wPasta & """ " & wPorta) With {.UseShellExecute = False})
            wInicio.WaitForExit()
            Assert.Equal(0, wInicio.ExitCode)
        End Using
        Configuracao().AppSettings.Settings.Remove("CEP_Servidor")
        Configuracao().AppSettings.Settings.Add("CEP_Servidor", "http://localhost:" & wPorta & "/")
        Try
            Menu.gb_Extra.Visible = True
            Clicar(Menu.cmdCEP)
            Dim wTela = Declara.FrmEnderecox
            Assert.True(wTela.Visible)
            For Each wCEP In {"01001000", "01310100", "99999999"}
                wTela.txtCEP.Text = wCEP
                Call Tecla(wTela, "txtCEP", ChrW(13))
                Select Case wCEP
                    Case "01001000"
                        Assert.Equal({"Praca da Se", "lado impar", "000902 - SE", "000901 - SAO PAULO", "SP", "11"}, {wTela.txtEndereco.Text, wTela.txtComplemento.Text, wTela.lblBairro1.Text, wTela.lblCidade1.Text, wTela.txtUF.Text, wTela.txtDDD.Text})
                    Case "01310100"
                        Assert.Equal({"Avenida Paulista", "Bela Vista", "000901 - SAO PAULO", "SP"}, {wTela.txtEndereco.Text, wTela.lblBairro1.Text, wTela.lblCidade1.Text, wTela.txtUF.Text})
                    Case Else
                        Assert.Equal({"", "", "", "", ""}, {wTela.txtEndereco.Text, wTela.txtComplemento.Text, wTela.lblBairro1.Text, wTela.lblCidade1.Text, wTela.txtUF.Text})
                End Select
            Next
        Finally
            Configuracao().AppSettings.Settings.Remove("CEP_Servidor")
            Process.GetProcessById(CInt(IO.File.ReadAllText(IO.Path.Combine(wPasta, "cep.pid")))).Kill()
        End Try
    End Sub

    ' 7-9-V: the VR order of the active employees, 22 days of 25,00 (REFEIÇÃO, credit on
    ' 05/04/2024), in the spreadsheet read back as the program reads spreadsheets.
    <Fact>
    Public Sub VR_pelo_menu_grava_o_pedido_na_planilha()
        Using Responder("OK")
            Menu.Menu_Conexoes_ESPECIAIS_VR.PerformClick()
        End Using
        Linha(405) : Digitar("22")
        Linha(406) : Digitar("2500")
        Linha(407) : Digitar("05042024")
        Linha(408)
        Using Responder("OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Dim XL As Object = CreateObject("Excel.Application")
        Dim WKS As Object = XL.Workbooks.Open("C:\Lannelor\ARQUIVOS\VR_0001_202403.xls").Worksheets(1)
        Dim wLinhas As New List(Of String)
        For wLinha As Integer = 1 To 3
            Dim wL As Integer = wLinha
            wLinhas.Add(String.Join(";", Enumerable.Range(1, 8).Select(Function(c) CStr(WKS.Cells(wL, c).Text))))
        Next
        XL.Quit()
        Assert.Equal({"MATRICULA;NOME;CPF;NASCIMENTO;DIAS;VALOR;TIPO;CREDITO",
                      "1;ANA SOUZA;52998224725;10/05/1990;22;550;REFEIÇÃO;05/04/2024",
                      "2;BRUNO LIMA;11144477735;20/02/1995;22;550;REFEIÇÃO;05/04/2024"}, wLinhas)
    End Sub

    ' 7-9-3: SIOPE, a record each employee of the payroll in TypeSiope's columns (a comma between
    ' them), with the calculation's values; line 6 lists them.
    <Fact>
    Public Sub SIOPE_pelo_menu_grava_a_remuneracao_de_cada_funcionario()
        Using Responder("OK")
            Menu.Menu_Conexoes_ESPECIAIS_SIOPE.PerformClick()
        End Using
        Linha(406)
        Using Responder("OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Dim wLinhas() As String = IO.File.ReadAllLines("C:\Lannelor\ARQUIVOS\SIOPE_0001_202403.TXT")
        Assert.Equal(2, wLinhas.Length)
        Assert.Equal("A,00001,010,52998224725," & "ANA SOUZA".PadRight(40), Campo(wLinhas(0), 1, 64))
        Assert.Equal(",0220, ," & "GERENTE".PadRight(40) & ",03," & "PADARIA EXEMPLO LTDA", Campo(wLinhas(0), 183, 254))
        Assert.Equal(String.Join(",", {"5000.00", "5000.00", "853.96", "4146.04", "5000.00"}.Select(Function(v) v.PadLeft(15))), Campo(wLinhas(0), 386, 464))
        Assert.Equal("1962.52".PadLeft(15), Campo(wLinhas(1), 434, 448))
        Assert.Matches("00001 +ANA SOUZA", Imprimir_em_PDF())
    End Sub

    ' 7-V-R: the VEM order of the cost centre chosen in line 5 (ANA's ADM, not BRUNO's LOJA): ANA's
    ' 2 fares a day of voucher A1 at 5,50 in the month's 31 days (no schedule registered), at the
    ' 50% of line 7.
    <Fact>
    Public Sub VT_Pedido_Recife_pelo_menu_grava_o_pedido_VEM()
        Gravar("INSERT INTO tabcc (situacao, codigo, nome) VALUES ('A', 'ADM', 'ADMINISTRACAO'), ('A', 'LOJA', 'LOJA')", "tabcc", "FOLHAnnn")
        Gravar("UPDATE tabcad SET centrocustow = CASE registro WHEN 1 THEN 'ADM' ELSE 'LOJA' END", "tabcad", "FOLHAnnn")
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, data1f, campotxt16, ref1) VALUES (1, 1, 145, '20240101', '0', 'A1', 2), (2, 1, 145, '20240101', '0', 'A1', 2), (0, 145, 0, '20240101', '0', 'A1', 550)", "tabreg", "FOLHAnnn")
        Using Responder("OK")
            Menu.Menu_Conexoes_VT_Pedido_Recife.PerformClick()
        End Using
        Linha(405) : Escolher_na_Lista("ADM")
        Linha(407) : Digitar("500000")
        Using Responder("OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Dim wLinhas() As String = IO.File.ReadAllLines("C:\Lannelor\ARQUIVOS\VEM_0001_202403.TXT")
        Assert.Equal({"H;11222333000181;PADARIA EXEMPLO LTDA;03/2024", "D;52998224725;ANA SOUZA;10051990;1;31;170.50", "T;1;170.50"}, wLinhas)
    End Sub

    ' 7-9-1: Sagres PE with the individual contributors (line 7) and the listing (line 8): ANA, and
    ' CARLOS's payment of the month; BRUNO, on leave since 10/03 (line 6 NÃO), left out.
    <Fact>
    Public Sub Sagres_pelo_menu_grava_a_folha_sem_os_afastados()
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, data1f, campotxt16) VALUES (2, 6, 10, '20240310', '0', 'P1')", "tabreg", "FOLHAnnn")
        Gravar("INSERT INTO tabci (situacao, empresa, nome, cpf, categoria) VALUES ('A', 1, 'CARLOS AUTONOMO', '39053344705', '701')", "tabci", "folhafix")
        Call SR_Leitura.ACCESS_DATASET("SELECT acesso FROM tabci WHERE cpf = ?", "tabci", "folhafix", "39053344705")
        Dim wCI As Integer = Declara.xtabci.Rows(0)("acesso")
        Gravar("INSERT INTO tabcim (situacao, registro, folha, valor, valorinss, empresa) VALUES ('A', " & wCI & ", 202403, 100000, 11000, 1)", "tabcim", "FOLHAnnn")
        Using Responder("OK")
            Menu.Menu_Conexoes_ESPECIAIS_SagresPE.PerformClick()
        End Using
        Linha(407) : Linha(408)
        Using Responder("OK", "OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Dim wLinhas() As String = IO.File.ReadAllLines("C:\Lannelor\ARQUIVOS\SAGRES_0001_202403.TXT")
        Assert.Equal({"1;11222333000181;03/2024;1;52998224725;ANA SOUZA;06012020;GERENTE;10;A;5000.00;853.96;4146.04",
                      "2;11222333000181;03/2024;" & wCI & ";39053344705;CARLOS AUTONOMO;;CONTRIBUINTE INDIVIDUAL;701;A;1000.00;110.00;890.00"}, wLinhas)
        Assert.Matches("CARLOS AUTONOMO +1000,00 +110,00 +890,00", Imprimir_em_PDF())
    End Sub

End Class
