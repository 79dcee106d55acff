<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPensaoDEP
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	Private components As System.ComponentModel.IContainer
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmPensaoDEP))
		Me.lblREG2 = New System.Windows.Forms.Label()
		Me.lblREG1 = New System.Windows.Forms.Label()
		Me.lblPensionista2 = New System.Windows.Forms.Label()
		Me.lblPensionista1 = New System.Windows.Forms.Label()
		Me.ListDEP = New System.Windows.Forms.ListBox()
		Me.lblListDEP = New System.Windows.Forms.Label()
		Me.lblData = New System.Windows.Forms.Label()
		Me.txtData = New System.Windows.Forms.TextBox()
		Me.gbBarra = New System.Windows.Forms.GroupBox()
		Me.cmdImprimir = New System.Windows.Forms.Button()
		Me.cmdVoltarcomTeste = New System.Windows.Forms.Button()
		Me.cmdVoltar = New System.Windows.Forms.Button()
		Me.cmdGravar = New System.Windows.Forms.Button()
		Me.gbForm = New System.Windows.Forms.GroupBox()
		Me.gbBarra.SuspendLayout()
		Me.gbForm.SuspendLayout()
		Me.SuspendLayout()
		'
		'lblREG2
		'
		Me.lblREG2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.lblREG2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblREG2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblREG2.Location = New System.Drawing.Point(24, 49)
		Me.lblREG2.Name = "lblREG2"
		Me.lblREG2.Size = New System.Drawing.Size(432, 16)
		Me.lblREG2.TabIndex = 11
		Me.lblREG2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'lblREG1
		'
		Me.lblREG1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblREG1.Location = New System.Drawing.Point(24, 29)
		Me.lblREG1.Name = "lblREG1"
		Me.lblREG1.Size = New System.Drawing.Size(368, 16)
		Me.lblREG1.TabIndex = 10
		Me.lblREG1.Text = "Funcionário"
		Me.lblREG1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'lblPensionista2
		'
		Me.lblPensionista2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.lblPensionista2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblPensionista2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPensionista2.Location = New System.Drawing.Point(24, 105)
		Me.lblPensionista2.Name = "lblPensionista2"
		Me.lblPensionista2.Size = New System.Drawing.Size(432, 16)
		Me.lblPensionista2.TabIndex = 13
		Me.lblPensionista2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'lblPensionista1
		'
		Me.lblPensionista1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPensionista1.Location = New System.Drawing.Point(24, 85)
		Me.lblPensionista1.Name = "lblPensionista1"
		Me.lblPensionista1.Size = New System.Drawing.Size(368, 16)
		Me.lblPensionista1.TabIndex = 12
		Me.lblPensionista1.Text = "Pensionista"
		Me.lblPensionista1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'ListDEP
		'
		Me.ListDEP.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.ListDEP.Location = New System.Drawing.Point(480, 49)
		Me.ListDEP.Name = "ListDEP"
		Me.ListDEP.Size = New System.Drawing.Size(360, 69)
		Me.ListDEP.TabIndex = 14
		'
		'lblListDEP
		'
		Me.lblListDEP.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblListDEP.Location = New System.Drawing.Point(480, 29)
		Me.lblListDEP.Name = "lblListDEP"
		Me.lblListDEP.Size = New System.Drawing.Size(256, 16)
		Me.lblListDEP.TabIndex = 15
		Me.lblListDEP.Text = "Dependentes para Vincular"
		Me.lblListDEP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'lblData
		'
		Me.lblData.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblData.Location = New System.Drawing.Point(24, 149)
		Me.lblData.Name = "lblData"
		Me.lblData.Size = New System.Drawing.Size(135, 16)
		Me.lblData.TabIndex = 16
		Me.lblData.Text = "Data da Transferencia"
		Me.lblData.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'txtData
		'
		Me.txtData.BackColor = System.Drawing.SystemColors.Control
		Me.txtData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtData.Location = New System.Drawing.Point(24, 169)
		Me.txtData.MaxLength = 8
		Me.txtData.Name = "txtData"
		Me.txtData.Size = New System.Drawing.Size(135, 20)
		Me.txtData.TabIndex = 17
		Me.txtData.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'gbBarra
		'
		Me.gbBarra.Controls.Add(Me.cmdImprimir)
		Me.gbBarra.Controls.Add(Me.cmdVoltarcomTeste)
		Me.gbBarra.Controls.Add(Me.cmdVoltar)
		Me.gbBarra.Controls.Add(Me.cmdGravar)
		Me.gbBarra.Location = New System.Drawing.Point(12, 444)
		Me.gbBarra.Name = "gbBarra"
		Me.gbBarra.Padding = New System.Windows.Forms.Padding(0)
		Me.gbBarra.Size = New System.Drawing.Size(984, 56)
		Me.gbBarra.TabIndex = 53
		Me.gbBarra.TabStop = False
		'
		'cmdImprimir
		'
		Me.cmdImprimir.BackColor = System.Drawing.Color.White
		Me.cmdImprimir.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdImprimir.Image = CType(resources.GetObject("cmdImprimir.Image"), System.Drawing.Image)
		Me.cmdImprimir.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.cmdImprimir.Location = New System.Drawing.Point(650, 12)
		Me.cmdImprimir.Name = "cmdImprimir"
		Me.cmdImprimir.Size = New System.Drawing.Size(120, 40)
		Me.cmdImprimir.TabIndex = 47
		Me.cmdImprimir.Text = "&Imprimir"
		Me.cmdImprimir.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.cmdImprimir.UseVisualStyleBackColor = False
		'
		'cmdVoltarcomTeste
		'
		Me.cmdVoltarcomTeste.BackColor = System.Drawing.SystemColors.Control
		Me.cmdVoltarcomTeste.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdVoltarcomTeste.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.cmdVoltarcomTeste.Location = New System.Drawing.Point(202, 12)
		Me.cmdVoltarcomTeste.Name = "cmdVoltarcomTeste"
		Me.cmdVoltarcomTeste.Size = New System.Drawing.Size(120, 40)
		Me.cmdVoltarcomTeste.TabIndex = 46
		Me.cmdVoltarcomTeste.Text = "   &Voltar" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
		Me.cmdVoltarcomTeste.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdVoltarcomTeste.UseVisualStyleBackColor = False
		Me.cmdVoltarcomTeste.Visible = False
		'
		'cmdVoltar
		'
		Me.cmdVoltar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdVoltar.Image = CType(resources.GetObject("cmdVoltar.Image"), System.Drawing.Image)
		Me.cmdVoltar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.cmdVoltar.Location = New System.Drawing.Point(23, 12)
		Me.cmdVoltar.Name = "cmdVoltar"
		Me.cmdVoltar.Size = New System.Drawing.Size(120, 40)
		Me.cmdVoltar.TabIndex = 45
		Me.cmdVoltar.Text = "&Cancelar"
		Me.cmdVoltar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.cmdVoltar.UseVisualStyleBackColor = False
		'
		'cmdGravar
		'
		Me.cmdGravar.BackColor = System.Drawing.SystemColors.Control
		Me.cmdGravar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdGravar.Image = CType(resources.GetObject("cmdGravar.Image"), System.Drawing.Image)
		Me.cmdGravar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.cmdGravar.Location = New System.Drawing.Point(417, 12)
		Me.cmdGravar.Name = "cmdGravar"
		Me.cmdGravar.Size = New System.Drawing.Size(120, 40)
		Me.cmdGravar.TabIndex = 42
		Me.cmdGravar.Text = "   &Salvar"
		Me.cmdGravar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.cmdGravar.UseVisualStyleBackColor = False
		'
		'gbForm
		'
		Me.gbForm.Controls.Add(Me.lblREG1)
		Me.gbForm.Controls.Add(Me.lblREG2)
		Me.gbForm.Controls.Add(Me.txtData)
		Me.gbForm.Controls.Add(Me.lblPensionista1)
		Me.gbForm.Controls.Add(Me.lblData)
		Me.gbForm.Controls.Add(Me.lblPensionista2)
		Me.gbForm.Controls.Add(Me.lblListDEP)
		Me.gbForm.Controls.Add(Me.ListDEP)
		Me.gbForm.Location = New System.Drawing.Point(77, 79)
		Me.gbForm.Name = "gbForm"
		Me.gbForm.Size = New System.Drawing.Size(870, 231)
		Me.gbForm.TabIndex = 54
		Me.gbForm.TabStop = False
		'
		'FrmPensaoDEP
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(1076, 521)
		Me.ControlBox = False
		Me.Controls.Add(Me.gbForm)
		Me.Controls.Add(Me.gbBarra)
		Me.Location = New System.Drawing.Point(100, 0)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "FrmPensaoDEP"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Lannelor:  Dependentes -->> Pensionistas"
		Me.gbBarra.ResumeLayout(False)
		Me.gbForm.ResumeLayout(False)
		Me.gbForm.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents lblREG2 As System.Windows.Forms.Label
	Friend WithEvents lblREG1 As System.Windows.Forms.Label
	Friend WithEvents lblPensionista2 As System.Windows.Forms.Label
	Friend WithEvents lblPensionista1 As System.Windows.Forms.Label
	Friend WithEvents ListDEP As System.Windows.Forms.ListBox
	Friend WithEvents lblListDEP As System.Windows.Forms.Label
	Friend WithEvents lblData As System.Windows.Forms.Label
	Friend WithEvents txtData As System.Windows.Forms.TextBox
    Friend WithEvents gbBarra As System.Windows.Forms.GroupBox
    Friend WithEvents cmdImprimir As System.Windows.Forms.Button
    Friend WithEvents cmdVoltarcomTeste As System.Windows.Forms.Button
    Friend WithEvents cmdVoltar As System.Windows.Forms.Button
    Friend WithEvents gbForm As System.Windows.Forms.GroupBox
    Friend WithEvents cmdGravar As System.Windows.Forms.Button
#End Region
End Class
