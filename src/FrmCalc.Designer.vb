<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCalc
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
        Me.lblEmpresa = New System.Windows.Forms.Label()
        Me.chk19 = New System.Windows.Forms.CheckBox()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblEmpresa
        '
        Me.lblEmpresa.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmpresa.Location = New System.Drawing.Point(20, 20)
        Me.lblEmpresa.Name = "lblEmpresa"
        Me.lblEmpresa.Size = New System.Drawing.Size(600, 18)
        Me.lblEmpresa.TabIndex = 0
        Me.lblEmpresa.Text = ""
        '
        'chk19
        '
        Me.chk19.AutoSize = True
        Me.chk19.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk19.Location = New System.Drawing.Point(20, 55)
        Me.chk19.Name = "chk19"
        Me.chk19.Size = New System.Drawing.Size(520, 17)
        Me.chk19.TabIndex = 1
        Me.chk19.Text = "Calcular Ajuda Compensatória Mensal (BEm - COVID-19)"
        Me.chk19.UseVisualStyleBackColor = True
        '
        'cmdVoltar
        '
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Location = New System.Drawing.Point(500, 90)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(120, 36)
        Me.cmdVoltar.TabIndex = 2
        Me.cmdVoltar.Text = "&Voltar"
        Me.cmdVoltar.UseVisualStyleBackColor = True
        '
        'FrmCalc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 140)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdVoltar)
        Me.Controls.Add(Me.chk19)
        Me.Controls.Add(Me.lblEmpresa)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmCalc"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Lannelor:  Cálculo da Folha"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblEmpresa As System.Windows.Forms.Label
    Friend WithEvents chk19 As System.Windows.Forms.CheckBox
    Friend WithEvents cmdVoltar As System.Windows.Forms.Button
End Class
