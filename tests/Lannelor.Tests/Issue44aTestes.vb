''' <summary>
''' Issue 44 (FrmList's width), behind the start's checks: 2-R-2's course list shows Cancelar, and
''' 2-2-1's eSocial motive is picked from a list whose rows can be read.
''' </summary>
Partial Public Class CadastroTestes

    ' 2-R-2: the course list (asked 600 px wide) has Cancelar inside the window.
    <Fact>
    Public Sub Lista_de_cursos_do_2_R_2_mostra_o_Cancelar()
        Gravar("INSERT INTO tabtab (situacao, tabela, codigo, nome) VALUES ('A', 450, '8', 'NR-35 TRABALHO EM ALTURA')", "tabtab", "folhafix")
        Call Abrir_Menu(Declara.Frm200x.Menu_Eventuais_Treina_Treina)
        Declara.FrmRegSelx.ListRegs.SetItemChecked(0, True)
        Declara.FrmRegSelx.cmdSelecao.PerformClick()
        Dim wLista = Declara.FrmListx
        Assert.True(wLista.Visible)
        Dim wCancelar = wLista.RectangleToClient(wLista.cmdCancelar.RectangleToScreen(wLista.cmdCancelar.ClientRectangle))
        Assert.True(wLista.ClientRectangle.Contains(wCancelar), wCancelar.ToString() & " outside " & wLista.ClientRectangle.ToString())
        wLista.cmdCancelar.PerformClick()
        Esperar_Tela()
    End Sub
End Class

Partial Public Class AfastamentosTestes

    ' 2-2-1: the eSocial motive's list (asked 100 px wide) shows its rows whole; ANA's unpaid leave
    ' (X) with eSocial 21 is saved.
    <Fact>
    Public Sub Motivo_do_eSocial_escolhido_na_lista_legivel()
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "OK", "OK")
            wMenu.Menu_Eventuais_Afasta_Afasta_Retorno.PerformClick()
            Call Escolher_Funcionario(1)
            Call Marcar_e_Confirmar("X   - ")
            Dim wTela = Declara.FrmAfastax
            wTela.cmdNovosMotivos.PerformClick()
            Dim wLista = Declara.FrmListx.ListSele
            Assert.True(wLista.Items.Count > 0)
            For Each wLinha As Object In wLista.Items
                Dim wLargura = System.Windows.Forms.TextRenderer.MeasureText(wLinha.ToString(), wLista.Font).Width
                Assert.True(wLargura + wLista.ItemHeight <= wLista.ClientSize.Width, wLinha.ToString() & ": " & wLargura & " > " & wLista.ClientSize.Width)
            Next
            Call Marcar_e_Confirmar("21 - ")
            wTela.txtDataAfasta.Text = "04032024"
            wTela.txtDataRetorno.Text = "25032024"
            wTela.cmdGravar.PerformClick()
        End Using
        Assert.Equal({"X 20240304-20240325"}, Afastamentos(1))
        Fechar_Telas()
    End Sub
End Class
