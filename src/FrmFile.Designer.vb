<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmFile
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

    'NOTA: o procedimento abaixo é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.cmdPesquisa = New System.Windows.Forms.Button()
        Me.LBLArquivo = New System.Windows.Forms.Label()
        Me.TxtArquivo = New System.Windows.Forms.TextBox()
        Me.lblMotivo = New System.Windows.Forms.Label()
        Me.ListFiles = New System.Windows.Forms.ListBox()
        Me.ListDir = New System.Windows.Forms.ListBox()
        Me.ListDrive = New System.Windows.Forms.ListBox()
        Me.lblDrive = New System.Windows.Forms.Label()
        Me.lblDir = New System.Windows.Forms.Label()
        Me.lblFiles = New System.Windows.Forms.Label()
        Me.cmdCancelar = New System.Windows.Forms.Button()
        Me.cmdFinal = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'cmdPesquisa
        '
        Me.cmdPesquisa.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPesquisa.Location = New System.Drawing.Point(683, 366)
        Me.cmdPesquisa.Name = "cmdPesquisa"
        Me.cmdPesquisa.Size = New System.Drawing.Size(107, 20)
        Me.cmdPesquisa.TabIndex = 0
        Me.cmdPesquisa.Text = "&Pesquisa"
        Me.cmdPesquisa.UseVisualStyleBackColor = True
        Me.cmdPesquisa.Visible = False
        '
        'LBLArquivo
        '
        Me.LBLArquivo.AutoSize = True
        Me.LBLArquivo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBLArquivo.Location = New System.Drawing.Point(198, 369)
        Me.LBLArquivo.Name = "LBLArquivo"
        Me.LBLArquivo.Size = New System.Drawing.Size(56, 13)
        Me.LBLArquivo.TabIndex = 2
        Me.LBLArquivo.Text = "Arquivo:"
        '
        'TxtArquivo
        '
        Me.TxtArquivo.Location = New System.Drawing.Point(257, 366)
        Me.TxtArquivo.Name = "TxtArquivo"
        Me.TxtArquivo.Size = New System.Drawing.Size(420, 20)
        Me.TxtArquivo.TabIndex = 3
        Me.TxtArquivo.Text = "C:\"
        '
        'lblMotivo
        '
        Me.lblMotivo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMotivo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMotivo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMotivo.Location = New System.Drawing.Point(201, 47)
        Me.lblMotivo.Name = "lblMotivo"
        Me.lblMotivo.Size = New System.Drawing.Size(588, 16)
        Me.lblMotivo.TabIndex = 4
        Me.lblMotivo.Text = "Localização de Arquivo"
        '
        'ListFiles
        '
        Me.ListFiles.FormattingEnabled = True
        Me.ListFiles.Location = New System.Drawing.Point(424, 92)
        Me.ListFiles.Name = "ListFiles"
        Me.ListFiles.Size = New System.Drawing.Size(366, 251)
        Me.ListFiles.TabIndex = 5
        '
        'ListDir
        '
        Me.ListDir.FormattingEnabled = True
        Me.ListDir.Location = New System.Drawing.Point(201, 213)
        Me.ListDir.Name = "ListDir"
        Me.ListDir.Size = New System.Drawing.Size(204, 134)
        Me.ListDir.TabIndex = 6
        '
        'ListDrive
        '
        Me.ListDrive.FormattingEnabled = True
        Me.ListDrive.Location = New System.Drawing.Point(201, 92)
        Me.ListDrive.Name = "ListDrive"
        Me.ListDrive.Size = New System.Drawing.Size(204, 82)
        Me.ListDrive.TabIndex = 7
        '
        'lblDrive
        '
        Me.lblDrive.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDrive.Location = New System.Drawing.Point(198, 72)
        Me.lblDrive.Name = "lblDrive"
        Me.lblDrive.Size = New System.Drawing.Size(207, 16)
        Me.lblDrive.TabIndex = 8
        Me.lblDrive.Text = "Unidade"
        '
        'lblDir
        '
        Me.lblDir.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDir.Location = New System.Drawing.Point(198, 193)
        Me.lblDir.Name = "lblDir"
        Me.lblDir.Size = New System.Drawing.Size(207, 16)
        Me.lblDir.TabIndex = 9
        Me.lblDir.Text = "Pastas"
        '
        'lblFiles
        '
        Me.lblFiles.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFiles.Location = New System.Drawing.Point(421, 72)
        Me.lblFiles.Name = "lblFiles"
        Me.lblFiles.Size = New System.Drawing.Size(207, 16)
        Me.lblFiles.TabIndex = 10
        Me.lblFiles.Text = "Arquivos"
        '
        'cmdCancelar
        '
        Me.cmdCancelar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelar.Location = New System.Drawing.Point(683, 410)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.Size = New System.Drawing.Size(107, 21)
        Me.cmdCancelar.TabIndex = 11
        Me.cmdCancelar.Text = "Cancelar"
        Me.cmdCancelar.UseVisualStyleBackColor = True
        '
        'cmdFinal
        '
        Me.cmdFinal.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFinal.Location = New System.Drawing.Point(201, 403)
        Me.cmdFinal.Name = "cmdFinal"
        Me.cmdFinal.Size = New System.Drawing.Size(149, 28)
        Me.cmdFinal.TabIndex = 12
        Me.cmdFinal.Text = "&OK"
        '
        'FrmFile
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1076, 521)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdFinal)
        Me.Controls.Add(Me.cmdCancelar)
        Me.Controls.Add(Me.lblFiles)
        Me.Controls.Add(Me.lblDir)
        Me.Controls.Add(Me.lblDrive)
        Me.Controls.Add(Me.ListDrive)
        Me.Controls.Add(Me.ListDir)
        Me.Controls.Add(Me.ListFiles)
        Me.Controls.Add(Me.lblMotivo)
        Me.Controls.Add(Me.TxtArquivo)
        Me.Controls.Add(Me.LBLArquivo)
        Me.Controls.Add(Me.cmdPesquisa)
        Me.Location = New System.Drawing.Point(100, 0)
        Me.Name = "FrmFile"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "FrmFile"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents cmdPesquisa As System.Windows.Forms.Button
    Friend WithEvents LBLArquivo As System.Windows.Forms.Label
    Friend WithEvents TxtArquivo As System.Windows.Forms.TextBox
    Friend WithEvents lblMotivo As System.Windows.Forms.Label
    Friend WithEvents ListFiles As System.Windows.Forms.ListBox
    Friend WithEvents ListDir As System.Windows.Forms.ListBox
    Friend WithEvents ListDrive As System.Windows.Forms.ListBox
    Friend WithEvents lblDrive As System.Windows.Forms.Label
    Friend WithEvents lblDir As System.Windows.Forms.Label
    Friend WithEvents lblFiles As System.Windows.Forms.Label
    Friend WithEvents cmdCancelar As System.Windows.Forms.Button
    Friend WithEvents cmdFinal As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
End Class
