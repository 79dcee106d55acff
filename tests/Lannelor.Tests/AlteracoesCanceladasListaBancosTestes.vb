''' <summary>
''' From the main menu behind the start's checks: a table screen's Alterar
''' after a cancelled alteration, 1-7-8's Salvar after a cancelled city list, 1-7-P's bank list.
''' </summary>
Partial Public Class CadastroTestes

    ' 1-7-M: Cancelar of an alteration, then 2- Alterar again: the motive chosen comes to the screen.
    <Fact>
    Public Sub Motivo_alterado_depois_de_cancelar_uma_alteracao_pelo_menu_1_7_M()
        Gravar("INSERT INTO tabtab (acesso, situacao, tabela, codigo, nome) VALUES (933, 'A', 3, '', 'PROMOCAO')", "tabtab", "folhafix")
        Call Abrir_Menu(Declara.Frm200x.Menu_Cadastro_TabAuxiliares_MotivoSalarios)
        Dim wTela = Declara.FrmTABTABx
        wTela.Menu_FrmTab_Alterar.PerformClick()
        Clicar_na_Lista("000933")
        wTela.cmdVoltar.PerformClick()
        wTela.Menu_FrmTab_Alterar.PerformClick()
        Clicar_na_Lista("000933")
        Assert.Equal("PROMOCAO", RTrim(wTela.txtTAB2.Text))
    End Sub

    ' 1-7-8 > Alterar: Cancelar on the holiday's city list, then Salvar: the list reopened for the
    ' next holiday lists the holidays, and the one chosen comes to the screen.
    <Fact>
    Public Sub Feriado_alterado_e_lista_de_feriados_depois_de_cancelar_a_lista_de_cidades()
        Call Parametros(3, "S")
        Gravar("INSERT INTO tabtab (acesso, tabela, situacao, codigo, nome) VALUES (902, 6, 'A', '0', '20241115-000000'), (901, 1, 'A', '3550308', 'SAO PAULO')", "tabtab", "folhafix")
        Declara.ELCidades = 0
        Declara.Frm200x.Menu_Cadastro_TabAuxiliares_Feriados.PerformClick()
        Dim wTela = Declara.FrmFeriadox
        wTela.Menu_FrmFeriado_Alterar.PerformClick()
        Clicar_na_Lista("000902")
        wTela.cmdCidade.PerformClick()
        Declara.FrmListx.cmdCancelar.PerformClick()
        wTela.txtData.Text = "16112024"
        Using Responder("OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Clicar_na_Lista("000902")
        Assert.Equal("16112024", wTela.txtData.Text)
    End Sub
End Class

Partial Public Class MovimentoTestes

    ' 1-7-P: the bank list is in front of FrmBanco, where the mouse finds it.
    <Fact>
    Public Sub Banco_pagador_lista_de_bancos_na_frente()
        Call Abrir_Menu_Principal()
        Declara.ELBanco = 0
        Declara.Frm200x.Menu_Cadastro_TabAuxiliares_BancoPagador.PerformClick()
        Assert.True(Declara.FrmListx.Visible)
        Assert.True(Na_Pilha(Declara.FrmListx) > Na_Pilha(Declara.FrmBancox), "FrmList behind FrmBanco")
        Call Fechar_Telas()
    End Sub
End Class
