''' <summary>
''' Menu 2-4 (salários) from the main menu, on Folha_de_Teste's company (whose register keeps the
''' salary also in salario, as the register's screen writes it) and a reason of increase (table 3).
''' </summary>
Public Class SalariosTestes

    Public Sub New()
        Call Empresa_com_Dois_Funcionarios()
        ' salario is copied from salariow, so Salarios reads the values the register's screen
        ' wrote: ANA (1) 500000 and BRUNO (2) 200000, in cents, as the asserts below expect.
        Gravar("UPDATE tabcad SET salario = salariow", "tabcad", "FOLHAnnn")
        ' Reason code 1 in table 3, with situacao 'A', is the reason of increase the salary
        ' screens have to offer.
        Gravar("INSERT INTO tabtab (situacao, tabela, codigo, nome) VALUES ('A', 3, '1', 'REAJUSTE COLETIVO')", "tabtab", "folhafix")
    End Sub

    ''' <summary>registro -> salario of the register.</summary>
    Private Function Salarios() As Dictionary(Of Integer, Long)
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabcad ORDER BY registro", "tabcad", "FOLHAnnn")
        ' Keyed by registro from the rows just read into xTabCAD; a repeated registro would make
        ' ToDictionary throw. Values are integer cents: 220000 is 2.200,00.
        Return Declara.xTabCAD.Rows.Cast(Of DataRow).ToDictionary(Function(r) CInt(r("registro")), Function(r) CLng(r("salario")))
    End Function

    ' 2-4-2: BRUNO alone (line 2) gets 10% from 01/03/2024, recorded (line 14): 2.000,00 to
    ' 2.200,00, with its history row (tabreg 5/4); ANA keeps her salary.
    <Fact>
    Public Sub Aumento_em_grupo_do_funcionario_escolhido()
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "OK", "OK")
            wMenu.Menu_Eventuais_Salarios_Grupo.PerformClick()
            Dim wTela = Declara.Frm400x
            Call Clicar(wTela.chk402)
            ' Only registro 2 (BRUNO) is chosen, so ANA's 500000 must stay unchanged.
            Call Escolher_Funcionario(2)
            Call Clicar(wTela.chk407)
            Call Digitar_FrmTexto("01032024")
            Call Clicar(wTela.chk410)
            Call Digitar_FrmTexto("10000")
            Call Clicar(wTela.chk414)
            ' The record option must read SIM before Iniciar, because the tabreg row checked below
            ' depends on it.
            Assert.Equal("SIM", wTela.lbl414b.Text)
            Call Clicar(wTela.cmdIniciar)
        End Using
        ' BRUNO goes from 200000 to 220000 (200000 plus 10%), while ANA stays at 500000.
        Assert.Equal(New Dictionary(Of Integer, Long) From {{1, 500000}, {2, 220000}}, Salarios())
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabreg WHERE op1 = 5 AND op2 = 4", "tabreg", "FOLHAnnn")
        ' RTrim lets padded text columns compare equal. The row keeps the old salary (ref1) and
        ' the new one (ref2) with the start date 20240301.
        Assert.Equal({"2", "20240301", "200000", "220000"}, {"registro", "data1i", "ref1", "ref2"}.Select(Function(c) RTrim(CStr(Declara.xTabREG.Rows(0)(c)))))
        Fechar_Telas()
    End Sub

    ' 2-4-4: the managers (CBO 142105: ANA) get 10% from 01/03/2024; BRUNO (848305) does not.
    <Fact>
    Public Sub Aumento_pela_CBO()
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "OK", "OK")
            wMenu.Menu_Eventuais_Salarios_CBO.PerformClick()
            Dim wTela = Declara.Frm400x
            Call Clicar(wTela.chk407)
            Call Digitar_FrmTexto("01032024")
            Call Clicar(wTela.chk410)
            Call Digitar_FrmTexto("10000")
            Call Clicar(wTela.chk413)
            ' CBO 142105 matches only ANA: 500000 plus 10% gives 550000, while BRUNO, under
            ' 848305, keeps 200000.
            Call Digitar_FrmTexto("142105")
            Call Clicar(wTela.chk414)
            Call Clicar(wTela.cmdIniciar)
        End Using
        Assert.Equal(New Dictionary(Of Integer, Long) From {{1, 550000}, {2, 200000}}, Salarios())
        Fechar_Telas()
    End Sub

    ' 2-4-3: every salary of 5.000,00 becomes 5.500,00 (ANA), typed as the screen shows values.
    <Fact>
    Public Sub Salario_valor_para_valor()
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "OK", "OK")
            wMenu.Menu_Eventuais_Salarios_Valor_Valor.PerformClick()
            Dim wTela = Declara.FrmFun6x
            wTela.cmdSalario.PerformClick()
            ' Both values are typed the way the screen shows them, with a dot for thousands and a
            ' comma for decimals: first the salary to find, then its new value.
            Call Digitar_FrmTexto("5.000,00")
            Call Digitar_FrmTexto("5.500,00")
            ' The pending change is listed before cmdGravar writes it.
            Assert.Contains("5.000,00  para      5.500,00", wTela.ListAltera.Items(0).ToString())
            wTela.cmdGravar.PerformClick()
        End Using
        Assert.Equal(New Dictionary(Of Integer, Long) From {{1, 550000}, {2, 200000}}, Salarios())
        ' op2 = 3 picks this menu's history rows, where the group increase writes op2 = 4.
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabreg WHERE op1 = 5 AND op2 = 3", "tabreg", "FOLHAnnn")
        Assert.Equal({"1", "20240301", "500000", "550000"}, {"registro", "data1i", "ref1", "ref2"}.Select(Function(c) RTrim(CStr(Declara.xTabREG.Rows(0)(c)))))
        Fechar_Telas()
    End Sub

    ' 2-4-6: each salary with its changes (BRUNO's increase of 01/03/2024).
    <Fact>
    Public Sub Listagem_dos_salarios()
        ' The seeded change from 180000 to 200000 must show up in the report as 1.800,00 and
        ' 2.000,00.
        Gravar("INSERT INTO tabreg (registro, folha, op1, op2, data1i, ref1, ref2) VALUES (2, 202403, 5, 4, '20240301', 180000, 200000)", "tabreg", "FOLHAnnn")
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "OK", "OK")
            wMenu.Menu_Eventuais_Salarios_Listagem.PerformClick()
            Call Clicar(Declara.Frm400x.cmdIniciar)
        End Using
        Dim wTexto As String = Imprimir_em_PDF()
        For Each wEsperado In {"LISTAGEM DOS SALÁRIOS", "ANA SOUZA", "5.000,00", "BRUNO LIMA", "01/03/2024", "1.800,00", "2.000,00"}
            Assert.Contains(wEsperado, wTexto)
        Next
        Fechar_Telas()
    End Sub

    ' 2-4-7 and 2-4-8: the salaries kept come back after an increase.
    <Fact>
    Public Sub Salarios_guardados_e_de_volta()
        Dim wMenu = Abrir_Menu_Principal()
        Using Responder("OK", "Sim", "OK")
            wMenu.Menu_Eventuais_Salarios_Guardar.PerformClick()
            ' Both columns are doubled between keeping and restoring, so the final values can only
            ' match if the kept salaries were written back.
            Gravar("UPDATE tabcad SET salario = salario * 2, salariow = salariow * 2", "tabcad", "FOLHAnnn")
            wMenu.Menu_Eventuais_Salarios_Voltar_Guardados.PerformClick()
        End Using
        ' After the restore, salario is back to 500000 and 200000, not the doubled values.
        Assert.Equal(New Dictionary(Of Integer, Long) From {{1, 500000}, {2, 200000}}, Salarios())
        Fechar_Telas()
    End Sub
End Class
