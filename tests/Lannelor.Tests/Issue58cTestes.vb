''' <summary>
''' Issue 58 (second part): the bases line of 6-1-3's pay slips of a payroll picked on line 5.
''' </summary>
Partial Public Class RelatoriosTestes

    ' 6-1-3 with April open (no totals in it) and March picked on line 5: the slips' bases line
    ' is March's (FGTS do Mês 400,00 and 170,66), not April's zeros.
    <Fact>
    Public Sub Contracheques_da_folha_escolhida_com_as_bases_dela()
        Gravar("INSERT INTO tabfolhas (folha, folhatipo, folhaseq, situacao) VALUES (202404, 'N', 1, 'C')", "tabfolhas", "FOLHAnnn")
        Declara.FolhaUSU = 202404
        Dim wMenu = Abrir_Menu_Principal()
        wMenu.Menu_Relatorios_FolhaMes_ContraCheque.PerformClick()
        Clicar(Declara.Frm400x.chk405)
        Call ConexoesDiversosTestes.Escolher_na_Lista_Simples("03/2024")
        Using Responder("OK", "OK", "OK")
            Declara.Frm400x.cmdIniciar.PerformClick()
        End Using
        Dim wTexto As String = Imprimir_em_PDF()
        For Each wEsperado In {"CONTRACHEQUE - Março / 2024", "Base FGTS", "400,00", "170,66"}
            Assert.Contains(wEsperado, wTexto)
        Next
        Call Fechar_Telas()
    End Sub
End Class
