''' <summary>
''' A leave given up by the leave screen's "Cancelar e Fazer Nova Seleção de
''' Funcionários" box leaves nothing to the next employee. Part of AfastamentosTestes.
''' </summary>
Partial Public Class AfastamentosTestes

    ' 2-2-1: BRUNO ill (P1), Novos Motivos 03, dates and the illness screen (CID J06), given up by
    ' that box (chkSele), which hides the illness screen as Tela Principal does; then ANA, P1 and
    ' only her dates: Gravar asks for her own eSocial motive (10228) and saves neither a leave with
    ' BRUNO's 03 nor an illness row.
    <Fact>
    Public Sub Afastamento_desistido_pela_nova_selecao_nao_passa_ao_proximo()
        Dim wTela = Declara.FrmAfastax
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "OK", "OK")
            wMenu.Menu_Eventuais_Afasta_Afasta_Retorno.PerformClick()
            Call Doenca_do_Bruno("J06")
            Declara.FrmAfastaDoencax.ListTransito.SetItemChecked(0, True)
            Call Clicar(wTela.chkSele)
            Assert.False(Declara.FrmAfastaDoencax.Visible, "illness screen left open by the box")
            Call Escolher_Funcionario(1)
            Call Marcar_e_Confirmar("P1  - ")
            wTela.txtDataAfasta.Text = "04032024" : wTela.txtDataRetorno.Text = "20032024"
            wTela.cmdGravar.PerformClick()
        End Using
        Assert.Contains(Mensagens, Function(m) m.Contains("10228"))
        Assert.Empty(Afastamentos(1))
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabreg WHERE op1 = 6 AND op2 = 203", "tabreg", "FOLHAnnn")
        Assert.Equal(0, Declara.xTabREG.Rows.Count)
        Fechar_Telas()
    End Sub
End Class
