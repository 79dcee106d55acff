<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmGrupoUSU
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmGrupoUSU))
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
        Me.Menu_GrupoUSU_INC = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_GrupoUSU_ALT = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_GrupoUSU_DES = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_GrupoUSU_REA = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_GrupoUSU_LISTA = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdMostrar = New System.Windows.Forms.Button()
        Me.lblGrupoUSU = New System.Windows.Forms.Label()
        Me.ListGrupoUSU = New System.Windows.Forms.ListBox()
        Me.lblNome = New System.Windows.Forms.Label()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.ListMenu = New System.Windows.Forms.ListBox()
        Me.lblMenu = New System.Windows.Forms.Label()
        Me.cmdMenu = New System.Windows.Forms.Button()
        Me.gbBarra = New System.Windows.Forms.GroupBox()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.cmdGravar = New System.Windows.Forms.Button()
        Me.cmdLimpar = New System.Windows.Forms.Button()
        Me.MainMenu1.SuspendLayout()
        Me.gbBarra.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_GrupoUSU_INC, Me.Menu_GrupoUSU_ALT, Me.Menu_GrupoUSU_DES, Me.Menu_GrupoUSU_REA, Me.Menu_GrupoUSU_LISTA})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Padding = New System.Windows.Forms.Padding(7, 2, 0, 2)
        Me.MainMenu1.Size = New System.Drawing.Size(995, 24)
        Me.MainMenu1.TabIndex = 0
        Me.MainMenu1.Text = "MenuStrip1"
        '
        'Menu_GrupoUSU_INC
        '
        Me.Menu_GrupoUSU_INC.Name = "Menu_GrupoUSU_INC"
        Me.Menu_GrupoUSU_INC.Size = New System.Drawing.Size(66, 20)
        Me.Menu_GrupoUSU_INC.Text = "1- Incluir"
        '
        'Menu_GrupoUSU_ALT
        '
        Me.Menu_GrupoUSU_ALT.Name = "Menu_GrupoUSU_ALT"
        Me.Menu_GrupoUSU_ALT.Size = New System.Drawing.Size(68, 20)
        Me.Menu_GrupoUSU_ALT.Text = "2- Alterar"
        '
        'Menu_GrupoUSU_DES
        '
        Me.Menu_GrupoUSU_DES.Name = "Menu_GrupoUSU_DES"
        Me.Menu_GrupoUSU_DES.Size = New System.Drawing.Size(81, 20)
        Me.Menu_GrupoUSU_DES.Text = "3- Desativar"
        '
        'Menu_GrupoUSU_REA
        '
        Me.Menu_GrupoUSU_REA.Name = "Menu_GrupoUSU_REA"
        Me.Menu_GrupoUSU_REA.Size = New System.Drawing.Size(75, 20)
        Me.Menu_GrupoUSU_REA.Text = "4- Reativar"
        '
        'Menu_GrupoUSU_LISTA
        '
        Me.Menu_GrupoUSU_LISTA.Name = "Menu_GrupoUSU_LISTA"
        Me.Menu_GrupoUSU_LISTA.Size = New System.Drawing.Size(81, 20)
        Me.Menu_GrupoUSU_LISTA.Text = "5- Listagem"
        '
        'cmdMostrar
        '
        Me.cmdMostrar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMostrar.Location = New System.Drawing.Point(28, 42)
        Me.cmdMostrar.Name = "cmdMostrar"
        Me.cmdMostrar.Size = New System.Drawing.Size(296, 39)
        Me.cmdMostrar.TabIndex = 11
        Me.cmdMostrar.TabStop = False
        Me.cmdMostrar.Text = "&Mostrar Grupos de Usuários já Gravadas"
        Me.cmdMostrar.UseVisualStyleBackColor = True
        '
        'lblGrupoUSU
        '
        Me.lblGrupoUSU.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGrupoUSU.Location = New System.Drawing.Point(28, 92)
        Me.lblGrupoUSU.Name = "lblGrupoUSU"
        Me.lblGrupoUSU.Size = New System.Drawing.Size(233, 16)
        Me.lblGrupoUSU.TabIndex = 9
        Me.lblGrupoUSU.Text = "Grupos de Usuários já gravados"
        Me.lblGrupoUSU.Visible = False
        '
        'ListGrupoUSU
        '
        Me.ListGrupoUSU.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ListGrupoUSU.Enabled = False
        Me.ListGrupoUSU.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListGrupoUSU.ItemHeight = 14
        Me.ListGrupoUSU.Location = New System.Drawing.Point(28, 108)
        Me.ListGrupoUSU.Name = "ListGrupoUSU"
        Me.ListGrupoUSU.Size = New System.Drawing.Size(296, 186)
        Me.ListGrupoUSU.TabIndex = 8
        Me.ListGrupoUSU.Visible = False
        '
        'lblNome
        '
        Me.lblNome.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNome.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNome.Location = New System.Drawing.Point(358, 42)
        Me.lblNome.Name = "lblNome"
        Me.lblNome.Size = New System.Drawing.Size(271, 16)
        Me.lblNome.TabIndex = 28
        Me.lblNome.Text = "Nome do Grupo de Usuários"
        Me.lblNome.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblNome.Visible = False
        '
        'txtNome
        '
        Me.txtNome.BackColor = System.Drawing.SystemColors.Control
        Me.txtNome.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtNome.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNome.Location = New System.Drawing.Point(358, 62)
        Me.txtNome.MaxLength = 25
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Size = New System.Drawing.Size(270, 20)
        Me.txtNome.TabIndex = 27
        Me.txtNome.Visible = False
        '
        'ListMenu
        '
        Me.ListMenu.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ListMenu.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListMenu.ItemHeight = 14
        Me.ListMenu.Location = New System.Drawing.Point(358, 108)
        Me.ListMenu.Name = "ListMenu"
        Me.ListMenu.Size = New System.Drawing.Size(614, 256)
        Me.ListMenu.TabIndex = 29
        Me.ListMenu.Visible = False
        '
        'lblMenu
        '
        Me.lblMenu.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMenu.Location = New System.Drawing.Point(358, 92)
        Me.lblMenu.Name = "lblMenu"
        Me.lblMenu.Size = New System.Drawing.Size(252, 16)
        Me.lblMenu.TabIndex = 30
        Me.lblMenu.Text = "Menus Liberados"
        Me.lblMenu.Visible = False
        '
        'cmdMenu
        '
        Me.cmdMenu.Location = New System.Drawing.Point(677, 42)
        Me.cmdMenu.Name = "cmdMenu"
        Me.cmdMenu.Size = New System.Drawing.Size(295, 29)
        Me.cmdMenu.TabIndex = 31
        Me.cmdMenu.TabStop = False
        Me.cmdMenu.Text = "Mostrar &MENUS para Selecionar"
        Me.cmdMenu.UseVisualStyleBackColor = True
        Me.cmdMenu.Visible = False
        '
        'gbBarra
        '
        Me.gbBarra.Controls.Add(Me.cmdVoltar)
        Me.gbBarra.Controls.Add(Me.cmdGravar)
        Me.gbBarra.Location = New System.Drawing.Point(12, 450)
        Me.gbBarra.Name = "gbBarra"
        Me.gbBarra.Padding = New System.Windows.Forms.Padding(0)
        Me.gbBarra.Size = New System.Drawing.Size(960, 56)
        Me.gbBarra.TabIndex = 46
        Me.gbBarra.TabStop = False
        '
        'cmdVoltar
        '
        Me.cmdVoltar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Image = CType(resources.GetObject("cmdVoltar.Image"), System.Drawing.Image)
        Me.cmdVoltar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVoltar.Location = New System.Drawing.Point(19, 12)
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
        Me.cmdGravar.Location = New System.Drawing.Point(349, 12)
        Me.cmdGravar.Name = "cmdGravar"
        Me.cmdGravar.Size = New System.Drawing.Size(120, 40)
        Me.cmdGravar.TabIndex = 42
        Me.cmdGravar.Text = "   &Salvar"
        Me.cmdGravar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGravar.UseVisualStyleBackColor = False
        '
        'cmdLimpar
        '
        Me.cmdLimpar.Location = New System.Drawing.Point(359, 386)
        Me.cmdLimpar.Name = "cmdLimpar"
        Me.cmdLimpar.Size = New System.Drawing.Size(316, 22)
        Me.cmdLimpar.TabIndex = 47
        Me.cmdLimpar.Text = "Limpar Todos Menus Liberados para Nova Seleção"
        Me.cmdLimpar.UseVisualStyleBackColor = True
        Me.cmdLimpar.Visible = False
        '
        'FrmGrupoUSU
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(995, 521)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdLimpar)
        Me.Controls.Add(Me.gbBarra)
        Me.Controls.Add(Me.cmdMenu)
        Me.Controls.Add(Me.lblMenu)
        Me.Controls.Add(Me.ListMenu)
        Me.Controls.Add(Me.lblNome)
        Me.Controls.Add(Me.txtNome)
        Me.Controls.Add(Me.cmdMostrar)
        Me.Controls.Add(Me.lblGrupoUSU)
        Me.Controls.Add(Me.ListGrupoUSU)
        Me.Controls.Add(Me.MainMenu1)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(100, 0)
        Me.Name = "FrmGrupoUSU"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor:  Grupo de Usuários"
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.gbBarra.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Friend WithEvents Menu_GrupoUSU_INC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_GrupoUSU_ALT As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_GrupoUSU_DES As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_GrupoUSU_REA As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_GrupoUSU_LISTA As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdMostrar As System.Windows.Forms.Button
    Friend WithEvents lblGrupoUSU As System.Windows.Forms.Label
    Friend WithEvents ListGrupoUSU As System.Windows.Forms.ListBox
    Friend WithEvents lblNome As System.Windows.Forms.Label
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents ListMenu As System.Windows.Forms.ListBox
    Friend WithEvents lblMenu As System.Windows.Forms.Label
    Friend WithEvents cmdMenu As System.Windows.Forms.Button
    Friend WithEvents gbBarra As System.Windows.Forms.GroupBox
    Friend WithEvents cmdVoltar As System.Windows.Forms.Button
    Friend WithEvents cmdGravar As System.Windows.Forms.Button
    Friend WithEvents cmdLimpar As System.Windows.Forms.Button
End Class
