<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmFun6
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
        Me.lblListREG = New System.Windows.Forms.Label()
        Me.ListREG = New System.Windows.Forms.ListBox()
        Me.lblAltera = New System.Windows.Forms.Label()
        Me.ListAltera = New System.Windows.Forms.ListBox()
        Me.cmdSalario = New System.Windows.Forms.Button()
        Me.lblNova1 = New System.Windows.Forms.Label()
        Me.lblNova2 = New System.Windows.Forms.Label()
        Me.lblData1 = New System.Windows.Forms.Label()
        Me.lblData2 = New System.Windows.Forms.Label()
        Me.cmdGravar = New System.Windows.Forms.Button()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblListREG
        '
        Me.lblListREG.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblListREG.Location = New System.Drawing.Point(20, 15)
        Me.lblListREG.Name = "lblListREG"
        Me.lblListREG.Size = New System.Drawing.Size(420, 18)
        Me.lblListREG.TabIndex = 0
        Me.lblListREG.Text = ""
        '
        'ListREG
        '
        Me.ListREG.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ListREG.FormattingEnabled = True
        Me.ListREG.Location = New System.Drawing.Point(20, 37)
        Me.ListREG.Name = "ListREG"
        Me.ListREG.Size = New System.Drawing.Size(420, 380)
        Me.ListREG.TabIndex = 1
        Me.ListREG.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'lblAltera
        '
        Me.lblAltera.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAltera.Location = New System.Drawing.Point(460, 15)
        Me.lblAltera.Name = "lblAltera"
        Me.lblAltera.Size = New System.Drawing.Size(420, 18)
        Me.lblAltera.TabIndex = 2
        Me.lblAltera.Text = ""
        '
        'ListAltera
        '
        Me.ListAltera.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ListAltera.FormattingEnabled = True
        Me.ListAltera.Location = New System.Drawing.Point(460, 37)
        Me.ListAltera.Name = "ListAltera"
        Me.ListAltera.Size = New System.Drawing.Size(420, 200)
        Me.ListAltera.TabIndex = 3
        Me.ListAltera.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'cmdSalario
        '
        Me.cmdSalario.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSalario.Location = New System.Drawing.Point(460, 245)
        Me.cmdSalario.Name = "cmdSalario"
        Me.cmdSalario.Size = New System.Drawing.Size(200, 30)
        Me.cmdSalario.TabIndex = 4
        Me.cmdSalario.Text = "Incluir &Salário DE-PARA"
        Me.cmdSalario.UseVisualStyleBackColor = True
        '
        'lblNova1
        '
        Me.lblNova1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNova1.Location = New System.Drawing.Point(460, 290)
        Me.lblNova1.Name = "lblNova1"
        Me.lblNova1.Size = New System.Drawing.Size(420, 18)
        Me.lblNova1.TabIndex = 5
        Me.lblNova1.Text = ""
        '
        'lblNova2
        '
        Me.lblNova2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNova2.Location = New System.Drawing.Point(460, 312)
        Me.lblNova2.Name = "lblNova2"
        Me.lblNova2.Size = New System.Drawing.Size(420, 18)
        Me.lblNova2.TabIndex = 6
        Me.lblNova2.Text = ""
        Me.lblNova2.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'lblData1
        '
        Me.lblData1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblData1.Location = New System.Drawing.Point(460, 345)
        Me.lblData1.Name = "lblData1"
        Me.lblData1.Size = New System.Drawing.Size(200, 18)
        Me.lblData1.TabIndex = 7
        Me.lblData1.Text = "Data da Alteração:"
        '
        'lblData2
        '
        Me.lblData2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblData2.Location = New System.Drawing.Point(665, 345)
        Me.lblData2.Name = "lblData2"
        Me.lblData2.Size = New System.Drawing.Size(120, 18)
        Me.lblData2.TabIndex = 8
        Me.lblData2.Text = ""
        Me.lblData2.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'cmdGravar
        '
        Me.cmdGravar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGravar.Location = New System.Drawing.Point(560, 460)
        Me.cmdGravar.Name = "cmdGravar"
        Me.cmdGravar.Size = New System.Drawing.Size(150, 36)
        Me.cmdGravar.TabIndex = 9
        Me.cmdGravar.Text = "&Gravar"
        Me.cmdGravar.UseVisualStyleBackColor = True
        Me.cmdGravar.Visible = False
        '
        'cmdVoltar
        '
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Location = New System.Drawing.Point(730, 460)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(150, 36)
        Me.cmdVoltar.TabIndex = 10
        Me.cmdVoltar.Text = "&Tela Principal"
        Me.cmdVoltar.UseVisualStyleBackColor = True
        '
        'FrmFun6
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 520)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdVoltar)
        Me.Controls.Add(Me.cmdGravar)
        Me.Controls.Add(Me.lblData2)
        Me.Controls.Add(Me.lblData1)
        Me.Controls.Add(Me.lblNova2)
        Me.Controls.Add(Me.lblNova1)
        Me.Controls.Add(Me.cmdSalario)
        Me.Controls.Add(Me.ListAltera)
        Me.Controls.Add(Me.lblAltera)
        Me.Controls.Add(Me.ListREG)
        Me.Controls.Add(Me.lblListREG)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmFun6"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Lannelor:  Alteração de Salários DE-PARA"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblListREG As System.Windows.Forms.Label
    Friend WithEvents ListREG As System.Windows.Forms.ListBox
    Friend WithEvents lblAltera As System.Windows.Forms.Label
    Friend WithEvents ListAltera As System.Windows.Forms.ListBox
    Friend WithEvents cmdSalario As System.Windows.Forms.Button
    Friend WithEvents lblNova1 As System.Windows.Forms.Label
    Friend WithEvents lblNova2 As System.Windows.Forms.Label
    Friend WithEvents lblData1 As System.Windows.Forms.Label
    Friend WithEvents lblData2 As System.Windows.Forms.Label
    Friend WithEvents cmdGravar As System.Windows.Forms.Button
    Friend WithEvents cmdVoltar As System.Windows.Forms.Button
End Class
