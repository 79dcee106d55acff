''' <summary>
''' The company's eSocial environment: 1-E-1 with its "e-Social" screen opened keeps the
''' environment of the company's eSocial row.
''' </summary>
Partial Public Class CadastroTestes

    ' 1-E-1, "e-Social" opened, OK, Gravar with nothing changed: the company's row as the first-time
    ' setup writes it (tabreg 101/1, no RAT or FAP process), written again, keeps the environment 1
    ' at position 16 (eSocial table 101, tabtabx 701).
    <Fact>
    Public Sub Ambiente_do_eSocial_mantido_pelo_menu_1_E_1_com_a_tela_e_Social()
        Gravar("INSERT INTO tabreg (registro, op1, op2, data1i, campotxt16, campotxt24, comentario) VALUES (0, 101, 1, '20200101', '99-206-2-0-00001', 'NÃO', 'NÃO')", "tabreg", "FOLHAnnn")
        Gravar("UPDATE tabempresas SET simples = '1', esocial_tab08_classetrib = '99'", "tabempresas", "folhafix")
        Dim wEmp = Alterar_Empresa_de_Teste()
        Using Responder("OK", "OK")
            wEmp.Menu_Empresas_ESocial.PerformClick()
            Assert.True(Declara.FrmEmpESocialx.Visible)
            Declara.FrmEmpESocialx.cmdVoltarcomTeste.PerformClick()
        End Using
        Assert.True(wEmp.Enabled And wEmp.cmdGravar.Visible, String.Join(" | ", Mensagens))
        Using Responder("OK", "OK", "OK", "OK")
            wEmp.cmdGravar.PerformClick()
        End Using
        Dim wLinhas = Ler("SELECT * FROM tabreg WHERE op1 = 101 AND op2 = 1 ORDER BY acesso DESC", "FOLHAnnn")
        Assert.True("99-206-2-0-00001" = CStr(wLinhas(0)("campotxt16")), CStr(wLinhas(0)("campotxt16")) & " " & String.Join(" | ", Mensagens))
    End Sub
End Class
