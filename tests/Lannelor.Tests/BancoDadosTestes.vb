''' <summary>The data layer SR_BancoDados_2022 on SQLite: writes read back into the Declara tables.</summary>
Public Class BancoDadosTestes

    ''' <summary>
    ''' xUnit builds a new instance for each test, so Novo_Ambiente runs before every test here and
    ''' no test relies on another's rows.
    ''' </summary>
    Public Sub New()
        Call Novo_Ambiente()
    End Sub

    <Fact>
    Public Sub Gravacao_na_base_da_empresa_volta_pela_leitura_com_o_codigo_completado()
        ' The insert goes to the numbered base given as FOLHAnnn; the file asserted at the end of
        ' this test is where that write lands.
        Call SR_BancoDados_2022.Gravacao_BANCODADOS("INSERT INTO tabcc (situacao, codigo, nome) VALUES ('A', 'ADM', 'Administração')", "tabcc", "FOLHAnnn")
        ' Leitura_TabCC pads the code to 16 characters: the base compares as Access did.
        Call SR_Leitura.Leitura_TabCC("a", "ADM", "")
        Assert.Equal(1, Declara.xTabCC.Rows.Count)
        Assert.Equal("Administração", Declara.xTabCC.Rows(0)("nome"))
        Assert.True(IO.File.Exists("C:\Lannelor\Banco_de_Dados\F999999_0001.ACCDB"))
    End Sub

    <Fact>
    Public Sub Folhafix_e_base_numerada_enchem_suas_tabelas()
        ' folhafix is a base apart from FOLHAnnn, with a file of its own named after client
        ' 999999.
        Call SR_BancoDados_2022.Gravacao_BANCODADOS("INSERT INTO tabempresas (codigo, nomefantasia) VALUES (7, 'SETE')", "tabempresas", "folhafix")
        Call SR_Leitura.Leitura_TabEmpresas(7, "")
        Assert.Equal("SETE", Declara.xTabEmpresas.Rows(0)("nomefantasia"))
        Assert.True(IO.File.Exists("C:\Lannelor\Banco_de_Dados\FOLHAFIX_999999.ACCDB"))

        Call SR_BancoDados_2022.Gravacao_BANCODADOS("INSERT INTO tabcad (registro, nome) VALUES (12, 'ANA')", "tabcad", "FOLHAnnn")
        ' Reading under the name FOLHAnnn2 reaches the same base written as FOLHAnnn but fills
        ' xTabCAD2.
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabcad WHERE registro = 12", "tabcad", "FOLHAnnn2")
        Assert.Equal("ANA", Declara.xTabCAD2.Rows(0)("nome"))
    End Sub

    <Fact>
    Public Sub Valores_como_parametros_vao_e_voltam_sem_mexer_no_SQL()
        ' The trailing arguments bind to the ? marks in order, so the apostrophes in D'AGUA need
        ' no quoting in the SQL text.
        Call SR_BancoDados_2022.Gravacao_BANCODADOS("INSERT INTO tabcc (situacao, codigo, nome) VALUES (?, ?, ?)", "tabcc", "FOLHAnnn", "A", "D'AGUA", "Caixa d'água")
        ' The lower-case d'agua still finds the row stored as D'AGUA.
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabcc WHERE codigo = ?", "tabcc", "FOLHAnnn", "d'agua")
        Assert.Equal("Caixa d'água", Declara.xTabCC.Rows(0)("nome"))
    End Sub

    <Fact>
    Public Sub Base_nova_nasce_do_esquema_com_o_cliente_nao_registrado()
        ' The base had no write before this read, yet it already holds one client row, 999999.
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabclientes", "tabclientes", "lannelorx")
        Assert.Equal(1, Declara.xTabCLI.Rows.Count)
        Assert.Equal(999999L, CLng(Declara.xTabCLI.Rows(0)("cliente_codigo")))
        ' A write that the base refuses leaves ERRO for the caller.
        Call SR_BancoDados_2022.Gravacao_BANCODADOS("INSERT INTO tabnenhuma (x) VALUES (1)", "tabnenhuma", "FOLHAnnn")
        ' The refused insert throws nothing into the test; the outcome is seen only through ERRO.
        Assert.Equal("E", Declara.ERRO)
    End Sub
End Class
