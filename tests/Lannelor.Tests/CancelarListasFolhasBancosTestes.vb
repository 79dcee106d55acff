''' <summary>
''' Cancelar on 1-1-3's / 1-1-4's payroll list and on 1-7-P's bank list.
''' </summary>
Partial Public Class EstadoTestes

    ' 1-1-3 and 1-1-4: Cancelar on the payroll list gives the main menu back, enabled with its menus.
    <Fact>
    Public Sub Menu_principal_de_volta_depois_de_cancelar_a_lista_de_folhas()
        Gravar("INSERT INTO tabfolhas (folha, folhatipo, folhaseq, situacao) VALUES (202402, 'N', 1, 'C')", "tabfolhas", "FOLHAnnn")
        Dim wMenu = Abrir_Menu_Principal()
        For Each wItem In {wMenu.Menu_Cadastro_Folha_Temporario, wMenu.Menu_Cadastro_Folha_Ativa}
            wItem.PerformClick()
            Assert.False(wMenu.Enabled)
            Declara.FrmListx.cmdCancelar.PerformClick()
            Assert.True(wMenu.Enabled And wMenu.Menu_Cadastro.Visible, wItem.Name)
        Next
        Call Fechar_Telas()
    End Sub
End Class

Partial Public Class MovimentoTestes

    ' 1-7-P: after Cancelar on the bank list, the "Banco" label's list still sets the screen up for
    ' the company's account, with Gravar.
    <Fact>
    Public Sub Banco_pagador_depois_de_cancelar_a_lista_de_bancos()
        Call Abrir_Menu_Principal()
        Declara.ELBanco = 0
        Declara.Frm200x.Menu_Cadastro_TabAuxiliares_BancoPagador.PerformClick()
        Declara.FrmListx.cmdCancelar.PerformClick()
        Clicar(Declara.FrmBancox.lblBanco2)
        Escolher_na_Lista("341")
        Assert.StartsWith("341 - ITAU", Declara.FrmBancox.lblBanco2.Text)
        Assert.True(Declara.FrmBancox.cmdGravar.Visible)
        Call Fechar_Telas()
    End Sub
End Class
