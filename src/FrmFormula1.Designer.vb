<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmFormula1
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
        Me.ListFormula = New System.Windows.Forms.ListBox()
        Me.cmdGravar = New System.Windows.Forms.Button()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.cmdNova = New System.Windows.Forms.Button()
        Me.lblNome = New System.Windows.Forms.Label()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.lblFormula = New System.Windows.Forms.Label()
        Me.txtFormula = New System.Windows.Forms.TextBox()
        Me.gbForm.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbForm
        '
        Me.gbForm.Controls.Add(Me.ListFormula)
        Me.gbForm.Controls.Add(Me.lblNome)
        Me.gbForm.Controls.Add(Me.txtNome)
        Me.gbForm.Controls.Add(Me.lblFormula)
        Me.gbForm.Controls.Add(Me.txtFormula)
        Me.gbForm.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbForm.Location = New System.Drawing.Point(20, 15)
        Me.gbForm.Name = "gbForm"
        Me.gbForm.Size = New System.Drawing.Size(760, 420)
        Me.gbForm.TabIndex = 0
        Me.gbForm.TabStop = False
        Me.gbForm.Text = "Fórmulas"
        Me.gbForm.Visible = False
        '
        'ListFormula
        '
        Me.ListFormula.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ListFormula.FormattingEnabled = True
        Me.ListFormula.Location = New System.Drawing.Point(15, 25)
        Me.ListFormula.Name = "ListFormula"
        Me.ListFormula.Size = New System.Drawing.Size(730, 300)
        Me.ListFormula.TabIndex = 0
        Me.ListFormula.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'lblNome
        '
        Me.lblNome.Location = New System.Drawing.Point(15, 342)
        Me.lblNome.Name = "lblNome"
        Me.lblNome.Size = New System.Drawing.Size(70, 17)
        Me.lblNome.Text = "Nome:"
        Me.lblNome.Visible = False
        '
        'txtNome
        '
        Me.txtNome.Location = New System.Drawing.Point(90, 339)
        Me.txtNome.MaxLength = 40
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Size = New System.Drawing.Size(400, 21)
        Me.txtNome.TabIndex = 1
        Me.txtNome.Visible = False
        '
        'lblFormula
        '
        Me.lblFormula.Location = New System.Drawing.Point(15, 377)
        Me.lblFormula.Name = "lblFormula"
        Me.lblFormula.Size = New System.Drawing.Size(70, 17)
        Me.lblFormula.Text = "Fórmula:"
        Me.lblFormula.Visible = False
        '
        'txtFormula
        '
        Me.txtFormula.Location = New System.Drawing.Point(90, 374)
        Me.txtFormula.MaxLength = 250
        Me.txtFormula.Name = "txtFormula"
        Me.txtFormula.Size = New System.Drawing.Size(655, 21)
        Me.txtFormula.TabIndex = 2
        Me.txtFormula.Visible = False
        '
        'cmdNova
        '
        Me.cmdNova.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNova.Location = New System.Drawing.Point(290, 450)
        Me.cmdNova.Name = "cmdNova"
        Me.cmdNova.Size = New System.Drawing.Size(150, 36)
        Me.cmdNova.TabIndex = 3
        Me.cmdNova.Text = "&Nova Fórmula"
        Me.cmdNova.UseVisualStyleBackColor = True
        Me.cmdNova.Visible = False
        '
        'cmdGravar
        '
        Me.cmdGravar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGravar.Location = New System.Drawing.Point(460, 450)
        Me.cmdGravar.Name = "cmdGravar"
        Me.cmdGravar.Size = New System.Drawing.Size(150, 36)
        Me.cmdGravar.TabIndex = 1
        Me.cmdGravar.Text = "&Gravar"
        Me.cmdGravar.UseVisualStyleBackColor = True
        Me.cmdGravar.Visible = False
        '
        'cmdVoltar
        '
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Location = New System.Drawing.Point(630, 450)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(150, 36)
        Me.cmdVoltar.TabIndex = 2
        Me.cmdVoltar.Text = "&Tela Principal"
        Me.cmdVoltar.UseVisualStyleBackColor = True
        '
        'FrmFormula1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 500)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdVoltar)
        Me.Controls.Add(Me.cmdNova)
        Me.Controls.Add(Me.cmdGravar)
        Me.Controls.Add(Me.gbForm)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmFormula1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Lannelor:  Cadastro de Fórmulas de Pensão"
        Me.gbForm.ResumeLayout(False)
        Me.gbForm.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gbForm As System.Windows.Forms.GroupBox
    Friend WithEvents ListFormula As System.Windows.Forms.ListBox
    Friend WithEvents cmdGravar As System.Windows.Forms.Button
    Friend WithEvents cmdVoltar As System.Windows.Forms.Button
    Friend WithEvents cmdNova As System.Windows.Forms.Button
    Friend WithEvents lblNome As System.Windows.Forms.Label
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents lblFormula As System.Windows.Forms.Label
    Friend WithEvents txtFormula As System.Windows.Forms.TextBox
End Class
