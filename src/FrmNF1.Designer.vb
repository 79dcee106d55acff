<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmNF1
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
        Me.lblCliente = New System.Windows.Forms.Label()
        Me.txtCliente = New System.Windows.Forms.TextBox()
        Me.txtValor = New System.Windows.Forms.TextBox()
        Me.lblValor = New System.Windows.Forms.Label()
        Me.txtHistorico = New System.Windows.Forms.TextBox()
        Me.lblHistorico = New System.Windows.Forms.Label()
        Me.ListNF = New System.Windows.Forms.ListBox()
        Me.cmdNF = New System.Windows.Forms.Button()
        Me.cmdLimpar = New System.Windows.Forms.Button()
        Me.cmdSaida = New System.Windows.Forms.Button()
        Me.lblPeriodo = New System.Windows.Forms.Label()
        Me.txtPeriodo = New System.Windows.Forms.TextBox()
        Me.cmdNF_Mes = New System.Windows.Forms.Button()
        Me.lblEmpresas = New System.Windows.Forms.Label()
        Me.txtEmpresas = New System.Windows.Forms.TextBox()
        Me.txtFuncionarios = New System.Windows.Forms.TextBox()
        Me.LblFuncionarios = New System.Windows.Forms.Label()
        Me.txtCopia = New System.Windows.Forms.TextBox()
        Me.lblCopia = New System.Windows.Forms.Label()
        Me.txtNF1 = New System.Windows.Forms.TextBox()
        Me.lblNF = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblCliente
        '
        Me.lblCliente.Location = New System.Drawing.Point(23, 85)
        Me.lblCliente.Name = "lblCliente"
        Me.lblCliente.Size = New System.Drawing.Size(56, 22)
        Me.lblCliente.TabIndex = 0
        Me.lblCliente.Text = "Cliente"
        Me.lblCliente.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCliente
        '
        Me.txtCliente.BackColor = System.Drawing.SystemColors.Control
        Me.txtCliente.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCliente.Location = New System.Drawing.Point(23, 110)
        Me.txtCliente.MaxLength = 6
        Me.txtCliente.Name = "txtCliente"
        Me.txtCliente.Size = New System.Drawing.Size(56, 21)
        Me.txtCliente.TabIndex = 2
        '
        'txtValor
        '
        Me.txtValor.BackColor = System.Drawing.SystemColors.Control
        Me.txtValor.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValor.Location = New System.Drawing.Point(92, 110)
        Me.txtValor.MaxLength = 6
        Me.txtValor.Name = "txtValor"
        Me.txtValor.Size = New System.Drawing.Size(77, 21)
        Me.txtValor.TabIndex = 3
        Me.txtValor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblValor
        '
        Me.lblValor.Location = New System.Drawing.Point(89, 85)
        Me.lblValor.Name = "lblValor"
        Me.lblValor.Size = New System.Drawing.Size(56, 22)
        Me.lblValor.TabIndex = 2
        Me.lblValor.Text = "Valor"
        Me.lblValor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtHistorico
        '
        Me.txtHistorico.BackColor = System.Drawing.SystemColors.Control
        Me.txtHistorico.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHistorico.Location = New System.Drawing.Point(184, 110)
        Me.txtHistorico.MaxLength = 94
        Me.txtHistorico.Name = "txtHistorico"
        Me.txtHistorico.Size = New System.Drawing.Size(506, 21)
        Me.txtHistorico.TabIndex = 4
        '
        'lblHistorico
        '
        Me.lblHistorico.Location = New System.Drawing.Point(181, 85)
        Me.lblHistorico.Name = "lblHistorico"
        Me.lblHistorico.Size = New System.Drawing.Size(105, 22)
        Me.lblHistorico.TabIndex = 4
        Me.lblHistorico.Text = "Histórico da NF"
        Me.lblHistorico.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ListNF
        '
        Me.ListNF.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.ListNF.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListNF.FormattingEnabled = True
        Me.ListNF.ItemHeight = 14
        Me.ListNF.Location = New System.Drawing.Point(23, 161)
        Me.ListNF.Name = "ListNF"
        Me.ListNF.Size = New System.Drawing.Size(793, 88)
        Me.ListNF.TabIndex = 6
        '
        'cmdNF
        '
        Me.cmdNF.BackColor = System.Drawing.Color.Yellow
        Me.cmdNF.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNF.Location = New System.Drawing.Point(874, 274)
        Me.cmdNF.Name = "cmdNF"
        Me.cmdNF.Size = New System.Drawing.Size(141, 61)
        Me.cmdNF.TabIndex = 7
        Me.cmdNF.Text = "&Gerar NF"
        Me.cmdNF.UseVisualStyleBackColor = False
        '
        'cmdLimpar
        '
        Me.cmdLimpar.BackColor = System.Drawing.Color.GreenYellow
        Me.cmdLimpar.Location = New System.Drawing.Point(822, 161)
        Me.cmdLimpar.Name = "cmdLimpar"
        Me.cmdLimpar.Size = New System.Drawing.Size(71, 28)
        Me.cmdLimpar.TabIndex = 8
        Me.cmdLimpar.Text = "&Limpar Lista"
        Me.cmdLimpar.UseVisualStyleBackColor = False
        '
        'cmdSaida
        '
        Me.cmdSaida.BackColor = System.Drawing.Color.Crimson
        Me.cmdSaida.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSaida.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.cmdSaida.Location = New System.Drawing.Point(874, 341)
        Me.cmdSaida.Name = "cmdSaida"
        Me.cmdSaida.Size = New System.Drawing.Size(141, 28)
        Me.cmdSaida.TabIndex = 9
        Me.cmdSaida.Text = "&SAIR  = FINALIZAR"
        Me.cmdSaida.UseVisualStyleBackColor = False
        '
        'lblPeriodo
        '
        Me.lblPeriodo.Location = New System.Drawing.Point(875, 85)
        Me.lblPeriodo.Name = "lblPeriodo"
        Me.lblPeriodo.Size = New System.Drawing.Size(105, 22)
        Me.lblPeriodo.TabIndex = 10
        Me.lblPeriodo.Text = "Periodo"
        Me.lblPeriodo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPeriodo
        '
        Me.txtPeriodo.BackColor = System.Drawing.SystemColors.Control
        Me.txtPeriodo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPeriodo.Location = New System.Drawing.Point(878, 110)
        Me.txtPeriodo.MaxLength = 30
        Me.txtPeriodo.Name = "txtPeriodo"
        Me.txtPeriodo.Size = New System.Drawing.Size(133, 21)
        Me.txtPeriodo.TabIndex = 8
        '
        'cmdNF_Mes
        '
        Me.cmdNF_Mes.BackColor = System.Drawing.Color.GreenYellow
        Me.cmdNF_Mes.Location = New System.Drawing.Point(911, 161)
        Me.cmdNF_Mes.Name = "cmdNF_Mes"
        Me.cmdNF_Mes.Size = New System.Drawing.Size(100, 28)
        Me.cmdNF_Mes.TabIndex = 12
        Me.cmdNF_Mes.Text = "Carrega NF &Mes"
        Me.cmdNF_Mes.UseVisualStyleBackColor = False
        '
        'lblEmpresas
        '
        Me.lblEmpresas.Location = New System.Drawing.Point(736, 85)
        Me.lblEmpresas.Name = "lblEmpresas"
        Me.lblEmpresas.Size = New System.Drawing.Size(56, 22)
        Me.lblEmpresas.TabIndex = 13
        Me.lblEmpresas.Text = "Empresas"
        Me.lblEmpresas.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtEmpresas
        '
        Me.txtEmpresas.BackColor = System.Drawing.SystemColors.Control
        Me.txtEmpresas.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmpresas.Location = New System.Drawing.Point(736, 110)
        Me.txtEmpresas.MaxLength = 3
        Me.txtEmpresas.Name = "txtEmpresas"
        Me.txtEmpresas.Size = New System.Drawing.Size(56, 21)
        Me.txtEmpresas.TabIndex = 6
        '
        'txtFuncionarios
        '
        Me.txtFuncionarios.BackColor = System.Drawing.SystemColors.Control
        Me.txtFuncionarios.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFuncionarios.Location = New System.Drawing.Point(801, 110)
        Me.txtFuncionarios.MaxLength = 3
        Me.txtFuncionarios.Name = "txtFuncionarios"
        Me.txtFuncionarios.Size = New System.Drawing.Size(56, 21)
        Me.txtFuncionarios.TabIndex = 7
        '
        'LblFuncionarios
        '
        Me.LblFuncionarios.Location = New System.Drawing.Point(798, 85)
        Me.LblFuncionarios.Name = "LblFuncionarios"
        Me.LblFuncionarios.Size = New System.Drawing.Size(70, 22)
        Me.LblFuncionarios.TabIndex = 15
        Me.LblFuncionarios.Text = "Funcionarios"
        Me.LblFuncionarios.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCopia
        '
        Me.txtCopia.BackColor = System.Drawing.SystemColors.Control
        Me.txtCopia.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCopia.Location = New System.Drawing.Point(696, 110)
        Me.txtCopia.MaxLength = 1
        Me.txtCopia.Name = "txtCopia"
        Me.txtCopia.Size = New System.Drawing.Size(35, 21)
        Me.txtCopia.TabIndex = 5
        Me.txtCopia.Text = "N"
        '
        'lblCopia
        '
        Me.lblCopia.Location = New System.Drawing.Point(696, 85)
        Me.lblCopia.Name = "lblCopia"
        Me.lblCopia.Size = New System.Drawing.Size(35, 22)
        Me.lblCopia.TabIndex = 17
        Me.lblCopia.Text = "Cópia"
        Me.lblCopia.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNF1
        '
        Me.txtNF1.BackColor = System.Drawing.SystemColors.Control
        Me.txtNF1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNF1.Location = New System.Drawing.Point(23, 34)
        Me.txtNF1.MaxLength = 6
        Me.txtNF1.Name = "txtNF1"
        Me.txtNF1.Size = New System.Drawing.Size(79, 21)
        Me.txtNF1.TabIndex = 1
        Me.txtNF1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblNF
        '
        Me.lblNF.Location = New System.Drawing.Point(23, 9)
        Me.lblNF.Name = "lblNF"
        Me.lblNF.Size = New System.Drawing.Size(79, 22)
        Me.lblNF.TabIndex = 19
        Me.lblNF.Text = "Última NF"
        Me.lblNF.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FrmNF1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1044, 381)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtNF1)
        Me.Controls.Add(Me.lblNF)
        Me.Controls.Add(Me.txtCopia)
        Me.Controls.Add(Me.lblCopia)
        Me.Controls.Add(Me.txtFuncionarios)
        Me.Controls.Add(Me.LblFuncionarios)
        Me.Controls.Add(Me.txtEmpresas)
        Me.Controls.Add(Me.lblEmpresas)
        Me.Controls.Add(Me.cmdNF_Mes)
        Me.Controls.Add(Me.txtPeriodo)
        Me.Controls.Add(Me.lblPeriodo)
        Me.Controls.Add(Me.cmdSaida)
        Me.Controls.Add(Me.cmdLimpar)
        Me.Controls.Add(Me.cmdNF)
        Me.Controls.Add(Me.ListNF)
        Me.Controls.Add(Me.txtHistorico)
        Me.Controls.Add(Me.lblHistorico)
        Me.Controls.Add(Me.txtValor)
        Me.Controls.Add(Me.lblValor)
        Me.Controls.Add(Me.txtCliente)
        Me.Controls.Add(Me.lblCliente)
        Me.Name = "FrmNF1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "NF - RENSATOR"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblCliente As Label
    Friend WithEvents txtCliente As TextBox
    Friend WithEvents txtValor As TextBox
    Friend WithEvents lblValor As Label
    Friend WithEvents txtHistorico As TextBox
    Friend WithEvents lblHistorico As Label
    Friend WithEvents ListNF As ListBox
    Friend WithEvents cmdNF As Button
    Friend WithEvents cmdLimpar As Button
    Friend WithEvents cmdSaida As Button
    Friend WithEvents lblPeriodo As Label
    Friend WithEvents txtPeriodo As TextBox
    Friend WithEvents cmdNF_Mes As Button
    Friend WithEvents lblEmpresas As Label
    Friend WithEvents txtEmpresas As TextBox
    Friend WithEvents txtFuncionarios As TextBox
    Friend WithEvents LblFuncionarios As Label
    Friend WithEvents txtCopia As TextBox
    Friend WithEvents lblCopia As Label
    Friend WithEvents txtNF1 As TextBox
    Friend WithEvents lblNF As Label
End Class
