''' <summary>
''' The address screen after 1-7-T: 1-2-4-E shows its phones and e-mail again.
''' </summary>
Partial Public Class CadastroTestes

    ' 1-7-T: a tomador's address opened (no phones nor e-mail there), Cancelar; then 1-2-4-E of
    ' ANA shows DDD, phones and e-mail, and the e-mail typed there is saved.
    <Fact>
    Public Sub Email_de_ANA_pelo_menu_1_2_4_E_apos_endereco_do_tomador_1_7_T()
        Gravar("INSERT INTO tabtoma (situacao, empresa, cnpj, cnpj_tipo, nome, endereco, numero, bairro, cidade, cep, estado) VALUES ('A', 1, '33444555000166', '1', 'CLIENTE TOMADOR III', 'RUA DIREITA', '5', 902, 901, '01002000', 'SP')", "tabtoma", "folhafix")
        Call Consulta_de_ANA_com_endereco()
        Call Parametros(4, "S")
        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_TabAuxiliares_Tomador)
        Declara.FrmTomax.ListToma.SelectedIndex = 0
        Call Tecla(Declara.FrmTomax, "ListToma", ChrW(13))
        Declara.FrmTomax.cmdEndereco.PerformClick()
        Assert.False(Declara.FrmEnderecox.gb3.Visible)
        Declara.FrmEnderecox.cmdVoltar.PerformClick()
        Declara.FrmTomax.Hide()

        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_Funcionarios_Mudancas_Endereco)
        Escolher_Funcionario(1)
        Assert.True(Declara.FrmEnderecox.gb2.Visible And Declara.FrmEnderecox.gb3.Visible)
        Declara.FrmEnderecox.txteMail.Text = "ana.nova@exemplo.com.br"
        Using Responder("OK", "OK")
            Declara.FrmEnderecox.cmdGravar.PerformClick()
        End Using
        Assert.Contains(Ler("SELECT comentario FROM tabreg WHERE op1 = 1 AND op2 = 61", "FOLHAnnn"), Function(r) CStr(r("comentario")).EndsWith("ana.nova@exemplo.com.br"))
    End Sub
End Class
