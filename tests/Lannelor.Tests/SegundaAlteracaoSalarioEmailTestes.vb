''' <summary>
''' 2-4-1's second change in a month keeps the whole old salary (part of
''' SalariosTestes) and the test mail says "enviado" only when it went (part of
''' ConexoesDiversosTestes).
''' </summary>
Partial Public Class SalariosTestes

    ' 2-4-1: ANA's salary of 12.000,00 raised to 13.000,00, then again in the same month (15145,
    ' "Sim") to 13.500,00; the second history row (tabreg 5/1) keeps 13.000,00 whole.
    <Fact>
    Public Sub Segunda_alteracao_de_salario_no_mes_guarda_o_salario_anterior()
        Gravar("UPDATE tabcad SET salario = 1200000, salariow = 1200000 WHERE registro = 1", "tabcad", "FOLHAnnn")
        For Each wNovo In {"13.000,00", "13.500,00"}
            Abrir_Menu_Principal().Menu_Eventuais_Salarios_Individual.PerformClick()
            Call Escolher_Funcionario(1, "Sim")
            Declara.FrmFun5x.txtNovo.Text = wNovo
            Using Responder("OK", "OK", "OK")
                Declara.FrmFun5x.cmdGravar.PerformClick()
            End Using
            Fechar_Telas()
        Next
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabreg WHERE op1 = 5 AND op2 = 1 AND ref2 = 1350000", "tabreg", "FOLHAnnn")
        Assert.Equal("1300000", RTrim(CStr(Declara.xTabREG.Rows(0)("ref1"))))
    End Sub
End Class

Partial Public Class ConexoesDiversosTestes

    ' "Teste de email" with no mail server on localhost: ERRO NO ENVIO, and no 0090 "enviado".
    <Fact>
    Public Sub Teste_de_email_sem_servidor_nao_diz_enviado()
        Menu.gb_Extra.Visible = True
        Using Responder("OK", "OK")
            Clicar(Menu.cmdemail)
        End Using
        Assert.Contains(Mensagens, Function(m) m.Contains("ERRO NO ENVIO"))
        Assert.DoesNotContain(Mensagens, Function(m) m.Contains("e-mail de Teste enviado"))
    End Sub
End Class
