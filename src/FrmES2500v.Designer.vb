<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmES2500v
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
		Me.cmdVoltar = New System.Windows.Forms.Button()
		Me.txtMesAno = New System.Windows.Forms.TextBox()
		Me.lblMesAno = New System.Windows.Forms.Label()
		Me.txtValorBaseINSS = New System.Windows.Forms.TextBox()
		Me.lblValorBaseINSS = New System.Windows.Forms.Label()
		Me.txtValorBaseINSS13 = New System.Windows.Forms.TextBox()
		Me.lblValorBaseINSS13 = New System.Windows.Forms.Label()
		Me.txtValorBaseIRRF13 = New System.Windows.Forms.TextBox()
		Me.lblValorBaseIRRF13 = New System.Windows.Forms.Label()
		Me.txtValorBaseIRRF = New System.Windows.Forms.TextBox()
		Me.lblValorBaseIRRF = New System.Windows.Forms.Label()
		Me.gbFGTS_Especial = New System.Windows.Forms.GroupBox()
		Me.txtValorBaseFGTS13_DIF = New System.Windows.Forms.TextBox()
		Me.lblValorBaseFGTS_DIF = New System.Windows.Forms.Label()
		Me.chkJaPago = New System.Windows.Forms.CheckBox()
		Me.txtValorBaseFGTS_DIF = New System.Windows.Forms.TextBox()
		Me.lblValorBaseFGTS13_DIF = New System.Windows.Forms.Label()
		Me.cmdIncluir = New System.Windows.Forms.Button()
		Me.ListValores = New System.Windows.Forms.ListBox()
		Me.cmdLimpaTudo = New System.Windows.Forms.Button()
		Me.gbINSS = New System.Windows.Forms.GroupBox()
		Me.cmdTabela29 = New System.Windows.Forms.Button()
		Me.lblCodigoRecINSS = New System.Windows.Forms.Label()
		Me.gbIRRF = New System.Windows.Forms.GroupBox()
		Me.lblCodigoRecIRRF = New System.Windows.Forms.Label()
		Me.cmdTabela29_IRRF = New System.Windows.Forms.Button()
		Me.gbFGTS_Especial.SuspendLayout
		Me.gbINSS.SuspendLayout
		Me.gbIRRF.SuspendLayout
		Me.SuspendLayout
		'
		'cmdVoltar
		'
		Me.cmdVoltar.Location = New System.Drawing.Point(13, 562)
		Me.cmdVoltar.Name = "cmdVoltar"
		Me.cmdVoltar.Size = New System.Drawing.Size(147, 44)
		Me.cmdVoltar.TabIndex = 0
		Me.cmdVoltar.Text = "&Voltar Tela Anterior"
		Me.cmdVoltar.UseVisualStyleBackColor = true
		'
		'txtMesAno
		'
		Me.txtMesAno.BackColor = System.Drawing.Color.Gainsboro
		Me.txtMesAno.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.txtMesAno.Location = New System.Drawing.Point(13, 39)
		Me.txtMesAno.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.txtMesAno.MaxLength = 10
		Me.txtMesAno.Name = "txtMesAno"
		Me.txtMesAno.Size = New System.Drawing.Size(139, 21)
		Me.txtMesAno.TabIndex = 55
		Me.txtMesAno.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'lblMesAno
		'
		Me.lblMesAno.AutoSize = true
		Me.lblMesAno.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.lblMesAno.Location = New System.Drawing.Point(13, 23)
		Me.lblMesAno.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblMesAno.Name = "lblMesAno"
		Me.lblMesAno.Size = New System.Drawing.Size(139, 13)
		Me.lblMesAno.TabIndex = 54
		Me.lblMesAno.Text = "Mes/Ano de Referência"
		'
		'txtValorBaseINSS
		'
		Me.txtValorBaseINSS.BackColor = System.Drawing.Color.Gainsboro
		Me.txtValorBaseINSS.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.txtValorBaseINSS.Location = New System.Drawing.Point(10, 44)
		Me.txtValorBaseINSS.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.txtValorBaseINSS.MaxLength = 10
		Me.txtValorBaseINSS.Name = "txtValorBaseINSS"
		Me.txtValorBaseINSS.Size = New System.Drawing.Size(116, 21)
		Me.txtValorBaseINSS.TabIndex = 60
		Me.txtValorBaseINSS.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'lblValorBaseINSS
		'
		Me.lblValorBaseINSS.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.lblValorBaseINSS.Location = New System.Drawing.Point(10, 28)
		Me.lblValorBaseINSS.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblValorBaseINSS.Name = "lblValorBaseINSS"
		Me.lblValorBaseINSS.Size = New System.Drawing.Size(117, 13)
		Me.lblValorBaseINSS.TabIndex = 59
		Me.lblValorBaseINSS.Text = "Valor Base INSS"
		Me.lblValorBaseINSS.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'txtValorBaseINSS13
		'
		Me.txtValorBaseINSS13.BackColor = System.Drawing.Color.Gainsboro
		Me.txtValorBaseINSS13.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.txtValorBaseINSS13.Location = New System.Drawing.Point(147, 44)
		Me.txtValorBaseINSS13.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.txtValorBaseINSS13.MaxLength = 10
		Me.txtValorBaseINSS13.Name = "txtValorBaseINSS13"
		Me.txtValorBaseINSS13.Size = New System.Drawing.Size(116, 21)
		Me.txtValorBaseINSS13.TabIndex = 62
		Me.txtValorBaseINSS13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'lblValorBaseINSS13
		'
		Me.lblValorBaseINSS13.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.lblValorBaseINSS13.Location = New System.Drawing.Point(147, 28)
		Me.lblValorBaseINSS13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblValorBaseINSS13.Name = "lblValorBaseINSS13"
		Me.lblValorBaseINSS13.Size = New System.Drawing.Size(117, 13)
		Me.lblValorBaseINSS13.TabIndex = 61
		Me.lblValorBaseINSS13.Text = "Valor Base INSS13"
		Me.lblValorBaseINSS13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'txtValorBaseIRRF13
		'
		Me.txtValorBaseIRRF13.BackColor = System.Drawing.Color.Gainsboro
		Me.txtValorBaseIRRF13.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.txtValorBaseIRRF13.Location = New System.Drawing.Point(147, 46)
		Me.txtValorBaseIRRF13.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.txtValorBaseIRRF13.MaxLength = 10
		Me.txtValorBaseIRRF13.Name = "txtValorBaseIRRF13"
		Me.txtValorBaseIRRF13.Size = New System.Drawing.Size(116, 21)
		Me.txtValorBaseIRRF13.TabIndex = 66
		Me.txtValorBaseIRRF13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'lblValorBaseIRRF13
		'
		Me.lblValorBaseIRRF13.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.lblValorBaseIRRF13.Location = New System.Drawing.Point(140, 30)
		Me.lblValorBaseIRRF13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblValorBaseIRRF13.Name = "lblValorBaseIRRF13"
		Me.lblValorBaseIRRF13.Size = New System.Drawing.Size(117, 13)
		Me.lblValorBaseIRRF13.TabIndex = 65
		Me.lblValorBaseIRRF13.Text = "Valor Base IRRF13"
		Me.lblValorBaseIRRF13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'txtValorBaseIRRF
		'
		Me.txtValorBaseIRRF.BackColor = System.Drawing.Color.Gainsboro
		Me.txtValorBaseIRRF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.txtValorBaseIRRF.Location = New System.Drawing.Point(10, 46)
		Me.txtValorBaseIRRF.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.txtValorBaseIRRF.MaxLength = 10
		Me.txtValorBaseIRRF.Name = "txtValorBaseIRRF"
		Me.txtValorBaseIRRF.Size = New System.Drawing.Size(116, 21)
		Me.txtValorBaseIRRF.TabIndex = 64
		Me.txtValorBaseIRRF.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'lblValorBaseIRRF
		'
		Me.lblValorBaseIRRF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.lblValorBaseIRRF.Location = New System.Drawing.Point(3, 30)
		Me.lblValorBaseIRRF.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblValorBaseIRRF.Name = "lblValorBaseIRRF"
		Me.lblValorBaseIRRF.Size = New System.Drawing.Size(117, 13)
		Me.lblValorBaseIRRF.TabIndex = 63
		Me.lblValorBaseIRRF.Text = "Valor Base IRRF"
		Me.lblValorBaseIRRF.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'gbFGTS_Especial
		'
		Me.gbFGTS_Especial.Controls.Add(Me.txtValorBaseFGTS13_DIF)
		Me.gbFGTS_Especial.Controls.Add(Me.lblValorBaseFGTS_DIF)
		Me.gbFGTS_Especial.Controls.Add(Me.chkJaPago)
		Me.gbFGTS_Especial.Controls.Add(Me.txtValorBaseFGTS_DIF)
		Me.gbFGTS_Especial.Controls.Add(Me.lblValorBaseFGTS13_DIF)
		Me.gbFGTS_Especial.Location = New System.Drawing.Point(16, 646)
		Me.gbFGTS_Especial.Name = "gbFGTS_Especial"
		Me.gbFGTS_Especial.Size = New System.Drawing.Size(279, 128)
		Me.gbFGTS_Especial.TabIndex = 69
		Me.gbFGTS_Especial.TabStop = false
		Me.gbFGTS_Especial.Text = "FGTS - Valores Diferentes"
		Me.gbFGTS_Especial.Visible = false
		'
		'txtValorBaseFGTS13_DIF
		'
		Me.txtValorBaseFGTS13_DIF.BackColor = System.Drawing.Color.Gainsboro
		Me.txtValorBaseFGTS13_DIF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.txtValorBaseFGTS13_DIF.Location = New System.Drawing.Point(122, 41)
		Me.txtValorBaseFGTS13_DIF.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.txtValorBaseFGTS13_DIF.MaxLength = 10
		Me.txtValorBaseFGTS13_DIF.Name = "txtValorBaseFGTS13_DIF"
		Me.txtValorBaseFGTS13_DIF.Size = New System.Drawing.Size(89, 21)
		Me.txtValorBaseFGTS13_DIF.TabIndex = 73
		Me.txtValorBaseFGTS13_DIF.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'lblValorBaseFGTS_DIF
		'
		Me.lblValorBaseFGTS_DIF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.lblValorBaseFGTS_DIF.Location = New System.Drawing.Point(-4, 27)
		Me.lblValorBaseFGTS_DIF.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblValorBaseFGTS_DIF.Name = "lblValorBaseFGTS_DIF"
		Me.lblValorBaseFGTS_DIF.Size = New System.Drawing.Size(117, 13)
		Me.lblValorBaseFGTS_DIF.TabIndex = 70
		Me.lblValorBaseFGTS_DIF.Text = "Valor Base FGTS"
		Me.lblValorBaseFGTS_DIF.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'chkJaPago
		'
		Me.chkJaPago.AutoSize = true
		Me.chkJaPago.Location = New System.Drawing.Point(12, 83)
		Me.chkJaPago.Name = "chkJaPago"
		Me.chkJaPago.Size = New System.Drawing.Size(250, 17)
		Me.chkJaPago.TabIndex = 67
		Me.chkJaPago.Text = "FGTS pago difetamente ao Trabalhador"
		Me.chkJaPago.UseVisualStyleBackColor = true
		'
		'txtValorBaseFGTS_DIF
		'
		Me.txtValorBaseFGTS_DIF.BackColor = System.Drawing.Color.Gainsboro
		Me.txtValorBaseFGTS_DIF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.txtValorBaseFGTS_DIF.Location = New System.Drawing.Point(9, 43)
		Me.txtValorBaseFGTS_DIF.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.txtValorBaseFGTS_DIF.MaxLength = 10
		Me.txtValorBaseFGTS_DIF.Name = "txtValorBaseFGTS_DIF"
		Me.txtValorBaseFGTS_DIF.Size = New System.Drawing.Size(105, 21)
		Me.txtValorBaseFGTS_DIF.TabIndex = 71
		Me.txtValorBaseFGTS_DIF.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'lblValorBaseFGTS13_DIF
		'
		Me.lblValorBaseFGTS13_DIF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.lblValorBaseFGTS13_DIF.Location = New System.Drawing.Point(146, 27)
		Me.lblValorBaseFGTS13_DIF.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblValorBaseFGTS13_DIF.Name = "lblValorBaseFGTS13_DIF"
		Me.lblValorBaseFGTS13_DIF.Size = New System.Drawing.Size(117, 13)
		Me.lblValorBaseFGTS13_DIF.TabIndex = 72
		Me.lblValorBaseFGTS13_DIF.Text = "Valor Base FGTS13"
		Me.lblValorBaseFGTS13_DIF.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'cmdIncluir
		'
		Me.cmdIncluir.BackColor = System.Drawing.Color.White
		Me.cmdIncluir.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.cmdIncluir.ForeColor = System.Drawing.Color.Red
		Me.cmdIncluir.Location = New System.Drawing.Point(678, 327)
		Me.cmdIncluir.Name = "cmdIncluir"
		Me.cmdIncluir.Size = New System.Drawing.Size(308, 26)
		Me.cmdIncluir.TabIndex = 71
		Me.cmdIncluir.Text = "&Incluir Valores deste Mês na Lista Abaixo"
		Me.cmdIncluir.UseVisualStyleBackColor = false
		'
		'ListValores
		'
		Me.ListValores.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.ListValores.FormattingEnabled = true
		Me.ListValores.ItemHeight = 14
		Me.ListValores.Location = New System.Drawing.Point(14, 368)
		Me.ListValores.Name = "ListValores"
		Me.ListValores.Size = New System.Drawing.Size(1029, 172)
		Me.ListValores.TabIndex = 72
		'
		'cmdLimpaTudo
		'
		Me.cmdLimpaTudo.Location = New System.Drawing.Point(905, 575)
		Me.cmdLimpaTudo.Name = "cmdLimpaTudo"
		Me.cmdLimpaTudo.Size = New System.Drawing.Size(138, 31)
		Me.cmdLimpaTudo.TabIndex = 73
		Me.cmdLimpaTudo.Text = "Limpar Lista Acima"
		Me.cmdLimpaTudo.UseVisualStyleBackColor = true
		'
		'gbINSS
		'
		Me.gbINSS.Controls.Add(Me.txtValorBaseINSS13)
		Me.gbINSS.Controls.Add(Me.lblValorBaseINSS)
		Me.gbINSS.Controls.Add(Me.txtValorBaseINSS)
		Me.gbINSS.Controls.Add(Me.lblValorBaseINSS13)
		Me.gbINSS.Location = New System.Drawing.Point(12, 73)
		Me.gbINSS.Name = "gbINSS"
		Me.gbINSS.Size = New System.Drawing.Size(273, 89)
		Me.gbINSS.TabIndex = 74
		Me.gbINSS.TabStop = false
		Me.gbINSS.Text = "Valores INSS desse Mes/Ano Referencia"
		'
		'cmdTabela29
		'
		Me.cmdTabela29.Location = New System.Drawing.Point(311, 73)
		Me.cmdTabela29.Name = "cmdTabela29"
		Me.cmdTabela29.Size = New System.Drawing.Size(270, 23)
		Me.cmdTabela29.TabIndex = 76
		Me.cmdTabela29.Text = "Alterar Codigo da Contribuição Patronal"
		Me.cmdTabela29.UseVisualStyleBackColor = true
		'
		'lblCodigoRecINSS
		'
		Me.lblCodigoRecINSS.AutoSize = true
		Me.lblCodigoRecINSS.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(192,Byte),Integer))
		Me.lblCodigoRecINSS.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblCodigoRecINSS.Location = New System.Drawing.Point(315, 99)
		Me.lblCodigoRecINSS.Name = "lblCodigoRecINSS"
		Me.lblCodigoRecINSS.Size = New System.Drawing.Size(650, 15)
		Me.lblCodigoRecINSS.TabIndex = 77
		Me.lblCodigoRecINSS.Text = "113851 - CP patronal a cargo da empresa sobre a remuneração do segurado empregado"& _ 
    " ou trabalhador avulso"
		'
		'gbIRRF
		'
		Me.gbIRRF.Controls.Add(Me.txtValorBaseIRRF13)
		Me.gbIRRF.Controls.Add(Me.lblValorBaseIRRF13)
		Me.gbIRRF.Controls.Add(Me.txtValorBaseIRRF)
		Me.gbIRRF.Controls.Add(Me.lblValorBaseIRRF)
		Me.gbIRRF.Location = New System.Drawing.Point(12, 194)
		Me.gbIRRF.Name = "gbIRRF"
		Me.gbIRRF.Size = New System.Drawing.Size(273, 89)
		Me.gbIRRF.TabIndex = 78
		Me.gbIRRF.TabStop = false
		Me.gbIRRF.Text = "Valores IRRF desse Mes/Ano Referencia"
		'
		'lblCodigoRecIRRF
		'
		Me.lblCodigoRecIRRF.AutoSize = true
		Me.lblCodigoRecIRRF.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(192,Byte),Integer))
		Me.lblCodigoRecIRRF.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblCodigoRecIRRF.Location = New System.Drawing.Point(315, 220)
		Me.lblCodigoRecIRRF.Name = "lblCodigoRecIRRF"
		Me.lblCodigoRecIRRF.Size = New System.Drawing.Size(156, 15)
		Me.lblCodigoRecIRRF.TabIndex = 80
		Me.lblCodigoRecIRRF.Text = "Código Contribuicão IRRF"
		'
		'cmdTabela29_IRRF
		'
		Me.cmdTabela29_IRRF.Location = New System.Drawing.Point(311, 194)
		Me.cmdTabela29_IRRF.Name = "cmdTabela29_IRRF"
		Me.cmdTabela29_IRRF.Size = New System.Drawing.Size(270, 23)
		Me.cmdTabela29_IRRF.TabIndex = 79
		Me.cmdTabela29_IRRF.Text = "Alterar Codigo da Contribuição IRRF"
		Me.cmdTabela29_IRRF.UseVisualStyleBackColor = true
		'
		'FrmES2500v
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7!, 13!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(1185, 677)
		Me.ControlBox = false
		Me.Controls.Add(Me.lblCodigoRecIRRF)
		Me.Controls.Add(Me.cmdTabela29_IRRF)
		Me.Controls.Add(Me.gbIRRF)
		Me.Controls.Add(Me.lblCodigoRecINSS)
		Me.Controls.Add(Me.cmdTabela29)
		Me.Controls.Add(Me.gbINSS)
		Me.Controls.Add(Me.cmdLimpaTudo)
		Me.Controls.Add(Me.ListValores)
		Me.Controls.Add(Me.cmdIncluir)
		Me.Controls.Add(Me.gbFGTS_Especial)
		Me.Controls.Add(Me.txtMesAno)
		Me.Controls.Add(Me.lblMesAno)
		Me.Controls.Add(Me.cmdVoltar)
		Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.Location = New System.Drawing.Point(100, 0)
		Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.Name = "FrmES2500v"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Lannelor - Processos Trabalhistas - eSocial s2500 - Informação dos PAGAMENTOS Mê"& _ 
    "s a Mês"
		Me.gbFGTS_Especial.ResumeLayout(false)
		Me.gbFGTS_Especial.PerformLayout
		Me.gbINSS.ResumeLayout(false)
		Me.gbINSS.PerformLayout
		Me.gbIRRF.ResumeLayout(false)
		Me.gbIRRF.PerformLayout
		Me.ResumeLayout(false)
		Me.PerformLayout

End Sub
    Friend WithEvents cmdVoltar As System.Windows.Forms.Button
    Friend WithEvents txtMesAno As System.Windows.Forms.TextBox
    Friend WithEvents lblMesAno As System.Windows.Forms.Label
    Friend WithEvents txtValorBaseINSS As System.Windows.Forms.TextBox
    Friend WithEvents lblValorBaseINSS As System.Windows.Forms.Label
    Friend WithEvents txtValorBaseINSS13 As System.Windows.Forms.TextBox
    Friend WithEvents lblValorBaseINSS13 As System.Windows.Forms.Label
    Friend WithEvents txtValorBaseIRRF13 As System.Windows.Forms.TextBox
    Friend WithEvents lblValorBaseIRRF13 As System.Windows.Forms.Label
    Friend WithEvents txtValorBaseIRRF As System.Windows.Forms.TextBox
    Friend WithEvents lblValorBaseIRRF As System.Windows.Forms.Label
    Friend WithEvents gbFGTS_Especial As System.Windows.Forms.GroupBox
    Friend WithEvents txtValorBaseFGTS13_DIF As System.Windows.Forms.TextBox
    Friend WithEvents lblValorBaseFGTS_DIF As System.Windows.Forms.Label
    Friend WithEvents chkJaPago As System.Windows.Forms.CheckBox
    Friend WithEvents txtValorBaseFGTS_DIF As System.Windows.Forms.TextBox
    Friend WithEvents lblValorBaseFGTS13_DIF As System.Windows.Forms.Label
    Friend WithEvents cmdIncluir As System.Windows.Forms.Button
    Friend WithEvents ListValores As System.Windows.Forms.ListBox
    Friend WithEvents cmdLimpaTudo As System.Windows.Forms.Button
    Friend WithEvents gbINSS As System.Windows.Forms.GroupBox
    Friend WithEvents cmdTabela29 As System.Windows.Forms.Button
    Friend WithEvents lblCodigoRecINSS As System.Windows.Forms.Label
    Friend WithEvents gbIRRF As System.Windows.Forms.GroupBox
    Friend WithEvents lblCodigoRecIRRF As System.Windows.Forms.Label
    Friend WithEvents cmdTabela29_IRRF As System.Windows.Forms.Button
End Class
