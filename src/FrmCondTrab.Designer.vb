<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCondTrab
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
        Me.lblData1 = New System.Windows.Forms.Label()
        Me.lblData2 = New System.Windows.Forms.Label()
        Me.lblIntensidade = New System.Windows.Forms.Label()
        Me.txtIntensidade = New System.Windows.Forms.TextBox()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.cmdGravar = New System.Windows.Forms.Button()
        Me.lblFuncionario = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblFuncionario
        '
        Me.lblFuncionario.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFuncionario.Location = New System.Drawing.Point(20, 84)
        Me.lblFuncionario.Name = "lblFuncionario"
        Me.lblFuncionario.Size = New System.Drawing.Size(480, 18)
        Me.lblFuncionario.TabIndex = 6
        '
        'cmdGravar
        '
        Me.cmdGravar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGravar.Location = New System.Drawing.Point(250, 110)
        Me.cmdGravar.Name = "cmdGravar"
        Me.cmdGravar.Size = New System.Drawing.Size(120, 36)
        Me.cmdGravar.TabIndex = 5
        Me.cmdGravar.Text = "&Gravar"
        Me.cmdGravar.UseVisualStyleBackColor = True
        '
        'lblData1
        '
        Me.lblData1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblData1.Location = New System.Drawing.Point(20, 20)
        Me.lblData1.Name = "lblData1"
        Me.lblData1.Size = New System.Drawing.Size(200, 18)
        Me.lblData1.TabIndex = 0
        Me.lblData1.Text = "Data de Início:"
        '
        'lblData2
        '
        Me.lblData2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblData2.Location = New System.Drawing.Point(230, 20)
        Me.lblData2.Name = "lblData2"
        Me.lblData2.Size = New System.Drawing.Size(120, 18)
        Me.lblData2.TabIndex = 1
        Me.lblData2.Text = ""
        Me.lblData2.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'lblIntensidade
        '
        Me.lblIntensidade.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIntensidade.Location = New System.Drawing.Point(20, 53)
        Me.lblIntensidade.Name = "lblIntensidade"
        Me.lblIntensidade.Size = New System.Drawing.Size(200, 18)
        Me.lblIntensidade.TabIndex = 2
        Me.lblIntensidade.Text = "Intensidade / Concentração:"
        '
        'txtIntensidade
        '
        Me.txtIntensidade.BackColor = System.Drawing.Color.Gainsboro
        Me.txtIntensidade.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIntensidade.Location = New System.Drawing.Point(230, 50)
        Me.txtIntensidade.Name = "txtIntensidade"
        Me.txtIntensidade.Size = New System.Drawing.Size(150, 21)
        Me.txtIntensidade.TabIndex = 3
        Me.txtIntensidade.MaxLength = 20
        '
        'cmdVoltar
        '
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Location = New System.Drawing.Point(380, 110)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(120, 36)
        Me.cmdVoltar.TabIndex = 4
        Me.cmdVoltar.Text = "&Voltar"
        Me.cmdVoltar.UseVisualStyleBackColor = True
        '
        'FrmCondTrab
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(520, 160)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdVoltar)
        Me.Controls.Add(Me.cmdGravar)
        Me.Controls.Add(Me.lblFuncionario)
        Me.Controls.Add(Me.txtIntensidade)
        Me.Controls.Add(Me.lblIntensidade)
        Me.Controls.Add(Me.lblData2)
        Me.Controls.Add(Me.lblData1)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmCondTrab"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Lannelor:  Condições de Trabalho"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblData1 As System.Windows.Forms.Label
    Friend WithEvents lblData2 As System.Windows.Forms.Label
    Friend WithEvents lblIntensidade As System.Windows.Forms.Label
    Friend WithEvents txtIntensidade As System.Windows.Forms.TextBox
    Friend WithEvents cmdVoltar As System.Windows.Forms.Button
    Friend WithEvents cmdGravar As System.Windows.Forms.Button
    Friend WithEvents lblFuncionario As System.Windows.Forms.Label
End Class
