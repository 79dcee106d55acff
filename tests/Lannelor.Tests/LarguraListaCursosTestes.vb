''' <summary>
''' FrmList's width, behind the start's checks: 2-R-2's course list shows Cancelar (2-2-1's
''' eSocial motive list, whose rows can be read, is checked in AfastamentosTestes' Motivo_e_Datas).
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
