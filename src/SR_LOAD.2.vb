Partial Module SR_LOAD

    Sub Unload_Menu_Principal()

        ' Pushes this routine's name onto LocalPro; it must be popped before the routine ends.
        ELLocal = ELLocal + 1
        LocalPro(ELLocal) = "SR_LOAD = Unload_Menu_Principal"

        Frm200x.Enabled = False

        Frm200x.Text = "Lannelor"

        'menus
        Frm200x.Menu_Cadastro.Visible = False
        Frm200x.Menu_Eventuais.Visible = False
        Frm200x.Menu_Movimento.Visible = False
        Frm200x.Menu_MovFixo.Visible = False
        Frm200x.Menu_Calculo.Visible = False
        Frm200x.Menu_Relatorios.Visible = False
        Frm200x.Menu_Conexoes.Visible = False
        Frm200x.Menu_Verificacoes.Visible = False
        Frm200x.Menu_Diversos.Visible = False

        Frm200x.cmdEmpresas.Visible = False

        Frm200x.cmdSaida.Visible = False

        'groupbox com os botoes
        Frm200x.gbMenu_Cad_Folha.Visible = False
        Frm200x.gbMenu_Cad_Funcionario.Visible = False
        Frm200x.gbMenu.Visible = False

        'gb com extra
        Frm200x.gb_Extra.Visible = False

        Frm200x.chkMenuBotoes.Visible = False

        ' Pops the entry pushed at the start; the clamp keeps ELLocal from dropping below zero, so
        ' the next push never indexes a negative slot.
        ELLocal = ELLocal - 1
        If ELLocal < 0 Then ELLocal = 0

    End Sub

End Module
