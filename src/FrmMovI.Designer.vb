<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMovI
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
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

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMovI))
        Me.lblListREG = New System.Windows.Forms.Label()
        Me.ListREGS = New System.Windows.Forms.ListBox()
        Me.cmdOutra_Verba = New System.Windows.Forms.Button()
        Me.lblMov_Verba2 = New System.Windows.Forms.Label()
        Me.lblVerba = New System.Windows.Forms.Label()
        Me.lblMOV_QTD = New System.Windows.Forms.Label()
        Me.txtMOV_QTD = New System.Windows.Forms.TextBox()
        Me.lblMOV_VALOR = New System.Windows.Forms.Label()
        Me.txtMOV_VALOR = New System.Windows.Forms.TextBox()
        Me.gb2 = New System.Windows.Forms.GroupBox()
        Me.chkMov_LT_Fixo = New System.Windows.Forms.CheckBox()
        Me.chkMOV_CC_Fixo = New System.Windows.Forms.CheckBox()
        Me.chkMov_Funcao_Fixa = New System.Windows.Forms.CheckBox()
        Me.chkMov_VerbaFixa = New System.Windows.Forms.CheckBox()
        Me.lblMov_Lote2 = New System.Windows.Forms.Label()
        Me.lblMov_Lote1 = New System.Windows.Forms.Label()
        Me.cmdOutro_Lote = New System.Windows.Forms.Button()
        Me.gb1 = New System.Windows.Forms.GroupBox()
        Me.ChkMov_Chamar_RegSel = New System.Windows.Forms.CheckBox()
        Me.chkMov_Chamar1a1 = New System.Windows.Forms.CheckBox()
        Me.cmdOutro_REG = New System.Windows.Forms.Button()
        Me.chkComplemento = New System.Windows.Forms.CheckBox()
        Me.lblMOV_Complemento = New System.Windows.Forms.Label()
        Me.lblMov_Mensagem = New System.Windows.Forms.Label()
        Me.gb3 = New System.Windows.Forms.GroupBox()
        Me.lblOutrosMov = New System.Windows.Forms.Label()
        Me.ListMov = New System.Windows.Forms.ListBox()
        Me.lblAviso = New System.Windows.Forms.Label()
        Me.gbBarra = New System.Windows.Forms.GroupBox()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.cmdGravar = New System.Windows.Forms.Button()
        Me.gbForm = New System.Windows.Forms.GroupBox()
        Me.chkAdiantamento = New System.Windows.Forms.CheckBox()
        Me.txtMov_Dias = New System.Windows.Forms.TextBox()
        Me.lblMov_Dias = New System.Windows.Forms.Label()
        Me.gb2.SuspendLayout()
        Me.gb1.SuspendLayout()
        Me.gb3.SuspendLayout()
        Me.gbBarra.SuspendLayout()
        Me.gbForm.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblListREG
        '
        Me.lblListREG.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblListREG.Location = New System.Drawing.Point(265, 20)
        Me.lblListREG.Name = "lblListREG"
        Me.lblListREG.Size = New System.Drawing.Size(534, 16)
        Me.lblListREG.TabIndex = 6
        Me.lblListREG.Text = "Funcionário(s)  para registro de Movimento"
        Me.lblListREG.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ListREGS
        '
        Me.ListREGS.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ListREGS.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListREGS.ItemHeight = 14
        Me.ListREGS.Location = New System.Drawing.Point(265, 39)
        Me.ListREGS.Name = "ListREGS"
        Me.ListREGS.Size = New System.Drawing.Size(534, 60)
        Me.ListREGS.TabIndex = 5
        '
        'cmdOutra_Verba
        '
        Me.cmdOutra_Verba.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOutra_Verba.Location = New System.Drawing.Point(7, 53)
        Me.cmdOutra_Verba.Name = "cmdOutra_Verba"
        Me.cmdOutra_Verba.Size = New System.Drawing.Size(164, 19)
        Me.cmdOutra_Verba.TabIndex = 20
        Me.cmdOutra_Verba.Text = "& 2 -Escolher Outra VERBA"
        Me.cmdOutra_Verba.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdOutra_Verba.UseVisualStyleBackColor = True
        '
        'lblMov_Verba2
        '
        Me.lblMov_Verba2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMov_Verba2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMov_Verba2.Location = New System.Drawing.Point(314, 111)
        Me.lblMov_Verba2.Name = "lblMov_Verba2"
        Me.lblMov_Verba2.Size = New System.Drawing.Size(369, 17)
        Me.lblMov_Verba2.TabIndex = 19
        Me.lblMov_Verba2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblVerba
        '
        Me.lblVerba.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVerba.Location = New System.Drawing.Point(265, 109)
        Me.lblVerba.Name = "lblVerba"
        Me.lblVerba.Size = New System.Drawing.Size(49, 19)
        Me.lblVerba.TabIndex = 18
        Me.lblVerba.Text = "Verba"
        Me.lblVerba.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMOV_QTD
        '
        Me.lblMOV_QTD.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMOV_QTD.Location = New System.Drawing.Point(264, 191)
        Me.lblMOV_QTD.Name = "lblMOV_QTD"
        Me.lblMOV_QTD.Size = New System.Drawing.Size(110, 15)
        Me.lblMOV_QTD.TabIndex = 22
        Me.lblMOV_QTD.Text = "Horas Minutos"
        Me.lblMOV_QTD.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtMOV_QTD
        '
        Me.txtMOV_QTD.BackColor = System.Drawing.SystemColors.Menu
        Me.txtMOV_QTD.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMOV_QTD.Location = New System.Drawing.Point(266, 211)
        Me.txtMOV_QTD.MaxLength = 8
        Me.txtMOV_QTD.Name = "txtMOV_QTD"
        Me.txtMOV_QTD.Size = New System.Drawing.Size(109, 21)
        Me.txtMOV_QTD.TabIndex = 21
        Me.txtMOV_QTD.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblMOV_VALOR
        '
        Me.lblMOV_VALOR.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMOV_VALOR.Location = New System.Drawing.Point(407, 191)
        Me.lblMOV_VALOR.Name = "lblMOV_VALOR"
        Me.lblMOV_VALOR.Size = New System.Drawing.Size(110, 15)
        Me.lblMOV_VALOR.TabIndex = 24
        Me.lblMOV_VALOR.Text = "VALOR"
        Me.lblMOV_VALOR.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtMOV_VALOR
        '
        Me.txtMOV_VALOR.BackColor = System.Drawing.SystemColors.Menu
        Me.txtMOV_VALOR.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMOV_VALOR.Location = New System.Drawing.Point(407, 211)
        Me.txtMOV_VALOR.MaxLength = 12
        Me.txtMOV_VALOR.Name = "txtMOV_VALOR"
        Me.txtMOV_VALOR.Size = New System.Drawing.Size(109, 21)
        Me.txtMOV_VALOR.TabIndex = 23
        Me.txtMOV_VALOR.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'gb2
        '
        Me.gb2.Controls.Add(Me.chkMov_LT_Fixo)
        Me.gb2.Controls.Add(Me.chkMOV_CC_Fixo)
        Me.gb2.Controls.Add(Me.chkMov_Funcao_Fixa)
        Me.gb2.Controls.Add(Me.chkMov_VerbaFixa)
        Me.gb2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb2.Location = New System.Drawing.Point(44, 119)
        Me.gb2.Name = "gb2"
        Me.gb2.Size = New System.Drawing.Size(215, 113)
        Me.gb2.TabIndex = 25
        Me.gb2.TabStop = False
        Me.gb2.Text = "Ferramentas"
        '
        'chkMov_LT_Fixo
        '
        Me.chkMov_LT_Fixo.AutoSize = True
        Me.chkMov_LT_Fixo.Enabled = False
        Me.chkMov_LT_Fixo.Location = New System.Drawing.Point(7, 88)
        Me.chkMov_LT_Fixo.Name = "chkMov_LT_Fixo"
        Me.chkMov_LT_Fixo.Size = New System.Drawing.Size(181, 17)
        Me.chkMov_LT_Fixo.TabIndex = 3
        Me.chkMov_LT_Fixo.Text = "Bloquear Local de Trabalho"
        Me.chkMov_LT_Fixo.UseVisualStyleBackColor = True
        '
        'chkMOV_CC_Fixo
        '
        Me.chkMOV_CC_Fixo.AutoSize = True
        Me.chkMOV_CC_Fixo.Enabled = False
        Me.chkMOV_CC_Fixo.Location = New System.Drawing.Point(7, 65)
        Me.chkMOV_CC_Fixo.Name = "chkMOV_CC_Fixo"
        Me.chkMOV_CC_Fixo.Size = New System.Drawing.Size(175, 17)
        Me.chkMOV_CC_Fixo.TabIndex = 2
        Me.chkMOV_CC_Fixo.Text = "Bloquear Centro de Custo"
        Me.chkMOV_CC_Fixo.UseVisualStyleBackColor = True
        '
        'chkMov_Funcao_Fixa
        '
        Me.chkMov_Funcao_Fixa.AutoSize = True
        Me.chkMov_Funcao_Fixa.Enabled = False
        Me.chkMov_Funcao_Fixa.Location = New System.Drawing.Point(7, 42)
        Me.chkMov_Funcao_Fixa.Name = "chkMov_Funcao_Fixa"
        Me.chkMov_Funcao_Fixa.Size = New System.Drawing.Size(127, 17)
        Me.chkMov_Funcao_Fixa.TabIndex = 1
        Me.chkMov_Funcao_Fixa.Text = "Bloquear Funções"
        Me.chkMov_Funcao_Fixa.UseVisualStyleBackColor = True
        '
        'chkMov_VerbaFixa
        '
        Me.chkMov_VerbaFixa.AutoSize = True
        Me.chkMov_VerbaFixa.Location = New System.Drawing.Point(7, 19)
        Me.chkMov_VerbaFixa.Name = "chkMov_VerbaFixa"
        Me.chkMov_VerbaFixa.Size = New System.Drawing.Size(139, 17)
        Me.chkMov_VerbaFixa.TabIndex = 0
        Me.chkMov_VerbaFixa.Text = "Manter VERBA FIXA"
        Me.chkMov_VerbaFixa.UseVisualStyleBackColor = True
        '
        'lblMov_Lote2
        '
        Me.lblMov_Lote2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMov_Lote2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMov_Lote2.Location = New System.Drawing.Point(725, 110)
        Me.lblMov_Lote2.Name = "lblMov_Lote2"
        Me.lblMov_Lote2.Size = New System.Drawing.Size(75, 18)
        Me.lblMov_Lote2.TabIndex = 27
        Me.lblMov_Lote2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMov_Lote1
        '
        Me.lblMov_Lote1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMov_Lote1.Location = New System.Drawing.Point(686, 111)
        Me.lblMov_Lote1.Name = "lblMov_Lote1"
        Me.lblMov_Lote1.Size = New System.Drawing.Size(41, 16)
        Me.lblMov_Lote1.TabIndex = 26
        Me.lblMov_Lote1.Text = "Lote"
        Me.lblMov_Lote1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdOutro_Lote
        '
        Me.cmdOutro_Lote.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOutro_Lote.Location = New System.Drawing.Point(7, 87)
        Me.cmdOutro_Lote.Name = "cmdOutro_Lote"
        Me.cmdOutro_Lote.Size = New System.Drawing.Size(164, 19)
        Me.cmdOutro_Lote.TabIndex = 28
        Me.cmdOutro_Lote.Text = "&3 - Escolher Outro LOTE"
        Me.cmdOutro_Lote.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdOutro_Lote.UseVisualStyleBackColor = True
        '
        'gb1
        '
        Me.gb1.Controls.Add(Me.ChkMov_Chamar_RegSel)
        Me.gb1.Controls.Add(Me.chkMov_Chamar1a1)
        Me.gb1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb1.Location = New System.Drawing.Point(44, 30)
        Me.gb1.Name = "gb1"
        Me.gb1.Size = New System.Drawing.Size(215, 74)
        Me.gb1.TabIndex = 29
        Me.gb1.TabStop = False
        Me.gb1.Text = "Como Chamar os Funcionários"
        '
        'ChkMov_Chamar_RegSel
        '
        Me.ChkMov_Chamar_RegSel.AutoSize = True
        Me.ChkMov_Chamar_RegSel.Location = New System.Drawing.Point(7, 42)
        Me.ChkMov_Chamar_RegSel.Name = "ChkMov_Chamar_RegSel"
        Me.ChkMov_Chamar_RegSel.Size = New System.Drawing.Size(197, 17)
        Me.ChkMov_Chamar_RegSel.TabIndex = 1
        Me.ChkMov_Chamar_RegSel.Text = "Selecionar Vários de uma vez"
        Me.ChkMov_Chamar_RegSel.UseVisualStyleBackColor = True
        '
        'chkMov_Chamar1a1
        '
        Me.chkMov_Chamar1a1.AutoSize = True
        Me.chkMov_Chamar1a1.Checked = True
        Me.chkMov_Chamar1a1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMov_Chamar1a1.Location = New System.Drawing.Point(7, 21)
        Me.chkMov_Chamar1a1.Name = "chkMov_Chamar1a1"
        Me.chkMov_Chamar1a1.Size = New System.Drawing.Size(121, 17)
        Me.chkMov_Chamar1a1.TabIndex = 0
        Me.chkMov_Chamar1a1.Text = "Chamando 1 a 1"
        Me.chkMov_Chamar1a1.UseVisualStyleBackColor = True
        '
        'cmdOutro_REG
        '
        Me.cmdOutro_REG.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOutro_REG.Location = New System.Drawing.Point(7, 19)
        Me.cmdOutro_REG.Name = "cmdOutro_REG"
        Me.cmdOutro_REG.Size = New System.Drawing.Size(164, 19)
        Me.cmdOutro_REG.TabIndex = 30
        Me.cmdOutro_REG.Text = "& 1 -Outro FUNCIONÁRIO"
        Me.cmdOutro_REG.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdOutro_REG.UseVisualStyleBackColor = True
        '
        'chkComplemento
        '
        Me.chkComplemento.AutoSize = True
        Me.chkComplemento.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkComplemento.Location = New System.Drawing.Point(265, 138)
        Me.chkComplemento.Name = "chkComplemento"
        Me.chkComplemento.Size = New System.Drawing.Size(111, 17)
        Me.chkComplemento.TabIndex = 41
        Me.chkComplemento.Text = "Complementar"
        Me.chkComplemento.UseVisualStyleBackColor = True
        '
        'lblMOV_Complemento
        '
        Me.lblMOV_Complemento.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMOV_Complemento.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMOV_Complemento.Location = New System.Drawing.Point(405, 138)
        Me.lblMOV_Complemento.Name = "lblMOV_Complemento"
        Me.lblMOV_Complemento.Size = New System.Drawing.Size(398, 18)
        Me.lblMOV_Complemento.TabIndex = 42
        Me.lblMOV_Complemento.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMov_Mensagem
        '
        Me.lblMov_Mensagem.AutoSize = True
        Me.lblMov_Mensagem.BackColor = System.Drawing.Color.White
        Me.lblMov_Mensagem.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMov_Mensagem.ForeColor = System.Drawing.Color.Red
        Me.lblMov_Mensagem.Location = New System.Drawing.Point(51, 351)
        Me.lblMov_Mensagem.Name = "lblMov_Mensagem"
        Me.lblMov_Mensagem.Size = New System.Drawing.Size(51, 13)
        Me.lblMov_Mensagem.TabIndex = 43
        Me.lblMov_Mensagem.Text = "           "
        Me.lblMov_Mensagem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblMov_Mensagem.Visible = False
        '
        'gb3
        '
        Me.gb3.Controls.Add(Me.cmdOutro_REG)
        Me.gb3.Controls.Add(Me.cmdOutra_Verba)
        Me.gb3.Controls.Add(Me.cmdOutro_Lote)
        Me.gb3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb3.Location = New System.Drawing.Point(809, 30)
        Me.gb3.Name = "gb3"
        Me.gb3.Size = New System.Drawing.Size(180, 117)
        Me.gb3.TabIndex = 45
        Me.gb3.TabStop = False
        Me.gb3.Text = "Escolher Outro(a)"
        '
        'lblOutrosMov
        '
        Me.lblOutrosMov.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOutrosMov.Location = New System.Drawing.Point(55, 245)
        Me.lblOutrosMov.Name = "lblOutrosMov"
        Me.lblOutrosMov.Size = New System.Drawing.Size(1030, 16)
        Me.lblOutrosMov.TabIndex = 46
        Me.lblOutrosMov.Text = "Outros Lançamentos deste(s) Funcionário(s)"
        Me.lblOutrosMov.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ListMov
        '
        Me.ListMov.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ListMov.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListMov.ItemHeight = 14
        Me.ListMov.Location = New System.Drawing.Point(55, 265)
        Me.ListMov.Name = "ListMov"
        Me.ListMov.Size = New System.Drawing.Size(920, 74)
        Me.ListMov.TabIndex = 47
        '
        'lblAviso
        '
        Me.lblAviso.BackColor = System.Drawing.Color.Red
        Me.lblAviso.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAviso.Font = New System.Drawing.Font("Verdana", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAviso.ForeColor = System.Drawing.Color.White
        Me.lblAviso.Location = New System.Drawing.Point(631, 245)
        Me.lblAviso.Name = "lblAviso"
        Me.lblAviso.Size = New System.Drawing.Size(344, 15)
        Me.lblAviso.TabIndex = 48
        Me.lblAviso.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblAviso.Visible = False
        '
        'gbBarra
        '
        Me.gbBarra.Controls.Add(Me.cmdVoltar)
        Me.gbBarra.Controls.Add(Me.cmdGravar)
        Me.gbBarra.Location = New System.Drawing.Point(14, 460)
        Me.gbBarra.Name = "gbBarra"
        Me.gbBarra.Padding = New System.Windows.Forms.Padding(0)
        Me.gbBarra.Size = New System.Drawing.Size(1019, 56)
        Me.gbBarra.TabIndex = 49
        Me.gbBarra.TabStop = False
        '
        'cmdVoltar
        '
        Me.cmdVoltar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Image = CType(resources.GetObject("cmdVoltar.Image"), System.Drawing.Image)
        Me.cmdVoltar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVoltar.Location = New System.Drawing.Point(17, 12)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(126, 40)
        Me.cmdVoltar.TabIndex = 45
        Me.cmdVoltar.Text = "&Tela Principal"
        Me.cmdVoltar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVoltar.UseVisualStyleBackColor = False
        '
        'cmdGravar
        '
        Me.cmdGravar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGravar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGravar.Image = CType(resources.GetObject("cmdGravar.Image"), System.Drawing.Image)
        Me.cmdGravar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdGravar.Location = New System.Drawing.Point(457, 12)
        Me.cmdGravar.Name = "cmdGravar"
        Me.cmdGravar.Size = New System.Drawing.Size(120, 40)
        Me.cmdGravar.TabIndex = 42
        Me.cmdGravar.Text = "   &Salvar"
        Me.cmdGravar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGravar.UseVisualStyleBackColor = False
        '
        'gbForm
        '
        Me.gbForm.Controls.Add(Me.chkAdiantamento)
        Me.gbForm.Controls.Add(Me.txtMov_Dias)
        Me.gbForm.Controls.Add(Me.lblMov_Dias)
        Me.gbForm.Controls.Add(Me.gb1)
        Me.gbForm.Controls.Add(Me.ListREGS)
        Me.gbForm.Controls.Add(Me.lblAviso)
        Me.gbForm.Controls.Add(Me.lblListREG)
        Me.gbForm.Controls.Add(Me.ListMov)
        Me.gbForm.Controls.Add(Me.lblVerba)
        Me.gbForm.Controls.Add(Me.lblOutrosMov)
        Me.gbForm.Controls.Add(Me.lblMov_Verba2)
        Me.gbForm.Controls.Add(Me.gb3)
        Me.gbForm.Controls.Add(Me.txtMOV_QTD)
        Me.gbForm.Controls.Add(Me.lblMOV_QTD)
        Me.gbForm.Controls.Add(Me.lblMov_Mensagem)
        Me.gbForm.Controls.Add(Me.txtMOV_VALOR)
        Me.gbForm.Controls.Add(Me.lblMOV_Complemento)
        Me.gbForm.Controls.Add(Me.lblMOV_VALOR)
        Me.gbForm.Controls.Add(Me.chkComplemento)
        Me.gbForm.Controls.Add(Me.gb2)
        Me.gbForm.Controls.Add(Me.lblMov_Lote1)
        Me.gbForm.Controls.Add(Me.lblMov_Lote2)
        Me.gbForm.Location = New System.Drawing.Point(14, 23)
        Me.gbForm.Name = "gbForm"
        Me.gbForm.Size = New System.Drawing.Size(1019, 390)
        Me.gbForm.TabIndex = 50
        Me.gbForm.TabStop = False
        '
        'chkAdiantamento
        '
        Me.chkAdiantamento.AutoSize = True
        Me.chkAdiantamento.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAdiantamento.Location = New System.Drawing.Point(265, 161)
        Me.chkAdiantamento.Name = "chkAdiantamento"
        Me.chkAdiantamento.Size = New System.Drawing.Size(165, 17)
        Me.chkAdiantamento.TabIndex = 51
        Me.chkAdiantamento.Text = "Lançar no &Adiantamento"
        Me.chkAdiantamento.UseVisualStyleBackColor = True
        Me.chkAdiantamento.Visible = False
        '
        'txtMov_Dias
        '
        Me.txtMov_Dias.BackColor = System.Drawing.SystemColors.Menu
        Me.txtMov_Dias.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMov_Dias.Location = New System.Drawing.Point(556, 211)
        Me.txtMov_Dias.MaxLength = 12
        Me.txtMov_Dias.Name = "txtMov_Dias"
        Me.txtMov_Dias.Size = New System.Drawing.Size(109, 21)
        Me.txtMov_Dias.TabIndex = 49
        Me.txtMov_Dias.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblMov_Dias
        '
        Me.lblMov_Dias.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMov_Dias.Location = New System.Drawing.Point(556, 191)
        Me.lblMov_Dias.Name = "lblMov_Dias"
        Me.lblMov_Dias.Size = New System.Drawing.Size(110, 15)
        Me.lblMov_Dias.TabIndex = 50
        Me.lblMov_Dias.Text = "DIAS"
        Me.lblMov_Dias.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FrmMovI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1076, 521)
        Me.ControlBox = False
        Me.Controls.Add(Me.gbForm)
        Me.Controls.Add(Me.gbBarra)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(100, 0)
        Me.Name = "FrmMovI"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor:   Movimento - Inclusão"
        Me.gb2.ResumeLayout(False)
        Me.gb2.PerformLayout()
        Me.gb1.ResumeLayout(False)
        Me.gb1.PerformLayout()
        Me.gb3.ResumeLayout(False)
        Me.gbBarra.ResumeLayout(False)
        Me.gbForm.ResumeLayout(False)
        Me.gbForm.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblListREG As System.Windows.Forms.Label
    Friend WithEvents ListREGS As System.Windows.Forms.ListBox
    Friend WithEvents cmdOutra_Verba As System.Windows.Forms.Button
    Friend WithEvents lblMov_Verba2 As System.Windows.Forms.Label
    Friend WithEvents lblVerba As System.Windows.Forms.Label
    Friend WithEvents lblMOV_QTD As System.Windows.Forms.Label
    Friend WithEvents txtMOV_QTD As System.Windows.Forms.TextBox
    Friend WithEvents lblMOV_VALOR As System.Windows.Forms.Label
    Friend WithEvents txtMOV_VALOR As System.Windows.Forms.TextBox
    Friend WithEvents gb2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkMOV_CC_Fixo As System.Windows.Forms.CheckBox
    Friend WithEvents chkMov_Funcao_Fixa As System.Windows.Forms.CheckBox
    Friend WithEvents chkMov_VerbaFixa As System.Windows.Forms.CheckBox
    Friend WithEvents chkMov_LT_Fixo As System.Windows.Forms.CheckBox
    Friend WithEvents lblMov_Lote2 As System.Windows.Forms.Label
    Friend WithEvents lblMov_Lote1 As System.Windows.Forms.Label
    Friend WithEvents cmdOutro_Lote As System.Windows.Forms.Button
    Friend WithEvents gb1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkMov_Chamar1a1 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkMov_Chamar_RegSel As System.Windows.Forms.CheckBox
    Friend WithEvents cmdOutro_REG As System.Windows.Forms.Button
    Friend WithEvents chkComplemento As System.Windows.Forms.CheckBox
    Friend WithEvents lblMOV_Complemento As System.Windows.Forms.Label
    Friend WithEvents lblMov_Mensagem As System.Windows.Forms.Label
    Friend WithEvents gb3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblOutrosMov As System.Windows.Forms.Label
    Friend WithEvents ListMov As System.Windows.Forms.ListBox
    Friend WithEvents lblAviso As System.Windows.Forms.Label
    Friend WithEvents gbBarra As System.Windows.Forms.GroupBox
    Friend WithEvents cmdVoltar As System.Windows.Forms.Button
    Friend WithEvents cmdGravar As System.Windows.Forms.Button
    Friend WithEvents gbForm As System.Windows.Forms.GroupBox
    Friend WithEvents txtMov_Dias As System.Windows.Forms.TextBox
    Friend WithEvents lblMov_Dias As System.Windows.Forms.Label
    Friend WithEvents chkAdiantamento As System.Windows.Forms.CheckBox
End Class
