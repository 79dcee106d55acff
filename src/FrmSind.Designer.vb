<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSind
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
        Me.cmdMostrar = New System.Windows.Forms.Button()
        Me.ListSIND = New System.Windows.Forms.ListBox()
        Me.gbForm = New System.Windows.Forms.GroupBox()
        Me.ChkEmpresa = New System.Windows.Forms.CheckBox()
        Me.gb1 = New System.Windows.Forms.GroupBox()
        Me.lblSind0 = New System.Windows.Forms.Label()
        Me.txtSind0 = New System.Windows.Forms.TextBox()
        Me.gb2 = New System.Windows.Forms.GroupBox()
        Me.lblSind1 = New System.Windows.Forms.Label()
        Me.TxtSind1 = New System.Windows.Forms.TextBox()
        Me.gb3 = New System.Windows.Forms.GroupBox()
        Me.lblSind2 = New System.Windows.Forms.Label()
        Me.txtSind2 = New System.Windows.Forms.TextBox()
        Me.gb4 = New System.Windows.Forms.GroupBox()
        Me.lblSind3 = New System.Windows.Forms.Label()
        Me.txtSind3 = New System.Windows.Forms.TextBox()
        Me.cmdEndereco = New System.Windows.Forms.Button()
        Me.gbBarra = New System.Windows.Forms.GroupBox()
        Me.cmdGravar = New System.Windows.Forms.Button()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.Menu_FrmSind_Incluir = New System.Windows.Forms.MenuItem()
        Me.Menu_FrmSind_Alterar = New System.Windows.Forms.MenuItem()
        Me.Menu_FrmSind_Desativar = New System.Windows.Forms.MenuItem()
        Me.Menu_FrmSind_Reativar = New System.Windows.Forms.MenuItem()
        Me.Menu_FrmSind_Listagem = New System.Windows.Forms.MenuItem()
        Me.gbForm.SuspendLayout()
        Me.gb1.SuspendLayout()
        Me.gb2.SuspendLayout()
        Me.gb3.SuspendLayout()
        Me.gb4.SuspendLayout()
        Me.gbBarra.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdMostrar
        '
        Me.cmdMostrar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMostrar.Location = New System.Drawing.Point(20, 12)
        Me.cmdMostrar.Name = "cmdMostrar"
        Me.cmdMostrar.Size = New System.Drawing.Size(300, 30)
        Me.cmdMostrar.TabIndex = 0
        Me.cmdMostrar.Text = "Mostrar Sindicatos já Gravados"
        Me.cmdMostrar.UseVisualStyleBackColor = True
        '
        'ListSIND
        '
        Me.ListSIND.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListSIND.Location = New System.Drawing.Point(20, 50)
        Me.ListSIND.Name = "ListSIND"
        Me.ListSIND.Size = New System.Drawing.Size(300, 380)
        Me.ListSIND.TabIndex = 1
        Me.ListSIND.IntegralHeight = False
        '
        'gbForm
        '
        Me.gbForm.Controls.Add(Me.ChkEmpresa)
        Me.gbForm.Controls.Add(Me.gb1)
        Me.gbForm.Controls.Add(Me.gb2)
        Me.gbForm.Controls.Add(Me.gb3)
        Me.gbForm.Controls.Add(Me.gb4)
        Me.gbForm.Controls.Add(Me.cmdEndereco)
        Me.gbForm.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbForm.Location = New System.Drawing.Point(340, 12)
        Me.gbForm.Name = "gbForm"
        Me.gbForm.Size = New System.Drawing.Size(640, 420)
        Me.gbForm.TabIndex = 2
        Me.gbForm.TabStop = False
        Me.gbForm.Text = "Sindicato"
        '
        'ChkEmpresa
        '
        Me.ChkEmpresa.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkEmpresa.AutoSize = True
        Me.ChkEmpresa.Location = New System.Drawing.Point(10, 22)
        Me.ChkEmpresa.Name = "ChkEmpresa"
        Me.ChkEmpresa.Size = New System.Drawing.Size(250, 17)
        Me.ChkEmpresa.TabIndex = 0
        Me.ChkEmpresa.Text = "Sindicato apenas desta Empresa"
        '
        'gb1
        '
        Me.gb1.Controls.Add(Me.lblSind0)
        Me.gb1.Controls.Add(Me.txtSind0)
        Me.gb1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb1.Location = New System.Drawing.Point(10, 48)
        Me.gb1.Name = "gb1"
        Me.gb1.Size = New System.Drawing.Size(620, 60)
        Me.gb1.TabIndex = 1
        Me.gb1.TabStop = False
        '
        'lblSind0
        '
        Me.lblSind0.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSind0.Location = New System.Drawing.Point(10, 26)
        Me.lblSind0.Name = "lblSind0"
        Me.lblSind0.Size = New System.Drawing.Size(150, 18)
        Me.lblSind0.TabIndex = 0
        Me.lblSind0.Text = "Código"
        '
        'txtSind0
        '
        Me.txtSind0.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSind0.Location = New System.Drawing.Point(170, 24)
        Me.txtSind0.Name = "txtSind0"
        Me.txtSind0.Size = New System.Drawing.Size(120, 21)
        Me.txtSind0.TabIndex = 1
        '
        'gb2
        '
        Me.gb2.Controls.Add(Me.lblSind1)
        Me.gb2.Controls.Add(Me.TxtSind1)
        Me.gb2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb2.Location = New System.Drawing.Point(10, 114)
        Me.gb2.Name = "gb2"
        Me.gb2.Size = New System.Drawing.Size(620, 60)
        Me.gb2.TabIndex = 2
        Me.gb2.TabStop = False
        '
        'lblSind1
        '
        Me.lblSind1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSind1.Location = New System.Drawing.Point(10, 26)
        Me.lblSind1.Name = "lblSind1"
        Me.lblSind1.Size = New System.Drawing.Size(150, 18)
        Me.lblSind1.TabIndex = 0
        Me.lblSind1.Text = "Nome"
        '
        'TxtSind1
        '
        Me.TxtSind1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSind1.Location = New System.Drawing.Point(170, 24)
        Me.TxtSind1.Name = "TxtSind1"
        Me.TxtSind1.Size = New System.Drawing.Size(440, 21)
        Me.TxtSind1.TabIndex = 1
        '
        'gb3
        '
        Me.gb3.Controls.Add(Me.lblSind2)
        Me.gb3.Controls.Add(Me.txtSind2)
        Me.gb3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb3.Location = New System.Drawing.Point(10, 180)
        Me.gb3.Name = "gb3"
        Me.gb3.Size = New System.Drawing.Size(620, 60)
        Me.gb3.TabIndex = 3
        Me.gb3.TabStop = False
        '
        'lblSind2
        '
        Me.lblSind2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSind2.Location = New System.Drawing.Point(10, 26)
        Me.lblSind2.Name = "lblSind2"
        Me.lblSind2.Size = New System.Drawing.Size(150, 18)
        Me.lblSind2.TabIndex = 0
        Me.lblSind2.Text = "CNPJ"
        '
        'txtSind2
        '
        Me.txtSind2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSind2.Location = New System.Drawing.Point(170, 24)
        Me.txtSind2.Name = "txtSind2"
        Me.txtSind2.Size = New System.Drawing.Size(200, 21)
        Me.txtSind2.TabIndex = 1
        '
        'gb4
        '
        Me.gb4.Controls.Add(Me.lblSind3)
        Me.gb4.Controls.Add(Me.txtSind3)
        Me.gb4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gb4.Location = New System.Drawing.Point(10, 300)
        Me.gb4.Name = "gb4"
        Me.gb4.Size = New System.Drawing.Size(620, 60)
        Me.gb4.TabIndex = 5
        Me.gb4.TabStop = False
        '
        'lblSind3
        '
        Me.lblSind3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSind3.Location = New System.Drawing.Point(10, 26)
        Me.lblSind3.Name = "lblSind3"
        Me.lblSind3.Size = New System.Drawing.Size(150, 18)
        Me.lblSind3.TabIndex = 0
        Me.lblSind3.Text = "% Adiantamento"
        '
        'txtSind3
        '
        Me.txtSind3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSind3.Location = New System.Drawing.Point(170, 24)
        Me.txtSind3.Name = "txtSind3"
        Me.txtSind3.Size = New System.Drawing.Size(80, 21)
        Me.txtSind3.TabIndex = 1
        '
        'cmdEndereco
        '
        Me.cmdEndereco.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEndereco.Location = New System.Drawing.Point(10, 250)
        Me.cmdEndereco.Name = "cmdEndereco"
        Me.cmdEndereco.Size = New System.Drawing.Size(200, 40)
        Me.cmdEndereco.TabIndex = 4
        Me.cmdEndereco.Text = "&Endereço"
        Me.cmdEndereco.UseVisualStyleBackColor = True
        '
        'gbBarra
        '
        Me.gbBarra.Controls.Add(Me.cmdGravar)
        Me.gbBarra.Controls.Add(Me.cmdVoltar)
        Me.gbBarra.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbBarra.Location = New System.Drawing.Point(340, 440)
        Me.gbBarra.Name = "gbBarra"
        Me.gbBarra.Size = New System.Drawing.Size(640, 100)
        Me.gbBarra.TabIndex = 3
        Me.gbBarra.TabStop = False
        '
        'cmdGravar
        '
        Me.cmdGravar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGravar.Location = New System.Drawing.Point(320, 25)
        Me.cmdGravar.Name = "cmdGravar"
        Me.cmdGravar.Size = New System.Drawing.Size(150, 60)
        Me.cmdGravar.TabIndex = 0
        Me.cmdGravar.Text = "&Gravar"
        Me.cmdGravar.UseVisualStyleBackColor = True
        '
        'cmdVoltar
        '
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Location = New System.Drawing.Point(480, 25)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(150, 60)
        Me.cmdVoltar.TabIndex = 1
        Me.cmdVoltar.Text = "&Cancelar"
        Me.cmdVoltar.UseVisualStyleBackColor = True
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_FrmSind_Incluir, Me.Menu_FrmSind_Alterar, Me.Menu_FrmSind_Desativar, Me.Menu_FrmSind_Reativar, Me.Menu_FrmSind_Listagem})
        '
        'Menu_FrmSind_Incluir
        '
        Me.Menu_FrmSind_Incluir.Index = 0
        Me.Menu_FrmSind_Incluir.Text = "1- Incluir"
        '
        'Menu_FrmSind_Alterar
        '
        Me.Menu_FrmSind_Alterar.Index = 1
        Me.Menu_FrmSind_Alterar.Text = "2- Alterar"
        '
        'Menu_FrmSind_Desativar
        '
        Me.Menu_FrmSind_Desativar.Index = 2
        Me.Menu_FrmSind_Desativar.Text = "3- Desativar"
        '
        'Menu_FrmSind_Reativar
        '
        Me.Menu_FrmSind_Reativar.Index = 3
        Me.Menu_FrmSind_Reativar.Text = "4- Reativar"
        '
        'Menu_FrmSind_Listagem
        '
        Me.Menu_FrmSind_Listagem.Index = 4
        Me.Menu_FrmSind_Listagem.Text = "5- Listagem"
        '
        'FrmSind
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 560)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdMostrar)
        Me.Controls.Add(Me.ListSIND)
        Me.Controls.Add(Me.gbForm)
        Me.Controls.Add(Me.gbBarra)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(100, 0)
        Me.Menu = Me.MainMenu1
        Me.Name = "FrmSind"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor:  Cadastros - Sindicatos"
        Me.gbForm.ResumeLayout(False)
        Me.gbForm.PerformLayout()
        Me.gb1.ResumeLayout(False)
        Me.gb1.PerformLayout()
        Me.gb2.ResumeLayout(False)
        Me.gb2.PerformLayout()
        Me.gb3.ResumeLayout(False)
        Me.gb3.PerformLayout()
        Me.gb4.ResumeLayout(False)
        Me.gb4.PerformLayout()
        Me.gbBarra.ResumeLayout(False)
        Me.gbBarra.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdMostrar As System.Windows.Forms.Button
    Friend WithEvents ListSIND As System.Windows.Forms.ListBox
    Friend WithEvents gbForm As System.Windows.Forms.GroupBox
    Friend WithEvents ChkEmpresa As System.Windows.Forms.CheckBox
    Friend WithEvents gb1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblSind0 As System.Windows.Forms.Label
    Friend WithEvents txtSind0 As System.Windows.Forms.TextBox
    Friend WithEvents gb2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblSind1 As System.Windows.Forms.Label
    Friend WithEvents TxtSind1 As System.Windows.Forms.TextBox
    Friend WithEvents gb3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblSind2 As System.Windows.Forms.Label
    Friend WithEvents txtSind2 As System.Windows.Forms.TextBox
    Friend WithEvents gb4 As System.Windows.Forms.GroupBox
    Friend WithEvents lblSind3 As System.Windows.Forms.Label
    Friend WithEvents txtSind3 As System.Windows.Forms.TextBox
    Friend WithEvents cmdEndereco As System.Windows.Forms.Button
    Friend WithEvents gbBarra As System.Windows.Forms.GroupBox
    Friend WithEvents cmdGravar As System.Windows.Forms.Button
    Friend WithEvents cmdVoltar As System.Windows.Forms.Button
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents Menu_FrmSind_Incluir As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_FrmSind_Alterar As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_FrmSind_Desativar As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_FrmSind_Reativar As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_FrmSind_Listagem As System.Windows.Forms.MenuItem
End Class
