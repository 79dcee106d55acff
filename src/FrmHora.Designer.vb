<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmHora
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
        Me.gbForm = New System.Windows.Forms.GroupBox()
        Me.lblNome = New System.Windows.Forms.Label()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.chkEmpresa = New System.Windows.Forms.CheckBox()
        Me.chkEscala = New System.Windows.Forms.CheckBox()
        Me.GBHora1 = New System.Windows.Forms.GroupBox()
        Me.GBHora2 = New System.Windows.Forms.GroupBox()
        Me.GBHora3 = New System.Windows.Forms.GroupBox()
        Me.GBHora4 = New System.Windows.Forms.GroupBox()
        Me.GBHora5 = New System.Windows.Forms.GroupBox()
        Me.GBHora6 = New System.Windows.Forms.GroupBox()
        Me.GBHora7 = New System.Windows.Forms.GroupBox()
        Me.ListHora = New System.Windows.Forms.ListBox()
        Me.cmdGravar = New System.Windows.Forms.Button()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.cmdSaida = New System.Windows.Forms.Button()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.Menu_FrmHora_Incluir = New System.Windows.Forms.MenuItem()
        Me.Menu_FrmHora_Alterar = New System.Windows.Forms.MenuItem()
        Me.Menu_FrmHora_Desativar = New System.Windows.Forms.MenuItem()
        Me.Menu_FrmHora_Reativar = New System.Windows.Forms.MenuItem()
        Me.Menu_FrmHora_Listagem = New System.Windows.Forms.MenuItem()
        Me.Menu_FrmHora_EscalaDias = New System.Windows.Forms.MenuItem()
        Me.gbForm.SuspendLayout()
        Me.GBHora1.SuspendLayout()
        Me.GBHora2.SuspendLayout()
        Me.GBHora3.SuspendLayout()
        Me.GBHora4.SuspendLayout()
        Me.GBHora5.SuspendLayout()
        Me.GBHora6.SuspendLayout()
        Me.GBHora7.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbForm
        '
        Me.gbForm.Controls.Add(Me.lblNome)
        Me.gbForm.Controls.Add(Me.txtNome)
        Me.gbForm.Controls.Add(Me.chkEmpresa)
        Me.gbForm.Controls.Add(Me.chkEscala)
        Me.gbForm.Controls.Add(Me.GBHora1)
        Me.gbForm.Controls.Add(Me.GBHora2)
        Me.gbForm.Controls.Add(Me.GBHora3)
        Me.gbForm.Controls.Add(Me.GBHora4)
        Me.gbForm.Controls.Add(Me.GBHora5)
        Me.gbForm.Controls.Add(Me.GBHora6)
        Me.gbForm.Controls.Add(Me.GBHora7)
        Me.gbForm.Controls.Add(Me.ListHora)
        Me.gbForm.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbForm.Location = New System.Drawing.Point(20, 12)
        Me.gbForm.Name = "gbForm"
        Me.gbForm.Size = New System.Drawing.Size(960, 470)
        Me.gbForm.TabIndex = 0
        Me.gbForm.TabStop = False
        Me.gbForm.Text = "Horário"
        '
        'lblNome
        '
        Me.lblNome.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNome.Location = New System.Drawing.Point(10, 24)
        Me.lblNome.Name = "lblNome"
        Me.lblNome.Size = New System.Drawing.Size(90, 18)
        Me.lblNome.TabIndex = 0
        Me.lblNome.Text = "Nome"
        '
        'txtNome
        '
        Me.txtNome.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNome.Location = New System.Drawing.Point(110, 22)
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Size = New System.Drawing.Size(400, 21)
        Me.txtNome.TabIndex = 1
        '
        'chkEmpresa
        '
        Me.chkEmpresa.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEmpresa.AutoSize = True
        Me.chkEmpresa.Location = New System.Drawing.Point(530, 24)
        Me.chkEmpresa.Name = "chkEmpresa"
        Me.chkEmpresa.Size = New System.Drawing.Size(190, 17)
        Me.chkEmpresa.TabIndex = 2
        Me.chkEmpresa.Text = "Apenas desta Empresa"
        '
        'chkEscala
        '
        Me.chkEscala.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEscala.AutoSize = True
        Me.chkEscala.Location = New System.Drawing.Point(730, 24)
        Me.chkEscala.Name = "chkEscala"
        Me.chkEscala.Size = New System.Drawing.Size(190, 17)
        Me.chkEscala.TabIndex = 3
        Me.chkEscala.Text = "Horário de Escala"
        '
        'GBHora1
        '
        Me.GBHora1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GBHora1.Location = New System.Drawing.Point(10, 56)
        Me.GBHora1.Name = "GBHora1"
        Me.GBHora1.Size = New System.Drawing.Size(225, 80)
        Me.GBHora1.TabIndex = 4
        Me.GBHora1.TabStop = False
        Me.GBHora1.Text = "Dia 1"
        '
        'GBHora2
        '
        Me.GBHora2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GBHora2.Location = New System.Drawing.Point(245, 56)
        Me.GBHora2.Name = "GBHora2"
        Me.GBHora2.Size = New System.Drawing.Size(225, 80)
        Me.GBHora2.TabIndex = 5
        Me.GBHora2.TabStop = False
        Me.GBHora2.Text = "Dia 2"
        '
        'GBHora3
        '
        Me.GBHora3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GBHora3.Location = New System.Drawing.Point(480, 56)
        Me.GBHora3.Name = "GBHora3"
        Me.GBHora3.Size = New System.Drawing.Size(225, 80)
        Me.GBHora3.TabIndex = 6
        Me.GBHora3.TabStop = False
        Me.GBHora3.Text = "Dia 3"
        '
        'GBHora4
        '
        Me.GBHora4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GBHora4.Location = New System.Drawing.Point(715, 56)
        Me.GBHora4.Name = "GBHora4"
        Me.GBHora4.Size = New System.Drawing.Size(225, 80)
        Me.GBHora4.TabIndex = 7
        Me.GBHora4.TabStop = False
        Me.GBHora4.Text = "Dia 4"
        '
        'GBHora5
        '
        Me.GBHora5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GBHora5.Location = New System.Drawing.Point(10, 146)
        Me.GBHora5.Name = "GBHora5"
        Me.GBHora5.Size = New System.Drawing.Size(225, 80)
        Me.GBHora5.TabIndex = 8
        Me.GBHora5.TabStop = False
        Me.GBHora5.Text = "Dia 5"
        '
        'GBHora6
        '
        Me.GBHora6.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GBHora6.Location = New System.Drawing.Point(245, 146)
        Me.GBHora6.Name = "GBHora6"
        Me.GBHora6.Size = New System.Drawing.Size(225, 80)
        Me.GBHora6.TabIndex = 9
        Me.GBHora6.TabStop = False
        Me.GBHora6.Text = "Dia 6"
        '
        'GBHora7
        '
        Me.GBHora7.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GBHora7.Location = New System.Drawing.Point(480, 146)
        Me.GBHora7.Name = "GBHora7"
        Me.GBHora7.Size = New System.Drawing.Size(225, 80)
        Me.GBHora7.TabIndex = 10
        Me.GBHora7.TabStop = False
        Me.GBHora7.Text = "Dia 7"
        '
        'ListHora
        '
        Me.ListHora.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListHora.Location = New System.Drawing.Point(10, 240)
        Me.ListHora.Name = "ListHora"
        Me.ListHora.Size = New System.Drawing.Size(940, 220)
        Me.ListHora.TabIndex = 11
        Me.ListHora.IntegralHeight = False
        '
        'cmdGravar
        '
        Me.cmdGravar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGravar.Location = New System.Drawing.Point(510, 500)
        Me.cmdGravar.Name = "cmdGravar"
        Me.cmdGravar.Size = New System.Drawing.Size(150, 60)
        Me.cmdGravar.TabIndex = 1
        Me.cmdGravar.Text = "&Gravar"
        Me.cmdGravar.UseVisualStyleBackColor = True
        '
        'cmdVoltar
        '
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Location = New System.Drawing.Point(670, 500)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(150, 60)
        Me.cmdVoltar.TabIndex = 2
        Me.cmdVoltar.Text = "&Cancelar"
        Me.cmdVoltar.UseVisualStyleBackColor = True
        '
        'cmdSaida
        '
        Me.cmdSaida.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSaida.Location = New System.Drawing.Point(830, 500)
        Me.cmdSaida.Name = "cmdSaida"
        Me.cmdSaida.Size = New System.Drawing.Size(150, 60)
        Me.cmdSaida.TabIndex = 3
        Me.cmdSaida.Text = "&Saida"
        Me.cmdSaida.UseVisualStyleBackColor = True
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_FrmHora_Incluir, Me.Menu_FrmHora_Alterar, Me.Menu_FrmHora_Desativar, Me.Menu_FrmHora_Reativar, Me.Menu_FrmHora_Listagem, Me.Menu_FrmHora_EscalaDias})
        '
        'Menu_FrmHora_Incluir
        '
        Me.Menu_FrmHora_Incluir.Index = 0
        Me.Menu_FrmHora_Incluir.Text = "1- Incluir"
        '
        'Menu_FrmHora_Alterar
        '
        Me.Menu_FrmHora_Alterar.Index = 1
        Me.Menu_FrmHora_Alterar.Text = "2- Alterar"
        '
        'Menu_FrmHora_Desativar
        '
        Me.Menu_FrmHora_Desativar.Index = 2
        Me.Menu_FrmHora_Desativar.Text = "3- Desativar"
        '
        'Menu_FrmHora_Reativar
        '
        Me.Menu_FrmHora_Reativar.Index = 3
        Me.Menu_FrmHora_Reativar.Text = "4- Reativar"
        '
        'Menu_FrmHora_Listagem
        '
        Me.Menu_FrmHora_Listagem.Index = 4
        Me.Menu_FrmHora_Listagem.Text = "5- Listagem"
        '
        'Menu_FrmHora_EscalaDias
        '
        Me.Menu_FrmHora_EscalaDias.Index = 5
        Me.Menu_FrmHora_EscalaDias.Text = "6- Escala de Dias"
        '
        'FrmHora
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 600)
        Me.ControlBox = False
        Me.Controls.Add(Me.gbForm)
        Me.Controls.Add(Me.cmdGravar)
        Me.Controls.Add(Me.cmdVoltar)
        Me.Controls.Add(Me.cmdSaida)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(100, 0)
        Me.Menu = Me.MainMenu1
        Me.Name = "FrmHora"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor: Cadastro de Horários"
        Me.gbForm.ResumeLayout(False)
        Me.gbForm.PerformLayout()
        Me.GBHora1.ResumeLayout(False)
        Me.GBHora1.PerformLayout()
        Me.GBHora2.ResumeLayout(False)
        Me.GBHora2.PerformLayout()
        Me.GBHora3.ResumeLayout(False)
        Me.GBHora3.PerformLayout()
        Me.GBHora4.ResumeLayout(False)
        Me.GBHora4.PerformLayout()
        Me.GBHora5.ResumeLayout(False)
        Me.GBHora5.PerformLayout()
        Me.GBHora6.ResumeLayout(False)
        Me.GBHora6.PerformLayout()
        Me.GBHora7.ResumeLayout(False)
        Me.GBHora7.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gbForm As System.Windows.Forms.GroupBox
    Friend WithEvents lblNome As System.Windows.Forms.Label
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents chkEmpresa As System.Windows.Forms.CheckBox
    Friend WithEvents chkEscala As System.Windows.Forms.CheckBox
    Friend WithEvents GBHora1 As System.Windows.Forms.GroupBox
    Friend WithEvents GBHora2 As System.Windows.Forms.GroupBox
    Friend WithEvents GBHora3 As System.Windows.Forms.GroupBox
    Friend WithEvents GBHora4 As System.Windows.Forms.GroupBox
    Friend WithEvents GBHora5 As System.Windows.Forms.GroupBox
    Friend WithEvents GBHora6 As System.Windows.Forms.GroupBox
    Friend WithEvents GBHora7 As System.Windows.Forms.GroupBox
    Friend WithEvents ListHora As System.Windows.Forms.ListBox
    Friend WithEvents cmdGravar As System.Windows.Forms.Button
    Friend WithEvents cmdVoltar As System.Windows.Forms.Button
    Friend WithEvents cmdSaida As System.Windows.Forms.Button
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents Menu_FrmHora_Incluir As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_FrmHora_Alterar As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_FrmHora_Desativar As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_FrmHora_Reativar As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_FrmHora_Listagem As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_FrmHora_EscalaDias As System.Windows.Forms.MenuItem
End Class
