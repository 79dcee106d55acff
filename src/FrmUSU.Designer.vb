<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmUSU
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
        Me.lblLogin = New System.Windows.Forms.Label()
        Me.txtLogin = New System.Windows.Forms.TextBox()
        Me.lblSenha = New System.Windows.Forms.Label()
        Me.txtSenha = New System.Windows.Forms.TextBox()
        Me.lblDataLimite = New System.Windows.Forms.Label()
        Me.txtDataLimite = New System.Windows.Forms.TextBox()
        Me.lblGrupo1 = New System.Windows.Forms.Label()
        Me.lblGrupo2 = New System.Windows.Forms.Label()
        Me.cmdGrupo = New System.Windows.Forms.Button()
        Me.cmdGravar = New System.Windows.Forms.Button()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.gbForm.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbForm
        '
        Me.gbForm.Controls.Add(Me.lblNome)
        Me.gbForm.Controls.Add(Me.txtNome)
        Me.gbForm.Controls.Add(Me.lblLogin)
        Me.gbForm.Controls.Add(Me.txtLogin)
        Me.gbForm.Controls.Add(Me.lblSenha)
        Me.gbForm.Controls.Add(Me.txtSenha)
        Me.gbForm.Controls.Add(Me.lblDataLimite)
        Me.gbForm.Controls.Add(Me.txtDataLimite)
        Me.gbForm.Controls.Add(Me.lblGrupo1)
        Me.gbForm.Controls.Add(Me.lblGrupo2)
        Me.gbForm.Controls.Add(Me.cmdGrupo)
        Me.gbForm.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbForm.Location = New System.Drawing.Point(20, 12)
        Me.gbForm.Name = "gbForm"
        Me.gbForm.Size = New System.Drawing.Size(720, 280)
        Me.gbForm.TabIndex = 0
        Me.gbForm.TabStop = False
        Me.gbForm.Text = "Usuário"
        '
        'lblNome
        '
        Me.lblNome.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNome.Location = New System.Drawing.Point(10, 28)
        Me.lblNome.Name = "lblNome"
        Me.lblNome.Size = New System.Drawing.Size(140, 18)
        Me.lblNome.TabIndex = 0
        Me.lblNome.Text = "Nome"
        '
        'txtNome
        '
        Me.txtNome.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNome.Location = New System.Drawing.Point(160, 26)
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Size = New System.Drawing.Size(400, 21)
        Me.txtNome.TabIndex = 1
        '
        'lblLogin
        '
        Me.lblLogin.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLogin.Location = New System.Drawing.Point(10, 62)
        Me.lblLogin.Name = "lblLogin"
        Me.lblLogin.Size = New System.Drawing.Size(140, 18)
        Me.lblLogin.TabIndex = 2
        Me.lblLogin.Text = "Login"
        '
        'txtLogin
        '
        Me.txtLogin.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLogin.Location = New System.Drawing.Point(160, 60)
        Me.txtLogin.Name = "txtLogin"
        Me.txtLogin.Size = New System.Drawing.Size(200, 21)
        Me.txtLogin.TabIndex = 3
        '
        'lblSenha
        '
        Me.lblSenha.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSenha.Location = New System.Drawing.Point(10, 96)
        Me.lblSenha.Name = "lblSenha"
        Me.lblSenha.Size = New System.Drawing.Size(140, 18)
        Me.lblSenha.TabIndex = 4
        Me.lblSenha.Text = "Senha"
        '
        'txtSenha
        '
        Me.txtSenha.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSenha.Location = New System.Drawing.Point(160, 94)
        Me.txtSenha.Name = "txtSenha"
        Me.txtSenha.Size = New System.Drawing.Size(200, 21)
        Me.txtSenha.TabIndex = 5
        '
        'lblDataLimite
        '
        Me.lblDataLimite.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataLimite.Location = New System.Drawing.Point(10, 130)
        Me.lblDataLimite.Name = "lblDataLimite"
        Me.lblDataLimite.Size = New System.Drawing.Size(140, 18)
        Me.lblDataLimite.TabIndex = 6
        Me.lblDataLimite.Text = "Data Limite"
        '
        'txtDataLimite
        '
        Me.txtDataLimite.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataLimite.Location = New System.Drawing.Point(160, 128)
        Me.txtDataLimite.Name = "txtDataLimite"
        Me.txtDataLimite.Size = New System.Drawing.Size(120, 21)
        Me.txtDataLimite.TabIndex = 7
        '
        'lblGrupo1
        '
        Me.lblGrupo1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGrupo1.Location = New System.Drawing.Point(10, 164)
        Me.lblGrupo1.Name = "lblGrupo1"
        Me.lblGrupo1.Size = New System.Drawing.Size(140, 18)
        Me.lblGrupo1.TabIndex = 8
        Me.lblGrupo1.Text = "Grupo"
        '
        'lblGrupo2
        '
        Me.lblGrupo2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGrupo2.Location = New System.Drawing.Point(160, 164)
        Me.lblGrupo2.Name = "lblGrupo2"
        Me.lblGrupo2.Size = New System.Drawing.Size(400, 18)
        Me.lblGrupo2.TabIndex = 9
        '
        'cmdGrupo
        '
        Me.cmdGrupo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGrupo.Location = New System.Drawing.Point(570, 156)
        Me.cmdGrupo.Name = "cmdGrupo"
        Me.cmdGrupo.Size = New System.Drawing.Size(140, 34)
        Me.cmdGrupo.TabIndex = 10
        Me.cmdGrupo.Text = "&Escolher Grupo"
        Me.cmdGrupo.UseVisualStyleBackColor = True
        '
        'cmdGravar
        '
        Me.cmdGravar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGravar.Location = New System.Drawing.Point(430, 320)
        Me.cmdGravar.Name = "cmdGravar"
        Me.cmdGravar.Size = New System.Drawing.Size(150, 60)
        Me.cmdGravar.TabIndex = 1
        Me.cmdGravar.Text = "&Gravar"
        Me.cmdGravar.UseVisualStyleBackColor = True
        '
        'cmdVoltar
        '
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Location = New System.Drawing.Point(590, 320)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(150, 60)
        Me.cmdVoltar.TabIndex = 2
        Me.cmdVoltar.Text = "&Tela Principal"
        Me.cmdVoltar.UseVisualStyleBackColor = True
        '
        'FrmUSU
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(760, 420)
        Me.ControlBox = False
        Me.Controls.Add(Me.gbForm)
        Me.Controls.Add(Me.cmdGravar)
        Me.Controls.Add(Me.cmdVoltar)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(100, 0)
        Me.Name = "FrmUSU"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor:  Cadastro de Usuários"
        Me.gbForm.ResumeLayout(False)
        Me.gbForm.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gbForm As System.Windows.Forms.GroupBox
    Friend WithEvents lblNome As System.Windows.Forms.Label
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents lblLogin As System.Windows.Forms.Label
    Friend WithEvents txtLogin As System.Windows.Forms.TextBox
    Friend WithEvents lblSenha As System.Windows.Forms.Label
    Friend WithEvents txtSenha As System.Windows.Forms.TextBox
    Friend WithEvents lblDataLimite As System.Windows.Forms.Label
    Friend WithEvents txtDataLimite As System.Windows.Forms.TextBox
    Friend WithEvents lblGrupo1 As System.Windows.Forms.Label
    Friend WithEvents lblGrupo2 As System.Windows.Forms.Label
    Friend WithEvents cmdGrupo As System.Windows.Forms.Button
    Friend WithEvents cmdGravar As System.Windows.Forms.Button
    Friend WithEvents cmdVoltar As System.Windows.Forms.Button
End Class
