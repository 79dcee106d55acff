Partial Class Frm200
    Inherits System.Windows.Forms.Form

    Friend WithEvents Menu_Eventuais_Texto As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_Texto_Inclusao As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_Texto_Imprimir As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_Texto_Alteracao As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_Texto_Exclusao As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_TunelTempo As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_TunelTempo_HOJE As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_NF_SEFIP As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Mov_NF_Tomador As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Mov_NF_Tomador_Inclusao_Valor As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Mov_NF_Tomador_Listagem As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Relatorios_GeraR_Relatorio As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Relatorios_GeraR_Arquivo As System.Windows.Forms.MenuItem
    Friend WithEvents lblLimite As System.Windows.Forms.Label
    Friend WithEvents Menu_Relatorios_Formularios As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Relatorios_Formularios_NIS As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_Rescisao_Complementar_Informar As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_Rescisao_Complementar_Apagar As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_Rescisao_Complementar_Imprimir As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Diversos_Liberacoes As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_Rescisao_TQ_TH As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Verificacoes_Totais_Folha As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Diversos_Especiais_Nome_Cliente_Lannelor As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Relatorios_Provisoes As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Relatorios_Provisao_Ferias As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Relatorios_Provisao13 As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Calculo_Calculo_1Reg As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Diversos_Especiais_Importar_CodigoDefinitivo As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Diversos_Especiais_Regravar_Tomador As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_RotinasAnuais As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_RotinasAnuais_DIRF As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_RotinasAnuais_RAIS As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_RotinasAnuais_RAIS_Gravacao As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_RotinasAnuais_RAIS_MultaRescisoria As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_TunelTempo_Ir_para_Data As System.Windows.Forms.MenuItem
    Friend WithEvents lblTunelTempo1 As System.Windows.Forms.Label
    Friend WithEvents lblTunelTempo2 As System.Windows.Forms.Label
    Friend WithEvents Menu_Relatorios_Formularios_FichaApontamento As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Relatorios_Formularios_SalarioFamilia_TermoResponsabilidade As MenuItem
    Friend WithEvents Menu_Relatorios_Formularios_ValeTransporte_Solicitacao As MenuItem
    Friend WithEvents Menu_Relatorios_Formularios_DeclaracaoDependentesIRRF As MenuItem
End Class
