''' <summary>
''' From the main menu behind the start's checks: the temporary payroll of 1-1-3 through
''' 1-1-7 and the next login, and 2-4-1 on a base as the first-time setup makes it.
''' </summary>
Public Class FolhaTemporariaBaseNovaTestes

    Public Sub New()
        Call Empresa_com_Dois_Funcionarios()
    End Sub

    ' 1-1-3 makes the calculated February this computer's payroll; 1-1-7 reopens it and the next
    ' login here reads it back (AnoMes.TXT): both leave the company's March, still temporary.
    <Fact>
    Public Sub Folha_temporaria_reaberta_e_lida_no_login_so_neste_computador()
        Gravar("INSERT INTO tabfolhas (folha, folhatipo, folhaseq, situacao) VALUES (202402, 'N', 1, 'C')", "tabfolhas", "FOLHAnnn")
        Dim wMenu = Abrir_Menu_Principal()
        wMenu.Menu_Cadastro_Folha_Temporario.PerformClick()
        Escolher_na_Lista("02/2024")
        wMenu.Menu_Cadastro_Folha_Reabrir_Calculada.PerformClick()
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabfolhas WHERE folha = 202402", "tabfolhas", "FOLHAnnn")
        Assert.Equal("X", Declara.xTabFolhas.Rows(0)("situacao"))
        Assert.Equal("Folha Atual:  2024 Mes Fevereiro  Uso TEMPORÁRIO", wMenu.LBLFolhaAtual.Text)

        ' The next login: the company's payroll first, then this computer's.
        SR_Preenche.Folha_Temporaria = False
        Declara.MesAno_Lido = 0
        Declara.FolhaUSU = 202403
        wMenu = Abrir_Menu_Principal()
        Assert.Equal("Folha Atual:  2024 Mes Fevereiro  Uso TEMPORÁRIO", wMenu.LBLFolhaAtual.Text)
        Call SR_Leitura.Leitura_TabEmpresas(1, "codigo")
        Assert.Equal(202403, CInt(Declara.xTabEmpresas.Rows(0)("folhaatual")))
        Call Fechar_Telas()
    End Sub

    ' 2-4-1 on the seeded motives: BRUNO's salary of 2.000,00 becomes 2.200,00 from 01/03/2024,
    ' with its history row (tabreg 5/1) under the motive the base starts with.
    <Fact>
    Public Sub Alteracao_individual_de_salario_na_base_nova()
        ' The register keeps the salary also in salario, as its screen writes it.
        Gravar("UPDATE tabcad SET salario = salariow", "tabcad", "FOLHAnnn")
        Dim wMenu = Abrir_Menu_Principal()
        wMenu.Menu_Eventuais_Salarios_Individual.PerformClick()
        Call Escolher_Funcionario(2)
        Dim wTela = Declara.FrmFun5x
        Assert.StartsWith("000012 - REAJUSTE SALARIAL", wTela.lblNova2.Text)
        wTela.txtNovo.Text = "2.200,00"
        Using Responder("OK", "OK", "OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabreg WHERE op1 = 5 AND op2 = 1", "tabreg", "FOLHAnnn")
        Assert.Equal({"2", "20240301", "200000", "220000", "12"}, {"registro", "data1i", "ref1", "ref2", "motivo"}.Select(Function(c) RTrim(CStr(Declara.xTabREG.Rows(0)(c)))))
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabcad WHERE registro = 2", "tabcad", "FOLHAnnn")
        Assert.Equal(220000, CLng(Declara.xTabCAD.Rows(0)("salario")))
        Call Fechar_Telas()
    End Sub
End Class
