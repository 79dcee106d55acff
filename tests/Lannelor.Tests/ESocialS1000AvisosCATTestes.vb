''' <summary>
''' The S-1000 after G-S-1 in the same session (part of ESocialGerenciaTestes)
''' and the CAT screen's picks shown with their prompts and checked (part of ESocialRemessasTestes);
''' both with the company of Empresa_no_eSocial.
''' </summary>
Partial Public Class ESocialGerenciaTestes

    ' The company's S-1000 sent by the panel's button 0, then S-1 (Limpar Base: the test
    ' environment and the company's receipt of the tests emptied); button 0 in the same session
    ' sends the company's S-1000 again (a third remittance, after the cleaning's), with its receipt.
    <Fact>
    Public Sub S1000_da_empresa_de_novo_depois_de_Limpar_Base()
        Using Responder("OK", "OK", "OK", "OK", "OK", "OK", "OK", "OK", "OK", "OK")
            Painel_eSocial().cmdeSocial_1000.PerformClick()
        End Using
        Using Responder("OK", "OK", "OK")
            Painel_eSocial().Menu_F300_Gerenciamento_Suporte_LimparBase.PerformClick()
        End Using
        Using Responder("OK", "OK", "OK", "OK", "OK", "OK", "OK", "OK", "OK", "OK")
            Painel_eSocial().cmdeSocial_1000.PerformClick()
        End Using
        Assert.Equal({1L, 0L, 1L}, Remessas("1000").Select(Function(r) CLng(r("codigo1"))))
        Call Com_Recibo(Remessas("1000").Skip(2), Servidor)
        Call Fechar_Telas()
    End Sub
End Class

Partial Public Class ESocialRemessasTestes

    ' 2-2-1, ANA's accident (O1) of 10/03/2024: the CAT screen shows each pick with its prompt;
    ' with the hours, lists, doctor and class body filled and no pick made, Voltar com Teste
    ' refuses (14409, the address) and the screen stays.
    <Fact>
    Public Sub Tela_da_CAT_com_os_avisos_das_escolhas_recusa_sem_elas()
        Using Responder("OK", "OK", "OK")
            Abrir_Menu_Principal().Menu_Eventuais_Afasta_Afasta_Retorno.PerformClick()
            Call Escolher_Funcionario(1)
            Call Marcar_e_Confirmar("O1  - ")
            Declara.FrmAfastax.txtDataAfasta.Text = "10032024"
            Declara.FrmAfastax.cmdEsocial.PerformClick()
        End Using
        Dim wCAT = Declara.FrmAfastaAcidentex
        For Each wRotulo In {wCAT.lblEnderecoAcidente2, wCAT.lblTipoLocalAcidente, wCAT.lblEspecificaLocalAcidente, wCAT.lblSituacaoGeradora,
                             wCAT.lblParteCorpo2, wCAT.lblLateralidade, wCAT.lblAgenteCausador2, wCAT.lblCodAcidTrab2}
            Assert.StartsWith("Clique", wRotulo.Text)
        Next
        wCAT.txtHoraAcidente.Text = "0930"
        wCAT.txtHorasTrabAntes.Text = "0200"
        For Each wLista In {wCAT.ListTipoAcidente, wCAT.ListTipoCAT, wCAT.ListAfastado, wCAT.ListTransito, wCAT.ListCatParcial, wCAT.ListComunicou, wCAT.ListInternado}
            wLista.SetItemChecked(0, True)
        Next
        wCAT.txtAtestado_Medico_Nome.Text = "DR JOSE PEREIRA"
        wCAT.txtAtestado_Medico_CRM_Numero.Text = "123456"
        wCAT.txtAtestado_Medico_CRM_UF.Text = "SP"
        wCAT.txtAtestado_DiasTratamento.Text = "10"
        wCAT.txtAtestado_Codigo_CID.Text = "S635"
        Call Clicar(wCAT.lblAtestado_Medico_OC_Tipo2)
        Call Escolher_na_Lista("1 - ")
        Using Responder("OK")
            wCAT.cmdVoltarcomTeste.PerformClick()
        End Using
        Assert.True(wCAT.Visible)
        Assert.Contains(Mensagens, Function(m) m.Contains("Endereço do Acidente NÃO informado"))
        Call Fechar_Telas()
    End Sub
End Class
