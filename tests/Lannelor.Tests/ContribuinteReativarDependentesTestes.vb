''' <summary>
''' 1-5-1: Reativar lists the deactivated contributors only.
''' </summary>
Partial Public Class ContribuintesIndividuaisTestes

    ' 1-5-1-4 with no one deactivated: the list is empty (message 0500), CARLOS (active) not in it.
    <Fact>
    Public Sub Reativar_sem_desativados_nao_lista_os_ativos()
        Declara.mParaForm(41) = ""
        Declara.Frm200x.Menu_Cadastro_CI_Cadastro.PerformClick()
        Using Responder("OK")
            Declara.FrmCIx.Menu_FrmCI_Reativar.PerformClick()
        End Using
        Assert.Empty(Declara.FrmListx.ListList.Items)
    End Sub

End Class

''' <summary>
''' 1-3-1: the exclusion's S-2205 carries its own date, not one another change left.
''' </summary>
Partial Public Class CadastroDependentesTestes

    ' 1-3-1-3 after ANA's son (delivered 03/11/2026) was included: JULIA's S-2205 goes with "I=".
    <Fact>
    Public Sub Exclusao_do_dependente_sem_a_data_de_outra_inclusao()
        Incluir_Filho_de_ANA()
        Dependente_Clicado(True)
        Using Responder("OK", "OK", "OK")
            Declara.FrmDEPx.cmdGravar.PerformClick()
        End Using
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabesocial WHERE layout = '2205' ORDER BY codigo1", "tabesocial", "FOLHAnnn")
        Assert.Equal({"I=20261103", "I="}, Declara.xTabeSocial.Rows.Cast(Of DataRow).Select(Function(r) r("resultado").ToString()))
    End Sub

    ' 1-3-1's Tela Principal, then a new inclusion: the health-plan label is back to "Clique",
    ' so no plan is taken from it and the dependant is saved.
    <Fact>
    Public Sub Dependente_incluido_depois_da_Tela_Principal()
        Declara.Frm200x.Menu_Cadastro_Dependentes_INCLUIR.PerformClick()
        Escolher_Funcionario(1)
        Declara.FrmDEPx.cmdVoltar.PerformClick()
        Incluir_Filho_de_ANA()
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabdep WHERE nome = 'PEDRO SOUZA'", "tabdep", "FOLHAnnn")
        Assert.Equal(1, Declara.xTabDEP.Rows.Count)
    End Sub

    ' 1-3-1 > 1- Incluir: ANA's son PEDRO, delivered 03/11/2026.
    Private Sub Incluir_Filho_de_ANA()
        Declara.Frm200x.Menu_Cadastro_Dependentes_INCLUIR.PerformClick()
        Escolher_Funcionario(1)
        With Declara.FrmDEPx
            .Menu_FrmDEP_Inclusao.PerformClick()
            .txtDep_Nome.Text = "PEDRO SOUZA" : .txtDep_DataNasc.Text = "10012020" : .txtDep_DataEntrega.Text = "03112026" : .txtCPF.Text = "11144477735"
            .chkSexoM.Checked = True : .chkSFam.Checked = True
            .ListGrau.SetItemChecked(.ListGrau.Items.Cast(Of Object).ToList().FindIndex(Function(i) i.ToString().Contains("FILHO(A) OU ENTEADO(A)")), True)
            Using Responder("OK", "OK", "OK")
                .cmdGravar.PerformClick()
            End Using
        End With
    End Sub
End Class
