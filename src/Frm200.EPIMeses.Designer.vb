Partial Class Frm200
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Descartar substituições de formulário para limpar a lista de componentes.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents PrintDoc1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintDoc3 As System.Drawing.Printing.PrintDocument
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents Menu_Cadastro_CI_Cadastro As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Mov_ImportarEspecial_HBR As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_EPI_Registro_Retorno As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_EPI_Relatorios As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_EPI_Relatorios_EPI_por_Funcionário As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_Treina As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_Treina_Cursos As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_Treina_Treina As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_Relatorios As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_Esocial_Processos_Trabalhistas As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_Esocial_Processos_Trabalhistas_Incluir As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Mov_Diversos As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Mov_Diversos_Troca_9_29 As System.Windows.Forms.MenuItem
    Friend WithEvents cmdJANEIRO As System.Windows.Forms.Button
    Friend WithEvents cmdFEVEREIRO As System.Windows.Forms.Button
    Friend WithEvents cmdMARCO As System.Windows.Forms.Button
    Friend WithEvents cmdMAIO As System.Windows.Forms.Button
    Friend WithEvents cmdABRIL As System.Windows.Forms.Button
    Friend WithEvents cmdOUTUBRO As System.Windows.Forms.Button
    Friend WithEvents cmdSETEMBRO As System.Windows.Forms.Button
    Friend WithEvents cmdAGOSTO As System.Windows.Forms.Button
    Friend WithEvents cmdJULHO As System.Windows.Forms.Button
    Friend WithEvents cmdJUNHO As System.Windows.Forms.Button
    Friend WithEvents cmdDEZEMBRO As System.Windows.Forms.Button
    Friend WithEvents cmdNOVEMBRO As System.Windows.Forms.Button
    Friend WithEvents lblANO As System.Windows.Forms.Label
    Friend WithEvents Menu_Cadastro_Funcionarios_Multiplas_Mudancas As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Conexoes_ESPECIAIS_INDEXMED As System.Windows.Forms.MenuItem
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Menu_Conexoes_ESPECIAIS_Mentore As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Conexoes_ESPECIAIS_Mentore_Cadastro As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Calculo_Adiantamento_Alterar As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_Funcionarios_Mudancas_Aposentadoria As System.Windows.Forms.MenuItem
    Friend WithEvents gb_Suporte As GroupBox
    Friend WithEvents chkSuporte As CheckBox
    Friend WithEvents cmdVoltar As Button
    Friend WithEvents cmdINSS2024 As Button
    Friend WithEvents cmdMSG As Button
    Friend WithEvents cmdCoral As Button
    Friend WithEvents Menu_Cadastro_Verbas_INFO As MenuItem
    Friend WithEvents Menu_Mov_ImportarEspecial_PE_Cesta As MenuItem
    Friend WithEvents Menu_Eventuais_Rescisao_INFO As MenuItem
End Class
