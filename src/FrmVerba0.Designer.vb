<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmVerba0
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
        Me.lblVerba = New System.Windows.Forms.Label()
        Me.TxtVerba = New System.Windows.Forms.TextBox()
        Me.cmdLivre = New System.Windows.Forms.Button()
        Me.lblNome = New System.Windows.Forms.Label()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblVerba
        '
        Me.lblVerba.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVerba.Location = New System.Drawing.Point(20, 22)
        Me.lblVerba.Name = "lblVerba"
        Me.lblVerba.Size = New System.Drawing.Size(140, 18)
        Me.lblVerba.TabIndex = 0
        Me.lblVerba.Text = "Código da Verba:"
        '
        'TxtVerba
        '
        Me.TxtVerba.BackColor = System.Drawing.Color.Gainsboro
        Me.TxtVerba.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtVerba.Location = New System.Drawing.Point(165, 19)
        Me.TxtVerba.Name = "TxtVerba"
        Me.TxtVerba.Size = New System.Drawing.Size(70, 21)
        Me.TxtVerba.TabIndex = 1
        Me.TxtVerba.MaxLength = 4
        Me.TxtVerba.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdLivre
        '
        Me.cmdLivre.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLivre.Location = New System.Drawing.Point(260, 14)
        Me.cmdLivre.Name = "cmdLivre"
        Me.cmdLivre.Size = New System.Drawing.Size(200, 30)
        Me.cmdLivre.TabIndex = 2
        Me.cmdLivre.Text = "Próxima Verba &Livre"
        Me.cmdLivre.UseVisualStyleBackColor = True
        '
        'lblNome
        '
        Me.lblNome.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNome.Location = New System.Drawing.Point(20, 60)
        Me.lblNome.Name = "lblNome"
        Me.lblNome.Size = New System.Drawing.Size(520, 18)
        Me.lblNome.TabIndex = 3
        Me.lblNome.Text = ""
        '
        'cmdVoltar
        '
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Location = New System.Drawing.Point(420, 100)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(120, 36)
        Me.cmdVoltar.TabIndex = 4
        Me.cmdVoltar.Text = "&Voltar"
        Me.cmdVoltar.UseVisualStyleBackColor = True
        '
        'FrmVerba0
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(560, 150)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdVoltar)
        Me.Controls.Add(Me.lblNome)
        Me.Controls.Add(Me.cmdLivre)
        Me.Controls.Add(Me.TxtVerba)
        Me.Controls.Add(Me.lblVerba)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmVerba0"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Lannelor:  Escolha da Verba"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblVerba As System.Windows.Forms.Label
    Friend WithEvents TxtVerba As System.Windows.Forms.TextBox
    Friend WithEvents cmdLivre As System.Windows.Forms.Button
    Friend WithEvents lblNome As System.Windows.Forms.Label
    Friend WithEvents cmdVoltar As System.Windows.Forms.Button
End Class
