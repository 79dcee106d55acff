Partial Class Frm200
    Inherits System.Windows.Forms.Form

    Friend WithEvents Menu_Cadastro_CI_Movimento As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_CI_OutrasFontes As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_CI_RPA As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_TabAuxiliares_LocalTrab As System.Windows.Forms.MenuItem
    Friend WithEvents LBLMENSAG As System.Windows.Forms.Label
    Friend WithEvents LBLFolhaAtual As System.Windows.Forms.Label
    Friend WithEvents LBLEmpresa As System.Windows.Forms.Label
    Friend WithEvents LBLVersao As System.Windows.Forms.Label
    Friend WithEvents LBLOperacao As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lblNavega As System.Windows.Forms.Label
    Friend WithEvents lblDataBase As System.Windows.Forms.Label
    Friend WithEvents cmdMenu As System.Windows.Forms.Button
    Friend WithEvents Menu_Cadastro_TabAuxiliares_Funcao As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_Dependentes_INCLUIR As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_Dependentes_Pensionista As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_Dependentes_Vacinacao As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_Verbas_Desativando As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_Verbas_Reativando As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_Verbas_Listagem As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_TabAuxiliares_Horarios As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_TabAuxiliares_Sindicatos As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_Funcionarios As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_Funcionarios_Inclusao As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_Funcionarios_Alteracao As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_Funcionarios_RegistroInicial As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_Funcionarios_Mudancas As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_Funcionarios_Mudancas_Funcoes As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_Funcionarios_Mudancas_CentroCusto As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_Funcionarios_Mudancas_LocalTrabalho As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_Funcionarios_Mudancas_Periculosidade As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_Funcionarios_Mudancas_Insalubridade As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_Dependentes As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_Pensao As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_Pensao_Incluir As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_Pensao_Alterar As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_Pensao_Dependente As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_Verbas As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_Verbas_Cadastramento As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_Usuarios As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_Usuarios_Usuarios As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_Usuarios_GrupoUsu As System.Windows.Forms.MenuItem
End Class
