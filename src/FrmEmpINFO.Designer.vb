<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEmpINFO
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
        Me.lblArredFolha = New System.Windows.Forms.Label()
        Me.txtArredFolha = New System.Windows.Forms.TextBox()
        Me.lblArredAdianta = New System.Windows.Forms.Label()
        Me.txtArredAdianta = New System.Windows.Forms.TextBox()
        Me.lblArredFerias = New System.Windows.Forms.Label()
        Me.txtArredFerias = New System.Windows.Forms.TextBox()
        Me.lblPerAdianta = New System.Windows.Forms.Label()
        Me.txtPerAdianta = New System.Windows.Forms.TextBox()
        Me.lblPer13a = New System.Windows.Forms.Label()
        Me.txtPer13a = New System.Windows.Forms.TextBox()
        Me.lblPerVT = New System.Windows.Forms.Label()
        Me.txtPerVT = New System.Windows.Forms.TextBox()
        Me.lblPerPIS = New System.Windows.Forms.Label()
        Me.txtPerPIS = New System.Windows.Forms.TextBox()
        Me.lblPerISS = New System.Windows.Forms.Label()
        Me.txtPerISS = New System.Windows.Forms.TextBox()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblArredFolha
        '
        Me.lblArredFolha.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblArredFolha.Location = New System.Drawing.Point(20, 20)
        Me.lblArredFolha.Name = "lblArredFolha"
        Me.lblArredFolha.Size = New System.Drawing.Size(280, 18)
        Me.lblArredFolha.TabIndex = 0
        Me.lblArredFolha.Text = "Arredondamento da Folha:"
        '
        'txtArredFolha
        '
        Me.txtArredFolha.BackColor = System.Drawing.Color.Gainsboro
        Me.txtArredFolha.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtArredFolha.Location = New System.Drawing.Point(310, 17)
        Me.txtArredFolha.Name = "txtArredFolha"
        Me.txtArredFolha.Size = New System.Drawing.Size(100, 21)
        Me.txtArredFolha.TabIndex = 1
        Me.txtArredFolha.MaxLength = 10
        Me.txtArredFolha.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblArredAdianta
        '
        Me.lblArredAdianta.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblArredAdianta.Location = New System.Drawing.Point(20, 53)
        Me.lblArredAdianta.Name = "lblArredAdianta"
        Me.lblArredAdianta.Size = New System.Drawing.Size(280, 18)
        Me.lblArredAdianta.TabIndex = 2
        Me.lblArredAdianta.Text = "Arredondamento do Adiantamento:"
        '
        'txtArredAdianta
        '
        Me.txtArredAdianta.BackColor = System.Drawing.Color.Gainsboro
        Me.txtArredAdianta.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtArredAdianta.Location = New System.Drawing.Point(310, 50)
        Me.txtArredAdianta.Name = "txtArredAdianta"
        Me.txtArredAdianta.Size = New System.Drawing.Size(100, 21)
        Me.txtArredAdianta.TabIndex = 3
        Me.txtArredAdianta.MaxLength = 10
        Me.txtArredAdianta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblArredFerias
        '
        Me.lblArredFerias.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblArredFerias.Location = New System.Drawing.Point(20, 86)
        Me.lblArredFerias.Name = "lblArredFerias"
        Me.lblArredFerias.Size = New System.Drawing.Size(280, 18)
        Me.lblArredFerias.TabIndex = 4
        Me.lblArredFerias.Text = "Arredondamento das Férias:"
        '
        'txtArredFerias
        '
        Me.txtArredFerias.BackColor = System.Drawing.Color.Gainsboro
        Me.txtArredFerias.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtArredFerias.Location = New System.Drawing.Point(310, 83)
        Me.txtArredFerias.Name = "txtArredFerias"
        Me.txtArredFerias.Size = New System.Drawing.Size(100, 21)
        Me.txtArredFerias.TabIndex = 5
        Me.txtArredFerias.MaxLength = 10
        Me.txtArredFerias.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPerAdianta
        '
        Me.lblPerAdianta.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerAdianta.Location = New System.Drawing.Point(20, 119)
        Me.lblPerAdianta.Name = "lblPerAdianta"
        Me.lblPerAdianta.Size = New System.Drawing.Size(280, 18)
        Me.lblPerAdianta.TabIndex = 6
        Me.lblPerAdianta.Text = "Percentual do Adiantamento:"
        '
        'txtPerAdianta
        '
        Me.txtPerAdianta.BackColor = System.Drawing.Color.Gainsboro
        Me.txtPerAdianta.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPerAdianta.Location = New System.Drawing.Point(310, 116)
        Me.txtPerAdianta.Name = "txtPerAdianta"
        Me.txtPerAdianta.Size = New System.Drawing.Size(100, 21)
        Me.txtPerAdianta.TabIndex = 7
        Me.txtPerAdianta.MaxLength = 10
        Me.txtPerAdianta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPer13a
        '
        Me.lblPer13a.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPer13a.Location = New System.Drawing.Point(20, 152)
        Me.lblPer13a.Name = "lblPer13a"
        Me.lblPer13a.Size = New System.Drawing.Size(280, 18)
        Me.lblPer13a.TabIndex = 8
        Me.lblPer13a.Text = "Percentual da 1a Parcela do 13o:"
        '
        'txtPer13a
        '
        Me.txtPer13a.BackColor = System.Drawing.Color.Gainsboro
        Me.txtPer13a.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPer13a.Location = New System.Drawing.Point(310, 149)
        Me.txtPer13a.Name = "txtPer13a"
        Me.txtPer13a.Size = New System.Drawing.Size(100, 21)
        Me.txtPer13a.TabIndex = 9
        Me.txtPer13a.MaxLength = 10
        Me.txtPer13a.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPerVT
        '
        Me.lblPerVT.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerVT.Location = New System.Drawing.Point(20, 185)
        Me.lblPerVT.Name = "lblPerVT"
        Me.lblPerVT.Size = New System.Drawing.Size(280, 18)
        Me.lblPerVT.TabIndex = 10
        Me.lblPerVT.Text = "Percentual Desconto Vale Transporte:"
        '
        'txtPerVT
        '
        Me.txtPerVT.BackColor = System.Drawing.Color.Gainsboro
        Me.txtPerVT.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPerVT.Location = New System.Drawing.Point(310, 182)
        Me.txtPerVT.Name = "txtPerVT"
        Me.txtPerVT.Size = New System.Drawing.Size(100, 21)
        Me.txtPerVT.TabIndex = 11
        Me.txtPerVT.MaxLength = 10
        Me.txtPerVT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPerPIS
        '
        Me.lblPerPIS.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerPIS.Location = New System.Drawing.Point(20, 218)
        Me.lblPerPIS.Name = "lblPerPIS"
        Me.lblPerPIS.Size = New System.Drawing.Size(280, 18)
        Me.lblPerPIS.TabIndex = 12
        Me.lblPerPIS.Text = "Percentual do PIS:"
        '
        'txtPerPIS
        '
        Me.txtPerPIS.BackColor = System.Drawing.Color.Gainsboro
        Me.txtPerPIS.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPerPIS.Location = New System.Drawing.Point(310, 215)
        Me.txtPerPIS.Name = "txtPerPIS"
        Me.txtPerPIS.Size = New System.Drawing.Size(100, 21)
        Me.txtPerPIS.TabIndex = 13
        Me.txtPerPIS.MaxLength = 10
        Me.txtPerPIS.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPerISS
        '
        Me.lblPerISS.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerISS.Location = New System.Drawing.Point(20, 251)
        Me.lblPerISS.Name = "lblPerISS"
        Me.lblPerISS.Size = New System.Drawing.Size(280, 18)
        Me.lblPerISS.TabIndex = 14
        Me.lblPerISS.Text = "Percentual do ISS:"
        '
        'txtPerISS
        '
        Me.txtPerISS.BackColor = System.Drawing.Color.Gainsboro
        Me.txtPerISS.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPerISS.Location = New System.Drawing.Point(310, 248)
        Me.txtPerISS.Name = "txtPerISS"
        Me.txtPerISS.Size = New System.Drawing.Size(100, 21)
        Me.txtPerISS.TabIndex = 15
        Me.txtPerISS.MaxLength = 10
        Me.txtPerISS.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdVoltar
        '
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Location = New System.Drawing.Point(300, 300)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(140, 36)
        Me.cmdVoltar.TabIndex = 16
        Me.cmdVoltar.Text = "&Voltar"
        Me.cmdVoltar.UseVisualStyleBackColor = True
        '
        'FrmEmpINFO
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(460, 350)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdVoltar)
        Me.Controls.Add(Me.txtPerISS)
        Me.Controls.Add(Me.lblPerISS)
        Me.Controls.Add(Me.txtPerPIS)
        Me.Controls.Add(Me.lblPerPIS)
        Me.Controls.Add(Me.txtPerVT)
        Me.Controls.Add(Me.lblPerVT)
        Me.Controls.Add(Me.txtPer13a)
        Me.Controls.Add(Me.lblPer13a)
        Me.Controls.Add(Me.txtPerAdianta)
        Me.Controls.Add(Me.lblPerAdianta)
        Me.Controls.Add(Me.txtArredFerias)
        Me.Controls.Add(Me.lblArredFerias)
        Me.Controls.Add(Me.txtArredAdianta)
        Me.Controls.Add(Me.lblArredAdianta)
        Me.Controls.Add(Me.txtArredFolha)
        Me.Controls.Add(Me.lblArredFolha)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmEmpINFO"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Lannelor:  Empresa - Informações para Cálculo"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblArredFolha As System.Windows.Forms.Label
    Friend WithEvents txtArredFolha As System.Windows.Forms.TextBox
    Friend WithEvents lblArredAdianta As System.Windows.Forms.Label
    Friend WithEvents txtArredAdianta As System.Windows.Forms.TextBox
    Friend WithEvents lblArredFerias As System.Windows.Forms.Label
    Friend WithEvents txtArredFerias As System.Windows.Forms.TextBox
    Friend WithEvents lblPerAdianta As System.Windows.Forms.Label
    Friend WithEvents txtPerAdianta As System.Windows.Forms.TextBox
    Friend WithEvents lblPer13a As System.Windows.Forms.Label
    Friend WithEvents txtPer13a As System.Windows.Forms.TextBox
    Friend WithEvents lblPerVT As System.Windows.Forms.Label
    Friend WithEvents txtPerVT As System.Windows.Forms.TextBox
    Friend WithEvents lblPerPIS As System.Windows.Forms.Label
    Friend WithEvents txtPerPIS As System.Windows.Forms.TextBox
    Friend WithEvents lblPerISS As System.Windows.Forms.Label
    Friend WithEvents txtPerISS As System.Windows.Forms.TextBox
    Friend WithEvents cmdVoltar As System.Windows.Forms.Button
End Class
