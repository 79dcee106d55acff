Partial Class FrmES2500
    Inherits System.Windows.Forms.Form

    'NOTA: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmES2500))
        Me.gbBarra = New System.Windows.Forms.GroupBox()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.cmdGravar = New System.Windows.Forms.Button()
        Me.cmdValoresMes_a_Mes = New System.Windows.Forms.Button()
        Me.gb8_Sucessao = New System.Windows.Forms.GroupBox()
        Me.lblEmpresaAnterior_CNPJ = New System.Windows.Forms.Label()
        Me.chkEmpAnterior_CEI = New System.Windows.Forms.CheckBox()
        Me.gb11_UnicidadeContrato = New System.Windows.Forms.GroupBox()
        Me.txtUnicidade_DataInicial = New System.Windows.Forms.TextBox()
        Me.lblUnicidade_DataInicial = New System.Windows.Forms.Label()
        Me.lblCatMatAnterior = New System.Windows.Forms.Label()
        Me.txtMatAnterior = New System.Windows.Forms.TextBox()
        Me.lblMatAnterior = New System.Windows.Forms.Label()
        Me.gb10_Categoria = New System.Windows.Forms.GroupBox()
        Me.chkCategoriaNova_Rural = New System.Windows.Forms.CheckBox()
        Me.chkCategoriaNova_Urbano = New System.Windows.Forms.CheckBox()
        Me.txtCategoriaNova_Data = New System.Windows.Forms.TextBox()
        Me.lblCategoriaNova_Data = New System.Windows.Forms.Label()
        Me.lblCategoriaNova = New System.Windows.Forms.Label()
        Me.chkEmpAnterior_CPF = New System.Windows.Forms.CheckBox()
        Me.txtEmpresaAnterior_DataTransf = New System.Windows.Forms.TextBox()
        Me.chkEmpAnterior_CNPJ = New System.Windows.Forms.CheckBox()
        Me.lblEmpresaAnterior_DataTransf = New System.Windows.Forms.Label()
        Me.txtEmpresaAnterior_Matricula = New System.Windows.Forms.TextBox()
        Me.gb6_TempoParcial = New System.Windows.Forms.GroupBox()
        Me.chkTempoParcial_NAO = New System.Windows.Forms.CheckBox()
        Me.chkTempoParcial_25h = New System.Windows.Forms.CheckBox()
        Me.chkTempoParcial_30h = New System.Windows.Forms.CheckBox()
        Me.gb7_TipoContrato = New System.Windows.Forms.GroupBox()
        Me.lblMotivoDeterminado_Fato = New System.Windows.Forms.Label()
        Me.chkClausulaAssecuratoria = New System.Windows.Forms.CheckBox()
        Me.txtDataFinalContrato = New System.Windows.Forms.TextBox()
        Me.chkTipoContrato1 = New System.Windows.Forms.CheckBox()
        Me.chkTipoContrato2 = New System.Windows.Forms.CheckBox()
        Me.chkTipoContrato3 = New System.Windows.Forms.CheckBox()
        Me.gb2_Info_CCP_INTER = New System.Windows.Forms.GroupBox()
        Me.chk2_Ninter = New System.Windows.Forms.CheckBox()
        Me.chk2_ccpS = New System.Windows.Forms.CheckBox()
        Me.chk2_ccpE = New System.Windows.Forms.CheckBox()
        Me.txtCNPJ_Sindicato = New System.Windows.Forms.TextBox()
        Me.lblCNPJ_Sindicato = New System.Windows.Forms.Label()
        Me.txtDataConciliacao = New System.Windows.Forms.TextBox()
        Me.lblDataConciliacao = New System.Windows.Forms.Label()
        Me.txtEmpresaAnterior_CNPJ = New System.Windows.Forms.TextBox()
        Me.lblEmpresaAnterior_Matricula = New System.Windows.Forms.Label()
        Me.gbA_Remuneracao = New System.Windows.Forms.GroupBox()
        Me.cmdFim1 = New System.Windows.Forms.Button()
        Me.ListValores = New System.Windows.Forms.ListBox()
        Me.gb9_Categoria721 = New System.Windows.Forms.GroupBox()
        Me.lblDiretor_MotivoDesligamento = New System.Windows.Forms.Label()
        Me.txtDiretor_DataTermino = New System.Windows.Forms.TextBox()
        Me.lblDiretor_DataTermino = New System.Windows.Forms.Label()
        Me.lblFormaPagto2 = New System.Windows.Forms.Label()
        Me.lblFormaPagto1 = New System.Windows.Forms.Label()
        Me.txtSalarioBase = New System.Windows.Forms.TextBox()
        Me.lblSalarioBase = New System.Windows.Forms.Label()
        Me.txtDtRemuneracao = New System.Windows.Forms.TextBox()
        Me.lblDtRemuneracao = New System.Windows.Forms.Label()
        Me.gb_Origem = New System.Windows.Forms.GroupBox()
        Me.chkOrigem2 = New System.Windows.Forms.CheckBox()
        Me.chkOrigem1 = New System.Windows.Forms.CheckBox()
        Me.lblNumProcesso = New System.Windows.Forms.Label()
        Me.txtNumProcesso = New System.Windows.Forms.TextBox()
        Me.gb2_INFO = New System.Windows.Forms.GroupBox()
        Me.txtVaraID = New System.Windows.Forms.TextBox()
        Me.txtCodMunic = New System.Windows.Forms.TextBox()
        Me.lblVaraID = New System.Windows.Forms.Label()
        Me.lblCodMunic = New System.Windows.Forms.Label()
        Me.txtVaraUF = New System.Windows.Forms.TextBox()
        Me.lblVaraUF = New System.Windows.Forms.Label()
        Me.txtDtSentenca = New System.Windows.Forms.TextBox()
        Me.lblDtSentenca = New System.Windows.Forms.Label()
        Me.lblFuncionario = New System.Windows.Forms.Label()
        Me.chkDependentes = New System.Windows.Forms.CheckBox()
        Me.ListDependentes = New System.Windows.Forms.ListView()
        Me.gb3_Contrato_INFO = New System.Windows.Forms.GroupBox()
        Me.cmdTipoContrato_Alterar = New System.Windows.Forms.Button()
        Me.lblTipoContrato2 = New System.Windows.Forms.Label()
        Me.chkIND_eSocial = New System.Windows.Forms.CheckBox()
        Me.chkIND_Reintegra = New System.Windows.Forms.CheckBox()
        Me.chkIND_Categoria = New System.Windows.Forms.CheckBox()
        Me.chkIND_Nat_Atividade = New System.Windows.Forms.CheckBox()
        Me.gb4_Motivos = New System.Windows.Forms.GroupBox()
        Me.chkIND_Remuneracao = New System.Windows.Forms.CheckBox()
        Me.chkIND_Categoria721 = New System.Windows.Forms.CheckBox()
        Me.chkIND_Periodos_NAO_eSocial = New System.Windows.Forms.CheckBox()
        Me.chkIND_UnicidadeContratual = New System.Windows.Forms.CheckBox()
        Me.chkTransferencia_Empresas = New System.Windows.Forms.CheckBox()
        Me.chkIND_MotivoRescisao = New System.Windows.Forms.CheckBox()
        Me.gb12_Informacoes_Periodo_e_Valores = New System.Windows.Forms.GroupBox()
        Me.cmdDetalhe = New System.Windows.Forms.Button()
        Me.txtTotal_AvisoPrevio13 = New System.Windows.Forms.TextBox()
        Me.lblTotal_AvisoPrevio13 = New System.Windows.Forms.Label()
        Me.txtTotal_AvisoPrevio = New System.Windows.Forms.TextBox()
        Me.lblTotal_AvisoPrevio = New System.Windows.Forms.Label()
        Me.txtTotal_vrIndenizatoria = New System.Windows.Forms.TextBox()
        Me.txtTotal_vrRemuneratoria = New System.Windows.Forms.TextBox()
        Me.lblTotal_vrIndenizatoria = New System.Windows.Forms.Label()
        Me.lblTotal_vrRemuneratoria = New System.Windows.Forms.Label()
        Me.txtMesAnoF = New System.Windows.Forms.TextBox()
        Me.lblMesAnoF = New System.Windows.Forms.Label()
        Me.txtMesAnoI = New System.Windows.Forms.TextBox()
        Me.lblMesAnoI = New System.Windows.Forms.Label()
        Me.chkNAOes_MultaPaga = New System.Windows.Forms.CheckBox()
        Me.gb12a = New System.Windows.Forms.GroupBox()
        Me.chkNAOes_RepercussaoSEM = New System.Windows.Forms.CheckBox()
        Me.gb_PeriodoTotal = New System.Windows.Forms.GroupBox()
        Me.txt_Periodo_MesAnoF = New System.Windows.Forms.TextBox()
        Me.txt_Periodo_MesAnoI = New System.Windows.Forms.TextBox()
        Me.lbl_Periodo_MesAnoF = New System.Windows.Forms.Label()
        Me.lbl_Periodo_MesAnoI = New System.Windows.Forms.Label()
        Me.chkNAOes_RepercussaoCom = New System.Windows.Forms.CheckBox()
        Me.gb13_Valores_Mes_a_Mes = New System.Windows.Forms.GroupBox()
        Me.lblAposentadoria = New System.Windows.Forms.Label()
        Me.chkAposentadoria = New System.Windows.Forms.CheckBox()
        Me.cmdIncluirMes = New System.Windows.Forms.Button()
        Me.cmdSeguinte = New System.Windows.Forms.Button()
        Me.cmdAnterior = New System.Windows.Forms.Button()
        Me.txtMes_BaseFGTS = New System.Windows.Forms.TextBox()
        Me.lblMes_BaseFGTS = New System.Windows.Forms.Label()
        Me.txtMes_BaseINSS13 = New System.Windows.Forms.TextBox()
        Me.lblMes_BaseINSS13 = New System.Windows.Forms.Label()
        Me.txtMes_BaseFGTS13 = New System.Windows.Forms.TextBox()
        Me.txtMes_BaseINSS = New System.Windows.Forms.TextBox()
        Me.lblMes_BaseFGTS13 = New System.Windows.Forms.Label()
        Me.lblMes_BaseINSS = New System.Windows.Forms.Label()
        Me.lblMesAno = New System.Windows.Forms.Label()
        Me.ListMesaMes = New System.Windows.Forms.ListBox()
        Me.cmdLimpaLista = New System.Windows.Forms.Button()
        Me.cmdValoresPagar = New System.Windows.Forms.Button()
        Me.gbBarra.SuspendLayout()
        Me.gb8_Sucessao.SuspendLayout()
        Me.gb11_UnicidadeContrato.SuspendLayout()
        Me.gb10_Categoria.SuspendLayout()
        Me.gb6_TempoParcial.SuspendLayout()
        Me.gb7_TipoContrato.SuspendLayout()
        Me.gb2_Info_CCP_INTER.SuspendLayout()
        Me.gbA_Remuneracao.SuspendLayout()
        Me.gb9_Categoria721.SuspendLayout()
        Me.gb_Origem.SuspendLayout()
        Me.gb2_INFO.SuspendLayout()
        Me.gb3_Contrato_INFO.SuspendLayout()
        Me.gb4_Motivos.SuspendLayout()
        Me.gb12_Informacoes_Periodo_e_Valores.SuspendLayout()
        Me.gb12a.SuspendLayout()
        Me.gb_PeriodoTotal.SuspendLayout()
        Me.gb13_Valores_Mes_a_Mes.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbBarra
        '
        Me.gbBarra.Controls.Add(Me.cmdVoltar)
        Me.gbBarra.Controls.Add(Me.cmdGravar)
        Me.gbBarra.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbBarra.Location = New System.Drawing.Point(4, 600)
        Me.gbBarra.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.gbBarra.Name = "gbBarra"
        Me.gbBarra.Padding = New System.Windows.Forms.Padding(0)
        Me.gbBarra.Size = New System.Drawing.Size(400, 64)
        Me.gbBarra.TabIndex = 45
        Me.gbBarra.TabStop = False
        '
        'cmdVoltar
        '
        Me.cmdVoltar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Image = CType(resources.GetObject("cmdVoltar.Image"), System.Drawing.Image)
        Me.cmdVoltar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVoltar.Location = New System.Drawing.Point(5, 14)
        Me.cmdVoltar.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(120, 40)
        Me.cmdVoltar.TabIndex = 46
        Me.cmdVoltar.Text = "&Cancelar"
        Me.cmdVoltar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVoltar.UseVisualStyleBackColor = False
        '
        'cmdGravar
        '
        Me.cmdGravar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGravar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGravar.Image = CType(resources.GetObject("cmdGravar.Image"), System.Drawing.Image)
        Me.cmdGravar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdGravar.Location = New System.Drawing.Point(275, 17)
        Me.cmdGravar.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.cmdGravar.Name = "cmdGravar"
        Me.cmdGravar.Size = New System.Drawing.Size(120, 40)
        Me.cmdGravar.TabIndex = 42
        Me.cmdGravar.Text = "   &Salvar"
        Me.cmdGravar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGravar.UseVisualStyleBackColor = False
        '
        'cmdValoresMes_a_Mes
        '
        Me.cmdValoresMes_a_Mes.BackColor = System.Drawing.Color.White
        Me.cmdValoresMes_a_Mes.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdValoresMes_a_Mes.ForeColor = System.Drawing.Color.Red
        Me.cmdValoresMes_a_Mes.Location = New System.Drawing.Point(749, 798)
        Me.cmdValoresMes_a_Mes.Name = "cmdValoresMes_a_Mes"
        Me.cmdValoresMes_a_Mes.Size = New System.Drawing.Size(186, 36)
        Me.cmdValoresMes_a_Mes.TabIndex = 67
        Me.cmdValoresMes_a_Mes.Text = "&Informar Valores Acima Mês a Mês"
        Me.cmdValoresMes_a_Mes.UseVisualStyleBackColor = False
        Me.cmdValoresMes_a_Mes.Visible = False
        '
        'gb8_Sucessao
        '
        Me.gb8_Sucessao.Controls.Add(Me.lblEmpresaAnterior_CNPJ)
        Me.gb8_Sucessao.Controls.Add(Me.chkEmpAnterior_CEI)
        Me.gb8_Sucessao.Controls.Add(Me.gb11_UnicidadeContrato)
        Me.gb8_Sucessao.Controls.Add(Me.gb10_Categoria)
        Me.gb8_Sucessao.Controls.Add(Me.chkEmpAnterior_CPF)
        Me.gb8_Sucessao.Controls.Add(Me.txtEmpresaAnterior_DataTransf)
        Me.gb8_Sucessao.Controls.Add(Me.chkEmpAnterior_CNPJ)
        Me.gb8_Sucessao.Controls.Add(Me.lblEmpresaAnterior_DataTransf)
        Me.gb8_Sucessao.Controls.Add(Me.txtEmpresaAnterior_Matricula)
        Me.gb8_Sucessao.Controls.Add(Me.gb6_TempoParcial)
        Me.gb8_Sucessao.Controls.Add(Me.txtEmpresaAnterior_CNPJ)
        Me.gb8_Sucessao.Controls.Add(Me.lblEmpresaAnterior_Matricula)
        Me.gb8_Sucessao.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb8_Sucessao.Location = New System.Drawing.Point(717, 713)
        Me.gb8_Sucessao.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.gb8_Sucessao.Name = "gb8_Sucessao"
        Me.gb8_Sucessao.Padding = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.gb8_Sucessao.Size = New System.Drawing.Size(440, 72)
        Me.gb8_Sucessao.TabIndex = 62
        Me.gb8_Sucessao.TabStop = False
        Me.gb8_Sucessao.Text = "7= Sucessão de Vinculo entre Empregadores (Empresa Anterior)"
        Me.gb8_Sucessao.Visible = False
        '
        'lblEmpresaAnterior_CNPJ
        '
        Me.lblEmpresaAnterior_CNPJ.AutoSize = True
        Me.lblEmpresaAnterior_CNPJ.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmpresaAnterior_CNPJ.Location = New System.Drawing.Point(75, 17)
        Me.lblEmpresaAnterior_CNPJ.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblEmpresaAnterior_CNPJ.Name = "lblEmpresaAnterior_CNPJ"
        Me.lblEmpresaAnterior_CNPJ.Size = New System.Drawing.Size(123, 13)
        Me.lblEmpresaAnterior_CNPJ.TabIndex = 73
        Me.lblEmpresaAnterior_CNPJ.Text = "CNPJ ou CPF ou CEI"
        '
        'chkEmpAnterior_CEI
        '
        Me.chkEmpAnterior_CEI.AutoSize = True
        Me.chkEmpAnterior_CEI.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEmpAnterior_CEI.Location = New System.Drawing.Point(5, 50)
        Me.chkEmpAnterior_CEI.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.chkEmpAnterior_CEI.Name = "chkEmpAnterior_CEI"
        Me.chkEmpAnterior_CEI.Size = New System.Drawing.Size(47, 17)
        Me.chkEmpAnterior_CEI.TabIndex = 72
        Me.chkEmpAnterior_CEI.Text = "CEI"
        Me.chkEmpAnterior_CEI.UseVisualStyleBackColor = True
        '
        'gb11_UnicidadeContrato
        '
        Me.gb11_UnicidadeContrato.Controls.Add(Me.txtUnicidade_DataInicial)
        Me.gb11_UnicidadeContrato.Controls.Add(Me.lblUnicidade_DataInicial)
        Me.gb11_UnicidadeContrato.Controls.Add(Me.lblCatMatAnterior)
        Me.gb11_UnicidadeContrato.Controls.Add(Me.txtMatAnterior)
        Me.gb11_UnicidadeContrato.Controls.Add(Me.lblMatAnterior)
        Me.gb11_UnicidadeContrato.Enabled = False
        Me.gb11_UnicidadeContrato.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb11_UnicidadeContrato.Location = New System.Drawing.Point(5, 73)
        Me.gb11_UnicidadeContrato.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.gb11_UnicidadeContrato.Name = "gb11_UnicidadeContrato"
        Me.gb11_UnicidadeContrato.Padding = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.gb11_UnicidadeContrato.Size = New System.Drawing.Size(213, 85)
        Me.gb11_UnicidadeContrato.TabIndex = 65
        Me.gb11_UnicidadeContrato.TabStop = False
        Me.gb11_UnicidadeContrato.Text = "6= Unicidade Contratual"
        Me.gb11_UnicidadeContrato.Visible = False
        '
        'txtUnicidade_DataInicial
        '
        Me.txtUnicidade_DataInicial.BackColor = System.Drawing.Color.Gainsboro
        Me.txtUnicidade_DataInicial.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUnicidade_DataInicial.Location = New System.Drawing.Point(121, 36)
        Me.txtUnicidade_DataInicial.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtUnicidade_DataInicial.MaxLength = 10
        Me.txtUnicidade_DataInicial.Name = "txtUnicidade_DataInicial"
        Me.txtUnicidade_DataInicial.Size = New System.Drawing.Size(86, 21)
        Me.txtUnicidade_DataInicial.TabIndex = 78
        Me.txtUnicidade_DataInicial.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblUnicidade_DataInicial
        '
        Me.lblUnicidade_DataInicial.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnicidade_DataInicial.Location = New System.Drawing.Point(114, 21)
        Me.lblUnicidade_DataInicial.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblUnicidade_DataInicial.Name = "lblUnicidade_DataInicial"
        Me.lblUnicidade_DataInicial.Size = New System.Drawing.Size(93, 13)
        Me.lblUnicidade_DataInicial.TabIndex = 77
        Me.lblUnicidade_DataInicial.Text = "Data Inicial"
        Me.lblUnicidade_DataInicial.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCatMatAnterior
        '
        Me.lblCatMatAnterior.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCatMatAnterior.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCatMatAnterior.Location = New System.Drawing.Point(7, 61)
        Me.lblCatMatAnterior.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblCatMatAnterior.Name = "lblCatMatAnterior"
        Me.lblCatMatAnterior.Size = New System.Drawing.Size(200, 21)
        Me.lblCatMatAnterior.TabIndex = 76
        Me.lblCatMatAnterior.Text = "Clique: para Informar Categoria"
        Me.lblCatMatAnterior.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtMatAnterior
        '
        Me.txtMatAnterior.BackColor = System.Drawing.Color.Gainsboro
        Me.txtMatAnterior.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMatAnterior.Location = New System.Drawing.Point(10, 36)
        Me.txtMatAnterior.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtMatAnterior.Name = "txtMatAnterior"
        Me.txtMatAnterior.Size = New System.Drawing.Size(100, 21)
        Me.txtMatAnterior.TabIndex = 57
        Me.txtMatAnterior.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblMatAnterior
        '
        Me.lblMatAnterior.AutoSize = True
        Me.lblMatAnterior.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMatAnterior.Location = New System.Drawing.Point(5, 21)
        Me.lblMatAnterior.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblMatAnterior.Name = "lblMatAnterior"
        Me.lblMatAnterior.Size = New System.Drawing.Size(108, 13)
        Me.lblMatAnterior.TabIndex = 56
        Me.lblMatAnterior.Text = "Matricula Anterior"
        '
        'gb10_Categoria
        '
        Me.gb10_Categoria.Controls.Add(Me.chkCategoriaNova_Rural)
        Me.gb10_Categoria.Controls.Add(Me.chkCategoriaNova_Urbano)
        Me.gb10_Categoria.Controls.Add(Me.txtCategoriaNova_Data)
        Me.gb10_Categoria.Controls.Add(Me.lblCategoriaNova_Data)
        Me.gb10_Categoria.Controls.Add(Me.lblCategoriaNova)
        Me.gb10_Categoria.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb10_Categoria.Location = New System.Drawing.Point(5, 67)
        Me.gb10_Categoria.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.gb10_Categoria.Name = "gb10_Categoria"
        Me.gb10_Categoria.Padding = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.gb10_Categoria.Size = New System.Drawing.Size(236, 85)
        Me.gb10_Categoria.TabIndex = 64
        Me.gb10_Categoria.TabStop = False
        Me.gb10_Categoria.Text = "3= Nova Categoria"
        Me.gb10_Categoria.Visible = False
        '
        'chkCategoriaNova_Rural
        '
        Me.chkCategoriaNova_Rural.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCategoriaNova_Rural.Location = New System.Drawing.Point(138, 62)
        Me.chkCategoriaNova_Rural.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.chkCategoriaNova_Rural.Name = "chkCategoriaNova_Rural"
        Me.chkCategoriaNova_Rural.Size = New System.Drawing.Size(90, 17)
        Me.chkCategoriaNova_Rural.TabIndex = 77
        Me.chkCategoriaNova_Rural.Text = "Trab Rural"
        Me.chkCategoriaNova_Rural.UseVisualStyleBackColor = True
        '
        'chkCategoriaNova_Urbano
        '
        Me.chkCategoriaNova_Urbano.Checked = True
        Me.chkCategoriaNova_Urbano.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCategoriaNova_Urbano.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCategoriaNova_Urbano.Location = New System.Drawing.Point(138, 42)
        Me.chkCategoriaNova_Urbano.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.chkCategoriaNova_Urbano.Name = "chkCategoriaNova_Urbano"
        Me.chkCategoriaNova_Urbano.Size = New System.Drawing.Size(96, 17)
        Me.chkCategoriaNova_Urbano.TabIndex = 76
        Me.chkCategoriaNova_Urbano.Text = "Trab Urbano"
        Me.chkCategoriaNova_Urbano.UseVisualStyleBackColor = True
        '
        'txtCategoriaNova_Data
        '
        Me.txtCategoriaNova_Data.BackColor = System.Drawing.Color.Gainsboro
        Me.txtCategoriaNova_Data.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCategoriaNova_Data.Location = New System.Drawing.Point(13, 58)
        Me.txtCategoriaNova_Data.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtCategoriaNova_Data.MaxLength = 10
        Me.txtCategoriaNova_Data.Name = "txtCategoriaNova_Data"
        Me.txtCategoriaNova_Data.Size = New System.Drawing.Size(120, 21)
        Me.txtCategoriaNova_Data.TabIndex = 68
        Me.txtCategoriaNova_Data.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblCategoriaNova_Data
        '
        Me.lblCategoriaNova_Data.AutoSize = True
        Me.lblCategoriaNova_Data.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCategoriaNova_Data.Location = New System.Drawing.Point(9, 42)
        Me.lblCategoriaNova_Data.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblCategoriaNova_Data.Name = "lblCategoriaNova_Data"
        Me.lblCategoriaNova_Data.Size = New System.Drawing.Size(127, 13)
        Me.lblCategoriaNova_Data.TabIndex = 67
        Me.lblCategoriaNova_Data.Text = "Data Nova Categoria"
        '
        'lblCategoriaNova
        '
        Me.lblCategoriaNova.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCategoriaNova.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCategoriaNova.Location = New System.Drawing.Point(10, 15)
        Me.lblCategoriaNova.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblCategoriaNova.Name = "lblCategoriaNova"
        Me.lblCategoriaNova.Size = New System.Drawing.Size(222, 21)
        Me.lblCategoriaNova.TabIndex = 75
        Me.lblCategoriaNova.Text = "Clique Para Informar Nova Categoria"
        Me.lblCategoriaNova.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkEmpAnterior_CPF
        '
        Me.chkEmpAnterior_CPF.AutoSize = True
        Me.chkEmpAnterior_CPF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEmpAnterior_CPF.Location = New System.Drawing.Point(5, 35)
        Me.chkEmpAnterior_CPF.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.chkEmpAnterior_CPF.Name = "chkEmpAnterior_CPF"
        Me.chkEmpAnterior_CPF.Size = New System.Drawing.Size(48, 17)
        Me.chkEmpAnterior_CPF.TabIndex = 71
        Me.chkEmpAnterior_CPF.Text = "CPF"
        Me.chkEmpAnterior_CPF.UseVisualStyleBackColor = True
        '
        'txtEmpresaAnterior_DataTransf
        '
        Me.txtEmpresaAnterior_DataTransf.BackColor = System.Drawing.Color.Gainsboro
        Me.txtEmpresaAnterior_DataTransf.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmpresaAnterior_DataTransf.Location = New System.Drawing.Point(318, 35)
        Me.txtEmpresaAnterior_DataTransf.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtEmpresaAnterior_DataTransf.MaxLength = 10
        Me.txtEmpresaAnterior_DataTransf.Name = "txtEmpresaAnterior_DataTransf"
        Me.txtEmpresaAnterior_DataTransf.Size = New System.Drawing.Size(105, 21)
        Me.txtEmpresaAnterior_DataTransf.TabIndex = 64
        Me.txtEmpresaAnterior_DataTransf.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkEmpAnterior_CNPJ
        '
        Me.chkEmpAnterior_CNPJ.AutoSize = True
        Me.chkEmpAnterior_CNPJ.Checked = True
        Me.chkEmpAnterior_CNPJ.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEmpAnterior_CNPJ.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEmpAnterior_CNPJ.Location = New System.Drawing.Point(5, 20)
        Me.chkEmpAnterior_CNPJ.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.chkEmpAnterior_CNPJ.Name = "chkEmpAnterior_CNPJ"
        Me.chkEmpAnterior_CNPJ.Size = New System.Drawing.Size(55, 17)
        Me.chkEmpAnterior_CNPJ.TabIndex = 70
        Me.chkEmpAnterior_CNPJ.Text = "CNPJ"
        Me.chkEmpAnterior_CNPJ.UseVisualStyleBackColor = True
        '
        'lblEmpresaAnterior_DataTransf
        '
        Me.lblEmpresaAnterior_DataTransf.AutoSize = True
        Me.lblEmpresaAnterior_DataTransf.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmpresaAnterior_DataTransf.Location = New System.Drawing.Point(318, 17)
        Me.lblEmpresaAnterior_DataTransf.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblEmpresaAnterior_DataTransf.Name = "lblEmpresaAnterior_DataTransf"
        Me.lblEmpresaAnterior_DataTransf.Size = New System.Drawing.Size(115, 13)
        Me.lblEmpresaAnterior_DataTransf.TabIndex = 63
        Me.lblEmpresaAnterior_DataTransf.Text = "Data Transferência"
        '
        'txtEmpresaAnterior_Matricula
        '
        Me.txtEmpresaAnterior_Matricula.BackColor = System.Drawing.Color.Gainsboro
        Me.txtEmpresaAnterior_Matricula.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmpresaAnterior_Matricula.Location = New System.Drawing.Point(208, 35)
        Me.txtEmpresaAnterior_Matricula.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtEmpresaAnterior_Matricula.MaxLength = 10
        Me.txtEmpresaAnterior_Matricula.Name = "txtEmpresaAnterior_Matricula"
        Me.txtEmpresaAnterior_Matricula.Size = New System.Drawing.Size(100, 21)
        Me.txtEmpresaAnterior_Matricula.TabIndex = 66
        Me.txtEmpresaAnterior_Matricula.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'gb6_TempoParcial
        '
        Me.gb6_TempoParcial.Controls.Add(Me.chkTempoParcial_NAO)
        Me.gb6_TempoParcial.Controls.Add(Me.chkTempoParcial_25h)
        Me.gb6_TempoParcial.Controls.Add(Me.chkTempoParcial_30h)
        Me.gb6_TempoParcial.Controls.Add(Me.gb7_TipoContrato)
        Me.gb6_TempoParcial.Controls.Add(Me.gb2_Info_CCP_INTER)
        Me.gb6_TempoParcial.Location = New System.Drawing.Point(122, 2)
        Me.gb6_TempoParcial.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.gb6_TempoParcial.Name = "gb6_TempoParcial"
        Me.gb6_TempoParcial.Padding = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.gb6_TempoParcial.Size = New System.Drawing.Size(293, 74)
        Me.gb6_TempoParcial.TabIndex = 60
        Me.gb6_TempoParcial.TabStop = False
        Me.gb6_TempoParcial.Text = "Horário Parcial? "
        Me.gb6_TempoParcial.Visible = False
        '
        'chkTempoParcial_NAO
        '
        Me.chkTempoParcial_NAO.AutoSize = True
        Me.chkTempoParcial_NAO.Checked = True
        Me.chkTempoParcial_NAO.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTempoParcial_NAO.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTempoParcial_NAO.Location = New System.Drawing.Point(16, 18)
        Me.chkTempoParcial_NAO.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.chkTempoParcial_NAO.Name = "chkTempoParcial_NAO"
        Me.chkTempoParcial_NAO.Size = New System.Drawing.Size(234, 17)
        Me.chkTempoParcial_NAO.TabIndex = 68
        Me.chkTempoParcial_NAO.Text = "0- NÃO é Contrato de Tempo Parcial"
        Me.chkTempoParcial_NAO.UseVisualStyleBackColor = True
        '
        'chkTempoParcial_25h
        '
        Me.chkTempoParcial_25h.AutoSize = True
        Me.chkTempoParcial_25h.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTempoParcial_25h.Location = New System.Drawing.Point(16, 36)
        Me.chkTempoParcial_25h.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.chkTempoParcial_25h.Name = "chkTempoParcial_25h"
        Me.chkTempoParcial_25h.Size = New System.Drawing.Size(186, 17)
        Me.chkTempoParcial_25h.TabIndex = 69
        Me.chkTempoParcial_25h.Text = "1- Limitado a 25h Semanais"
        Me.chkTempoParcial_25h.UseVisualStyleBackColor = True
        Me.chkTempoParcial_25h.Visible = False
        '
        'chkTempoParcial_30h
        '
        Me.chkTempoParcial_30h.AutoSize = True
        Me.chkTempoParcial_30h.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTempoParcial_30h.Location = New System.Drawing.Point(16, 54)
        Me.chkTempoParcial_30h.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.chkTempoParcial_30h.Name = "chkTempoParcial_30h"
        Me.chkTempoParcial_30h.Size = New System.Drawing.Size(186, 17)
        Me.chkTempoParcial_30h.TabIndex = 70
        Me.chkTempoParcial_30h.Text = "2- Limitado a 30h Semanais"
        Me.chkTempoParcial_30h.UseVisualStyleBackColor = True
        '
        'gb7_TipoContrato
        '
        Me.gb7_TipoContrato.Controls.Add(Me.lblMotivoDeterminado_Fato)
        Me.gb7_TipoContrato.Controls.Add(Me.chkClausulaAssecuratoria)
        Me.gb7_TipoContrato.Controls.Add(Me.txtDataFinalContrato)
        Me.gb7_TipoContrato.Controls.Add(Me.chkTipoContrato1)
        Me.gb7_TipoContrato.Controls.Add(Me.chkTipoContrato2)
        Me.gb7_TipoContrato.Controls.Add(Me.chkTipoContrato3)
        Me.gb7_TipoContrato.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb7_TipoContrato.Location = New System.Drawing.Point(1, 24)
        Me.gb7_TipoContrato.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.gb7_TipoContrato.Name = "gb7_TipoContrato"
        Me.gb7_TipoContrato.Padding = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.gb7_TipoContrato.Size = New System.Drawing.Size(292, 171)
        Me.gb7_TipoContrato.TabIndex = 61
        Me.gb7_TipoContrato.TabStop = False
        Me.gb7_TipoContrato.Text = "Tipo do Contrato"
        Me.gb7_TipoContrato.Visible = False
        '
        'lblMotivoDeterminado_Fato
        '
        Me.lblMotivoDeterminado_Fato.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMotivoDeterminado_Fato.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMotivoDeterminado_Fato.Location = New System.Drawing.Point(13, 134)
        Me.lblMotivoDeterminado_Fato.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblMotivoDeterminado_Fato.Name = "lblMotivoDeterminado_Fato"
        Me.lblMotivoDeterminado_Fato.Size = New System.Drawing.Size(263, 21)
        Me.lblMotivoDeterminado_Fato.TabIndex = 73
        Me.lblMotivoDeterminado_Fato.Text = "Clique para Motivo Contratação por Fato"
        Me.lblMotivoDeterminado_Fato.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblMotivoDeterminado_Fato.Visible = False
        '
        'chkClausulaAssecuratoria
        '
        Me.chkClausulaAssecuratoria.AutoSize = True
        Me.chkClausulaAssecuratoria.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkClausulaAssecuratoria.Location = New System.Drawing.Point(14, 93)
        Me.chkClausulaAssecuratoria.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.chkClausulaAssecuratoria.Name = "chkClausulaAssecuratoria"
        Me.chkClausulaAssecuratoria.Size = New System.Drawing.Size(262, 17)
        Me.chkClausulaAssecuratoria.TabIndex = 72
        Me.chkClausulaAssecuratoria.Text = "Inclui Direito de Rescisão Antes da Data?"
        Me.chkClausulaAssecuratoria.UseVisualStyleBackColor = True
        Me.chkClausulaAssecuratoria.Visible = False
        '
        'txtDataFinalContrato
        '
        Me.txtDataFinalContrato.BackColor = System.Drawing.Color.Gainsboro
        Me.txtDataFinalContrato.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataFinalContrato.Location = New System.Drawing.Point(37, 58)
        Me.txtDataFinalContrato.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtDataFinalContrato.MaxLength = 10
        Me.txtDataFinalContrato.Name = "txtDataFinalContrato"
        Me.txtDataFinalContrato.Size = New System.Drawing.Size(105, 21)
        Me.txtDataFinalContrato.TabIndex = 71
        Me.txtDataFinalContrato.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDataFinalContrato.Visible = False
        '
        'chkTipoContrato1
        '
        Me.chkTipoContrato1.AutoSize = True
        Me.chkTipoContrato1.Checked = True
        Me.chkTipoContrato1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTipoContrato1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTipoContrato1.Location = New System.Drawing.Point(16, 18)
        Me.chkTipoContrato1.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.chkTipoContrato1.Name = "chkTipoContrato1"
        Me.chkTipoContrato1.Size = New System.Drawing.Size(177, 17)
        Me.chkTipoContrato1.TabIndex = 68
        Me.chkTipoContrato1.Text = "1- Prazo INDETERMINADO"
        Me.chkTipoContrato1.UseVisualStyleBackColor = True
        '
        'chkTipoContrato2
        '
        Me.chkTipoContrato2.AutoSize = True
        Me.chkTipoContrato2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTipoContrato2.Location = New System.Drawing.Point(16, 36)
        Me.chkTipoContrato2.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.chkTipoContrato2.Name = "chkTipoContrato2"
        Me.chkTipoContrato2.Size = New System.Drawing.Size(208, 17)
        Me.chkTipoContrato2.TabIndex = 69
        Me.chkTipoContrato2.Text = "2- Prazo Determinado em DIAS"
        Me.chkTipoContrato2.UseVisualStyleBackColor = True
        '
        'chkTipoContrato3
        '
        Me.chkTipoContrato3.AutoSize = True
        Me.chkTipoContrato3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTipoContrato3.Location = New System.Drawing.Point(14, 114)
        Me.chkTipoContrato3.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.chkTipoContrato3.Name = "chkTipoContrato3"
        Me.chkTipoContrato3.Size = New System.Drawing.Size(207, 17)
        Me.chkTipoContrato3.TabIndex = 70
        Me.chkTipoContrato3.Text = "3- Prazo Determinado por FATO"
        Me.chkTipoContrato3.UseVisualStyleBackColor = True
        '
        'gb2_Info_CCP_INTER
        '
        Me.gb2_Info_CCP_INTER.Controls.Add(Me.chk2_Ninter)
        Me.gb2_Info_CCP_INTER.Controls.Add(Me.chk2_ccpS)
        Me.gb2_Info_CCP_INTER.Controls.Add(Me.chk2_ccpE)
        Me.gb2_Info_CCP_INTER.Controls.Add(Me.txtCNPJ_Sindicato)
        Me.gb2_Info_CCP_INTER.Controls.Add(Me.lblCNPJ_Sindicato)
        Me.gb2_Info_CCP_INTER.Controls.Add(Me.txtDataConciliacao)
        Me.gb2_Info_CCP_INTER.Controls.Add(Me.lblDataConciliacao)
        Me.gb2_Info_CCP_INTER.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb2_Info_CCP_INTER.Location = New System.Drawing.Point(153, 5)
        Me.gb2_Info_CCP_INTER.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.gb2_Info_CCP_INTER.Name = "gb2_Info_CCP_INTER"
        Me.gb2_Info_CCP_INTER.Padding = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.gb2_Info_CCP_INTER.Size = New System.Drawing.Size(550, 76)
        Me.gb2_Info_CCP_INTER.TabIndex = 67
        Me.gb2_Info_CCP_INTER.TabStop = False
        Me.gb2_Info_CCP_INTER.Text = "Informações da Demanda CCP ou NINTER"
        Me.gb2_Info_CCP_INTER.Visible = False
        '
        'chk2_Ninter
        '
        Me.chk2_Ninter.AutoSize = True
        Me.chk2_Ninter.Location = New System.Drawing.Point(11, 53)
        Me.chk2_Ninter.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.chk2_Ninter.Name = "chk2_Ninter"
        Me.chk2_Ninter.Size = New System.Drawing.Size(76, 17)
        Me.chk2_Ninter.TabIndex = 58
        Me.chk2_Ninter.Text = "3- &Ninter"
        Me.chk2_Ninter.UseVisualStyleBackColor = True
        '
        'chk2_ccpS
        '
        Me.chk2_ccpS.AutoSize = True
        Me.chk2_ccpS.Location = New System.Drawing.Point(11, 37)
        Me.chk2_ccpS.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.chk2_ccpS.Name = "chk2_ccpS"
        Me.chk2_ccpS.Size = New System.Drawing.Size(132, 17)
        Me.chk2_ccpS.TabIndex = 57
        Me.chk2_ccpS.Text = "2- CCP - &Sindicato"
        Me.chk2_ccpS.UseVisualStyleBackColor = True
        '
        'chk2_ccpE
        '
        Me.chk2_ccpE.AutoSize = True
        Me.chk2_ccpE.Location = New System.Drawing.Point(11, 21)
        Me.chk2_ccpE.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.chk2_ccpE.Name = "chk2_ccpE"
        Me.chk2_ccpE.Size = New System.Drawing.Size(130, 17)
        Me.chk2_ccpE.TabIndex = 56
        Me.chk2_ccpE.Text = "1- CCP - &Empresa"
        Me.chk2_ccpE.UseVisualStyleBackColor = True
        '
        'txtCNPJ_Sindicato
        '
        Me.txtCNPJ_Sindicato.BackColor = System.Drawing.Color.Gainsboro
        Me.txtCNPJ_Sindicato.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCNPJ_Sindicato.Location = New System.Drawing.Point(376, 37)
        Me.txtCNPJ_Sindicato.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtCNPJ_Sindicato.Name = "txtCNPJ_Sindicato"
        Me.txtCNPJ_Sindicato.Size = New System.Drawing.Size(163, 21)
        Me.txtCNPJ_Sindicato.TabIndex = 55
        Me.txtCNPJ_Sindicato.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtCNPJ_Sindicato.Visible = False
        '
        'lblCNPJ_Sindicato
        '
        Me.lblCNPJ_Sindicato.AutoSize = True
        Me.lblCNPJ_Sindicato.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCNPJ_Sindicato.Location = New System.Drawing.Point(376, 21)
        Me.lblCNPJ_Sindicato.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblCNPJ_Sindicato.Name = "lblCNPJ_Sindicato"
        Me.lblCNPJ_Sindicato.Size = New System.Drawing.Size(110, 13)
        Me.lblCNPJ_Sindicato.TabIndex = 54
        Me.lblCNPJ_Sindicato.Text = "CNPJ do Sindicato"
        Me.lblCNPJ_Sindicato.Visible = False
        '
        'txtDataConciliacao
        '
        Me.txtDataConciliacao.BackColor = System.Drawing.Color.Gainsboro
        Me.txtDataConciliacao.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataConciliacao.Location = New System.Drawing.Point(202, 37)
        Me.txtDataConciliacao.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtDataConciliacao.MaxLength = 10
        Me.txtDataConciliacao.Name = "txtDataConciliacao"
        Me.txtDataConciliacao.Size = New System.Drawing.Size(143, 21)
        Me.txtDataConciliacao.TabIndex = 51
        Me.txtDataConciliacao.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblDataConciliacao
        '
        Me.lblDataConciliacao.AutoSize = True
        Me.lblDataConciliacao.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataConciliacao.Location = New System.Drawing.Point(200, 21)
        Me.lblDataConciliacao.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblDataConciliacao.Name = "lblDataConciliacao"
        Me.lblDataConciliacao.Size = New System.Drawing.Size(121, 13)
        Me.lblDataConciliacao.TabIndex = 50
        Me.lblDataConciliacao.Text = "Data da Conciliação"
        '
        'txtEmpresaAnterior_CNPJ
        '
        Me.txtEmpresaAnterior_CNPJ.BackColor = System.Drawing.Color.Gainsboro
        Me.txtEmpresaAnterior_CNPJ.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmpresaAnterior_CNPJ.Location = New System.Drawing.Point(78, 35)
        Me.txtEmpresaAnterior_CNPJ.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtEmpresaAnterior_CNPJ.MaxLength = 14
        Me.txtEmpresaAnterior_CNPJ.Name = "txtEmpresaAnterior_CNPJ"
        Me.txtEmpresaAnterior_CNPJ.Size = New System.Drawing.Size(120, 21)
        Me.txtEmpresaAnterior_CNPJ.TabIndex = 64
        Me.txtEmpresaAnterior_CNPJ.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblEmpresaAnterior_Matricula
        '
        Me.lblEmpresaAnterior_Matricula.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmpresaAnterior_Matricula.Location = New System.Drawing.Point(208, 17)
        Me.lblEmpresaAnterior_Matricula.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblEmpresaAnterior_Matricula.Name = "lblEmpresaAnterior_Matricula"
        Me.lblEmpresaAnterior_Matricula.Size = New System.Drawing.Size(100, 13)
        Me.lblEmpresaAnterior_Matricula.TabIndex = 65
        Me.lblEmpresaAnterior_Matricula.Text = "Matric. Anterior"
        '
        'gbA_Remuneracao
        '
        Me.gbA_Remuneracao.Controls.Add(Me.cmdFim1)
        Me.gbA_Remuneracao.Controls.Add(Me.ListValores)
        Me.gbA_Remuneracao.Controls.Add(Me.gb9_Categoria721)
        Me.gbA_Remuneracao.Controls.Add(Me.lblFormaPagto2)
        Me.gbA_Remuneracao.Controls.Add(Me.lblFormaPagto1)
        Me.gbA_Remuneracao.Controls.Add(Me.txtSalarioBase)
        Me.gbA_Remuneracao.Controls.Add(Me.lblSalarioBase)
        Me.gbA_Remuneracao.Controls.Add(Me.txtDtRemuneracao)
        Me.gbA_Remuneracao.Controls.Add(Me.lblDtRemuneracao)
        Me.gbA_Remuneracao.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbA_Remuneracao.Location = New System.Drawing.Point(399, 703)
        Me.gbA_Remuneracao.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.gbA_Remuneracao.Name = "gbA_Remuneracao"
        Me.gbA_Remuneracao.Padding = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.gbA_Remuneracao.Size = New System.Drawing.Size(308, 206)
        Me.gbA_Remuneracao.TabIndex = 59
        Me.gbA_Remuneracao.TabStop = False
        Me.gbA_Remuneracao.Text = "A- Remuneração Mes a Mes"
        Me.gbA_Remuneracao.Visible = False
        '
        'cmdFim1
        '
        Me.cmdFim1.BackColor = System.Drawing.Color.White
        Me.cmdFim1.Location = New System.Drawing.Point(9, 169)
        Me.cmdFim1.Name = "cmdFim1"
        Me.cmdFim1.Size = New System.Drawing.Size(284, 24)
        Me.cmdFim1.TabIndex = 74
        Me.cmdFim1.Text = "Fim das Informações sobre Remunerações"
        Me.cmdFim1.UseVisualStyleBackColor = False
        '
        'ListValores
        '
        Me.ListValores.FormattingEnabled = True
        Me.ListValores.Location = New System.Drawing.Point(8, 66)
        Me.ListValores.Name = "ListValores"
        Me.ListValores.Size = New System.Drawing.Size(285, 95)
        Me.ListValores.TabIndex = 73
        '
        'gb9_Categoria721
        '
        Me.gb9_Categoria721.Controls.Add(Me.lblDiretor_MotivoDesligamento)
        Me.gb9_Categoria721.Controls.Add(Me.txtDiretor_DataTermino)
        Me.gb9_Categoria721.Controls.Add(Me.lblDiretor_DataTermino)
        Me.gb9_Categoria721.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb9_Categoria721.Location = New System.Drawing.Point(7, 101)
        Me.gb9_Categoria721.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.gb9_Categoria721.Name = "gb9_Categoria721"
        Me.gb9_Categoria721.Padding = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.gb9_Categoria721.Size = New System.Drawing.Size(207, 82)
        Me.gb9_Categoria721.TabIndex = 63
        Me.gb9_Categoria721.TabStop = False
        Me.gb9_Categoria721.Text = "9= Se for Diretor Categoria 721"
        Me.gb9_Categoria721.Visible = False
        '
        'lblDiretor_MotivoDesligamento
        '
        Me.lblDiretor_MotivoDesligamento.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblDiretor_MotivoDesligamento.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDiretor_MotivoDesligamento.Location = New System.Drawing.Point(8, 47)
        Me.lblDiretor_MotivoDesligamento.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblDiretor_MotivoDesligamento.Name = "lblDiretor_MotivoDesligamento"
        Me.lblDiretor_MotivoDesligamento.Size = New System.Drawing.Size(186, 21)
        Me.lblDiretor_MotivoDesligamento.TabIndex = 74
        Me.lblDiretor_MotivoDesligamento.Text = "Clique Para Informar o Motivo"
        Me.lblDiretor_MotivoDesligamento.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDiretor_DataTermino
        '
        Me.txtDiretor_DataTermino.BackColor = System.Drawing.Color.Gainsboro
        Me.txtDiretor_DataTermino.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDiretor_DataTermino.Location = New System.Drawing.Point(114, 18)
        Me.txtDiretor_DataTermino.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtDiretor_DataTermino.MaxLength = 10
        Me.txtDiretor_DataTermino.Name = "txtDiretor_DataTermino"
        Me.txtDiretor_DataTermino.Size = New System.Drawing.Size(80, 21)
        Me.txtDiretor_DataTermino.TabIndex = 66
        Me.txtDiretor_DataTermino.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblDiretor_DataTermino
        '
        Me.lblDiretor_DataTermino.AutoSize = True
        Me.lblDiretor_DataTermino.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDiretor_DataTermino.Location = New System.Drawing.Point(10, 21)
        Me.lblDiretor_DataTermino.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblDiretor_DataTermino.Name = "lblDiretor_DataTermino"
        Me.lblDiretor_DataTermino.Size = New System.Drawing.Size(85, 13)
        Me.lblDiretor_DataTermino.TabIndex = 65
        Me.lblDiretor_DataTermino.Text = "Data Término"
        '
        'lblFormaPagto2
        '
        Me.lblFormaPagto2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblFormaPagto2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormaPagto2.Location = New System.Drawing.Point(206, 34)
        Me.lblFormaPagto2.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblFormaPagto2.Name = "lblFormaPagto2"
        Me.lblFormaPagto2.Size = New System.Drawing.Size(87, 21)
        Me.lblFormaPagto2.TabIndex = 60
        Me.lblFormaPagto2.Text = "5 - por MÊS"
        Me.lblFormaPagto2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFormaPagto1
        '
        Me.lblFormaPagto1.AutoSize = True
        Me.lblFormaPagto1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormaPagto1.Location = New System.Drawing.Point(208, 17)
        Me.lblFormaPagto1.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblFormaPagto1.Name = "lblFormaPagto1"
        Me.lblFormaPagto1.Size = New System.Drawing.Size(85, 13)
        Me.lblFormaPagto1.TabIndex = 64
        Me.lblFormaPagto1.Text = "Forma Pagto?"
        '
        'txtSalarioBase
        '
        Me.txtSalarioBase.BackColor = System.Drawing.Color.Gainsboro
        Me.txtSalarioBase.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSalarioBase.Location = New System.Drawing.Point(104, 35)
        Me.txtSalarioBase.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtSalarioBase.MaxLength = 10
        Me.txtSalarioBase.Name = "txtSalarioBase"
        Me.txtSalarioBase.Size = New System.Drawing.Size(92, 21)
        Me.txtSalarioBase.TabIndex = 63
        Me.txtSalarioBase.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblSalarioBase
        '
        Me.lblSalarioBase.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSalarioBase.Location = New System.Drawing.Point(86, 22)
        Me.lblSalarioBase.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblSalarioBase.Name = "lblSalarioBase"
        Me.lblSalarioBase.Size = New System.Drawing.Size(134, 13)
        Me.lblSalarioBase.TabIndex = 62
        Me.lblSalarioBase.Text = "Salário Base"
        Me.lblSalarioBase.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtDtRemuneracao
        '
        Me.txtDtRemuneracao.BackColor = System.Drawing.Color.Gainsboro
        Me.txtDtRemuneracao.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDtRemuneracao.Location = New System.Drawing.Point(8, 36)
        Me.txtDtRemuneracao.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtDtRemuneracao.MaxLength = 10
        Me.txtDtRemuneracao.Name = "txtDtRemuneracao"
        Me.txtDtRemuneracao.Size = New System.Drawing.Size(86, 21)
        Me.txtDtRemuneracao.TabIndex = 61
        Me.txtDtRemuneracao.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblDtRemuneracao
        '
        Me.lblDtRemuneracao.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDtRemuneracao.Location = New System.Drawing.Point(8, 20)
        Me.lblDtRemuneracao.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblDtRemuneracao.Name = "lblDtRemuneracao"
        Me.lblDtRemuneracao.Size = New System.Drawing.Size(86, 13)
        Me.lblDtRemuneracao.TabIndex = 60
        Me.lblDtRemuneracao.Text = "Mes / Ano"
        Me.lblDtRemuneracao.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gb_Origem
        '
        Me.gb_Origem.Controls.Add(Me.chkOrigem2)
        Me.gb_Origem.Controls.Add(Me.chkOrigem1)
        Me.gb_Origem.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb_Origem.Location = New System.Drawing.Point(16, 50)
        Me.gb_Origem.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.gb_Origem.Name = "gb_Origem"
        Me.gb_Origem.Padding = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.gb_Origem.Size = New System.Drawing.Size(218, 76)
        Me.gb_Origem.TabIndex = 46
        Me.gb_Origem.TabStop = False
        Me.gb_Origem.Text = "Origem do Processo"
        '
        'chkOrigem2
        '
        Me.chkOrigem2.AutoSize = True
        Me.chkOrigem2.Location = New System.Drawing.Point(8, 42)
        Me.chkOrigem2.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.chkOrigem2.Name = "chkOrigem2"
        Me.chkOrigem2.Size = New System.Drawing.Size(195, 17)
        Me.chkOrigem2.TabIndex = 48
        Me.chkOrigem2.Text = "2 - Demanda CCP ou NINTER"
        Me.chkOrigem2.UseVisualStyleBackColor = True
        '
        'chkOrigem1
        '
        Me.chkOrigem1.AutoSize = True
        Me.chkOrigem1.Checked = True
        Me.chkOrigem1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkOrigem1.Location = New System.Drawing.Point(8, 19)
        Me.chkOrigem1.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.chkOrigem1.Name = "chkOrigem1"
        Me.chkOrigem1.Size = New System.Drawing.Size(142, 17)
        Me.chkOrigem1.TabIndex = 47
        Me.chkOrigem1.Text = "1 - Processo Judicial"
        Me.chkOrigem1.UseVisualStyleBackColor = True
        '
        'lblNumProcesso
        '
        Me.lblNumProcesso.AutoSize = True
        Me.lblNumProcesso.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumProcesso.Location = New System.Drawing.Point(8, 27)
        Me.lblNumProcesso.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblNumProcesso.Name = "lblNumProcesso"
        Me.lblNumProcesso.Size = New System.Drawing.Size(125, 13)
        Me.lblNumProcesso.TabIndex = 47
        Me.lblNumProcesso.Text = "Número do Processo"
        '
        'txtNumProcesso
        '
        Me.txtNumProcesso.BackColor = System.Drawing.Color.Gainsboro
        Me.txtNumProcesso.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumProcesso.Location = New System.Drawing.Point(8, 43)
        Me.txtNumProcesso.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtNumProcesso.MaxLength = 20
        Me.txtNumProcesso.Name = "txtNumProcesso"
        Me.txtNumProcesso.Size = New System.Drawing.Size(214, 21)
        Me.txtNumProcesso.TabIndex = 48
        Me.txtNumProcesso.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'gb2_INFO
        '
        Me.gb2_INFO.Controls.Add(Me.txtVaraID)
        Me.gb2_INFO.Controls.Add(Me.txtNumProcesso)
        Me.gb2_INFO.Controls.Add(Me.txtCodMunic)
        Me.gb2_INFO.Controls.Add(Me.lblNumProcesso)
        Me.gb2_INFO.Controls.Add(Me.lblVaraID)
        Me.gb2_INFO.Controls.Add(Me.lblCodMunic)
        Me.gb2_INFO.Controls.Add(Me.txtVaraUF)
        Me.gb2_INFO.Controls.Add(Me.lblVaraUF)
        Me.gb2_INFO.Controls.Add(Me.txtDtSentenca)
        Me.gb2_INFO.Controls.Add(Me.lblDtSentenca)
        Me.gb2_INFO.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb2_INFO.Location = New System.Drawing.Point(244, 50)
        Me.gb2_INFO.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.gb2_INFO.Name = "gb2_INFO"
        Me.gb2_INFO.Padding = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.gb2_INFO.Size = New System.Drawing.Size(653, 76)
        Me.gb2_INFO.TabIndex = 49
        Me.gb2_INFO.TabStop = False
        Me.gb2_INFO.Text = "Informações do Processo"
        '
        'txtVaraID
        '
        Me.txtVaraID.BackColor = System.Drawing.Color.Gainsboro
        Me.txtVaraID.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVaraID.Location = New System.Drawing.Point(563, 44)
        Me.txtVaraID.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtVaraID.MaxLength = 4
        Me.txtVaraID.Name = "txtVaraID"
        Me.txtVaraID.Size = New System.Drawing.Size(77, 21)
        Me.txtVaraID.TabIndex = 55
        Me.txtVaraID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCodMunic
        '
        Me.txtCodMunic.BackColor = System.Drawing.Color.Gainsboro
        Me.txtCodMunic.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodMunic.Location = New System.Drawing.Point(432, 44)
        Me.txtCodMunic.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtCodMunic.Name = "txtCodMunic"
        Me.txtCodMunic.Size = New System.Drawing.Size(121, 21)
        Me.txtCodMunic.TabIndex = 55
        Me.txtCodMunic.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblVaraID
        '
        Me.lblVaraID.AutoSize = True
        Me.lblVaraID.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVaraID.Location = New System.Drawing.Point(563, 28)
        Me.lblVaraID.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblVaraID.Name = "lblVaraID"
        Me.lblVaraID.Size = New System.Drawing.Size(69, 13)
        Me.lblVaraID.TabIndex = 54
        Me.lblVaraID.Text = "ID da Vara"
        '
        'lblCodMunic
        '
        Me.lblCodMunic.AutoSize = True
        Me.lblCodMunic.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCodMunic.Location = New System.Drawing.Point(432, 28)
        Me.lblCodMunic.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblCodMunic.Name = "lblCodMunic"
        Me.lblCodMunic.Size = New System.Drawing.Size(91, 13)
        Me.lblCodMunic.TabIndex = 54
        Me.lblCodMunic.Text = "Código Cidade"
        '
        'txtVaraUF
        '
        Me.txtVaraUF.BackColor = System.Drawing.Color.Gainsboro
        Me.txtVaraUF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVaraUF.Location = New System.Drawing.Point(355, 44)
        Me.txtVaraUF.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtVaraUF.MaxLength = 2
        Me.txtVaraUF.Name = "txtVaraUF"
        Me.txtVaraUF.Size = New System.Drawing.Size(67, 21)
        Me.txtVaraUF.TabIndex = 53
        Me.txtVaraUF.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblVaraUF
        '
        Me.lblVaraUF.AutoSize = True
        Me.lblVaraUF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVaraUF.Location = New System.Drawing.Point(355, 28)
        Me.lblVaraUF.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblVaraUF.Name = "lblVaraUF"
        Me.lblVaraUF.Size = New System.Drawing.Size(51, 13)
        Me.lblVaraUF.TabIndex = 52
        Me.lblVaraUF.Text = "UF Vara"
        '
        'txtDtSentenca
        '
        Me.txtDtSentenca.BackColor = System.Drawing.Color.Gainsboro
        Me.txtDtSentenca.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDtSentenca.Location = New System.Drawing.Point(232, 44)
        Me.txtDtSentenca.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtDtSentenca.MaxLength = 10
        Me.txtDtSentenca.Name = "txtDtSentenca"
        Me.txtDtSentenca.Size = New System.Drawing.Size(113, 21)
        Me.txtDtSentenca.TabIndex = 51
        Me.txtDtSentenca.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblDtSentenca
        '
        Me.lblDtSentenca.AutoSize = True
        Me.lblDtSentenca.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDtSentenca.Location = New System.Drawing.Point(232, 28)
        Me.lblDtSentenca.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblDtSentenca.Name = "lblDtSentenca"
        Me.lblDtSentenca.Size = New System.Drawing.Size(109, 13)
        Me.lblDtSentenca.TabIndex = 50
        Me.lblDtSentenca.Text = "Data da Sentença"
        '
        'lblFuncionario
        '
        Me.lblFuncionario.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblFuncionario.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFuncionario.Location = New System.Drawing.Point(21, 9)
        Me.lblFuncionario.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblFuncionario.Name = "lblFuncionario"
        Me.lblFuncionario.Size = New System.Drawing.Size(683, 21)
        Me.lblFuncionario.TabIndex = 50
        Me.lblFuncionario.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkDependentes
        '
        Me.chkDependentes.AutoSize = True
        Me.chkDependentes.Location = New System.Drawing.Point(713, 5)
        Me.chkDependentes.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.chkDependentes.Name = "chkDependentes"
        Me.chkDependentes.Size = New System.Drawing.Size(174, 17)
        Me.chkDependentes.TabIndex = 51
        Me.chkDependentes.Text = "Informar Dependente?"
        Me.chkDependentes.UseVisualStyleBackColor = True
        '
        'ListDependentes
        '
        Me.ListDependentes.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ListDependentes.HideSelection = False
        Me.ListDependentes.Location = New System.Drawing.Point(713, 28)
        Me.ListDependentes.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.ListDependentes.Name = "ListDependentes"
        Me.ListDependentes.Size = New System.Drawing.Size(292, 17)
        Me.ListDependentes.TabIndex = 52
        Me.ListDependentes.UseCompatibleStateImageBehavior = False
        Me.ListDependentes.Visible = False
        '
        'gb3_Contrato_INFO
        '
        Me.gb3_Contrato_INFO.Controls.Add(Me.cmdTipoContrato_Alterar)
        Me.gb3_Contrato_INFO.Controls.Add(Me.lblTipoContrato2)
        Me.gb3_Contrato_INFO.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb3_Contrato_INFO.Location = New System.Drawing.Point(16, 133)
        Me.gb3_Contrato_INFO.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.gb3_Contrato_INFO.Name = "gb3_Contrato_INFO"
        Me.gb3_Contrato_INFO.Padding = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.gb3_Contrato_INFO.Size = New System.Drawing.Size(990, 51)
        Me.gb3_Contrato_INFO.TabIndex = 54
        Me.gb3_Contrato_INFO.TabStop = False
        Me.gb3_Contrato_INFO.Text = "Infomações do Contrato:   Tipo Contrato no Processo"
        '
        'cmdTipoContrato_Alterar
        '
        Me.cmdTipoContrato_Alterar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTipoContrato_Alterar.Location = New System.Drawing.Point(869, 16)
        Me.cmdTipoContrato_Alterar.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.cmdTipoContrato_Alterar.Name = "cmdTipoContrato_Alterar"
        Me.cmdTipoContrato_Alterar.Size = New System.Drawing.Size(113, 22)
        Me.cmdTipoContrato_Alterar.TabIndex = 53
        Me.cmdTipoContrato_Alterar.Text = "<<-- ALTERAR"
        Me.cmdTipoContrato_Alterar.UseVisualStyleBackColor = True
        '
        'lblTipoContrato2
        '
        Me.lblTipoContrato2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTipoContrato2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTipoContrato2.Location = New System.Drawing.Point(9, 17)
        Me.lblTipoContrato2.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblTipoContrato2.Name = "lblTipoContrato2"
        Me.lblTipoContrato2.Size = New System.Drawing.Size(827, 21)
        Me.lblTipoContrato2.TabIndex = 51
        Me.lblTipoContrato2.Text = "1 = Trabalhador com vínculo formalizado SEM alteração nas Datas de Admissão e de " &
    "Desligamento"
        Me.lblTipoContrato2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkIND_eSocial
        '
        Me.chkIND_eSocial.AutoSize = True
        Me.chkIND_eSocial.Checked = True
        Me.chkIND_eSocial.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIND_eSocial.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIND_eSocial.Location = New System.Drawing.Point(6, 20)
        Me.chkIND_eSocial.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.chkIND_eSocial.Name = "chkIND_eSocial"
        Me.chkIND_eSocial.Size = New System.Drawing.Size(344, 17)
        Me.chkIND_eSocial.TabIndex = 54
        Me.chkIND_eSocial.Text = "&1- Confirme se Foi enviado s2200 ou s2300 no eSocial?"
        Me.chkIND_eSocial.UseVisualStyleBackColor = True
        '
        'chkIND_Reintegra
        '
        Me.chkIND_Reintegra.AutoSize = True
        Me.chkIND_Reintegra.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIND_Reintegra.Location = New System.Drawing.Point(6, 38)
        Me.chkIND_Reintegra.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.chkIND_Reintegra.Name = "chkIND_Reintegra"
        Me.chkIND_Reintegra.Size = New System.Drawing.Size(172, 17)
        Me.chkIND_Reintegra.TabIndex = 55
        Me.chkIND_Reintegra.Text = "&2- Foi uma Reintegração?"
        Me.chkIND_Reintegra.UseVisualStyleBackColor = True
        '
        'chkIND_Categoria
        '
        Me.chkIND_Categoria.AutoSize = True
        Me.chkIND_Categoria.Enabled = False
        Me.chkIND_Categoria.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIND_Categoria.Location = New System.Drawing.Point(6, 56)
        Me.chkIND_Categoria.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.chkIND_Categoria.Name = "chkIND_Categoria"
        Me.chkIND_Categoria.Size = New System.Drawing.Size(332, 17)
        Me.chkIND_Categoria.TabIndex = 56
        Me.chkIND_Categoria.Text = "&3- Houve Reconhecimento de Mudança de Categoria?"
        Me.chkIND_Categoria.UseVisualStyleBackColor = True
        '
        'chkIND_Nat_Atividade
        '
        Me.chkIND_Nat_Atividade.AutoSize = True
        Me.chkIND_Nat_Atividade.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIND_Nat_Atividade.Location = New System.Drawing.Point(6, 74)
        Me.chkIND_Nat_Atividade.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.chkIND_Nat_Atividade.Name = "chkIND_Nat_Atividade"
        Me.chkIND_Nat_Atividade.Size = New System.Drawing.Size(330, 17)
        Me.chkIND_Nat_Atividade.TabIndex = 57
        Me.chkIND_Nat_Atividade.Text = "4- Houve Reconhecimento de Natureza da Atividade?"
        Me.chkIND_Nat_Atividade.UseVisualStyleBackColor = True
        '
        'gb4_Motivos
        '
        Me.gb4_Motivos.Controls.Add(Me.chkIND_Remuneracao)
        Me.gb4_Motivos.Controls.Add(Me.chkIND_Categoria721)
        Me.gb4_Motivos.Controls.Add(Me.chkIND_Periodos_NAO_eSocial)
        Me.gb4_Motivos.Controls.Add(Me.chkIND_UnicidadeContratual)
        Me.gb4_Motivos.Controls.Add(Me.chkTransferencia_Empresas)
        Me.gb4_Motivos.Controls.Add(Me.chkIND_MotivoRescisao)
        Me.gb4_Motivos.Controls.Add(Me.chkIND_Nat_Atividade)
        Me.gb4_Motivos.Controls.Add(Me.chkIND_eSocial)
        Me.gb4_Motivos.Controls.Add(Me.chkIND_Reintegra)
        Me.gb4_Motivos.Controls.Add(Me.chkIND_Categoria)
        Me.gb4_Motivos.Enabled = False
        Me.gb4_Motivos.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb4_Motivos.Location = New System.Drawing.Point(423, 191)
        Me.gb4_Motivos.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.gb4_Motivos.Name = "gb4_Motivos"
        Me.gb4_Motivos.Padding = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.gb4_Motivos.Size = New System.Drawing.Size(461, 202)
        Me.gb4_Motivos.TabIndex = 58
        Me.gb4_Motivos.TabStop = False
        Me.gb4_Motivos.Text = "Motivos e Reconhecimentos"
        '
        'chkIND_Remuneracao
        '
        Me.chkIND_Remuneracao.AutoSize = True
        Me.chkIND_Remuneracao.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIND_Remuneracao.Location = New System.Drawing.Point(6, 182)
        Me.chkIND_Remuneracao.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.chkIND_Remuneracao.Name = "chkIND_Remuneracao"
        Me.chkIND_Remuneracao.Size = New System.Drawing.Size(185, 17)
        Me.chkIND_Remuneracao.TabIndex = 62
        Me.chkIND_Remuneracao.Text = "&A- Remuneração Mes a Mes"
        Me.chkIND_Remuneracao.UseVisualStyleBackColor = True
        Me.chkIND_Remuneracao.Visible = False
        '
        'chkIND_Categoria721
        '
        Me.chkIND_Categoria721.AutoSize = True
        Me.chkIND_Categoria721.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIND_Categoria721.Location = New System.Drawing.Point(6, 164)
        Me.chkIND_Categoria721.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.chkIND_Categoria721.Name = "chkIND_Categoria721"
        Me.chkIND_Categoria721.Size = New System.Drawing.Size(274, 17)
        Me.chkIND_Categoria721.TabIndex = 61
        Me.chkIND_Categoria721.Text = "&9- Informação se for Diretor Categoria 721"
        Me.chkIND_Categoria721.UseVisualStyleBackColor = True
        '
        'chkIND_Periodos_NAO_eSocial
        '
        Me.chkIND_Periodos_NAO_eSocial.AutoSize = True
        Me.chkIND_Periodos_NAO_eSocial.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIND_Periodos_NAO_eSocial.Location = New System.Drawing.Point(6, 146)
        Me.chkIND_Periodos_NAO_eSocial.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.chkIND_Periodos_NAO_eSocial.Name = "chkIND_Periodos_NAO_eSocial"
        Me.chkIND_Periodos_NAO_eSocial.Size = New System.Drawing.Size(251, 17)
        Me.chkIND_Periodos_NAO_eSocial.TabIndex = 60
        Me.chkIND_Periodos_NAO_eSocial.Text = "&8- Períodos NÃO informados no eSocial"
        Me.chkIND_Periodos_NAO_eSocial.UseVisualStyleBackColor = True
        '
        'chkIND_UnicidadeContratual
        '
        Me.chkIND_UnicidadeContratual.AutoSize = True
        Me.chkIND_UnicidadeContratual.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIND_UnicidadeContratual.Location = New System.Drawing.Point(6, 110)
        Me.chkIND_UnicidadeContratual.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.chkIND_UnicidadeContratual.Name = "chkIND_UnicidadeContratual"
        Me.chkIND_UnicidadeContratual.Size = New System.Drawing.Size(327, 17)
        Me.chkIND_UnicidadeContratual.TabIndex = 59
        Me.chkIND_UnicidadeContratual.Text = "&6- Houve Reconhecimento de Unicidade Contratual? "
        Me.chkIND_UnicidadeContratual.UseVisualStyleBackColor = True
        '
        'chkTransferencia_Empresas
        '
        Me.chkTransferencia_Empresas.AutoSize = True
        Me.chkTransferencia_Empresas.Enabled = False
        Me.chkTransferencia_Empresas.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTransferencia_Empresas.Location = New System.Drawing.Point(6, 128)
        Me.chkTransferencia_Empresas.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.chkTransferencia_Empresas.Name = "chkTransferencia_Empresas"
        Me.chkTransferencia_Empresas.Size = New System.Drawing.Size(332, 17)
        Me.chkTransferencia_Empresas.TabIndex = 55
        Me.chkTransferencia_Empresas.Text = "&7- Houve Sucessão de Vínculos entre Empregadores?"
        Me.chkTransferencia_Empresas.UseVisualStyleBackColor = True
        '
        'chkIND_MotivoRescisao
        '
        Me.chkIND_MotivoRescisao.AutoSize = True
        Me.chkIND_MotivoRescisao.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIND_MotivoRescisao.Location = New System.Drawing.Point(6, 92)
        Me.chkIND_MotivoRescisao.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.chkIND_MotivoRescisao.Name = "chkIND_MotivoRescisao"
        Me.chkIND_MotivoRescisao.Size = New System.Drawing.Size(367, 17)
        Me.chkIND_MotivoRescisao.TabIndex = 58
        Me.chkIND_MotivoRescisao.Text = "&5- Houve Reconhecimento de Mudança Motivo da Rescisão?"
        Me.chkIND_MotivoRescisao.UseVisualStyleBackColor = True
        '
        'gb12_Informacoes_Periodo_e_Valores
        '
        Me.gb12_Informacoes_Periodo_e_Valores.Controls.Add(Me.cmdDetalhe)
        Me.gb12_Informacoes_Periodo_e_Valores.Controls.Add(Me.txtTotal_AvisoPrevio13)
        Me.gb12_Informacoes_Periodo_e_Valores.Controls.Add(Me.lblTotal_AvisoPrevio13)
        Me.gb12_Informacoes_Periodo_e_Valores.Controls.Add(Me.txtTotal_AvisoPrevio)
        Me.gb12_Informacoes_Periodo_e_Valores.Controls.Add(Me.lblTotal_AvisoPrevio)
        Me.gb12_Informacoes_Periodo_e_Valores.Controls.Add(Me.txtTotal_vrIndenizatoria)
        Me.gb12_Informacoes_Periodo_e_Valores.Controls.Add(Me.txtTotal_vrRemuneratoria)
        Me.gb12_Informacoes_Periodo_e_Valores.Controls.Add(Me.lblTotal_vrIndenizatoria)
        Me.gb12_Informacoes_Periodo_e_Valores.Controls.Add(Me.lblTotal_vrRemuneratoria)
        Me.gb12_Informacoes_Periodo_e_Valores.Controls.Add(Me.txtMesAnoF)
        Me.gb12_Informacoes_Periodo_e_Valores.Controls.Add(Me.lblMesAnoF)
        Me.gb12_Informacoes_Periodo_e_Valores.Controls.Add(Me.txtMesAnoI)
        Me.gb12_Informacoes_Periodo_e_Valores.Controls.Add(Me.lblMesAnoI)
        Me.gb12_Informacoes_Periodo_e_Valores.Location = New System.Drawing.Point(16, 190)
        Me.gb12_Informacoes_Periodo_e_Valores.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.gb12_Informacoes_Periodo_e_Valores.Name = "gb12_Informacoes_Periodo_e_Valores"
        Me.gb12_Informacoes_Periodo_e_Valores.Padding = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.gb12_Informacoes_Periodo_e_Valores.Size = New System.Drawing.Size(400, 190)
        Me.gb12_Informacoes_Periodo_e_Valores.TabIndex = 66
        Me.gb12_Informacoes_Periodo_e_Valores.TabStop = False
        Me.gb12_Informacoes_Periodo_e_Valores.Text = "Período e Valores Totais deste Processo"
        '
        'cmdDetalhe
        '
        Me.cmdDetalhe.BackColor = System.Drawing.Color.White
        Me.cmdDetalhe.Location = New System.Drawing.Point(209, 37)
        Me.cmdDetalhe.Name = "cmdDetalhe"
        Me.cmdDetalhe.Size = New System.Drawing.Size(174, 25)
        Me.cmdDetalhe.TabIndex = 68
        Me.cmdDetalhe.Text = "Começar &Detalhamento"
        Me.cmdDetalhe.UseVisualStyleBackColor = False
        '
        'txtTotal_AvisoPrevio13
        '
        Me.txtTotal_AvisoPrevio13.BackColor = System.Drawing.Color.Gainsboro
        Me.txtTotal_AvisoPrevio13.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotal_AvisoPrevio13.Location = New System.Drawing.Point(281, 128)
        Me.txtTotal_AvisoPrevio13.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtTotal_AvisoPrevio13.MaxLength = 10
        Me.txtTotal_AvisoPrevio13.Name = "txtTotal_AvisoPrevio13"
        Me.txtTotal_AvisoPrevio13.Size = New System.Drawing.Size(100, 21)
        Me.txtTotal_AvisoPrevio13.TabIndex = 62
        Me.txtTotal_AvisoPrevio13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTotal_AvisoPrevio13
        '
        Me.lblTotal_AvisoPrevio13.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal_AvisoPrevio13.Location = New System.Drawing.Point(8, 130)
        Me.lblTotal_AvisoPrevio13.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblTotal_AvisoPrevio13.Name = "lblTotal_AvisoPrevio13"
        Me.lblTotal_AvisoPrevio13.Size = New System.Drawing.Size(271, 13)
        Me.lblTotal_AvisoPrevio13.TabIndex = 61
        Me.lblTotal_AvisoPrevio13.Text = "Valor da Projeção do Av Previo sobre 13.Sal:"
        Me.lblTotal_AvisoPrevio13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTotal_AvisoPrevio
        '
        Me.txtTotal_AvisoPrevio.BackColor = System.Drawing.Color.Gainsboro
        Me.txtTotal_AvisoPrevio.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotal_AvisoPrevio.Location = New System.Drawing.Point(282, 98)
        Me.txtTotal_AvisoPrevio.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtTotal_AvisoPrevio.MaxLength = 10
        Me.txtTotal_AvisoPrevio.Name = "txtTotal_AvisoPrevio"
        Me.txtTotal_AvisoPrevio.Size = New System.Drawing.Size(100, 21)
        Me.txtTotal_AvisoPrevio.TabIndex = 60
        Me.txtTotal_AvisoPrevio.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTotal_AvisoPrevio
        '
        Me.lblTotal_AvisoPrevio.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal_AvisoPrevio.Location = New System.Drawing.Point(8, 100)
        Me.lblTotal_AvisoPrevio.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblTotal_AvisoPrevio.Name = "lblTotal_AvisoPrevio"
        Me.lblTotal_AvisoPrevio.Size = New System.Drawing.Size(264, 13)
        Me.lblTotal_AvisoPrevio.TabIndex = 59
        Me.lblTotal_AvisoPrevio.Text = "Valor Total do Aviso Prévio Indenizado:"
        Me.lblTotal_AvisoPrevio.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTotal_vrIndenizatoria
        '
        Me.txtTotal_vrIndenizatoria.BackColor = System.Drawing.Color.Gainsboro
        Me.txtTotal_vrIndenizatoria.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotal_vrIndenizatoria.Location = New System.Drawing.Point(281, 158)
        Me.txtTotal_vrIndenizatoria.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtTotal_vrIndenizatoria.MaxLength = 10
        Me.txtTotal_vrIndenizatoria.Name = "txtTotal_vrIndenizatoria"
        Me.txtTotal_vrIndenizatoria.Size = New System.Drawing.Size(100, 21)
        Me.txtTotal_vrIndenizatoria.TabIndex = 64
        Me.txtTotal_vrIndenizatoria.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTotal_vrRemuneratoria
        '
        Me.txtTotal_vrRemuneratoria.BackColor = System.Drawing.Color.Gainsboro
        Me.txtTotal_vrRemuneratoria.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotal_vrRemuneratoria.Location = New System.Drawing.Point(282, 68)
        Me.txtTotal_vrRemuneratoria.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtTotal_vrRemuneratoria.MaxLength = 10
        Me.txtTotal_vrRemuneratoria.Name = "txtTotal_vrRemuneratoria"
        Me.txtTotal_vrRemuneratoria.Size = New System.Drawing.Size(100, 21)
        Me.txtTotal_vrRemuneratoria.TabIndex = 58
        Me.txtTotal_vrRemuneratoria.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTotal_vrIndenizatoria
        '
        Me.lblTotal_vrIndenizatoria.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal_vrIndenizatoria.Location = New System.Drawing.Point(8, 160)
        Me.lblTotal_vrIndenizatoria.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblTotal_vrIndenizatoria.Name = "lblTotal_vrIndenizatoria"
        Me.lblTotal_vrIndenizatoria.Size = New System.Drawing.Size(271, 13)
        Me.lblTotal_vrIndenizatoria.TabIndex = 63
        Me.lblTotal_vrIndenizatoria.Text = "Valor Total de Outras Verbas Indenizatórias"
        Me.lblTotal_vrIndenizatoria.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTotal_vrRemuneratoria
        '
        Me.lblTotal_vrRemuneratoria.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal_vrRemuneratoria.Location = New System.Drawing.Point(8, 70)
        Me.lblTotal_vrRemuneratoria.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblTotal_vrRemuneratoria.Name = "lblTotal_vrRemuneratoria"
        Me.lblTotal_vrRemuneratoria.Size = New System.Drawing.Size(264, 13)
        Me.lblTotal_vrRemuneratoria.TabIndex = 57
        Me.lblTotal_vrRemuneratoria.Text = "Valor Total das Verbas Remuneratórias:"
        Me.lblTotal_vrRemuneratoria.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMesAnoF
        '
        Me.txtMesAnoF.BackColor = System.Drawing.Color.Gainsboro
        Me.txtMesAnoF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMesAnoF.Location = New System.Drawing.Point(113, 40)
        Me.txtMesAnoF.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtMesAnoF.MaxLength = 10
        Me.txtMesAnoF.Name = "txtMesAnoF"
        Me.txtMesAnoF.Size = New System.Drawing.Size(88, 21)
        Me.txtMesAnoF.TabIndex = 55
        Me.txtMesAnoF.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblMesAnoF
        '
        Me.lblMesAnoF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMesAnoF.Location = New System.Drawing.Point(106, 24)
        Me.lblMesAnoF.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblMesAnoF.Name = "lblMesAnoF"
        Me.lblMesAnoF.Size = New System.Drawing.Size(100, 13)
        Me.lblMesAnoF.TabIndex = 54
        Me.lblMesAnoF.Text = "Mes/Ano Final"
        Me.lblMesAnoF.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtMesAnoI
        '
        Me.txtMesAnoI.BackColor = System.Drawing.Color.Gainsboro
        Me.txtMesAnoI.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMesAnoI.Location = New System.Drawing.Point(8, 40)
        Me.txtMesAnoI.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtMesAnoI.MaxLength = 10
        Me.txtMesAnoI.Name = "txtMesAnoI"
        Me.txtMesAnoI.Size = New System.Drawing.Size(88, 21)
        Me.txtMesAnoI.TabIndex = 53
        Me.txtMesAnoI.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblMesAnoI
        '
        Me.lblMesAnoI.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMesAnoI.Location = New System.Drawing.Point(8, 25)
        Me.lblMesAnoI.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblMesAnoI.Name = "lblMesAnoI"
        Me.lblMesAnoI.Size = New System.Drawing.Size(100, 13)
        Me.lblMesAnoI.TabIndex = 52
        Me.lblMesAnoI.Text = "Mes/Ano Inicial"
        Me.lblMesAnoI.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkNAOes_MultaPaga
        '
        Me.chkNAOes_MultaPaga.AutoSize = True
        Me.chkNAOes_MultaPaga.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNAOes_MultaPaga.Location = New System.Drawing.Point(14, 772)
        Me.chkNAOes_MultaPaga.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.chkNAOes_MultaPaga.Name = "chkNAOes_MultaPaga"
        Me.chkNAOes_MultaPaga.Size = New System.Drawing.Size(293, 17)
        Me.chkNAOes_MultaPaga.TabIndex = 68
        Me.chkNAOes_MultaPaga.Text = "Multa FGTS paga Diretamente ao Trabalhador?"
        Me.chkNAOes_MultaPaga.UseVisualStyleBackColor = True
        Me.chkNAOes_MultaPaga.Visible = False
        '
        'gb12a
        '
        Me.gb12a.Controls.Add(Me.chkNAOes_RepercussaoSEM)
        Me.gb12a.Controls.Add(Me.gb_PeriodoTotal)
        Me.gb12a.Controls.Add(Me.chkNAOes_RepercussaoCom)
        Me.gb12a.Location = New System.Drawing.Point(73, 694)
        Me.gb12a.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.gb12a.Name = "gb12a"
        Me.gb12a.Padding = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.gb12a.Size = New System.Drawing.Size(316, 68)
        Me.gb12a.TabIndex = 56
        Me.gb12a.TabStop = False
        Me.gb12a.Text = "Repercussão no Processo"
        Me.gb12a.Visible = False
        '
        'chkNAOes_RepercussaoSEM
        '
        Me.chkNAOes_RepercussaoSEM.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNAOes_RepercussaoSEM.Location = New System.Drawing.Point(11, 42)
        Me.chkNAOes_RepercussaoSEM.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.chkNAOes_RepercussaoSEM.Name = "chkNAOes_RepercussaoSEM"
        Me.chkNAOes_RepercussaoSEM.Size = New System.Drawing.Size(295, 17)
        Me.chkNAOes_RepercussaoSEM.TabIndex = 68
        Me.chkNAOes_RepercussaoSEM.Text = "2- SEM Pagto de Verbas de Nat Remuneratória"
        Me.chkNAOes_RepercussaoSEM.UseVisualStyleBackColor = True
        '
        'gb_PeriodoTotal
        '
        Me.gb_PeriodoTotal.Controls.Add(Me.txt_Periodo_MesAnoF)
        Me.gb_PeriodoTotal.Controls.Add(Me.txt_Periodo_MesAnoI)
        Me.gb_PeriodoTotal.Controls.Add(Me.lbl_Periodo_MesAnoF)
        Me.gb_PeriodoTotal.Controls.Add(Me.lbl_Periodo_MesAnoI)
        Me.gb_PeriodoTotal.Location = New System.Drawing.Point(0, 20)
        Me.gb_PeriodoTotal.Name = "gb_PeriodoTotal"
        Me.gb_PeriodoTotal.Size = New System.Drawing.Size(255, 64)
        Me.gb_PeriodoTotal.TabIndex = 69
        Me.gb_PeriodoTotal.TabStop = False
        Me.gb_PeriodoTotal.Text = "Período Total do Processo Mes/Ano"
        Me.gb_PeriodoTotal.Visible = False
        '
        'txt_Periodo_MesAnoF
        '
        Me.txt_Periodo_MesAnoF.BackColor = System.Drawing.Color.Gainsboro
        Me.txt_Periodo_MesAnoF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Periodo_MesAnoF.Location = New System.Drawing.Point(143, 36)
        Me.txt_Periodo_MesAnoF.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txt_Periodo_MesAnoF.MaxLength = 7
        Me.txt_Periodo_MesAnoF.Name = "txt_Periodo_MesAnoF"
        Me.txt_Periodo_MesAnoF.Size = New System.Drawing.Size(90, 21)
        Me.txt_Periodo_MesAnoF.TabIndex = 71
        Me.txt_Periodo_MesAnoF.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_Periodo_MesAnoI
        '
        Me.txt_Periodo_MesAnoI.BackColor = System.Drawing.Color.Gainsboro
        Me.txt_Periodo_MesAnoI.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Periodo_MesAnoI.Location = New System.Drawing.Point(23, 36)
        Me.txt_Periodo_MesAnoI.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txt_Periodo_MesAnoI.MaxLength = 7
        Me.txt_Periodo_MesAnoI.Name = "txt_Periodo_MesAnoI"
        Me.txt_Periodo_MesAnoI.Size = New System.Drawing.Size(90, 21)
        Me.txt_Periodo_MesAnoI.TabIndex = 70
        Me.txt_Periodo_MesAnoI.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl_Periodo_MesAnoF
        '
        Me.lbl_Periodo_MesAnoF.AutoSize = True
        Me.lbl_Periodo_MesAnoF.Location = New System.Drawing.Point(135, 20)
        Me.lbl_Periodo_MesAnoF.Name = "lbl_Periodo_MesAnoF"
        Me.lbl_Periodo_MesAnoF.Size = New System.Drawing.Size(108, 13)
        Me.lbl_Periodo_MesAnoF.TabIndex = 71
        Me.lbl_Periodo_MesAnoF.Text = "Mes/Ano FINAL"
        '
        'lbl_Periodo_MesAnoI
        '
        Me.lbl_Periodo_MesAnoI.Location = New System.Drawing.Point(7, 20)
        Me.lbl_Periodo_MesAnoI.Name = "lbl_Periodo_MesAnoI"
        Me.lbl_Periodo_MesAnoI.Size = New System.Drawing.Size(121, 18)
        Me.lbl_Periodo_MesAnoI.TabIndex = 70
        Me.lbl_Periodo_MesAnoI.Text = "Mes/Ano INICIAL"
        '
        'chkNAOes_RepercussaoCom
        '
        Me.chkNAOes_RepercussaoCom.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNAOes_RepercussaoCom.Location = New System.Drawing.Point(11, 19)
        Me.chkNAOes_RepercussaoCom.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.chkNAOes_RepercussaoCom.Name = "chkNAOes_RepercussaoCom"
        Me.chkNAOes_RepercussaoCom.Size = New System.Drawing.Size(297, 17)
        Me.chkNAOes_RepercussaoCom.TabIndex = 67
        Me.chkNAOes_RepercussaoCom.Text = "1- COM Pagto de Verbas de Nat Remuneratória"
        Me.chkNAOes_RepercussaoCom.UseVisualStyleBackColor = True
        '
        'gb13_Valores_Mes_a_Mes
        '
        Me.gb13_Valores_Mes_a_Mes.Controls.Add(Me.lblAposentadoria)
        Me.gb13_Valores_Mes_a_Mes.Controls.Add(Me.chkAposentadoria)
        Me.gb13_Valores_Mes_a_Mes.Controls.Add(Me.cmdIncluirMes)
        Me.gb13_Valores_Mes_a_Mes.Controls.Add(Me.cmdSeguinte)
        Me.gb13_Valores_Mes_a_Mes.Controls.Add(Me.cmdAnterior)
        Me.gb13_Valores_Mes_a_Mes.Controls.Add(Me.txtMes_BaseFGTS)
        Me.gb13_Valores_Mes_a_Mes.Controls.Add(Me.lblMes_BaseFGTS)
        Me.gb13_Valores_Mes_a_Mes.Controls.Add(Me.txtMes_BaseINSS13)
        Me.gb13_Valores_Mes_a_Mes.Controls.Add(Me.lblMes_BaseINSS13)
        Me.gb13_Valores_Mes_a_Mes.Controls.Add(Me.txtMes_BaseFGTS13)
        Me.gb13_Valores_Mes_a_Mes.Controls.Add(Me.txtMes_BaseINSS)
        Me.gb13_Valores_Mes_a_Mes.Controls.Add(Me.lblMes_BaseFGTS13)
        Me.gb13_Valores_Mes_a_Mes.Controls.Add(Me.lblMes_BaseINSS)
        Me.gb13_Valores_Mes_a_Mes.Controls.Add(Me.lblMesAno)
        Me.gb13_Valores_Mes_a_Mes.Location = New System.Drawing.Point(15, 390)
        Me.gb13_Valores_Mes_a_Mes.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.gb13_Valores_Mes_a_Mes.Name = "gb13_Valores_Mes_a_Mes"
        Me.gb13_Valores_Mes_a_Mes.Padding = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.gb13_Valores_Mes_a_Mes.Size = New System.Drawing.Size(401, 204)
        Me.gb13_Valores_Mes_a_Mes.TabIndex = 69
        Me.gb13_Valores_Mes_a_Mes.TabStop = False
        Me.gb13_Valores_Mes_a_Mes.Text = "Informação dos períodos que se referem os Pagamentos"
        Me.gb13_Valores_Mes_a_Mes.Visible = False
        '
        'lblAposentadoria
        '
        Me.lblAposentadoria.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblAposentadoria.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAposentadoria.Location = New System.Drawing.Point(10, 188)
        Me.lblAposentadoria.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblAposentadoria.Name = "lblAposentadoria"
        Me.lblAposentadoria.Size = New System.Drawing.Size(374, 13)
        Me.lblAposentadoria.TabIndex = 69
        Me.lblAposentadoria.Text = "1 - Não ensejador de aposentadoria especial"
        Me.lblAposentadoria.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkAposentadoria
        '
        Me.chkAposentadoria.AutoSize = True
        Me.chkAposentadoria.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAposentadoria.Location = New System.Drawing.Point(13, 168)
        Me.chkAposentadoria.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.chkAposentadoria.Name = "chkAposentadoria"
        Me.chkAposentadoria.Size = New System.Drawing.Size(195, 17)
        Me.chkAposentadoria.TabIndex = 68
        Me.chkAposentadoria.Text = "&Teve Aposentadoria Especial?"
        Me.chkAposentadoria.UseVisualStyleBackColor = True
        '
        'cmdIncluirMes
        '
        Me.cmdIncluirMes.BackColor = System.Drawing.Color.White
        Me.cmdIncluirMes.Location = New System.Drawing.Point(217, 17)
        Me.cmdIncluirMes.Name = "cmdIncluirMes"
        Me.cmdIncluirMes.Size = New System.Drawing.Size(165, 25)
        Me.cmdIncluirMes.TabIndex = 67
        Me.cmdIncluirMes.Text = "&Incluir Mes na Lista ->"
        Me.cmdIncluirMes.UseVisualStyleBackColor = False
        '
        'cmdSeguinte
        '
        Me.cmdSeguinte.Image = My.Resources.Resources.right_16
        Me.cmdSeguinte.Location = New System.Drawing.Point(151, 19)
        Me.cmdSeguinte.Name = "cmdSeguinte"
        Me.cmdSeguinte.Size = New System.Drawing.Size(50, 23)
        Me.cmdSeguinte.TabIndex = 66
        Me.cmdSeguinte.UseVisualStyleBackColor = True
        '
        'cmdAnterior
        '
        Me.cmdAnterior.Image = My.Resources.Resources.left_16
        Me.cmdAnterior.Location = New System.Drawing.Point(11, 20)
        Me.cmdAnterior.Name = "cmdAnterior"
        Me.cmdAnterior.Size = New System.Drawing.Size(50, 23)
        Me.cmdAnterior.TabIndex = 65
        Me.cmdAnterior.UseVisualStyleBackColor = True
        '
        'txtMes_BaseFGTS
        '
        Me.txtMes_BaseFGTS.BackColor = System.Drawing.Color.Gainsboro
        Me.txtMes_BaseFGTS.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMes_BaseFGTS.Location = New System.Drawing.Point(289, 111)
        Me.txtMes_BaseFGTS.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtMes_BaseFGTS.MaxLength = 10
        Me.txtMes_BaseFGTS.Name = "txtMes_BaseFGTS"
        Me.txtMes_BaseFGTS.Size = New System.Drawing.Size(93, 21)
        Me.txtMes_BaseFGTS.TabIndex = 62
        Me.txtMes_BaseFGTS.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblMes_BaseFGTS
        '
        Me.lblMes_BaseFGTS.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMes_BaseFGTS.Location = New System.Drawing.Point(8, 111)
        Me.lblMes_BaseFGTS.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblMes_BaseFGTS.Name = "lblMes_BaseFGTS"
        Me.lblMes_BaseFGTS.Size = New System.Drawing.Size(271, 13)
        Me.lblMes_BaseFGTS.TabIndex = 61
        Me.lblMes_BaseFGTS.Text = "Valor Base FGTS desse Mês"
        Me.lblMes_BaseFGTS.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMes_BaseINSS13
        '
        Me.txtMes_BaseINSS13.BackColor = System.Drawing.Color.Gainsboro
        Me.txtMes_BaseINSS13.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMes_BaseINSS13.Location = New System.Drawing.Point(289, 81)
        Me.txtMes_BaseINSS13.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtMes_BaseINSS13.MaxLength = 10
        Me.txtMes_BaseINSS13.Name = "txtMes_BaseINSS13"
        Me.txtMes_BaseINSS13.Size = New System.Drawing.Size(93, 21)
        Me.txtMes_BaseINSS13.TabIndex = 60
        Me.txtMes_BaseINSS13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblMes_BaseINSS13
        '
        Me.lblMes_BaseINSS13.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMes_BaseINSS13.Location = New System.Drawing.Point(8, 81)
        Me.lblMes_BaseINSS13.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblMes_BaseINSS13.Name = "lblMes_BaseINSS13"
        Me.lblMes_BaseINSS13.Size = New System.Drawing.Size(264, 13)
        Me.lblMes_BaseINSS13.TabIndex = 59
        Me.lblMes_BaseINSS13.Text = "Valor Base INSS referente ao 13.Salário"
        Me.lblMes_BaseINSS13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMes_BaseFGTS13
        '
        Me.txtMes_BaseFGTS13.BackColor = System.Drawing.Color.Gainsboro
        Me.txtMes_BaseFGTS13.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMes_BaseFGTS13.Location = New System.Drawing.Point(289, 141)
        Me.txtMes_BaseFGTS13.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtMes_BaseFGTS13.MaxLength = 10
        Me.txtMes_BaseFGTS13.Name = "txtMes_BaseFGTS13"
        Me.txtMes_BaseFGTS13.Size = New System.Drawing.Size(93, 21)
        Me.txtMes_BaseFGTS13.TabIndex = 64
        Me.txtMes_BaseFGTS13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMes_BaseINSS
        '
        Me.txtMes_BaseINSS.BackColor = System.Drawing.Color.Gainsboro
        Me.txtMes_BaseINSS.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMes_BaseINSS.Location = New System.Drawing.Point(289, 51)
        Me.txtMes_BaseINSS.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtMes_BaseINSS.MaxLength = 10
        Me.txtMes_BaseINSS.Name = "txtMes_BaseINSS"
        Me.txtMes_BaseINSS.Size = New System.Drawing.Size(93, 21)
        Me.txtMes_BaseINSS.TabIndex = 58
        Me.txtMes_BaseINSS.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblMes_BaseFGTS13
        '
        Me.lblMes_BaseFGTS13.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMes_BaseFGTS13.Location = New System.Drawing.Point(8, 141)
        Me.lblMes_BaseFGTS13.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblMes_BaseFGTS13.Name = "lblMes_BaseFGTS13"
        Me.lblMes_BaseFGTS13.Size = New System.Drawing.Size(271, 13)
        Me.lblMes_BaseFGTS13.TabIndex = 63
        Me.lblMes_BaseFGTS13.Text = "Valor Base FGTS referente ao 13.Salário"
        Me.lblMes_BaseFGTS13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMes_BaseINSS
        '
        Me.lblMes_BaseINSS.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMes_BaseINSS.Location = New System.Drawing.Point(8, 51)
        Me.lblMes_BaseINSS.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblMes_BaseINSS.Name = "lblMes_BaseINSS"
        Me.lblMes_BaseINSS.Size = New System.Drawing.Size(264, 13)
        Me.lblMes_BaseINSS.TabIndex = 57
        Me.lblMes_BaseINSS.Text = "Valor Base INSS desse Mes"
        Me.lblMes_BaseINSS.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMesAno
        '
        Me.lblMesAno.BackColor = System.Drawing.Color.Red
        Me.lblMesAno.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMesAno.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMesAno.ForeColor = System.Drawing.Color.White
        Me.lblMesAno.Location = New System.Drawing.Point(69, 20)
        Me.lblMesAno.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblMesAno.Name = "lblMesAno"
        Me.lblMesAno.Size = New System.Drawing.Size(74, 21)
        Me.lblMesAno.TabIndex = 52
        Me.lblMesAno.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ListMesaMes
        '
        Me.ListMesaMes.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListMesaMes.FormattingEnabled = True
        Me.ListMesaMes.ItemHeight = 14
        Me.ListMesaMes.Location = New System.Drawing.Point(424, 407)
        Me.ListMesaMes.Name = "ListMesaMes"
        Me.ListMesaMes.Size = New System.Drawing.Size(460, 186)
        Me.ListMesaMes.TabIndex = 70
        '
        'cmdLimpaLista
        '
        Me.cmdLimpaLista.Location = New System.Drawing.Point(892, 407)
        Me.cmdLimpaLista.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.cmdLimpaLista.Name = "cmdLimpaLista"
        Me.cmdLimpaLista.Size = New System.Drawing.Size(149, 22)
        Me.cmdLimpaLista.TabIndex = 71
        Me.cmdLimpaLista.Text = "<<--- Limpar Lista"
        Me.cmdLimpaLista.UseVisualStyleBackColor = True
        '
        'cmdValoresPagar
        '
        Me.cmdValoresPagar.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdValoresPagar.Location = New System.Drawing.Point(424, 600)
        Me.cmdValoresPagar.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.cmdValoresPagar.Name = "cmdValoresPagar"
        Me.cmdValoresPagar.Size = New System.Drawing.Size(460, 42)
        Me.cmdValoresPagar.TabIndex = 72
        Me.cmdValoresPagar.Text = "Informar logo os Valores e Datas dos Pagamentos"
        Me.cmdValoresPagar.UseVisualStyleBackColor = False
        '
        'FrmES2500
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1060, 668)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdValoresPagar)
        Me.Controls.Add(Me.cmdLimpaLista)
        Me.Controls.Add(Me.ListMesaMes)
        Me.Controls.Add(Me.gb13_Valores_Mes_a_Mes)
        Me.Controls.Add(Me.gb8_Sucessao)
        Me.Controls.Add(Me.chkNAOes_MultaPaga)
        Me.Controls.Add(Me.cmdValoresMes_a_Mes)
        Me.Controls.Add(Me.gb12_Informacoes_Periodo_e_Valores)
        Me.Controls.Add(Me.gbBarra)
        Me.Controls.Add(Me.gbA_Remuneracao)
        Me.Controls.Add(Me.gb4_Motivos)
        Me.Controls.Add(Me.gb12a)
        Me.Controls.Add(Me.gb3_Contrato_INFO)
        Me.Controls.Add(Me.ListDependentes)
        Me.Controls.Add(Me.chkDependentes)
        Me.Controls.Add(Me.lblFuncionario)
        Me.Controls.Add(Me.gb2_INFO)
        Me.Controls.Add(Me.gb_Origem)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(100, 0)
        Me.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmES2500"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor - Processos Trabalhistas - eSocial s2500"
        Me.gbBarra.ResumeLayout(False)
        Me.gb8_Sucessao.ResumeLayout(False)
        Me.gb8_Sucessao.PerformLayout()
        Me.gb11_UnicidadeContrato.ResumeLayout(False)
        Me.gb11_UnicidadeContrato.PerformLayout()
        Me.gb10_Categoria.ResumeLayout(False)
        Me.gb10_Categoria.PerformLayout()
        Me.gb6_TempoParcial.ResumeLayout(False)
        Me.gb6_TempoParcial.PerformLayout()
        Me.gb7_TipoContrato.ResumeLayout(False)
        Me.gb7_TipoContrato.PerformLayout()
        Me.gb2_Info_CCP_INTER.ResumeLayout(False)
        Me.gb2_Info_CCP_INTER.PerformLayout()
        Me.gbA_Remuneracao.ResumeLayout(False)
        Me.gbA_Remuneracao.PerformLayout()
        Me.gb9_Categoria721.ResumeLayout(False)
        Me.gb9_Categoria721.PerformLayout()
        Me.gb_Origem.ResumeLayout(False)
        Me.gb_Origem.PerformLayout()
        Me.gb2_INFO.ResumeLayout(False)
        Me.gb2_INFO.PerformLayout()
        Me.gb3_Contrato_INFO.ResumeLayout(False)
        Me.gb4_Motivos.ResumeLayout(False)
        Me.gb4_Motivos.PerformLayout()
        Me.gb12_Informacoes_Periodo_e_Valores.ResumeLayout(False)
        Me.gb12_Informacoes_Periodo_e_Valores.PerformLayout()
        Me.gb12a.ResumeLayout(False)
        Me.gb_PeriodoTotal.ResumeLayout(False)
        Me.gb_PeriodoTotal.PerformLayout()
        Me.gb13_Valores_Mes_a_Mes.ResumeLayout(False)
        Me.gb13_Valores_Mes_a_Mes.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
