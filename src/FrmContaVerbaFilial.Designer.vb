<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmContaVerbaFilial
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmContaVerbaFilial))
        Me.lblVerba1 = New System.Windows.Forms.Label()
        Me.lblVerba2 = New System.Windows.Forms.Label()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.ListFilialConta = New System.Windows.Forms.CheckedListBox()
        Me.cmdSelecao = New System.Windows.Forms.Button()
        Me.cmdTodos = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblVerba1
        '
        Me.lblVerba1.AutoSize = True
        Me.lblVerba1.Location = New System.Drawing.Point(30, 37)
        Me.lblVerba1.Name = "lblVerba1"
        Me.lblVerba1.Size = New System.Drawing.Size(49, 13)
        Me.lblVerba1.TabIndex = 0
        Me.lblVerba1.Text = "Verba: "
        '
        'lblVerba2
        '
        Me.lblVerba2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblVerba2.Location = New System.Drawing.Point(85, 37)
        Me.lblVerba2.Name = "lblVerba2"
        Me.lblVerba2.Size = New System.Drawing.Size(346, 19)
        Me.lblVerba2.TabIndex = 1
        Me.lblVerba2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdVoltar
        '
        Me.cmdVoltar.BackColor = System.Drawing.Color.Gainsboro
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Image = CType(resources.GetObject("cmdVoltar.Image"), System.Drawing.Image)
        Me.cmdVoltar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVoltar.Location = New System.Drawing.Point(310, 483)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(121, 50)
        Me.cmdVoltar.TabIndex = 11
        Me.cmdVoltar.Text = "&Cancelar"
        Me.cmdVoltar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVoltar.UseVisualStyleBackColor = False
        '
        'ListFilialConta
        '
        Me.ListFilialConta.CheckOnClick = True
        Me.ListFilialConta.FormattingEnabled = True
        Me.ListFilialConta.Location = New System.Drawing.Point(33, 100)
        Me.ListFilialConta.Name = "ListFilialConta"
        Me.ListFilialConta.Size = New System.Drawing.Size(398, 372)
        Me.ListFilialConta.TabIndex = 12
        '
        'cmdSelecao
        '
        Me.cmdSelecao.BackColor = System.Drawing.Color.Gainsboro
        Me.cmdSelecao.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSelecao.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSelecao.Location = New System.Drawing.Point(510, 100)
        Me.cmdSelecao.Name = "cmdSelecao"
        Me.cmdSelecao.Size = New System.Drawing.Size(121, 50)
        Me.cmdSelecao.TabIndex = 13
        Me.cmdSelecao.Text = "&Informar a Conta"
        Me.cmdSelecao.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSelecao.UseVisualStyleBackColor = False
        '
        'cmdTodos
        '
        Me.cmdTodos.BackColor = System.Drawing.Color.Gainsboro
        Me.cmdTodos.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTodos.Image = CType(resources.GetObject("cmdTodos.Image"), System.Drawing.Image)
        Me.cmdTodos.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdTodos.Location = New System.Drawing.Point(33, 483)
        Me.cmdTodos.Name = "cmdTodos"
        Me.cmdTodos.Size = New System.Drawing.Size(121, 50)
        Me.cmdTodos.TabIndex = 14
        Me.cmdTodos.Text = "Marcar &Todos"
        Me.cmdTodos.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdTodos.UseVisualStyleBackColor = False
        '
        'FrmContaVerbaFilial
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1016, 545)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdTodos)
        Me.Controls.Add(Me.cmdSelecao)
        Me.Controls.Add(Me.ListFilialConta)
        Me.Controls.Add(Me.cmdVoltar)
        Me.Controls.Add(Me.lblVerba2)
        Me.Controls.Add(Me.lblVerba1)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(100, 0)
        Me.Name = "FrmContaVerbaFilial"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor:  Cadastro de Contas Contábil por Verba/Filial"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblVerba1 As System.Windows.Forms.Label
    Friend WithEvents lblVerba2 As System.Windows.Forms.Label
    Friend WithEvents cmdVoltar As System.Windows.Forms.Button
    Friend WithEvents ListFilialConta As System.Windows.Forms.CheckedListBox
    Friend WithEvents cmdSelecao As System.Windows.Forms.Button
    Friend WithEvents cmdTodos As System.Windows.Forms.Button
End Class
