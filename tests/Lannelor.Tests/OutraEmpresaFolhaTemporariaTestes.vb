''' <summary>
''' From the main menu behind the start's checks: the first payroll of a company that
''' "Outra Empresa" opens without one, and the temporary payroll of 1-1-3 on a month without payroll.
''' </summary>
Partial Public Class EstadoTestes

    ' "Outra Empresa" on a company as 1-E-2 writes it (no payroll yet): after Aviso 10086 the month
    ' chosen in the list becomes its first payroll, as in the first-time setup.
    <Fact>
    Public Sub Outra_Empresa_sem_folha_escolhe_a_primeira_folha()
        Gravar("INSERT INTO tabempresas (codigo, razaosocial, nomefantasia, cnpj_tipo, cnpj, folhaatual, folhatipo, folhaseq) VALUES (2, 'CONFEITARIA NOVA LTDA', 'CONFEITARIA', '1', '11444777000161', 0, 'N', 0)", "tabempresas", "folhafix")
        Dim wMenu = Abrir_Menu_Principal()
        wMenu.cmdEmpresas.PerformClick()
        Using Responder("OK")
            Escolher_na_Lista("0002 - ")
        End Using
        Assert.Contains(Mensagens, Function(m) m.Contains("10086"))
        Assert.Equal("Mes/Ano da 1a. Folha", Declara.FrmListx.lblLIST.Text)
        Dim wMes As String = Declara.FrmListx.ListSele.Items(0).ToString()
        Using Responder("OK", "OK", "OK")
            Escolher_na_Lista(wMes)
        End Using
        Assert.Equal("F999999_0002", Declara.NomeBaseFOLHA)
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabfolhas", "tabfolhas", "FOLHAnnn")
        Assert.Equal(CInt(Mid(wMes, 4, 4) & Mid(wMes, 1, 2)), CInt(Declara.xTabFolhas.Rows.Cast(Of DataRow).Single()("folha")))
        Assert.Equal("Folha Atual:  " & Mid(wMes, 4, 4) & " Mes " & Declara.MesesNomes(CInt(Mid(wMes, 1, 2))), Declara.Frm200x.LBLFolhaAtual.Text)
        Call Fechar_Telas()
    End Sub

    ' A login after a session that ended in another company (its May in AnoMes.TXT, no payroll
    ' here) lands on the company's own March: not temporary. Then 1-1-3's February, and January
    ' (no payroll) from the month buttons: the last payroll, still temporary, and the company's
    ' payroll of every computer stays March; its button then ends the temporary use.
    <Fact>
    Public Sub Folha_temporaria_e_login_em_mes_sem_folha()
        IO.File.WriteAllText("C:\LANNELOR\AnoMes.TXT", "202405N")
        Declara.MesAno_Lido = 0
        Dim wMenu As Frm200
        Using Responder("OK")
            wMenu = Abrir_Menu_Principal()
        End Using
        Assert.Contains(Mensagens, Function(m) m.Contains("10088"))
        Assert.Equal("Folha Atual:  2024 Mes Março", wMenu.LBLFolhaAtual.Text)

        Gravar("INSERT INTO tabfolhas (folha, folhatipo, folhaseq, situacao) VALUES (202402, 'N', 1, 'C')", "tabfolhas", "FOLHAnnn")
        wMenu.Menu_Cadastro_Folha_Temporario.PerformClick()
        Escolher_na_Lista("02/2024")
        Mensagens.Clear()
        Using Responder("OK")
            wMenu.cmdJANEIRO.PerformClick()
        End Using
        Assert.Contains(Mensagens, Function(m) m.Contains("10088"))
        Assert.Equal("Folha Atual:  2024 Mes Fevereiro  Uso TEMPORÁRIO", wMenu.LBLFolhaAtual.Text)
        Call SR_Leitura.Leitura_TabEmpresas(1, "codigo")
        Assert.Equal(202403, CInt(Declara.xTabEmpresas.Rows(0)("folhaatual")))
        Assert.Equal(System.Drawing.Color.Red, wMenu.LBLFolhaAtual.BackColor)
        ' March, the company's payroll, from its button: the temporary use ends, red no more.
        wMenu.cmdMARCO.PerformClick()
        Assert.Equal({"Folha Atual:  2024 Mes Março", "White"}, {wMenu.LBLFolhaAtual.Text, wMenu.LBLFolhaAtual.BackColor.Name})
        Call Fechar_Telas()
    End Sub
End Class
