<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmFerias1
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
        Me.lblFerias_DataI_Gozo1 = New System.Windows.Forms.Label()
        Me.txtFerias_DataI_Gozo = New System.Windows.Forms.TextBox()
        Me.lblQtdDias = New System.Windows.Forms.Label()
        Me.txtQtdDias = New System.Windows.Forms.TextBox()
        Me.lblFerias_DataF_Gozo1 = New System.Windows.Forms.Label()
        Me.lblFerias_DataF_Gozo2 = New System.Windows.Forms.Label()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.cmdGravar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblFerias_DataI_Gozo1
        '
        Me.lblFerias_DataI_Gozo1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFerias_DataI_Gozo1.Location = New System.Drawing.Point(20, 20)
        Me.lblFerias_DataI_Gozo1.Name = "lblFerias_DataI_Gozo1"
        Me.lblFerias_DataI_Gozo1.Size = New System.Drawing.Size(200, 18)
        Me.lblFerias_DataI_Gozo1.TabIndex = 0
        Me.lblFerias_DataI_Gozo1.Text = "Início do Gozo:"
        '
        'txtFerias_DataI_Gozo
        '
        Me.txtFerias_DataI_Gozo.BackColor = System.Drawing.Color.Gainsboro
        Me.txtFerias_DataI_Gozo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFerias_DataI_Gozo.Location = New System.Drawing.Point(230, 17)
        Me.txtFerias_DataI_Gozo.Name = "txtFerias_DataI_Gozo"
        Me.txtFerias_DataI_Gozo.Size = New System.Drawing.Size(100, 21)
        Me.txtFerias_DataI_Gozo.TabIndex = 1
        Me.txtFerias_DataI_Gozo.MaxLength = 10
        '
        'lblQtdDias
        '
        Me.lblQtdDias.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQtdDias.Location = New System.Drawing.Point(20, 53)
        Me.lblQtdDias.Name = "lblQtdDias"
        Me.lblQtdDias.Size = New System.Drawing.Size(200, 18)
        Me.lblQtdDias.TabIndex = 2
        Me.lblQtdDias.Text = "Quantidade de Dias:"
        '
        'txtQtdDias
        '
        Me.txtQtdDias.BackColor = System.Drawing.Color.Gainsboro
        Me.txtQtdDias.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQtdDias.Location = New System.Drawing.Point(230, 50)
        Me.txtQtdDias.Name = "txtQtdDias"
        Me.txtQtdDias.Size = New System.Drawing.Size(50, 21)
        Me.txtQtdDias.TabIndex = 3
        Me.txtQtdDias.MaxLength = 3
        Me.txtQtdDias.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblFerias_DataF_Gozo1
        '
        Me.lblFerias_DataF_Gozo1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFerias_DataF_Gozo1.Location = New System.Drawing.Point(20, 86)
        Me.lblFerias_DataF_Gozo1.Name = "lblFerias_DataF_Gozo1"
        Me.lblFerias_DataF_Gozo1.Size = New System.Drawing.Size(200, 18)
        Me.lblFerias_DataF_Gozo1.TabIndex = 4
        Me.lblFerias_DataF_Gozo1.Text = "Final do Gozo:"
        '
        'lblFerias_DataF_Gozo2
        '
        Me.lblFerias_DataF_Gozo2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFerias_DataF_Gozo2.Location = New System.Drawing.Point(230, 86)
        Me.lblFerias_DataF_Gozo2.Name = "lblFerias_DataF_Gozo2"
        Me.lblFerias_DataF_Gozo2.Size = New System.Drawing.Size(120, 18)
        Me.lblFerias_DataF_Gozo2.TabIndex = 5
        Me.lblFerias_DataF_Gozo2.Text = ""
        '
        'cmdVoltar
        '
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Location = New System.Drawing.Point(300, 140)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(120, 36)
        Me.cmdVoltar.TabIndex = 6
        Me.cmdVoltar.Text = "&Voltar"
        Me.cmdVoltar.UseVisualStyleBackColor = True
        '
        'cmdGravar
        '
        Me.cmdGravar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGravar.Location = New System.Drawing.Point(170, 140)
        Me.cmdGravar.Name = "cmdGravar"
        Me.cmdGravar.Size = New System.Drawing.Size(120, 36)
        Me.cmdGravar.TabIndex = 7
        Me.cmdGravar.Text = "&Gravar"
        Me.cmdGravar.UseVisualStyleBackColor = True
        '
        'FrmFerias1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(440, 190)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdGravar)
        Me.Controls.Add(Me.cmdVoltar)
        Me.Controls.Add(Me.lblFerias_DataF_Gozo2)
        Me.Controls.Add(Me.lblFerias_DataF_Gozo1)
        Me.Controls.Add(Me.txtQtdDias)
        Me.Controls.Add(Me.lblQtdDias)
        Me.Controls.Add(Me.txtFerias_DataI_Gozo)
        Me.Controls.Add(Me.lblFerias_DataI_Gozo1)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmFerias1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Lannelor:  Férias - Período de Gozo"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblFerias_DataI_Gozo1 As System.Windows.Forms.Label
    Friend WithEvents txtFerias_DataI_Gozo As System.Windows.Forms.TextBox
    Friend WithEvents lblQtdDias As System.Windows.Forms.Label
    Friend WithEvents txtQtdDias As System.Windows.Forms.TextBox
    Friend WithEvents lblFerias_DataF_Gozo1 As System.Windows.Forms.Label
    Friend WithEvents lblFerias_DataF_Gozo2 As System.Windows.Forms.Label
    Friend WithEvents cmdVoltar As System.Windows.Forms.Button
    Friend WithEvents cmdGravar As System.Windows.Forms.Button
End Class
