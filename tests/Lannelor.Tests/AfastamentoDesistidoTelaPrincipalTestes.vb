''' <summary>
''' A leave given up by the leave screen's Tela Principal leaves nothing to the
''' next employee. Part of AfastamentosTestes.
''' </summary>
Partial Public Class AfastamentosTestes

    ' 2-2-1: BRUNO ill (P1), Novos Motivos and its motive 03, dates and the illness screen (CID
    ' J06), given up by Tela Principal; then ANA's 2-2-3 return of her P1 leave (eSocial 03) writes
    ' only the return, no illness row with BRUNO's CID.
    <Fact>
    Public Sub Afastamento_desistido_nao_passa_ao_proximo()
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, data1f, campotxt16, campotxt24, comentario, os) VALUES (1, 202403, 6, 1, '20240304', '0', 'P1', '03', 'P1  - DOENCA', 41)", "tabreg", "FOLHAnnn")
        Dim wTela = Declara.FrmAfastax
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "OK", "OK")
            wMenu.Menu_Eventuais_Afasta_Afasta_Retorno.PerformClick()
            Call Doenca_do_Bruno("J06")
            wTela.cmdVoltar.PerformClick()
            wMenu.Menu_Eventuais_Afasta_Retorno.PerformClick()
            Call Escolher_Funcionario(1)
            wTela.txtDataRetorno.Text = "20032024"
            wTela.cmdGravar.PerformClick()
        End Using
        Assert.Equal({"P1 20240304-20240320"}, Afastamentos(1))
        Fechar_Telas()
    End Sub
End Class
