Partial Class Frm200
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmdCopia10_Verifica As Button
    Friend WithEvents Menu_Conexoes_ESPECIAIS_MEGA_FALTAS As MenuItem
    Friend WithEvents Menu_Relatorios_FolhaMes_Gerenciais_Movimentacao_Interna As MenuItem
    Friend WithEvents cmdInvisivel As Button
    Friend WithEvents Menu_Conexoes_ESPECIAIS_MEGA_EXPORTACAO As MenuItem
    Friend WithEvents lblAvisoProv1 As Label
    Friend WithEvents cmdCEP As Button
    Friend WithEvents Button7 As Button
    Friend WithEvents Button8 As Button
    Friend WithEvents lblAvisoProv2 As Label
    Friend WithEvents lblAvisoProv3 As Label
    Friend WithEvents Menu_Conexoes_ESPECIAIS_MEGA_Demissoes As MenuItem
    Friend WithEvents lblOutroMes As Label
    Friend WithEvents lbleSocial_Pendencias As Label
    Friend WithEvents Menu_Conexoes_ESPECIAIS_Quality As MenuItem
    Friend WithEvents Menu_Conexoes_ESPECIAIS_VR As MenuItem
    Friend WithEvents Menu_Diversos_Especial As MenuItem
    Friend WithEvents cmdTeste16 As Button
    Friend WithEvents Menu_Relatorios_FolhaMes_ContraCheque_Terminal As MenuItem
    Friend WithEvents cmdINSS_2020 As Button
    Friend WithEvents Button6 As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents Menu_Diversos__Especiais_Suporte As MenuItem
    Friend WithEvents Menu_Diversos__Especiais_Suporte_Lacrar As MenuItem
    Friend WithEvents LinkFAP As LinkLabel
    Friend WithEvents Menu_Diversos_Limpeza_Eventos_CC As MenuItem
    Friend WithEvents cmdAvisosI As Button
    Friend WithEvents Menu_Verificacoes_AvisosImportantes As MenuItem
    Friend WithEvents Menu_Eventuais_RotinasAnuais_Ficha_IRRF As MenuItem
    Friend WithEvents lblContratosHoje As Label
    Friend WithEvents Menu_Relatorios_Eventuais_ContratoExperiencia As MenuItem
    Friend WithEvents gb_Avisos As GroupBox
    Friend WithEvents Menu_Relatorios_Eventuais_Ferias_Covid19 As MenuItem
    Friend WithEvents cmdBEM As Button
    Friend WithEvents cmdBEM1 As Button
    Friend WithEvents cmdBEM2 As Button
    Friend WithEvents cmdBEM_Cancela As Button
    Friend WithEvents gb_Covid As GroupBox
    Friend WithEvents cmdBEM_Listagem As Button
    Friend WithEvents cmdBEM_Ferias As Button
    Friend WithEvents cmdBEM_Interromper As Button
    Friend WithEvents cmdBEM_ListaFerias202012 As Button
    Friend WithEvents cmd_Suporte As Button
End Class
