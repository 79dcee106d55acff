<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCursos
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmCursos))
        Me.gbBarra = New System.Windows.Forms.GroupBox()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.cmdGravar = New System.Windows.Forms.Button()
        Me.lblDescricao = New System.Windows.Forms.Label()
        Me.txtDescricao = New System.Windows.Forms.TextBox()
        Me.lblNome = New System.Windows.Forms.Label()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.chkRepetir = New System.Windows.Forms.CheckBox()
        Me.lblRepetir = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.lblCargaH = New System.Windows.Forms.Label()
        Me.txtCargaH = New System.Windows.Forms.TextBox()
        Me.ListCursos = New System.Windows.Forms.ListBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.InclusãoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlteraçãoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DesativarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReativarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListagemToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.gb1 = New System.Windows.Forms.GroupBox()
        Me.gbBarra.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.gb1.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbBarra
        '
        Me.gbBarra.Controls.Add(Me.cmdVoltar)
        Me.gbBarra.Controls.Add(Me.cmdGravar)
        Me.gbBarra.Location = New System.Drawing.Point(12, 440)
        Me.gbBarra.Name = "gbBarra"
        Me.gbBarra.Padding = New System.Windows.Forms.Padding(0)
        Me.gbBarra.Size = New System.Drawing.Size(970, 70)
        Me.gbBarra.TabIndex = 67
        Me.gbBarra.TabStop = False
        '
        'cmdVoltar
        '
        Me.cmdVoltar.BackColor = System.Drawing.Color.Silver
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Image = My.Resources.Resources.left_32
        Me.cmdVoltar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVoltar.Location = New System.Drawing.Point(13, 13)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(140, 50)
        Me.cmdVoltar.TabIndex = 5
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
        Me.cmdGravar.Location = New System.Drawing.Point(409, 13)
        Me.cmdGravar.Name = "cmdGravar"
        Me.cmdGravar.Size = New System.Drawing.Size(140, 50)
        Me.cmdGravar.TabIndex = 4
        Me.cmdGravar.Text = "&Gravar"
        Me.cmdGravar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGravar.UseVisualStyleBackColor = False
        Me.cmdGravar.Visible = False
        '
        'lblDescricao
        '
        Me.lblDescricao.BackColor = System.Drawing.SystemColors.Control
        Me.lblDescricao.Location = New System.Drawing.Point(38, 92)
        Me.lblDescricao.Name = "lblDescricao"
        Me.lblDescricao.Size = New System.Drawing.Size(188, 16)
        Me.lblDescricao.TabIndex = 66
        Me.lblDescricao.Text = "Descrição do Curso"
        Me.lblDescricao.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDescricao
        '
        Me.txtDescricao.BackColor = System.Drawing.SystemColors.Control
        Me.txtDescricao.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDescricao.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescricao.Location = New System.Drawing.Point(38, 112)
        Me.txtDescricao.MaxLength = 30
        Me.txtDescricao.Name = "txtDescricao"
        Me.txtDescricao.Size = New System.Drawing.Size(548, 21)
        Me.txtDescricao.TabIndex = 3
        Me.txtDescricao.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblNome
        '
        Me.lblNome.BackColor = System.Drawing.SystemColors.Control
        Me.lblNome.Location = New System.Drawing.Point(136, 28)
        Me.lblNome.Name = "lblNome"
        Me.lblNome.Size = New System.Drawing.Size(191, 16)
        Me.lblNome.TabIndex = 64
        Me.lblNome.Text = "Nome do Curso"
        Me.lblNome.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNome
        '
        Me.txtNome.BackColor = System.Drawing.SystemColors.Control
        Me.txtNome.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtNome.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNome.Location = New System.Drawing.Point(136, 48)
        Me.txtNome.MaxLength = 30
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Size = New System.Drawing.Size(278, 21)
        Me.txtNome.TabIndex = 1
        Me.txtNome.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkRepetir
        '
        Me.chkRepetir.AutoSize = True
        Me.chkRepetir.Location = New System.Drawing.Point(437, 48)
        Me.chkRepetir.Name = "chkRepetir"
        Me.chkRepetir.Size = New System.Drawing.Size(60, 17)
        Me.chkRepetir.TabIndex = 62
        Me.chkRepetir.Text = "&Repetir"
        Me.chkRepetir.UseVisualStyleBackColor = True
        '
        'lblRepetir
        '
        Me.lblRepetir.BackColor = System.Drawing.SystemColors.Control
        Me.lblRepetir.Location = New System.Drawing.Point(503, 28)
        Me.lblRepetir.Name = "lblRepetir"
        Me.lblRepetir.Size = New System.Drawing.Size(83, 16)
        Me.lblRepetir.TabIndex = 61
        Me.lblRepetir.Text = "Repetir (Meses)"
        Me.lblRepetir.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblRepetir.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TextBox1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(503, 48)
        Me.TextBox1.MaxLength = 4
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(83, 21)
        Me.TextBox1.TabIndex = 2
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox1.Visible = False
        '
        'lblCargaH
        '
        Me.lblCargaH.BackColor = System.Drawing.SystemColors.Control
        Me.lblCargaH.Location = New System.Drawing.Point(38, 28)
        Me.lblCargaH.Name = "lblCargaH"
        Me.lblCargaH.Size = New System.Drawing.Size(83, 16)
        Me.lblCargaH.TabIndex = 59
        Me.lblCargaH.Text = "Carga Horária"
        Me.lblCargaH.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCargaH
        '
        Me.txtCargaH.BackColor = System.Drawing.SystemColors.Control
        Me.txtCargaH.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCargaH.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCargaH.Location = New System.Drawing.Point(38, 48)
        Me.txtCargaH.MaxLength = 4
        Me.txtCargaH.Name = "txtCargaH"
        Me.txtCargaH.Size = New System.Drawing.Size(83, 21)
        Me.txtCargaH.TabIndex = 0
        Me.txtCargaH.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ListCursos
        '
        Me.ListCursos.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ListCursos.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListCursos.ItemHeight = 14
        Me.ListCursos.Location = New System.Drawing.Point(25, 36)
        Me.ListCursos.Name = "ListCursos"
        Me.ListCursos.Size = New System.Drawing.Size(910, 214)
        Me.ListCursos.TabIndex = 57
        Me.ListCursos.Visible = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InclusãoToolStripMenuItem, Me.AlteraçãoToolStripMenuItem, Me.DesativarToolStripMenuItem, Me.ReativarToolStripMenuItem, Me.ListagemToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1008, 24)
        Me.MenuStrip1.TabIndex = 68
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'InclusãoToolStripMenuItem
        '
        Me.InclusãoToolStripMenuItem.Name = "InclusãoToolStripMenuItem"
        Me.InclusãoToolStripMenuItem.Size = New System.Drawing.Size(77, 20)
        Me.InclusãoToolStripMenuItem.Text = "1- Inclusão"
        '
        'AlteraçãoToolStripMenuItem
        '
        Me.AlteraçãoToolStripMenuItem.Name = "AlteraçãoToolStripMenuItem"
        Me.AlteraçãoToolStripMenuItem.Size = New System.Drawing.Size(83, 20)
        Me.AlteraçãoToolStripMenuItem.Text = "2- Alteração"
        '
        'DesativarToolStripMenuItem
        '
        Me.DesativarToolStripMenuItem.Name = "DesativarToolStripMenuItem"
        Me.DesativarToolStripMenuItem.Size = New System.Drawing.Size(81, 20)
        Me.DesativarToolStripMenuItem.Text = "3- Desativar"
        '
        'ReativarToolStripMenuItem
        '
        Me.ReativarToolStripMenuItem.Name = "ReativarToolStripMenuItem"
        Me.ReativarToolStripMenuItem.Size = New System.Drawing.Size(75, 20)
        Me.ReativarToolStripMenuItem.Text = "4- Reativar"
        '
        'ListagemToolStripMenuItem
        '
        Me.ListagemToolStripMenuItem.Name = "ListagemToolStripMenuItem"
        Me.ListagemToolStripMenuItem.Size = New System.Drawing.Size(81, 20)
        Me.ListagemToolStripMenuItem.Text = "5- Listagem"
        '
        'gb1
        '
        Me.gb1.Controls.Add(Me.lblNome)
        Me.gb1.Controls.Add(Me.txtCargaH)
        Me.gb1.Controls.Add(Me.lblDescricao)
        Me.gb1.Controls.Add(Me.lblCargaH)
        Me.gb1.Controls.Add(Me.txtDescricao)
        Me.gb1.Controls.Add(Me.TextBox1)
        Me.gb1.Controls.Add(Me.lblRepetir)
        Me.gb1.Controls.Add(Me.txtNome)
        Me.gb1.Controls.Add(Me.chkRepetir)
        Me.gb1.Location = New System.Drawing.Point(152, 267)
        Me.gb1.Name = "gb1"
        Me.gb1.Size = New System.Drawing.Size(631, 156)
        Me.gb1.TabIndex = 69
        Me.gb1.TabStop = False
        Me.gb1.Visible = False
        '
        'FrmCursos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 522)
        Me.ControlBox = False
        Me.Controls.Add(Me.gb1)
        Me.Controls.Add(Me.gbBarra)
        Me.Controls.Add(Me.ListCursos)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "FrmCursos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor - Controle dos Cursos para Treinamenrto"
        Me.gbBarra.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.gb1.ResumeLayout(False)
        Me.gb1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gbBarra As GroupBox
    Friend WithEvents cmdVoltar As Button
    Friend WithEvents cmdGravar As Button
    Friend WithEvents lblDescricao As Label
    Friend WithEvents txtDescricao As TextBox
    Friend WithEvents lblNome As Label
    Friend WithEvents txtNome As TextBox
    Friend WithEvents chkRepetir As CheckBox
    Friend WithEvents lblRepetir As Label
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents lblCargaH As Label
    Friend WithEvents txtCargaH As TextBox
    Friend WithEvents ListCursos As ListBox
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents InclusãoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AlteraçãoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DesativarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ReativarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ListagemToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents gb1 As GroupBox
End Class
