''' <summary>
''' The illness screen (FrmAfastaDoenca) of 2-2-1 / 2-2-2, left by its Cancelar and OK for
''' the leave screen, and its own eSocial motive list. Part of AfastamentosTestes.
''' </summary>
Partial Public Class AfastamentosTestes

    ' 2-2-2, ANA ill (P1) from 04/03/2024: after Novos Motivos (eSocial 03) the illness screen's
    ' Cancelar, and after the eSocial button (the doctor's data filled) its OK, leave it; Gravar
    ' of the leave screen records the leave and the illness (20 days, CID J11, not in traffic).
    <Fact>
    Public Sub Tela_da_doenca_deixada_pelo_Cancelar_e_pelo_OK()
        Dim wDoenca = Declara.FrmAfastaDoencax, wTela = Declara.FrmAfastax
        Using Responder("OK", "OK", "OK")
            Abrir_Menu_Principal().Menu_Eventuais_Afasta_Afasta.PerformClick()
            Call Escolher_Funcionario(1)
            Call Marcar_e_Confirmar("P1  - ")
            wTela.cmdNovosMotivos.PerformClick()
            Call Marcar_e_Confirmar("03 - ")
            wDoenca.cmdVoltar.PerformClick()
            Assert.False(wDoenca.Visible, "Cancelar")
            wTela.txtDataAfasta.Text = "04032024"
            wTela.cmdEsocial.PerformClick()
            wDoenca.txtDiasAfastado.Text = "20" : wDoenca.txtCodigo_CID.Text = "J11"
            wDoenca.txtMedico_Nome.Text = "DR JOSE PEREIRA" : wDoenca.txtMedico_CRM_Numero.Text = "123456" : wDoenca.txtMedico_CRM_UF.Text = "SP"
            wDoenca.ListTransito.SetItemChecked(0, True)
            wDoenca.cmdVoltarcomTeste.PerformClick()
            Assert.False(wDoenca.Visible, "OK")
            Assert.True(wTela.Visible)
            wTela.cmdGravar.PerformClick()
        End Using
        Assert.Equal({"020J110 20240304-0", "P1 20240304-0"}, Afastamentos(1).OrderBy(Function(a) a))
        Fechar_Telas()
    End Sub

    ' 2-2-1, ANA ill (P1): the illness screen's motive label takes the row of table 18 chosen.
    <Fact>
    Public Sub Motivo_da_tela_da_doenca_escolhido()
        Using Responder("OK", "OK")
            Abrir_Menu_Principal().Menu_Eventuais_Afasta_Afasta_Retorno.PerformClick()
            Call Escolher_Funcionario(1)
            Call Marcar_e_Confirmar("P1  - ")
            Declara.FrmAfastax.txtDataAfasta.Text = "04032024"
            Declara.FrmAfastax.cmdEsocial.PerformClick()
        End Using
        Dim wNivel = Declara.ELop
        Call Clicar(Declara.FrmAfastaDoencax.lblMotivo)
        Call Marcar_e_Confirmar("03 - ")
        Assert.StartsWith("03", Declara.FrmAfastaDoencax.lblMotivo.Text)
        Assert.Equal(wNivel, Declara.ELop)
        Fechar_Telas()
    End Sub
End Class
