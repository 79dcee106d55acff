''' <summary>
''' 1-3-1: FrmDEP's "2- Alterar" and "3- Excluir", the dependant clicked in its list
''' filling the screen for Gravar.
''' </summary>
Partial Public Class CadastroDependentesTestes

    ''' <summary>1-3-1 for BRUNO, whose daughter JULIA is saved; the menu item of FrmDEP, then JULIA
    ''' clicked in its list.</summary>
    Private Sub Dependente_Clicado(wExcluir As Boolean)
        Gravar("INSERT INTO tabdep (situacao, registro, nome, datanasc, dataentrega, relacao, sexo, descir, descsf, cpf) VALUES ('A', 2, 'JULIA LIMA', '20150315', '20230901', 21, 'F', 'N', 'S', '52998224725')", "tabdep", "FOLHAnnn")
        Declara.Frm200x.Menu_Cadastro_Dependentes_INCLUIR.PerformClick()
        Escolher_Funcionario(2)
        With Declara.FrmDEPx
            If wExcluir Then .Menu_FrmDEP_Exclusao.PerformClick() Else .Menu_FrmDEP_Alteracao.PerformClick()
            .ListDep.SelectedIndex = 0
            Clicar(.ListDep)
            Assert.Equal("JULIA LIMA", .txtDep_Nome.Text)
            Assert.Equal("15032015", .txtDep_DataNasc.Text)
            Assert.True(.cmdGravar.Visible And .cmdGravar.Enabled)
        End With
    End Sub

    ' 1-3-1-2: her name corrected and saved on her row, the rest as it was.
    <Fact>
    Public Sub Dependente_alterado_pela_lista()
        Dependente_Clicado(False)
        Declara.FrmDEPx.txtDep_Nome.Text = "JULIA LIMA SOUZA"
        Using Responder("OK", "OK", "OK")
            Declara.FrmDEPx.cmdGravar.PerformClick()
        End Using
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabdep", "tabdep", "FOLHAnnn")
        Assert.Equal(1, Declara.xTabDEP.Rows.Count)
        Assert.Equal("JULIA LIMA SOUZA", RTrim(Declara.xTabDEP.Rows(0)("nome")))
        Assert.Equal("20150315", Declara.xTabDEP.Rows(0)("datanasc"))
        Assert.Equal(21, CInt(Val(Declara.xTabDEP.Rows(0)("relacao"))))
    End Sub

    ' 1-3-1-3: she is saved with situacao D and leaves the list.
    <Fact>
    Public Sub Dependente_excluido_pela_lista()
        Dependente_Clicado(True)
        Using Responder("OK", "OK", "OK")
            Declara.FrmDEPx.cmdGravar.PerformClick()
        End Using
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabdep", "tabdep", "FOLHAnnn")
        Assert.Equal("D", Declara.xTabDEP.Rows(0)("situacao"))
        Declara.FrmDEPx.Menu_FrmDEP_Exclusao.PerformClick()
        Assert.Equal(0, Declara.FrmDEPx.ListDep.Items.Count)
    End Sub
End Class
