''' <summary>
''' FrmFun2's "B- Vale Transporte" brings the voucher chosen back to its line.
''' </summary>
Partial Public Class CadastroFuncionariosTestes

    ''' <summary>1-2-2, "B- Vale Transporte": ONIBUS (after a Cancelar on the list when wCancelar) 2 a day, Voltar.</summary>
    Private Sub Vale_de_BRUNO_pela_alteracao(wCancelar As Boolean)
        Gravar("INSERT INTO tabtab (situacao, tabela, codigo, nome) VALUES ('A', 21, 'U1', 'ONIBUS URBANO')", "tabtab", "folhafix")
        Declara.Frm200x.Menu_Cadastro_Funcionarios_Alteracao.PerformClick()
        Escolher_Funcionario(2)
        Declara.FrmFun2x.Menu_Cadastro_Variaveis_ValeT.PerformClick()
        If wCancelar Then Declara.FrmListx.cmdCancelar.PerformClick() : Declara.FrmFunVTx.cmdIncluir.PerformClick()
        Escolher("ONIBUS")
        Declara.FrmFunVTx.txtQtdDia.Text = "2"
        Tecla(Declara.FrmFunVTx, "txtQtdDia", ChrW(13))
        Declara.FrmFunVTx.cmdVoltar.PerformClick()
        Assert.Equal("Vale Transporte: U1=2", Declara.FrmFun2x.ListOutros.Items(3))
    End Sub

    ' 1-2-2: the voucher chosen is on FrmFun2's line, and Gravar still writes the employee.
    <Fact>
    Public Sub Vale_transporte_de_volta_na_alteracao()
        Call Vale_de_BRUNO_pela_alteracao(False)
        Using Responder("OK")
            Declara.FrmFun2x.cmdGravar.PerformClick()
        End Using
        Assert.Contains(Mensagens, Function(m) m.Contains("ALTERADO"))
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabesocial WHERE codigo1 = 2", "tabesocial", "FOLHAnnn")
        Assert.Equal("2205", CStr(Declara.xTabeSocial.Rows(0)("layout")))
    End Sub

    ' 1-2-2: after Cancelar on the voucher list, Incluir's list still brings the voucher back.
    <Fact>
    Public Sub Vale_transporte_de_volta_depois_de_cancelar_a_lista()
        Call Vale_de_BRUNO_pela_alteracao(True)
    End Sub
End Class
