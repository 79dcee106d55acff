<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmFuncao
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmFuncao))
        Me.LBLFuncao = New System.Windows.Forms.Label()
        Me.ListFuncao = New System.Windows.Forms.ListBox()
        Me.lblNome = New System.Windows.Forms.Label()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.txtSalario = New System.Windows.Forms.TextBox()
        Me.lblSalario = New System.Windows.Forms.Label()
        Me.txtCBO = New System.Windows.Forms.TextBox()
        Me.lblCBO = New System.Windows.Forms.Label()
        Me.txtRequisitos = New System.Windows.Forms.TextBox()
        Me.lblRequisitos = New System.Windows.Forms.Label()
        Me.txtAtividades = New System.Windows.Forms.TextBox()
        Me.lblAtividades = New System.Windows.Forms.Label()
        Me.GB1 = New System.Windows.Forms.GroupBox()
        Me.ChkEmpresa = New System.Windows.Forms.CheckBox()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.Menu_Funcao_INC = New System.Windows.Forms.MenuItem()
        Me.Menu_Funcao_ALT = New System.Windows.Forms.MenuItem()
        Me.Menu_Funcao_DES = New System.Windows.Forms.MenuItem()
        Me.Menu_Funcao_REA = New System.Windows.Forms.MenuItem()
        Me.Menu_Funcao_Lista = New System.Windows.Forms.MenuItem()
        Me.cmdMostrar = New System.Windows.Forms.Button()
        Me.gbBarra = New System.Windows.Forms.GroupBox()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.cmdGravar = New System.Windows.Forms.Button()
        Me.cmdHELP = New System.Windows.Forms.Button()
        Me.gbForm = New System.Windows.Forms.GroupBox()
        Me.LinkVideo = New System.Windows.Forms.LinkLabel()
        Me.GB1.SuspendLayout()
        Me.gbBarra.SuspendLayout()
        Me.gbForm.SuspendLayout()
        Me.SuspendLayout()
        '
        'LBLFuncao
        '
        Me.LBLFuncao.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBLFuncao.Location = New System.Drawing.Point(14, 65)
        Me.LBLFuncao.Name = "LBLFuncao"
        Me.LBLFuncao.Size = New System.Drawing.Size(200, 16)
        Me.LBLFuncao.TabIndex = 3
        Me.LBLFuncao.Text = "Funções já Gravadas"
        Me.LBLFuncao.Visible = False
        '
        'ListFuncao
        '
        Me.ListFuncao.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ListFuncao.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListFuncao.Location = New System.Drawing.Point(14, 85)
        Me.ListFuncao.Name = "ListFuncao"
        Me.ListFuncao.Size = New System.Drawing.Size(254, 186)
        Me.ListFuncao.TabIndex = 0
        Me.ListFuncao.Visible = False
        '
        'lblNome
        '
        Me.lblNome.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNome.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNome.Location = New System.Drawing.Point(8, 22)
        Me.lblNome.Name = "lblNome"
        Me.lblNome.Size = New System.Drawing.Size(223, 20)
        Me.lblNome.TabIndex = 26
        Me.lblNome.Text = "Nome da Função"
        Me.lblNome.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNome
        '
        Me.txtNome.BackColor = System.Drawing.SystemColors.Control
        Me.txtNome.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtNome.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNome.Location = New System.Drawing.Point(8, 42)
        Me.txtNome.MaxLength = 25
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Size = New System.Drawing.Size(496, 21)
        Me.txtNome.TabIndex = 1
        '
        'txtSalario
        '
        Me.txtSalario.BackColor = System.Drawing.SystemColors.Control
        Me.txtSalario.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSalario.Location = New System.Drawing.Point(112, 100)
        Me.txtSalario.MaxLength = 12
        Me.txtSalario.Name = "txtSalario"
        Me.txtSalario.Size = New System.Drawing.Size(119, 21)
        Me.txtSalario.TabIndex = 3
        Me.txtSalario.Text = "0"
        Me.txtSalario.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSalario.Visible = False
        '
        'lblSalario
        '
        Me.lblSalario.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSalario.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSalario.Location = New System.Drawing.Point(112, 80)
        Me.lblSalario.Name = "lblSalario"
        Me.lblSalario.Size = New System.Drawing.Size(119, 16)
        Me.lblSalario.TabIndex = 30
        Me.lblSalario.Text = "Salário da Função"
        Me.lblSalario.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblSalario.Visible = False
        '
        'txtCBO
        '
        Me.txtCBO.BackColor = System.Drawing.SystemColors.Control
        Me.txtCBO.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCBO.Location = New System.Drawing.Point(8, 100)
        Me.txtCBO.MaxLength = 6
        Me.txtCBO.Name = "txtCBO"
        Me.txtCBO.Size = New System.Drawing.Size(96, 21)
        Me.txtCBO.TabIndex = 2
        Me.txtCBO.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblCBO
        '
        Me.lblCBO.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCBO.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCBO.Location = New System.Drawing.Point(8, 80)
        Me.lblCBO.Name = "lblCBO"
        Me.lblCBO.Size = New System.Drawing.Size(96, 16)
        Me.lblCBO.TabIndex = 28
        Me.lblCBO.Text = "CBO"
        Me.lblCBO.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtRequisitos
        '
        Me.txtRequisitos.BackColor = System.Drawing.SystemColors.Control
        Me.txtRequisitos.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtRequisitos.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRequisitos.Location = New System.Drawing.Point(288, 374)
        Me.txtRequisitos.MaxLength = 250
        Me.txtRequisitos.Multiline = True
        Me.txtRequisitos.Name = "txtRequisitos"
        Me.txtRequisitos.Size = New System.Drawing.Size(232, 19)
        Me.txtRequisitos.TabIndex = 4
        Me.txtRequisitos.Text = "000 = NAO UTILIZADO"
        Me.txtRequisitos.Visible = False
        '
        'lblRequisitos
        '
        Me.lblRequisitos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRequisitos.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRequisitos.Location = New System.Drawing.Point(109, 374)
        Me.lblRequisitos.Name = "lblRequisitos"
        Me.lblRequisitos.Size = New System.Drawing.Size(205, 20)
        Me.lblRequisitos.TabIndex = 32
        Me.lblRequisitos.Text = "Requisitos necessários para Exercício desta Função  (informação para o PPP)"
        Me.lblRequisitos.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblRequisitos.Visible = False
        '
        'txtAtividades
        '
        Me.txtAtividades.BackColor = System.Drawing.SystemColors.Control
        Me.txtAtividades.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtAtividades.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAtividades.Location = New System.Drawing.Point(6, 161)
        Me.txtAtividades.MaxLength = 600
        Me.txtAtividades.Multiline = True
        Me.txtAtividades.Name = "txtAtividades"
        Me.txtAtividades.Size = New System.Drawing.Size(496, 85)
        Me.txtAtividades.TabIndex = 5
        '
        'lblAtividades
        '
        Me.lblAtividades.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAtividades.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAtividades.Location = New System.Drawing.Point(5, 133)
        Me.lblAtividades.Name = "lblAtividades"
        Me.lblAtividades.Size = New System.Drawing.Size(368, 25)
        Me.lblAtividades.TabIndex = 34
        Me.lblAtividades.Text = "Resumo das Atividades desta Função  (eSocial s2240)"
        Me.lblAtividades.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GB1
        '
        Me.GB1.Controls.Add(Me.ChkEmpresa)
        Me.GB1.Controls.Add(Me.lblNome)
        Me.GB1.Controls.Add(Me.txtNome)
        Me.GB1.Controls.Add(Me.lblCBO)
        Me.GB1.Controls.Add(Me.txtSalario)
        Me.GB1.Controls.Add(Me.lblSalario)
        Me.GB1.Controls.Add(Me.txtCBO)
        Me.GB1.Controls.Add(Me.lblAtividades)
        Me.GB1.Controls.Add(Me.txtAtividades)
        Me.GB1.Location = New System.Drawing.Point(279, 19)
        Me.GB1.Name = "GB1"
        Me.GB1.Size = New System.Drawing.Size(520, 252)
        Me.GB1.TabIndex = 36
        Me.GB1.TabStop = False
        Me.GB1.Visible = False
        '
        'ChkEmpresa
        '
        Me.ChkEmpresa.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkEmpresa.Location = New System.Drawing.Point(294, 19)
        Me.ChkEmpresa.Name = "ChkEmpresa"
        Me.ChkEmpresa.Size = New System.Drawing.Size(208, 16)
        Me.ChkEmpresa.TabIndex = 35
        Me.ChkEmpresa.TabStop = False
        Me.ChkEmpresa.Text = "Função APENAS desta Empresa"
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_Funcao_INC, Me.Menu_Funcao_ALT, Me.Menu_Funcao_DES, Me.Menu_Funcao_REA, Me.Menu_Funcao_Lista})
        '
        'Menu_Funcao_INC
        '
        Me.Menu_Funcao_INC.Index = 0
        Me.Menu_Funcao_INC.Text = "1- Incluir"
        '
        'Menu_Funcao_ALT
        '
        Me.Menu_Funcao_ALT.Index = 1
        Me.Menu_Funcao_ALT.Text = "2- Alterar"
        '
        'Menu_Funcao_DES
        '
        Me.Menu_Funcao_DES.Index = 2
        Me.Menu_Funcao_DES.Text = "3- Desativar"
        '
        'Menu_Funcao_REA
        '
        Me.Menu_Funcao_REA.Index = 3
        Me.Menu_Funcao_REA.Text = "4- Reativar"
        '
        'Menu_Funcao_Lista
        '
        Me.Menu_Funcao_Lista.Index = 4
        Me.Menu_Funcao_Lista.Text = "5- Listagem"
        '
        'cmdMostrar
        '
        Me.cmdMostrar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMostrar.Location = New System.Drawing.Point(14, 15)
        Me.cmdMostrar.Name = "cmdMostrar"
        Me.cmdMostrar.Size = New System.Drawing.Size(254, 39)
        Me.cmdMostrar.TabIndex = 7
        Me.cmdMostrar.TabStop = False
        Me.cmdMostrar.Text = "Mostrar Funções já Gravadas"
        Me.cmdMostrar.UseVisualStyleBackColor = True
        '
        'gbBarra
        '
        Me.gbBarra.Controls.Add(Me.cmdVoltar)
        Me.gbBarra.Controls.Add(Me.cmdGravar)
        Me.gbBarra.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbBarra.Location = New System.Drawing.Point(112, 440)
        Me.gbBarra.Name = "gbBarra"
        Me.gbBarra.Padding = New System.Windows.Forms.Padding(0)
        Me.gbBarra.Size = New System.Drawing.Size(599, 56)
        Me.gbBarra.TabIndex = 44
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
        Me.cmdVoltar.Size = New System.Drawing.Size(120, 40)
        Me.cmdVoltar.TabIndex = 46
        Me.cmdVoltar.Text = "&Cancelar"
        Me.cmdVoltar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVoltar.UseVisualStyleBackColor = False
        Me.cmdVoltar.Visible = False
        '
        'cmdGravar
        '
        Me.cmdGravar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGravar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGravar.Image = CType(resources.GetObject("cmdGravar.Image"), System.Drawing.Image)
        Me.cmdGravar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdGravar.Location = New System.Drawing.Point(357, 12)
        Me.cmdGravar.Name = "cmdGravar"
        Me.cmdGravar.Size = New System.Drawing.Size(120, 40)
        Me.cmdGravar.TabIndex = 42
        Me.cmdGravar.Text = "   &Salvar"
        Me.cmdGravar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGravar.UseVisualStyleBackColor = False
        '
        'cmdHELP
        '
        Me.cmdHELP.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHELP.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHELP.Image = CType(resources.GetObject("cmdHELP.Image"), System.Drawing.Image)
        Me.cmdHELP.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdHELP.Location = New System.Drawing.Point(736, 434)
        Me.cmdHELP.Name = "cmdHELP"
        Me.cmdHELP.Size = New System.Drawing.Size(120, 40)
        Me.cmdHELP.TabIndex = 120
        Me.cmdHELP.Text = "Duvidas?" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Vídeo --->"
        Me.cmdHELP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdHELP.UseVisualStyleBackColor = False
        Me.cmdHELP.Visible = False
        '
        'gbForm
        '
        Me.gbForm.Controls.Add(Me.GB1)
        Me.gbForm.Controls.Add(Me.ListFuncao)
        Me.gbForm.Controls.Add(Me.cmdMostrar)
        Me.gbForm.Controls.Add(Me.LBLFuncao)
        Me.gbForm.Location = New System.Drawing.Point(112, 31)
        Me.gbForm.Name = "gbForm"
        Me.gbForm.Size = New System.Drawing.Size(800, 340)
        Me.gbForm.TabIndex = 45
        Me.gbForm.TabStop = False
        '
        'LinkVideo
        '
        Me.LinkVideo.Location = New System.Drawing.Point(733, 477)
        Me.LinkVideo.Name = "LinkVideo"
        Me.LinkVideo.Size = New System.Drawing.Size(165, 13)
        Me.LinkVideo.TabIndex = 129
        Me.LinkVideo.TabStop = True
        Me.LinkVideo.Text = "https://videos.example/cadastro-funcoes"
        Me.LinkVideo.Visible = False
        '
        'FrmFuncao
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(1076, 500)
        Me.ControlBox = False
        Me.Controls.Add(Me.LinkVideo)
        Me.Controls.Add(Me.cmdHELP)
        Me.Controls.Add(Me.gbForm)
        Me.Controls.Add(Me.gbBarra)
        Me.Controls.Add(Me.lblRequisitos)
        Me.Controls.Add(Me.txtRequisitos)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(100, 0)
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "FrmFuncao"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor:  Cadastros - Funções"
        Me.GB1.ResumeLayout(False)
        Me.GB1.PerformLayout()
        Me.gbBarra.ResumeLayout(False)
        Me.gbForm.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ListFuncao As ListBox
    Friend WithEvents LBLFuncao As Label
    Friend WithEvents lblNome As Label
    Friend WithEvents txtNome As TextBox
    Friend WithEvents lblSalario As Label
    Friend WithEvents txtCBO As TextBox
    Friend WithEvents lblCBO As Label
    Friend WithEvents txtRequisitos As TextBox
    Friend WithEvents lblRequisitos As Label
    Friend WithEvents txtAtividades As TextBox
    Friend WithEvents lblAtividades As Label
    Friend WithEvents txtSalario As TextBox
    Friend WithEvents ChkEmpresa As CheckBox
    Friend WithEvents GB1 As GroupBox
    Friend WithEvents MainMenu1 As MainMenu
    Friend WithEvents Menu_Funcao_INC As MenuItem
    Friend WithEvents Menu_Funcao_ALT As MenuItem
    Friend WithEvents Menu_Funcao_DES As MenuItem
    Friend WithEvents Menu_Funcao_REA As MenuItem
    Friend WithEvents cmdMostrar As Button
    Friend WithEvents gbBarra As GroupBox
    Friend WithEvents cmdGravar As Button
    Friend WithEvents gbForm As GroupBox
    Friend WithEvents cmdVoltar As Button
    Friend WithEvents cmdHELP As Button
    Friend WithEvents LinkVideo As LinkLabel
    Friend WithEvents Menu_Funcao_Lista As MenuItem
End Class
