''' <summary>
''' The address screen: after a 1-2-4-E, 1-7-T's address offers its OK, not the
''' employee's Salvar; 1-5-1's Inclusão leaves the address screen by Cancelar.
''' </summary>
Partial Public Class CadastroTestes

    ' 1-2-4-E of ANA (Salvar, no OK), Cancelar; then 1-7-T's address shows OK and no Salvar, and its
    ' OK brings the tomador's address back with no new 1/61 for ANA.
    <Fact>
    Public Sub Endereco_do_tomador_1_7_T_com_OK_apos_1_2_4_E()
        Gravar("INSERT INTO tabtoma (situacao, empresa, cnpj, cnpj_tipo, nome, endereco, numero, bairro, cidade, cep, estado) VALUES ('A', 1, '33444555000166', '1', 'CLIENTE TOMADOR III', 'RUA DIREITA', '5', 902, 901, '01002000', 'SP')", "tabtoma", "folhafix")
        Call Consulta_de_ANA_com_endereco()
        Call Parametros(4, "S")
        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_Funcionarios_Mudancas_Endereco)
        Escolher_Funcionario(1)
        Assert.True(Declara.FrmEnderecox.cmdGravar.Visible And Not Declara.FrmEnderecox.cmdVoltarcomTeste.Visible)
        Declara.FrmEnderecox.cmdVoltar.PerformClick()
        Dim wEnderecos = Ler("SELECT * FROM tabreg WHERE registro = 1 AND op1 = 1 AND op2 = 61", "FOLHAnnn").Length

        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_TabAuxiliares_Tomador)
        Declara.FrmTomax.ListToma.SelectedIndex = 0
        Call Tecla(Declara.FrmTomax, "ListToma", ChrW(13))
        Declara.FrmTomax.cmdEndereco.PerformClick()
        Assert.True(Declara.FrmEnderecox.cmdVoltarcomTeste.Visible, "OK hidden")
        Assert.False(Declara.FrmEnderecox.cmdGravar.Visible, "Salvar shown")
        Declara.FrmEnderecox.cmdVoltarcomTeste.PerformClick()
        Assert.StartsWith("RUA DIREITA", Declara.FrmTomax.lblEndereco1.Text)
        Assert.Equal(wEnderecos, Ler("SELECT * FROM tabreg WHERE registro = 1 AND op1 = 1 AND op2 = 61", "FOLHAnnn").Length)
    End Sub

    ' 1-5-1-1: the address screen opened from the Inclusão is hidden by its Cancelar.
    <Fact>
    Public Sub Cancelar_do_endereco_na_inclusao_do_contribuinte()
        Declara.Frm200x.Menu_Cadastro_CI_Cadastro.PerformClick()
        Using Responder("OK", "OK")
            Declara.FrmCIx.Menu_FrmCI_Inclusao.PerformClick()
        End Using
        Declara.FrmCIx.cmdEndereco.PerformClick()
        Assert.True(Declara.FrmEnderecox.Visible)
        Declara.FrmEnderecox.cmdVoltar.PerformClick()
        Assert.False(Declara.FrmEnderecox.Visible)
    End Sub
End Class
