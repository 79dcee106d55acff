''' <summary>
''' 6-1-3's pay slips of another payroll, picked on line 5.
''' </summary>
Partial Public Class RelatoriosTestes

    ' 6-1-3 with April open (no slips or totals in it) and March picked on line 5: March's slips are
    ' printed, with March's bases line (FGTS do Mês 400,00 and 170,66), not April's zeros.
    <Fact>
    Public Sub Contracheques_da_folha_escolhida_na_linha_5()
        Call Abril_aberta_Marco_na_linha_5(Function(m) m.Menu_Relatorios_FolhaMes_ContraCheque)
        Using Responder("OK", "OK", "OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Dim wTexto As String = Imprimir_em_PDF()
        For Each wEsperado In {"CONTRACHEQUE - Março / 2024", "ANA SOUZA", "BRUNO LIMA", "4.146,04", "1.962,52", "Base FGTS", "400,00", "170,66"}
            Assert.Contains(wEsperado, wTexto)
        Next
        Call Fechar_Telas()
    End Sub

    ' April open (no slips, totals or calculation in it), the job of the main menu's wItem opened
    ' and March picked on its line 5.
    Private Sub Abril_aberta_Marco_na_linha_5(wItem As Func(Of Frm200, System.Windows.Forms.MenuItem))
        Gravar("INSERT INTO tabfolhas (folha, folhatipo, folhaseq, situacao) VALUES (202404, 'N', 1, 'C')", "tabfolhas", "FOLHAnnn")
        Declara.FolhaUSU = 202404
        Dim wMenu = Abrir_Menu_Principal()
        wItem(wMenu).PerformClick()
        Assert.True(Declara.Frm400x.chk405.Visible)
        Clicar(Declara.Frm400x.chk405)
        Call ConexoesDiversosTestes.Escolher_na_Lista_Simples("03/2024")
    End Sub
End Class
