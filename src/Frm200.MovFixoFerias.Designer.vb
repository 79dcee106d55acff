Partial Class Frm200
    Inherits System.Windows.Forms.Form

    Friend WithEvents Menu_Cadastro_Funcionarios_Mudancas_FaixaSalarial As MenuItem
    Friend WithEvents Menu_Cadastro_Pensao_Listagem As MenuItem
    Friend WithEvents Menu_Cadastro_Dependente_Pensionista_Registrar As MenuItem
    Friend WithEvents Menu_Cadastro_Dependente_Pensionista_Cancelar As MenuItem
    Friend WithEvents gp200 As GroupBox
    Friend WithEvents ListINFO As ListBox
    Friend WithEvents cmdSaida As Button
    Friend WithEvents cmdEmpresas As Button
    Friend WithEvents Menu_Cadastro_TabAuxiliares_Bairros As MenuItem
    Friend WithEvents Menu_Cadastro_TabAuxiliares_Cidades As MenuItem
    Friend WithEvents Menu_Cadastro_TabAuxiliares_MotivoSalarios As MenuItem
    Friend WithEvents Menu_Cadastro_TabAuxiliares_FaixasSalariais As MenuItem
    Friend WithEvents Menu_Eventuais_FERIAS_MOV As MenuItem
    Friend WithEvents Menu_Eventuais_FERIAS_CALCULO As MenuItem
    Friend WithEvents Menu_Eventuais_FERIAS_RECIBO As MenuItem
    Friend WithEvents Menu_Eventuais_FERIAS_RELATORIOS As MenuItem
    Friend WithEvents Menu_Eventuais_FERIAS_AJUSTES As MenuItem
    Friend WithEvents Menu_Eventuais_FERIAS_CANCELANDO As MenuItem
    Friend WithEvents Menu_MovFixo_Inclusao As MenuItem
    Friend WithEvents Menu_MovFixo_Exclusao As MenuItem
    Friend WithEvents Menu_MovFixo_Interromper As MenuItem
    Friend WithEvents Menu_MovFixo_Valor As MenuItem
    Friend WithEvents Menu_MovFixo_Listagem As MenuItem
    Friend WithEvents Menu_MovFixo_Interromper_Interromper As MenuItem
    Friend WithEvents Menu_MovFixo_Interromper_Cancelar As MenuItem
    Friend WithEvents cmdHelp As Button
    Friend WithEvents lblTela As Label
    Friend WithEvents Menu_Cadastro_Folha_NovaFolha As MenuItem
    Friend WithEvents Menu_Relatorios_FolhaMes As MenuItem
    Friend WithEvents Menu_Relatorios_FolhaMes_Folha As MenuItem
    Friend WithEvents Menu_Relatorios_FolhaMes_Resumo As MenuItem
    Friend WithEvents Menu_Relatorios_FolhaMes_ContraCheque As MenuItem
    Friend WithEvents Menu_Relatorios_FolhaMes_Liquido As MenuItem
    Friend WithEvents Menu_Relatorios_FolhaMes_Outros As MenuItem
    Friend WithEvents Menu_Relatorios_FolhaMes_nVerba As MenuItem
    Friend WithEvents Menu_Cadastro_Funcionarios_Mudancas_AgenteNocivo As MenuItem
    Friend WithEvents Menu_Eventuais_Cipa As MenuItem
    Friend WithEvents Menu_Relatorios_GeraR As MenuItem
    Friend WithEvents Menu_Relatorios_FF As MenuItem
    Friend WithEvents Menu_Eventuais_Cipa_Informar As MenuItem
    Friend WithEvents Menu_Eventuais_Cipa_Cancelar As MenuItem
    Friend WithEvents Menu_Eventuais_Cipa_Listagem As MenuItem
End Class
