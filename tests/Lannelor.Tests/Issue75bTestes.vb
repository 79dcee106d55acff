''' <summary>
''' Issue 75 (1-7-2 usable once a session): each opening of 1-7-2 shows the branch screen whole.
''' </summary>
Partial Public Class CadastroTestes

    ' 1-7-2 left by "Voltar para Menu Principal", then 1-7-2 again: the branch screen (gbForm) is
    ' shown, and a branch included with its address is written.
    <Fact>
    Public Sub Filial_incluida_na_segunda_abertura_do_menu_1_7_2()
        Gravar("INSERT INTO tabtab (acesso, tabela, situacao, codigo, nome) VALUES (901, 1, 'A', '3550308', 'SAO PAULO')", "tabtab", "folhafix")
        Gravar("INSERT INTO tabtab (acesso, tabela, situacao, codigo, nome) VALUES (902, 2, 'A', '000901', 'CENTRO')", "tabtab", "folhafix")
        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_TabAuxiliares_Filial)
        Dim wTela = Declara.FrmFilialx
        wTela.cmdVoltar.PerformClick()
        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_TabAuxiliares_Filial)
        Assert.True(wTela.gbForm.Visible)
        wTela.Menu_FILIAL_INC.PerformClick()
        wTela.txtCNPJ.Text = "000262"
        wTela.txtNome.Text = "PADARIA FILIAL CENTRO"
        wTela.cmdEndereco.PerformClick()
        Dim wEndereco = Declara.FrmEnderecox
        wEndereco.txtEndereco.Text = "RUA DIREITA"
        wEndereco.txtNumero.Text = "200"
        wEndereco.lblBairro1.Text = "000902 - CENTRO"
        wEndereco.lblCidade1.Text = "000901 - SAO PAULO"
        wEndereco.txtUF.Text = "SP"
        wEndereco.txtCEP.Text = "01002000"
        wEndereco.cmdVoltar.PerformClick()
        Using Responder("OK", "OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Dim wFilial = Linha("SELECT * FROM tabfilial", "FOLHAnnn")
        Assert.Equal("000262|PADARIA FILIAL CENTRO|RUA DIREITA|902|901", String.Join("|", {"cnpj", "nome", "endereco", "bairro", "cidade"}.Select(Function(c) CStr(wFilial(c)))))
    End Sub
End Class
