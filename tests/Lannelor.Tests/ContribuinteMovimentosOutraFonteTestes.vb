''' <summary>
''' Behind the start's checks: 1-5-2 and 1-5-3 Alterar and Excluir act on the movement
''' chosen (its tablog line written), and 1-5-3's Tela Principal leaves the main menu.
''' </summary>
Partial Public Class ContribuintesIndividuaisTestes

    Private Function Log_de(wTexto As String) As Integer
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tablog WHERE historico LIKE ?", "tablog", "FOLHAnnn", wTexto & "%")
        Return Declara.xTabLOG.Rows.Count
    End Function

    ' 1-5-2: CARLOS's service comes on the screen from Alterar (his movements listed) and its new
    ' amount is written; from Excluir it is deleted.
    <Fact>
    Public Sub Movimento_do_contribuinte_alterado_e_excluido()
        Gravar("INSERT INTO tabcim (situacao, registro, folha, datamov, valor, valorinss, historico, cnpj, centrocusto, filial, cpf) VALUES ('A', 5, 202403, '20240315', 150000, 16500, 'PINTURA', '0', 'ADM', '0', '39053344705')", "tabcim", "FOLHAnnn")
        Declara.Frm200x.Menu_Cadastro_CI_Movimento.PerformClick()
        With Declara.FrmCImx
            .Menu_FrmCIm_Alterar.PerformClick()
            Escolher("CARLOS PINTOR")
            Escolher("PINTURA")
            Assert.True(.gb1.Visible)
            Assert.Equal({"15", "1.500,00", "165,00"}, {.txtData.Text, .txtValor.Text, .txtINSS.Text})
            .txtValor.Text = "1.800,00"
            .cmdGravar.PerformClick()
            Assert.Equal(180000, CLng(Movimentos().Rows(0)("valor")))
            Declara.FrmListx.Hide()
            .Menu_FrmCIm_Excluir.PerformClick()
            Escolher("PINTURA")
            Assert.Equal("1.800,00", .txtValor.Text)
            .cmdGravar.PerformClick()
        End With
        Assert.Equal(0, Movimentos().Rows.Count)
        Assert.Equal(1, Log_de("Exclusao de Movimento de CI = "))
    End Sub

    ' 1-5-3: his pay from another company comes on FrmCIO from Alterar and is written changed; from
    ' Excluir it comes on FrmCIm, which deletes it.
    <Fact>
    Public Sub Outra_fonte_do_contribuinte_alterada_e_excluida()
        Gravar("INSERT INTO tabcim (situacao, registro, folha, datamov, valor, valorinss, historico, cnpj, centrocusto) VALUES ('A', 5, 202403, '20240301', 200000, 22000, 'OUTRAS FONTES', '11222333000181', '0')", "tabcim", "FOLHAnnn")
        Declara.Frm200x.Menu_Cadastro_CI_OutrasFontes.PerformClick()
        With Declara.FrmCiOx
            .Menu_FrmCiO_Alterar.PerformClick()
            Escolher("CARLOS PINTOR")
            Escolher("OUTRAS FONTES")
            Assert.Equal({"11222333000181", "2.000,00"}, {.txtCNPJ.Text, .txtValor.Text})
            .txtValor.Text = "2.500,00"
            .cmdGravar.PerformClick()
            Assert.Equal(250000, CLng(Movimentos().Rows(0)("valor")))
            Declara.FrmListx.Hide()
            .Menu_FrmCiO_Excluir.PerformClick()
        End With
        Escolher("OUTRAS FONTES")
        Declara.FrmCImx.cmdGravar.PerformClick()
        Assert.Equal(0, Movimentos().Rows.Count)
        Assert.Equal(1, Log_de("Exclusao de Movimento de CI outras fontes = "))
    End Sub

    ' 1-5-3: Tela Principal hides FrmCIO and gives back the main menu's items.
    <Fact>
    Public Sub Tela_Principal_do_1_5_3_volta_ao_menu()
        Declara.Frm200x.Menu_Cadastro_CI_OutrasFontes.PerformClick()
        Declara.FrmCiOx.cmdVoltar.PerformClick()
        Assert.False(Declara.FrmCiOx.Visible)
        Assert.True(Declara.Frm200x.Enabled And Declara.Frm200x.Menu_Eventuais.Visible)
    End Sub

End Class
