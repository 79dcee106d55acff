<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPara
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
        Me.lblPara = New System.Windows.Forms.Label()
        Me.ListPara = New System.Windows.Forms.ListBox()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblPara
        '
        Me.lblPara.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPara.Location = New System.Drawing.Point(20, 15)
        Me.lblPara.Name = "lblPara"
        Me.lblPara.Size = New System.Drawing.Size(600, 18)
        Me.lblPara.TabIndex = 0
        Me.lblPara.Text = "Parâmetros da Empresa"
        '
        'ListPara
        '
        Me.ListPara.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ListPara.FormattingEnabled = True
        Me.ListPara.Location = New System.Drawing.Point(20, 37)
        Me.ListPara.Name = "ListPara"
        Me.ListPara.Size = New System.Drawing.Size(860, 400)
        Me.ListPara.TabIndex = 1
        Me.ListPara.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'cmdVoltar
        '
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Location = New System.Drawing.Point(730, 450)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(150, 36)
        Me.cmdVoltar.TabIndex = 2
        Me.cmdVoltar.Text = "&Tela Principal"
        Me.cmdVoltar.UseVisualStyleBackColor = True
        '
        'FrmPara
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 500)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdVoltar)
        Me.Controls.Add(Me.ListPara)
        Me.Controls.Add(Me.lblPara)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmPara"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Lannelor:  Parâmetros da Empresa"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblPara As System.Windows.Forms.Label
    Friend WithEvents ListPara As System.Windows.Forms.ListBox
    Friend WithEvents cmdVoltar As System.Windows.Forms.Button
End Class
