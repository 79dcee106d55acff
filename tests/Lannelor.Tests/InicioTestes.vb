''' <summary>The start: the client code of Frm000, the user of Frm000u and the first company.</summary>
Public Class InicioTestes

    ''' <summary>
    ''' Each test starts from Novo_Ambiente, before any form is made.
    ''' </summary>
    Public Sub New()
        Call Novo_Ambiente()
    End Sub

    <Fact>
    Public Sub Codigo_de_cliente_desconhecido_e_recusado_e_o_registrado_abre_o_usuario()
        Dim wLogin As New Frm000
        ' The user form is made beforehand in Declara.Frm000ux, the instance whose Visible the
        ' asserts read after each click.
        Declara.Frm000ux = New Frm000u
        wLogin.Show()
        wLogin.TxtLogin.Text = "123"
        ' Responder answers the one message box an unknown code raises; its text lands in
        ' Mensagens.
        Using Responder("OK")
            wLogin.cmdOK.PerformClick()
        End Using
        Assert.Contains(Mensagens, Function(m) m.Contains("NÃO encontrado"))
        Assert.False(Declara.Frm000ux.Visible)

        wLogin.TxtLogin.Text = "999999"
        wLogin.cmdOK.PerformClick()
        ' The base name is FOLHAFIX_ followed by the client code, so 999999 gives FOLHAFIX_999999.
        Assert.Equal("FOLHAFIX_999999", Declara.NomeBaseFIX)
        Assert.True(Declara.Frm000ux.Visible)
        Declara.Frm000ux.Close()
    End Sub

    <Fact>
    Public Sub Usuario_errado_e_recusado_e_o_certo_numa_instalacao_nova_vai_para_a_primeira_empresa()
        Dim wUsuario As New Frm000u
        wUsuario.Show()
        wUsuario.txtUsuario.Text = "admin"
        wUsuario.txtSenha.Text = "errada"
        Using Responder("OK")
            wUsuario.cmdOK.PerformClick()
        End Using
        ' The wrong password leaves no user row loaded.
        Assert.Null(Declara.xRow_USU)

        ' Cities and neighbourhoods exist, no company yet: the setup asks for the first company.
        Call SR_BancoDados_2022.Gravacao_BANCODADOS("INSERT INTO tabtab (tabela, situacao, codigo, nome) VALUES (1, 'A', '000001', 'SAO PAULO')", "tabtab", "folhafix")
        ' The neighbourhood's code starts with its city's code, 000001.
        Call SR_BancoDados_2022.Gravacao_BANCODADOS("INSERT INTO tabtab (tabela, situacao, codigo, nome) VALUES (2, 'A', '000001      000001', 'CENTRO')", "tabtab", "folhafix")
        wUsuario.txtSenha.Text = "ADMIN"
        ' "Sim" accepts the setup's question, which opens FrmEmp to include the first company.
        Using Responder("Sim")
            wUsuario.cmdOK.PerformClick()
        End Using
        Assert.Equal("ADMINISTRADOR", Declara.xRow_USU("nome"))
        Assert.Equal("9999", Declara.xRow_gUSU("menu_codigo"))
        Assert.Equal("CAD_EMPRESA_INCLUIR", Declara.Opcao)
        Assert.True(Declara.FrmEmpx.Visible)
        Declara.FrmEmpx.Close()
    End Sub
End Class
