<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPPPCAD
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

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer.
    'Pode ser modificado usando o Windows Form Designer.  
    'Não modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmPPPCAD))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.Menu_PPP_Inclusao = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_PPP_Listagem = New System.Windows.Forms.ToolStripMenuItem()
        Me.gbForm = New System.Windows.Forms.GroupBox()
        Me.cmdSele = New System.Windows.Forms.Button()
        Me.gbCertificado = New System.Windows.Forms.GroupBox()
        Me.txtCertificado12 = New System.Windows.Forms.TextBox()
        Me.txtCertificado11 = New System.Windows.Forms.TextBox()
        Me.txtCertificado10 = New System.Windows.Forms.TextBox()
        Me.txtCertificado09 = New System.Windows.Forms.TextBox()
        Me.txtCertificado08 = New System.Windows.Forms.TextBox()
        Me.txtCertificado07 = New System.Windows.Forms.TextBox()
        Me.txtCertificado06 = New System.Windows.Forms.TextBox()
        Me.txtCertificado05 = New System.Windows.Forms.TextBox()
        Me.txtCertificado04 = New System.Windows.Forms.TextBox()
        Me.txtCertificado03 = New System.Windows.Forms.TextBox()
        Me.txtCertificado02 = New System.Windows.Forms.TextBox()
        Me.txtCertificado01 = New System.Windows.Forms.TextBox()
        Me.ListTipoRisco = New System.Windows.Forms.CheckedListBox()
        Me.lblTipoRisco = New System.Windows.Forms.Label()
        Me.gbEPP = New System.Windows.Forms.GroupBox()
        Me.chkEPPnao = New System.Windows.Forms.CheckBox()
        Me.chkEPPsim = New System.Windows.Forms.CheckBox()
        Me.gbEPI = New System.Windows.Forms.GroupBox()
        Me.chkEPInao = New System.Windows.Forms.CheckBox()
        Me.chkEPIsim = New System.Windows.Forms.CheckBox()
        Me.txtTecnica = New System.Windows.Forms.TextBox()
        Me.lblTecnica = New System.Windows.Forms.Label()
        Me.txtIntensidade = New System.Windows.Forms.TextBox()
        Me.lblIntensidade = New System.Windows.Forms.Label()
        Me.txtFatorRisco = New System.Windows.Forms.TextBox()
        Me.lblFatorRisco = New System.Windows.Forms.Label()
        Me.txtDataF = New System.Windows.Forms.TextBox()
        Me.lblDataF = New System.Windows.Forms.Label()
        Me.txtDataI = New System.Windows.Forms.TextBox()
        Me.lblDataI = New System.Windows.Forms.Label()
        Me.lblListLT = New System.Windows.Forms.Label()
        Me.ListLT = New System.Windows.Forms.ListBox()
        Me.gbBarra = New System.Windows.Forms.GroupBox()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.cmdGravar = New System.Windows.Forms.Button()
        Me.MenuStrip1.SuspendLayout()
        Me.gbForm.SuspendLayout()
        Me.gbCertificado.SuspendLayout()
        Me.gbEPP.SuspendLayout()
        Me.gbEPI.SuspendLayout()
        Me.gbBarra.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_PPP_Inclusao, Me.Menu_PPP_Listagem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Padding = New System.Windows.Forms.Padding(7, 2, 0, 2)
        Me.MenuStrip1.Size = New System.Drawing.Size(1076, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'Menu_PPP_Inclusao
        '
        Me.Menu_PPP_Inclusao.Name = "Menu_PPP_Inclusao"
        Me.Menu_PPP_Inclusao.Size = New System.Drawing.Size(66, 20)
        Me.Menu_PPP_Inclusao.Text = "&1- Incluir"
        '
        'Menu_PPP_Listagem
        '
        Me.Menu_PPP_Listagem.Name = "Menu_PPP_Listagem"
        Me.Menu_PPP_Listagem.Size = New System.Drawing.Size(81, 20)
        Me.Menu_PPP_Listagem.Text = "&5- Listagem"
        '
        'gbForm
        '
        Me.gbForm.Controls.Add(Me.cmdSele)
        Me.gbForm.Controls.Add(Me.gbCertificado)
        Me.gbForm.Controls.Add(Me.ListTipoRisco)
        Me.gbForm.Controls.Add(Me.lblTipoRisco)
        Me.gbForm.Controls.Add(Me.gbEPP)
        Me.gbForm.Controls.Add(Me.gbEPI)
        Me.gbForm.Controls.Add(Me.txtTecnica)
        Me.gbForm.Controls.Add(Me.lblTecnica)
        Me.gbForm.Controls.Add(Me.txtIntensidade)
        Me.gbForm.Controls.Add(Me.lblIntensidade)
        Me.gbForm.Controls.Add(Me.txtFatorRisco)
        Me.gbForm.Controls.Add(Me.lblFatorRisco)
        Me.gbForm.Controls.Add(Me.txtDataF)
        Me.gbForm.Controls.Add(Me.lblDataF)
        Me.gbForm.Controls.Add(Me.txtDataI)
        Me.gbForm.Controls.Add(Me.lblDataI)
        Me.gbForm.Controls.Add(Me.lblListLT)
        Me.gbForm.Controls.Add(Me.ListLT)
        Me.gbForm.Location = New System.Drawing.Point(12, 39)
        Me.gbForm.Name = "gbForm"
        Me.gbForm.Size = New System.Drawing.Size(967, 395)
        Me.gbForm.TabIndex = 1
        Me.gbForm.TabStop = False
        Me.gbForm.Visible = False
        '
        'cmdSele
        '
        Me.cmdSele.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSele.Location = New System.Drawing.Point(424, 37)
        Me.cmdSele.Name = "cmdSele"
        Me.cmdSele.Size = New System.Drawing.Size(327, 24)
        Me.cmdSele.TabIndex = 23
        Me.cmdSele.Text = "Cancelar e Fazer Nova &Seleção de Local de Trabalho"
        '
        'gbCertificado
        '
        Me.gbCertificado.Controls.Add(Me.txtCertificado12)
        Me.gbCertificado.Controls.Add(Me.txtCertificado11)
        Me.gbCertificado.Controls.Add(Me.txtCertificado10)
        Me.gbCertificado.Controls.Add(Me.txtCertificado09)
        Me.gbCertificado.Controls.Add(Me.txtCertificado08)
        Me.gbCertificado.Controls.Add(Me.txtCertificado07)
        Me.gbCertificado.Controls.Add(Me.txtCertificado06)
        Me.gbCertificado.Controls.Add(Me.txtCertificado05)
        Me.gbCertificado.Controls.Add(Me.txtCertificado04)
        Me.gbCertificado.Controls.Add(Me.txtCertificado03)
        Me.gbCertificado.Controls.Add(Me.txtCertificado02)
        Me.gbCertificado.Controls.Add(Me.txtCertificado01)
        Me.gbCertificado.Location = New System.Drawing.Point(513, 250)
        Me.gbCertificado.Name = "gbCertificado"
        Me.gbCertificado.Size = New System.Drawing.Size(436, 121)
        Me.gbCertificado.TabIndex = 22
        Me.gbCertificado.TabStop = False
        Me.gbCertificado.Text = "Número do Certificado de Aprovação para até 12 EPIs/EPCs"
        '
        'txtCertificado12
        '
        Me.txtCertificado12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCertificado12.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCertificado12.Location = New System.Drawing.Point(320, 84)
        Me.txtCertificado12.MaxLength = 5
        Me.txtCertificado12.Name = "txtCertificado12"
        Me.txtCertificado12.Size = New System.Drawing.Size(54, 21)
        Me.txtCertificado12.TabIndex = 32
        Me.txtCertificado12.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCertificado11
        '
        Me.txtCertificado11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCertificado11.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCertificado11.Location = New System.Drawing.Point(230, 84)
        Me.txtCertificado11.MaxLength = 5
        Me.txtCertificado11.Name = "txtCertificado11"
        Me.txtCertificado11.Size = New System.Drawing.Size(54, 21)
        Me.txtCertificado11.TabIndex = 31
        Me.txtCertificado11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCertificado10
        '
        Me.txtCertificado10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCertificado10.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCertificado10.Location = New System.Drawing.Point(140, 84)
        Me.txtCertificado10.MaxLength = 5
        Me.txtCertificado10.Name = "txtCertificado10"
        Me.txtCertificado10.Size = New System.Drawing.Size(54, 21)
        Me.txtCertificado10.TabIndex = 30
        Me.txtCertificado10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCertificado09
        '
        Me.txtCertificado09.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCertificado09.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCertificado09.Location = New System.Drawing.Point(50, 84)
        Me.txtCertificado09.MaxLength = 5
        Me.txtCertificado09.Name = "txtCertificado09"
        Me.txtCertificado09.Size = New System.Drawing.Size(54, 21)
        Me.txtCertificado09.TabIndex = 29
        Me.txtCertificado09.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCertificado08
        '
        Me.txtCertificado08.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCertificado08.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCertificado08.Location = New System.Drawing.Point(320, 57)
        Me.txtCertificado08.MaxLength = 5
        Me.txtCertificado08.Name = "txtCertificado08"
        Me.txtCertificado08.Size = New System.Drawing.Size(54, 21)
        Me.txtCertificado08.TabIndex = 28
        Me.txtCertificado08.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCertificado07
        '
        Me.txtCertificado07.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCertificado07.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCertificado07.Location = New System.Drawing.Point(230, 57)
        Me.txtCertificado07.MaxLength = 5
        Me.txtCertificado07.Name = "txtCertificado07"
        Me.txtCertificado07.Size = New System.Drawing.Size(54, 21)
        Me.txtCertificado07.TabIndex = 27
        Me.txtCertificado07.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCertificado06
        '
        Me.txtCertificado06.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCertificado06.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCertificado06.Location = New System.Drawing.Point(140, 57)
        Me.txtCertificado06.MaxLength = 5
        Me.txtCertificado06.Name = "txtCertificado06"
        Me.txtCertificado06.Size = New System.Drawing.Size(54, 21)
        Me.txtCertificado06.TabIndex = 26
        Me.txtCertificado06.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCertificado05
        '
        Me.txtCertificado05.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCertificado05.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCertificado05.Location = New System.Drawing.Point(50, 57)
        Me.txtCertificado05.MaxLength = 5
        Me.txtCertificado05.Name = "txtCertificado05"
        Me.txtCertificado05.Size = New System.Drawing.Size(54, 21)
        Me.txtCertificado05.TabIndex = 25
        Me.txtCertificado05.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCertificado04
        '
        Me.txtCertificado04.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCertificado04.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCertificado04.Location = New System.Drawing.Point(320, 30)
        Me.txtCertificado04.MaxLength = 5
        Me.txtCertificado04.Name = "txtCertificado04"
        Me.txtCertificado04.Size = New System.Drawing.Size(54, 21)
        Me.txtCertificado04.TabIndex = 24
        Me.txtCertificado04.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCertificado03
        '
        Me.txtCertificado03.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCertificado03.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCertificado03.Location = New System.Drawing.Point(230, 30)
        Me.txtCertificado03.MaxLength = 5
        Me.txtCertificado03.Name = "txtCertificado03"
        Me.txtCertificado03.Size = New System.Drawing.Size(54, 21)
        Me.txtCertificado03.TabIndex = 23
        Me.txtCertificado03.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCertificado02
        '
        Me.txtCertificado02.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCertificado02.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCertificado02.Location = New System.Drawing.Point(140, 30)
        Me.txtCertificado02.MaxLength = 5
        Me.txtCertificado02.Name = "txtCertificado02"
        Me.txtCertificado02.Size = New System.Drawing.Size(54, 21)
        Me.txtCertificado02.TabIndex = 22
        Me.txtCertificado02.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCertificado01
        '
        Me.txtCertificado01.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtCertificado01.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCertificado01.Location = New System.Drawing.Point(50, 30)
        Me.txtCertificado01.MaxLength = 5
        Me.txtCertificado01.Name = "txtCertificado01"
        Me.txtCertificado01.Size = New System.Drawing.Size(54, 21)
        Me.txtCertificado01.TabIndex = 21
        Me.txtCertificado01.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ListTipoRisco
        '
        Me.ListTipoRisco.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ListTipoRisco.FormattingEnabled = True
        Me.ListTipoRisco.Location = New System.Drawing.Point(250, 270)
        Me.ListTipoRisco.Name = "ListTipoRisco"
        Me.ListTipoRisco.Size = New System.Drawing.Size(239, 100)
        Me.ListTipoRisco.TabIndex = 20
        '
        'lblTipoRisco
        '
        Me.lblTipoRisco.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTipoRisco.Location = New System.Drawing.Point(247, 250)
        Me.lblTipoRisco.Name = "lblTipoRisco"
        Me.lblTipoRisco.Size = New System.Drawing.Size(135, 16)
        Me.lblTipoRisco.TabIndex = 19
        Me.lblTipoRisco.Text = "Tipo do Risco"
        Me.lblTipoRisco.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gbEPP
        '
        Me.gbEPP.Controls.Add(Me.chkEPPnao)
        Me.gbEPP.Controls.Add(Me.chkEPPsim)
        Me.gbEPP.Location = New System.Drawing.Point(136, 262)
        Me.gbEPP.Name = "gbEPP"
        Me.gbEPP.Size = New System.Drawing.Size(95, 110)
        Me.gbEPP.TabIndex = 18
        Me.gbEPP.TabStop = False
        Me.gbEPP.Text = "Usa EPP"
        '
        'chkEPPnao
        '
        Me.chkEPPnao.AutoSize = True
        Me.chkEPPnao.Location = New System.Drawing.Point(6, 62)
        Me.chkEPPnao.Name = "chkEPPnao"
        Me.chkEPPnao.Size = New System.Drawing.Size(71, 17)
        Me.chkEPPnao.TabIndex = 19
        Me.chkEPPnao.Text = "&7 - NÃO"
        Me.chkEPPnao.UseVisualStyleBackColor = True
        '
        'chkEPPsim
        '
        Me.chkEPPsim.AutoSize = True
        Me.chkEPPsim.Location = New System.Drawing.Point(6, 30)
        Me.chkEPPsim.Name = "chkEPPsim"
        Me.chkEPPsim.Size = New System.Drawing.Size(68, 17)
        Me.chkEPPsim.TabIndex = 18
        Me.chkEPPsim.Text = "&6 - SIM"
        Me.chkEPPsim.UseVisualStyleBackColor = True
        '
        'gbEPI
        '
        Me.gbEPI.Controls.Add(Me.chkEPInao)
        Me.gbEPI.Controls.Add(Me.chkEPIsim)
        Me.gbEPI.Location = New System.Drawing.Point(25, 262)
        Me.gbEPI.Name = "gbEPI"
        Me.gbEPI.Size = New System.Drawing.Size(95, 110)
        Me.gbEPI.TabIndex = 17
        Me.gbEPI.TabStop = False
        Me.gbEPI.Text = "Usa EPI"
        '
        'chkEPInao
        '
        Me.chkEPInao.AutoSize = True
        Me.chkEPInao.Location = New System.Drawing.Point(6, 62)
        Me.chkEPInao.Name = "chkEPInao"
        Me.chkEPInao.Size = New System.Drawing.Size(71, 17)
        Me.chkEPInao.TabIndex = 19
        Me.chkEPInao.Text = "&4 - NÃO"
        Me.chkEPInao.UseVisualStyleBackColor = True
        '
        'chkEPIsim
        '
        Me.chkEPIsim.AutoSize = True
        Me.chkEPIsim.Location = New System.Drawing.Point(6, 30)
        Me.chkEPIsim.Name = "chkEPIsim"
        Me.chkEPIsim.Size = New System.Drawing.Size(68, 17)
        Me.chkEPIsim.TabIndex = 18
        Me.chkEPIsim.Text = "&3 - SIM"
        Me.chkEPIsim.UseVisualStyleBackColor = True
        '
        'txtTecnica
        '
        Me.txtTecnica.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTecnica.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtTecnica.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTecnica.Location = New System.Drawing.Point(136, 213)
        Me.txtTecnica.MaxLength = 40
        Me.txtTecnica.Name = "txtTecnica"
        Me.txtTecnica.Size = New System.Drawing.Size(814, 21)
        Me.txtTecnica.TabIndex = 16
        '
        'lblTecnica
        '
        Me.lblTecnica.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTecnica.Location = New System.Drawing.Point(22, 214)
        Me.lblTecnica.Name = "lblTecnica"
        Me.lblTecnica.Size = New System.Drawing.Size(108, 16)
        Me.lblTecnica.TabIndex = 15
        Me.lblTecnica.Text = "Tecnica Utilizada"
        Me.lblTecnica.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtIntensidade
        '
        Me.txtIntensidade.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtIntensidade.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtIntensidade.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIntensidade.Location = New System.Drawing.Point(136, 186)
        Me.txtIntensidade.MaxLength = 15
        Me.txtIntensidade.Name = "txtIntensidade"
        Me.txtIntensidade.Size = New System.Drawing.Size(814, 21)
        Me.txtIntensidade.TabIndex = 14
        '
        'lblIntensidade
        '
        Me.lblIntensidade.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIntensidade.Location = New System.Drawing.Point(22, 187)
        Me.lblIntensidade.Name = "lblIntensidade"
        Me.lblIntensidade.Size = New System.Drawing.Size(108, 16)
        Me.lblIntensidade.TabIndex = 13
        Me.lblIntensidade.Text = "Intensidade"
        Me.lblIntensidade.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtFatorRisco
        '
        Me.txtFatorRisco.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtFatorRisco.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtFatorRisco.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFatorRisco.Location = New System.Drawing.Point(136, 159)
        Me.txtFatorRisco.MaxLength = 40
        Me.txtFatorRisco.Name = "txtFatorRisco"
        Me.txtFatorRisco.Size = New System.Drawing.Size(814, 21)
        Me.txtFatorRisco.TabIndex = 12
        '
        'lblFatorRisco
        '
        Me.lblFatorRisco.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFatorRisco.Location = New System.Drawing.Point(22, 160)
        Me.lblFatorRisco.Name = "lblFatorRisco"
        Me.lblFatorRisco.Size = New System.Drawing.Size(108, 16)
        Me.lblFatorRisco.TabIndex = 11
        Me.lblFatorRisco.Text = "Fator de Risco"
        Me.lblFatorRisco.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDataF
        '
        Me.txtDataF.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtDataF.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDataF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataF.Location = New System.Drawing.Point(635, 115)
        Me.txtDataF.MaxLength = 16
        Me.txtDataF.Name = "txtDataF"
        Me.txtDataF.Size = New System.Drawing.Size(116, 21)
        Me.txtDataF.TabIndex = 10
        '
        'lblDataF
        '
        Me.lblDataF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataF.Location = New System.Drawing.Point(632, 96)
        Me.lblDataF.Name = "lblDataF"
        Me.lblDataF.Size = New System.Drawing.Size(129, 16)
        Me.lblDataF.TabIndex = 9
        Me.lblDataF.Text = "Data Final (Opcional)"
        Me.lblDataF.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDataI
        '
        Me.txtDataI.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtDataI.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDataI.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataI.Location = New System.Drawing.Point(424, 115)
        Me.txtDataI.MaxLength = 16
        Me.txtDataI.Name = "txtDataI"
        Me.txtDataI.Size = New System.Drawing.Size(116, 21)
        Me.txtDataI.TabIndex = 8
        '
        'lblDataI
        '
        Me.lblDataI.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataI.Location = New System.Drawing.Point(446, 96)
        Me.lblDataI.Name = "lblDataI"
        Me.lblDataI.Size = New System.Drawing.Size(81, 16)
        Me.lblDataI.TabIndex = 7
        Me.lblDataI.Text = "Data Inicial"
        Me.lblDataI.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblListLT
        '
        Me.lblListLT.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblListLT.Location = New System.Drawing.Point(22, 17)
        Me.lblListLT.Name = "lblListLT"
        Me.lblListLT.Size = New System.Drawing.Size(341, 16)
        Me.lblListLT.TabIndex = 6
        Me.lblListLT.Text = "Locais de Trabalho Selecionados para Informação do PPP"
        Me.lblListLT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ListLT
        '
        Me.ListLT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ListLT.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListLT.ItemHeight = 14
        Me.ListLT.Location = New System.Drawing.Point(22, 37)
        Me.ListLT.Name = "ListLT"
        Me.ListLT.Size = New System.Drawing.Size(341, 102)
        Me.ListLT.TabIndex = 5
        '
        'gbBarra
        '
        Me.gbBarra.Controls.Add(Me.cmdVoltar)
        Me.gbBarra.Controls.Add(Me.cmdGravar)
        Me.gbBarra.Location = New System.Drawing.Point(14, 440)
        Me.gbBarra.Name = "gbBarra"
        Me.gbBarra.Padding = New System.Windows.Forms.Padding(0)
        Me.gbBarra.Size = New System.Drawing.Size(965, 70)
        Me.gbBarra.TabIndex = 46
        Me.gbBarra.TabStop = False
        '
        'cmdVoltar
        '
        Me.cmdVoltar.BackColor = System.Drawing.Color.Gainsboro
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Image = CType(resources.GetObject("cmdVoltar.Image"), System.Drawing.Image)
        Me.cmdVoltar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVoltar.Location = New System.Drawing.Point(20, 13)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(134, 50)
        Me.cmdVoltar.TabIndex = 49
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
        Me.cmdGravar.Location = New System.Drawing.Point(340, 13)
        Me.cmdGravar.Name = "cmdGravar"
        Me.cmdGravar.Size = New System.Drawing.Size(163, 50)
        Me.cmdGravar.TabIndex = 42
        Me.cmdGravar.Text = "  &Gravar" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.cmdGravar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGravar.UseVisualStyleBackColor = False
        '
        'FrmPPPCAD
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1076, 521)
        Me.ControlBox = False
        Me.Controls.Add(Me.gbBarra)
        Me.Controls.Add(Me.gbForm)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "FrmPPPCAD"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor:  PPP - Informações sobre os Locais de Trabalho"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.gbForm.ResumeLayout(False)
        Me.gbForm.PerformLayout()
        Me.gbCertificado.ResumeLayout(False)
        Me.gbCertificado.PerformLayout()
        Me.gbEPP.ResumeLayout(False)
        Me.gbEPP.PerformLayout()
        Me.gbEPI.ResumeLayout(False)
        Me.gbEPI.PerformLayout()
        Me.gbBarra.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents Menu_PPP_Inclusao As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_PPP_Listagem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents gbForm As System.Windows.Forms.GroupBox
    Friend WithEvents gbBarra As System.Windows.Forms.GroupBox
    Friend WithEvents cmdVoltar As System.Windows.Forms.Button
    Friend WithEvents cmdGravar As System.Windows.Forms.Button
    Friend WithEvents lblListLT As System.Windows.Forms.Label
    Friend WithEvents ListLT As System.Windows.Forms.ListBox
    Friend WithEvents lblDataI As System.Windows.Forms.Label
    Friend WithEvents ListTipoRisco As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblTipoRisco As System.Windows.Forms.Label
    Friend WithEvents gbEPP As System.Windows.Forms.GroupBox
    Friend WithEvents chkEPPnao As System.Windows.Forms.CheckBox
    Friend WithEvents chkEPPsim As System.Windows.Forms.CheckBox
    Friend WithEvents gbEPI As System.Windows.Forms.GroupBox
    Friend WithEvents chkEPInao As System.Windows.Forms.CheckBox
    Friend WithEvents chkEPIsim As System.Windows.Forms.CheckBox
    Friend WithEvents txtTecnica As System.Windows.Forms.TextBox
    Friend WithEvents lblTecnica As System.Windows.Forms.Label
    Friend WithEvents txtIntensidade As System.Windows.Forms.TextBox
    Friend WithEvents lblIntensidade As System.Windows.Forms.Label
    Friend WithEvents txtFatorRisco As System.Windows.Forms.TextBox
    Friend WithEvents lblFatorRisco As System.Windows.Forms.Label
    Friend WithEvents txtDataF As System.Windows.Forms.TextBox
    Friend WithEvents lblDataF As System.Windows.Forms.Label
    Friend WithEvents txtDataI As System.Windows.Forms.TextBox
    Friend WithEvents gbCertificado As System.Windows.Forms.GroupBox
    Friend WithEvents txtCertificado01 As System.Windows.Forms.TextBox
    Friend WithEvents txtCertificado12 As System.Windows.Forms.TextBox
    Friend WithEvents txtCertificado11 As System.Windows.Forms.TextBox
    Friend WithEvents txtCertificado10 As System.Windows.Forms.TextBox
    Friend WithEvents txtCertificado09 As System.Windows.Forms.TextBox
    Friend WithEvents txtCertificado08 As System.Windows.Forms.TextBox
    Friend WithEvents txtCertificado07 As System.Windows.Forms.TextBox
    Friend WithEvents txtCertificado06 As System.Windows.Forms.TextBox
    Friend WithEvents txtCertificado05 As System.Windows.Forms.TextBox
    Friend WithEvents txtCertificado04 As System.Windows.Forms.TextBox
    Friend WithEvents txtCertificado03 As System.Windows.Forms.TextBox
    Friend WithEvents txtCertificado02 As System.Windows.Forms.TextBox
    Friend WithEvents cmdSele As System.Windows.Forms.Button
End Class
