Partial Class Frm200
    Inherits System.Windows.Forms.Form

    Friend WithEvents Menu_Eventuais_Selecao_Limpar As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_Selecao_Selecao As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Relatorios_LOG As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Conexoes_BANCOS As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_Empresas As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_Empresas_Alterar As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_Empresas_Incluir As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_TabAuxiliares_Tomador As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_Folha_Lacrar As MenuItem
    Friend WithEvents Menu_Conexoes_FGTSINSS As MenuItem
    Friend WithEvents Menu_Conexoes_CAGED As MenuItem
    Friend WithEvents Menu_Conexoes_FGTSINSS_SEFIP As MenuItem
    Friend WithEvents Menu_Conexoes_FGTSINSS_GPS As MenuItem
    Friend WithEvents PBar2 As ProgressBar
    Friend WithEvents Menu_Eventuais_Advertencias As MenuItem
    Friend WithEvents Menu_Eventuais_Advertencias_Informar As MenuItem
    Friend WithEvents Menu_Eventuais_Advertencias_Cancelar As MenuItem
    Friend WithEvents Menu_Eventuais_Advertencias_Listagem As MenuItem
    Friend WithEvents Menu_Eventuais_Advertencias_Imprimir1 As MenuItem
    Friend WithEvents Menu_Eventuais_Suspensoes As MenuItem
    Friend WithEvents Menu_Eventuais_Suspensoes_Informar As MenuItem
    Friend WithEvents Menu_Eventuais_Suspensoes_Cancelar As MenuItem
    Friend WithEvents Menu_Eventuais_Suspensoes_Listagem As MenuItem
    Friend WithEvents Menu_Eventuais_Suspensao_Imprimir1 As MenuItem
    Friend WithEvents Menu_Cadastro_Funcionarios_Mudancas_Endereco As MenuItem
    Friend WithEvents Menu_Cadastro_TabAuxiliares_Responsavel_Sefip As MenuItem
    Friend WithEvents Menu_Eventuais_AdicionalTempoServico As MenuItem
    Friend WithEvents Menu_Eventuais_AdicionalTempoServico_Registro As MenuItem
    Friend WithEvents Menu_Eventuais_AdicionalTempoServico_Formula As MenuItem
    Friend WithEvents Menu_Mov_OutrasFontes As MenuItem
    Friend WithEvents Menu_Cadastro_Funcionarios_Mudancas_Sindicato As MenuItem
    Friend WithEvents Menu_Cadastro_Funcionarios_Mudancas_Horario As MenuItem
    Friend WithEvents Menu_Cadastro_Funcionarios_Mudancas_HorasTrabMes As MenuItem
    Friend WithEvents Menu_Cadastro_Funcionarios_Mudancas_HorasTrabSemana As MenuItem
    Friend WithEvents Menu_Cadastro_Funcionarios_Mudancas_Filial As MenuItem
    Friend WithEvents Menu_Conexoes_BANCOS_Credito As MenuItem
    Friend WithEvents Menu_Cadastro_TabAuxiliares_BancoPagador As MenuItem
    Friend WithEvents Menu_Relatorios_ListaFuncionario As MenuItem
    Friend WithEvents Menu_Verificacoes As MenuItem
    Friend WithEvents Menu_Verificacoes_Qtd_Estagio_Deficiente As MenuItem
    Friend WithEvents Menu_Mov_Gerador As MenuItem
End Class
