<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEstrang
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
    Friend WithEvents lblNacion1 As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmEstrang))
        Me.lblNacion1 = New System.Windows.Forms.Label()
        Me.lblNacion2 = New System.Windows.Forms.Label()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.lblCondEntrada2 = New System.Windows.Forms.Label()
        Me.lblCondEntrada1 = New System.Windows.Forms.Label()
        Me.chkCasado = New System.Windows.Forms.CheckBox()
        Me.chkFilhos = New System.Windows.Forms.CheckBox()
        Me.lblDataChegada = New System.Windows.Forms.Label()
        Me.txtDataChegada = New System.Windows.Forms.TextBox()
        Me.cmdVoltarcomTeste = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblNacion1
        '
        Me.lblNacion1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNacion1.Location = New System.Drawing.Point(12, 93)
        Me.lblNacion1.Name = "lblNacion1"
        Me.lblNacion1.Size = New System.Drawing.Size(151, 16)
        Me.lblNacion1.TabIndex = 0
        Me.lblNacion1.Text = "Nacionalidade"
        '
        'lblNacion2
        '
        Me.lblNacion2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNacion2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNacion2.ForeColor = System.Drawing.Color.Black
        Me.lblNacion2.Location = New System.Drawing.Point(12, 118)
        Me.lblNacion2.Name = "lblNacion2"
        Me.lblNacion2.Size = New System.Drawing.Size(255, 16)
        Me.lblNacion2.TabIndex = 1
        Me.lblNacion2.Text = "Clique Aqui para Informar"
        '
        'cmdVoltar
        '
        Me.cmdVoltar.BackColor = System.Drawing.Color.Gainsboro
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Image = CType(resources.GetObject("cmdVoltar.Image"), System.Drawing.Image)
        Me.cmdVoltar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVoltar.Location = New System.Drawing.Point(12, 324)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(120, 40)
        Me.cmdVoltar.TabIndex = 48
        Me.cmdVoltar.Text = "&Cancelar"
        Me.cmdVoltar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVoltar.UseVisualStyleBackColor = False
        '
        'lblCondEntrada2
        '
        Me.lblCondEntrada2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCondEntrada2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCondEntrada2.ForeColor = System.Drawing.Color.Black
        Me.lblCondEntrada2.Location = New System.Drawing.Point(316, 118)
        Me.lblCondEntrada2.Name = "lblCondEntrada2"
        Me.lblCondEntrada2.Size = New System.Drawing.Size(255, 16)
        Me.lblCondEntrada2.TabIndex = 50
        Me.lblCondEntrada2.Text = "Clique Aqui para Informar"
        '
        'lblCondEntrada1
        '
        Me.lblCondEntrada1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCondEntrada1.Location = New System.Drawing.Point(316, 93)
        Me.lblCondEntrada1.Name = "lblCondEntrada1"
        Me.lblCondEntrada1.Size = New System.Drawing.Size(151, 16)
        Me.lblCondEntrada1.TabIndex = 49
        Me.lblCondEntrada1.Text = "Condição da Entrada"
        '
        'chkCasado
        '
        Me.chkCasado.AutoSize = True
        Me.chkCasado.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCasado.Location = New System.Drawing.Point(15, 159)
        Me.chkCasado.Name = "chkCasado"
        Me.chkCasado.Size = New System.Drawing.Size(158, 17)
        Me.chkCasado.TabIndex = 2
        Me.chkCasado.Text = "&Casado com Brasileira?"
        Me.chkCasado.UseVisualStyleBackColor = True
        '
        'chkFilhos
        '
        Me.chkFilhos.AutoSize = True
        Me.chkFilhos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFilhos.Location = New System.Drawing.Point(15, 199)
        Me.chkFilhos.Name = "chkFilhos"
        Me.chkFilhos.Size = New System.Drawing.Size(156, 17)
        Me.chkFilhos.TabIndex = 52
        Me.chkFilhos.Text = "Tem &Filhos Brasileiros?"
        Me.chkFilhos.UseVisualStyleBackColor = True
        '
        'lblDataChegada
        '
        Me.lblDataChegada.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataChegada.Location = New System.Drawing.Point(16, 13)
        Me.lblDataChegada.Name = "lblDataChegada"
        Me.lblDataChegada.Size = New System.Drawing.Size(171, 16)
        Me.lblDataChegada.TabIndex = 53
        Me.lblDataChegada.Text = "Data da Chegada ao Brasil"
        '
        'txtDataChegada
        '
        Me.txtDataChegada.BackColor = System.Drawing.SystemColors.Control
        Me.txtDataChegada.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataChegada.Location = New System.Drawing.Point(15, 37)
        Me.txtDataChegada.Name = "txtDataChegada"
        Me.txtDataChegada.Size = New System.Drawing.Size(156, 21)
        Me.txtDataChegada.TabIndex = 1
        Me.txtDataChegada.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmdVoltarcomTeste
        '
        Me.cmdVoltarcomTeste.BackColor = System.Drawing.SystemColors.Control
        Me.cmdVoltarcomTeste.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltarcomTeste.Image = CType(resources.GetObject("cmdVoltarcomTeste.Image"), System.Drawing.Image)
        Me.cmdVoltarcomTeste.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVoltarcomTeste.Location = New System.Drawing.Point(347, 324)
        Me.cmdVoltarcomTeste.Name = "cmdVoltarcomTeste"
        Me.cmdVoltarcomTeste.Size = New System.Drawing.Size(120, 40)
        Me.cmdVoltarcomTeste.TabIndex = 54
        Me.cmdVoltarcomTeste.Text = "&OK"
        Me.cmdVoltarcomTeste.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVoltarcomTeste.UseVisualStyleBackColor = False
        '
        'FrmEstrang
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(736, 386)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdVoltarcomTeste)
        Me.Controls.Add(Me.txtDataChegada)
        Me.Controls.Add(Me.lblDataChegada)
        Me.Controls.Add(Me.chkFilhos)
        Me.Controls.Add(Me.chkCasado)
        Me.Controls.Add(Me.lblCondEntrada2)
        Me.Controls.Add(Me.lblCondEntrada1)
        Me.Controls.Add(Me.cmdVoltar)
        Me.Controls.Add(Me.lblNacion2)
        Me.Controls.Add(Me.lblNacion1)
        Me.Location = New System.Drawing.Point(100, 0)
        Me.Name = "FrmEstrang"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Lannelor:   Informação de Funcionário se ESTRANGEIRO"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblNacion2 As System.Windows.Forms.Label
    Friend WithEvents cmdVoltar As System.Windows.Forms.Button
    Friend WithEvents lblCondEntrada2 As System.Windows.Forms.Label
    Friend WithEvents lblCondEntrada1 As System.Windows.Forms.Label
    Friend WithEvents chkCasado As System.Windows.Forms.CheckBox
    Friend WithEvents chkFilhos As System.Windows.Forms.CheckBox
    Friend WithEvents lblDataChegada As System.Windows.Forms.Label
    Friend WithEvents txtDataChegada As System.Windows.Forms.TextBox
    Friend WithEvents cmdVoltarcomTeste As System.Windows.Forms.Button
End Class
