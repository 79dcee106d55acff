''' <summary>
''' Cadastro and lists, behind the start's checks: a Simples or MEI company kept by
''' 1-E-1's Gravar, and 2-R-2's course list given up on.
''' </summary>
Partial Public Class CadastroTestes

    ' 1-E-1 on a company 1-E-2 wrote as Simples (2) or MEI (3): its box comes ticked and Gravar
    ' keeps the code.
    <Theory>
    <InlineData("2")>
    <InlineData("3")>
    Public Sub Empresa_Simples_ou_MEI_mantida_pelo_menu_1_E_1(wSimples As String)
        Gravar("UPDATE tabempresas SET simples = '" & wSimples & "', esocial_tab08_classetrib = '99'", "tabempresas", "folhafix")
        Dim wEmp = Alterar_Empresa_de_Teste()
        Using Responder("OK", "OK", "OK", "OK")
            wEmp.cmdGravar.PerformClick()
        End Using
        Assert.True(wSimples = RTrim(Linha("SELECT * FROM tabempresas WHERE codigo = 1", "folhafix")("simples")), String.Join(" | ", Mensagens))
    End Sub

    ' 2-R-2: Cancelar on the course list, or OK with no course chosen, brings back the main menu
    ' (enabled, its menus shown).
    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub Lista_de_cursos_do_2_R_2_deixada_volta_ao_menu(wCancelar As Boolean)
        Gravar("INSERT INTO tabtab (situacao, tabela, codigo, nome) VALUES ('A', 450, '8', 'NR-35 TRABALHO EM ALTURA')", "tabtab", "folhafix")
        Call Abrir_Menu(Declara.Frm200x.Menu_Eventuais_Treina_Treina)
        Declara.FrmRegSelx.ListRegs.SetItemChecked(0, True)
        Declara.FrmRegSelx.cmdSelecao.PerformClick()
        Assert.True(Declara.FrmListx.Visible And Not Declara.Frm200x.Enabled)
        Call If(wCancelar, Declara.FrmListx.cmdCancelar, Declara.FrmListx.cmdFinal).PerformClick()
        Esperar_Tela()
        Assert.True(Declara.Frm200x.Enabled And Declara.Frm200x.Menu_Eventuais.Visible And Not Declara.FrmListx.Visible)
    End Sub
End Class
