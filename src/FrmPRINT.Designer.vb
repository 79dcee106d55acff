<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPRINT
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ListPrint = New System.Windows.Forms.ListBox()
        Me.chkPaisagem = New System.Windows.Forms.CheckBox()
        Me.cmdImprimir = New System.Windows.Forms.Button()
        Me.cmdSair = New System.Windows.Forms.Button()
        Me.PrintDoc1 = New System.Drawing.Printing.PrintDocument()
        Me.SuspendLayout()
        '
        'ListPrint
        '
        Me.ListPrint.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListPrint.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListPrint.FormattingEnabled = True
        Me.ListPrint.HorizontalScrollbar = True
        Me.ListPrint.IntegralHeight = False
        Me.ListPrint.Location = New System.Drawing.Point(12, 12)
        Me.ListPrint.Name = "ListPrint"
        Me.ListPrint.Size = New System.Drawing.Size(960, 560)
        Me.ListPrint.TabIndex = 0
        '
        'chkPaisagem
        '
        Me.chkPaisagem.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkPaisagem.AutoSize = True
        Me.chkPaisagem.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPaisagem.Location = New System.Drawing.Point(12, 588)
        Me.chkPaisagem.Name = "chkPaisagem"
        Me.chkPaisagem.Size = New System.Drawing.Size(190, 17)
        Me.chkPaisagem.TabIndex = 3
        Me.chkPaisagem.Text = "Imprimir como PAISAGEM"
        Me.chkPaisagem.UseVisualStyleBackColor = True
        '
        'cmdImprimir
        '
        Me.cmdImprimir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdImprimir.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdImprimir.Location = New System.Drawing.Point(756, 582)
        Me.cmdImprimir.Name = "cmdImprimir"
        Me.cmdImprimir.Size = New System.Drawing.Size(105, 29)
        Me.cmdImprimir.TabIndex = 1
        Me.cmdImprimir.Text = "&Imprimir"
        Me.cmdImprimir.UseVisualStyleBackColor = True
        '
        'cmdSair
        '
        Me.cmdSair.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSair.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSair.Location = New System.Drawing.Point(867, 582)
        Me.cmdSair.Name = "cmdSair"
        Me.cmdSair.Size = New System.Drawing.Size(105, 29)
        Me.cmdSair.TabIndex = 2
        Me.cmdSair.Text = "&Sair"
        Me.cmdSair.UseVisualStyleBackColor = True
        '
        'PrintDoc1
        '
        Me.PrintDoc1.DocumentName = "Lannelor"
        '
        'FrmPRINT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 621)
        Me.Controls.Add(Me.cmdSair)
        Me.Controls.Add(Me.cmdImprimir)
        Me.Controls.Add(Me.chkPaisagem)
        Me.Controls.Add(Me.ListPrint)
        Me.Name = "FrmPRINT"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Lannelor - Impressão"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ListPrint As System.Windows.Forms.ListBox
    Friend WithEvents chkPaisagem As System.Windows.Forms.CheckBox
    Friend WithEvents cmdImprimir As System.Windows.Forms.Button
    Friend WithEvents cmdSair As System.Windows.Forms.Button
    Friend WithEvents PrintDoc1 As System.Drawing.Printing.PrintDocument
End Class
