''' <summary>
''' 1-5-1: the contributor picked in Alteração, Desativar and Reativar comes to FrmCI.
''' </summary>
Partial Public Class ContribuintesIndividuaisTestes

    ''' <summary>
    ''' Read again on every call, so each assertion sees the row as the last Gravar left it; Rows(0)
    ''' takes the first row that has acesso 5.
    ''' </summary>
    Private Function Contribuinte() As DataRow
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabci WHERE acesso = 5", "tabci", "folhafix")
        Return Declara.xtabci.Rows(0)
    End Function

    ' These menus show the simple list (mParaForm(41) as the start leaves it): Enter on the line.
    Private Sub Escolher_na_Lista_1_5_1(wNome As String)
        Dim wLista = Declara.FrmListx.ListList
        ' FindIndex gives the first item whose text contains wNome; with no match it gives -1,
        ' which leaves no line selected before Enter.
        wLista.SelectedIndex = wLista.Items.Cast(Of Object).ToList().FindIndex(Function(i) i.ToString().Contains(wNome))
        ' Enter (ChrW(13)) goes to ListList, so the list's own key handling makes the choice, as a
        ' user's key press would.
        Call Tecla(Declara.FrmListx, "ListList", ChrW(13))
        Call Esperar_Tela()
    End Sub

    ' 1-5-1-2: CARLOS comes filled; his new name (and the category 13 ticked) is written over his row.
    <Fact>
    Public Sub Alteracao_do_contribuinte_gravada()
        ' This tabreg row is seeded with an address; the final assertions check that saving the
        ' alteration leaves its comentario in place.
        Gravar("INSERT INTO tabreg (registro, op1, op2, comentario) VALUES (5, 1, 62, 'RUA DAS FLORES                          120   ')", "tabreg", "FOLHAnnn")
        Declara.mParaForm(41) = ""
        Declara.Frm200x.Menu_Cadastro_CI_Cadastro.PerformClick()
        With Declara.FrmCIx
            .Menu_FormCI_Alteracao.PerformClick()
            Escolher_na_Lista_1_5_1("CARLOS PINTOR")
            Assert.True(.cmdGravar.Visible)
            Assert.Equal("39053344705", .txtCPF.Text)
            .txtNome.Text = "CARLOS PINTOR FILHO"
            .chkCat13.Checked = True
            Using Responder("OK")
                .cmdGravar.PerformClick()
            End Using
        End With
        ' Only the name was typed over, so datanascimento still reading 19800101 shows the rest of
        ' the row is kept.
        Assert.Equal("CARLOS PINTOR FILHO", Contribuinte()("nome"))
        Assert.Equal("19800101", Contribuinte()("datanascimento"))
        Call SR_Leitura.Leitura_TabREG(5, "1", "62")
        Assert.StartsWith("RUA DAS FLORES", Declara.xTabREG.Rows(0)("comentario"))
    End Sub

    ' 1-5-1-3 and 1-5-1-4: CARLOS deactivated, then offered (ANA, active, is not) and reactivated.
    <Fact>
    Public Sub Desativacao_e_reativacao_do_contribuinte()
        ' ANA is seeded active so the Reativar list can be checked to leave out active
        ' contributors.
        Gravar("INSERT INTO tabci (situacao, nome, cpf, categoria) VALUES ('A', 'ANA AUTONOMA', '11144477735', '13')", "tabci", "folhafix")
        Declara.mParaForm(41) = ""
        Declara.Frm200x.Menu_Cadastro_CI_Cadastro.PerformClick()
        With Declara.FrmCIx
            .Menu_FrmCI_Desativar.PerformClick()
            Escolher_na_Lista_1_5_1("CARLOS PINTOR")
            .cmdGravar.PerformClick()
            Assert.Equal("D", Contribuinte()("situacao"))
            .Menu_FrmCI_Reativar.PerformClick()
            ' By now only CARLOS has been deactivated, so ANA must be absent from the offered
            ' list.
            Assert.DoesNotContain(Declara.FrmListx.ListList.Items.Cast(Of Object), Function(i) i.ToString().Contains("ANA"))
            Escolher_na_Lista_1_5_1("CARLOS PINTOR")
            .cmdGravar.PerformClick()
            Assert.Equal("A", Contribuinte()("situacao"))
        End With
        ' The leading % matches any historico ending in this text; two rows are expected, one for
        ' each of the two Gravar clicks.
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tablog WHERE historico LIKE '%Contribuinte Individual  000005 - CARLOS PINTOR'", "tablog", "FOLHAnnn")
        Assert.Equal(2, Declara.xTabLOG.Rows.Count)
    End Sub

End Class
