<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEmpDadosIniciais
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmEmpDadosIniciais))
        Me.lblIncricao = New System.Windows.Forms.Label()
        Me.txtInscricao = New System.Windows.Forms.TextBox()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.lblNome = New System.Windows.Forms.Label()
        Me.txtNomeFantasia = New System.Windows.Forms.TextBox()
        Me.lblNomeFantasia = New System.Windows.Forms.Label()
        Me.chkTipoCNPJ = New System.Windows.Forms.CheckBox()
        Me.chkTipoCEI = New System.Windows.Forms.CheckBox()
        Me.chkTipoCPF = New System.Windows.Forms.CheckBox()
        Me.txtCNAE = New System.Windows.Forms.TextBox()
        Me.lblCNAE = New System.Windows.Forms.Label()
        Me.lbldissidio_mes = New System.Windows.Forms.Label()
        Me.gbInfo = New System.Windows.Forms.GroupBox()
        Me.chkMEI = New System.Windows.Forms.CheckBox()
        Me.chkDomestico = New System.Windows.Forms.CheckBox()
        Me.chkPAT = New System.Windows.Forms.CheckBox()
        Me.chkSimples = New System.Windows.Forms.CheckBox()
        Me.gbBarra = New System.Windows.Forms.GroupBox()
        Me.cmdVoltarcomTeste = New System.Windows.Forms.Button()
        Me.cmdVoltar = New System.Windows.Forms.Button()
        Me.gbForm = New System.Windows.Forms.GroupBox()
        Me.txtDataAbertura = New System.Windows.Forms.TextBox()
        Me.lblDataAbertura = New System.Windows.Forms.Label()
        Me.ListMes = New System.Windows.Forms.CheckedListBox()
        Me.LBLMENSAG = New System.Windows.Forms.Label()
        Me.gbInfo.SuspendLayout()
        Me.gbBarra.SuspendLayout()
        Me.gbForm.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblIncricao
        '
        Me.lblIncricao.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIncricao.Location = New System.Drawing.Point(112, 89)
        Me.lblIncricao.Name = "lblIncricao"
        Me.lblIncricao.Size = New System.Drawing.Size(218, 16)
        Me.lblIncricao.TabIndex = 103
        Me.lblIncricao.Text = "CNPJ"
        Me.lblIncricao.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtInscricao
        '
        Me.txtInscricao.BackColor = System.Drawing.Color.Gainsboro
        Me.txtInscricao.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInscricao.Location = New System.Drawing.Point(108, 108)
        Me.txtInscricao.MaxLength = 18
        Me.txtInscricao.Name = "txtInscricao"
        Me.txtInscricao.Size = New System.Drawing.Size(222, 21)
        Me.txtInscricao.TabIndex = 1
        Me.txtInscricao.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtNome
        '
        Me.txtNome.BackColor = System.Drawing.Color.Gainsboro
        Me.txtNome.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtNome.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNome.Location = New System.Drawing.Point(40, 46)
        Me.txtNome.MaxLength = 60
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Size = New System.Drawing.Size(698, 21)
        Me.txtNome.TabIndex = 0
        '
        'lblNome
        '
        Me.lblNome.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNome.Location = New System.Drawing.Point(40, 26)
        Me.lblNome.Name = "lblNome"
        Me.lblNome.Size = New System.Drawing.Size(699, 16)
        Me.lblNome.TabIndex = 105
        Me.lblNome.Text = "Razão Social"
        Me.lblNome.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtNomeFantasia
        '
        Me.txtNomeFantasia.BackColor = System.Drawing.Color.Gainsboro
        Me.txtNomeFantasia.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtNomeFantasia.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNomeFantasia.Location = New System.Drawing.Point(337, 109)
        Me.txtNomeFantasia.MaxLength = 20
        Me.txtNomeFantasia.Name = "txtNomeFantasia"
        Me.txtNomeFantasia.Size = New System.Drawing.Size(265, 21)
        Me.txtNomeFantasia.TabIndex = 2
        '
        'lblNomeFantasia
        '
        Me.lblNomeFantasia.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomeFantasia.Location = New System.Drawing.Point(337, 89)
        Me.lblNomeFantasia.Name = "lblNomeFantasia"
        Me.lblNomeFantasia.Size = New System.Drawing.Size(266, 16)
        Me.lblNomeFantasia.TabIndex = 107
        Me.lblNomeFantasia.Text = "Nome Fantasia"
        Me.lblNomeFantasia.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkTipoCNPJ
        '
        Me.chkTipoCNPJ.AutoSize = True
        Me.chkTipoCNPJ.Checked = True
        Me.chkTipoCNPJ.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTipoCNPJ.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTipoCNPJ.Location = New System.Drawing.Point(40, 86)
        Me.chkTipoCNPJ.Name = "chkTipoCNPJ"
        Me.chkTipoCNPJ.Size = New System.Drawing.Size(55, 17)
        Me.chkTipoCNPJ.TabIndex = 108
        Me.chkTipoCNPJ.Text = "CNPJ"
        Me.chkTipoCNPJ.UseVisualStyleBackColor = True
        Me.chkTipoCNPJ.Visible = False
        '
        'chkTipoCEI
        '
        Me.chkTipoCEI.AutoSize = True
        Me.chkTipoCEI.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTipoCEI.Location = New System.Drawing.Point(40, 106)
        Me.chkTipoCEI.Name = "chkTipoCEI"
        Me.chkTipoCEI.Size = New System.Drawing.Size(47, 17)
        Me.chkTipoCEI.TabIndex = 109
        Me.chkTipoCEI.Text = "CEI"
        Me.chkTipoCEI.UseVisualStyleBackColor = True
        Me.chkTipoCEI.Visible = False
        '
        'chkTipoCPF
        '
        Me.chkTipoCPF.AutoSize = True
        Me.chkTipoCPF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTipoCPF.Location = New System.Drawing.Point(40, 126)
        Me.chkTipoCPF.Name = "chkTipoCPF"
        Me.chkTipoCPF.Size = New System.Drawing.Size(48, 17)
        Me.chkTipoCPF.TabIndex = 110
        Me.chkTipoCPF.Text = "CPF"
        Me.chkTipoCPF.UseVisualStyleBackColor = True
        Me.chkTipoCPF.Visible = False
        '
        'txtCNAE
        '
        Me.txtCNAE.BackColor = System.Drawing.Color.Gainsboro
        Me.txtCNAE.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCNAE.Location = New System.Drawing.Point(610, 109)
        Me.txtCNAE.MaxLength = 7
        Me.txtCNAE.Name = "txtCNAE"
        Me.txtCNAE.Size = New System.Drawing.Size(128, 21)
        Me.txtCNAE.TabIndex = 3
        Me.txtCNAE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblCNAE
        '
        Me.lblCNAE.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCNAE.Location = New System.Drawing.Point(610, 89)
        Me.lblCNAE.Name = "lblCNAE"
        Me.lblCNAE.Size = New System.Drawing.Size(128, 16)
        Me.lblCNAE.TabIndex = 112
        Me.lblCNAE.Text = "CNAE"
        Me.lblCNAE.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbldissidio_mes
        '
        Me.lbldissidio_mes.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldissidio_mes.Location = New System.Drawing.Point(237, 147)
        Me.lbldissidio_mes.Name = "lbldissidio_mes"
        Me.lbldissidio_mes.Size = New System.Drawing.Size(84, 16)
        Me.lbldissidio_mes.TabIndex = 118
        Me.lbldissidio_mes.Text = "Mes Dissidio"
        Me.lbldissidio_mes.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gbInfo
        '
        Me.gbInfo.Controls.Add(Me.chkMEI)
        Me.gbInfo.Controls.Add(Me.chkDomestico)
        Me.gbInfo.Controls.Add(Me.chkPAT)
        Me.gbInfo.Controls.Add(Me.chkSimples)
        Me.gbInfo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbInfo.Location = New System.Drawing.Point(40, 163)
        Me.gbInfo.Name = "gbInfo"
        Me.gbInfo.Size = New System.Drawing.Size(178, 111)
        Me.gbInfo.TabIndex = 122
        Me.gbInfo.TabStop = False
        Me.gbInfo.Text = "Informação Adicional"
        '
        'chkMEI
        '
        Me.chkMEI.AutoSize = True
        Me.chkMEI.Location = New System.Drawing.Point(7, 42)
        Me.chkMEI.Name = "chkMEI"
        Me.chkMEI.Size = New System.Drawing.Size(47, 17)
        Me.chkMEI.TabIndex = 112
        Me.chkMEI.Text = "MEI"
        Me.chkMEI.UseVisualStyleBackColor = True
        '
        'chkDomestico
        '
        Me.chkDomestico.AutoSize = True
        Me.chkDomestico.Enabled = False
        Me.chkDomestico.Location = New System.Drawing.Point(6, 88)
        Me.chkDomestico.Name = "chkDomestico"
        Me.chkDomestico.Size = New System.Drawing.Size(160, 17)
        Me.chkDomestico.TabIndex = 111
        Me.chkDomestico.Text = "Empregador Doméstico"
        Me.chkDomestico.UseVisualStyleBackColor = True
        Me.chkDomestico.Visible = False
        '
        'chkPAT
        '
        Me.chkPAT.AutoSize = True
        Me.chkPAT.Location = New System.Drawing.Point(6, 65)
        Me.chkPAT.Name = "chkPAT"
        Me.chkPAT.Size = New System.Drawing.Size(118, 17)
        Me.chkPAT.TabIndex = 110
        Me.chkPAT.Text = "Participa do &PAT"
        Me.chkPAT.UseVisualStyleBackColor = True
        '
        'chkSimples
        '
        Me.chkSimples.AutoSize = True
        Me.chkSimples.Location = New System.Drawing.Point(7, 19)
        Me.chkSimples.Name = "chkSimples"
        Me.chkSimples.Size = New System.Drawing.Size(143, 17)
        Me.chkSimples.TabIndex = 109
        Me.chkSimples.Text = "Optante do &SIMPLES"
        Me.chkSimples.UseVisualStyleBackColor = True
        '
        'gbBarra
        '
        Me.gbBarra.Controls.Add(Me.cmdVoltarcomTeste)
        Me.gbBarra.Controls.Add(Me.cmdVoltar)
        Me.gbBarra.Location = New System.Drawing.Point(120, 439)
        Me.gbBarra.Name = "gbBarra"
        Me.gbBarra.Padding = New System.Windows.Forms.Padding(0)
        Me.gbBarra.Size = New System.Drawing.Size(782, 64)
        Me.gbBarra.TabIndex = 123
        Me.gbBarra.TabStop = False
        '
        'cmdVoltarcomTeste
        '
        Me.cmdVoltarcomTeste.BackColor = System.Drawing.SystemColors.Control
        Me.cmdVoltarcomTeste.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltarcomTeste.Image = CType(resources.GetObject("cmdVoltarcomTeste.Image"), System.Drawing.Image)
        Me.cmdVoltarcomTeste.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVoltarcomTeste.Location = New System.Drawing.Point(619, 17)
        Me.cmdVoltarcomTeste.Name = "cmdVoltarcomTeste"
        Me.cmdVoltarcomTeste.Size = New System.Drawing.Size(120, 40)
        Me.cmdVoltarcomTeste.TabIndex = 44
        Me.cmdVoltarcomTeste.Text = "   &OK" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.cmdVoltarcomTeste.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVoltarcomTeste.UseVisualStyleBackColor = False
        '
        'cmdVoltar
        '
        Me.cmdVoltar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdVoltar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVoltar.Image = CType(resources.GetObject("cmdVoltar.Image"), System.Drawing.Image)
        Me.cmdVoltar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVoltar.Location = New System.Drawing.Point(19, 17)
        Me.cmdVoltar.Name = "cmdVoltar"
        Me.cmdVoltar.Size = New System.Drawing.Size(120, 40)
        Me.cmdVoltar.TabIndex = 43
        Me.cmdVoltar.Text = "&Cancelar"
        Me.cmdVoltar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVoltar.UseVisualStyleBackColor = False
        '
        'gbForm
        '
        Me.gbForm.Controls.Add(Me.txtDataAbertura)
        Me.gbForm.Controls.Add(Me.lblDataAbertura)
        Me.gbForm.Controls.Add(Me.ListMes)
        Me.gbForm.Controls.Add(Me.lblNome)
        Me.gbForm.Controls.Add(Me.lblIncricao)
        Me.gbForm.Controls.Add(Me.gbInfo)
        Me.gbForm.Controls.Add(Me.txtInscricao)
        Me.gbForm.Controls.Add(Me.txtNome)
        Me.gbForm.Controls.Add(Me.lbldissidio_mes)
        Me.gbForm.Controls.Add(Me.lblNomeFantasia)
        Me.gbForm.Controls.Add(Me.txtNomeFantasia)
        Me.gbForm.Controls.Add(Me.chkTipoCNPJ)
        Me.gbForm.Controls.Add(Me.chkTipoCEI)
        Me.gbForm.Controls.Add(Me.chkTipoCPF)
        Me.gbForm.Controls.Add(Me.txtCNAE)
        Me.gbForm.Controls.Add(Me.lblCNAE)
        Me.gbForm.Location = New System.Drawing.Point(120, 58)
        Me.gbForm.Name = "gbForm"
        Me.gbForm.Size = New System.Drawing.Size(782, 305)
        Me.gbForm.TabIndex = 124
        Me.gbForm.TabStop = False
        '
        'txtDataAbertura
        '
        Me.txtDataAbertura.BackColor = System.Drawing.Color.Gainsboro
        Me.txtDataAbertura.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataAbertura.Location = New System.Drawing.Point(455, 193)
        Me.txtDataAbertura.MaxLength = 10
        Me.txtDataAbertura.Name = "txtDataAbertura"
        Me.txtDataAbertura.Size = New System.Drawing.Size(172, 21)
        Me.txtDataAbertura.TabIndex = 124
        Me.txtDataAbertura.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblDataAbertura
        '
        Me.lblDataAbertura.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataAbertura.Location = New System.Drawing.Point(455, 173)
        Me.lblDataAbertura.Name = "lblDataAbertura"
        Me.lblDataAbertura.Size = New System.Drawing.Size(172, 16)
        Me.lblDataAbertura.TabIndex = 125
        Me.lblDataAbertura.Text = "Data Abertura da Empresa"
        Me.lblDataAbertura.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ListMes
        '
        Me.ListMes.FormattingEnabled = True
        Me.ListMes.Location = New System.Drawing.Point(241, 173)
        Me.ListMes.Name = "ListMes"
        Me.ListMes.Size = New System.Drawing.Size(167, 100)
        Me.ListMes.TabIndex = 123
        '
        'LBLMENSAG
        '
        Me.LBLMENSAG.AutoSize = True
        Me.LBLMENSAG.BackColor = System.Drawing.Color.White
        Me.LBLMENSAG.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LBLMENSAG.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBLMENSAG.ForeColor = System.Drawing.Color.Red
        Me.LBLMENSAG.Location = New System.Drawing.Point(120, 399)
        Me.LBLMENSAG.Name = "LBLMENSAG"
        Me.LBLMENSAG.Size = New System.Drawing.Size(247, 16)
        Me.LBLMENSAG.TabIndex = 125
        Me.LBLMENSAG.Text = "Local para Mensagens com Auto Size"
        Me.LBLMENSAG.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LBLMENSAG.Visible = False
        '
        'FrmEmpDadosIniciais
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1076, 521)
        Me.ControlBox = False
        Me.Controls.Add(Me.LBLMENSAG)
        Me.Controls.Add(Me.gbForm)
        Me.Controls.Add(Me.gbBarra)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(100, 0)
        Me.Name = "FrmEmpDadosIniciais"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Lannelor:  Cadastro da Empresa - Dados Iniciais"
        Me.gbInfo.ResumeLayout(False)
        Me.gbInfo.PerformLayout()
        Me.gbBarra.ResumeLayout(False)
        Me.gbForm.ResumeLayout(False)
        Me.gbForm.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblIncricao As Label
    Friend WithEvents txtInscricao As TextBox
    Friend WithEvents txtNome As TextBox
    Friend WithEvents lblNome As Label
    Friend WithEvents txtNomeFantasia As TextBox
    Friend WithEvents lblNomeFantasia As Label
    Friend WithEvents chkTipoCNPJ As CheckBox
    Friend WithEvents chkTipoCEI As CheckBox
    Friend WithEvents chkTipoCPF As CheckBox
    Friend WithEvents txtCNAE As TextBox
    Friend WithEvents lblCNAE As Label
    Friend WithEvents lbldissidio_mes As Label
    Friend WithEvents gbInfo As GroupBox
    Friend WithEvents chkPAT As CheckBox
    Friend WithEvents chkSimples As CheckBox
    Friend WithEvents gbBarra As GroupBox
    Friend WithEvents cmdVoltar As Button
    Friend WithEvents cmdVoltarcomTeste As Button
    Friend WithEvents gbForm As GroupBox
    Friend WithEvents chkDomestico As CheckBox
    Friend WithEvents chkMEI As CheckBox
    Friend WithEvents LBLMENSAG As Label
    Friend WithEvents ListMes As CheckedListBox
    Friend WithEvents txtDataAbertura As TextBox
    Friend WithEvents lblDataAbertura As Label
End Class
