<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCC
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmCC))
        Me.cmdMostrar = New System.Windows.Forms.Button()
        Me.LBLcc = New System.Windows.Forms.Label()
        Me.ListCC = New System.Windows.Forms.ListBox()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.Menu_CC_INC = New System.Windows.Forms.MenuItem()
        Me.Menu_CC_ALT = New System.Windows.Forms.MenuItem()
        Me.Menu_CC_DES = New System.Windows.Forms.MenuItem()
        Me.Menu_CC_REA = New System.Windows.Forms.MenuItem()
        Me.Menu_CC_Lista = New System.Windows.Forms.MenuItem()
        Me.gb1 = New System.Windows.Forms.GroupBox()
        Me.lblEsocial_Tab23_FatoresRisco2 = New System.Windows.Forms.Label()
        Me.lblEsocial_Tab23_FatoresRisco = New System.Windows.Forms.Label()
        Me.lblEsocial_Tab10_TipoLotacao2 = New System.Windows.Forms.Label()
        Me.lblEsocial_Tab10_TipoLotacao1 = New System.Windows.Forms.Label()
        Me.lblNome = New System.Windows.Forms.Label()
        Me.txtCodigo = New System.Windows.Forms.TextBox()
        Me.lblCodigo = New System.Windows.Forms.Label()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.gbBarra = New System.Windows.Forms.GroupBox()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.cmdGravar = New System.Windows.Forms.Button()
        Me.gbForm = New System.Windows.Forms.GroupBox()
        Me.GB3 = New System.Windows.Forms.GroupBox()
        Me.txtCNPJ_Proprietario = New System.Windows.Forms.TextBox()
        Me.lblProprietario = New System.Windows.Forms.Label()
        Me.txtCNPJ_Contratante = New System.Windows.Forms.TextBox()
        Me.lblContratante = New System.Windows.Forms.Label()
        Me.gb2 = New System.Windows.Forms.GroupBox()
        Me.cmdTomador = New System.Windows.Forms.Button()
        Me.lblTomador = New System.Windows.Forms.Label()
        Me.chkFPAS_CC = New System.Windows.Forms.CheckBox()
        Me.gb1.SuspendLayout()
        Me.gbBarra.SuspendLayout()
        Me.gbForm.SuspendLayout()
        Me.GB3.SuspendLayout()
        Me.gb2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdMostrar
        '
        Me.cmdMostrar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMostrar.Location = New System.Drawing.Point(22, 33)
        Me.cmdMostrar.Name = "cmdMostrar"
        Me.cmdMostrar.Size = New System.Drawing.Size(296, 30)
        Me.cmdMostrar.TabIndex = 0
        Me.cmdMostrar.TabStop = False
        Me.cmdMostrar.Text = "Mostrar Centros de Custo já Gravados"
        Me.cmdMostrar.UseVisualStyleBackColor = True
        '
        'LBLcc
        '
        Me.LBLcc.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBLcc.Location = New System.Drawing.Point(22, 83)
        Me.LBLcc.Name = "LBLcc"
        Me.LBLcc.Size = New System.Drawing.Size(233, 16)
        Me.LBLcc.TabIndex = 9
        Me.LBLcc.Text = "Centros de Custo já Gravados"
        Me.LBLcc.Visible = False
        '
        'ListCC
        '
        Me.ListCC.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ListCC.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListCC.Location = New System.Drawing.Point(22, 103)
        Me.ListCC.Name = "ListCC"
        Me.ListCC.Size = New System.Drawing.Size(296, 238)
        Me.ListCC.TabIndex = 8
        Me.ListCC.Visible = False
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_CC_INC, Me.Menu_CC_ALT, Me.Menu_CC_DES, Me.Menu_CC_REA, Me.Menu_CC_Lista})
        '
        'Menu_CC_INC
        '
        Me.Menu_CC_INC.Index = 0
        Me.Menu_CC_INC.Text = "1- Incluir"
        '
        'Menu_CC_ALT
        '
        Me.Menu_CC_ALT.Index = 1
        Me.Menu_CC_ALT.Text = "2- Alterar"
        '
        'Menu_CC_DES
        '
        Me.Menu_CC_DES.Index = 2
        Me.Menu_CC_DES.Text = "3- Desativar"
        '
        'Menu_CC_REA
        '
        Me.Menu_CC_REA.Index = 3
        Me.Menu_CC_REA.Text = "4- Reativar"
        '
        'Menu_CC_Lista
        '
        Me.Menu_CC_Lista.Index = 4
        Me.Menu_CC_Lista.Text = "5- Listagem"
        '
        'gb1
        '
        Me.gb1.Controls.Add(Me.lblEsocial_Tab23_FatoresRisco2)
        Me.gb1.Controls.Add(Me.lblEsocial_Tab23_FatoresRisco)
        Me.gb1.Controls.Add(Me.lblEsocial_Tab10_TipoLotacao2)
        Me.gb1.Controls.Add(Me.lblEsocial_Tab10_TipoLotacao1)
        Me.gb1.Controls.Add(Me.lblNome)
        Me.gb1.Controls.Add(Me.txtCodigo)
        Me.gb1.Controls.Add(Me.lblCodigo)
        Me.gb1.Controls.Add(Me.txtNome)
        Me.gb1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb1.Location = New System.Drawing.Point(358, 33)
        Me.gb1.Name = "gb1"
        Me.gb1.Size = New System.Drawing.Size(581, 182)
        Me.gb1.TabIndex = 11
        Me.gb1.TabStop = False
        Me.gb1.Text = "Centro de Custo"
        Me.gb1.Visible = False
        '
        'lblEsocial_Tab23_FatoresRisco2
        '
        Me.lblEsocial_Tab23_FatoresRisco2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblEsocial_Tab23_FatoresRisco2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEsocial_Tab23_FatoresRisco2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEsocial_Tab23_FatoresRisco2.Location = New System.Drawing.Point(5, 143)
        Me.lblEsocial_Tab23_FatoresRisco2.Name = "lblEsocial_Tab23_FatoresRisco2"
        Me.lblEsocial_Tab23_FatoresRisco2.Size = New System.Drawing.Size(560, 16)
        Me.lblEsocial_Tab23_FatoresRisco2.TabIndex = 138
        Me.lblEsocial_Tab23_FatoresRisco2.Text = "Clique aqui para Informar o Fatores de Risco (e-Social Tabela 23)"
        Me.lblEsocial_Tab23_FatoresRisco2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblEsocial_Tab23_FatoresRisco2.Visible = False
        '
        'lblEsocial_Tab23_FatoresRisco
        '
        Me.lblEsocial_Tab23_FatoresRisco.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEsocial_Tab23_FatoresRisco.Location = New System.Drawing.Point(6, 127)
        Me.lblEsocial_Tab23_FatoresRisco.Name = "lblEsocial_Tab23_FatoresRisco"
        Me.lblEsocial_Tab23_FatoresRisco.Size = New System.Drawing.Size(235, 16)
        Me.lblEsocial_Tab23_FatoresRisco.TabIndex = 137
        Me.lblEsocial_Tab23_FatoresRisco.Text = "e-Social: Tabela 23 - Fatores de Risco"
        Me.lblEsocial_Tab23_FatoresRisco.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblEsocial_Tab23_FatoresRisco.Visible = False
        '
        'lblEsocial_Tab10_TipoLotacao2
        '
        Me.lblEsocial_Tab10_TipoLotacao2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblEsocial_Tab10_TipoLotacao2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEsocial_Tab10_TipoLotacao2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEsocial_Tab10_TipoLotacao2.Location = New System.Drawing.Point(6, 97)
        Me.lblEsocial_Tab10_TipoLotacao2.Name = "lblEsocial_Tab10_TipoLotacao2"
        Me.lblEsocial_Tab10_TipoLotacao2.Size = New System.Drawing.Size(560, 16)
        Me.lblEsocial_Tab10_TipoLotacao2.TabIndex = 136
        Me.lblEsocial_Tab10_TipoLotacao2.Text = "Clique aqui para Informar o Tipo de Lotação (e-Social Tabela 10)"
        Me.lblEsocial_Tab10_TipoLotacao2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblEsocial_Tab10_TipoLotacao1
        '
        Me.lblEsocial_Tab10_TipoLotacao1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEsocial_Tab10_TipoLotacao1.Location = New System.Drawing.Point(7, 81)
        Me.lblEsocial_Tab10_TipoLotacao1.Name = "lblEsocial_Tab10_TipoLotacao1"
        Me.lblEsocial_Tab10_TipoLotacao1.Size = New System.Drawing.Size(235, 16)
        Me.lblEsocial_Tab10_TipoLotacao1.TabIndex = 135
        Me.lblEsocial_Tab10_TipoLotacao1.Text = "e-Social: Tabela 10 - Tipo de Lotação"
        Me.lblEsocial_Tab10_TipoLotacao1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNome
        '
        Me.lblNome.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNome.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNome.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblNome.Location = New System.Drawing.Point(185, 23)
        Me.lblNome.Name = "lblNome"
        Me.lblNome.Size = New System.Drawing.Size(185, 16)
        Me.lblNome.TabIndex = 30
        Me.lblNome.Text = "Nome do Centro de Custo"
        Me.lblNome.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCodigo
        '
        Me.txtCodigo.BackColor = System.Drawing.Color.Gainsboro
        Me.txtCodigo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCodigo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodigo.Location = New System.Drawing.Point(7, 43)
        Me.txtCodigo.MaxLength = 25
        Me.txtCodigo.Name = "txtCodigo"
        Me.txtCodigo.Size = New System.Drawing.Size(154, 21)
        Me.txtCodigo.TabIndex = 1
        '
        'lblCodigo
        '
        Me.lblCodigo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCodigo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCodigo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblCodigo.Location = New System.Drawing.Point(7, 23)
        Me.lblCodigo.Name = "lblCodigo"
        Me.lblCodigo.Size = New System.Drawing.Size(155, 16)
        Me.lblCodigo.TabIndex = 28
        Me.lblCodigo.Text = "Código"
        Me.lblCodigo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNome
        '
        Me.txtNome.BackColor = System.Drawing.Color.Gainsboro
        Me.txtNome.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtNome.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNome.Location = New System.Drawing.Point(185, 43)
        Me.txtNome.MaxLength = 25
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Size = New System.Drawing.Size(381, 21)
        Me.txtNome.TabIndex = 2
        '
        'gbBarra
        '
        Me.gbBarra.Controls.Add(Me.cmdVoltar)
        Me.gbBarra.Controls.Add(Me.cmdGravar)
        Me.gbBarra.Location = New System.Drawing.Point(12, 420)
        Me.gbBarra.Name = "gbBarra"
        Me.gbBarra.Padding = New System.Windows.Forms.Padding(0)
        Me.gbBarra.Size = New System.Drawing.Size(976, 64)
        Me.gbBarra.TabIndex = 39
        Me.gbBarra.TabStop = False
        '
        'cmdVoltar
        '
        Me.cmdVoltar.BackColor = System.Drawing.Color.Gainsboro
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Image = CType(resources.GetObject("cmdVoltar.Image"), System.Drawing.Image)
        Me.cmdVoltar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVoltar.Location = New System.Drawing.Point(22, 13)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(120, 40)
        Me.cmdVoltar.TabIndex = 4
        Me.cmdVoltar.Text = "&Cancelar"
        Me.cmdVoltar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVoltar.UseVisualStyleBackColor = False
        '
        'cmdGravar
        '
        Me.cmdGravar.BackColor = System.Drawing.Color.Gainsboro
        Me.cmdGravar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGravar.Image = CType(resources.GetObject("cmdGravar.Image"), System.Drawing.Image)
        Me.cmdGravar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdGravar.Location = New System.Drawing.Point(417, 13)
        Me.cmdGravar.Name = "cmdGravar"
        Me.cmdGravar.Size = New System.Drawing.Size(120, 40)
        Me.cmdGravar.TabIndex = 3
        Me.cmdGravar.Text = "   &Salvar"
        Me.cmdGravar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGravar.UseVisualStyleBackColor = False
        '
        'gbForm
        '
        Me.gbForm.Controls.Add(Me.GB3)
        Me.gbForm.Controls.Add(Me.gb2)
        Me.gbForm.Controls.Add(Me.cmdMostrar)
        Me.gbForm.Controls.Add(Me.ListCC)
        Me.gbForm.Controls.Add(Me.gb1)
        Me.gbForm.Controls.Add(Me.LBLcc)
        Me.gbForm.Location = New System.Drawing.Point(12, 22)
        Me.gbForm.Name = "gbForm"
        Me.gbForm.Size = New System.Drawing.Size(976, 392)
        Me.gbForm.TabIndex = 40
        Me.gbForm.TabStop = False
        '
        'GB3
        '
        Me.GB3.Controls.Add(Me.txtCNPJ_Proprietario)
        Me.GB3.Controls.Add(Me.lblProprietario)
        Me.GB3.Controls.Add(Me.txtCNPJ_Contratante)
        Me.GB3.Controls.Add(Me.lblContratante)
        Me.GB3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GB3.Location = New System.Drawing.Point(358, 296)
        Me.GB3.Name = "GB3"
        Me.GB3.Size = New System.Drawing.Size(380, 75)
        Me.GB3.TabIndex = 13
        Me.GB3.TabStop = False
        Me.GB3.Text = "Obra - Contratante e Proprietário"
        Me.GB3.Visible = False
        '
        'txtCNPJ_Proprietario
        '
        Me.txtCNPJ_Proprietario.BackColor = System.Drawing.Color.Gainsboro
        Me.txtCNPJ_Proprietario.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCNPJ_Proprietario.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCNPJ_Proprietario.Location = New System.Drawing.Point(185, 39)
        Me.txtCNPJ_Proprietario.MaxLength = 25
        Me.txtCNPJ_Proprietario.Name = "txtCNPJ_Proprietario"
        Me.txtCNPJ_Proprietario.Size = New System.Drawing.Size(172, 21)
        Me.txtCNPJ_Proprietario.TabIndex = 30
        '
        'lblProprietario
        '
        Me.lblProprietario.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblProprietario.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProprietario.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblProprietario.Location = New System.Drawing.Point(185, 20)
        Me.lblProprietario.Name = "lblProprietario"
        Me.lblProprietario.Size = New System.Drawing.Size(172, 16)
        Me.lblProprietario.TabIndex = 29
        Me.lblProprietario.Text = "Proprietário (CNPJ ou CPF)"
        Me.lblProprietario.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCNPJ_Contratante
        '
        Me.txtCNPJ_Contratante.BackColor = System.Drawing.Color.Gainsboro
        Me.txtCNPJ_Contratante.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCNPJ_Contratante.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCNPJ_Contratante.Location = New System.Drawing.Point(7, 39)
        Me.txtCNPJ_Contratante.MaxLength = 25
        Me.txtCNPJ_Contratante.Name = "txtCNPJ_Contratante"
        Me.txtCNPJ_Contratante.Size = New System.Drawing.Size(172, 21)
        Me.txtCNPJ_Contratante.TabIndex = 1
        '
        'lblContratante
        '
        Me.lblContratante.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblContratante.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContratante.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblContratante.Location = New System.Drawing.Point(7, 20)
        Me.lblContratante.Name = "lblContratante"
        Me.lblContratante.Size = New System.Drawing.Size(172, 16)
        Me.lblContratante.TabIndex = 28
        Me.lblContratante.Text = "Contratante (CNPJ ou CPF)"
        Me.lblContratante.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gb2
        '
        Me.gb2.Controls.Add(Me.cmdTomador)
        Me.gb2.Controls.Add(Me.lblTomador)
        Me.gb2.Location = New System.Drawing.Point(358, 221)
        Me.gb2.Name = "gb2"
        Me.gb2.Size = New System.Drawing.Size(582, 58)
        Me.gb2.TabIndex = 12
        Me.gb2.TabStop = False
        Me.gb2.Text = "Tomador de Serviço"
        Me.gb2.Visible = False
        '
        'cmdTomador
        '
        Me.cmdTomador.Location = New System.Drawing.Point(449, 20)
        Me.cmdTomador.Name = "cmdTomador"
        Me.cmdTomador.Size = New System.Drawing.Size(127, 32)
        Me.cmdTomador.TabIndex = 1
        Me.cmdTomador.Text = "Outro Tomador"
        Me.cmdTomador.UseVisualStyleBackColor = True
        '
        'lblTomador
        '
        Me.lblTomador.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTomador.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTomador.Location = New System.Drawing.Point(5, 27)
        Me.lblTomador.Name = "lblTomador"
        Me.lblTomador.Size = New System.Drawing.Size(438, 16)
        Me.lblTomador.TabIndex = 0
        '
        'chkFPAS_CC
        '
        Me.chkFPAS_CC.AutoSize = True
        Me.chkFPAS_CC.Location = New System.Drawing.Point(687, -1)
        Me.chkFPAS_CC.Name = "chkFPAS_CC"
        Me.chkFPAS_CC.Size = New System.Drawing.Size(116, 17)
        Me.chkFPAS_CC.TabIndex = 14
        Me.chkFPAS_CC.Text = "FPAS diferente?"
        Me.chkFPAS_CC.UseVisualStyleBackColor = True
        Me.chkFPAS_CC.Visible = False
        '
        'FrmCC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1076, 500)
        Me.ControlBox = False
        Me.Controls.Add(Me.chkFPAS_CC)
        Me.Controls.Add(Me.gbForm)
        Me.Controls.Add(Me.gbBarra)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(100, 0)
        Me.Menu = Me.MainMenu1
        Me.Name = "FrmCC"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor:  Cadastros - Centros de Custo"
        Me.gb1.ResumeLayout(False)
        Me.gb1.PerformLayout()
        Me.gbBarra.ResumeLayout(False)
        Me.gbForm.ResumeLayout(False)
        Me.GB3.ResumeLayout(False)
        Me.GB3.PerformLayout()
        Me.gb2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdMostrar As System.Windows.Forms.Button
    Friend WithEvents LBLcc As System.Windows.Forms.Label
    Friend WithEvents ListCC As System.Windows.Forms.ListBox
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents Menu_CC_INC As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_CC_ALT As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_CC_DES As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_CC_REA As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_CC_Lista As System.Windows.Forms.MenuItem
    Friend WithEvents gb1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblNome As System.Windows.Forms.Label
    Friend WithEvents txtCodigo As System.Windows.Forms.TextBox
    Friend WithEvents lblCodigo As System.Windows.Forms.Label
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents cmdGravar As System.Windows.Forms.Button
    Friend WithEvents gbBarra As System.Windows.Forms.GroupBox
    Friend WithEvents gbForm As System.Windows.Forms.GroupBox
    Friend WithEvents cmdVoltar As System.Windows.Forms.Button
    Friend WithEvents gb2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdTomador As System.Windows.Forms.Button
    Friend WithEvents lblTomador As System.Windows.Forms.Label
    Friend WithEvents lblEsocial_Tab10_TipoLotacao2 As System.Windows.Forms.Label
    Friend WithEvents lblEsocial_Tab10_TipoLotacao1 As System.Windows.Forms.Label
    Friend WithEvents GB3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtCNPJ_Contratante As System.Windows.Forms.TextBox
    Friend WithEvents lblContratante As System.Windows.Forms.Label
    Friend WithEvents txtCNPJ_Proprietario As System.Windows.Forms.TextBox
    Friend WithEvents lblProprietario As System.Windows.Forms.Label
    Friend WithEvents chkFPAS_CC As System.Windows.Forms.CheckBox
    Friend WithEvents lblEsocial_Tab23_FatoresRisco2 As System.Windows.Forms.Label
    Friend WithEvents lblEsocial_Tab23_FatoresRisco As System.Windows.Forms.Label
End Class
