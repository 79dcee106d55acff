<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmVendas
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmVendas))
        Me.lblCodCliente = New System.Windows.Forms.Label()
        Me.txtCodCliente = New System.Windows.Forms.TextBox()
        Me.txtPedido = New System.Windows.Forms.TextBox()
        Me.lblPedido = New System.Windows.Forms.Label()
        Me.txtQtdFuncionarios = New System.Windows.Forms.TextBox()
        Me.lblQtdFuncionarios = New System.Windows.Forms.Label()
        Me.txtQtdEmpresas = New System.Windows.Forms.TextBox()
        Me.lblQtdEmpresas = New System.Windows.Forms.Label()
        Me.txtMesAno = New System.Windows.Forms.TextBox()
        Me.lblMesAno = New System.Windows.Forms.Label()
        Me.txtValor = New System.Windows.Forms.TextBox()
        Me.lblValor = New System.Windows.Forms.Label()
        Me.chkCopia10 = New System.Windows.Forms.CheckBox()
        Me.txtConsultaTotal = New System.Windows.Forms.TextBox()
        Me.lblConsultaTotal = New System.Windows.Forms.Label()
        Me.txtConsultaAno = New System.Windows.Forms.TextBox()
        Me.lblConsiltaAno = New System.Windows.Forms.Label()
        Me.gbBarra = New System.Windows.Forms.GroupBox()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.cmdGravar = New System.Windows.Forms.Button()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.txtMesesComprados = New System.Windows.Forms.TextBox()
        Me.lblQtdMeses = New System.Windows.Forms.Label()
        Me.gbBarra.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblCodCliente
        '
        Me.lblCodCliente.AutoSize = True
        Me.lblCodCliente.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCodCliente.Location = New System.Drawing.Point(49, 45)
        Me.lblCodCliente.Name = "lblCodCliente"
        Me.lblCodCliente.Size = New System.Drawing.Size(96, 13)
        Me.lblCodCliente.TabIndex = 0
        Me.lblCodCliente.Text = "Numero Cliente"
        '
        'txtCodCliente
        '
        Me.txtCodCliente.BackColor = System.Drawing.SystemColors.Control
        Me.txtCodCliente.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodCliente.Location = New System.Drawing.Point(160, 42)
        Me.txtCodCliente.MaxLength = 5
        Me.txtCodCliente.Name = "txtCodCliente"
        Me.txtCodCliente.Size = New System.Drawing.Size(65, 21)
        Me.txtCodCliente.TabIndex = 1
        '
        'txtPedido
        '
        Me.txtPedido.BackColor = System.Drawing.SystemColors.Control
        Me.txtPedido.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPedido.Location = New System.Drawing.Point(159, 80)
        Me.txtPedido.MaxLength = 4
        Me.txtPedido.Name = "txtPedido"
        Me.txtPedido.Size = New System.Drawing.Size(65, 21)
        Me.txtPedido.TabIndex = 2
        Me.txtPedido.Text = "9999"
        '
        'lblPedido
        '
        Me.lblPedido.AutoSize = True
        Me.lblPedido.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPedido.Location = New System.Drawing.Point(49, 83)
        Me.lblPedido.Name = "lblPedido"
        Me.lblPedido.Size = New System.Drawing.Size(94, 13)
        Me.lblPedido.TabIndex = 2
        Me.lblPedido.Text = "Numero Pedido"
        '
        'txtQtdFuncionarios
        '
        Me.txtQtdFuncionarios.BackColor = System.Drawing.SystemColors.Control
        Me.txtQtdFuncionarios.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQtdFuncionarios.Location = New System.Drawing.Point(159, 159)
        Me.txtQtdFuncionarios.Name = "txtQtdFuncionarios"
        Me.txtQtdFuncionarios.Size = New System.Drawing.Size(65, 21)
        Me.txtQtdFuncionarios.TabIndex = 4
        '
        'lblQtdFuncionarios
        '
        Me.lblQtdFuncionarios.AutoSize = True
        Me.lblQtdFuncionarios.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQtdFuncionarios.Location = New System.Drawing.Point(51, 162)
        Me.lblQtdFuncionarios.Name = "lblQtdFuncionarios"
        Me.lblQtdFuncionarios.Size = New System.Drawing.Size(102, 13)
        Me.lblQtdFuncionarios.TabIndex = 6
        Me.lblQtdFuncionarios.Text = "Qtd Funcionários"
        '
        'txtQtdEmpresas
        '
        Me.txtQtdEmpresas.BackColor = System.Drawing.SystemColors.Control
        Me.txtQtdEmpresas.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQtdEmpresas.Location = New System.Drawing.Point(159, 132)
        Me.txtQtdEmpresas.MaxLength = 2
        Me.txtQtdEmpresas.Name = "txtQtdEmpresas"
        Me.txtQtdEmpresas.Size = New System.Drawing.Size(65, 21)
        Me.txtQtdEmpresas.TabIndex = 3
        '
        'lblQtdEmpresas
        '
        Me.lblQtdEmpresas.AutoSize = True
        Me.lblQtdEmpresas.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQtdEmpresas.Location = New System.Drawing.Point(49, 135)
        Me.lblQtdEmpresas.Name = "lblQtdEmpresas"
        Me.lblQtdEmpresas.Size = New System.Drawing.Size(87, 13)
        Me.lblQtdEmpresas.TabIndex = 4
        Me.lblQtdEmpresas.Text = "Qtd Empresas"
        '
        'txtMesAno
        '
        Me.txtMesAno.BackColor = System.Drawing.SystemColors.Control
        Me.txtMesAno.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMesAno.Location = New System.Drawing.Point(159, 235)
        Me.txtMesAno.MaxLength = 6
        Me.txtMesAno.Name = "txtMesAno"
        Me.txtMesAno.Size = New System.Drawing.Size(65, 21)
        Me.txtMesAno.TabIndex = 6
        '
        'lblMesAno
        '
        Me.lblMesAno.AutoSize = True
        Me.lblMesAno.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMesAno.Location = New System.Drawing.Point(51, 238)
        Me.lblMesAno.Name = "lblMesAno"
        Me.lblMesAno.Size = New System.Drawing.Size(94, 13)
        Me.lblMesAno.TabIndex = 10
        Me.lblMesAno.Text = "Mes / Ano Final"
        '
        'txtValor
        '
        Me.txtValor.BackColor = System.Drawing.SystemColors.Control
        Me.txtValor.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValor.Location = New System.Drawing.Point(159, 208)
        Me.txtValor.MaxLength = 8
        Me.txtValor.Name = "txtValor"
        Me.txtValor.Size = New System.Drawing.Size(100, 21)
        Me.txtValor.TabIndex = 5
        '
        'lblValor
        '
        Me.lblValor.AutoSize = True
        Me.lblValor.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValor.Location = New System.Drawing.Point(49, 211)
        Me.lblValor.Name = "lblValor"
        Me.lblValor.Size = New System.Drawing.Size(104, 13)
        Me.lblValor.TabIndex = 8
        Me.lblValor.Text = "Valor da Compra"
        '
        'chkCopia10
        '
        Me.chkCopia10.AutoSize = True
        Me.chkCopia10.Checked = True
        Me.chkCopia10.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCopia10.Location = New System.Drawing.Point(159, 353)
        Me.chkCopia10.Name = "chkCopia10"
        Me.chkCopia10.Size = New System.Drawing.Size(65, 17)
        Me.chkCopia10.TabIndex = 12
        Me.chkCopia10.Text = "&Copia10"
        Me.chkCopia10.UseVisualStyleBackColor = True
        '
        'txtConsultaTotal
        '
        Me.txtConsultaTotal.BackColor = System.Drawing.SystemColors.Control
        Me.txtConsultaTotal.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConsultaTotal.Location = New System.Drawing.Point(159, 304)
        Me.txtConsultaTotal.Name = "txtConsultaTotal"
        Me.txtConsultaTotal.Size = New System.Drawing.Size(65, 21)
        Me.txtConsultaTotal.TabIndex = 8
        Me.txtConsultaTotal.Text = "0"
        '
        'lblConsultaTotal
        '
        Me.lblConsultaTotal.AutoSize = True
        Me.lblConsultaTotal.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConsultaTotal.Location = New System.Drawing.Point(51, 307)
        Me.lblConsultaTotal.Name = "lblConsultaTotal"
        Me.lblConsultaTotal.Size = New System.Drawing.Size(88, 13)
        Me.lblConsultaTotal.TabIndex = 15
        Me.lblConsultaTotal.Text = "Consulta Total"
        '
        'txtConsultaAno
        '
        Me.txtConsultaAno.BackColor = System.Drawing.SystemColors.Control
        Me.txtConsultaAno.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConsultaAno.Location = New System.Drawing.Point(159, 277)
        Me.txtConsultaAno.MaxLength = 2
        Me.txtConsultaAno.Name = "txtConsultaAno"
        Me.txtConsultaAno.Size = New System.Drawing.Size(65, 21)
        Me.txtConsultaAno.TabIndex = 7
        Me.txtConsultaAno.Text = "0"
        '
        'lblConsiltaAno
        '
        Me.lblConsiltaAno.AutoSize = True
        Me.lblConsiltaAno.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConsiltaAno.Location = New System.Drawing.Point(49, 280)
        Me.lblConsiltaAno.Name = "lblConsiltaAno"
        Me.lblConsiltaAno.Size = New System.Drawing.Size(92, 13)
        Me.lblConsiltaAno.TabIndex = 13
        Me.lblConsiltaAno.Text = "Consultas ANO"
        '
        'gbBarra
        '
        Me.gbBarra.Controls.Add(Me.cmdVoltar)
        Me.gbBarra.Controls.Add(Me.cmdGravar)
        Me.gbBarra.Location = New System.Drawing.Point(12, 417)
        Me.gbBarra.Name = "gbBarra"
        Me.gbBarra.Padding = New System.Windows.Forms.Padding(0)
        Me.gbBarra.Size = New System.Drawing.Size(719, 71)
        Me.gbBarra.TabIndex = 47
        Me.gbBarra.TabStop = False
        '
        'cmdVoltar
        '
        Me.cmdVoltar.BackColor = System.Drawing.Color.Gainsboro
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Image = CType(resources.GetObject("cmdVoltar.Image"), System.Drawing.Image)
        Me.cmdVoltar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVoltar.Location = New System.Drawing.Point(20, 13)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(134, 50)
        Me.cmdVoltar.TabIndex = 49
        Me.cmdVoltar.Text = "&Cancelar"
        Me.cmdVoltar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVoltar.UseVisualStyleBackColor = False
        '
        'cmdGravar
        '
        Me.cmdGravar.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.cmdGravar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGravar.Image = CType(resources.GetObject("cmdGravar.Image"), System.Drawing.Image)
        Me.cmdGravar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdGravar.Location = New System.Drawing.Point(340, 13)
        Me.cmdGravar.Name = "cmdGravar"
        Me.cmdGravar.Size = New System.Drawing.Size(163, 50)
        Me.cmdGravar.TabIndex = 42
        Me.cmdGravar.Text = "  &Gravar" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.cmdGravar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGravar.UseVisualStyleBackColor = False
        '
        'txtNome
        '
        Me.txtNome.BackColor = System.Drawing.SystemColors.Control
        Me.txtNome.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNome.Location = New System.Drawing.Point(246, 42)
        Me.txtNome.MaxLength = 30
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Size = New System.Drawing.Size(178, 21)
        Me.txtNome.TabIndex = 48
        Me.txtNome.Text = "???"
        '
        'txtMesesComprados
        '
        Me.txtMesesComprados.BackColor = System.Drawing.SystemColors.Control
        Me.txtMesesComprados.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMesesComprados.Location = New System.Drawing.Point(372, 235)
        Me.txtMesesComprados.MaxLength = 2
        Me.txtMesesComprados.Name = "txtMesesComprados"
        Me.txtMesesComprados.Size = New System.Drawing.Size(52, 21)
        Me.txtMesesComprados.TabIndex = 49
        Me.txtMesesComprados.Text = "1"
        '
        'lblQtdMeses
        '
        Me.lblQtdMeses.AutoSize = True
        Me.lblQtdMeses.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQtdMeses.Location = New System.Drawing.Point(254, 238)
        Me.lblQtdMeses.Name = "lblQtdMeses"
        Me.lblQtdMeses.Size = New System.Drawing.Size(112, 13)
        Me.lblQtdMeses.TabIndex = 50
        Me.lblQtdMeses.Text = "Meses Comprados"
        '
        'FrmVendas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(947, 500)
        Me.Controls.Add(Me.txtMesesComprados)
        Me.Controls.Add(Me.lblQtdMeses)
        Me.Controls.Add(Me.txtNome)
        Me.Controls.Add(Me.gbBarra)
        Me.Controls.Add(Me.txtConsultaTotal)
        Me.Controls.Add(Me.lblConsultaTotal)
        Me.Controls.Add(Me.txtConsultaAno)
        Me.Controls.Add(Me.lblConsiltaAno)
        Me.Controls.Add(Me.chkCopia10)
        Me.Controls.Add(Me.txtMesAno)
        Me.Controls.Add(Me.lblMesAno)
        Me.Controls.Add(Me.txtValor)
        Me.Controls.Add(Me.lblValor)
        Me.Controls.Add(Me.txtQtdFuncionarios)
        Me.Controls.Add(Me.lblQtdFuncionarios)
        Me.Controls.Add(Me.txtQtdEmpresas)
        Me.Controls.Add(Me.lblQtdEmpresas)
        Me.Controls.Add(Me.txtPedido)
        Me.Controls.Add(Me.lblPedido)
        Me.Controls.Add(Me.txtCodCliente)
        Me.Controls.Add(Me.lblCodCliente)
        Me.Name = "FrmVendas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Lannelor - Registro de Vendas"
        Me.gbBarra.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblCodCliente As System.Windows.Forms.Label
    Friend WithEvents txtCodCliente As System.Windows.Forms.TextBox
    Friend WithEvents txtPedido As System.Windows.Forms.TextBox
    Friend WithEvents lblPedido As System.Windows.Forms.Label
    Friend WithEvents txtQtdFuncionarios As System.Windows.Forms.TextBox
    Friend WithEvents lblQtdFuncionarios As System.Windows.Forms.Label
    Friend WithEvents txtQtdEmpresas As System.Windows.Forms.TextBox
    Friend WithEvents lblQtdEmpresas As System.Windows.Forms.Label
    Friend WithEvents txtMesAno As System.Windows.Forms.TextBox
    Friend WithEvents lblMesAno As System.Windows.Forms.Label
    Friend WithEvents txtValor As System.Windows.Forms.TextBox
    Friend WithEvents lblValor As System.Windows.Forms.Label
    Friend WithEvents chkCopia10 As System.Windows.Forms.CheckBox
    Friend WithEvents txtConsultaTotal As System.Windows.Forms.TextBox
    Friend WithEvents lblConsultaTotal As System.Windows.Forms.Label
    Friend WithEvents txtConsultaAno As System.Windows.Forms.TextBox
    Friend WithEvents lblConsiltaAno As System.Windows.Forms.Label
    Friend WithEvents gbBarra As System.Windows.Forms.GroupBox
    Friend WithEvents cmdVoltar As System.Windows.Forms.Button
    Friend WithEvents cmdGravar As System.Windows.Forms.Button
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents txtMesesComprados As System.Windows.Forms.TextBox
    Friend WithEvents lblQtdMeses As System.Windows.Forms.Label
End Class
