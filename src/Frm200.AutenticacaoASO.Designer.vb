Partial Class Frm200
    Inherits System.Windows.Forms.Form

    Friend WithEvents Menu_Relatorios_FolhaMes_DARF_IRRF As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Relatorios_Etiquetas_CartaoPonto_Ferias As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Relatorios_Eventuais_ResumoAnual As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Relatorios_Eventuais_Transferidos As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_FERIAS_Adiantamento As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_FERIAS_Adiantamento_Informar As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_FERIAS_Adiantamento_Cancelar As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_FERIAS_Adiantamento_Listagem As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Relatorios_FolhaMes_Gerenciais As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Relatorios_FolhaMes_Gerenciais_Mapa01 As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Relatorios_FolhaMes_Outros_ContaCorrente As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Relatorios_FolhaMes_Outros_ContaCorrente_Mapa As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Relatorios_FolhaMes_Outros_ContaCorrente_Extrato As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Conexoes_MANAD As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Relatorios_Eventuais_Admitidos_Demitidos_Ferias_na_Folha As System.Windows.Forms.MenuItem
    Friend WithEvents cmdVendas As System.Windows.Forms.Button
    Friend WithEvents cmdAjudaPorTexto As Button
    Friend WithEvents cmdAmazon As Button
    Friend WithEvents lblAguarde As Label
    Friend WithEvents cmdCopiaNova As Button
    Friend WithEvents Menu_Cadastro_Folha_Autenticacao As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_Funcionarios_Sagres As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Mov_ImportarEspecial_EscalaMP As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Conexoes_ESPECIAIS As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Conexoes_ESPECIAIS_SagresPE As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_Rescisao_HomologNet As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_FERIAS_Autenticacao As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_Rescisao_Autenticacao As MenuItem
    Friend WithEvents Menu_Calculo_Adiantamento_Autenticar As MenuItem
    Friend WithEvents Menu_Conexoes_ESPECIAIS_ArgosFin As MenuItem
    Friend WithEvents Menu_Conexoes_ESPECIAIS_SIOPE As MenuItem
    Friend WithEvents cmdNF As Button
    Friend WithEvents Menu_Mov_ImportarEspecial_Comissao As MenuItem
    Friend WithEvents Menu_Cadastro_Certificado As MenuItem
    Friend WithEvents Menu_Eventuais_Esocial_Gravacao_CargaInicial As MenuItem
    Friend WithEvents Menu_eSocial As MenuItem
    Friend WithEvents Menu_Eventuais_ASO As MenuItem
    Friend WithEvents Menu_Eventuais_ASO_Incluir As MenuItem
    Friend WithEvents Menu_Eventuais_ASO_Excluir As MenuItem
    Friend WithEvents Menu_Eventuais_ASO_Lista_Exames As MenuItem
End Class
