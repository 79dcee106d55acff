Partial Class Frm200
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtProv As System.Windows.Forms.TextBox
    Friend WithEvents Menu_Eventuais_Rescisao_AvisoPrevio As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_Rescisao_Informar As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_Rescisao_Cancelar As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_Rescisao_Imprimir As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_Rescisao_Complementar As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_Rescisao_SeguroDesemprego As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_Rescisao_AvisoPrevio_Registro As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_Rescisao_AvisoPrevio_Cancelar As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_Rescisao_AvisoPrevio_Emissao As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_Rescisao_GRRF As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_Rescisao_Calcular As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Calculo_Adiantamento As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Calculo_Adiantamento_Calcular As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Calculo_Adiantamento_Apagar As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_Funcionarios_Mudancas_Adiantamento As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Calculo_Adiantamento_Lacrar As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Calculo_Adiantamento_DataHora As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Calculo_Adiantamento_Listagem As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Calculo_Adiantamento_Deslacrar As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Calculo_Adiantamento_Recibo As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_TabAuxiliares_Mensagens As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_TabAuxiliares_Mensagens_Incluir As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_TabAuxiliares_Mensagens_Interromper As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_TabAuxiliares_Mensagens_Listagem As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_Faltas As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_Faltas_Informar As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_Faltas_Cancelar As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_Faltas_Cancelar_Apagar As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_Faltas_Cancelar_Justificar As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_Faltas_Listagem As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Cadastro_TabAuxiliares_Justificativas As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_FERIAS_MOV_Inclusao As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_FERIAS_RELATORIOS_ListaFerias As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_FERIAS_RELATORIOS_Vencidas As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_FERIAS_RELATORIOS_Provisao As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_FERIAS_RELATORIOS_Extrato As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_Eventuais_Selecao As System.Windows.Forms.MenuItem
End Class
