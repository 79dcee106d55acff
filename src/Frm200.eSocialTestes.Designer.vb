Partial Class Frm200
    Inherits System.Windows.Forms.Form

    Friend WithEvents Menu_Eventuais_ASO_Lista_Vencimentos As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_CONDICOES As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_Condicoes_Incluir As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_Condicoes_Finalizar As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_Condicoes_Excluir As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_Condicoes_Listagem As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_eSocial_Testes_Anteriores As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_eSocial_Testes_Anteriores_Qualificacao As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_eSocial_Testes_Anteriores_Teste_Caixa As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_eSocial_Testes_Anteriores_Recomecar_Base_Lannelor As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_eSocial_Testes_Anteriores_Limpar_no_eSocial As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_eSocial_Testes_Anteriores_Teste_Ajustes As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_eSocial_Testes_Anteriores_Teste_Ajustes_Datas1 As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_eSocial_Testes_Anteriores_Teste_Ajustes_Dependentes_CPF As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_eSocial_Testes_Anteriores_Teste_Correcoes As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_eSocial_Testes_Anteriores_Teste_Correcoes_Enderecos As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_eSocial_Testes_Anteriores_Teste_Correcoes_CPF_Dependentes As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_eSocial_Gerenciamento_Pendencias_Remessa As System.Windows.Forms.MenuItem
    Friend WithEvents cmdemail As System.Windows.Forms.Button
    Friend WithEvents Menu_eSocial_Testes_Anteriores_Teste_Correcoes_Verbas As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_eSocial_Testes_Anteriores_Teste_Gera_S1200 As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_eSocial_Testes_Anteriores_Teste_Gera_S1200_CI As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Verificacoes_Ajustes_Diversos As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_eSocial_Testes_Anteriores_Teste_Correcoes_HorarioDIA As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Conexoes_ESPECIAIS_SODEXO As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_eSocial_Testes_Anteriores_Gera1050_TabeSocial As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents cmdeSocial200 As System.Windows.Forms.Button
    Friend WithEvents gb_eSocial As System.Windows.Forms.GroupBox
    Friend WithEvents Button5 As Button
    Friend WithEvents lblFast As Label
    Friend WithEvents cmdLimpaCopias As System.Windows.Forms.Button
    Friend WithEvents Menu_Mov_NF_Tomador_ValorCompensar As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Relatorios_Etiquetas_Especiais As System.Windows.Forms.MenuItem
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Menu_Relatorios_Etiquetas_CTPS_AvisoPrevio As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Relatorios_Etiquetas_CTPS_Gorjeta As System.Windows.Forms.MenuItem
    Friend WithEvents cmdImportacao As System.Windows.Forms.Button
End Class
