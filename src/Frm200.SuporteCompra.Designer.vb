Partial Class Frm200
    Inherits System.Windows.Forms.Form

    Friend WithEvents Menu_Relatorios_FolhaMes_ReciboPensionista As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Diversos_Especiais_Exclusivo As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Diversos_Especiais_Exclusivo_SenhaLiberacao As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Diversos_Comprar As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Diversos_Especiais_Exclusivo_LeituraCodigoCompra As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_Funcionarios_Mudancas_TipoSalario As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_Diversos As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_Diversos_TrocarMatricula As System.Windows.Forms.MenuItem
    Friend WithEvents cmdTeamViewer As Button
    Friend WithEvents Timer3 As Timer
    Friend WithEvents Menu_Cadastro_Funcionarios_Mudancas_esOCIAL As MenuItem
    Friend WithEvents Menu_Cadastro_Funcionarios_Mudancas_eSocial_Tabela01_Categoria As MenuItem
    Friend WithEvents lblBackup2 As Label
    Friend WithEvents lblBackup1 As Label
    Friend WithEvents cmdGarvelor_HelpDesk As Button
    Friend WithEvents Link_Garvelor As LinkLabel
    Friend WithEvents cmdComprar As Button
    Friend WithEvents cmdVideo As Button
    Friend WithEvents Menu_Eventuais_Esocial_Processos As MenuItem
    Friend WithEvents Menu_Cadastro_Folha As MenuItem
End Class
