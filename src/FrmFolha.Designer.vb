<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmFolha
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
        Me.lblFolha1 = New System.Windows.Forms.Label()
        Me.lblFolha2 = New System.Windows.Forms.Label()
        Me.chkTipoN = New System.Windows.Forms.CheckBox()
        Me.chkTipo1 = New System.Windows.Forms.CheckBox()
        Me.chkTipoA = New System.Windows.Forms.CheckBox()
        Me.chkFolhaComplementar = New System.Windows.Forms.CheckBox()
        Me.lblSM2 = New System.Windows.Forms.Label()
        Me.lblPerFaltas2 = New System.Windows.Forms.Label()
        Me.ListINSS = New System.Windows.Forms.ListBox()
        Me.ListIRRF = New System.Windows.Forms.ListBox()
        Me.ListSF = New System.Windows.Forms.ListBox()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblFolha1
        '
        Me.lblFolha1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFolha1.Location = New System.Drawing.Point(20, 12)
        Me.lblFolha1.Name = "lblFolha1"
        Me.lblFolha1.Size = New System.Drawing.Size(420, 18)
        Me.lblFolha1.TabIndex = 0
        Me.lblFolha1.Text = "Próximo Mes/Ano"
        '
        'lblFolha2
        '
        Me.lblFolha2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFolha2.Location = New System.Drawing.Point(20, 36)
        Me.lblFolha2.Name = "lblFolha2"
        Me.lblFolha2.Size = New System.Drawing.Size(420, 20)
        Me.lblFolha2.TabIndex = 1
        '
        'chkTipoN
        '
        Me.chkTipoN.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTipoN.AutoSize = True
        Me.chkTipoN.Checked = True
        Me.chkTipoN.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTipoN.Location = New System.Drawing.Point(460, 12)
        Me.chkTipoN.Name = "chkTipoN"
        Me.chkTipoN.Size = New System.Drawing.Size(140, 17)
        Me.chkTipoN.TabIndex = 2
        Me.chkTipoN.Text = "Folha Normal"
        '
        'chkTipo1
        '
        Me.chkTipo1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTipo1.AutoSize = True
        Me.chkTipo1.Location = New System.Drawing.Point(460, 36)
        Me.chkTipo1.Name = "chkTipo1"
        Me.chkTipo1.Size = New System.Drawing.Size(140, 17)
        Me.chkTipo1.TabIndex = 3
        Me.chkTipo1.Text = "13o. Salário"
        '
        'chkTipoA
        '
        Me.chkTipoA.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTipoA.AutoSize = True
        Me.chkTipoA.Location = New System.Drawing.Point(610, 12)
        Me.chkTipoA.Name = "chkTipoA"
        Me.chkTipoA.Size = New System.Drawing.Size(180, 17)
        Me.chkTipoA.TabIndex = 4
        Me.chkTipoA.Text = "Adiantamento 13o."
        '
        'chkFolhaComplementar
        '
        Me.chkFolhaComplementar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFolhaComplementar.AutoSize = True
        Me.chkFolhaComplementar.Location = New System.Drawing.Point(610, 36)
        Me.chkFolhaComplementar.Name = "chkFolhaComplementar"
        Me.chkFolhaComplementar.Size = New System.Drawing.Size(180, 17)
        Me.chkFolhaComplementar.TabIndex = 5
        Me.chkFolhaComplementar.Text = "Folha Complementar"
        '
        'lblSM2
        '
        Me.lblSM2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSM2.Location = New System.Drawing.Point(20, 66)
        Me.lblSM2.Name = "lblSM2"
        Me.lblSM2.Size = New System.Drawing.Size(200, 18)
        Me.lblSM2.TabIndex = 6
        '
        'lblPerFaltas2
        '
        Me.lblPerFaltas2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerFaltas2.Location = New System.Drawing.Point(240, 66)
        Me.lblPerFaltas2.Name = "lblPerFaltas2"
        Me.lblPerFaltas2.Size = New System.Drawing.Size(300, 18)
        Me.lblPerFaltas2.TabIndex = 7
        '
        'ListINSS
        '
        Me.ListINSS.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListINSS.Location = New System.Drawing.Point(20, 96)
        Me.ListINSS.Name = "ListINSS"
        Me.ListINSS.Size = New System.Drawing.Size(420, 150)
        Me.ListINSS.TabIndex = 8
        Me.ListINSS.IntegralHeight = False
        '
        'ListIRRF
        '
        Me.ListIRRF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListIRRF.Location = New System.Drawing.Point(460, 96)
        Me.ListIRRF.Name = "ListIRRF"
        Me.ListIRRF.Size = New System.Drawing.Size(420, 150)
        Me.ListIRRF.TabIndex = 9
        Me.ListIRRF.IntegralHeight = False
        '
        'ListSF
        '
        Me.ListSF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListSF.Location = New System.Drawing.Point(20, 256)
        Me.ListSF.Name = "ListSF"
        Me.ListSF.Size = New System.Drawing.Size(420, 120)
        Me.ListSF.TabIndex = 10
        Me.ListSF.IntegralHeight = False
        '
        'cmdVoltar
        '
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Location = New System.Drawing.Point(730, 480)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(150, 60)
        Me.cmdVoltar.TabIndex = 11
        Me.cmdVoltar.Text = "&Tela Principal"
        Me.cmdVoltar.UseVisualStyleBackColor = True
        '
        'FrmFolha
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 560)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblFolha1)
        Me.Controls.Add(Me.lblFolha2)
        Me.Controls.Add(Me.chkTipoN)
        Me.Controls.Add(Me.chkTipo1)
        Me.Controls.Add(Me.chkTipoA)
        Me.Controls.Add(Me.chkFolhaComplementar)
        Me.Controls.Add(Me.lblSM2)
        Me.Controls.Add(Me.lblPerFaltas2)
        Me.Controls.Add(Me.ListINSS)
        Me.Controls.Add(Me.ListIRRF)
        Me.Controls.Add(Me.ListSF)
        Me.Controls.Add(Me.cmdVoltar)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(100, 0)
        Me.Name = "FrmFolha"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor:  Folha - Mês/Ano"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblFolha1 As System.Windows.Forms.Label
    Friend WithEvents lblFolha2 As System.Windows.Forms.Label
    Friend WithEvents chkTipoN As System.Windows.Forms.CheckBox
    Friend WithEvents chkTipo1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkTipoA As System.Windows.Forms.CheckBox
    Friend WithEvents chkFolhaComplementar As System.Windows.Forms.CheckBox
    Friend WithEvents lblSM2 As System.Windows.Forms.Label
    Friend WithEvents lblPerFaltas2 As System.Windows.Forms.Label
    Friend WithEvents ListINSS As System.Windows.Forms.ListBox
    Friend WithEvents ListIRRF As System.Windows.Forms.ListBox
    Friend WithEvents ListSF As System.Windows.Forms.ListBox
    Friend WithEvents cmdVoltar As System.Windows.Forms.Button
End Class
