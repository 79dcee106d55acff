Partial Class Frm200
    Inherits System.Windows.Forms.Form

    Friend WithEvents chkMenuCovid As System.Windows.Forms.CheckBox
    Friend WithEvents gb_Covid2 As System.Windows.Forms.GroupBox
    Friend WithEvents Menu_Conexoes_ESPECIAIS_PALAS_CAD As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Relatorios_Eventuais_Movimentacao As MenuItem
    Friend WithEvents Menu_Mov_13Adianta As MenuItem
    Friend WithEvents Menu_Mov_13Adianta_Informar As MenuItem
    Friend WithEvents Menu_Mov_13Adianta_Cancelar As MenuItem
    Friend WithEvents Menu_Mov_13Adianta_Listagem As MenuItem
    Friend WithEvents cmdBEM_Ferias_Perda As Button
    Friend WithEvents cmdBEM_Ferias2012_F13 As Button
    Friend WithEvents Menu_Eventuais_FERIAS_AJUSTES_PERIODO_AQUISITIVO As MenuItem
    Friend WithEvents Menu_Eventuais_Trab_Intermitente As MenuItem
    Friend WithEvents Menu_Eventuais_Trab_Intermitente_Registro As MenuItem
    Friend WithEvents Menu_Mov_NF_Tomador_Importar As MenuItem
    Friend WithEvents cmdExcel As Button
    Friend WithEvents Menu_Conexoes_ESPECIAIS_MEGA_Afastamentos As MenuItem
    Friend WithEvents Menu_Eventuais_Trab_Intermitente_Listagem As MenuItem
    Friend WithEvents Menu_Cadastro_Dependentes_PlanoSaude_Listagem As MenuItem
    Friend WithEvents Menu_Mov_ImportarEspecial_PontoPalas2021 As MenuItem
    Friend WithEvents Menu_Mov_ImportarEspecial_PontoMais As MenuItem
    Friend WithEvents Menu_Mov_ImportarEspecial_Coral_CI_Lojas As MenuItem
    Friend WithEvents Menu_Eventuais_Agente_Nocivo As MenuItem
    Friend WithEvents Menu_Eventuais_AG_Nocivo_Incluir As MenuItem
    Friend WithEvents Menu_Eventuais_AG_Nocivo_Excluir As MenuItem
    Friend WithEvents Menu_Eventuais_AG_Nocivo_Listagem As MenuItem
    Friend WithEvents Menu_Eventuais_EPI As MenuItem
    Friend WithEvents Menu_Eventuais_AG_Nocivo_Fechar As MenuItem
    Friend WithEvents Menu_Eventuais_Afasta_AlteraData As MenuItem
    Friend WithEvents Menu_Eventuais_Rescisao_Complementar_Listagem As MenuItem
    Friend WithEvents Menu_Diversos_Limpeza_Eventos_LT As MenuItem
    Friend WithEvents Menu_Eventuais_Afasta_Trocar_P3_P1 As MenuItem
    Friend WithEvents Menu_Cadastro_Funcionarios_Mudancas_eSocial_Tabela01_Matricula_Especial As MenuItem
    Friend WithEvents Menu_Relatorios_Eventuais_Movimentacao_Filial_CC_LT As MenuItem
    Friend WithEvents Menu_Eventuais_EPI_Cadastro As MenuItem
    Friend WithEvents Menu_Eventuais_EPI_Registro As MenuItem
    Friend WithEvents Menu_Eventuais_EPI_Registro_Registro As MenuItem
    Friend WithEvents Menu_Eventuais_EPI_Registro_Cancelamento As MenuItem
    Friend WithEvents Menu_Eventuais_EPI_Registro_Recibo As MenuItem

End Class
