Partial Class FrmRegSel
    Inherits System.Windows.Forms.Form

    'NOTA: O procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmRegSel))
        Me.lblRegSel_Operacao = New System.Windows.Forms.Label()
        Me.lblRegSel_Selecionados = New System.Windows.Forms.Label()
        Me.ListRegs = New System.Windows.Forms.CheckedListBox()
        Me.GB_Situacao = New System.Windows.Forms.GroupBox()
        Me.chkSit_ApenasAfasta = New System.Windows.Forms.CheckBox()
        Me.chkSit_FeriasFimNAO = New System.Windows.Forms.CheckBox()
        Me.chkSit_FeriasIniNAO = New System.Windows.Forms.CheckBox()
        Me.chkSit_AfastaNAO = New System.Windows.Forms.CheckBox()
        Me.chkSit_AvisoP = New System.Windows.Forms.CheckBox()
        Me.chkSit_Demitidos = New System.Windows.Forms.CheckBox()
        Me.chkSit_Ativo = New System.Windows.Forms.CheckBox()
        Me.GB_Classifica = New System.Windows.Forms.GroupBox()
        Me.ListCla = New System.Windows.Forms.CheckedListBox()
        Me.GB_Filtros1 = New System.Windows.Forms.GroupBox()
        Me.lblSele_Demissao2 = New System.Windows.Forms.Label()
        Me.lblSele_Admissao2 = New System.Windows.Forms.Label()
        Me.lblSele_Admissao1 = New System.Windows.Forms.Label()
        Me.lblSele_Ferias2 = New System.Windows.Forms.Label()
        Me.lblSele_Demissao1 = New System.Windows.Forms.Label()
        Me.lblSele_Ferias1 = New System.Windows.Forms.Label()
        Me.chkSele_Demitidos = New System.Windows.Forms.CheckBox()
        Me.chkSele_Admitidos = New System.Windows.Forms.CheckBox()
        Me.chkSele_Ferias = New System.Windows.Forms.CheckBox()
        Me.GB_Filtros2 = New System.Windows.Forms.GroupBox()
        Me.chkSele_Filiais = New System.Windows.Forms.CheckBox()
        Me.chkSele_Vinculos = New System.Windows.Forms.CheckBox()
        Me.chkSele_Pensao = New System.Windows.Forms.CheckBox()
        Me.chkSele_Funcoes = New System.Windows.Forms.CheckBox()
        Me.chkSele_LT = New System.Windows.Forms.CheckBox()
        Me.chkSele_CC = New System.Windows.Forms.CheckBox()
        Me.GB_Selecao = New System.Windows.Forms.GroupBox()
        Me.chkSele_1a1_Conserva = New System.Windows.Forms.Button()
        Me.chkSele_1a1_Limpa = New System.Windows.Forms.Button()
        Me.gb_Marcar = New System.Windows.Forms.GroupBox()
        Me.txtAte = New System.Windows.Forms.TextBox()
        Me.lblAte = New System.Windows.Forms.Label()
        Me.txtDe = New System.Windows.Forms.TextBox()
        Me.lblDe = New System.Windows.Forms.Label()
        Me.cmdDesmarcar = New System.Windows.Forms.Button()
        Me.cmdMarcar = New System.Windows.Forms.Button()
        Me.cmdSaida = New System.Windows.Forms.Button()
        Me.cmdSelecao = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.lblMensagem_Local = New System.Windows.Forms.Label()
        Me.GB_Situacao.SuspendLayout()
        Me.GB_Classifica.SuspendLayout()
        Me.GB_Filtros1.SuspendLayout()
        Me.GB_Filtros2.SuspendLayout()
        Me.GB_Selecao.SuspendLayout()
        Me.gb_Marcar.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblRegSel_Operacao
        '
        Me.lblRegSel_Operacao.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblRegSel_Operacao.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRegSel_Operacao.Location = New System.Drawing.Point(8, 8)
        Me.lblRegSel_Operacao.Name = "lblRegSel_Operacao"
        Me.lblRegSel_Operacao.Size = New System.Drawing.Size(423, 16)
        Me.lblRegSel_Operacao.TabIndex = 1
        '
        'lblRegSel_Selecionados
        '
        Me.lblRegSel_Selecionados.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblRegSel_Selecionados.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRegSel_Selecionados.ForeColor = System.Drawing.Color.Black
        Me.lblRegSel_Selecionados.Location = New System.Drawing.Point(454, 8)
        Me.lblRegSel_Selecionados.Name = "lblRegSel_Selecionados"
        Me.lblRegSel_Selecionados.Size = New System.Drawing.Size(568, 16)
        Me.lblRegSel_Selecionados.TabIndex = 2
        '
        'ListRegs
        '
        Me.ListRegs.CheckOnClick = True
        Me.ListRegs.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListRegs.ForeColor = System.Drawing.Color.Red
        Me.ListRegs.Location = New System.Drawing.Point(454, 32)
        Me.ListRegs.Name = "ListRegs"
        Me.ListRegs.Size = New System.Drawing.Size(568, 409)
        Me.ListRegs.TabIndex = 0
        '
        'GB_Situacao
        '
        Me.GB_Situacao.Controls.Add(Me.chkSit_ApenasAfasta)
        Me.GB_Situacao.Controls.Add(Me.chkSit_FeriasFimNAO)
        Me.GB_Situacao.Controls.Add(Me.chkSit_FeriasIniNAO)
        Me.GB_Situacao.Controls.Add(Me.chkSit_AfastaNAO)
        Me.GB_Situacao.Controls.Add(Me.chkSit_AvisoP)
        Me.GB_Situacao.Controls.Add(Me.chkSit_Demitidos)
        Me.GB_Situacao.Controls.Add(Me.chkSit_Ativo)
        Me.GB_Situacao.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GB_Situacao.Location = New System.Drawing.Point(8, 123)
        Me.GB_Situacao.Name = "GB_Situacao"
        Me.GB_Situacao.Size = New System.Drawing.Size(230, 140)
        Me.GB_Situacao.TabIndex = 4
        Me.GB_Situacao.TabStop = False
        Me.GB_Situacao.Text = "Situação"
        '
        'chkSit_ApenasAfasta
        '
        Me.chkSit_ApenasAfasta.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSit_ApenasAfasta.Location = New System.Drawing.Point(8, 113)
        Me.chkSit_ApenasAfasta.Name = "chkSit_ApenasAfasta"
        Me.chkSit_ApenasAfasta.Size = New System.Drawing.Size(216, 16)
        Me.chkSit_ApenasAfasta.TabIndex = 7
        Me.chkSit_ApenasAfasta.Text = "&A - Apenas Afastados Hoje"
        '
        'chkSit_FeriasFimNAO
        '
        Me.chkSit_FeriasFimNAO.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSit_FeriasFimNAO.Location = New System.Drawing.Point(8, 97)
        Me.chkSit_FeriasFimNAO.Name = "chkSit_FeriasFimNAO"
        Me.chkSit_FeriasFimNAO.Size = New System.Drawing.Size(216, 16)
        Me.chkSit_FeriasFimNAO.TabIndex = 6
        Me.chkSit_FeriasFimNAO.Text = "&6 - Férias Terminando (RETIRAR)"
        '
        'chkSit_FeriasIniNAO
        '
        Me.chkSit_FeriasIniNAO.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSit_FeriasIniNAO.Location = New System.Drawing.Point(8, 81)
        Me.chkSit_FeriasIniNAO.Name = "chkSit_FeriasIniNAO"
        Me.chkSit_FeriasIniNAO.Size = New System.Drawing.Size(202, 16)
        Me.chkSit_FeriasIniNAO.TabIndex = 5
        Me.chkSit_FeriasIniNAO.Text = "&5 - Férias Iniciando (RETIRAR)"
        '
        'chkSit_AfastaNAO
        '
        Me.chkSit_AfastaNAO.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSit_AfastaNAO.Location = New System.Drawing.Point(8, 65)
        Me.chkSit_AfastaNAO.Name = "chkSit_AfastaNAO"
        Me.chkSit_AfastaNAO.Size = New System.Drawing.Size(172, 16)
        Me.chkSit_AfastaNAO.TabIndex = 4
        Me.chkSit_AfastaNAO.Text = "&4 - Afastados (RETIRAR)"
        '
        'chkSit_AvisoP
        '
        Me.chkSit_AvisoP.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSit_AvisoP.Location = New System.Drawing.Point(8, 49)
        Me.chkSit_AvisoP.Name = "chkSit_AvisoP"
        Me.chkSit_AvisoP.Size = New System.Drawing.Size(172, 16)
        Me.chkSit_AvisoP.TabIndex = 3
        Me.chkSit_AvisoP.Text = "&3 - Aviso Prévio este Mês"
        '
        'chkSit_Demitidos
        '
        Me.chkSit_Demitidos.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSit_Demitidos.Location = New System.Drawing.Point(8, 34)
        Me.chkSit_Demitidos.Name = "chkSit_Demitidos"
        Me.chkSit_Demitidos.Size = New System.Drawing.Size(152, 16)
        Me.chkSit_Demitidos.TabIndex = 2
        Me.chkSit_Demitidos.Text = "&2 - Demitidos"
        '
        'chkSit_Ativo
        '
        Me.chkSit_Ativo.Checked = True
        Me.chkSit_Ativo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSit_Ativo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSit_Ativo.Location = New System.Drawing.Point(8, 19)
        Me.chkSit_Ativo.Name = "chkSit_Ativo"
        Me.chkSit_Ativo.Size = New System.Drawing.Size(162, 16)
        Me.chkSit_Ativo.TabIndex = 0
        Me.chkSit_Ativo.Text = "&1 - Ativos"
        '
        'GB_Classifica
        '
        Me.GB_Classifica.Controls.Add(Me.ListCla)
        Me.GB_Classifica.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GB_Classifica.Location = New System.Drawing.Point(244, 32)
        Me.GB_Classifica.Name = "GB_Classifica"
        Me.GB_Classifica.Size = New System.Drawing.Size(194, 172)
        Me.GB_Classifica.TabIndex = 5
        Me.GB_Classifica.TabStop = False
        Me.GB_Classifica.Text = "Classificação da Lista ao lado"
        '
        'ListCla
        '
        Me.ListCla.BackColor = System.Drawing.SystemColors.Menu
        Me.ListCla.CheckOnClick = True
        Me.ListCla.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListCla.Location = New System.Drawing.Point(8, 24)
        Me.ListCla.Name = "ListCla"
        Me.ListCla.Size = New System.Drawing.Size(179, 132)
        Me.ListCla.TabIndex = 0
        '
        'GB_Filtros1
        '
        Me.GB_Filtros1.Controls.Add(Me.lblSele_Demissao2)
        Me.GB_Filtros1.Controls.Add(Me.lblSele_Admissao2)
        Me.GB_Filtros1.Controls.Add(Me.lblSele_Admissao1)
        Me.GB_Filtros1.Controls.Add(Me.lblSele_Ferias2)
        Me.GB_Filtros1.Controls.Add(Me.lblSele_Demissao1)
        Me.GB_Filtros1.Controls.Add(Me.lblSele_Ferias1)
        Me.GB_Filtros1.Controls.Add(Me.chkSele_Demitidos)
        Me.GB_Filtros1.Controls.Add(Me.chkSele_Admitidos)
        Me.GB_Filtros1.Controls.Add(Me.chkSele_Ferias)
        Me.GB_Filtros1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GB_Filtros1.Location = New System.Drawing.Point(11, 269)
        Me.GB_Filtros1.Name = "GB_Filtros1"
        Me.GB_Filtros1.Size = New System.Drawing.Size(427, 96)
        Me.GB_Filtros1.TabIndex = 6
        Me.GB_Filtros1.TabStop = False
        Me.GB_Filtros1.Text = "Férias / Admissão / Demissão"
        '
        'lblSele_Demissao2
        '
        Me.lblSele_Demissao2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblSele_Demissao2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSele_Demissao2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSele_Demissao2.Location = New System.Drawing.Point(252, 72)
        Me.lblSele_Demissao2.Name = "lblSele_Demissao2"
        Me.lblSele_Demissao2.Size = New System.Drawing.Size(88, 16)
        Me.lblSele_Demissao2.TabIndex = 9
        Me.lblSele_Demissao2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSele_Admissao2
        '
        Me.lblSele_Admissao2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblSele_Admissao2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSele_Admissao2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSele_Admissao2.Location = New System.Drawing.Point(252, 48)
        Me.lblSele_Admissao2.Name = "lblSele_Admissao2"
        Me.lblSele_Admissao2.Size = New System.Drawing.Size(88, 16)
        Me.lblSele_Admissao2.TabIndex = 8
        Me.lblSele_Admissao2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSele_Admissao1
        '
        Me.lblSele_Admissao1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblSele_Admissao1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSele_Admissao1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSele_Admissao1.Location = New System.Drawing.Point(156, 48)
        Me.lblSele_Admissao1.Name = "lblSele_Admissao1"
        Me.lblSele_Admissao1.Size = New System.Drawing.Size(88, 16)
        Me.lblSele_Admissao1.TabIndex = 7
        Me.lblSele_Admissao1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSele_Ferias2
        '
        Me.lblSele_Ferias2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblSele_Ferias2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSele_Ferias2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSele_Ferias2.Location = New System.Drawing.Point(252, 24)
        Me.lblSele_Ferias2.Name = "lblSele_Ferias2"
        Me.lblSele_Ferias2.Size = New System.Drawing.Size(88, 16)
        Me.lblSele_Ferias2.TabIndex = 6
        Me.lblSele_Ferias2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSele_Demissao1
        '
        Me.lblSele_Demissao1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblSele_Demissao1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSele_Demissao1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSele_Demissao1.Location = New System.Drawing.Point(156, 72)
        Me.lblSele_Demissao1.Name = "lblSele_Demissao1"
        Me.lblSele_Demissao1.Size = New System.Drawing.Size(88, 16)
        Me.lblSele_Demissao1.TabIndex = 5
        Me.lblSele_Demissao1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSele_Ferias1
        '
        Me.lblSele_Ferias1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblSele_Ferias1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSele_Ferias1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSele_Ferias1.Location = New System.Drawing.Point(156, 24)
        Me.lblSele_Ferias1.Name = "lblSele_Ferias1"
        Me.lblSele_Ferias1.Size = New System.Drawing.Size(88, 16)
        Me.lblSele_Ferias1.TabIndex = 3
        Me.lblSele_Ferias1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkSele_Demitidos
        '
        Me.chkSele_Demitidos.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSele_Demitidos.Location = New System.Drawing.Point(8, 72)
        Me.chkSele_Demitidos.Name = "chkSele_Demitidos"
        Me.chkSele_Demitidos.Size = New System.Drawing.Size(145, 16)
        Me.chkSele_Demitidos.TabIndex = 2
        Me.chkSele_Demitidos.Text = "&9- Demitidos entre"
        '
        'chkSele_Admitidos
        '
        Me.chkSele_Admitidos.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSele_Admitidos.Location = New System.Drawing.Point(8, 48)
        Me.chkSele_Admitidos.Name = "chkSele_Admitidos"
        Me.chkSele_Admitidos.Size = New System.Drawing.Size(145, 16)
        Me.chkSele_Admitidos.TabIndex = 1
        Me.chkSele_Admitidos.Text = "&8- Admitidos entre"
        '
        'chkSele_Ferias
        '
        Me.chkSele_Ferias.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSele_Ferias.Location = New System.Drawing.Point(8, 24)
        Me.chkSele_Ferias.Name = "chkSele_Ferias"
        Me.chkSele_Ferias.Size = New System.Drawing.Size(145, 16)
        Me.chkSele_Ferias.TabIndex = 0
        Me.chkSele_Ferias.Text = "&7- Férias entre"
        '
        'GB_Filtros2
        '
        Me.GB_Filtros2.Controls.Add(Me.chkSele_Filiais)
        Me.GB_Filtros2.Controls.Add(Me.chkSele_Vinculos)
        Me.GB_Filtros2.Controls.Add(Me.chkSele_Pensao)
        Me.GB_Filtros2.Controls.Add(Me.chkSele_Funcoes)
        Me.GB_Filtros2.Controls.Add(Me.chkSele_LT)
        Me.GB_Filtros2.Controls.Add(Me.chkSele_CC)
        Me.GB_Filtros2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GB_Filtros2.Location = New System.Drawing.Point(2, 382)
        Me.GB_Filtros2.Name = "GB_Filtros2"
        Me.GB_Filtros2.Size = New System.Drawing.Size(176, 127)
        Me.GB_Filtros2.TabIndex = 7
        Me.GB_Filtros2.TabStop = False
        Me.GB_Filtros2.Text = "Outros Filtros"
        '
        'chkSele_Filiais
        '
        Me.chkSele_Filiais.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSele_Filiais.Location = New System.Drawing.Point(8, 105)
        Me.chkSele_Filiais.Name = "chkSele_Filiais"
        Me.chkSele_Filiais.Size = New System.Drawing.Size(152, 16)
        Me.chkSele_Filiais.TabIndex = 5
        Me.chkSele_Filiais.Text = "Filiais"
        '
        'chkSele_Vinculos
        '
        Me.chkSele_Vinculos.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSele_Vinculos.Location = New System.Drawing.Point(8, 88)
        Me.chkSele_Vinculos.Name = "chkSele_Vinculos"
        Me.chkSele_Vinculos.Size = New System.Drawing.Size(152, 16)
        Me.chkSele_Vinculos.TabIndex = 4
        Me.chkSele_Vinculos.Text = "Vínculos"
        '
        'chkSele_Pensao
        '
        Me.chkSele_Pensao.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSele_Pensao.Location = New System.Drawing.Point(8, 72)
        Me.chkSele_Pensao.Name = "chkSele_Pensao"
        Me.chkSele_Pensao.Size = New System.Drawing.Size(162, 16)
        Me.chkSele_Pensao.TabIndex = 3
        Me.chkSele_Pensao.Text = "Com Pensão Alimenticia"
        '
        'chkSele_Funcoes
        '
        Me.chkSele_Funcoes.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSele_Funcoes.Location = New System.Drawing.Point(8, 40)
        Me.chkSele_Funcoes.Name = "chkSele_Funcoes"
        Me.chkSele_Funcoes.Size = New System.Drawing.Size(152, 16)
        Me.chkSele_Funcoes.TabIndex = 2
        Me.chkSele_Funcoes.Text = "Funções"
        '
        'chkSele_LT
        '
        Me.chkSele_LT.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSele_LT.Location = New System.Drawing.Point(8, 56)
        Me.chkSele_LT.Name = "chkSele_LT"
        Me.chkSele_LT.Size = New System.Drawing.Size(162, 16)
        Me.chkSele_LT.TabIndex = 1
        Me.chkSele_LT.Text = "Locais de Trabalho"
        '
        'chkSele_CC
        '
        Me.chkSele_CC.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSele_CC.Location = New System.Drawing.Point(8, 24)
        Me.chkSele_CC.Name = "chkSele_CC"
        Me.chkSele_CC.Size = New System.Drawing.Size(152, 16)
        Me.chkSele_CC.TabIndex = 0
        Me.chkSele_CC.Text = "Centros de Custo"
        '
        'GB_Selecao
        '
        Me.GB_Selecao.BackColor = System.Drawing.Color.Transparent
        Me.GB_Selecao.Controls.Add(Me.chkSele_1a1_Conserva)
        Me.GB_Selecao.Controls.Add(Me.chkSele_1a1_Limpa)
        Me.GB_Selecao.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GB_Selecao.Location = New System.Drawing.Point(8, 32)
        Me.GB_Selecao.Name = "GB_Selecao"
        Me.GB_Selecao.Size = New System.Drawing.Size(230, 85)
        Me.GB_Selecao.TabIndex = 8
        Me.GB_Selecao.TabStop = False
        Me.GB_Selecao.Text = "Selecione Funcionários 1 a 1"
        '
        'chkSele_1a1_Conserva
        '
        Me.chkSele_1a1_Conserva.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSele_1a1_Conserva.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkSele_1a1_Conserva.Location = New System.Drawing.Point(6, 54)
        Me.chkSele_1a1_Conserva.Name = "chkSele_1a1_Conserva"
        Me.chkSele_1a1_Conserva.Size = New System.Drawing.Size(189, 24)
        Me.chkSele_1a1_Conserva.TabIndex = 4
        Me.chkSele_1a1_Conserva.Text = "&Conservando a Lista"
        Me.chkSele_1a1_Conserva.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkSele_1a1_Limpa
        '
        Me.chkSele_1a1_Limpa.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSele_1a1_Limpa.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkSele_1a1_Limpa.Location = New System.Drawing.Point(6, 24)
        Me.chkSele_1a1_Limpa.Name = "chkSele_1a1_Limpa"
        Me.chkSele_1a1_Limpa.Size = New System.Drawing.Size(191, 24)
        Me.chkSele_1a1_Limpa.TabIndex = 3
        Me.chkSele_1a1_Limpa.Text = "&Limpando a Lista Antes"
        Me.chkSele_1a1_Limpa.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gb_Marcar
        '
        Me.gb_Marcar.Controls.Add(Me.txtAte)
        Me.gb_Marcar.Controls.Add(Me.lblAte)
        Me.gb_Marcar.Controls.Add(Me.txtDe)
        Me.gb_Marcar.Controls.Add(Me.lblDe)
        Me.gb_Marcar.Controls.Add(Me.cmdDesmarcar)
        Me.gb_Marcar.Controls.Add(Me.cmdMarcar)
        Me.gb_Marcar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb_Marcar.Location = New System.Drawing.Point(223, 382)
        Me.gb_Marcar.Name = "gb_Marcar"
        Me.gb_Marcar.Size = New System.Drawing.Size(208, 127)
        Me.gb_Marcar.TabIndex = 9
        Me.gb_Marcar.TabStop = False
        Me.gb_Marcar.Text = "Marcar na Lista ao Lado"
        '
        'txtAte
        '
        Me.txtAte.BackColor = System.Drawing.Color.Silver
        Me.txtAte.Location = New System.Drawing.Point(99, 31)
        Me.txtAte.Name = "txtAte"
        Me.txtAte.Size = New System.Drawing.Size(75, 21)
        Me.txtAte.TabIndex = 5
        Me.txtAte.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblAte
        '
        Me.lblAte.AutoSize = True
        Me.lblAte.Location = New System.Drawing.Point(99, 17)
        Me.lblAte.Name = "lblAte"
        Me.lblAte.Size = New System.Drawing.Size(26, 13)
        Me.lblAte.TabIndex = 4
        Me.lblAte.Text = "Até"
        '
        'txtDe
        '
        Me.txtDe.BackColor = System.Drawing.Color.Silver
        Me.txtDe.Location = New System.Drawing.Point(9, 31)
        Me.txtDe.Name = "txtDe"
        Me.txtDe.Size = New System.Drawing.Size(75, 21)
        Me.txtDe.TabIndex = 3
        Me.txtDe.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDe
        '
        Me.lblDe.AutoSize = True
        Me.lblDe.Location = New System.Drawing.Point(6, 17)
        Me.lblDe.Name = "lblDe"
        Me.lblDe.Size = New System.Drawing.Size(23, 13)
        Me.lblDe.TabIndex = 2
        Me.lblDe.Text = "De"
        '
        'cmdDesmarcar
        '
        Me.cmdDesmarcar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDesmarcar.Location = New System.Drawing.Point(6, 88)
        Me.cmdDesmarcar.Name = "cmdDesmarcar"
        Me.cmdDesmarcar.Size = New System.Drawing.Size(194, 24)
        Me.cmdDesmarcar.TabIndex = 1
        Me.cmdDesmarcar.Text = "&Desmarcar Todos -->"
        Me.cmdDesmarcar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdMarcar
        '
        Me.cmdMarcar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMarcar.Location = New System.Drawing.Point(6, 58)
        Me.cmdMarcar.Name = "cmdMarcar"
        Me.cmdMarcar.Size = New System.Drawing.Size(194, 26)
        Me.cmdMarcar.TabIndex = 0
        Me.cmdMarcar.Text = "&Marcar Todos ou De Para  -->"
        Me.cmdMarcar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdSaida
        '
        Me.cmdSaida.BackColor = System.Drawing.Color.Gainsboro
        Me.cmdSaida.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSaida.Image = CType(resources.GetObject("cmdSaida.Image"), System.Drawing.Image)
        Me.cmdSaida.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSaida.Location = New System.Drawing.Point(846, 447)
        Me.cmdSaida.Name = "cmdSaida"
        Me.cmdSaida.Size = New System.Drawing.Size(176, 44)
        Me.cmdSaida.TabIndex = 2
        Me.cmdSaida.Text = "&Sair Sem Selecionar"
        Me.cmdSaida.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSaida.UseVisualStyleBackColor = False
        '
        'cmdSelecao
        '
        Me.cmdSelecao.BackColor = System.Drawing.Color.Gainsboro
        Me.cmdSelecao.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSelecao.Image = CType(resources.GetObject("cmdSelecao.Image"), System.Drawing.Image)
        Me.cmdSelecao.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSelecao.Location = New System.Drawing.Point(454, 447)
        Me.cmdSelecao.Name = "cmdSelecao"
        Me.cmdSelecao.Size = New System.Drawing.Size(208, 47)
        Me.cmdSelecao.TabIndex = 1
        Me.cmdSelecao.Text = "&Final da Seleção"
        Me.cmdSelecao.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSelecao.UseVisualStyleBackColor = False
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'lblMensagem_Local
        '
        Me.lblMensagem_Local.BackColor = System.Drawing.Color.Red
        Me.lblMensagem_Local.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMensagem_Local.ForeColor = System.Drawing.Color.White
        Me.lblMensagem_Local.Location = New System.Drawing.Point(454, 497)
        Me.lblMensagem_Local.Name = "lblMensagem_Local"
        Me.lblMensagem_Local.Size = New System.Drawing.Size(568, 16)
        Me.lblMensagem_Local.TabIndex = 10
        Me.lblMensagem_Local.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblMensagem_Local.Visible = False
        '
        'FrmRegSel
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1076, 521)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblMensagem_Local)
        Me.Controls.Add(Me.cmdSelecao)
        Me.Controls.Add(Me.cmdSaida)
        Me.Controls.Add(Me.gb_Marcar)
        Me.Controls.Add(Me.GB_Selecao)
        Me.Controls.Add(Me.GB_Filtros2)
        Me.Controls.Add(Me.GB_Filtros1)
        Me.Controls.Add(Me.GB_Classifica)
        Me.Controls.Add(Me.GB_Situacao)
        Me.Controls.Add(Me.ListRegs)
        Me.Controls.Add(Me.lblRegSel_Selecionados)
        Me.Controls.Add(Me.lblRegSel_Operacao)
        Me.Location = New System.Drawing.Point(100, 0)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmRegSel"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor:  Seleção de Funcionários"
        Me.GB_Situacao.ResumeLayout(False)
        Me.GB_Classifica.ResumeLayout(False)
        Me.GB_Filtros1.ResumeLayout(False)
        Me.GB_Filtros2.ResumeLayout(False)
        Me.GB_Selecao.ResumeLayout(False)
        Me.gb_Marcar.ResumeLayout(False)
        Me.gb_Marcar.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
