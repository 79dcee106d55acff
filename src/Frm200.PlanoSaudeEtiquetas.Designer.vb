Partial Class Frm200
    Inherits System.Windows.Forms.Form

    Friend WithEvents Menu_Diversos_Desfazer As MenuItem
    Friend WithEvents Menu_Mov_Importar_PIS As MenuItem
    Friend WithEvents gb_Extra As GroupBox
    Friend WithEvents cmdDRARITIA_Senha As Button
    Friend WithEvents lblCodigoLannelor As Label
    Friend WithEvents Menu_Mov_ImportarEspecial As MenuItem
    Friend WithEvents Menu_Mov_ImportarEspecial_MadisRefeitorio As MenuItem
    Friend WithEvents Menu_Verificacoes_Bases_INSS_FGTS As MenuItem
    Friend WithEvents Menu_Mov_DissidioDiferenca As MenuItem
    Friend WithEvents Menu_Cadastro_TabAuxiliares_PlanoSaude As MenuItem
    Friend WithEvents Menu_Relatorios_FolhaMes_ContraCheque_Email As MenuItem
    Friend WithEvents Menu_Relatorios_FolhaMes_DARF As MenuItem
    Friend WithEvents Menu_Relatorios_FolhaMes_DARF_PIS As MenuItem
    Friend WithEvents Menu_Conexoes_NIS As MenuItem
    Friend WithEvents Menu_Eventuais_Rescisao_SeguroDesemprego_WEB As MenuItem
    Friend WithEvents Menu_Eventuais_Transferencia As MenuItem
    Friend WithEvents Menu_Cadastro_Empresas_Listagem As MenuItem
    Friend WithEvents Menu_Calculo_DataPG As MenuItem
    Friend WithEvents Menu_Eventuais_Rescisao_Simulacao As MenuItem
    Friend WithEvents Menu_Diversos_Limpeza_Folha_Salarios As MenuItem
    Friend WithEvents Menu_Relatorios_Etiquetas As MenuItem
    Friend WithEvents Menu_Relatorios_Etiquetas_CartaoPonto As MenuItem
    Friend WithEvents lblCopia10 As Label
    Friend WithEvents Menu_Cadastro_Funcionarios_Consulta As MenuItem
    Friend WithEvents Menu_Diversos_Limpeza_Eventos_Funcoes As MenuItem
    Friend WithEvents Menu_Cadastro_Dependentes_PlanoSaude As MenuItem
    Friend WithEvents Menu_Cadastro_Dependentes_PlanoSaude_Registrar As MenuItem
    Friend WithEvents Menu_Cadastro_Dependentes_PlanoSaude_Cancelar As MenuItem
    Friend WithEvents Menu_Cadastro_Funcionarios_Mudancas_PlanoSaude As MenuItem
    Friend WithEvents Menu_Cadastro_Funcionarios_Mudancas_PlanoSaude_Novos_Mantendo As MenuItem
    Friend WithEvents Menu_Cadastro_Funcionarios_Mudancas_PlanoSaude_Novos_Parando As MenuItem
    Friend WithEvents Menu_Cadastro_Funcionarios_Mudancas_PlanoSaude_Parar As MenuItem
    Friend WithEvents Menu_Cadastro_Funcionarios_Mudancas_PlanoSaude_Listagem As MenuItem
    Friend WithEvents cmdCopia10 As Button
    Friend WithEvents Menu_Eventuais_FERIAS_RELATORIOS_Escalonamento As MenuItem
    Friend WithEvents cmdCopia10Teste As Button
    Friend WithEvents Menu_Relatorios_Etiquetas_CTPS As MenuItem
    Friend WithEvents Menu_Relatorios_Etiquetas_CartaoPonto_Salario As MenuItem
    Friend WithEvents Menu_Cadastro_Empresas_Excluir As MenuItem
    Friend WithEvents Menu_Eventuais_FERIAS_RELATORIOS_TotalDias As MenuItem
End Class
