''' <summary>
''' The leave's Gravar checks the CAT (part of ESocialRemessasTestes) and
''' 2-4-1 keeps an old salary of 10.000,00 or more whole (part of SalariosTestes).
''' </summary>
Partial Public Class ESocialRemessasTestes

    ' 2-2-1, ANA's accident (O1, eSocial 01) of 10/02/2024, typed as the box shows it once left (the
    ' date out of March's payroll confirmed): the CAT screen with the hours and no pick is refused
    ' by Voltar com Teste and left by Cancelar; the leave's Gravar refuses it too (10295) and
    ' queues no S-2210.
    <Fact>
    Public Sub Gravar_do_afastamento_recusa_a_CAT_sem_as_escolhas()
        Dim wAfasta = Declara.FrmAfastax
        Dim wCAT = Declara.FrmAfastaAcidentex
        Using Responder("OK", "OK", "OK", "OK")
            Abrir_Menu_Principal().Menu_Eventuais_Afasta_Afasta_Retorno.PerformClick()
            Call Escolher_Funcionario(1)
            Call Marcar_e_Confirmar("O1  - ")
            wAfasta.cmdNovosMotivos.PerformClick()
            Call Marcar_e_Confirmar("01 - ")
            wAfasta.txtDataAfasta.Text = "10/02/2024"
            wAfasta.txtDataRetorno.Text = "20/02/2024"
            wAfasta.cmdEsocial.PerformClick()
            wCAT.txtHoraAcidente.Text = "0930"
            wCAT.txtHorasTrabAntes.Text = "0200"
            wCAT.cmdVoltarcomTeste.PerformClick()
            Assert.True(wCAT.Visible)
            wCAT.cmdVoltar.PerformClick()
        End Using
        Using Responder("Sim", "OK", "OK", "OK", "OK", "OK")
            wAfasta.cmdGravar.PerformClick()
        End Using
        Assert.Contains(Mensagens, Function(m) m.Contains("Mensagem 10295"))
        Assert.Empty(Remessas("2210"))
        Call Fechar_Telas()
    End Sub
End Class

Partial Public Class SalariosTestes

    ' 2-4-1: ANA's salary of 12.000,00 raised to 13.000,00; the history row (tabreg 5/1) keeps the
    ' old salary whole.
    <Fact>
    Public Sub Alteracao_individual_de_salario_de_12_mil()
        Gravar("UPDATE tabcad SET salario = 1200000, salariow = 1200000 WHERE registro = 1", "tabcad", "FOLHAnnn")
        Abrir_Menu_Principal().Menu_Eventuais_Salarios_Individual.PerformClick()
        Call Escolher_Funcionario(1)
        Declara.FrmFun5x.txtNovo.Text = "13.000,00"
        Using Responder("OK", "OK", "OK")
            Declara.FrmFun5x.cmdGravar.PerformClick()
        End Using
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabreg WHERE op1 = 5 AND op2 = 1", "tabreg", "FOLHAnnn")
        Assert.Equal({"1200000", "1300000"}, {"ref1", "ref2"}.Select(Function(c) RTrim(CStr(Declara.xTabREG.Rows(0)(c)))))
        Fechar_Telas()
    End Sub
End Class
