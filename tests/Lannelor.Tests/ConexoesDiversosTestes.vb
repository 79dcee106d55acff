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
End Class
