''' <summary>
''' Company screens after an employee's address was shown: 1-E-1 keeps the company's own
''' e-mail, 1-E-2 opens a new company's address screen empty.
''' </summary>
Partial Public Class CadastroTestes

    ' 1-2-5 Consulta of ANA (mobile and e-mail in her address), then 1-E-1 changing only the Nome
    ' Fantasia: its address screen shows the company's e-mail (tabreg 0/29/1) and no mobile, and
    ' Gravar keeps that e-mail. On "2- Endereço" an e-mail without "@" is refused first (ALERTA
    ' 2200, screen kept).
    <Fact>
    Public Sub Email_da_empresa_mantido_pelo_menu_1_E_1_apos_consulta_1_2_5()
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, comentario) VALUES (0, 29, 1, '0', 'rh@testes.com.br')", "tabreg", "FOLHAnnn")
        Gravar("UPDATE tabempresas SET simples = '1', esocial_tab08_classetrib = '99'", "tabempresas", "folhafix")
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, comentario) VALUES (1, 202403, 1, 61, '20240301', '" & "RUA DA ANA".PadRight(78) & "01001000SP1133334444912345678ana@exemplo.com.br')", "tabreg", "FOLHAnnn")
        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_Funcionarios_Consulta)
        Escolher_Funcionario(1)
        Assert.Equal("ana@exemplo.com.br", Declara.FrmEnderecox.txteMail.Text)
        Declara.FrmFun2x.Hide()

        Dim wEmp = Alterar_Empresa_de_Teste()
        Assert.Equal("rh@testes.com.br|", Declara.FrmEnderecox.txteMail.Text & "|" & Declara.FrmEnderecox.txtFoneCEL.Text)
        wEmp.Menu_Empresas_Endereco.PerformClick()
        Declara.FrmEnderecox.txteMail.Text = "rh.testes.com.br"
        Mensagens.Clear()
        Using Responder("OK")
            Declara.FrmEnderecox.cmdVoltarcomTeste.PerformClick()
        End Using
        Assert.Single(Mensagens, Function(m) m.Contains("2200") And m.Contains("e-mail"))
        Assert.True(Declara.FrmEnderecox.Visible)
        Declara.FrmEnderecox.txteMail.Text = "rh@testes.com.br"
        Declara.FrmEnderecox.cmdVoltarcomTeste.PerformClick()
        Declara.FrmEmpDadosIniciaisx.txtNomeFantasia.Text = "PADARIA NOVA"
        Using Responder("OK", "OK", "OK", "OK")
            wEmp.cmdGravar.PerformClick()
        End Using
        Assert.Equal("rh@testes.com.br", Linha("SELECT * FROM tabreg WHERE op1 = 29 AND op2 = 1", "FOLHAnnn")("comentario"))
    End Sub

    ' 1-2-5 Consulta of ANA, then 1-E-2: the new company's address screen opens empty.
    <Fact>
    Public Sub Endereco_vazio_na_empresa_nova_pelo_menu_1_E_2_apos_consulta_1_2_5()
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, comentario) VALUES (1, 202403, 1, 61, '20240301', '" & "RUA DA ANA".PadRight(78) & "01001000SP1133334444912345678ana@exemplo.com.br')", "tabreg", "FOLHAnnn")
        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_Funcionarios_Consulta)
        Escolher_Funcionario(1)
        Declara.FrmFun2x.Hide()

        Call Parametros(0, "")
        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_Empresas_Incluir)
        With Declara.FrmEnderecox
            Assert.Equal("||||", String.Join("|", {.txtEndereco, .txtCEP, .txtDDD, .txtFoneCEL, .txteMail}.Select(Function(c) c.Text)))
        End With
    End Sub
End Class
