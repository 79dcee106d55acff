''' <summary>
''' From the main menu behind the start's checks: 1-7-8's Alterar after a
''' city list cancelled, 1-7-S's Alterar and Cancelar, and 2-4-1 for two employees in a row.
''' </summary>
Partial Public Class CadastroTestes

    ' 1-7-8: Cancelar on "VINCULAR uma CIDADE ao FERIADO"'s list, then 2- Alterar: the holiday
    ' chosen comes to the screen and its new date is saved.
    <Fact>
    Public Sub Feriado_alterado_depois_de_cancelar_a_lista_de_cidades()
        Call Parametros(3, "S")
        Gravar("INSERT INTO tabtab (acesso, tabela, situacao, codigo, nome) VALUES (902, 6, 'A', '0', '20241115-000000'), (901, 1, 'A', '3550308', 'SAO PAULO')", "tabtab", "folhafix")
        Declara.ELCidades = 0
        Declara.Frm200x.Menu_Cadastro_TabAuxiliares_Feriados.PerformClick()
        Dim wTela = Declara.FrmFeriadox
        wTela.Menu_FrmFeriado_Incluir.PerformClick()
        wTela.cmdCidade.PerformClick()
        Declara.FrmListx.cmdCancelar.PerformClick()
        wTela.Menu_FrmFeriado_Alterar.PerformClick()
        Clicar_na_Lista("000902")
        wTela.txtData.Text = "16112024"
        Using Responder("OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Assert.Equal("20241116-000000", Linha("SELECT * FROM tabtab WHERE acesso = 902", "folhafix")("nome"))
    End Sub

    ' 1-7-S > Alterar of a plan for dependants (code 326306D): the code without its letter and
    ' "Dependente" ticked, and Gravar keeps the letter; Cancelar of the next Alterar, then "Tela
    ' Principal", leaves the screen.
    <Fact>
    Public Sub Plano_de_saude_alterado_e_alteracao_cancelada_pelo_menu_1_7_S()
        Gravar("INSERT INTO tabtab (acesso, situacao, tabela, codigo, nome, textomemo) VALUES (932, 'A', 22, '326306D', 'UNIMED DEP', '11222333000181')", "tabtab", "folhafix")
        Declara.Frm200x.Menu_Cadastro_TabAuxiliares_PlanoSaude.PerformClick()
        Dim wTela = Declara.FrmTABTABx
        wTela.Menu_FrmTab_Alterar.PerformClick()
        Clicar_na_Lista("000932")
        Assert.Equal({"326306", "False", "True"}, {wTela.txtTAB1.Text, CStr(wTela.chkPlanoFun.Checked), CStr(wTela.chkPlanoDep.Checked)})
        wTela.txtTAB2.Text = "UNIMED FAMILIA"
        Using Responder("OK")
            wTela.cmdGravar.PerformClick()
        End Using
        Assert.Equal("326306D|UNIMED FAMILIA", String.Join("|", {"codigo", "nome"}.Select(Function(c) RTrim(Linha("SELECT * FROM tabtab WHERE acesso = 932", "folhafix")(c)))))

        wTela.Menu_FrmTab_Alterar.PerformClick()
        Clicar_na_Lista("000932")
        wTela.cmdVoltar.PerformClick()
        wTela.cmdVoltar.PerformClick()
        Assert.False(wTela.Visible)
        Assert.Equal(0, Declara.ELop)
    End Sub
End Class

Partial Public Class SalariosTestes

    ' 2-4-1 for ANA and then BRUNO: the motive shown for the first stays for the second, whose
    ' history row (tabreg 5/1) is saved under it.
    <Fact>
    Public Sub Alteracao_individual_de_dois_funcionarios_seguidos()
        Dim wMenu = Abrir_Menu_Principal()
        wMenu.Menu_Eventuais_Salarios_Individual.PerformClick()
        Dim wTela = Declara.FrmFun5x
        For Each wNovo In {(1, "5.500,00"), (2, "2.200,00")}
            Call Escolher_Funcionario(wNovo.Item1)
            Assert.StartsWith("000012 - ", wTela.lblNova2.Text)
            wTela.txtNovo.Text = wNovo.Item2
            Using Responder("OK", "OK", "OK")
                wTela.cmdGravar.PerformClick()
            End Using
        Next
        Call SR_Leitura.ACCESS_DATASET("SELECT * FROM tabreg WHERE op1 = 5 AND op2 = 1 ORDER BY registro", "tabreg", "FOLHAnnn")
        Assert.Equal({"1:12", "2:12"}, Declara.xTabREG.Rows.Cast(Of DataRow).Select(Function(r) r("registro") & ":" & r("motivo")))
        Fechar_Telas()
    End Sub
End Class
