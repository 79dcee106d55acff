<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEPICad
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
        Me.cmdMostrar = New System.Windows.Forms.Button()
        Me.ListEPIs = New System.Windows.Forms.ListBox()
        Me.lblEPI = New System.Windows.Forms.Label()
        Me.txtEPI = New System.Windows.Forms.TextBox()
        Me.lblCA = New System.Windows.Forms.Label()
        Me.txtCA = New System.Windows.Forms.TextBox()
        Me.lblDataFabric = New System.Windows.Forms.Label()
        Me.txtDataFabric = New System.Windows.Forms.TextBox()
        Me.lblMeses = New System.Windows.Forms.Label()
        Me.txtMeses = New System.Windows.Forms.TextBox()
        Me.cmdGravar = New System.Windows.Forms.Button()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'cmdMostrar
        '
        Me.cmdMostrar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMostrar.Location = New System.Drawing.Point(20, 20)
        Me.cmdMostrar.Name = "cmdMostrar"
        Me.cmdMostrar.Size = New System.Drawing.Size(300, 30)
        Me.cmdMostrar.TabIndex = 0
        Me.cmdMostrar.Text = "Mostrar EPIs já Cadastrados"
        Me.cmdMostrar.UseVisualStyleBackColor = True
        '
        'ListEPIs
        '
        Me.ListEPIs.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ListEPIs.FormattingEnabled = True
        Me.ListEPIs.Location = New System.Drawing.Point(20, 60)
        Me.ListEPIs.Name = "ListEPIs"
        Me.ListEPIs.Size = New System.Drawing.Size(860, 220)
        Me.ListEPIs.TabIndex = 1
        Me.ListEPIs.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListEPIs.Visible = False
        '
        'lblEPI
        '
        Me.lblEPI.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEPI.Location = New System.Drawing.Point(20, 300)
        Me.lblEPI.Name = "lblEPI"
        Me.lblEPI.Size = New System.Drawing.Size(200, 18)
        Me.lblEPI.TabIndex = 2
        Me.lblEPI.Text = "Descrição do EPI:"
        '
        'txtEPI
        '
        Me.txtEPI.BackColor = System.Drawing.Color.Gainsboro
        Me.txtEPI.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEPI.Location = New System.Drawing.Point(230, 297)
        Me.txtEPI.Name = "txtEPI"
        Me.txtEPI.Size = New System.Drawing.Size(400, 21)
        Me.txtEPI.TabIndex = 3
        Me.txtEPI.MaxLength = 100
        '
        'lblCA
        '
        Me.lblCA.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCA.Location = New System.Drawing.Point(20, 333)
        Me.lblCA.Name = "lblCA"
        Me.lblCA.Size = New System.Drawing.Size(200, 18)
        Me.lblCA.TabIndex = 4
        Me.lblCA.Text = "CA - Certificado Aprovação:"
        '
        'txtCA
        '
        Me.txtCA.BackColor = System.Drawing.Color.Gainsboro
        Me.txtCA.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCA.Location = New System.Drawing.Point(230, 330)
        Me.txtCA.Name = "txtCA"
        Me.txtCA.Size = New System.Drawing.Size(140, 21)
        Me.txtCA.TabIndex = 5
        Me.txtCA.MaxLength = 14
        '
        'lblDataFabric
        '
        Me.lblDataFabric.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataFabric.Location = New System.Drawing.Point(20, 366)
        Me.lblDataFabric.Name = "lblDataFabric"
        Me.lblDataFabric.Size = New System.Drawing.Size(200, 18)
        Me.lblDataFabric.TabIndex = 6
        Me.lblDataFabric.Text = "Data da Fabricação:"
        '
        'txtDataFabric
        '
        Me.txtDataFabric.BackColor = System.Drawing.Color.Gainsboro
        Me.txtDataFabric.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataFabric.Location = New System.Drawing.Point(230, 363)
        Me.txtDataFabric.Name = "txtDataFabric"
        Me.txtDataFabric.Size = New System.Drawing.Size(100, 21)
        Me.txtDataFabric.TabIndex = 7
        Me.txtDataFabric.MaxLength = 10
        '
        'lblMeses
        '
        Me.lblMeses.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMeses.Location = New System.Drawing.Point(20, 399)
        Me.lblMeses.Name = "lblMeses"
        Me.lblMeses.Size = New System.Drawing.Size(200, 18)
        Me.lblMeses.TabIndex = 8
        Me.lblMeses.Text = "Validade (Meses):"
        '
        'txtMeses
        '
        Me.txtMeses.BackColor = System.Drawing.Color.Gainsboro
        Me.txtMeses.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMeses.Location = New System.Drawing.Point(230, 396)
        Me.txtMeses.Name = "txtMeses"
        Me.txtMeses.Size = New System.Drawing.Size(60, 21)
        Me.txtMeses.TabIndex = 9
        Me.txtMeses.MaxLength = 4
        '
        'cmdGravar
        '
        Me.cmdGravar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGravar.Location = New System.Drawing.Point(560, 440)
        Me.cmdGravar.Name = "cmdGravar"
        Me.cmdGravar.Size = New System.Drawing.Size(150, 36)
        Me.cmdGravar.TabIndex = 10
        Me.cmdGravar.Text = "&Gravar"
        Me.cmdGravar.UseVisualStyleBackColor = True
        '
        'cmdVoltar
        '
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Location = New System.Drawing.Point(730, 440)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(150, 36)
        Me.cmdVoltar.TabIndex = 11
        Me.cmdVoltar.Text = "&Tela Principal"
        Me.cmdVoltar.UseVisualStyleBackColor = True
        '
        'FrmEPICad
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 500)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdVoltar)
        Me.Controls.Add(Me.cmdGravar)
        Me.Controls.Add(Me.txtMeses)
        Me.Controls.Add(Me.lblMeses)
        Me.Controls.Add(Me.txtDataFabric)
        Me.Controls.Add(Me.lblDataFabric)
        Me.Controls.Add(Me.txtCA)
        Me.Controls.Add(Me.lblCA)
        Me.Controls.Add(Me.txtEPI)
        Me.Controls.Add(Me.lblEPI)
        Me.Controls.Add(Me.ListEPIs)
        Me.Controls.Add(Me.cmdMostrar)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmEPICad"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Lannelor:  Cadastro de EPI - Equipamento de Proteção Individual"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdMostrar As System.Windows.Forms.Button
    Friend WithEvents ListEPIs As System.Windows.Forms.ListBox
    Friend WithEvents lblEPI As System.Windows.Forms.Label
    Friend WithEvents txtEPI As System.Windows.Forms.TextBox
    Friend WithEvents lblCA As System.Windows.Forms.Label
    Friend WithEvents txtCA As System.Windows.Forms.TextBox
    Friend WithEvents lblDataFabric As System.Windows.Forms.Label
    Friend WithEvents txtDataFabric As System.Windows.Forms.TextBox
    Friend WithEvents lblMeses As System.Windows.Forms.Label
    Friend WithEvents txtMeses As System.Windows.Forms.TextBox
    Friend WithEvents cmdGravar As System.Windows.Forms.Button
    Friend WithEvents cmdVoltar As System.Windows.Forms.Button
End Class
