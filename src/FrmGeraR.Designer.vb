<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmGeraR
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmGeraR))
        Me.lblCabecalho = New System.Windows.Forms.Label()
        Me.txtCabecalho = New System.Windows.Forms.TextBox()
        Me.ListCampos = New System.Windows.Forms.ListBox()
        Me.cmdCampos = New System.Windows.Forms.Button()
        Me.CmdCamposLimpa = New System.Windows.Forms.Button()
        Me.txtDataBase = New System.Windows.Forms.TextBox()
        Me.lblDataBase = New System.Windows.Forms.Label()
        Me.lblEspaco = New System.Windows.Forms.Label()
        Me.ListEspaco = New System.Windows.Forms.ListBox()
        Me.lblTotalEspaco1 = New System.Windows.Forms.Label()
        Me.lblTotalEspaco2 = New System.Windows.Forms.Label()
        Me.lblCla = New System.Windows.Forms.Label()
        Me.lblCla2 = New System.Windows.Forms.Label()
        Me.cmdCLA = New System.Windows.Forms.Button()
        Me.cmdVerbas = New System.Windows.Forms.Button()
        Me.cmdTotais = New System.Windows.Forms.Button()
        Me.lblFiltros = New System.Windows.Forms.Label()
        Me.ListFiltros = New System.Windows.Forms.ListBox()
        Me.cmdFiltro = New System.Windows.Forms.Button()
        Me.CmdFiltrosLimpa = New System.Windows.Forms.Button()
        Me.cmdFormula = New System.Windows.Forms.Button()
        Me.gbOpcoes = New System.Windows.Forms.GroupBox()
        Me.chkLinhaTracos = New System.Windows.Forms.CheckBox()
        Me.chkLinhaBranco = New System.Windows.Forms.CheckBox()
        Me.chkCabecMesAno = New System.Windows.Forms.CheckBox()
        Me.chkPagina = New System.Windows.Forms.CheckBox()
        Me.chkZero = New System.Windows.Forms.CheckBox()
        Me.chkGravar = New System.Windows.Forms.CheckBox()
        Me.lblEspacoEntre1 = New System.Windows.Forms.Label()
        Me.txtEspacoEntre = New System.Windows.Forms.TextBox()
        Me.cmdCalendar = New System.Windows.Forms.Button()
        Me.gbBarra = New System.Windows.Forms.GroupBox()
        Me.cmdExcel = New System.Windows.Forms.Button()
        Me.cmdImprimir = New System.Windows.Forms.Button()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.cmdGravar = New System.Windows.Forms.Button()
        Me.gbTXT = New System.Windows.Forms.GroupBox()
        Me.chkTXT4 = New System.Windows.Forms.CheckBox()
        Me.chkTXT3 = New System.Windows.Forms.CheckBox()
        Me.chkTXT2 = New System.Windows.Forms.CheckBox()
        Me.chkTXT1 = New System.Windows.Forms.CheckBox()
        Me.cmdApagar = New System.Windows.Forms.Button()
        Me.chkPaisagem = New System.Windows.Forms.CheckBox()
        Me.cmdColunaFixa = New System.Windows.Forms.Button()
        Me.chkCabec = New System.Windows.Forms.CheckBox()
        Me.chkTodasEmpresas = New System.Windows.Forms.CheckBox()
        Me.cmdQTD = New System.Windows.Forms.Button()
        Me.gbOpcoes.SuspendLayout()
        Me.gbBarra.SuspendLayout()
        Me.gbTXT.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblCabecalho
        '
        Me.lblCabecalho.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCabecalho.Location = New System.Drawing.Point(12, 9)
        Me.lblCabecalho.Name = "lblCabecalho"
        Me.lblCabecalho.Size = New System.Drawing.Size(218, 16)
        Me.lblCabecalho.TabIndex = 0
        Me.lblCabecalho.Text = "Nome do Relatório"
        '
        'txtCabecalho
        '
        Me.txtCabecalho.BackColor = System.Drawing.SystemColors.Control
        Me.txtCabecalho.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCabecalho.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCabecalho.Location = New System.Drawing.Point(12, 29)
        Me.txtCabecalho.MaxLength = 50
        Me.txtCabecalho.Name = "txtCabecalho"
        Me.txtCabecalho.Size = New System.Drawing.Size(318, 20)
        Me.txtCabecalho.TabIndex = 1
        '
        'ListCampos
        '
        Me.ListCampos.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ListCampos.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListCampos.FormattingEnabled = True
        Me.ListCampos.Location = New System.Drawing.Point(12, 88)
        Me.ListCampos.Name = "ListCampos"
        Me.ListCampos.Size = New System.Drawing.Size(518, 225)
        Me.ListCampos.TabIndex = 2
        '
        'cmdCampos
        '
        Me.cmdCampos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCampos.Location = New System.Drawing.Point(12, 65)
        Me.cmdCampos.Name = "cmdCampos"
        Me.cmdCampos.Size = New System.Drawing.Size(87, 20)
        Me.cmdCampos.TabIndex = 4
        Me.cmdCampos.Text = "&Novos Campos"
        Me.cmdCampos.UseVisualStyleBackColor = True
        '
        'CmdCamposLimpa
        '
        Me.CmdCamposLimpa.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdCamposLimpa.Location = New System.Drawing.Point(458, 65)
        Me.CmdCamposLimpa.Name = "CmdCamposLimpa"
        Me.CmdCamposLimpa.Size = New System.Drawing.Size(72, 20)
        Me.CmdCamposLimpa.TabIndex = 5
        Me.CmdCamposLimpa.Text = "&Limpar Lista"
        Me.CmdCamposLimpa.UseVisualStyleBackColor = True
        '
        'txtDataBase
        '
        Me.txtDataBase.BackColor = System.Drawing.SystemColors.Control
        Me.txtDataBase.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataBase.Location = New System.Drawing.Point(354, 29)
        Me.txtDataBase.MaxLength = 10
        Me.txtDataBase.Name = "txtDataBase"
        Me.txtDataBase.Size = New System.Drawing.Size(79, 20)
        Me.txtDataBase.TabIndex = 7
        '
        'lblDataBase
        '
        Me.lblDataBase.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataBase.Location = New System.Drawing.Point(354, 9)
        Me.lblDataBase.Name = "lblDataBase"
        Me.lblDataBase.Size = New System.Drawing.Size(100, 16)
        Me.lblDataBase.TabIndex = 6
        Me.lblDataBase.Text = "Data Base"
        '
        'lblEspaco
        '
        Me.lblEspaco.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEspaco.Location = New System.Drawing.Point(533, 71)
        Me.lblEspaco.Name = "lblEspaco"
        Me.lblEspaco.Size = New System.Drawing.Size(59, 14)
        Me.lblEspaco.TabIndex = 9
        Me.lblEspaco.Text = "Espaço"
        '
        'ListEspaco
        '
        Me.ListEspaco.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ListEspaco.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListEspaco.FormattingEnabled = True
        Me.ListEspaco.Location = New System.Drawing.Point(536, 88)
        Me.ListEspaco.Name = "ListEspaco"
        Me.ListEspaco.Size = New System.Drawing.Size(56, 225)
        Me.ListEspaco.TabIndex = 8
        '
        'lblTotalEspaco1
        '
        Me.lblTotalEspaco1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalEspaco1.Location = New System.Drawing.Point(418, 319)
        Me.lblTotalEspaco1.Name = "lblTotalEspaco1"
        Me.lblTotalEspaco1.Size = New System.Drawing.Size(112, 14)
        Me.lblTotalEspaco1.TabIndex = 10
        Me.lblTotalEspaco1.Text = "Espaço Total:"
        '
        'lblTotalEspaco2
        '
        Me.lblTotalEspaco2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTotalEspaco2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotalEspaco2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalEspaco2.Location = New System.Drawing.Point(536, 319)
        Me.lblTotalEspaco2.Name = "lblTotalEspaco2"
        Me.lblTotalEspaco2.Size = New System.Drawing.Size(56, 14)
        Me.lblTotalEspaco2.TabIndex = 11
        Me.lblTotalEspaco2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCla
        '
        Me.lblCla.BackColor = System.Drawing.SystemColors.Control
        Me.lblCla.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCla.Location = New System.Drawing.Point(612, 12)
        Me.lblCla.Name = "lblCla"
        Me.lblCla.Size = New System.Drawing.Size(162, 16)
        Me.lblCla.TabIndex = 12
        Me.lblCla.Text = "Classificação do Relatório"
        '
        'lblCla2
        '
        Me.lblCla2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCla2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCla2.Location = New System.Drawing.Point(612, 28)
        Me.lblCla2.Name = "lblCla2"
        Me.lblCla2.Size = New System.Drawing.Size(392, 16)
        Me.lblCla2.TabIndex = 13
        Me.lblCla2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdCLA
        '
        Me.cmdCLA.Location = New System.Drawing.Point(879, 5)
        Me.cmdCLA.Name = "cmdCLA"
        Me.cmdCLA.Size = New System.Drawing.Size(125, 20)
        Me.cmdCLA.TabIndex = 14
        Me.cmdCLA.Text = "&Outra Classificação"
        Me.cmdCLA.UseVisualStyleBackColor = True
        '
        'cmdVerbas
        '
        Me.cmdVerbas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVerbas.Location = New System.Drawing.Point(100, 65)
        Me.cmdVerbas.Name = "cmdVerbas"
        Me.cmdVerbas.Size = New System.Drawing.Size(82, 20)
        Me.cmdVerbas.TabIndex = 15
        Me.cmdVerbas.Text = "Novas &Verbas"
        Me.cmdVerbas.UseVisualStyleBackColor = True
        '
        'cmdTotais
        '
        Me.cmdTotais.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTotais.Location = New System.Drawing.Point(224, 65)
        Me.cmdTotais.Name = "cmdTotais"
        Me.cmdTotais.Size = New System.Drawing.Size(78, 20)
        Me.cmdTotais.TabIndex = 16
        Me.cmdTotais.Text = "Novos &Totais"
        Me.cmdTotais.UseVisualStyleBackColor = True
        '
        'lblFiltros
        '
        Me.lblFiltros.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFiltros.Location = New System.Drawing.Point(612, 71)
        Me.lblFiltros.Name = "lblFiltros"
        Me.lblFiltros.Size = New System.Drawing.Size(52, 16)
        Me.lblFiltros.TabIndex = 17
        Me.lblFiltros.Text = "Filtros"
        '
        'ListFiltros
        '
        Me.ListFiltros.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ListFiltros.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListFiltros.FormattingEnabled = True
        Me.ListFiltros.Location = New System.Drawing.Point(615, 88)
        Me.ListFiltros.Name = "ListFiltros"
        Me.ListFiltros.Size = New System.Drawing.Size(389, 225)
        Me.ListFiltros.TabIndex = 18
        '
        'cmdFiltro
        '
        Me.cmdFiltro.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFiltro.Location = New System.Drawing.Point(690, 65)
        Me.cmdFiltro.Name = "cmdFiltro"
        Me.cmdFiltro.Size = New System.Drawing.Size(122, 20)
        Me.cmdFiltro.TabIndex = 19
        Me.cmdFiltro.Text = "Informar FILTRO"
        Me.cmdFiltro.UseVisualStyleBackColor = True
        '
        'CmdFiltrosLimpa
        '
        Me.CmdFiltrosLimpa.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdFiltrosLimpa.Location = New System.Drawing.Point(930, 65)
        Me.CmdFiltrosLimpa.Name = "CmdFiltrosLimpa"
        Me.CmdFiltrosLimpa.Size = New System.Drawing.Size(74, 20)
        Me.CmdFiltrosLimpa.TabIndex = 20
        Me.CmdFiltrosLimpa.Text = "&Limpar Lista"
        Me.CmdFiltrosLimpa.UseVisualStyleBackColor = True
        '
        'cmdFormula
        '
        Me.cmdFormula.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFormula.Location = New System.Drawing.Point(302, 65)
        Me.cmdFormula.Name = "cmdFormula"
        Me.cmdFormula.Size = New System.Drawing.Size(83, 20)
        Me.cmdFormula.TabIndex = 23
        Me.cmdFormula.Text = "Incluir Fó&rmula"
        Me.cmdFormula.UseVisualStyleBackColor = True
        '
        'gbOpcoes
        '
        Me.gbOpcoes.Controls.Add(Me.chkLinhaTracos)
        Me.gbOpcoes.Controls.Add(Me.chkLinhaBranco)
        Me.gbOpcoes.Controls.Add(Me.chkCabecMesAno)
        Me.gbOpcoes.Controls.Add(Me.chkPagina)
        Me.gbOpcoes.Controls.Add(Me.chkZero)
        Me.gbOpcoes.Location = New System.Drawing.Point(12, 322)
        Me.gbOpcoes.Name = "gbOpcoes"
        Me.gbOpcoes.Size = New System.Drawing.Size(385, 100)
        Me.gbOpcoes.TabIndex = 24
        Me.gbOpcoes.TabStop = False
        Me.gbOpcoes.Text = "Outras Opções"
        '
        'chkLinhaTracos
        '
        Me.chkLinhaTracos.AutoSize = True
        Me.chkLinhaTracos.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLinhaTracos.Location = New System.Drawing.Point(10, 80)
        Me.chkLinhaTracos.Name = "chkLinhaTracos"
        Me.chkLinhaTracos.Size = New System.Drawing.Size(318, 17)
        Me.chkLinhaTracos.TabIndex = 4
        Me.chkLinhaTracos.Text = "&5 - Imprimir uma linha com Traços a cada Registro"
        Me.chkLinhaTracos.UseVisualStyleBackColor = True
        '
        'chkLinhaBranco
        '
        Me.chkLinhaBranco.AutoSize = True
        Me.chkLinhaBranco.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLinhaBranco.Location = New System.Drawing.Point(10, 65)
        Me.chkLinhaBranco.Name = "chkLinhaBranco"
        Me.chkLinhaBranco.Size = New System.Drawing.Size(303, 17)
        Me.chkLinhaBranco.TabIndex = 3
        Me.chkLinhaBranco.Text = "&4 - Deixar uma linha em Branco a cada Registro"
        Me.chkLinhaBranco.UseVisualStyleBackColor = True
        '
        'chkCabecMesAno
        '
        Me.chkCabecMesAno.AutoSize = True
        Me.chkCabecMesAno.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCabecMesAno.Location = New System.Drawing.Point(10, 50)
        Me.chkCabecMesAno.Name = "chkCabecMesAno"
        Me.chkCabecMesAno.Size = New System.Drawing.Size(280, 17)
        Me.chkCabecMesAno.TabIndex = 2
        Me.chkCabecMesAno.Text = "&3 - Incluir o Mes/Ano da Folha no Cabeçalho"
        Me.chkCabecMesAno.UseVisualStyleBackColor = True
        '
        'chkPagina
        '
        Me.chkPagina.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPagina.Location = New System.Drawing.Point(10, 35)
        Me.chkPagina.Name = "chkPagina"
        Me.chkPagina.Size = New System.Drawing.Size(372, 17)
        Me.chkPagina.TabIndex = 1
        Me.chkPagina.Text = "&2 - Pular Página a cada Novo CC ou LT ou Filial ou Sindicato"
        Me.chkPagina.UseVisualStyleBackColor = True
        '
        'chkZero
        '
        Me.chkZero.AutoSize = True
        Me.chkZero.Checked = True
        Me.chkZero.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkZero.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkZero.Location = New System.Drawing.Point(10, 20)
        Me.chkZero.Name = "chkZero"
        Me.chkZero.Size = New System.Drawing.Size(302, 17)
        Me.chkZero.TabIndex = 0
        Me.chkZero.Text = "&1 - Imprimir Linha se Todos os Valores = ZERO?"
        Me.chkZero.UseVisualStyleBackColor = True
        '
        'chkGravar
        '
        Me.chkGravar.AutoSize = True
        Me.chkGravar.Checked = True
        Me.chkGravar.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGravar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGravar.Location = New System.Drawing.Point(421, 402)
        Me.chkGravar.Name = "chkGravar"
        Me.chkGravar.Size = New System.Drawing.Size(265, 17)
        Me.chkGravar.TabIndex = 5
        Me.chkGravar.Text = "&Gravar está montagem para usar depois?"
        Me.chkGravar.UseVisualStyleBackColor = True
        '
        'lblEspacoEntre1
        '
        Me.lblEspacoEntre1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblEspacoEntre1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEspacoEntre1.Location = New System.Drawing.Point(418, 340)
        Me.lblEspacoEntre1.Name = "lblEspacoEntre1"
        Me.lblEspacoEntre1.Size = New System.Drawing.Size(132, 20)
        Me.lblEspacoEntre1.TabIndex = 29
        Me.lblEspacoEntre1.Text = "Espaço entre Colunas"
        Me.lblEspacoEntre1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtEspacoEntre
        '
        Me.txtEspacoEntre.BackColor = System.Drawing.SystemColors.Control
        Me.txtEspacoEntre.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEspacoEntre.Location = New System.Drawing.Point(556, 341)
        Me.txtEspacoEntre.MaxLength = 1
        Me.txtEspacoEntre.Name = "txtEspacoEntre"
        Me.txtEspacoEntre.Size = New System.Drawing.Size(19, 21)
        Me.txtEspacoEntre.TabIndex = 32
        Me.txtEspacoEntre.Text = "1"
        Me.txtEspacoEntre.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmdCalendar
        '
        Me.cmdCalendar.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.cmdCalendar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCalendar.Image = My.Resources.Resources.calendar_32
        Me.cmdCalendar.Location = New System.Drawing.Point(439, 20)
        Me.cmdCalendar.Name = "cmdCalendar"
        Me.cmdCalendar.Size = New System.Drawing.Size(37, 40)
        Me.cmdCalendar.TabIndex = 33
        Me.cmdCalendar.UseVisualStyleBackColor = False
        Me.cmdCalendar.Visible = False
        '
        'gbBarra
        '
        Me.gbBarra.Controls.Add(Me.cmdExcel)
        Me.gbBarra.Controls.Add(Me.cmdImprimir)
        Me.gbBarra.Controls.Add(Me.cmdVoltar)
        Me.gbBarra.Controls.Add(Me.cmdGravar)
        Me.gbBarra.Location = New System.Drawing.Point(276, 443)
        Me.gbBarra.Name = "gbBarra"
        Me.gbBarra.Padding = New System.Windows.Forms.Padding(0)
        Me.gbBarra.Size = New System.Drawing.Size(728, 64)
        Me.gbBarra.TabIndex = 45
        Me.gbBarra.TabStop = False
        '
        'cmdExcel
        '
        Me.cmdExcel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExcel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExcel.Image = My.Resources.Resources.database__add__16x16
        Me.cmdExcel.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdExcel.Location = New System.Drawing.Point(530, 16)
        Me.cmdExcel.Name = "cmdExcel"
        Me.cmdExcel.Size = New System.Drawing.Size(120, 40)
        Me.cmdExcel.TabIndex = 48
        Me.cmdExcel.Text = "Salvar Excel"
        Me.cmdExcel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdExcel.UseVisualStyleBackColor = False
        Me.cmdExcel.Visible = False
        '
        'cmdImprimir
        '
        Me.cmdImprimir.BackColor = System.Drawing.Color.White
        Me.cmdImprimir.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdImprimir.Image = CType(resources.GetObject("cmdImprimir.Image"), System.Drawing.Image)
        Me.cmdImprimir.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdImprimir.Location = New System.Drawing.Point(317, 16)
        Me.cmdImprimir.Name = "cmdImprimir"
        Me.cmdImprimir.Size = New System.Drawing.Size(120, 40)
        Me.cmdImprimir.TabIndex = 47
        Me.cmdImprimir.Text = "&Imprimir"
        Me.cmdImprimir.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdImprimir.UseVisualStyleBackColor = False
        '
        'cmdVoltar
        '
        Me.cmdVoltar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Image = CType(resources.GetObject("cmdVoltar.Image"), System.Drawing.Image)
        Me.cmdVoltar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVoltar.Location = New System.Drawing.Point(10, 16)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(120, 40)
        Me.cmdVoltar.TabIndex = 45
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
        Me.cmdGravar.Location = New System.Drawing.Point(145, 16)
        Me.cmdGravar.Name = "cmdGravar"
        Me.cmdGravar.Size = New System.Drawing.Size(140, 40)
        Me.cmdGravar.TabIndex = 42
        Me.cmdGravar.Text = "Salvar em T&XT"
        Me.cmdGravar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGravar.UseVisualStyleBackColor = False
        '
        'gbTXT
        '
        Me.gbTXT.Controls.Add(Me.chkTXT4)
        Me.gbTXT.Controls.Add(Me.chkTXT3)
        Me.gbTXT.Controls.Add(Me.chkTXT2)
        Me.gbTXT.Controls.Add(Me.chkTXT1)
        Me.gbTXT.Location = New System.Drawing.Point(12, 428)
        Me.gbTXT.Name = "gbTXT"
        Me.gbTXT.Size = New System.Drawing.Size(258, 85)
        Me.gbTXT.TabIndex = 46
        Me.gbTXT.TabStop = False
        Me.gbTXT.Text = "ENTRE CADA CAMPO  (Quando Gravar TXT)"
        '
        'chkTXT4
        '
        Me.chkTXT4.AutoSize = True
        Me.chkTXT4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTXT4.Location = New System.Drawing.Point(10, 65)
        Me.chkTXT4.Name = "chkTXT4"
        Me.chkTXT4.Size = New System.Drawing.Size(233, 17)
        Me.chkTXT4.TabIndex = 3
        Me.chkTXT4.Text = "&4 - Separar com um Ponto e Vírgula"
        Me.chkTXT4.UseVisualStyleBackColor = True
        '
        'chkTXT3
        '
        Me.chkTXT3.AutoSize = True
        Me.chkTXT3.Checked = True
        Me.chkTXT3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTXT3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTXT3.Location = New System.Drawing.Point(10, 50)
        Me.chkTXT3.Name = "chkTXT3"
        Me.chkTXT3.Size = New System.Drawing.Size(193, 17)
        Me.chkTXT3.TabIndex = 2
        Me.chkTXT3.Text = "&3 - Separar com uma Vírgula"
        Me.chkTXT3.UseVisualStyleBackColor = True
        '
        'chkTXT2
        '
        Me.chkTXT2.AutoSize = True
        Me.chkTXT2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTXT2.Location = New System.Drawing.Point(10, 35)
        Me.chkTXT2.Name = "chkTXT2"
        Me.chkTXT2.Size = New System.Drawing.Size(175, 17)
        Me.chkTXT2.TabIndex = 1
        Me.chkTXT2.Text = "&2 - Um espaço em Branco"
        Me.chkTXT2.UseVisualStyleBackColor = True
        '
        'chkTXT1
        '
        Me.chkTXT1.AutoSize = True
        Me.chkTXT1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTXT1.Location = New System.Drawing.Point(10, 20)
        Me.chkTXT1.Name = "chkTXT1"
        Me.chkTXT1.Size = New System.Drawing.Size(137, 17)
        Me.chkTXT1.TabIndex = 0
        Me.chkTXT1.Text = "&1 - Nenhum Espaço"
        Me.chkTXT1.UseVisualStyleBackColor = True
        '
        'cmdApagar
        '
        Me.cmdApagar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdApagar.Image = CType(resources.GetObject("cmdApagar.Image"), System.Drawing.Image)
        Me.cmdApagar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdApagar.Location = New System.Drawing.Point(615, 322)
        Me.cmdApagar.Name = "cmdApagar"
        Me.cmdApagar.Size = New System.Drawing.Size(203, 28)
        Me.cmdApagar.TabIndex = 47
        Me.cmdApagar.Text = "Apagar este Relatório agora"
        Me.cmdApagar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdApagar.UseVisualStyleBackColor = True
        Me.cmdApagar.Visible = False
        '
        'chkPaisagem
        '
        Me.chkPaisagem.AutoSize = True
        Me.chkPaisagem.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPaisagem.Location = New System.Drawing.Point(421, 420)
        Me.chkPaisagem.Name = "chkPaisagem"
        Me.chkPaisagem.Size = New System.Drawing.Size(309, 17)
        Me.chkPaisagem.TabIndex = 62
        Me.chkPaisagem.Text = "Imprimir como PAISAGEM (57 Linhas por Página)"
        Me.chkPaisagem.UseVisualStyleBackColor = True
        '
        'cmdColunaFixa
        '
        Me.cmdColunaFixa.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdColunaFixa.Location = New System.Drawing.Point(386, 65)
        Me.cmdColunaFixa.Name = "cmdColunaFixa"
        Me.cmdColunaFixa.Size = New System.Drawing.Size(70, 20)
        Me.cmdColunaFixa.TabIndex = 63
        Me.cmdColunaFixa.Text = "Coluna Fixa"
        Me.cmdColunaFixa.UseVisualStyleBackColor = True
        '
        'chkCabec
        '
        Me.chkCabec.AutoSize = True
        Me.chkCabec.Checked = True
        Me.chkCabec.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCabec.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCabec.Location = New System.Drawing.Point(421, 372)
        Me.chkCabec.Name = "chkCabec"
        Me.chkCabec.Size = New System.Drawing.Size(320, 17)
        Me.chkCabec.TabIndex = 64
        Me.chkCabec.Text = "&Gravar Nome dos Campos na 1a Linha do Arquivo?"
        Me.chkCabec.UseVisualStyleBackColor = True
        Me.chkCabec.Visible = False
        '
        'chkTodasEmpresas
        '
        Me.chkTodasEmpresas.AutoSize = True
        Me.chkTodasEmpresas.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTodasEmpresas.Location = New System.Drawing.Point(806, 420)
        Me.chkTodasEmpresas.Name = "chkTodasEmpresas"
        Me.chkTodasEmpresas.Size = New System.Drawing.Size(187, 17)
        Me.chkTodasEmpresas.TabIndex = 65
        Me.chkTodasEmpresas.Text = "Imprimir &TODAS EMPRESAS"
        Me.chkTodasEmpresas.UseVisualStyleBackColor = True
        '
        'cmdQTD
        '
        Me.cmdQTD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdQTD.Location = New System.Drawing.Point(182, 65)
        Me.cmdQTD.Name = "cmdQTD"
        Me.cmdQTD.Size = New System.Drawing.Size(43, 20)
        Me.cmdQTD.TabIndex = 68
        Me.cmdQTD.Text = "&Horas"
        Me.cmdQTD.UseVisualStyleBackColor = True
        '
        'FrmGeraR
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1076, 521)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdQTD)
        Me.Controls.Add(Me.chkTodasEmpresas)
        Me.Controls.Add(Me.chkCabec)
        Me.Controls.Add(Me.cmdColunaFixa)
        Me.Controls.Add(Me.chkPaisagem)
        Me.Controls.Add(Me.cmdApagar)
        Me.Controls.Add(Me.gbTXT)
        Me.Controls.Add(Me.gbBarra)
        Me.Controls.Add(Me.cmdCalendar)
        Me.Controls.Add(Me.txtEspacoEntre)
        Me.Controls.Add(Me.lblEspacoEntre1)
        Me.Controls.Add(Me.chkGravar)
        Me.Controls.Add(Me.gbOpcoes)
        Me.Controls.Add(Me.cmdFormula)
        Me.Controls.Add(Me.CmdFiltrosLimpa)
        Me.Controls.Add(Me.cmdFiltro)
        Me.Controls.Add(Me.ListFiltros)
        Me.Controls.Add(Me.lblFiltros)
        Me.Controls.Add(Me.cmdTotais)
        Me.Controls.Add(Me.cmdVerbas)
        Me.Controls.Add(Me.cmdCLA)
        Me.Controls.Add(Me.lblCla2)
        Me.Controls.Add(Me.lblCla)
        Me.Controls.Add(Me.lblTotalEspaco2)
        Me.Controls.Add(Me.lblTotalEspaco1)
        Me.Controls.Add(Me.lblEspaco)
        Me.Controls.Add(Me.ListEspaco)
        Me.Controls.Add(Me.txtDataBase)
        Me.Controls.Add(Me.lblDataBase)
        Me.Controls.Add(Me.CmdCamposLimpa)
        Me.Controls.Add(Me.cmdCampos)
        Me.Controls.Add(Me.ListCampos)
        Me.Controls.Add(Me.txtCabecalho)
        Me.Controls.Add(Me.lblCabecalho)
        Me.Location = New System.Drawing.Point(100, 0)
        Me.Name = "FrmGeraR"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelorn:  Gerador de Relatórios"
        Me.gbOpcoes.ResumeLayout(False)
        Me.gbOpcoes.PerformLayout()
        Me.gbBarra.ResumeLayout(False)
        Me.gbTXT.ResumeLayout(False)
        Me.gbTXT.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblCabecalho As Label
    Friend WithEvents txtCabecalho As TextBox
    Friend WithEvents ListCampos As ListBox
    Friend WithEvents cmdCampos As Button
    Friend WithEvents CmdCamposLimpa As Button
    Friend WithEvents txtDataBase As TextBox
    Friend WithEvents lblDataBase As Label
    Friend WithEvents lblEspaco As Label
    Friend WithEvents ListEspaco As ListBox
    Friend WithEvents lblTotalEspaco1 As Label
    Friend WithEvents lblTotalEspaco2 As Label
    Friend WithEvents lblCla As Label
    Friend WithEvents lblCla2 As Label
    Friend WithEvents cmdCLA As Button
    Friend WithEvents cmdVerbas As Button
    Friend WithEvents cmdTotais As Button
    Friend WithEvents lblFiltros As Label
    Friend WithEvents ListFiltros As ListBox
    Friend WithEvents cmdFiltro As Button
    Friend WithEvents CmdFiltrosLimpa As Button
    Friend WithEvents cmdFormula As Button
    Friend WithEvents gbOpcoes As GroupBox
    Friend WithEvents chkZero As CheckBox
    Friend WithEvents chkCabecMesAno As CheckBox
    Friend WithEvents chkPagina As CheckBox
    Friend WithEvents chkLinhaTracos As CheckBox
    Friend WithEvents chkLinhaBranco As CheckBox
    Friend WithEvents chkGravar As CheckBox
    Friend WithEvents lblEspacoEntre1 As Label
    Friend WithEvents txtEspacoEntre As TextBox
    Friend WithEvents cmdCalendar As Button
    Friend WithEvents gbBarra As GroupBox
    Friend WithEvents cmdGravar As Button
    Friend WithEvents cmdVoltar As Button
    Friend WithEvents cmdImprimir As Button
    Friend WithEvents gbTXT As GroupBox
    Friend WithEvents chkTXT4 As CheckBox
    Friend WithEvents chkTXT3 As CheckBox
    Friend WithEvents chkTXT2 As CheckBox
    Friend WithEvents chkTXT1 As CheckBox
    Friend WithEvents cmdApagar As Button
    Friend WithEvents chkPaisagem As CheckBox
    Friend WithEvents cmdColunaFixa As Button
    Friend WithEvents chkCabec As CheckBox
    Friend WithEvents chkTodasEmpresas As CheckBox
    Friend WithEvents cmdQTD As Button
    Friend WithEvents cmdExcel As Button
End Class
