''' <summary>
''' 1-7-R and 1-7-T after an employee's address was shown: the responsible and the
''' tomador keep their own address when only their contact or name is changed.
''' </summary>
Partial Public Class CadastroTestes

    ' São Paulo with its neighbourhoods Sé and Mooca; ANA's address in Mooca, shown by a 1-2-5
    ' Consulta (the address screen is shared).
    Private Sub Consulta_de_ANA_com_endereco()
        Declara.ELCidades = 0
        Declara.ELBairros = 0
        Gravar("INSERT INTO tabtab (acesso, tabela, situacao, codigo, nome) VALUES (901, 1, 'A', '3550308', 'SAO PAULO')", "tabtab", "folhafix")
        Gravar("INSERT INTO tabtab (acesso, tabela, situacao, codigo, nome) VALUES (902, 2, 'A', '000901', 'SE')", "tabtab", "folhafix")
        Gravar("INSERT INTO tabtab (acesso, tabela, situacao, codigo, nome) VALUES (903, 2, 'A', '000901', 'MOOCA')", "tabtab", "folhafix")
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, comentario) VALUES (1, 202403, 1, 61, '20240301', '" & "RUA DA ANA".PadRight(40) & "77".PadRight(26) & "000903000901" & "03101000SP11" & Space(8) & "912345678ana@exemplo.com.br')", "tabreg", "FOLHAnnn")
        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_Funcionarios_Consulta)
        Escolher_Funcionario(1)
        Assert.Equal("RUA DA ANA", Declara.FrmEnderecox.txtEndereco.Text)
        Declara.FrmFun2x.Hide()
    End Sub

    ' 1-7-R with only the contact changed: tabresp keeps the office's own address; after Excluir,
    ' 1-7-R opens an empty address screen for a new one.
    <Fact>
    Public Sub Endereco_do_responsavel_mantido_pelo_menu_1_7_R_apos_consulta_1_2_5()
        Gravar("INSERT INTO tabresp (tipo, cnpj, nome, contato, endereco, numero, complemento, bairro, cidade, estado, cep, ddd, fone, email) VALUES ('1', '11444777000161', 'ESCRITORIO ALFA', 'CARLOS', 'PRACA DA SE', '1', '', 'SE', 'SAO PAULO', 'SP', '01001000', '11', '32221111', 'alfa@contabil.com.br')", "tabresp", "folhafix")
        Call Consulta_de_ANA_com_endereco()
        Using Responder("Sim")
            Declara.Frm200x.Menu_Cadastro_TabAuxiliares_Responsavel_Sefip.PerformClick()
        End Using
        Declara.FrmRespx.txtContato.Text = "MARIA"
        Using Responder("OK")
            Declara.FrmRespx.cmdGravar.PerformClick()
        End Using
        Dim r = Linha("SELECT * FROM tabresp", "folhafix")
        Assert.Equal("MARIA|PRACA DA SE|1|SE|SAO PAULO|SP|01001000|11|32221111|alfa@contabil.com.br",
                     String.Join("|", {"contato", "endereco", "numero", "bairro", "cidade", "estado", "cep", "ddd", "fone", "email"}.Select(Function(c) CStr(r(c)))))
        Using Responder("Sim")
            Declara.FrmRespx.cmdExcluir.PerformClick()
        End Using
        Declara.FrmRespx.cmdVoltar.PerformClick()
        Using Responder("Sim")
            Declara.Frm200x.Menu_Cadastro_TabAuxiliares_Responsavel_Sefip.PerformClick()
        End Using
        Assert.Equal("", Declara.FrmEnderecox.txtEndereco.Text)
    End Sub

    ' 1-7-T: the tomador picked with only its name changed keeps its address; "Incluir" then opens
    ' an empty address screen.
    <Fact>
    Public Sub Endereco_do_tomador_mantido_pelo_menu_1_7_T_apos_consulta_1_2_5()
        Gravar("INSERT INTO tabtoma (situacao, empresa, cnpj, cnpj_tipo, nome, endereco, numero, bairro, cidade, cep, estado) VALUES ('A', 1, '33444555000166', '1', 'CLIENTE TOMADOR III', 'RUA DIREITA', '5', 902, 901, '01002000', 'SP')", "tabtoma", "folhafix")
        Call Consulta_de_ANA_com_endereco()
        Call Parametros(4, "S")
        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_TabAuxiliares_Tomador)
        Dim wTela = Declara.FrmTomax
        wTela.ListToma.SelectedIndex = 0
        Call Tecla(wTela, "ListToma", ChrW(13))
        wTela.txtNome.Text = "CLIENTE TOMADOR IV"
        Using Responder("OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Dim wToma = Linha("SELECT * FROM tabtoma", "folhafix")
        Assert.Equal("CLIENTE TOMADOR IV|RUA DIREITA|5|902|901|01002000|SP", String.Join("|", {"nome", "endereco", "numero", "bairro", "cidade", "cep", "estado"}.Select(Function(c) CStr(wToma(c)))))
        wTela.cmdIncluir.PerformClick()
        Assert.Equal("", Declara.FrmEnderecox.txtEndereco.Text)
    End Sub
End Class
