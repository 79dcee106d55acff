''' <summary>
''' The illness screen (FrmAfastaDoenca) of 2-2-1 after a CAT checked in the
''' session, and as "eSocial: Novos Motivos" shows it. Part of AfastamentosTestes.
''' </summary>
Partial Public Class AfastamentosTestes

    ' 2-2-1: ANA's accident (O1) refused by the CAT screen's OK, then BRUNO ill (P1) from
    ' 04/03/2024: the illness screen's OK refuses it empty and, every field right, leaves it.
    <Fact>
    Public Sub OK_da_tela_da_doenca_depois_de_uma_CAT()
        Dim wTela = Declara.FrmAfastax, wDoenca = Declara.FrmAfastaDoencax
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "OK", "OK")
            wMenu.Menu_Eventuais_Afasta_Afasta_Retorno.PerformClick()
            Call Escolher_Funcionario(1)
            Call Marcar_e_Confirmar("O1  - ")
            wTela.txtDataAfasta.Text = "04032024"
            wTela.cmdEsocial.PerformClick()
            Declara.FrmAfastaAcidentex.cmdVoltarcomTeste.PerformClick()
            Call Fechar_Telas()
            wMenu.Menu_Eventuais_Afasta_Afasta_Retorno.PerformClick()
            Call Escolher_Funcionario(2)
            Call Marcar_e_Confirmar("P1  - ")
            wTela.txtDataAfasta.Text = "04032024"
            wTela.cmdEsocial.PerformClick()
            wDoenca.cmdVoltarcomTeste.PerformClick()
            Assert.True(wDoenca.Visible, "refused")
            wDoenca.txtDiasAfastado.Text = "20" : wDoenca.txtCodigo_CID.Text = "J11"
            wDoenca.txtMedico_Nome.Text = "DR JOSE PEREIRA" : wDoenca.txtMedico_CRM_Numero.Text = "123456" : wDoenca.txtMedico_CRM_UF.Text = "SP"
            wDoenca.ListTransito.SetItemChecked(0, True)
            wDoenca.cmdVoltarcomTeste.PerformClick()
        End Using
        Assert.False(wDoenca.Visible, "OK")
        Assert.True(wTela.Visible)
        Fechar_Telas()
    End Sub

    ' 2-2-1: BRUNO ill (P1) from 01/03/2024 seen on the illness screen through the eSocial button,
    ' then ANA ill from 04/03/2024: Novos Motivos shows the illness screen with her date.
    <Fact>
    Public Sub Novos_Motivos_prepara_a_tela_da_doenca()
        Dim wTela = Declara.FrmAfastax, wDoenca = Declara.FrmAfastaDoencax
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "OK")
            wMenu.Menu_Eventuais_Afasta_Afasta_Retorno.PerformClick()
            Call Escolher_Funcionario(2)
            Call Marcar_e_Confirmar("P1  - ")
            wTela.txtDataAfasta.Text = "01032024"
            wTela.cmdEsocial.PerformClick()
            Call Fechar_Telas()
            wMenu.Menu_Eventuais_Afasta_Afasta_Retorno.PerformClick()
            Call Escolher_Funcionario(1)
            Call Marcar_e_Confirmar("P1  - ")
            wTela.txtDataAfasta.Text = "04032024"
            wTela.cmdNovosMotivos.PerformClick()
            Call Marcar_e_Confirmar("03 - ")
        End Using
        Assert.True(wDoenca.Visible)
        Assert.Equal("04032024", wDoenca.lblDataAfasta.Text)
        Fechar_Telas()
    End Sub
End Class
