Partial Class Frm200
    Inherits System.Windows.Forms.Form

    Friend WithEvents Menu_Calculo_Calculo As MenuItem
    Friend WithEvents Menu_Cadastro_Folha_Reabrir_Calculada As MenuItem
    Friend WithEvents Menu_Calculo_Visualiza As MenuItem
    Friend WithEvents Menu_Cadastro_Funcionarios_Mudancas_Banco As MenuItem
    Friend WithEvents Menu_Relatorios_ListaCadastros As MenuItem
    Friend WithEvents Menu_Relatorios_ListaSituacoes As MenuItem
    Friend WithEvents Menu_Cadastro_Folha_NovaFolha_Complementar As MenuItem
    Friend WithEvents Menu_Diversos_Parametros As MenuItem
    Friend WithEvents Menu_Cadastro_TabAuxiliares_ValeT As MenuItem
    Friend WithEvents Menu_Cadastro_Funcionarios_Mudancas_ValeTransporte As MenuItem
    Friend WithEvents pbLogo As PictureBox
    Friend WithEvents Menu_Eventuais_VT_Valores As MenuItem
    Friend WithEvents Menu_Cadastro_Verbas_Complemento As MenuItem
    Friend WithEvents LBLFolhaAtual_Situacao As Label
    Friend WithEvents Menu_Relatorios_FichaRegistro As MenuItem
    Friend WithEvents Menu_Diversos_CamposNulos As MenuItem
    Friend WithEvents Menu_Relatorios_Eventuais As MenuItem
    Friend WithEvents Menu_Relatorios_Eventuais_Admitidos_na_Folha As MenuItem
    Friend WithEvents Menu_Relatorios_Eventuais_Demitidos_na_Folha As MenuItem
    Friend WithEvents Menu_Cadastro_Funcionarios_Mudancas_DataAdmissaoEspecial As MenuItem
    Friend WithEvents Menu_Eventuais_FERIAS_MOV_Alteracao As MenuItem
    Friend WithEvents lblContador2 As Label
    Friend WithEvents Menu_Relatorios_MEMORIA As MenuItem
    Friend WithEvents Menu_Relatorios_Cadastros_Enderecos As MenuItem
    Friend WithEvents Menu_Relatorios_Cadastros_VT As MenuItem
    Friend WithEvents Menu_Eventuais_Afasta_Cancelando As MenuItem
    Friend WithEvents Menu_Cadastro_Funcionarios_Mudancas_ContratoExperiencia As MenuItem
    Friend WithEvents Menu_Cadastro_Folha_Reabrir_Lacrada As MenuItem
    Friend WithEvents Menu_Diversos_Limpeza As MenuItem
    Friend WithEvents Menu_Diversos_Limpeza_Funcionario As MenuItem
    Friend WithEvents Menu_Diversos_Limpeza_Empresa As MenuItem
    Friend WithEvents Menu_Eventuais_PPP As MenuItem
    Friend WithEvents Menu_Eventuais_PPP_LocalTrabalho As MenuItem
    Friend WithEvents Menu_Eventuais_PPP_Responsavel_Tecnico As MenuItem
    Friend WithEvents Menu_Eventuais_FERIAS_AJUSTES_FERIAS_ANTIGAS As MenuItem
    Friend WithEvents Menu_Diversos_Copia As MenuItem
    Friend WithEvents Timer2 As Timer
    Friend WithEvents Menu_Diversos_Limpeza_Folha As MenuItem
    Friend WithEvents Menu_Saida As MenuItem
    Friend WithEvents Menu_Eventuais_FERIAS_AJUSTES_FERIAS_ANTIGAS_EXCLUINDO As MenuItem
End Class
