<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmFaixaSal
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmFaixaSal))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.Menu_FrmFaixaSal_Incluir = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_FrmFaixaSal_Alterar = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_FrmFaixaSal_Alterar_1a1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_FrmFaixaSal_Alterar_Percentual = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_FrmFaixaSal_Desativar = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_FrmFaixaSal_Reativar = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_FrmFaixaSal_Listagem = New System.Windows.Forms.ToolStripMenuItem()
        Me.gb1 = New System.Windows.Forms.GroupBox()
        Me.txtFaixaSal_Valor = New System.Windows.Forms.TextBox()
        Me.lblFaixaSal_Valor = New System.Windows.Forms.Label()
        Me.txtFaixaSal_Nome = New System.Windows.Forms.TextBox()
        Me.lblFaixaSal_Nome = New System.Windows.Forms.Label()
        Me.txtFaixaSal_Codigo = New System.Windows.Forms.TextBox()
        Me.lblFaixaSal_Codigo = New System.Windows.Forms.Label()
        Me.gb2 = New System.Windows.Forms.GroupBox()
        Me.txtFaixaSal_Percentual = New System.Windows.Forms.TextBox()
        Me.lblFaixaSal_Percentual = New System.Windows.Forms.Label()
        Me.cmdGravar = New System.Windows.Forms.Button()
        Me.lblFaixaSal = New System.Windows.Forms.Label()
        Me.cmdCancelar = New System.Windows.Forms.Button()
        Me.ListFaixaSal = New System.Windows.Forms.ListBox()
        Me.cmdMostrar = New System.Windows.Forms.Button()
        Me.MenuStrip1.SuspendLayout()
        Me.gb1.SuspendLayout()
        Me.gb2.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_FrmFaixaSal_Incluir, Me.Menu_FrmFaixaSal_Alterar, Me.Menu_FrmFaixaSal_Desativar, Me.Menu_FrmFaixaSal_Reativar, Me.Menu_FrmFaixaSal_Listagem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1008, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'Menu_FrmFaixaSal_Incluir
        '
        Me.Menu_FrmFaixaSal_Incluir.Name = "Menu_FrmFaixaSal_Incluir"
        Me.Menu_FrmFaixaSal_Incluir.Size = New System.Drawing.Size(66, 20)
        Me.Menu_FrmFaixaSal_Incluir.Text = "1- Incluir"
        '
        'Menu_FrmFaixaSal_Alterar
        '
        Me.Menu_FrmFaixaSal_Alterar.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_FrmFaixaSal_Alterar_1a1, Me.Menu_FrmFaixaSal_Alterar_Percentual})
        Me.Menu_FrmFaixaSal_Alterar.Name = "Menu_FrmFaixaSal_Alterar"
        Me.Menu_FrmFaixaSal_Alterar.Size = New System.Drawing.Size(68, 20)
        Me.Menu_FrmFaixaSal_Alterar.Text = "2- Alterar"
        '
        'Menu_FrmFaixaSal_Alterar_1a1
        '
        Me.Menu_FrmFaixaSal_Alterar_1a1.Name = "Menu_FrmFaixaSal_Alterar_1a1"
        Me.Menu_FrmFaixaSal_Alterar_1a1.Size = New System.Drawing.Size(245, 22)
        Me.Menu_FrmFaixaSal_Alterar_1a1.Text = "1- Alterar Valor 1 a 1"
        '
        'Menu_FrmFaixaSal_Alterar_Percentual
        '
        Me.Menu_FrmFaixaSal_Alterar_Percentual.Name = "Menu_FrmFaixaSal_Alterar_Percentual"
        Me.Menu_FrmFaixaSal_Alterar_Percentual.Size = New System.Drawing.Size(245, 22)
        Me.Menu_FrmFaixaSal_Alterar_Percentual.Text = "2- Alterar Todos com Percentual"
        '
        'Menu_FrmFaixaSal_Desativar
        '
        Me.Menu_FrmFaixaSal_Desativar.Name = "Menu_FrmFaixaSal_Desativar"
        Me.Menu_FrmFaixaSal_Desativar.Size = New System.Drawing.Size(84, 20)
        Me.Menu_FrmFaixaSal_Desativar.Text = "3 - Desativar"
        '
        'Menu_FrmFaixaSal_Reativar
        '
        Me.Menu_FrmFaixaSal_Reativar.Name = "Menu_FrmFaixaSal_Reativar"
        Me.Menu_FrmFaixaSal_Reativar.Size = New System.Drawing.Size(75, 20)
        Me.Menu_FrmFaixaSal_Reativar.Text = "4- Reativar"
        '
        'Menu_FrmFaixaSal_Listagem
        '
        Me.Menu_FrmFaixaSal_Listagem.Name = "Menu_FrmFaixaSal_Listagem"
        Me.Menu_FrmFaixaSal_Listagem.Size = New System.Drawing.Size(81, 20)
        Me.Menu_FrmFaixaSal_Listagem.Text = "5- Listagem"
        '
        'gb1
        '
        Me.gb1.Controls.Add(Me.txtFaixaSal_Valor)
        Me.gb1.Controls.Add(Me.lblFaixaSal_Valor)
        Me.gb1.Controls.Add(Me.txtFaixaSal_Nome)
        Me.gb1.Controls.Add(Me.lblFaixaSal_Nome)
        Me.gb1.Controls.Add(Me.txtFaixaSal_Codigo)
        Me.gb1.Controls.Add(Me.lblFaixaSal_Codigo)
        Me.gb1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb1.Location = New System.Drawing.Point(268, 98)
        Me.gb1.Name = "gb1"
        Me.gb1.Size = New System.Drawing.Size(418, 93)
        Me.gb1.TabIndex = 1
        Me.gb1.TabStop = False
        Me.gb1.Text = "Faixa Salarial"
        Me.gb1.Visible = False
        '
        'txtFaixaSal_Valor
        '
        Me.txtFaixaSal_Valor.BackColor = System.Drawing.SystemColors.Control
        Me.txtFaixaSal_Valor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFaixaSal_Valor.Location = New System.Drawing.Point(297, 49)
        Me.txtFaixaSal_Valor.MaxLength = 10
        Me.txtFaixaSal_Valor.Name = "txtFaixaSal_Valor"
        Me.txtFaixaSal_Valor.Size = New System.Drawing.Size(101, 20)
        Me.txtFaixaSal_Valor.TabIndex = 4
        Me.txtFaixaSal_Valor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblFaixaSal_Valor
        '
        Me.lblFaixaSal_Valor.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFaixaSal_Valor.Location = New System.Drawing.Point(297, 29)
        Me.lblFaixaSal_Valor.Name = "lblFaixaSal_Valor"
        Me.lblFaixaSal_Valor.Size = New System.Drawing.Size(101, 16)
        Me.lblFaixaSal_Valor.TabIndex = 3
        Me.lblFaixaSal_Valor.Text = "Valor"
        Me.lblFaixaSal_Valor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtFaixaSal_Nome
        '
        Me.txtFaixaSal_Nome.BackColor = System.Drawing.SystemColors.Control
        Me.txtFaixaSal_Nome.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFaixaSal_Nome.Location = New System.Drawing.Point(101, 49)
        Me.txtFaixaSal_Nome.MaxLength = 24
        Me.txtFaixaSal_Nome.Name = "txtFaixaSal_Nome"
        Me.txtFaixaSal_Nome.Size = New System.Drawing.Size(177, 20)
        Me.txtFaixaSal_Nome.TabIndex = 2
        '
        'lblFaixaSal_Nome
        '
        Me.lblFaixaSal_Nome.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFaixaSal_Nome.Location = New System.Drawing.Point(101, 29)
        Me.lblFaixaSal_Nome.Name = "lblFaixaSal_Nome"
        Me.lblFaixaSal_Nome.Size = New System.Drawing.Size(177, 16)
        Me.lblFaixaSal_Nome.TabIndex = 1
        Me.lblFaixaSal_Nome.Text = "Nome"
        Me.lblFaixaSal_Nome.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtFaixaSal_Codigo
        '
        Me.txtFaixaSal_Codigo.BackColor = System.Drawing.SystemColors.Control
        Me.txtFaixaSal_Codigo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFaixaSal_Codigo.Location = New System.Drawing.Point(16, 49)
        Me.txtFaixaSal_Codigo.MaxLength = 6
        Me.txtFaixaSal_Codigo.Name = "txtFaixaSal_Codigo"
        Me.txtFaixaSal_Codigo.Size = New System.Drawing.Size(67, 20)
        Me.txtFaixaSal_Codigo.TabIndex = 0
        '
        'lblFaixaSal_Codigo
        '
        Me.lblFaixaSal_Codigo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFaixaSal_Codigo.Location = New System.Drawing.Point(16, 29)
        Me.lblFaixaSal_Codigo.Name = "lblFaixaSal_Codigo"
        Me.lblFaixaSal_Codigo.Size = New System.Drawing.Size(67, 16)
        Me.lblFaixaSal_Codigo.TabIndex = 0
        Me.lblFaixaSal_Codigo.Text = "Código"
        Me.lblFaixaSal_Codigo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gb2
        '
        Me.gb2.Controls.Add(Me.txtFaixaSal_Percentual)
        Me.gb2.Controls.Add(Me.lblFaixaSal_Percentual)
        Me.gb2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb2.Location = New System.Drawing.Point(268, 197)
        Me.gb2.Name = "gb2"
        Me.gb2.Size = New System.Drawing.Size(418, 67)
        Me.gb2.TabIndex = 3
        Me.gb2.TabStop = False
        Me.gb2.Text = "Percentual de Aumento da Faixa Salarial"
        Me.gb2.Visible = False
        '
        'txtFaixaSal_Percentual
        '
        Me.txtFaixaSal_Percentual.BackColor = System.Drawing.SystemColors.Control
        Me.txtFaixaSal_Percentual.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFaixaSal_Percentual.Location = New System.Drawing.Point(142, 31)
        Me.txtFaixaSal_Percentual.MaxLength = 10
        Me.txtFaixaSal_Percentual.Name = "txtFaixaSal_Percentual"
        Me.txtFaixaSal_Percentual.Size = New System.Drawing.Size(101, 20)
        Me.txtFaixaSal_Percentual.TabIndex = 5
        Me.txtFaixaSal_Percentual.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblFaixaSal_Percentual
        '
        Me.lblFaixaSal_Percentual.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFaixaSal_Percentual.Location = New System.Drawing.Point(9, 34)
        Me.lblFaixaSal_Percentual.Name = "lblFaixaSal_Percentual"
        Me.lblFaixaSal_Percentual.Size = New System.Drawing.Size(127, 13)
        Me.lblFaixaSal_Percentual.TabIndex = 1
        Me.lblFaixaSal_Percentual.Text = "Percentual Aumento"
        '
        'cmdGravar
        '
        Me.cmdGravar.BackColor = System.Drawing.Color.White
        Me.cmdGravar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGravar.Image = CType(resources.GetObject("cmdGravar.Image"), System.Drawing.Image)
        Me.cmdGravar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdGravar.Location = New System.Drawing.Point(486, 270)
        Me.cmdGravar.Name = "cmdGravar"
        Me.cmdGravar.Size = New System.Drawing.Size(200, 50)
        Me.cmdGravar.TabIndex = 31
        Me.cmdGravar.Text = "&Gravar"
        Me.cmdGravar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGravar.UseVisualStyleBackColor = False
        Me.cmdGravar.Visible = False
        '
        'lblFaixaSal
        '
        Me.lblFaixaSal.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblFaixaSal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFaixaSal.ForeColor = System.Drawing.Color.Black
        Me.lblFaixaSal.Location = New System.Drawing.Point(271, 43)
        Me.lblFaixaSal.Name = "lblFaixaSal"
        Me.lblFaixaSal.Size = New System.Drawing.Size(415, 15)
        Me.lblFaixaSal.TabIndex = 2
        Me.lblFaixaSal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblFaixaSal.Visible = False
        '
        'cmdCancelar
        '
        Me.cmdCancelar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelar.Location = New System.Drawing.Point(268, 283)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.Size = New System.Drawing.Size(129, 21)
        Me.cmdCancelar.TabIndex = 32
        Me.cmdCancelar.Text = "Cancelar Alteração"
        Me.cmdCancelar.UseVisualStyleBackColor = True
        Me.cmdCancelar.Visible = False
        '
        'ListFaixaSal
        '
        Me.ListFaixaSal.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ListFaixaSal.FormattingEnabled = True
        Me.ListFaixaSal.Location = New System.Drawing.Point(15, 85)
        Me.ListFaixaSal.Name = "ListFaixaSal"
        Me.ListFaixaSal.Size = New System.Drawing.Size(230, 212)
        Me.ListFaixaSal.TabIndex = 33
        '
        'cmdMostrar
        '
        Me.cmdMostrar.Location = New System.Drawing.Point(15, 43)
        Me.cmdMostrar.Name = "cmdMostrar"
        Me.cmdMostrar.Size = New System.Drawing.Size(229, 30)
        Me.cmdMostrar.TabIndex = 34
        Me.cmdMostrar.Text = "&Mostrar Faixas Salariais já cadastradas"
        Me.cmdMostrar.UseVisualStyleBackColor = True
        Me.cmdMostrar.Visible = False
        '
        'FrmFaixaSal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 536)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdMostrar)
        Me.Controls.Add(Me.ListFaixaSal)
        Me.Controls.Add(Me.cmdCancelar)
        Me.Controls.Add(Me.cmdGravar)
        Me.Controls.Add(Me.gb2)
        Me.Controls.Add(Me.lblFaixaSal)
        Me.Controls.Add(Me.gb1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "FrmFaixaSal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor:  Cadastro de Faixas Salariais"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.gb1.ResumeLayout(False)
        Me.gb1.PerformLayout()
        Me.gb2.ResumeLayout(False)
        Me.gb2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents Menu_FrmFaixaSal_Incluir As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_FrmFaixaSal_Alterar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_FrmFaixaSal_Desativar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_FrmFaixaSal_Reativar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents gb1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtFaixaSal_Nome As System.Windows.Forms.TextBox
    Friend WithEvents lblFaixaSal_Nome As System.Windows.Forms.Label
    Friend WithEvents txtFaixaSal_Codigo As System.Windows.Forms.TextBox
    Friend WithEvents lblFaixaSal_Codigo As System.Windows.Forms.Label
    Friend WithEvents txtFaixaSal_Valor As System.Windows.Forms.TextBox
    Friend WithEvents lblFaixaSal_Valor As System.Windows.Forms.Label
    Friend WithEvents lblFaixaSal As System.Windows.Forms.Label
    Friend WithEvents Menu_FrmFaixaSal_Listagem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdGravar As System.Windows.Forms.Button
    Friend WithEvents Menu_FrmFaixaSal_Alterar_1a1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_FrmFaixaSal_Alterar_Percentual As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents gb2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblFaixaSal_Percentual As System.Windows.Forms.Label
    Friend WithEvents txtFaixaSal_Percentual As System.Windows.Forms.TextBox
    Friend WithEvents cmdCancelar As System.Windows.Forms.Button
    Friend WithEvents ListFaixaSal As System.Windows.Forms.ListBox
    Friend WithEvents cmdMostrar As System.Windows.Forms.Button
End Class
