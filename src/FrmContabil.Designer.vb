<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmContabil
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmContabil))
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.Menu_ContaContabil_INC = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_ContaContabil_ALT = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_ContaContabil_DES = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_ContaContabil_REA = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_ContaContabil_LISTA = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_ContaContabil_VERBAS = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdMostrar = New System.Windows.Forms.Button
        Me.lblListaContas = New System.Windows.Forms.Label
        Me.ListContas = New System.Windows.Forms.ListBox
        Me.gbContas = New System.Windows.Forms.GroupBox
        Me.lblCC = New System.Windows.Forms.Label
        Me.chkCC = New System.Windows.Forms.CheckBox
        Me.chkFGTS_RESCISAO = New System.Windows.Forms.CheckBox
        Me.chkLiquido_Rescisao = New System.Windows.Forms.CheckBox
        Me.chkLiquido_Ferias = New System.Windows.Forms.CheckBox
        Me.lblFilial = New System.Windows.Forms.Label
        Me.chkFGTS_CRE = New System.Windows.Forms.CheckBox
        Me.chkINSS_CRE = New System.Windows.Forms.CheckBox
        Me.chkFilial = New System.Windows.Forms.CheckBox
        Me.chkFGTS_DEB = New System.Windows.Forms.CheckBox
        Me.chkINSS_DEB = New System.Windows.Forms.CheckBox
        Me.chkLiquido = New System.Windows.Forms.CheckBox
        Me.txtRateio = New System.Windows.Forms.TextBox
        Me.lblRateio = New System.Windows.Forms.Label
        Me.txtHistPadrao = New System.Windows.Forms.TextBox
        Me.lblHistPadrao = New System.Windows.Forms.Label
        Me.txtHistorico = New System.Windows.Forms.TextBox
        Me.lblHistorico = New System.Windows.Forms.Label
        Me.txtCodigoConta = New System.Windows.Forms.TextBox
        Me.lblCodigoConta = New System.Windows.Forms.Label
        Me.txtNomeConta = New System.Windows.Forms.TextBox
        Me.LBLNomeConta = New System.Windows.Forms.Label
        Me.gbBarra = New System.Windows.Forms.GroupBox
        Me.cmdVoltar = New System.Windows.Forms.Button
        Me.cmdGravar = New System.Windows.Forms.Button
        Me.MainMenu1.SuspendLayout()
        Me.gbContas.SuspendLayout()
        Me.gbBarra.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_ContaContabil_INC, Me.Menu_ContaContabil_ALT, Me.Menu_ContaContabil_DES, Me.Menu_ContaContabil_REA, Me.Menu_ContaContabil_LISTA, Me.Menu_ContaContabil_VERBAS})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Padding = New System.Windows.Forms.Padding(7, 2, 0, 2)
        Me.MainMenu1.Size = New System.Drawing.Size(1076, 24)
        Me.MainMenu1.TabIndex = 1
        Me.MainMenu1.Text = "MenuStrip1"
        '
        'Menu_ContaContabil_INC
        '
        Me.Menu_ContaContabil_INC.Name = "Menu_ContaContabil_INC"
        Me.Menu_ContaContabil_INC.Size = New System.Drawing.Size(66, 20)
        Me.Menu_ContaContabil_INC.Text = "1- Incluir"
        '
        'Menu_ContaContabil_ALT
        '
        Me.Menu_ContaContabil_ALT.Name = "Menu_ContaContabil_ALT"
        Me.Menu_ContaContabil_ALT.Size = New System.Drawing.Size(68, 20)
        Me.Menu_ContaContabil_ALT.Text = "2- Alterar"
        '
        'Menu_ContaContabil_DES
        '
        Me.Menu_ContaContabil_DES.Name = "Menu_ContaContabil_DES"
        Me.Menu_ContaContabil_DES.Size = New System.Drawing.Size(81, 20)
        Me.Menu_ContaContabil_DES.Text = "3- Desativar"
        '
        'Menu_ContaContabil_REA
        '
        Me.Menu_ContaContabil_REA.Name = "Menu_ContaContabil_REA"
        Me.Menu_ContaContabil_REA.Size = New System.Drawing.Size(75, 20)
        Me.Menu_ContaContabil_REA.Text = "4- Reativar"
        '
        'Menu_ContaContabil_LISTA
        '
        Me.Menu_ContaContabil_LISTA.Name = "Menu_ContaContabil_LISTA"
        Me.Menu_ContaContabil_LISTA.Size = New System.Drawing.Size(81, 20)
        Me.Menu_ContaContabil_LISTA.Text = "5- Listagem"
        '
        'Menu_ContaContabil_VERBAS
        '
        Me.Menu_ContaContabil_VERBAS.Name = "Menu_ContaContabil_VERBAS"
        Me.Menu_ContaContabil_VERBAS.Size = New System.Drawing.Size(120, 20)
        Me.Menu_ContaContabil_VERBAS.Text = "6- Contas das Verbas"
        '
        'cmdMostrar
        '
        Me.cmdMostrar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMostrar.Location = New System.Drawing.Point(28, 37)
        Me.cmdMostrar.Name = "cmdMostrar"
        Me.cmdMostrar.Size = New System.Drawing.Size(296, 39)
        Me.cmdMostrar.TabIndex = 14
        Me.cmdMostrar.TabStop = False
        Me.cmdMostrar.Text = "&Mostrar Contas já Gravadas"
        Me.cmdMostrar.UseVisualStyleBackColor = True
        '
        'lblListaContas
        '
        Me.lblListaContas.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblListaContas.Location = New System.Drawing.Point(25, 79)
        Me.lblListaContas.Name = "lblListaContas"
        Me.lblListaContas.Size = New System.Drawing.Size(233, 16)
        Me.lblListaContas.TabIndex = 13
        Me.lblListaContas.Text = "Contas já Gravadas"
        Me.lblListaContas.Visible = False
        '
        'ListContas
        '
        Me.ListContas.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ListContas.Enabled = False
        Me.ListContas.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListContas.ItemHeight = 14
        Me.ListContas.Location = New System.Drawing.Point(28, 98)
        Me.ListContas.Name = "ListContas"
        Me.ListContas.Size = New System.Drawing.Size(296, 340)
        Me.ListContas.TabIndex = 12
        Me.ListContas.Visible = False
        '
        'gbContas
        '
        Me.gbContas.Controls.Add(Me.lblCC)
        Me.gbContas.Controls.Add(Me.chkCC)
        Me.gbContas.Controls.Add(Me.chkFGTS_RESCISAO)
        Me.gbContas.Controls.Add(Me.chkLiquido_Rescisao)
        Me.gbContas.Controls.Add(Me.chkLiquido_Ferias)
        Me.gbContas.Controls.Add(Me.lblFilial)
        Me.gbContas.Controls.Add(Me.chkFGTS_CRE)
        Me.gbContas.Controls.Add(Me.chkINSS_CRE)
        Me.gbContas.Controls.Add(Me.chkFilial)
        Me.gbContas.Controls.Add(Me.chkFGTS_DEB)
        Me.gbContas.Controls.Add(Me.chkINSS_DEB)
        Me.gbContas.Controls.Add(Me.chkLiquido)
        Me.gbContas.Controls.Add(Me.txtRateio)
        Me.gbContas.Controls.Add(Me.lblRateio)
        Me.gbContas.Controls.Add(Me.txtHistPadrao)
        Me.gbContas.Controls.Add(Me.lblHistPadrao)
        Me.gbContas.Controls.Add(Me.txtHistorico)
        Me.gbContas.Controls.Add(Me.lblHistorico)
        Me.gbContas.Controls.Add(Me.txtCodigoConta)
        Me.gbContas.Controls.Add(Me.lblCodigoConta)
        Me.gbContas.Controls.Add(Me.txtNomeConta)
        Me.gbContas.Controls.Add(Me.LBLNomeConta)
        Me.gbContas.Location = New System.Drawing.Point(341, 98)
        Me.gbContas.Name = "gbContas"
        Me.gbContas.Size = New System.Drawing.Size(458, 340)
        Me.gbContas.TabIndex = 15
        Me.gbContas.TabStop = False
        Me.gbContas.Text = "Informações sobre Contas Contábeis"
        Me.gbContas.Visible = False
        '
        'lblCC
        '
        Me.lblCC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCC.Location = New System.Drawing.Point(150, 132)
        Me.lblCC.Name = "lblCC"
        Me.lblCC.Size = New System.Drawing.Size(295, 20)
        Me.lblCC.TabIndex = 32
        Me.lblCC.Text = "000 = TODOS os Centros de Custos"
        Me.lblCC.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkCC
        '
        Me.chkCC.AutoSize = True
        Me.chkCC.Location = New System.Drawing.Point(19, 132)
        Me.chkCC.Name = "chkCC"
        Me.chkCC.Size = New System.Drawing.Size(114, 17)
        Me.chkCC.TabIndex = 31
        Me.chkCC.Text = "Vinculado a &CC"
        Me.chkCC.UseVisualStyleBackColor = True
        '
        'chkFGTS_RESCISAO
        '
        Me.chkFGTS_RESCISAO.AutoSize = True
        Me.chkFGTS_RESCISAO.Location = New System.Drawing.Point(335, 277)
        Me.chkFGTS_RESCISAO.Name = "chkFGTS_RESCISAO"
        Me.chkFGTS_RESCISAO.Size = New System.Drawing.Size(110, 17)
        Me.chkFGTS_RESCISAO.TabIndex = 30
        Me.chkFGTS_RESCISAO.Text = "FGTS Rescisão"
        Me.chkFGTS_RESCISAO.UseVisualStyleBackColor = True
        '
        'chkLiquido_Rescisao
        '
        Me.chkLiquido_Rescisao.AutoSize = True
        Me.chkLiquido_Rescisao.Location = New System.Drawing.Point(19, 208)
        Me.chkLiquido_Rescisao.Name = "chkLiquido_Rescisao"
        Me.chkLiquido_Rescisao.Size = New System.Drawing.Size(348, 17)
        Me.chkLiquido_Rescisao.TabIndex = 29
        Me.chkLiquido_Rescisao.Text = "Conta Específica para Crédito do Líquido das RESCISÃO"
        Me.chkLiquido_Rescisao.UseVisualStyleBackColor = True
        '
        'chkLiquido_Ferias
        '
        Me.chkLiquido_Ferias.AutoSize = True
        Me.chkLiquido_Ferias.Location = New System.Drawing.Point(19, 193)
        Me.chkLiquido_Ferias.Name = "chkLiquido_Ferias"
        Me.chkLiquido_Ferias.Size = New System.Drawing.Size(328, 17)
        Me.chkLiquido_Ferias.TabIndex = 28
        Me.chkLiquido_Ferias.Text = "Conta Específica para Crédito do Líquido das FÉRIAS"
        Me.chkLiquido_Ferias.UseVisualStyleBackColor = True
        '
        'lblFilial
        '
        Me.lblFilial.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilial.Location = New System.Drawing.Point(150, 155)
        Me.lblFilial.Name = "lblFilial"
        Me.lblFilial.Size = New System.Drawing.Size(303, 20)
        Me.lblFilial.TabIndex = 27
        Me.lblFilial.Text = "0000-00 = TODAS AS FILIAIS"
        Me.lblFilial.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkFGTS_CRE
        '
        Me.chkFGTS_CRE.AutoSize = True
        Me.chkFGTS_CRE.Location = New System.Drawing.Point(19, 292)
        Me.chkFGTS_CRE.Name = "chkFGTS_CRE"
        Me.chkFGTS_CRE.Size = New System.Drawing.Size(310, 17)
        Me.chkFGTS_CRE.TabIndex = 25
        Me.chkFGTS_CRE.Text = "Conta Específica para Provisão de FGTS - Crédito"
        Me.chkFGTS_CRE.UseVisualStyleBackColor = True
        '
        'chkINSS_CRE
        '
        Me.chkINSS_CRE.AutoSize = True
        Me.chkINSS_CRE.Location = New System.Drawing.Point(19, 253)
        Me.chkINSS_CRE.Name = "chkINSS_CRE"
        Me.chkINSS_CRE.Size = New System.Drawing.Size(309, 17)
        Me.chkINSS_CRE.TabIndex = 24
        Me.chkINSS_CRE.Text = "Conta Específica para Provisão de INSS - Crédito"
        Me.chkINSS_CRE.UseVisualStyleBackColor = True
        '
        'chkFilial
        '
        Me.chkFilial.AutoSize = True
        Me.chkFilial.Location = New System.Drawing.Point(19, 155)
        Me.chkFilial.Name = "chkFilial"
        Me.chkFilial.Size = New System.Drawing.Size(121, 17)
        Me.chkFilial.TabIndex = 26
        Me.chkFilial.Text = "Vinculado a &Filial"
        Me.chkFilial.UseVisualStyleBackColor = True
        '
        'chkFGTS_DEB
        '
        Me.chkFGTS_DEB.AutoSize = True
        Me.chkFGTS_DEB.Location = New System.Drawing.Point(19, 277)
        Me.chkFGTS_DEB.Name = "chkFGTS_DEB"
        Me.chkFGTS_DEB.Size = New System.Drawing.Size(305, 17)
        Me.chkFGTS_DEB.TabIndex = 23
        Me.chkFGTS_DEB.Text = "Conta Específica para Provisão de FGTS - Débito"
        Me.chkFGTS_DEB.UseVisualStyleBackColor = True
        '
        'chkINSS_DEB
        '
        Me.chkINSS_DEB.AutoSize = True
        Me.chkINSS_DEB.Location = New System.Drawing.Point(19, 238)
        Me.chkINSS_DEB.Name = "chkINSS_DEB"
        Me.chkINSS_DEB.Size = New System.Drawing.Size(304, 17)
        Me.chkINSS_DEB.TabIndex = 22
        Me.chkINSS_DEB.Text = "Conta Específica para Provisão de INSS - Débito"
        Me.chkINSS_DEB.UseVisualStyleBackColor = True
        '
        'chkLiquido
        '
        Me.chkLiquido.AutoSize = True
        Me.chkLiquido.Location = New System.Drawing.Point(19, 178)
        Me.chkLiquido.Name = "chkLiquido"
        Me.chkLiquido.Size = New System.Drawing.Size(317, 17)
        Me.chkLiquido.TabIndex = 21
        Me.chkLiquido.Text = "Conta Específica para Crédito do Líquido da FOLHA"
        Me.chkLiquido.UseVisualStyleBackColor = True
        '
        'txtRateio
        '
        Me.txtRateio.BackColor = System.Drawing.SystemColors.Control
        Me.txtRateio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRateio.Location = New System.Drawing.Point(123, 317)
        Me.txtRateio.MaxLength = 6
        Me.txtRateio.Name = "txtRateio"
        Me.txtRateio.Size = New System.Drawing.Size(67, 20)
        Me.txtRateio.TabIndex = 19
        Me.txtRateio.Text = "100,00"
        Me.txtRateio.Visible = False
        '
        'lblRateio
        '
        Me.lblRateio.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRateio.Location = New System.Drawing.Point(16, 317)
        Me.lblRateio.Name = "lblRateio"
        Me.lblRateio.Size = New System.Drawing.Size(101, 20)
        Me.lblRateio.TabIndex = 20
        Me.lblRateio.Text = "Rateio"
        Me.lblRateio.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblRateio.Visible = False
        '
        'txtHistPadrao
        '
        Me.txtHistPadrao.BackColor = System.Drawing.SystemColors.Control
        Me.txtHistPadrao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHistPadrao.Location = New System.Drawing.Point(123, 79)
        Me.txtHistPadrao.MaxLength = 6
        Me.txtHistPadrao.Name = "txtHistPadrao"
        Me.txtHistPadrao.Size = New System.Drawing.Size(101, 20)
        Me.txtHistPadrao.TabIndex = 15
        '
        'lblHistPadrao
        '
        Me.lblHistPadrao.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHistPadrao.Location = New System.Drawing.Point(16, 79)
        Me.lblHistPadrao.Name = "lblHistPadrao"
        Me.lblHistPadrao.Size = New System.Drawing.Size(101, 20)
        Me.lblHistPadrao.TabIndex = 17
        Me.lblHistPadrao.Text = "Histórico Padrão"
        Me.lblHistPadrao.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtHistorico
        '
        Me.txtHistorico.BackColor = System.Drawing.SystemColors.Control
        Me.txtHistorico.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtHistorico.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHistorico.Location = New System.Drawing.Point(123, 104)
        Me.txtHistorico.MaxLength = 80
        Me.txtHistorico.Name = "txtHistorico"
        Me.txtHistorico.Size = New System.Drawing.Size(328, 20)
        Me.txtHistorico.TabIndex = 16
        '
        'lblHistorico
        '
        Me.lblHistorico.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHistorico.Location = New System.Drawing.Point(16, 104)
        Me.lblHistorico.Name = "lblHistorico"
        Me.lblHistorico.Size = New System.Drawing.Size(90, 20)
        Me.lblHistorico.TabIndex = 18
        Me.lblHistorico.Text = "Histórico"
        Me.lblHistorico.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCodigoConta
        '
        Me.txtCodigoConta.BackColor = System.Drawing.SystemColors.Control
        Me.txtCodigoConta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodigoConta.Location = New System.Drawing.Point(123, 29)
        Me.txtCodigoConta.MaxLength = 24
        Me.txtCodigoConta.Name = "txtCodigoConta"
        Me.txtCodigoConta.Size = New System.Drawing.Size(130, 20)
        Me.txtCodigoConta.TabIndex = 11
        '
        'lblCodigoConta
        '
        Me.lblCodigoConta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCodigoConta.Location = New System.Drawing.Point(16, 29)
        Me.lblCodigoConta.Name = "lblCodigoConta"
        Me.lblCodigoConta.Size = New System.Drawing.Size(101, 20)
        Me.lblCodigoConta.TabIndex = 13
        Me.lblCodigoConta.Text = "Código da Conta"
        Me.lblCodigoConta.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNomeConta
        '
        Me.txtNomeConta.BackColor = System.Drawing.SystemColors.Control
        Me.txtNomeConta.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtNomeConta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNomeConta.Location = New System.Drawing.Point(123, 54)
        Me.txtNomeConta.MaxLength = 40
        Me.txtNomeConta.Name = "txtNomeConta"
        Me.txtNomeConta.Size = New System.Drawing.Size(328, 20)
        Me.txtNomeConta.TabIndex = 12
        '
        'LBLNomeConta
        '
        Me.LBLNomeConta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBLNomeConta.Location = New System.Drawing.Point(16, 54)
        Me.LBLNomeConta.Name = "LBLNomeConta"
        Me.LBLNomeConta.Size = New System.Drawing.Size(90, 20)
        Me.LBLNomeConta.TabIndex = 14
        Me.LBLNomeConta.Text = "Nome da Conta"
        Me.LBLNomeConta.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gbBarra
        '
        Me.gbBarra.Controls.Add(Me.cmdVoltar)
        Me.gbBarra.Controls.Add(Me.cmdGravar)
        Me.gbBarra.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbBarra.Location = New System.Drawing.Point(28, 444)
        Me.gbBarra.Name = "gbBarra"
        Me.gbBarra.Padding = New System.Windows.Forms.Padding(0)
        Me.gbBarra.Size = New System.Drawing.Size(771, 70)
        Me.gbBarra.TabIndex = 54
        Me.gbBarra.TabStop = False
        '
        'cmdVoltar
        '
        Me.cmdVoltar.BackColor = System.Drawing.Color.Gainsboro
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Image = My.Resources.Resources.left_32
        Me.cmdVoltar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVoltar.Location = New System.Drawing.Point(11, 13)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(116, 50)
        Me.cmdVoltar.TabIndex = 46
        Me.cmdVoltar.Text = "&Cancelar"
        Me.cmdVoltar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVoltar.UseVisualStyleBackColor = False
        '
        'cmdGravar
        '
        Me.cmdGravar.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.cmdGravar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGravar.Image = CType(resources.GetObject("cmdGravar.Image"), System.Drawing.Image)
        Me.cmdGravar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdGravar.Location = New System.Drawing.Point(324, 13)
        Me.cmdGravar.Name = "cmdGravar"
        Me.cmdGravar.Size = New System.Drawing.Size(155, 50)
        Me.cmdGravar.TabIndex = 42
        Me.cmdGravar.Text = "  &Gravar" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.cmdGravar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGravar.UseVisualStyleBackColor = False
        '
        'FrmContabil
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1076, 521)
        Me.ControlBox = False
        Me.Controls.Add(Me.gbBarra)
        Me.Controls.Add(Me.gbContas)
        Me.Controls.Add(Me.cmdMostrar)
        Me.Controls.Add(Me.lblListaContas)
        Me.Controls.Add(Me.ListContas)
        Me.Controls.Add(Me.MainMenu1)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(100, 0)
        Me.Name = "FrmContabil"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor:  Cadastro de Contas para Integração com Contabilidade"
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.gbContas.ResumeLayout(False)
        Me.gbContas.PerformLayout()
        Me.gbBarra.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Friend WithEvents Menu_ContaContabil_INC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_ContaContabil_ALT As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_ContaContabil_DES As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_ContaContabil_REA As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_ContaContabil_LISTA As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_ContaContabil_VERBAS As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdMostrar As System.Windows.Forms.Button
    Friend WithEvents lblListaContas As System.Windows.Forms.Label
    Friend WithEvents ListContas As System.Windows.Forms.ListBox
    Friend WithEvents gbContas As System.Windows.Forms.GroupBox
    Friend WithEvents txtHistPadrao As System.Windows.Forms.TextBox
    Friend WithEvents lblHistPadrao As System.Windows.Forms.Label
    Friend WithEvents txtHistorico As System.Windows.Forms.TextBox
    Friend WithEvents lblHistorico As System.Windows.Forms.Label
    Friend WithEvents txtCodigoConta As System.Windows.Forms.TextBox
    Friend WithEvents lblCodigoConta As System.Windows.Forms.Label
    Friend WithEvents txtNomeConta As System.Windows.Forms.TextBox
    Friend WithEvents LBLNomeConta As System.Windows.Forms.Label
    Friend WithEvents txtRateio As System.Windows.Forms.TextBox
    Friend WithEvents lblRateio As System.Windows.Forms.Label
    Friend WithEvents gbBarra As System.Windows.Forms.GroupBox
    Friend WithEvents cmdVoltar As System.Windows.Forms.Button
    Friend WithEvents cmdGravar As System.Windows.Forms.Button
    Friend WithEvents chkLiquido As System.Windows.Forms.CheckBox
    Friend WithEvents chkFGTS_DEB As System.Windows.Forms.CheckBox
    Friend WithEvents chkINSS_DEB As System.Windows.Forms.CheckBox
    Friend WithEvents chkINSS_CRE As System.Windows.Forms.CheckBox
    Friend WithEvents chkFGTS_CRE As System.Windows.Forms.CheckBox
    Friend WithEvents lblFilial As System.Windows.Forms.Label
    Friend WithEvents chkFilial As System.Windows.Forms.CheckBox
    Friend WithEvents chkLiquido_Rescisao As System.Windows.Forms.CheckBox
    Friend WithEvents chkLiquido_Ferias As System.Windows.Forms.CheckBox
    Friend WithEvents chkFGTS_RESCISAO As System.Windows.Forms.CheckBox
    Friend WithEvents lblCC As System.Windows.Forms.Label
    Friend WithEvents chkCC As System.Windows.Forms.CheckBox
End Class
