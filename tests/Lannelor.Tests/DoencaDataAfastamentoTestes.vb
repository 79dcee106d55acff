''' <summary>
''' The illness row (tabreg 6/203) of a leave typed in 2-2-1 after "eSocial: Novos
''' Motivos" carries the leave's own start date. Part of AfastamentosTestes.
''' </summary>
Partial Public Class AfastamentosTestes

    ' 2-2-1: BRUNO ill (P1), Novos Motivos and its motive 03, then the dates 01/03/2024 to
    ' 20/03/2024 and the illness screen: the illness row starts on 20240301.
    <Fact>
    Public Sub Doenca_gravada_com_a_data_do_afastamento()
        Dim wDoenca = Declara.FrmAfastaDoencax
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "OK", "OK")
            wMenu.Menu_Eventuais_Afasta_Afasta_Retorno.PerformClick()
            Call Doenca_do_Bruno("J11")
            wDoenca.ListTransito.SetItemChecked(0, True)
            wDoenca.cmdVoltarcomTeste.PerformClick()
            Declara.FrmAfastax.cmdGravar.PerformClick()
        End Using
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabreg WHERE op1 = 6 AND op2 = 203 AND registro = 2", "tabreg", "FOLHAnnn")
        Assert.Equal("20240301", CStr(Declara.xTabREG.Rows(0)("data1i")))
        Fechar_Telas()
    End Sub

    ' 2-2-1 open: BRUNO ill (P1), Novos Motivos and its motive 03, the dates 01/03/2024 to
    ' 20/03/2024 and the illness screen with the CID wCID and a doctor.
    Private Sub Doenca_do_Bruno(wCID As String)
        Dim wTela = Declara.FrmAfastax, wDoenca = Declara.FrmAfastaDoencax
        Call Escolher_Funcionario(2)
        Call Marcar_e_Confirmar("P1  - ")
        wTela.cmdNovosMotivos.PerformClick()
        Call Marcar_e_Confirmar("03 - ")
        wTela.txtDataAfasta.Text = "01032024" : wTela.txtDataRetorno.Text = "20032024"
        wDoenca.txtDiasAfastado.Text = "20" : wDoenca.txtCodigo_CID.Text = wCID
        wDoenca.txtMedico_Nome.Text = "DR JOSE PEREIRA" : wDoenca.txtMedico_CRM_Numero.Text = "123456" : wDoenca.txtMedico_CRM_UF.Text = "SP"
    End Sub
End Class
