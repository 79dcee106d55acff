<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmData2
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
        Me.lblData2_Operacao = New System.Windows.Forms.Label()
        Me.lblData2_DataI = New System.Windows.Forms.Label()
        Me.txtData2_DataI = New System.Windows.Forms.TextBox()
        Me.lblData2_DataF = New System.Windows.Forms.Label()
        Me.txtData2_DataF = New System.Windows.Forms.TextBox()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblData2_Operacao
        '
        Me.lblData2_Operacao.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblData2_Operacao.Location = New System.Drawing.Point(20, 12)
        Me.lblData2_Operacao.Name = "lblData2_Operacao"
        Me.lblData2_Operacao.Size = New System.Drawing.Size(380, 18)
        Me.lblData2_Operacao.TabIndex = 0
        Me.lblData2_Operacao.Text = "Informe a Data Inicial e a Data Final"
        '
        'lblData2_DataI
        '
        Me.lblData2_DataI.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblData2_DataI.Location = New System.Drawing.Point(20, 45)
        Me.lblData2_DataI.Name = "lblData2_DataI"
        Me.lblData2_DataI.Size = New System.Drawing.Size(120, 18)
        Me.lblData2_DataI.TabIndex = 1
        Me.lblData2_DataI.Text = "Data Inicial:"
        '
        'txtData2_DataI
        '
        Me.txtData2_DataI.BackColor = System.Drawing.Color.Gainsboro
        Me.txtData2_DataI.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtData2_DataI.Location = New System.Drawing.Point(150, 42)
        Me.txtData2_DataI.Name = "txtData2_DataI"
        Me.txtData2_DataI.Size = New System.Drawing.Size(100, 21)
        Me.txtData2_DataI.TabIndex = 2
        Me.txtData2_DataI.MaxLength = 10
        '
        'lblData2_DataF
        '
        Me.lblData2_DataF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblData2_DataF.Location = New System.Drawing.Point(20, 78)
        Me.lblData2_DataF.Name = "lblData2_DataF"
        Me.lblData2_DataF.Size = New System.Drawing.Size(120, 18)
        Me.lblData2_DataF.TabIndex = 3
        Me.lblData2_DataF.Text = "Data Final:"
        '
        'txtData2_DataF
        '
        Me.txtData2_DataF.BackColor = System.Drawing.Color.Gainsboro
        Me.txtData2_DataF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtData2_DataF.Location = New System.Drawing.Point(150, 75)
        Me.txtData2_DataF.Name = "txtData2_DataF"
        Me.txtData2_DataF.Size = New System.Drawing.Size(100, 21)
        Me.txtData2_DataF.TabIndex = 4
        Me.txtData2_DataF.MaxLength = 10
        '
        'cmdVoltar
        '
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Location = New System.Drawing.Point(280, 120)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(120, 36)
        Me.cmdVoltar.TabIndex = 5
        Me.cmdVoltar.Text = "&Voltar"
        Me.cmdVoltar.UseVisualStyleBackColor = True
        '
        'FrmData2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 170)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdVoltar)
        Me.Controls.Add(Me.txtData2_DataF)
        Me.Controls.Add(Me.lblData2_DataF)
        Me.Controls.Add(Me.txtData2_DataI)
        Me.Controls.Add(Me.lblData2_DataI)
        Me.Controls.Add(Me.lblData2_Operacao)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmData2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Lannelor:  Período"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblData2_Operacao As System.Windows.Forms.Label
    Friend WithEvents lblData2_DataI As System.Windows.Forms.Label
    Friend WithEvents txtData2_DataI As System.Windows.Forms.TextBox
    Friend WithEvents lblData2_DataF As System.Windows.Forms.Label
    Friend WithEvents txtData2_DataF As System.Windows.Forms.TextBox
    Friend WithEvents cmdVoltar As System.Windows.Forms.Button
End Class
