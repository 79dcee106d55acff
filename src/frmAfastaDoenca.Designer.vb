<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAfastaDoenca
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmAfastaDoenca))
        Me.gbDataHora = New System.Windows.Forms.GroupBox()
        Me.lblDataAfasta = New System.Windows.Forms.Label()
        Me.lblMotivo = New System.Windows.Forms.Label()
        Me.ListTransito = New System.Windows.Forms.CheckedListBox()
        Me.lblObservacao = New System.Windows.Forms.Label()
        Me.txtObservacao = New System.Windows.Forms.TextBox()
        Me.gbDias_CID = New System.Windows.Forms.GroupBox()
        Me.txtDiasAfastado = New System.Windows.Forms.TextBox()
        Me.txtCodigo_CID = New System.Windows.Forms.TextBox()
        Me.lblCodigo_CID = New System.Windows.Forms.Label()
        Me.lblAtestado_DiasTratamento = New System.Windows.Forms.Label()
        Me.gbMedico = New System.Windows.Forms.GroupBox()
        Me.txtMedico_CRM_UF = New System.Windows.Forms.TextBox()
        Me.lblMedico_CRM_UF = New System.Windows.Forms.Label()
        Me.txtMedico_CRM_Numero = New System.Windows.Forms.TextBox()
        Me.lblMedico_CRM_Numero = New System.Windows.Forms.Label()
        Me.txtMedico_Nome = New System.Windows.Forms.TextBox()
        Me.lblMedico_Nome = New System.Windows.Forms.Label()
        Me.gbMotivo = New System.Windows.Forms.GroupBox()
        Me.gbSindicato = New System.Windows.Forms.GroupBox()
        Me.chkSindicatoOnus = New System.Windows.Forms.CheckBox()
        Me.txtSindicato_CNPJ = New System.Windows.Forms.TextBox()
        Me.lblSindicato_CNPJ = New System.Windows.Forms.Label()
        Me.gbTomador = New System.Windows.Forms.GroupBox()
        Me.chkTomadorOnus = New System.Windows.Forms.CheckBox()
        Me.txtTomador_CNPJ = New System.Windows.Forms.TextBox()
        Me.lblTomador_CNPJ = New System.Windows.Forms.Label()
        Me.gbTransito = New System.Windows.Forms.GroupBox()
        Me.gbBarra = New System.Windows.Forms.GroupBox()
        Me.cmdVoltarcomTeste = New System.Windows.Forms.Button()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.gbDataHora.SuspendLayout()
        Me.gbDias_CID.SuspendLayout()
        Me.gbMedico.SuspendLayout()
        Me.gbMotivo.SuspendLayout()
        Me.gbSindicato.SuspendLayout()
        Me.gbTomador.SuspendLayout()
        Me.gbTransito.SuspendLayout()
        Me.gbBarra.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbDataHora
        '
        Me.gbDataHora.Controls.Add(Me.lblDataAfasta)
        Me.gbDataHora.Location = New System.Drawing.Point(12, 21)
        Me.gbDataHora.Name = "gbDataHora"
        Me.gbDataHora.Size = New System.Drawing.Size(145, 100)
        Me.gbDataHora.TabIndex = 1
        Me.gbDataHora.TabStop = False
        Me.gbDataHora.Text = "Data do Afastamento"
        '
        'lblDataAfasta
        '
        Me.lblDataAfasta.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblDataAfasta.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDataAfasta.Location = New System.Drawing.Point(22, 36)
        Me.lblDataAfasta.Name = "lblDataAfasta"
        Me.lblDataAfasta.Size = New System.Drawing.Size(101, 21)
        Me.lblDataAfasta.TabIndex = 1
        Me.lblDataAfasta.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMotivo
        '
        Me.lblMotivo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMotivo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMotivo.Location = New System.Drawing.Point(18, 38)
        Me.lblMotivo.Name = "lblMotivo"
        Me.lblMotivo.Size = New System.Drawing.Size(642, 16)
        Me.lblMotivo.TabIndex = 10
        Me.lblMotivo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ListTransito
        '
        Me.ListTransito.BackColor = System.Drawing.SystemColors.Control
        Me.ListTransito.CheckOnClick = True
        Me.ListTransito.FormattingEnabled = True
        Me.ListTransito.Location = New System.Drawing.Point(13, 20)
        Me.ListTransito.Name = "ListTransito"
        Me.ListTransito.Size = New System.Drawing.Size(124, 68)
        Me.ListTransito.TabIndex = 2
        '
        'lblObservacao
        '
        Me.lblObservacao.Location = New System.Drawing.Point(16, 172)
        Me.lblObservacao.Name = "lblObservacao"
        Me.lblObservacao.Size = New System.Drawing.Size(92, 17)
        Me.lblObservacao.TabIndex = 159
        Me.lblObservacao.Text = "Observações:"
        Me.lblObservacao.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtObservacao
        '
        Me.txtObservacao.BackColor = System.Drawing.SystemColors.MenuBar
        Me.txtObservacao.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtObservacao.Location = New System.Drawing.Point(114, 171)
        Me.txtObservacao.MaxLength = 200
        Me.txtObservacao.Name = "txtObservacao"
        Me.txtObservacao.Size = New System.Drawing.Size(882, 21)
        Me.txtObservacao.TabIndex = 1
        '
        'gbDias_CID
        '
        Me.gbDias_CID.Controls.Add(Me.txtDiasAfastado)
        Me.gbDias_CID.Controls.Add(Me.txtCodigo_CID)
        Me.gbDias_CID.Controls.Add(Me.lblCodigo_CID)
        Me.gbDias_CID.Controls.Add(Me.lblAtestado_DiasTratamento)
        Me.gbDias_CID.Location = New System.Drawing.Point(19, 246)
        Me.gbDias_CID.Name = "gbDias_CID"
        Me.gbDias_CID.Size = New System.Drawing.Size(176, 89)
        Me.gbDias_CID.TabIndex = 161
        Me.gbDias_CID.TabStop = False
        Me.gbDias_CID.Text = "Dias Afastado / CID"
        '
        'txtDiasAfastado
        '
        Me.txtDiasAfastado.BackColor = System.Drawing.SystemColors.Control
        Me.txtDiasAfastado.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDiasAfastado.Location = New System.Drawing.Point(114, 20)
        Me.txtDiasAfastado.MaxLength = 3
        Me.txtDiasAfastado.Name = "txtDiasAfastado"
        Me.txtDiasAfastado.Size = New System.Drawing.Size(51, 21)
        Me.txtDiasAfastado.TabIndex = 2
        '
        'txtCodigo_CID
        '
        Me.txtCodigo_CID.BackColor = System.Drawing.SystemColors.Control
        Me.txtCodigo_CID.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodigo_CID.Location = New System.Drawing.Point(95, 52)
        Me.txtCodigo_CID.MaxLength = 4
        Me.txtCodigo_CID.Name = "txtCodigo_CID"
        Me.txtCodigo_CID.Size = New System.Drawing.Size(70, 21)
        Me.txtCodigo_CID.TabIndex = 3
        Me.txtCodigo_CID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblCodigo_CID
        '
        Me.lblCodigo_CID.Location = New System.Drawing.Point(8, 52)
        Me.lblCodigo_CID.Name = "lblCodigo_CID"
        Me.lblCodigo_CID.Size = New System.Drawing.Size(75, 17)
        Me.lblCodigo_CID.TabIndex = 24
        Me.lblCodigo_CID.Text = "Código CID"
        '
        'lblAtestado_DiasTratamento
        '
        Me.lblAtestado_DiasTratamento.Location = New System.Drawing.Point(8, 23)
        Me.lblAtestado_DiasTratamento.Name = "lblAtestado_DiasTratamento"
        Me.lblAtestado_DiasTratamento.Size = New System.Drawing.Size(110, 17)
        Me.lblAtestado_DiasTratamento.TabIndex = 11
        Me.lblAtestado_DiasTratamento.Text = "Dias Afastado"
        '
        'gbMedico
        '
        Me.gbMedico.Controls.Add(Me.txtMedico_CRM_UF)
        Me.gbMedico.Controls.Add(Me.lblMedico_CRM_UF)
        Me.gbMedico.Controls.Add(Me.txtMedico_CRM_Numero)
        Me.gbMedico.Controls.Add(Me.lblMedico_CRM_Numero)
        Me.gbMedico.Controls.Add(Me.txtMedico_Nome)
        Me.gbMedico.Controls.Add(Me.lblMedico_Nome)
        Me.gbMedico.Location = New System.Drawing.Point(201, 246)
        Me.gbMedico.Name = "gbMedico"
        Me.gbMedico.Size = New System.Drawing.Size(314, 89)
        Me.gbMedico.TabIndex = 162
        Me.gbMedico.TabStop = False
        Me.gbMedico.Text = "Médico Responsável + CRM"
        '
        'txtMedico_CRM_UF
        '
        Me.txtMedico_CRM_UF.BackColor = System.Drawing.SystemColors.Control
        Me.txtMedico_CRM_UF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMedico_CRM_UF.Location = New System.Drawing.Point(266, 52)
        Me.txtMedico_CRM_UF.MaxLength = 2
        Me.txtMedico_CRM_UF.Name = "txtMedico_CRM_UF"
        Me.txtMedico_CRM_UF.Size = New System.Drawing.Size(35, 21)
        Me.txtMedico_CRM_UF.TabIndex = 6
        '
        'lblMedico_CRM_UF
        '
        Me.lblMedico_CRM_UF.Location = New System.Drawing.Point(198, 55)
        Me.lblMedico_CRM_UF.Name = "lblMedico_CRM_UF"
        Me.lblMedico_CRM_UF.Size = New System.Drawing.Size(60, 17)
        Me.lblMedico_CRM_UF.TabIndex = 14
        Me.lblMedico_CRM_UF.Text = "CRM - UF"
        '
        'txtMedico_CRM_Numero
        '
        Me.txtMedico_CRM_Numero.BackColor = System.Drawing.SystemColors.Control
        Me.txtMedico_CRM_Numero.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMedico_CRM_Numero.Location = New System.Drawing.Point(66, 55)
        Me.txtMedico_CRM_Numero.MaxLength = 8
        Me.txtMedico_CRM_Numero.Name = "txtMedico_CRM_Numero"
        Me.txtMedico_CRM_Numero.Size = New System.Drawing.Size(126, 21)
        Me.txtMedico_CRM_Numero.TabIndex = 5
        Me.txtMedico_CRM_Numero.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblMedico_CRM_Numero
        '
        Me.lblMedico_CRM_Numero.Location = New System.Drawing.Point(8, 56)
        Me.lblMedico_CRM_Numero.Name = "lblMedico_CRM_Numero"
        Me.lblMedico_CRM_Numero.Size = New System.Drawing.Size(52, 17)
        Me.lblMedico_CRM_Numero.TabIndex = 12
        Me.lblMedico_CRM_Numero.Text = "CRM:"
        '
        'txtMedico_Nome
        '
        Me.txtMedico_Nome.BackColor = System.Drawing.SystemColors.Control
        Me.txtMedico_Nome.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMedico_Nome.Location = New System.Drawing.Point(66, 22)
        Me.txtMedico_Nome.MaxLength = 40
        Me.txtMedico_Nome.Name = "txtMedico_Nome"
        Me.txtMedico_Nome.Size = New System.Drawing.Size(235, 21)
        Me.txtMedico_Nome.TabIndex = 4
        '
        'lblMedico_Nome
        '
        Me.lblMedico_Nome.Location = New System.Drawing.Point(8, 26)
        Me.lblMedico_Nome.Name = "lblMedico_Nome"
        Me.lblMedico_Nome.Size = New System.Drawing.Size(52, 17)
        Me.lblMedico_Nome.TabIndex = 10
        Me.lblMedico_Nome.Text = "Nome:"
        '
        'gbMotivo
        '
        Me.gbMotivo.Controls.Add(Me.lblMotivo)
        Me.gbMotivo.Location = New System.Drawing.Point(163, 21)
        Me.gbMotivo.Name = "gbMotivo"
        Me.gbMotivo.Size = New System.Drawing.Size(674, 100)
        Me.gbMotivo.TabIndex = 163
        Me.gbMotivo.TabStop = False
        Me.gbMotivo.Text = "Motivo do Afastamento de Acordo com a Tabela do e-Social"
        '
        'gbSindicato
        '
        Me.gbSindicato.Controls.Add(Me.chkSindicatoOnus)
        Me.gbSindicato.Controls.Add(Me.txtSindicato_CNPJ)
        Me.gbSindicato.Controls.Add(Me.lblSindicato_CNPJ)
        Me.gbSindicato.Location = New System.Drawing.Point(521, 246)
        Me.gbSindicato.Name = "gbSindicato"
        Me.gbSindicato.Size = New System.Drawing.Size(235, 89)
        Me.gbSindicato.TabIndex = 164
        Me.gbSindicato.TabStop = False
        Me.gbSindicato.Text = "Funcionário Cedido a um SINDICATO"
        '
        'chkSindicatoOnus
        '
        Me.chkSindicatoOnus.AutoSize = True
        Me.chkSindicatoOnus.Location = New System.Drawing.Point(9, 57)
        Me.chkSindicatoOnus.Name = "chkSindicatoOnus"
        Me.chkSindicatoOnus.Size = New System.Drawing.Size(199, 17)
        Me.chkSindicatoOnus.TabIndex = 15
        Me.chkSindicatoOnus.Text = "Cedido SEM ônus ao Sindicato"
        Me.chkSindicatoOnus.UseVisualStyleBackColor = True
        '
        'txtSindicato_CNPJ
        '
        Me.txtSindicato_CNPJ.BackColor = System.Drawing.SystemColors.Control
        Me.txtSindicato_CNPJ.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSindicato_CNPJ.Location = New System.Drawing.Point(51, 23)
        Me.txtSindicato_CNPJ.MaxLength = 18
        Me.txtSindicato_CNPJ.Name = "txtSindicato_CNPJ"
        Me.txtSindicato_CNPJ.Size = New System.Drawing.Size(146, 21)
        Me.txtSindicato_CNPJ.TabIndex = 7
        Me.txtSindicato_CNPJ.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblSindicato_CNPJ
        '
        Me.lblSindicato_CNPJ.Location = New System.Drawing.Point(6, 26)
        Me.lblSindicato_CNPJ.Name = "lblSindicato_CNPJ"
        Me.lblSindicato_CNPJ.Size = New System.Drawing.Size(52, 17)
        Me.lblSindicato_CNPJ.TabIndex = 14
        Me.lblSindicato_CNPJ.Text = "CNPJ:"
        '
        'gbTomador
        '
        Me.gbTomador.Controls.Add(Me.chkTomadorOnus)
        Me.gbTomador.Controls.Add(Me.txtTomador_CNPJ)
        Me.gbTomador.Controls.Add(Me.lblTomador_CNPJ)
        Me.gbTomador.Location = New System.Drawing.Point(762, 246)
        Me.gbTomador.Name = "gbTomador"
        Me.gbTomador.Size = New System.Drawing.Size(234, 89)
        Me.gbTomador.TabIndex = 165
        Me.gbTomador.TabStop = False
        Me.gbTomador.Text = "Funcionário Cedido a um TOMADOR"
        '
        'chkTomadorOnus
        '
        Me.chkTomadorOnus.AutoSize = True
        Me.chkTomadorOnus.Location = New System.Drawing.Point(9, 57)
        Me.chkTomadorOnus.Name = "chkTomadorOnus"
        Me.chkTomadorOnus.Size = New System.Drawing.Size(197, 17)
        Me.chkTomadorOnus.TabIndex = 15
        Me.chkTomadorOnus.Text = "Cedido SEM ônus ao Tomador"
        Me.chkTomadorOnus.UseVisualStyleBackColor = True
        '
        'txtTomador_CNPJ
        '
        Me.txtTomador_CNPJ.BackColor = System.Drawing.SystemColors.Control
        Me.txtTomador_CNPJ.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTomador_CNPJ.Location = New System.Drawing.Point(51, 23)
        Me.txtTomador_CNPJ.MaxLength = 18
        Me.txtTomador_CNPJ.Name = "txtTomador_CNPJ"
        Me.txtTomador_CNPJ.Size = New System.Drawing.Size(146, 21)
        Me.txtTomador_CNPJ.TabIndex = 8
        Me.txtTomador_CNPJ.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblTomador_CNPJ
        '
        Me.lblTomador_CNPJ.Location = New System.Drawing.Point(6, 26)
        Me.lblTomador_CNPJ.Name = "lblTomador_CNPJ"
        Me.lblTomador_CNPJ.Size = New System.Drawing.Size(52, 17)
        Me.lblTomador_CNPJ.TabIndex = 14
        Me.lblTomador_CNPJ.Text = "CNPJ:"
        '
        'gbTransito
        '
        Me.gbTransito.Controls.Add(Me.ListTransito)
        Me.gbTransito.Location = New System.Drawing.Point(844, 21)
        Me.gbTransito.Name = "gbTransito"
        Me.gbTransito.Size = New System.Drawing.Size(152, 100)
        Me.gbTransito.TabIndex = 166
        Me.gbTransito.TabStop = False
        Me.gbTransito.Text = "Trânsito?"
        '
        'gbBarra
        '
        Me.gbBarra.Controls.Add(Me.cmdVoltarcomTeste)
        Me.gbBarra.Controls.Add(Me.cmdVoltar)
        Me.gbBarra.Location = New System.Drawing.Point(19, 436)
        Me.gbBarra.Name = "gbBarra"
        Me.gbBarra.Padding = New System.Windows.Forms.Padding(0)
        Me.gbBarra.Size = New System.Drawing.Size(678, 64)
        Me.gbBarra.TabIndex = 167
        Me.gbBarra.TabStop = False
        '
        'cmdVoltarcomTeste
        '
        Me.cmdVoltarcomTeste.BackColor = System.Drawing.SystemColors.Control
        Me.cmdVoltarcomTeste.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltarcomTeste.Image = CType(resources.GetObject("cmdVoltarcomTeste.Image"), System.Drawing.Image)
        Me.cmdVoltarcomTeste.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVoltarcomTeste.Location = New System.Drawing.Point(526, 18)
        Me.cmdVoltarcomTeste.Name = "cmdVoltarcomTeste"
        Me.cmdVoltarcomTeste.Size = New System.Drawing.Size(120, 40)
        Me.cmdVoltarcomTeste.TabIndex = 12
        Me.cmdVoltarcomTeste.Text = "&OK"
        Me.cmdVoltarcomTeste.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVoltarcomTeste.UseVisualStyleBackColor = False
        '
        'cmdVoltar
        '
        Me.cmdVoltar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Image = CType(resources.GetObject("cmdVoltar.Image"), System.Drawing.Image)
        Me.cmdVoltar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVoltar.Location = New System.Drawing.Point(20, 18)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(120, 40)
        Me.cmdVoltar.TabIndex = 11
        Me.cmdVoltar.Text = "&Cancelar"
        Me.cmdVoltar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVoltar.UseVisualStyleBackColor = False
        '
        'FrmAfastaDoenca
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1076, 521)
        Me.ControlBox = False
        Me.Controls.Add(Me.gbBarra)
        Me.Controls.Add(Me.gbTransito)
        Me.Controls.Add(Me.gbTomador)
        Me.Controls.Add(Me.gbSindicato)
        Me.Controls.Add(Me.gbMotivo)
        Me.Controls.Add(Me.gbMedico)
        Me.Controls.Add(Me.gbDias_CID)
        Me.Controls.Add(Me.txtObservacao)
        Me.Controls.Add(Me.lblObservacao)
        Me.Controls.Add(Me.gbDataHora)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(100, 0)
        Me.Name = "FrmAfastaDoenca"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor:  Informações do Afastamento por DOENÇA (e-Social)"
        Me.gbDataHora.ResumeLayout(False)
        Me.gbDias_CID.ResumeLayout(False)
        Me.gbDias_CID.PerformLayout()
        Me.gbMedico.ResumeLayout(False)
        Me.gbMedico.PerformLayout()
        Me.gbMotivo.ResumeLayout(False)
        Me.gbSindicato.ResumeLayout(False)
        Me.gbSindicato.PerformLayout()
        Me.gbTomador.ResumeLayout(False)
        Me.gbTomador.PerformLayout()
        Me.gbTransito.ResumeLayout(False)
        Me.gbBarra.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents gbDataHora As GroupBox
    Friend WithEvents lblDataAfasta As Label
    Friend WithEvents lblMotivo As Label
    Friend WithEvents ListTransito As CheckedListBox
    Friend WithEvents lblObservacao As Label
    Friend WithEvents txtObservacao As TextBox
    Friend WithEvents gbDias_CID As GroupBox
    Friend WithEvents txtDiasAfastado As TextBox
    Friend WithEvents txtCodigo_CID As TextBox
    Friend WithEvents lblCodigo_CID As Label
    Friend WithEvents lblAtestado_DiasTratamento As Label
    Friend WithEvents gbMedico As GroupBox
    Friend WithEvents txtMedico_CRM_UF As TextBox
    Friend WithEvents lblMedico_CRM_UF As Label
    Friend WithEvents txtMedico_CRM_Numero As TextBox
    Friend WithEvents lblMedico_CRM_Numero As Label
    Friend WithEvents txtMedico_Nome As TextBox
    Friend WithEvents lblMedico_Nome As Label
    Friend WithEvents gbMotivo As GroupBox
    Friend WithEvents gbSindicato As GroupBox
    Friend WithEvents txtSindicato_CNPJ As TextBox
    Friend WithEvents lblSindicato_CNPJ As Label
    Friend WithEvents chkSindicatoOnus As CheckBox
    Friend WithEvents gbTomador As GroupBox
    Friend WithEvents chkTomadorOnus As CheckBox
    Friend WithEvents txtTomador_CNPJ As TextBox
    Friend WithEvents lblTomador_CNPJ As Label
    Friend WithEvents gbTransito As GroupBox
    Friend WithEvents gbBarra As GroupBox
    Friend WithEvents cmdVoltarcomTeste As Button
    Friend WithEvents cmdVoltar As Button
End Class
